Option Explicit On

Imports System.IO

Friend Class SFrm_RegKeyInput
    ' [ｸﾗｽ Frm_RegKeyInput]
    Inherits System.Windows.Forms.Form
    ' 機能：直接レジストリを操作して、レジストリキーの登録を操作するフォーム
    '
    ' ｸﾗｽ変数/*************************************************************************************
    Dim StrMdl_RegKey() As String                                       ' レジストリキーを桁数で配列にする
    ''' <summary>
    ''' Cleared at the start of every Fnc_IsNameOk call, and _Command3_0_Click refuses the name
    ''' while it is True, so any name rule that sets it must run inside or after Fnc_IsNameOk.
    ''' </summary>
    Dim BlnMdl_Flase As Boolean                                         ' 登録フラグ（不適切ワード）
    ''' <summary>
    ''' Guards the one-time work in the Activated handler, which fires again each time the form
    ''' regains focus; it starts False and is set True on the first activation.
    ''' </summary>
    Dim BlnMdl_Start As Boolean = False
    '
    Dim Sng_StdTop As Single                                            ' 位置：Ｙ座標
    ''' <summary>
    ''' Together with Sng_StdTop these hold the window rectangle that the next resize is centred on;
    ''' each resize recentres against the previous values and then stores the new ones, so the
    ''' window stays centred on the first position through several size changes.
    ''' </summary>
    Dim Sng_Std_Left As Single                                          ' 位置：Ｘ座標
    Dim Sng_Std_Width As Single                                         ' 幅
    Dim Sng_Std_Height As Single                                        ' 高さ
    '
    Dim StrMdl_MyTitle As String = Nothing                              ' タイトル
    ''' <summary>
    ''' Selects upgrade mode: it changes the captions, shows the license-file row, extracts files
    ''' from a chosen license file before checking the key, and fills the user name from the INI
    ''' file after a key is accepted. It must be set through AddLicense before the form loads.
    ''' </summary>
    Dim BlnCls_AddLicense As Boolean = False                            ' ライセンス追加ならTrue
    ''' <summary>
    ''' Holds CYRIBEX_R_LIST_INFO entries; Load reads each entry's NAME file to fill Cmb_Select, and
    ''' both key checks receive the list, so in upgrade mode a successful extraction replaces it
    ''' with a one-entry list.
    ''' </summary>
    Dim Cls_R_FileList As ArrayList = Nothing                           ' レジストリファイルのリスト
    ''' <summary>
    ''' Becomes True only when at least one NAME file was read into Cmb_Select during Load;
    ''' SetCancel_License reads the selected combo item only while this is True.
    ''' </summary>
    Dim BlnCls_AnyLicense As Boolean = False                            ' ライセンスあるならTrue
    '
    ' ｸﾗｽ構造体/**********************************************************************************
    '
    Public Class CYRIBEX_R_LIST_NAME_INFO
        ''' <summary>
        ''' Combo item for Cmb_Select pairing a display name with the program info read from a NAME
        ''' file; Load sets DisplayMember to Name, so the combo shows this field and
        ''' SetCancel_License reads PGInfo from the selected item.
        ''' </summary>
        Dim Str_Name As String                                          ' 表示名
        Dim Cls_PG_INFO As NSDPGName.CYRIBEX_PG_INFO
        '
        Public Sub New(ByVal StrVal_Name As String, ByVal ClsVal_PGInfo As NSDPGName.CYRIBEX_PG_INFO)
            ' [Sub New]
            ' 機能：コンストラクタ
            Try
                Str_Name = StrVal_Name
                Cls_PG_INFO = ClsVal_PGInfo
            Catch ex As Exception
            Finally
            End Try
        End Sub
        '
        Public Property PGInfo() As NSDPGName.CYRIBEX_PG_INFO
            ' [Property PGInfo]
            ' 機能：プロパティ
            ' 備考：PGInfo
            Get
                Return Cls_PG_INFO
            End Get
            Set(value As NSDPGName.CYRIBEX_PG_INFO)
                Cls_PG_INFO = value
            End Set
        End Property
        '
        Public Property Name() As String
            ' [Property Name]
            ' 機能：プロパティ
            ' 備考：Name
            Get
                Return Str_Name
            End Get
            Set(value As String)
                Str_Name = value
            End Set
        End Property
        '
        Public Shadows Function ToString() As String
            ' [Function ToString]
            ' 機能：表示名
            Return Str_Name
        End Function
        '
    End Class
    '
    ' ｸﾗｽプロパティ/*******************************************************************************
    Property MyTitle() As String
        ' [Property MyTitle]
        ' 機能：プロパティ
        ' 備考：MyTitle
        Get
            ' Load reads this only once, so a title set after the form has loaded does not change
            ' the caption; a null or empty value keeps the assembly title.
            Return (StrMdl_MyTitle)
        End Get
        Set(ByVal Value As String)
            StrMdl_MyTitle = Value
        End Set
    End Property
    '
    Friend Property RList() As ArrayList
        ' [Property RList]
        ' 機能：プロパティ
        ' 備考：RList
        Get
            ' =========================( プロパティＧＥＴ処理 )===========================
            RList = Cls_R_FileList
            ' ============================================================================
        End Get
        Set(ByVal Value As System.Collections.ArrayList)
            ' =========================( プロパティＳＥＴ処理 )===========================
            Cls_R_FileList = Value
            ' ============================================================================
        End Set
    End Property
    '
    Friend Property AddLicense() As Boolean
        ' [Property AddLicense]
        ' 機能：プロパティ
        ' 備考：AddLicense
        Get
            ' =========================( プロパティＧＥＴ処理 )===========================
            AddLicense = BlnCls_AddLicense
            ' ============================================================================
        End Get
        Set(ByVal Value As Boolean)
            ' =========================( プロパティＳＥＴ処理 )===========================
            BlnCls_AddLicense = Value
            ' ============================================================================
        End Set
    End Property
    '
    ' ｸﾗｽイベント/*********************************************************************************
    '
    Private Sub SFrm_RegKeyInput_Activated( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs _
    ) Handles MyBase.Activated
        ' [Sub SFrm_RegKeyInput_Activated]
        ' 機能：フォームがアクティブになった
        Try
            ' Focuses nothing and builds nothing here; it only shows the key text box on the first
            ' activation, after Load has finished placing it.
            If BlnMdl_Start = False Then
                BlnMdl_Start = True
                Text1.Show()
            End If
        Catch ex As System.Exception
        Finally
        End Try
    End Sub
    '
    Private Sub SFrm_RegKeyInput_Load( _
    ByVal eventSender As System.Object, _
    ByVal eventArgs As System.EventArgs _
    ) Handles MyBase.Load
        ' [SFrm_RegKeyInput]
        ' ＊機能：初期処理
        '
        ' 変数／*****************************************************
        Dim StrLoc_Msg As String                        ' メッセージバッファ
        Dim StrLoc_Title As String                      ' タイトル
        '
        Dim BlnLoc_Flg As Boolean = True                ' 追加モード？
        Dim IntLoc_Retry As Integer                     ' 再入力回数
        ' ﾌﾟﾛｼｰｼﾞｬ／*************************************************
        '
        ' ＊初期処理
        Try
            ' Layout is suspended while dozens of controls are moved and is resumed in Finally, so
            ' the form lays out once even when a step throws.
            Me.SuspendLayout()
            ' 初期化
            IntLoc_Retry = IntPub_RegKeyRetryMaxCount
            ' Keeps the shared retry limit within 3 to 5; any other stored value, for example 0 or
            ' 7, is replaced by 3 before the first key is typed.
            If IntLoc_Retry < 3 OrElse IntLoc_Retry > 5 Then
                IntPub_RegKeyRetryMaxCount = 3
            End If
            '
            ' 初期値
            Sng_StdTop = Me.Top                                         ' 位置：Ｙ座標
            ' These capture the designer position and size before any resize, giving the baseline
            ' that the centring at the end of Load uses.
            Sng_Std_Left = Me.Left                                      ' 位置：Ｘ座標
            Sng_Std_Width = Me.Width                                    ' 幅
            Sng_Std_Height = Me.Height                                  ' 高さ

            ' Label2 and Text1 get fixed positions here; the two-or-more-list branch below shifts
            ' them again, so these numbers are the single-list starting layout.
            With Label2                                         ' 「レジストリキー」のラベル
                .Top = 111
                .Left = 20
                .Width = 89
                .Height = 15
            End With

            With Text1                                          ' レジストリキーのテキスト
                .Top = 107
                .Left = 120
                .Width = 399
                .Height = 22
            End With
            '
            With _Command1_0
                ' In upgrade mode the OK and cancel buttons move down to 155 so that the
                ' license-file row at 135 fits above them; otherwise they sit at 136.
                Select Case BlnCls_AddLicense
                    Case True
                        .Top = 155
                    Case Else
                        .Top = 136
                End Select
                .Left = 418
            End With
            '
            With _Command1_1
                Select Case BlnCls_AddLicense
                    Case True
                        .Top = 155
                    Case Else
                        .Top = 136
                End Select
                .Left = 310
            End With
            '
            With Btn_File
                .Top = 135
                .Width = 42
                .Height = 23
                ' Right-aligns the browse button with the OK button: Left = OK.Left + OK.Width −
                ' 42, so for an OK button 90 wide at 418 the browse button lands at 466.
                .Left = _Command1_0.Left + _Command1_0.Width - .Width
            End With
            '
            With Txt_LicenseFile
                .Top = 135
                .Left = 146
                ' The path box fills the gap from 146 to six pixels left of the browse button;
                ' with the browse button at 466 this gives 466 − 146 − 6 = 314.
                .Width = Btn_File.Left - .Left - 6
                .Height = 22
            End With
            '
            StrLoc_Msg = Nothing
            '
            With Frm0
                ' Frm0 is the key-entry stage and Frm1 the name-entry stage; only Frm0 is shown at
                ' load, and _Command1_0_Click swaps them once a key is accepted.
                .Top = 4
                .Left = 8
                .Visible = True
            End With
            '
            With Frm1
                .Top = 4
                .Left = 8
                .Visible = False
            End With
            '
            StrLoc_Title = DirectCast(System.Attribute.GetCustomAttribute( _
                                System.Reflection.Assembly.GetExecutingAssembly(), _
                                    GetType(System.Reflection.AssemblyTitleAttribute)), System.Reflection.AssemblyTitleAttribute).Title
            ' A blank assembly title falls back to the assembly name, and a non-empty MyTitle then
            ' overrides both, so the caption prefix has three sources in that order.
            If "" = Trim(StrLoc_Title) Then
                StrLoc_Title = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name
            End If
            '
            If String.IsNullOrEmpty(StrMdl_MyTitle) = False Then
                StrLoc_Title = StrMdl_MyTitle
            End If
            '
            Select Case BlnCls_AddLicense
                ' Caption and instruction text both depend on the mode, so Label1 must be filled
                ' before the link labels below are positioned from its height.
                Case True
                    Me.Text = StrLoc_Title & " アップグレードレジストリキー登録"
                    StrLoc_Msg = "下のボックスにアップグレードレジストリキーをすべて半角で小文字で入力してください。" & vbCrLf
                    StrLoc_Msg = StrLoc_Msg & vbCrLf
                    StrLoc_Msg = StrLoc_Msg & "アップグレードレジストリキーの登録がなければアップグレードがされません。" & vbCrLf
                    StrLoc_Msg = StrLoc_Msg & "アップグレードレジストリキーはアップグレード商品ご購入時に通知されます。" & vbCrLf
                Case Else
                    Me.Text = StrLoc_Title & " レジストリキー登録"
                    StrLoc_Msg = "下のボックスにレジストリキーをすべて半角で小文字で入力してください。" & vbCrLf
                    StrLoc_Msg = StrLoc_Msg & vbCrLf
                    StrLoc_Msg = StrLoc_Msg & "レジストリキーの登録がなければ使用制限がかかります。" & vbCrLf
                    StrLoc_Msg = StrLoc_Msg & "レジストリキーは商品ご購入時に通知されます。" & vbCrLf
            End Select
            Label1.Text = StrLoc_Msg
            '
            With _Lbl_URL_0
                ' The three link labels are chained left to right, each placed at the previous
                ' label's Left + Width, so they read as one sentence under Label1; changing a text
                ' changes the positions of the labels after it.
                .Left = Label1.Left
                .Top = Label1.Top + Label1.Height
                Select Case BlnCls_AddLicense
                    Case True
                        .Text = "アップグレードレジストリキーのご購入は　"
                    Case Else
                        .Text = "レジストリキーのご購入は　"
                End Select
            End With
            '
            With Lbl_Link1
                ' The link label's own text is what the LinkClicked handler opens, so this text is
                ' also the target address.
                .Left = _Lbl_URL_0.Left + _Lbl_URL_0.Width
                .Top = _Lbl_URL_0.Top
                .Text = "https://www.vendor.example/products/"
            End With
            '
            With _Lbl_URL_2
                .Left = Lbl_Link1.Left + Lbl_Link1.Width
                .Top = _Lbl_URL_0.Top
                .Text = " をご参照ください。"
            End With
            ' コンピュータネーム
            StrPub_MyConputerName = System.Windows.Forms.SystemInformation.ComputerName
            ' The computer name is stored in the shared variable as well as shown, so other code
            ' can read it after this form closes.
            Lbl_MyComputer.Text = StrPub_MyConputerName
            '
            Select Case BlnCls_AddLicense
                Case True
                    With Frm0
                        ' フェームの大きさを直す
                        .Height = 200
                        ' Window size is derived from Frm0 plus margins and the scale factor; for
                        ' Frm0 520 × 200 at (8, 4) with scale 1, Width = (520 + 16 + 6) + 10 = 552
                        ' and Height = (200 + 8 + 30) + 15 = 253.
                        Me.Width = _
                            CInt((CSng(.Width + _
                            (.Left * 2) + 6) * Me.AutoScaleFactor.Width + 10))
                        Me.Height = _
                            CInt((CSng(.Height + _
                            (.Top * 2) + 30) * Me.AutoScaleFactor.Height + 15))
                    End With
                    '
                    With Text1
                        ' In upgrade mode the key box is widened to run from the path box's left
                        ' edge to the browse button's right edge, lining it up with the
                        ' license-file row.
                        .Left = Txt_LicenseFile.Left
                        .Width = Btn_File.Left + Btn_File.Width - .Left
                    End With
                    '
                    With Chk_LicenseFile
                        .Visible = True
                        .Enabled = True
                        ' Called directly because CheckedChanged fires only on a change, so
                        ' without this the path box and browse button would not match the check
                        ' box's initial state.
                        Call Chk_LicenseFile_CheckedChanged_Sub()
                    End With
                    ' Upgrade mode has no trial choice, so the combo, its label and the trial note
                    ' are hidden.
                    Lbl_SampleCancel.Visible = False
                    Lbl_Select.Visible = False
                    Cmb_Select.Visible = False
                Case Else
                    If Cls_R_FileList IsNot Nothing Then
                        ' The trial selector appears only when two or more registry files are
                        ' listed; with one or none the else branches hide it.
                        If 2 <= Cls_R_FileList.Count Then
                            Dim LngLoc_ShiftLeft As Integer = 20
                            Dim LngLoc_ShiftUp As Integer = 10
                            ' 位置の移動
                            With Label2
                                ' Label2 moves 20 right and net 9 up (minus 11, plus 2), keeping
                                ' it beside the key box, which is raised by 10 and then lowered by
                                ' 1 below.
                                .Left += LngLoc_ShiftLeft
                                .Top -= LngLoc_ShiftUp + 1
                                .Top += 2
                            End With
                            '
                            Lbl_SampleCancel.Visible = True
                            '
                            With _Command1_1
                                .Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top
                                ' In this layout the cancel button becomes the trial button and
                                ' sits beside the combo, so clicking it runs SetCancel_License
                                ' with the chosen entry.
                                .Text = "試用する"
                                .Left = _Command1_0.Left
                                .Top = Cmb_Select.Top - 1
                            End With
                            '
                            With _Command1_0
                                .Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top
                                .Top = Text1.Top - LngLoc_ShiftUp
                            End With
                            '
                            With Text1
                                ' Width is computed before Left is shifted: width = OK.Left − Left
                                ' − 6 − 20, then Left += 20, so the right edge ends exactly six
                                ' pixels left of the OK button.
                                .Width = _Command1_0.Left - .Left - 6 - LngLoc_ShiftLeft
                                .Left += LngLoc_ShiftLeft
                                .Top = _Command1_0.Top + 1
                            End With
                            '
                            With Lbl_Select
                                .Left = Label2.Left
                                .Visible = True
                            End With
                            '
                            With Cmb_Select
                                .Left = Text1.Left
                                .Width = Text1.Width
                                .Visible = True
                            End With
                            '
                            Using Cls_File As CYRIBEXFile = New CYRIBEXFile
                                For LngLoc_Cnt As Integer = 0 To Cls_R_FileList.Count - 1
                                    With DirectCast(Cls_R_FileList(LngLoc_Cnt), CYRIBEX_R_LIST_INFO)
                                        If Cls_File.IsFile(.StrCls_NAME_File) Then
                                            Using Cls_InfoFile As New CYRIBEXInfoFile
                                                ' NAME files are read with decryption on;
                                                ' ReadInfoFile fills a CYRIBEX_PG_Name_Info whose
                                                ' string fields are then converted into the numeric
                                                ' fields of CYRIBEX_PG_INFO.
                                                Cls_InfoFile.Cryptography = True
                                                Dim NSDPGNameCryptRef As New NSDPGName.CYRIBEX_PG_INFO
                                                Dim Cls_PG_Name_Info As New NSDPGName.CYRIBEX_PG_Name_Info
                                                '
                                                Cmb_Select.DisplayMember = "Name"
                                                If Cls_InfoFile.ReadInfoFile(.StrCls_NAME_File, Cls_PG_Name_Info, GetType(NSDPGName.CYRIBEX_PG_Name_Info), Nothing) Then
                                                    With NSDPGNameCryptRef
                                                        ' A non-numeric license number leaves
                                                        ' Int32_UsedLicenseNo at its default instead of
                                                        ' throwing in CInt.
                                                        If IsNumeric(Cls_PG_Name_Info.Str_UsedLicenseNo) Then
                                                            .Int32_UsedLicenseNo = CInt(Cls_PG_Name_Info.Str_UsedLicenseNo)
                                                        End If
                                                        ' Appending four dots guarantees at least five
                                                        ' parts, so indexes 0 to 3 always exist; "1.2"
                                                        ' becomes "1.2...." and splits into "1", "2" and
                                                        ' empty strings, leaving priorities 3 and 4 at their
                                                        ' defaults.
                                                        Dim StrRef_Arry() As String = CStr(Cls_PG_Name_Info.Str_Priority & "...." _
                                                                ).Split("."c)
                                                        '
                                                        If IsNumeric(StrRef_Arry(0)) Then
                                                            .Int32_Priority01 = CInt(StrRef_Arry(0))
                                                        End If
                                                        If IsNumeric(StrRef_Arry(1)) Then
                                                            .Int32_Priority02 = CInt(StrRef_Arry(1))
                                                        End If
                                                        If IsNumeric(StrRef_Arry(2)) Then
                                                            .Int32_Priority03 = CInt(StrRef_Arry(2))
                                                        End If
                                                        If IsNumeric(StrRef_Arry(3)) Then
                                                            .Int32_Priority04 = CInt(StrRef_Arry(3))
                                                        End If
                                                        .Str_PgName = Cls_PG_Name_Info.Str_PGName
                                                        .Str_CustomizeName = Cls_PG_Name_Info.Str_CustomizeName
                                                    End With
                                                    Dim StrLoc_Name As String
                                                    ' The customised name is preferred for display; when
                                                    ' it is null or empty the plain program name is
                                                    ' shown instead.
                                                    StrLoc_Name = CloneStringValue(NSDPGNameCryptRef.Str_CustomizeName)
                                                    If String.IsNullOrEmpty(StrLoc_Name) Then
                                                        StrLoc_Name = NSDPGNameCryptRef.Str_PgName
                                                    End If
                                                    '
                                                    Dim ObjLoc_PG_Name As New CYRIBEX_R_LIST_NAME_INFO(StrLoc_Name, NSDPGNameCryptRef)
                                                    Cmb_Select.Items.Add(ObjLoc_PG_Name)
                                                    ' Set only after an item is actually added, so
                                                    ' SetCancel_License never reads an empty combo
                                                    ' because of this flag.
                                                    BlnCls_AnyLicense = True
                                                End If
                                            End Using
                                        End If
                                    End With
                                Next
                            End Using
                            '
                            With Frm0
                                ' The frame height is fixed at 200 to make room for the combo row
                                ' before the window size is derived from it below.
                                .Height = 200
                            End With
                            ' The last item added is preselected, so cancelling without touching
                            ' the combo uses the last readable entry in list order.
                            If 1 <= Cmb_Select.Items.Count Then
                                Cmb_Select.SelectedIndex = Cmb_Select.Items.Count - 1
                            End If
                        Else
                            ' With only one registry file there is nothing to choose, so the trial
                            ' selector stays hidden.
                            Lbl_SampleCancel.Visible = False
                            Lbl_Select.Visible = False
                            Cmb_Select.Visible = False
                        End If
                    Else
                        Lbl_SampleCancel.Visible = False
                        Lbl_Select.Visible = False
                        Cmb_Select.Visible = False
                    End If
                    ' Same size rule as upgrade mode, using Frm0 plus margins, 6 and 30 pixels of
                    ' frame allowance, scaled, plus 10 and 15.
                    Me.Width = _
                        CInt((CSng(Frm0.Width + _
                        (Frm0.Left * 2) + 6) * Me.AutoScaleFactor.Width + 10))
                    Me.Height = _
                        CInt((CSng(Frm0.Height + _
                        (Frm0.Top * 2) + 30) * Me.AutoScaleFactor.Height + 15))
                    '
                    With Chk_LicenseFile
                        .Visible = False
                        .Enabled = False
                    End With
                    '
                    With Txt_LicenseFile
                        .Visible = False
                        .Enabled = False
                    End With
                    '
                    With Btn_File
                        .Visible = False
                        .Enabled = False
                    End With
            End Select
            ' AutoSize is turned on after the explicit size is set, so the form can still grow to
            ' fit controls that extend past the computed size.
            Me.AutoSize = True
            ' センタリング
            Me.Top = CInt(Sng_StdTop + ((Sng_Std_Height - Me.Height) / 2))  ' Ｙ座標
            ' Centres the resized window on the original one: for Top 100, old height 300 and new
            ' height 253, Top = CInt(100 + 23.5) = 124, CInt rounding halves to even.
            Me.Left = CInt(Sng_Std_Left + ((Sng_Std_Width - Me.Width) / 2))
            ' The centred rectangle becomes the new baseline, so the later resize in
            ' _Command1_0_Click centres on this window rather than on the designer position.
            Sng_StdTop = Me.Top                                         ' 位置：Ｙ座標
            Sng_Std_Left = Me.Left                                      ' 位置：Ｘ座標
            Sng_Std_Width = Me.Width                                    ' 幅
            Sng_Std_Height = Me.Height                                  ' 高さ
        Catch ex As Exception
        Finally
            Me.ResumeLayout()
        End Try
    End Sub
    '
    Private Function Fnc_IsNameOk() As Boolean
        ' [Private Function]
        ' 機能：文字数をチェックする
        '
        ' 変数/*************************************************************************
        Dim BlnLoc_IsNamOk As Boolean = False
        ' Rejects names made of one repeated character, names that step up one character code at a
        ' time from the first character, and names shorter than three characters.
        Dim StrLoc_Moji As String                                           ' 文字列の変数を宣言
        Dim StrLoc_FirstChar As String                                      ' 1文字目
        Dim StrLoc_MakeChar As String
        Dim IntLoc_CharLen As Integer
        Dim LngLoc_MakeCnt As Integer
        '
        Dim StrLoc_Moji_Rep As String
        ' ****************************************************************************/
        '
        Try
            ' 文字列の初期化
            BlnMdl_Flase = False ' 登録フラグ（不適切ワード）
            '
            StrLoc_Moji = Trim(Txt2.Text)                               ' 入力文字
            ' The name is trimmed first, so surrounding spaces neither count toward the length nor
            ' act as the first character.
            IntLoc_CharLen = Len(StrLoc_Moji)                           ' 文字数をカウントする
            '
            StrLoc_FirstChar = Mid$(StrLoc_Moji, 1, 1)                  ' 1文字目を取る
            ' Removing every copy of the first character leaves an empty string only when the name
            ' consists of that character alone, as in "aaa"; that case skips the block and keeps
            ' False.
            StrLoc_Moji_Rep = Replace(StrLoc_Moji, StrLoc_FirstChar, "") ' 文字列中にその文字は？
            If "" <> StrLoc_Moji_Rep Then                               ' 同じ文字が入っていないか？
                StrLoc_MakeChar = ""                                    ' 文字列初期化
                ' 1文字目から連続する文字列を作る
                For LngLoc_MakeCnt = 0 To (IntLoc_CharLen - 1)          ' 文字数分繰り返す
                    ' Builds a run of the same length starting at the first character's code; for
                    ' "abc" this builds "abc", while for "Tom" it builds "TUV".
                    StrLoc_MakeChar = StrLoc_MakeChar & _
                             Chr(Asc(StrLoc_FirstChar) + LngLoc_MakeCnt) ' 同じような文字列を作る
                Next LngLoc_MakeCnt
                ' "abc" matches its run and is rejected, "ab" is too short, and "Tom" differs and
                ' has length 3, so it is accepted; a name whose run cannot be built throws and
                ' keeps False.
                If StrLoc_Moji <> StrLoc_MakeChar AndAlso 3 <= IntLoc_CharLen Then
                    ' 文字列（斜め文字）が入ってる場合登録しない
                    ' 作成した文字列と不正文字列が等しくない & 文字数が3以上ならば登録を許可する
                    BlnLoc_IsNamOk = True
                End If
            End If
        Catch ex As Exception
            ' Reached when building the run throws; the result stays False, so the name is
            ' refused.
            BlnMdl_Flase = False                                        ' 登録フラグをオフに（キャンセル処理時）
        End Try
        '
        Return (BlnLoc_IsNamOk)
    End Function
    '
    Private Sub Lbl_Link1_LinkClicked( _
    ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Lbl_Link1.LinkClicked

        Try
            ' URLへのリンクをクリック
            Dim proc As New System.Diagnostics.Process()
            ' The shell opens whatever text the clicked label holds, which lets the system's
            ' default handler for that address open it.
            With proc.StartInfo
                ' ブラウザでジャンプしたい場所を指定
                .FileName = DirectCast(sender, System.Windows.Forms.LinkLabel).Text
                ' シェルから実行
                .UseShellExecute = True
            End With
            ' ブラウザを起動
            proc.Start()
        Catch ex As Exception
        End Try
    End Sub
    '
    Private Sub _Command1_0_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles _Command1_0.Click

        Try
            Dim StrLoc_RegKey1 As String = Nothing      ' 登録キー（入力されたもの）
            Dim DatLoc_NowDate As Date
            Dim StrLoc_Msg As String = ""
            Dim StrLoc_Rem As String = ""
            Dim StrLoc_DataFile As String = Nothing
            Dim StrLoc_NameFile As String = Nothing
            '
            StrLoc_RegKey1 = Text1.Text
            ' Carriage returns and line feeds are stripped so that a pasted key split over lines
            ' is checked as one string.
            StrLoc_RegKey1 = Replace(StrLoc_RegKey1, ControlChars.Cr, "")
            StrLoc_RegKey1 = Replace(StrLoc_RegKey1, ControlChars.Lf, "")
            '
            If String.IsNullOrEmpty(StrLoc_RegKey1) Then
                ' An empty key returns here without counting as a failed attempt.
                CYRIBEXMsgBox("レジストリキーを入力してください。" & vbCrLf & "試用状態で使用する場合は＜キャンセル＞を選択します。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                Exit Sub
            End If
            '
            DatLoc_NowDate = Now
            '
            If BlnCls_AddLicense Then
                Dim StrLoc_Dir As String
                StrLoc_Dir = Txt_LicenseFile.Text
                If String.IsNullOrEmpty(StrLoc_Dir) = False Then
                    ' License-file extraction runs only when the check box is ticked and a path is
                    ' given; otherwise the key is checked against the existing list.
                    If Chk_LicenseFile.Checked Then
                        Using Cls_File As CYRIBEXFile = New CYRIBEXFile
                            If Cls_File.IsFile(StrLoc_Dir) = False Then
                                CYRIBEXMsgBox("ライセンスファイルが見つかりません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                            Else
                                ' On a successful extraction the list is reduced to the single
                                ' pair of extracted DAT and NAME files, so the key check below
                                ' sees only the new license.
                                If CreateLicenseFile(StrLoc_Dir, StrLoc_DataFile, StrLoc_NameFile) Then
                                    If Cls_R_FileList Is Nothing Then
                                        Cls_R_FileList = New ArrayList
                                    Else
                                        Cls_R_FileList.Clear()
                                    End If
                                    Dim ClsLoc_RINFO As New CYRIBEX_R_LIST_INFO()
                                    ClsLoc_RINFO.StrCls_DAT_File = StrLoc_DataFile
                                    ClsLoc_RINFO.StrCls_NAME_File = StrLoc_NameFile
                                    Cls_R_FileList.Add(ClsLoc_RINFO)
                                Else
                                    ' 処理失敗
                                    CYRIBEXMsgBox("ライセンスファイルを指定してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                                End If
                            End If
                        End Using
                    End If
                End If
            End If
            ' The check signals success by returning the same Date it was given; any other
            ' returned value is treated as a wrong key.
            If DatLoc_NowDate = _
                Fnc_InputRegKeyCheck(IntPub_ProgramSerialNo, StrLoc_RegKey1, _
                    StrLoc_Msg, StrLoc_Rem, DatLoc_NowDate, False, Cls_R_FileList) _
                Then
                '画面からCPU情報を取得
                Mdl_ProgramRegKeyCheck.Init(Pic1)                 ' ピクチャ初期化
                ' Init must run before Fnc_SetRegNo2 because both use Pic1 and Init prepares it
                ' first.
                Mdl_ProgramRegKeyCheck.Fnc_SetRegNo2(Pic1)        'レジストリ作成

                ' An accepted key resets the count and draws a new limit for the name stage:
                ' Int(Rnd() * 6) gives 0 to 5, where 0 to 2 become 3 and 3 to 5 are kept, so a
                ' draw of 1 gives 3 and a draw of 5 stays 5.
                IntPub_RegKeyRetryCount = 0
                IntPub_RegKeyRetryMaxCount = CInt(Int(Rnd() * 6))
                Select Case IntPub_RegKeyRetryMaxCount
                    Case 0 To 2
                        IntPub_RegKeyRetryMaxCount = 3
                    Case 3 To 5
                    Case Else
                        IntPub_RegKeyRetryMaxCount = 4
                End Select
                '
                ' 正しいレジストリキーならレジストリに書き込み
                Frm0.Visible = False
                ' Frm0 is disabled as well as hidden so that its buttons cannot take keyboard
                ' input while the name stage is shown.
                Frm0.Enabled = False
                Frm1.Visible = True
                'フェームの大きさを直す
                Me.Width = _
                    CInt(CSng(Frm1.Width + _
                    (Frm0.Left * 2) + 6) * Me.AutoScaleFactor.Width)
                ' The window is sized from Frm1, using Frm0's margins, and this rule has no extra
                ' 10 and 15 pixels.
                Me.Height = _
                    CInt(CSng(Frm1.Height + _
                    (Frm0.Top * 2) + 30) * Me.AutoScaleFactor.Height)
                ' The window is recentred on the previous rectangle, and that rectangle is then
                ' replaced by the new one.
                Me.Top = CInt(Sng_StdTop + ((Sng_Std_Height - Me.Height) / 2))  ' Ｙ座標
                Me.Left = CInt(Sng_Std_Left + ((Sng_Std_Width - Me.Width) / 2))
                Sng_StdTop = Me.Top                                         ' 位置：Ｙ座標
                Sng_Std_Left = Me.Left                                      ' 位置：Ｘ座標
                Sng_Std_Width = Me.Width                                    ' 幅
                Sng_Std_Height = Me.Height                                  ' 高さ
                '
                If BlnCls_AddLicense Then
                    Dim StrLoc_MyPath As String = Nothing
                    Dim StrLoc_AppName As String = Nothing
                    Dim StrLoc_ProgramName As String = Nothing
                    Dim StrLoc_IniName As String = Nothing
                    '
                    Mdl_ProgramRegKeyCheck.Fnc_GetAppAndProgramFloderName(StrLoc_AppName, _
                            StrLoc_ProgramName, StrLoc_IniName)
                    ' The INI path prefers the common application-data folder, falls back to the
                    ' per-user one, and falls back again to the program folder; each is followed
                    ' by the application folder and then the program folder.
                    StrLoc_MyPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                    '
                    Dim StrLoc_PublishFolder As String = Nothing
                    Using Cls_File As New CYRIBEXFile
                        If String.IsNullOrEmpty(StrLoc_MyPath) Then
                            StrLoc_MyPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
                            If String.IsNullOrEmpty(StrLoc_MyPath) Then
                                StrLoc_PublishFolder = Cls_File.GetMyPath & Path.DirectorySeparatorChar & StrLoc_AppName & Path.DirectorySeparatorChar & StrLoc_ProgramName
                            Else
                                StrLoc_PublishFolder = StrLoc_MyPath.Trim & Path.DirectorySeparatorChar & StrLoc_AppName & Path.DirectorySeparatorChar & StrLoc_ProgramName
                            End If
                        Else
                            StrLoc_PublishFolder = StrLoc_MyPath.Trim & Path.DirectorySeparatorChar & StrLoc_AppName & Path.DirectorySeparatorChar & StrLoc_ProgramName
                        End If
                        Dim StrLoc_INIFile As String
                        ' The INI name from Fnc_GetAppAndProgramFloderName gets an ".INI"
                        ' extension inside that folder.
                        StrLoc_INIFile = StrLoc_PublishFolder & Path.DirectorySeparatorChar & StrLoc_IniName & ".INI"
                        '
                        Dim StrLoc_Name As String = Nothing
                        ' The name in the USER section is prefilled into the name box in upgrade
                        ' mode, so the user normally only confirms it.
                        Cls_File.GetProfileStr(StrLoc_INIFile, "USER", "Name", StrLoc_Name)
                        Txt2.Text = StrLoc_Name
                    End Using
                End If

            Else                                                        ' 不正なレジストリキー
                ' A wrong key in upgrade mode removes the files just extracted, so a failed
                ' upgrade does not leave a new license pair in the program folder.
                If BlnCls_AddLicense Then
                    Using Cls_File As New CYRIBEXFile
                        If Cls_File.IsFile(StrLoc_DataFile) Then
                            Cls_File.DeleteFile(StrLoc_DataFile)
                        End If
                        If Cls_File.IsFile(StrLoc_NameFile) Then
                            Cls_File.DeleteFile(StrLoc_NameFile)
                        End If
                    End Using
                End If

                ' 再入力
                IntPub_RegKeyRetryCount = IntPub_RegKeyRetryCount + 1
                ' The count is compared after incrementing, so with a limit of 3 the third wrong
                ' key closes the form.
                If IntPub_RegKeyRetryMaxCount <= IntPub_RegKeyRetryCount Then
                    CYRIBEXMsgBox("複数回、正しくないレジストリキーが入力されましたので、レジストリキー登録を中止します。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Me)
                    Me.Close()
                Else
                    If 6 <= IntPub_RegKeyRetryMaxCount Then
                        CYRIBEXMsgBox("レジストリキーが違います。" & vbCrLf & "レジストリキーを確認して下さい。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Me)
                        Me.Close()
                    Else
                        CYRIBEXMsgBox("レジストリキーが違います。" & vbCrLf & "レジストリキーを確認して下さい。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Me)
                    End If
                End If
            End If
        Catch ex As Exception
        Finally
        End Try
    End Sub
    '
    Private Function CreateLicenseFile( _
            ByVal StrVal_FileName As String, _
            ByRef StrRef_DataFile As String, _
            ByRef StrRef_NameFile As String) As Boolean
        ' Stays False unless the whole read, decrypt and write sequence reaches the end of the
        ' outer Try; each early Exit Function returns False.
        Dim BlnLoc_Flg As Boolean = False
        Dim Cls_Info As CYRIBEXInfoFile = Nothing
        Dim ClsLoc_DataMake As CYRIBEXInfoFile.CDataHeaderMake = Nothing
        Dim ClsLoc_ChangeCodeTable As CYRIBEXInfoFile.CYRIBEX_ChangeCodeTable = Nothing
        Dim Cls_File As CYRIBEXFile = Nothing
        Try
            Cls_Info = New CYRIBEXInfoFile
            ClsLoc_DataMake = New CYRIBEXInfoFile.CDataHeaderMake
            Cls_File = New CYRIBEXFile
            ' たぶんライセンスファイルのはず
            Dim BytLoc_Buff() As Byte = Nothing
            ' The file is opened for shared read and write and is read strictly in sequence, so
            ' the order of the reads below defines the layout the file must have.
            Using Cls_FileStream As New IO.FileStream(StrVal_FileName, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
                With Cls_FileStream
                    Try
                        ' Layout from offset 0: 4-byte big-endian code number, 17 bytes of key
                        ' text, 4-byte data length, 4-byte name-part length, 32-byte ASCII header,
                        ' 256-byte UTF-16 file name, then the two encrypted blocks.
                        .Seek(0, IO.SeekOrigin.Begin)
                        ' コードナンバーを読み込む
                        Dim UInt32Loc_CNo As UInt32 = 0
                        ' The code number picks the substitution table through GetCode further
                        ' down.
                        ReDim BytLoc_Buff(3)                                        ' 復号キー作成に使うキー
                        .Read(BytLoc_Buff, 0, BytLoc_Buff.Length)                    ' キーの読み込み
                        ClsLoc_DataMake.SetBigEndianByteToUInt32DataBuff(BytLoc_Buff, UInt32Loc_CNo, 0)
                        ' 暗号キーを読み込む
                        ReDim BytLoc_Buff(16)                                       ' 復号キー作成に使うキー
                        ' ReDim (16) gives 17 elements, so 17 bytes are read; only the first 16
                        ' characters are used later, as the key.
                        .Read(BytLoc_Buff, 0, BytLoc_Buff.Length)
                        Dim StrLoc_Key As String = System.Text.Encoding.ASCII.GetString(BytLoc_Buff)
                        ' データ長を取得
                        Dim UInt32Loc_DLen As UInt32 = 0
                        ReDim BytLoc_Buff(3)
                        .Read(BytLoc_Buff, 0, BytLoc_Buff.Length)
                        ' Sets the length of the first encrypted block, the one written as the
                        ' .DAT file.
                        ClsLoc_DataMake.SetBigEndianByteToUInt32DataBuff(BytLoc_Buff, UInt32Loc_DLen, 0)
                        ' ファイル名の長さを取得
                        Dim UInt32Loc_FNLen As UInt32 = 0
                        ReDim BytLoc_Buff(3)
                        .Read(BytLoc_Buff, 0, BytLoc_Buff.Length)
                        ' Sets the length of the second encrypted block, the one written as the
                        ' .NAME file.
                        ClsLoc_DataMake.SetBigEndianByteToUInt32DataBuff(BytLoc_Buff, UInt32Loc_FNLen, 0)
                        ' ヘッダ文字列を取得
                        ReDim BytLoc_Buff(31)
                        ' Nulls and spaces are trimmed before comparing, so a header padded to 32
                        ' bytes still matches the expected text.
                        .Read(BytLoc_Buff, 0, BytLoc_Buff.Length)
                        Dim StrLoc_Header As String = System.Text.Encoding.ASCII.GetString(BytLoc_Buff)
                        If StrLoc_Header IsNot Nothing Then
                            StrLoc_Header = StrLoc_Header.Trim(ControlChars.NullChar)
                            StrLoc_Header = StrLoc_Header.Trim
                            ' Any other header stops with False before anything is written.
                            If StrLoc_Header = "CYRIBEX License File." Then
                            Else
                                ' 処理失敗
                                Exit Function
                            End If
                        Else
                            ' 処理失敗
                            Exit Function
                        End If
                        ' ファイル名を取得
                        ReDim BytLoc_Buff(255)
                        .Read(BytLoc_Buff, 0, BytLoc_Buff.Length)
                        ' The 256 bytes decode as up to 128 UTF-16 characters; after trimming
                        ' nulls and spaces an empty name stops with False.
                        Dim StrLoc_File As String = System.Text.Encoding.Unicode.GetString(BytLoc_Buff)
                        If StrLoc_File IsNot Nothing Then
                            StrLoc_File = StrLoc_File.Trim(ControlChars.NullChar)
                            StrLoc_File = StrLoc_File.Trim
                        Else
                            ' 処理失敗
                            Exit Function
                        End If
                        If String.IsNullOrEmpty(StrLoc_File) Then
                            ' 処理失敗
                            Exit Function
                        End If
                        '
                        If ClsLoc_ChangeCodeTable Is Nothing Then
                            ClsLoc_ChangeCodeTable = New CYRIBEXInfoFile.CYRIBEX_ChangeCodeTable
                        End If
                        ' The table maps each plain byte to a stored byte; the loop builds its
                        ' inverse, so if the table sends 5 to 200, decoding turns a stored 200
                        ' back into 5.
                        Dim BytLoc_KCodeTable() As Byte = ClsLoc_ChangeCodeTable.GetCode(UInt32Loc_CNo)
                        Dim BytLoc_DecodeKeyArry(256) As Byte
                        ' 逆変換テーブルを作成
                        For IntLoc_Cnt As Integer = 0 To 255
                            BytLoc_DecodeKeyArry(CInt(BytLoc_KCodeTable(IntLoc_Cnt))) = CByte(IntLoc_Cnt)
                        Next
                        ' The first 16 key characters form a two-key Triple DES key and the first
                        ' 8 the IV; the ASCII decoding maps each character back to one byte.
                        Dim StrLoc_Key1 As String = StrLoc_Key.Substring(0, 16)
                        Dim StrLoc_Key2 As String = StrLoc_Key.Substring(0, 8)
                        Dim BytLoc_K1() As Byte = System.Text.Encoding.ASCII.GetBytes(StrLoc_Key1)
                        Dim BytLoc_K2() As Byte = System.Text.Encoding.ASCII.GetBytes(StrLoc_Key2)

                        ' ファイルの書き込み
                        Dim StrLoc_Folder As String
                        ' Both output files go into the program folder; a name that resolves
                        ' outside it, for example one starting with "..\", is refused before
                        ' anything is written.
                        StrLoc_Folder = Cls_File.AddLastDirectorySeparatorChar(Cls_File.GetMyPath())
                        If IsInsideFolder(StrLoc_Folder, StrLoc_Folder & StrLoc_File & ".DAT") = False OrElse _
                            IsInsideFolder(StrLoc_Folder, StrLoc_Folder & StrLoc_File & ".NAME") = False Then
                            ' 処理失敗
                            Exit Function
                        End If
                        ' Pass 0 handles the data block and pass 1 the name block, reading each in
                        ' turn from where the header ended.
                        For IntLoc_Cnt As Integer = 0 To 1
                            Dim UInt32Loc_DataLen As UInt32 = 0
                            '
                            Select Case IntLoc_Cnt
                                Case 0
                                    UInt32Loc_DataLen = UInt32Loc_DLen
                                Case 1
                                    UInt32Loc_DataLen = UInt32Loc_FNLen
                            End Select
                            ' A block length of 0 would give an upper bound of −1 after the
                            ' unsigned subtraction, which CInt cannot convert, so it throws and is
                            ' caught by the inner catch.
                            ReDim BytLoc_Buff(CInt(UInt32Loc_DataLen - 1))
                            .Read(BytLoc_Buff, 0, BytLoc_Buff.Length)
                            ' 1バイトのデータを逆変換テーブルに従って変換する
                            For LngLoc_Cnt As Integer = 0 To BytLoc_Buff.Length - 1
                                ' The byte substitution is undone before decryption, so the two
                                ' steps must stay in this order.
                                BytLoc_Buff(LngLoc_Cnt) = BytLoc_DecodeKeyArry(BytLoc_Buff(LngLoc_Cnt))
                            Next
                            ' ３重ＤＥＳで復号する
                            Using Cls_Tdes As New System.Security.Cryptography.TripleDESCryptoServiceProvider
                                ' The provider's default mode and padding apply; the decrypted
                                ' bytes replace the buffer only after the CryptoStream is closed,
                                ' because closing flushes the final block.
                                Cls_Tdes.Key = BytLoc_K1
                                Cls_Tdes.IV = BytLoc_K2
                                Using StrmLoc_Memo As New IO.MemoryStream
                                    Try
                                        Using Cls_CrypStrm As New Security.Cryptography.CryptoStream(StrmLoc_Memo, _
                                                Cls_Tdes.CreateDecryptor(BytLoc_K1, BytLoc_K2), System.Security.Cryptography.CryptoStreamMode.Write)
                                            With Cls_CrypStrm
                                                Try
                                                    .Write(BytLoc_Buff, 0, BytLoc_Buff.Length)
                                                Catch ex As Exception
                                                Finally
                                                    .Close()
                                                End Try
                                                BytLoc_Buff = StrmLoc_Memo.ToArray
                                            End With
                                        End Using
                                    Catch ex As Exception
                                    Finally
                                        StrmLoc_Memo.Close()
                                    End Try
                                End Using
                            End Using
                            '
                            Dim StrLoc_FN As String = Nothing
                            Select Case IntLoc_Cnt
                                Case 0
                                    ' FileMode.Create overwrites an existing file with the same
                                    ' name, and the path is returned through the ByRef argument so
                                    ' that the caller can add or delete it.
                                    StrLoc_FN = StrLoc_Folder & StrLoc_File & ".DAT"
                                    Using Cls_File1 As New IO.FileStream(StrLoc_FN, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
                                        Cls_File1.Write(BytLoc_Buff, 0, BytLoc_Buff.Length)
                                        Cls_File1.Close()
                                    End Using
                                    StrRef_DataFile = StrLoc_FN
                                Case 1
                                    StrLoc_FN = StrLoc_Folder & StrLoc_File & ".NAME"
                                    Using Cls_File1 As New IO.FileStream(StrLoc_FN, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
                                        Cls_File1.Write(BytLoc_Buff, 0, BytLoc_Buff.Length)
                                        Cls_File1.Close()
                                    End Using
                                    StrRef_NameFile = StrLoc_FN
                            End Select
                        Next
                    Catch ex As Exception
                    Finally
                        .Close()
                    End Try
                End With
            End Using
            ' Also reached when the inner catch has swallowed a read, decrypt or write error,
            ' since that catch does not exit the function.
            BlnLoc_Flg = True
        Catch ex As Exception
        Finally
            ' The info-file and file helpers are disposed here whether the function succeeded or
            ' not.
            ClsLoc_ChangeCodeTable = Nothing
            ClsLoc_DataMake = Nothing
            If Cls_Info IsNot Nothing Then
                Cls_Info.Dispose()
                Cls_Info = Nothing
            End If
            If Cls_File IsNot Nothing Then
                Cls_File.Dispose()
                Cls_File = Nothing
            End If
        End Try
        Return (BlnLoc_Flg)
    End Function
    '
    Private Shared Function IsInsideFolder(ByVal StrVal_Folder As String, ByVal StrVal_Path As String) As Boolean
        ' [Private Function]
        ' 機能：パスがフォルダの中にあるか
        Try
            ' An empty folder means the current directory; both paths are made absolute so that
            ' "." and ".." parts are resolved before comparing.
            Dim StrLoc_Base As String = Path.GetFullPath(If(String.IsNullOrEmpty(StrVal_Folder), ".", StrVal_Folder))
            ' The trailing separator stops a sibling folder with a longer name from passing, so
            ' "C:\App" does not match "C:\AppData\x".
            If StrLoc_Base.EndsWith(Path.DirectorySeparatorChar.ToString()) = False Then
                StrLoc_Base &= Path.DirectorySeparatorChar
            End If
            Dim StrLoc_Full As String = Path.GetFullPath(StrVal_Path)
            ' The comparison ignores case, matching how Windows compares paths.
            Return StrLoc_Full.StartsWith(StrLoc_Base, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            ' Paths that GetFullPath cannot resolve, such as ones with invalid characters, count
            ' as outside.
            Return False
        End Try
    End Function
    '
    Private Sub _Command1_1_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles _Command1_1.Click

        Try
            ' Cancelling copies the selected trial entry into the shared run info before closing.
            SetCancel_License()
            Me.Close()
        Catch ex As Exception
        Finally
        End Try
    End Sub
    '
    Private Sub _Command3_0_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles _Command3_0.Click

        ' [Private Sub]
        '＊＊変数宣言／****************************************************************************
        Dim StrLoc_RegKey1 As String                                ' 入力用
        Dim StrLoc_Name As String                                   ' 名前
        Dim IntLoc_NameLen As Integer                               ' 名前：構成文字数
        Dim IntLoc_Cnt As Integer                                   ' 汎用カウンタ
        Dim BlnLoc_W As Boolean                                     ' 書き込み用
        Dim StrLoc_RegKey1_2 As String
        ' ＊＊処理／****************************************************************************
        '
        Try
            ' The name stage runs four checks in order, each returning with focus on the name box:
            ' blank, the user's confirmation (No is the default button), the Fnc_IsNameOk rules,
            ' and BlnMdl_Flase.
            If "" = Trim(Txt2.Text) Then    '＊入力チェック
                CYRIBEXMsgBox("お客様の氏名もしくは会社名を入力してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Me)
                Txt2.Focus()
                Exit Sub

            ElseIf (System.Windows.Forms.DialogResult.No = CYRIBEXMsgBox("お客様の氏名もしくは会社名は、" _
                                & "「" & Txt2.Text & "」でよろしいですか。", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Me)) Then
                Txt2.Focus()
                Exit Sub

            ElseIf Fnc_IsNameOk() = False Then
                CYRIBEXMsgBox("入力しているお客様の氏名もしくは会社名は使用できません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Me)
                Txt2.Focus()
                Exit Sub

            ElseIf BlnMdl_Flase Then
                CYRIBEXMsgBox("入力しているお客様の氏名もしくは会社名は使用できません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Me)
                Txt2.Focus()
                Exit Sub
            End If
            '＊パラメータ部を生成する
            StrLoc_Name = Trim(Txt2.Text)                            ' テキストの文字を格納
            ' The second key must match the shared IntPub_RegKey character by character and also
            ' have exactly IntPub_RegKey2Len characters; a length mismatch skips the loop.
            StrLoc_RegKey1_2 = Trim(Text2.Text)
            IntLoc_NameLen = Len(StrLoc_RegKey1_2)                      ' 構成文字数
            BlnLoc_W = True
            If IntLoc_NameLen <> IntPub_RegKey2Len Then
                BlnLoc_W = False
            Else
                For IntLoc_Cnt = 0 To (IntPub_RegKey2Len - 1)
                    ' Character codes are compared at index 0 onward, so Mid$ uses IntLoc_Cnt + 1
                    ' because it counts from 1.
                    If AscW(Mid$(StrLoc_RegKey1_2, IntLoc_Cnt + 1, 1)) <> IntPub_RegKey(IntLoc_Cnt) Then
                        BlnLoc_W = False
                        Exit For
                    End If
                Next IntLoc_Cnt
            End If
            '
            If BlnLoc_W Then
                Dim StrLoc_RegKey2 As String
                Dim DatLoc_NowDate As Date
                '
                StrLoc_RegKey2 = StrLoc_RegKey1_2
                DatLoc_NowDate = Now
                '
                StrLoc_RegKey1 = Trim(Text1.Text)
                ' The first key is read again from Text1, stripped of line breaks as in the first
                ' stage, and checked once more together with the second key and the name.
                StrLoc_RegKey1 = Replace(StrLoc_RegKey1, ControlChars.Cr, "")
                StrLoc_RegKey1 = Replace(StrLoc_RegKey1, ControlChars.Lf, "")
                '
                If DatLoc_NowDate <> _
                    Fnc_InputRegKeyCheck(IntPub_ProgramSerialNo, StrLoc_RegKey1, _
                        StrLoc_RegKey2, StrLoc_Name, DatLoc_NowDate, True, Cls_R_FileList) Then
                    ' This call passes True where the first stage passed False, and success again
                    ' means the returned Date equals the one passed in.
                    BlnLoc_W = False
                End If
            End If
            '
            If BlnLoc_W Then
                CYRIBEXMsgBox("ご利用ありがとうございます。" + vbCrLf + "ご不明な点、ご要望がございましたら" + vbCrLf + "メールで support@vendor.example までご連絡ください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Me)
                ' A successful registration sets the approved date from the registration date and
                ' clears sample mode before closing.
                DatePub_OkProgramDate = DatePub_RegkeyDate
                BlnPub_SampleProgram = True 'パスワードを書き込んだのでサンプルではない
                Me.Close()
                Exit Sub
            End If
            '=================================================================================================
            If IntPub_RegKeyRetryMaxCount <= IntPub_RegKeyRetryCount Then
                ' The limit is checked before the count is increased; with a limit of 3 set after
                ' the first stage, three failures are answered with a message and the fourth
                ' failure closes the form.
                CYRIBEXMsgBox("複数回、正しくない登録キーが入力されましたので、登録を中止します", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Me)
                Me.Close()
            ElseIf BlnLoc_W = False Then
                ' Only failures reaching this branch raise the count; name-check refusals above
                ' return earlier and do not count.
                IntPub_RegKeyRetryCount = IntPub_RegKeyRetryCount + 1
                CYRIBEXMsgBox("登録コードが違います。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Me)
            End If

        Catch ex As Exception
        Finally
        End Try
    End Sub
    '
    Private Sub _Command3_1_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles _Command3_1.Click

        Try
            ' Cancelling the name stage also applies the selected trial entry and closes, as in
            ' the key stage.
            SetCancel_License()
            Me.Close()
        Catch ex As Exception
        Finally
        End Try
    End Sub
    '
    Private Sub Btn_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_File.Click
        Dim Cls_PG As NSDPGName = Nothing
        Try
            Cls_PG = New NSDPGName
            Using Cls_Open As New OpenFileDialog
                With Cls_Open
                    ' The license extension comes from NSDPGName, so the filter and dialog title
                    ' follow that value.
                    .Filter = "ライセンスファイル (*." & Cls_PG.CstStr_LicenseExName & ")|*." & Cls_PG.CstStr_LicenseExName & "|すべてのファイル (*.*)|*.*"
                    .Multiselect = False
                    .ReadOnlyChecked = True
                    .Title = Cls_PG.CstStr_LicenseExName & "ファイルを選択してください。"
                    ' The current path is passed in as the starting file name, and cancelling the
                    ' dialog leaves the text box unchanged.
                    .FileName = Txt_LicenseFile.Text
                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        Txt_LicenseFile.Text = .FileName
                    End If
                End With
            End Using
        Catch ex As Exception
        Finally
            Cls_PG = Nothing
        End Try
    End Sub
    '
    Private Sub Chk_LicenseFile_CheckedChanged( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs _
            ) Handles Chk_LicenseFile.CheckedChanged
        ' [Private Sub]
        Try
            ' The shared routine is also called from Load, so the enabled state is set in one
            ' place.
            Chk_LicenseFile_CheckedChanged_Sub()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Chk_LicenseFile_CheckedChanged_Sub()
        ' [Private Sub]
        Try
            ' The path box and browse button are enabled only while the check box is ticked,
            ' matching _Command1_0_Click, which ignores the path when it is unticked.
            Txt_LicenseFile.Enabled = Chk_LicenseFile.Checked
            Btn_File.Enabled = Chk_LicenseFile.Checked
        Catch ex As Exception
        End Try
    End Sub
    '
    Private Sub SetCancel_License()
        ' [Private Sub]
        Try
            ' Without any readable NAME file there is no selected item, so the shared run info is
            ' left as it was.
            If BlnCls_AnyLicense Then
                ' The selected combo item, preselected as the last entry in Load, supplies the
                ' values copied into ClsPub_PG_RUN_INFO field by field.
                Dim ClsLoc_Src As NSDPGName.CYRIBEX_PG_INFO = CType(Cmb_Select.SelectedItem, CYRIBEX_R_LIST_NAME_INFO).PGInfo
                With ClsPub_PG_RUN_INFO
                    .Int32_UsedLicenseNo = ClsLoc_Src.Int32_UsedLicenseNo
                    .Int32_Priority01 = ClsLoc_Src.Int32_Priority01
                    .Int32_Priority02 = ClsLoc_Src.Int32_Priority02
                    .Int32_Priority03 = ClsLoc_Src.Int32_Priority03
                    .Int32_Priority04 = ClsLoc_Src.Int32_Priority04
                    .Str_PgName = ClsLoc_Src.Str_PgName
                    .Str_CustomizeName = ClsLoc_Src.Str_CustomizeName
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub
    '
End Class
