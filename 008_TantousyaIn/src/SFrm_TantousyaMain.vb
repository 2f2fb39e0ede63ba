Option Explicit On

Imports Menu.NSDDataFile
Imports Menu.NSDSystemTable
Imports Menu.NSDSystemTableWrite

''' <summary>
''' 担当者台帳登録(担当者マスター)
''' 単独で起動した時はプログラムの開始処理(登録・データフォルダー・データのバージョン確認)を行う。
''' 伝票入力から呼ばれた時(CallDenpyouIn = True)は呼出元の設定をそのまま使う。
''' </summary>
Partial Public Class SFrm_TantousyaMain
    Inherits System.Windows.Forms.Form

#Region "クラス変数"
    ''' <summary>担当者台帳のテーブル名を格納</summary>
    Private StrCls_MyTableName As String = Nothing

    ''' <summary>担当者台帳のデータファイル情報</summary>
    Private Cls_FileInfo As NSD_DataFileInfo = Nothing

    ''' <summary>担当者台帳のテーブル№</summary>
    Private IntCls_MainTableNo As TableNo = TableNo.Tbl_Tantousya

    ''' <summary>画面の表示状態(担当者台帳は 0 のみ)</summary>
    Private IntCls_DataStyleNo As Integer = 0

    ''' <summary>ファンクションキーの表示クラス</summary>
    Private Cls_KeyInfo As NSDClass.NSD_ControlFKeyInfo = Nothing

    ''' <summary>台帳の項目順(0:№ 1:所属 2:名前 3:フリガナ 4:電話番号 5:分類 6:メモ 7:使用種類 8:更新日)の入力コントロール</summary>
    Private Ctl_Field() As Control = Nothing

    ''' <summary>台帳の項目順の項目名ラベル</summary>
    Private Lbl_Field() As Label = Nothing

    ''' <summary>選択している検索キーの番号</summary>
    Private IntCls_SearchInfoNo As Integer = 0

    ''' <summary>表示しているデータの検索キー情報</summary>
    Private Cls_SearchKey As NSD_DATA_SearchKeyInfo = Nothing

    ''' <summary>表示データのデータID(0:新規)</summary>
    Private IntCls64_ReadDataID As Int64 = 0

    ''' <summary>読み込んだデータの変更回数</summary>
    Private Int32Cls_ChangeCount As Integer = 0

    ''' <summary>データ行番号(NUD_DispData)の値を変更中</summary>
    Private BlnCls_NUD_DispData_ValueChanged_Flag As Boolean = False

    ''' <summary>伝票入力から呼ばれている時 True</summary>
    Private BlnCls_CallDenpyouIn As Boolean = False

    ''' <summary>開始処理で終了する時 True(終了の確認をしない)</summary>
    Private BlnCls_Restart As Boolean = False

    ''' <summary>プログラム情報の書込を行わない</summary>
    Private BlnCls_WriteProgramIni_NotSave As Boolean = False

    ''' <summary>開始処理が終わっている</summary>
    Private BlnCls_Start As Boolean = False

    ''' <summary>№の入力コントロール(他の台帳の№と同じくテーブルの入力設定で動く)</summary>
    Private Cls_NoTextBox As SyneLin.NSDTextBox = Nothing
#End Region

    ''' <summary>
    ''' 伝票入力(売上伝票・入金伝票)から呼ばれる時に True を設定する(表示前に設定する)
    ''' </summary>
    Public Property CallDenpyouIn() As Boolean
        Get
            CallDenpyouIn = BlnCls_CallDenpyouIn
        End Get
        Set(ByVal Value As Boolean)
            ' Read again in FormClosing and FormClosed as well as in Load, so the value decides
            ' the start path and also whether closing asks for confirmation and releases shared
            ' program state.
            BlnCls_CallDenpyouIn = Value
        End Set
    End Property

    ''' <summary>
    ''' 起動画面(My.Application の SplashScreen1)。無い時は表示しない画面を使う
    ''' </summary>
    Private ReadOnly Property SplashScreen1() As Global.UriageSyukei.SplashScreen1
        Get
            ' Static keeps one fallback splash screen per form instance. It is created on first
            ' need and reused, so later SetInitMessage and SetVisible calls always have a target,
            ' even when the application has no splash screen or it is already disposed.
            Static Frm_NoShow As Global.UriageSyukei.SplashScreen1 = Nothing
            Dim Frm As Global.UriageSyukei.SplashScreen1 = Nothing
            Try
                ' TryCast gives Nothing when the application's splash screen is of another type.
                ' The Try also covers an exception from reading My.Application.SplashScreen, which
                ' leaves Frm as Nothing and sends it to the fallback below.
                Frm = TryCast(My.Application.SplashScreen, Global.UriageSyukei.SplashScreen1)
            Catch ex As Exception
            End Try
            If Frm Is Nothing OrElse Frm.IsDisposed Then
                ' The fallback is only constructed here and is never shown by this property.
                If Frm_NoShow Is Nothing Then Frm_NoShow = New Global.UriageSyukei.SplashScreen1
                Frm = Frm_NoShow
            End If
            Return Frm
        End Get
    End Property

#Region "開始処理"
    ''' <summary>
    ''' In standalone mode, startup runs in this order: system init, the registration check, program
    ''' init, the data folder check, the license level check and the data version check. Each
    ''' failure path sets BlnCls_Restart and BlnCls_WriteProgramIni_NotSave before Close. Because of
    ''' that, FormClosing asks nothing and FormClosed does not write program information. In both
    ''' modes it then builds the controls, search keys, key panel and window position, and finally
    ''' clears the screen.
    ''' </summary>
    Private Sub SFrm_TantousyaMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Me.SuspendLayout()

            ' BlnCls_Start stays False until the final step succeeds. Until then, VisibleChanged
            ' and Cmb_SearchKeyName_SelectedIndexChanged do not clear the screen while setup is
            ' still running.
            BlnCls_Restart = False
            BlnCls_Start = False

            ' System-wide initialisation runs only in a standalone start. When the form is called
            ' from slip input, the caller's already initialised shared state is used as it is.
            If BlnCls_CallDenpyouIn = False Then
                Call SetStartResetFlag()
                Call SetSystemLProgramName(CstClsStr_SystemName)
                Call System_Initialize(CstClsStr_SystemName, True)
            End If

            ' Runs in both modes, before any mode-specific control changes below.
            Call Init_PGControl(Me)

            If BlnCls_CallDenpyouIn = False Then
                ' GetCommandLineArgs puts the executable path in element 0, so the count below is
                ' at least 1.
                StrPub_PgCommandLineValue = Environment.GetCommandLineArgs
                ' GetUpperBound(0) + 1 equals the array length. For example, the executable plus
                ' two arguments gives an upper bound of 2 and a count of 3.
                IntPub_PgCommandLineValueCount = StrPub_PgCommandLineValue.GetUpperBound(0) + 1

                IntPub_PgLoaderCheckValue_Minus1 = -1
                IntPub_PgLoaderSetNoValue_01 = 1
                IntPub_PgLoaderSetNoValue_02 = 2
                IntPub_PgLoaderSetNoValue_03 = 3
                IntPub_PgLoaderSetNoValue_04 = 5

                ' End stops the process at once, so no FormClosing or FormClosed handler runs and
                ' nothing is saved.
                If Fnc_IsRunDebug() = True Then
                    End
                End If

                ' The "IMAGE OFF" and "IMAGE ON" strings are passed to the splash screen through
                ' the same method as the display text, and they bracket the registration check.
                SplashScreen1.SetInitMessage("IMAGE OFF")
                SplashScreen1.SetInitMessage("プログラムの初期データを読み込み中。")

                ' The result of the registration call is not used here. Startup goes on to
                ' Pg_Initialize regardless.
                Call Fnc_RegInputShow(Now, IntPub_ProgramSerialNo, IntPub_ProgramSerialNoDummy, False, False)

                SplashScreen1.SetInitMessage("IMAGE ON")

                ' The same PG_DataWrite style is passed again to InitDataFileInfo further down, so
                ' both steps set up the program for writing data.
                Call Pg_Initialize(Me, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)
                Call SetDefaultPgInfo(ClsPub_PgInfo)

                ' データの保存先が無ければ管理台帳登録で設定してもらう
                If IsSetOkMainDataFolder(ClsPub_PgInfo, False, NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_NoCheck) = False Then
                    ' The splash screen is hidden before another program is launched and this form
                    ' closes.
                    SplashScreen1.SetVisible(False)
                    ' The argument is 0 here for a missing data folder and 1 for an unusable data
                    ' version further down. Those are the only two calls in this form.
                    Call RunKanriPg(0)
                    BlnCls_Restart = True
                    BlnCls_WriteProgramIni_NotSave = True
                    Me.Close()
                    ' Exit Try skips the rest of setup, so BlnCls_Start stays False. Finally still
                    ' runs, so ResumeLayout always pairs with the SuspendLayout above.
                    Exit Try
                End If

                'アップグレードが必要な場合はメッセージを出して終わる
                Select Case ClsPub_PG_RUN_INFO.Int32_Priority01
                    ' Only the values 0 and 1 stop the program here. Any other value of
                    ' Int32_Priority01 continues with the startup.
                    Case 0, 1
                        Dim StrVal_Msg As String
                        StrVal_Msg = "現在の使用ライセンスでは使えません。"
                        StrVal_Msg &= vbCrLf
                        StrVal_Msg &= "使用するには、アップグレード用のライセンスキーをご購入してアップグレードを行ってください。"

                        ' These flags are set before the message box, so the Close that follows is
                        ' silent whatever the user does with the box.
                        BlnCls_Restart = True
                        BlnCls_WriteProgramIni_NotSave = True

                        SplashScreen1.SetVisible(False)
                        Call CYRIBEXMsgBox(StrVal_Msg, MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)

                        Me.Close()
                        Exit Try
                End Select

                ' ClsPub_Table is created only when no shared instance exists yet. It is checked
                ' again after the If block because the called-from-slip-input path skips this
                ' block.
                If ClsPub_Table Is Nothing Then
                    ClsPub_Table = New NSDSystemTable
                End If

                ' Using disposes InitInfo on every exit from the block, including the Exit Try
                ' below.
                Using InitInfo As New Cls_Main_Init
                    ' Data file information is built from the data folder and the client data
                    ' folder read into ClsPub_PgInfo by the earlier steps.
                    Call InitInfo.InitDataFileInfo(ClsPub_PgInfo.Str_SystemDataFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)

                    ' When the data version cannot be used, the program hands over with
                    ' RunKanriPg(1) and closes without saving program information.
                    If InitInfo.IsUsedDataVersion = False Then
                        SplashScreen1.SetVisible(False)
                        Call CYRIBEXMsgBox("使用できないデータのバージョンです。" & vbCrLf &
                                           "先に管理台帳登録でデータを登録してください。",
                                           MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                        Call RunKanriPg(1)
                        BlnCls_Restart = True
                        BlnCls_WriteProgramIni_NotSave = True
                        Me.Close()
                        Exit Try
                    End If
                End Using
            Else
                ' 伝票入力から呼ばれた時は「終了」でなく「閉じる」だけ
                ToolStripSeparator1.Visible = False
                ' Only the menu entry is hidden. The End key still reaches PgEnd through
                ' ProcessCmdKey, and the key panel labels it "閉じる".
                TSMI_End.Visible = False
                TSMI_End.Enabled = False
            End If

            If ClsPub_Table Is Nothing Then
                ClsPub_Table = New NSDSystemTable
            End If
            ' The table name comes from the shared table definitions, and the window title becomes
            ' that name followed by "登録".
            StrCls_MyTableName = ClsPub_Table.TableName.Tbl_Tantousya
            Me.Text = StrCls_MyTableName & "登録"

            ' SetSearchKeyName, SetLbl_MaxDataCount, Disp_SearchData and SearchData check this for
            ' Nothing before using it.
            Cls_FileInfo = ClsPub_DataFile.GetFileInfo(StrCls_MyTableName)

            '項目の入力設定
            If ClsPub_SystemTableWrite Is Nothing Then
                ' A new input-settings object is made and initialised only when none is shared.
                ' When called from slip input, the caller's existing object is reused untouched.
                ClsPub_SystemTableWrite = New NSDSystemTableWrite
                ClsPub_SystemTableWrite.Init_InputInfo(Nothing, -1, -1)
            End If

            ' Init_Control must come after ClsPub_SystemTableWrite exists, because it reads the
            ' item names and the № input settings from it.
            Call Init_Control()

            ' Setting SelectedIndex to 0 inside SetSearchKeyName raises
            ' Cmb_SearchKeyName_SelectedIndexChanged, which sets IntCls_SearchInfoNo. BlnCls_Start
            ' is still False at that point, so that handler does not clear the screen.
            Call SetSearchKeyName()

            'キーインフォメーションの表示
            If Cls_KeyInfo Is Nothing Then
                ' The Is Nothing check keeps an existing key panel. FormClosed disposes it only in
                ' standalone mode.
                Cls_KeyInfo = New NSDClass.NSD_ControlFKeyInfo(Me.Handle)
                With Cls_KeyInfo
                    .ParentForm = Me
                    .StdHeight = 35
                    .KeyPanel = P_KeyInfo
                    ' Six keys get labels. The First and Last data keys are handled in
                    ' ProcessCmdKey but have no label on the panel.
                    .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData, "新規")
                    .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete, "削除")
                    .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write, "登録")
                    ' The End key gets a different label per mode, but both labels lead to PgEnd.
                    If BlnCls_CallDenpyouIn = False Then
                        .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END, "終了")
                    Else
                        .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END, "閉じる")
                    End If
                    .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_BeforeData, "前")
                    .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_AfterData, "後")
                    ' SetKeyPanel is called after every label has been registered.
                    .SetKeyPanel()
                End With
            End If

            Using objWinPos As New NSDClass.NSD_WindowsStartPosition
                objWinPos.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using

            ' False means the focus does not move, because the form is not displayed yet. This
            ' call still fills the record count and sets the row number to 0.
            Call ClearData(False)

            ' This is reached only when every step above succeeded. From here on, showing the form
            ' and changing the search key both reset the screen.
            BlnCls_Start = True

        Catch ex As Exception
            ' Any exception during startup takes the same silent-close path as the checks above.
            ' The splash screen is hidden only in standalone mode, the only mode that used it.
            BlnCls_Restart = True
            BlnCls_WriteProgramIni_NotSave = True
            If BlnCls_CallDenpyouIn = False Then SplashScreen1.SetVisible(False)
            Call CYRIBEXMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            Me.Close()
        Finally
            ' This pairs with SuspendLayout on every path, including Exit Try and exceptions.
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' 伝票入力から再度開かれた時は、新規の状態で件数を取り直す
    ''' </summary>
    Private Sub SFrm_TantousyaMain_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' VisibleChanged also fires when the form is hidden, so only the Visible = True case
        ' reacts. It also needs completed startup. It then resets the screen to a new record,
        ' re-reads the in-use count and moves focus to №.
        Try
            If Me.Visible = True AndAlso BlnCls_Start = True Then
                Call ClearData(True)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 入力コントロールを台帳の項目順に並べ、項目名と使用種類を設定する
    ''' </summary>
    Private Sub Init_Control()
        Try
            ' Ctl_Field and Lbl_Field use the same index order as the input-settings Items. For
            ' example, Items(2).Str_Name becomes Lbl_Name's text, and WriteData checks Items(2)'s
            ' required flag against Txt_Name.
            Ctl_Field = New Control() {Txt_No, Txt_Syozoku, Txt_Name, Txt_Kana, Txt_Tel, Txt_Bunrui1, Txt_Memo, Cmb_UseKind, Txt_LastInputDay}
            Lbl_Field = New Label() {Lbl_No, Lbl_Syozoku, Lbl_Name, Lbl_Kana, Lbl_Tel, Lbl_Bunrui1, Lbl_Memo, Lbl_UseKind, Lbl_LastInputDay}

            '項目名は入力設定の名称を使う
            With ClsPub_SystemTableWrite(IntCls_MainTableNo, IntCls_DataStyleNo)
                For i As Integer = 0 To Lbl_Field.Length - 1
                    ' If the settings define fewer items than the nine controls, the remaining
                    ' labels keep their designer text.
                    If i > .Items.Length - 1 Then Exit For
                    ' An empty setting name also leaves the designer text in place.
                    If String.IsNullOrEmpty(.Items(i).Str_Name) = False Then
                        Lbl_Field(i).Text = .Items(i).Str_Name
                    End If
                Next
            End With

            '№はテーブルの入力設定(数字)どおりの入力コントロールにする
            Cls_NoTextBox = New SyneLin.NSDTextBox With {.SetTextBox = Txt_No}
            Using ClsInit As New NSDClass.NSD_ControlToBuffer_Info
                ClsInit.SetTableNo = IntCls_MainTableNo
                ClsInit.DataStyleNo = IntCls_DataStyleNo
                ClsInit.SystemTableWrite = ClsPub_SystemTableWrite
                ClsInit.InitControl_OneTextBoxItem(Cls_NoTextBox, 0, False, True, 0)
            End Using

            '「使用種類」
            With Cmb_UseKind
                ' Clearing first stops repeated calls from adding the entries twice.
                ' SetDataBufferToCtrl finds the entry by matching Int_UseKind, so the order
                ' matters only for display.
                .Items.Clear()
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("使用中", NSD_DATA_USE_KIND.USE_OK))
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("停止中", NSD_DATA_USE_KIND.USE_STOP))
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("削除", NSD_DATA_USE_KIND.USE_DELETE))
                ' A new entry therefore starts as USE_OK.
                .SelectedIndex = 0
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 検索キーの一覧を設定する
    ''' </summary>
    Private Sub SetSearchKeyName()
        Try
            ' Cleared first so a repeated call does not accumulate entries. When there is no
            ' search information, the list stays empty.
            Me.Cmb_SearchKeyName.Items.Clear()

            ' With no file or search information, the combo stays empty and IntCls_SearchInfoNo
            ' keeps 0.
            If Cls_FileInfo Is Nothing OrElse Cls_FileInfo.SearchInfo Is Nothing Then
                Exit Sub
            End If

            With Cls_FileInfo
                For i As Integer = 0 To .SearchInfo.Length - 1
                    ' 一覧に出す検索キーだけ
                    If (.SearchInfo(i).SearchHelpDispInfo.DispListStyle(0) And 1) <> 0 Then
                        Dim OneInfo As New NSDSearchDataInfo.NSD_HelpSelsectDispInfo
                        OneInfo.Cls_SearchDataNameInfo = .SearchInfo(i)
                        OneInfo.Name = CStr(.SearchInfo(i).Name.Clone())
                        ' Int_Index keeps the position in SearchInfo, not in the combo. These
                        ' differ once a key is skipped: if key 0 is not listed, combo item 0
                        ' carries index 1.
                        OneInfo.Int_Index = i
                        Me.Cmb_SearchKeyName.Items.Add(OneInfo)
                    End If
                Next i
            End With

            If Me.Cmb_SearchKeyName.Items.Count <> 0 Then
                ' Selecting the first entry raises SelectedIndexChanged, which copies its
                ' Int_Index into IntCls_SearchInfoNo.
                Me.Cmb_SearchKeyName.SelectedIndex = 0
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "終了処理"
    Private Sub SFrm_TantousyaMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' AndAlso short-circuits, so the question is shown only when the form is standalone, end
        ' confirmation is enabled and startup did not fail.
        Try
            ' 完全に終了する時だけ確認する
            If (BlnCls_CallDenpyouIn = False) AndAlso
               (ClsPub_PgInfo.Cls_SystemInfo.Bln_PgEndMsg = True) AndAlso
               (BlnCls_Restart = False) AndAlso
               (CYRIBEXMsgBox("プログラムを終了します。" & ControlChars.CrLf &
                              "よろしいですか？", MessageBoxButtons.YesNo,
                              Nothing, MessageBoxIcon.Question,
                              MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No) Then
                ' Cancelling keeps the form open. An exception in the check lets the close go
                ' ahead.
                e.Cancel = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SFrm_TantousyaMain_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' FormClosed releases the key panel, saves program information when allowed, and ends the
        ' program's shared state.
        Try
            ' 伝票入力から呼ばれた時は、フォームは呼出元が持っていて再度開かれる
            If BlnCls_CallDenpyouIn = True Then
                ' In called mode nothing is released or written, so the caller's shared program
                ' state and this form's key panel stay in place.
                Exit Try
            End If

            If Cls_KeyInfo IsNot Nothing Then
                Call Cls_KeyInfo.Dispose()
                Cls_KeyInfo = Nothing
            End If

            ' This is skipped when startup failed, so program information is not written after an
            ' incomplete start.
            If BlnCls_WriteProgramIni_NotSave = False Then
                Call WriteProgramIni(ClsPub_PgInfo, Nothing, Nothing, True)
            End If

            ' Program shutdown runs last, after the key panel is disposed and the program
            ' information is written.
            Call Pg_End_Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PgEnd()
        Try
            ' Every end path, whether key, menu or button, goes through Close, so FormClosing's
            ' confirmation applies to all of them.
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "キー操作"
    ''' <summary>
    ''' ファンクションキー(フォーカスのあるコントロールより先に受ける)
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' ProcessCmdKey runs before the focused control sees the key, so function keys work from
        ' any text box or combo box. Returning True consumes the key.
        Try
            With ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo
                Select Case keyData
                    ' The key values come from system settings. If two settings share one value,
                    ' the first matching Case in SFrm_TantousyaMain_KeyDown_Sub wins, in this
                    ' order: End, New, Delete, Write, First, Before, After, Last.
                    Case .Int_Key_NEWData, .Int_Key_Delete, .Int_Key_Write, .Int_Key_END,
                         .Int_Key_FirstData, .Int_Key_BeforeData, .Int_Key_AfterData, .Int_Key_LastData
                        ' コンボボックスの一覧を開いている時の終了キーは一覧を閉じるだけ
                        If keyData = .Int_Key_END AndAlso (Cmb_SearchKeyName.DroppedDown OrElse Cmb_UseKind.DroppedDown) Then
                            ' Exit Select falls through to MyBase.ProcessCmdKey, so an open
                            ' drop-down list receives the key and closes instead of the program
                            ' ending.
                            Exit Select
                        End If
                        Call SFrm_TantousyaMain_KeyDown_Sub(keyData)
                        Return True
                End Select
            End With
        Catch ex As Exception
        End Try

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub SFrm_TantousyaMain_KeyDown_Sub(ByVal IntVal_Keys As Keys)
        Try
            With ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo
                Select Case IntVal_Keys
                    Case .Int_Key_END
                        Call PgEnd()
                    Case .Int_Key_NEWData
                        Call ClearData(True)
                    Case .Int_Key_Delete
                        ' SetLbl_EditKind keeps Btn_Delete disabled while a new record is shown,
                        ' so the Delete key does nothing there.
                        If Btn_Delete.Enabled = True Then Call DeleteData()
                    Case .Int_Key_Write
                        Call WriteData()
                    Case .Int_Key_FirstData
                        Call Btn_FirstData_Click_Sub()
                    Case .Int_Key_BeforeData
                        Call Btn_BeforeData_Click_Sub()
                    Case .Int_Key_AfterData
                        Call Btn_NextData_Click_Sub()
                    Case .Int_Key_LastData
                        Call Btn_LastData_Click_Sub()
                End Select
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "データ操作"
    ''' <summary>
    ''' 画面を新規の状態にする
    ''' </summary>
    Private Sub ClearData(Optional ByVal BlnVal_MoveCtrl As Boolean = True)
        Try
            ' An ID of 0 marks a new record. Both WriteData and DeleteData read this value, and
            ' the change count of 0 goes to Write_DataFile.
            IntCls64_ReadDataID = 0
            Int32Cls_ChangeCount = 0
            Cls_SearchKey = Nothing

            ' Nothing makes SetDataBufferToCtrl show a blank record with USE_OK selected.
            Call SetDataBufferToCtrl(Nothing)

            ' The flag stops setting Value to 0 from re-entering NUD_DispData_ValueChanged, which
            ' would call ClearData again. It also covers a clamp of Value when Maximum is lowered.
            ' Finally resets it even on an exception.
            BlnCls_NUD_DispData_ValueChanged_Flag = True
            Try
                Call SetLbl_MaxDataCount()
                NUD_DispData.Value = Decimal.Zero
            Finally
                BlnCls_NUD_DispData_ValueChanged_Flag = False
            End Try

            ' This runs after the ID reset, so it shows "新規" and disables deletion on the button,
            ' the menu and the key panel.
            Call SetLbl_EditKind()

            If BlnVal_MoveCtrl = True Then
                Txt_No.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 登録する
    ''' </summary>
    Private Sub WriteData()
        ' The order is required-field check, optional confirmation, padding of №, copying the
        ' screen into a record, then the write. On failure, the error number chooses the message.
        Try
            '# 必須入力のチェック(入力設定の必須項目と、名前)
            With ClsPub_SystemTableWrite(IntCls_MainTableNo, IntCls_DataStyleNo)
                ' Each index is checked against the settings item with the same index. Controls
                ' beyond the settings' item count count as not required, except Txt_Name.
                For i As Integer = 0 To Ctl_Field.Length - 1
                    Dim BlnNecessary As Boolean = False
                    If i <= .Items.Length - 1 Then
                        Select Case .Items(i).Int_NecessaryInput
                            Case NSD_NecessaryInput_Style.Style_ON, NSD_NecessaryInput_Style.Style_FixON
                                BlnNecessary = True
                        End Select
                    End If
                    ' 担当者は名前で伝票に出るので、名前は必ず入力する
                    If Ctl_Field(i) Is Txt_Name Then BlnNecessary = True
                    ' Only required fields go on to the checks below.
                    If BlnNecessary = False Then Continue For

                    ' A combo box counts as filled when any item is selected. A text box must be
                    ' non-blank after Trim, so a field holding only spaces fails.
                    If TypeOf Ctl_Field(i) Is ComboBox Then
                        If CType(Ctl_Field(i), ComboBox).SelectedIndex <> -1 Then Continue For
                        Call CYRIBEXMsgBox("「" & Lbl_Field(i).Text & "」を選択してください。", MessageBoxButtons.OK,
                                           Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                    Else
                        If String.IsNullOrEmpty(Ctl_Field(i).Text.Trim()) = False Then Continue For
                        Call CYRIBEXMsgBox("「" & Lbl_Field(i).Text & "」を入力してください。", MessageBoxButtons.OK,
                                           Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                    End If
                    ' Only the first failing field is reported. Focus moves there and the write
                    ' stops, so each attempt shows at most one message.
                    Ctl_Field(i).Focus()
                    Exit Sub
                Next
            End With

            ' The confirmation is shown only when Bln_BeforeWriteMsg is on. Answering No stops
            ' before anything is written.
            If (ClsPub_PgInfo.Cls_SystemInfo.Bln_BeforeWriteMsg = True) AndAlso
               (CYRIBEXMsgBox("登録します。" & ControlChars.CrLf & "よろしいですか？", MessageBoxButtons.YesNo,
                              Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No) Then
                Exit Sub
            End If

            '№の桁をそろえる
            Call SetAutoNoCount(Cls_FileInfo, IntCls_MainTableNo, 0, Nothing, Txt_No)

            ' A fresh record is filled from the screen. The last-input date shown on screen is not
            ' copied into it.
            Dim Cls_WriteData As New NSDTbl_Tantousya
            Call SetCtrlToDataBuffer(Cls_WriteData)

            Dim Obj_WriteData As Object = Cls_WriteData
            ' ErrNo is reset to ERR_SUCCESS before the write, so the Select below reads only the
            ' code from this write. NOTSET_ERR_SUCCESS is set back to False after the outcome is
            ' handled.
            ClsPub_DataFile.NOTSET_ERR_SUCCESS = True
            ClsPub_DataFile.ErrNo = NSD_DATAFILE_ERROR_NO.ERR_SUCCESS
            ' The change count read with the record and the current data ID (0 for new) are passed
            ' along. The change count is how ERR_CHANGE_DATA is detected.
            If ClsPub_DataFile.Write_DataFile(Obj_WriteData, Int32Cls_ChangeCount, Cls_FileInfo.FileNo, IntCls64_ReadDataID) = True Then

                Call CYRIBEXMsgBox("登録しました。", MessageBoxButtons.OK,
                                   Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)

                ' Bln_WriteAfterNewData chooses between a blank new screen and redisplaying the
                ' saved record. Redisplaying re-reads it, refreshing the change count and the
                ' last-input date, and then refreshes the count.
                If ClsPub_PgInfo.Cls_SystemInfo.Bln_WriteAfterNewData = True Then
                    Call ClearData(True)
                Else
                    Call Disp_ReadData(IntCls64_ReadDataID)
                    Call SetLbl_MaxDataCount()
                End If
            Else
                Select Case ClsPub_DataFile.ErrNo
                    ' The record was changed elsewhere since it was read, so the user must call it
                    ' up again before a further write can succeed.
                    Case NSD_DATAFILE_ERROR_NO.ERR_CHANGE_DATA
                        Call CYRIBEXMsgBox("既に他のクライアントでデータが変更されています。" & ControlChars.CrLf &
                                           "データの変更を行う前に、再度データを呼び出してください。", MessageBoxButtons.OK,
                                           Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                    Case NSD_DATAFILE_ERROR_NO.ERR_DUPLICATION_DATA
                        ' When ErrItemInfo names the duplicated item, the message names it too, in
                        ' the form "同一の" + item + "が存在します。".
                        If String.IsNullOrEmpty(ClsPub_DataFile.ErrItemInfo) = True Then
                            Call CYRIBEXMsgBox("同一データが存在します。", MessageBoxButtons.OK,
                                               Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                        Else
                            Call CYRIBEXMsgBox("同一の" & ClsPub_DataFile.ErrItemInfo & "が存在します。", MessageBoxButtons.OK,
                                               Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                        End If
                    Case Else
                        Call CYRIBEXMsgBox("登録に失敗しました。", MessageBoxButtons.OK,
                                           Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                End Select
            End If
            ClsPub_DataFile.NOTSET_ERR_SUCCESS = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 表示している担当者を削除する
    ''' </summary>
    Private Sub DeleteData()
        Try
            ' An ID of 0 means nothing was read, so there is nothing to delete.
            If IntCls64_ReadDataID = 0 Then
                Call CYRIBEXMsgBox("削除するデータを呼び出してください。", MessageBoxButtons.OK,
                                   Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                Exit Sub
            End If

            Dim StrMsg As String
            StrMsg = Lbl_No.Text & "：" & Txt_No.Text & "　" & Lbl_Name.Text & "：" & Txt_Name.Text & vbCrLf
            StrMsg &= "を削除します。よろしいですか？"

            ' 既定は「いいえ」
            If CYRIBEXMsgBox(StrMsg, MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Me) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If

            If ClsPub_DataFile.Delete_DataFile(Cls_FileInfo, IntCls64_ReadDataID) = True Then
                Call CYRIBEXMsgBox("削除しました。", MessageBoxButtons.OK,
                                   Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                ' After a successful delete, the screen returns to a new record and the in-use
                ' count is re-read.
                Call ClearData(True)
            Else
                Call CYRIBEXMsgBox("削除に失敗しました。", MessageBoxButtons.OK,
                                   Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' レコード番号のデータを読み込んで表示する
    ''' </summary>
    Private Function Disp_ReadData(ByVal Int64Val_RecodeNo As Int64) As Boolean
        Dim BlnRet As Boolean = False
        Try
            Dim Obj_Data As Object = Nothing
            ' The read fills Obj_Data, and IntCls64_ReadDataID changes only when the result is an
            ' NSDTbl_Tantousya. A failed read leaves the previous ID and the controls untouched.
            If ClsPub_DataFile.Read_DataFile(Obj_Data, Int32Cls_ChangeCount, Cls_FileInfo.FileNo, Int64Val_RecodeNo, Nothing) = True Then
                ' An object of any other type counts as a failed read.
                Dim Cls_Data As NSDTbl_Tantousya = TryCast(Obj_Data, NSDTbl_Tantousya)
                If Cls_Data IsNot Nothing Then
                    Call SetDataBufferToCtrl(Cls_Data)
                    IntCls64_ReadDataID = Int64Val_RecodeNo
                    BlnRet = True
                End If
            End If

            If BlnRet = False Then
                Call CYRIBEXMsgBox("データが読み込めません。", MessageBoxButtons.OK,
                                   Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            End If
            ' The edit-kind display is refreshed on both success and failure.
            Call SetLbl_EditKind()
        Catch ex As Exception
        End Try
        ' SearchData uses this result to decide whether to move focus to №.
        Return BlnRet
    End Function

    ''' <summary>
    ''' 画面の値をデータに入れる
    ''' </summary>
    Private Sub SetCtrlToDataBuffer(ByRef ClsRef_Data As NSDTbl_Tantousya)
        Try
            With ClsRef_Data
                ' GetInputText stores Nothing for an empty box. A box holding only spaces is
                ' stored as it is.
                .Str_No = GetInputText(Txt_No)
                .Str_Syozoku = GetInputText(Txt_Syozoku)
                .Str_PersonalName = GetInputText(Txt_Name)
                .Str_KanaName = GetInputText(Txt_Kana)
                .Str_Tel_1 = GetInputText(Txt_Tel)
                .Str_Bunrui1 = GetInputText(Txt_Bunrui1)
                .Str_Memo = GetInputText(Txt_Memo)
                ' With no use kind selected, Int_UseKind keeps the new record's default value.
                If Cmb_UseKind.SelectedItem IsNot Nothing Then
                    .Int_UseKind = CType(Cmb_UseKind.SelectedItem, NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' データを画面に出す(Nothing の時は空にする)
    ''' </summary>
    Private Sub SetDataBufferToCtrl(ByVal ClsVal_Data As NSDTbl_Tantousya)
        Try
            ' Nothing is replaced with a blank record set to USE_OK, so the combo shows the first
            ' entry on a new screen.
            If ClsVal_Data Is Nothing Then
                ClsVal_Data = New NSDTbl_Tantousya
                ClsVal_Data.Int_UseKind = NSD_DATA_USE_KIND.USE_OK
            End If
            With ClsVal_Data
                Txt_No.Text = .Str_No
                Txt_Syozoku.Text = .Str_Syozoku
                Txt_Name.Text = .Str_PersonalName
                Txt_Kana.Text = .Str_KanaName
                Txt_Tel.Text = .Str_Tel_1
                Txt_Bunrui1.Text = .Str_Bunrui1
                ' The memo passes through ChangeNewLineCrLf before display, because a WinForms
                ' TextBox breaks lines only at CrLf.
                Txt_Memo.Text = ClsPub_DataFile.ChangeNewLineCrLf(.Str_Memo)
                ' If no entry matches the stored use kind, the combo keeps its previous selection.
                For i As Integer = 0 To Cmb_UseKind.Items.Count - 1
                    If CType(Cmb_UseKind.Items(i), NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind = .Int_UseKind Then
                        Cmb_UseKind.SelectedIndex = i
                        Exit For
                    End If
                Next
                ' DateTime.MinValue means no date, which shows as an empty box. In the format
                ' below, "/" is the current culture's date separator.
                If .Date_DataInputLastDay = DateTime.MinValue Then
                    Txt_LastInputDay.Text = Nothing
                Else
                    Txt_LastInputDay.Text = .Date_DataInputLastDay.ToString("yyyy/MM/dd HH:mm")
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>入力の無い項目は Nothing</summary>
    Private Function GetInputText(ByVal Ctl As TextBox) As String
        ' Only an empty Text becomes Nothing. Whitespace is returned unchanged.
        If String.IsNullOrEmpty(Ctl.Text) Then Return Nothing
        Return Ctl.Text
    End Function

    ''' <summary>使用中のデータ件数を表示し、データ行番号の最大値にする</summary>
    Private Sub SetLbl_MaxDataCount()
        ' Only USE_OK records are counted, so stopped and deleted entries are not reachable
        ' through the row number.
        Try
            Dim Int64_Count As Long = 0
            If Cls_FileInfo IsNot Nothing Then
                Int64_Count = ClsPub_DataFile.GetDataCount(Cls_FileInfo, NSD_DATA_USE_KIND.USE_OK)
            End If
            ' A negative count is treated as 0. For example, a count of 12 gives Maximum 12 and
            ' the label "/ 12件".
            If Int64_Count < 0 Then Int64_Count = 0
            ' Lowering Maximum below the current Value makes NumericUpDown clamp Value, which
            ' raises ValueChanged unless the flag is set, as it is in ClearData.
            NUD_DispData.Maximum = Int64_Count
            Lbl_MaxDataCount.Text = "/ " & Int64_Count.ToString() & "件"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>新規か修正かを表示する</summary>
    Private Sub SetLbl_EditKind()
        Try
            If IntCls64_ReadDataID = 0 Then
                Lbl_EditKind.Text = "新規"
                Btn_Delete.Enabled = False
                TSMI_Delete.Enabled = False
            Else
                Lbl_EditKind.Text = "修正"
                Btn_Delete.Enabled = True
                TSMI_Delete.Enabled = True
            End If
            If Cls_KeyInfo IsNot Nothing Then
                ' The key panel's Delete entry mirrors the button's enabled state.
                Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete) = Btn_Delete.Enabled
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "表示データの移動"
    Private Sub Btn_FirstData_Click(sender As System.Object, e As System.EventArgs) Handles Btn_FirstData.Click
        Call Btn_FirstData_Click_Sub()
    End Sub
    ''' <summary>
    ''' Setting Value to 1 raises ValueChanged, which loads row 1. When Value is already 1 no event
    ''' fires, so the first record is fetched directly to reload it.
    ''' </summary>
    Private Sub Btn_FirstData_Click_Sub()
        Try
            If NUD_DispData.Maximum < 1 Then Exit Sub
            If NUD_DispData.Value <> 1 Then
                NUD_DispData.Value = 1
            Else
                Call Disp_SearchData(NSDClass.NSD_PG_SearchDataNoStyle.Data_First, 1)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_BeforeData_Click(sender As System.Object, e As System.EventArgs) Handles Btn_BeforeData.Click
        Call Btn_BeforeData_Click_Sub()
    End Sub
    ''' <summary>
    ''' Before only steps down while above 1, so this button never returns to row 0 (new). On a new
    ''' screen it does nothing.
    ''' </summary>
    Private Sub Btn_BeforeData_Click_Sub()
        Try
            With NUD_DispData
                If .Value > 1 Then
                    .Value -= 1
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_NextData_Click(sender As System.Object, e As System.EventArgs) Handles Btn_NextData.Click
        Call Btn_NextData_Click_Sub()
    End Sub
    ''' <summary>
    ''' From a new screen (0), Next shows row 1. For example, with 5 records it stops at 5.
    ''' </summary>
    Private Sub Btn_NextData_Click_Sub()
        Try
            With NUD_DispData
                If .Value < .Maximum Then
                    .Value += 1
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_LastData_Click(sender As System.Object, e As System.EventArgs) Handles Btn_LastData.Click
        Call Btn_LastData_Click_Sub()
    End Sub
    ''' <summary>
    ''' Last mirrors First: set Value to Maximum, or fetch the last record directly when Value
    ''' already equals Maximum.
    ''' </summary>
    Private Sub Btn_LastData_Click_Sub()
        Try
            With NUD_DispData
                If .Maximum < 1 Then Exit Sub
                If .Value <> .Maximum Then
                    .Value = .Maximum
                Else
                    Call Disp_SearchData(NSDClass.NSD_PG_SearchDataNoStyle.Data_Last, CInt(.Maximum))
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Row 0 clears to a new record without moving focus. Any other row shows that position in the
    ''' selected search-key order. Typing a number into the control takes the same path.
    ''' </summary>
    Private Sub NUD_DispData_ValueChanged(sender As System.Object, e As System.EventArgs) Handles NUD_DispData.ValueChanged
        Try
            If BlnCls_NUD_DispData_ValueChanged_Flag = False Then
                ' The flag blocks re-entry while ClearData or the data display is running.
                BlnCls_NUD_DispData_ValueChanged_Flag = True
                Try
                    If NUD_DispData.Value = 0 Then
                        Call ClearData(False)
                    Else
                        Call Disp_SearchData(NSDClass.NSD_PG_SearchDataNoStyle.Data_SelectNo, CInt(NUD_DispData.Value))
                    End If
                Finally
                    BlnCls_NUD_DispData_ValueChanged_Flag = False
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 選択している検索キーの順で、使用中のデータの IntVal_DataNo 件目(1から)を表示する
    ''' </summary>
    Private Sub Disp_SearchData(ByVal IntVal_SearchStyle As NSDClass.NSD_PG_SearchDataNoStyle, ByVal IntVal_DataNo As Integer)
        Try
            If Cls_FileInfo Is Nothing Then Exit Sub

            ' IntCls_SearchInfoNo holds the SearchInfo index copied from the selected combo
            ' entry's Int_Index.
            Dim Stc_SearchInfo As NSD_SEARCH_DATA_NAME_INFO = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo)
            Dim BlnRes_GetData As Boolean = False

            ' This is cleared first, so a failed lookup does not leave the previous key behind.
            Cls_SearchKey = Nothing
            Select Case IntVal_SearchStyle
                Case NSDClass.NSD_PG_SearchDataNoStyle.Data_First
                    ' First and Last use dedicated lookups. Data_SelectNo and any other style look
                    ' up position IntVal_DataNo among USE_OK records.
                    BlnRes_GetData = ClsPub_DataFile.GetFirstSearchKeyData(Stc_SearchInfo, NSD_DATA_USE_KIND.USE_OK, IntCls_SearchInfoNo, Cls_FileInfo, Cls_SearchKey)
                Case NSDClass.NSD_PG_SearchDataNoStyle.Data_Last
                    BlnRes_GetData = ClsPub_DataFile.GetLastSearchKeyData(Stc_SearchInfo, NSD_DATA_USE_KIND.USE_OK, IntCls_SearchInfoNo, Cls_FileInfo, Cls_SearchKey)
                Case Else
                    BlnRes_GetData = ClsPub_DataFile.GetSelectNoSearchKeyData(Stc_SearchInfo, NSD_DATA_USE_KIND.USE_OK, IntCls_SearchInfoNo, Cls_FileInfo, IntVal_DataNo, Cls_SearchKey)
            End Select

            ' Both a True result and a returned key are required before the record is read by its
            ' record number.
            If BlnRes_GetData = True AndAlso Cls_SearchKey IsNot Nothing Then
                Call Disp_ReadData(Cls_SearchKey.Int64_RecodeNo)
            Else
                ' The screen keeps its previous data and the row number stays where it was set.
                Call CYRIBEXMsgBox("データがありません。", MessageBoxButtons.OK,
                                   Nothing, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Me)
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "検索"
    Private Sub Cmb_SearchKeyName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_SearchKeyName.SelectedIndexChanged
        Try
            Dim OneInfo As NSDSearchDataInfo.NSD_HelpSelsectDispInfo = CType(Cmb_SearchKeyName.SelectedItem, NSDSearchDataInfo.NSD_HelpSelsectDispInfo)
            ' When nothing is selected, SelectedItem is Nothing and the access throws. The Catch
            ' then leaves IntCls_SearchInfoNo unchanged.
            IntCls_SearchInfoNo = OneInfo.Int_Index
            ' A row number points to a different record under another key order, so after startup,
            ' switching keys resets the screen to a new record.
            If BlnCls_Start = True Then
                Call ClearData(False)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_SearchData_Click(sender As System.Object, e As System.EventArgs) Handles Btn_SearchData.Click
        Call SearchData()
    End Sub

    Private Sub Txt_Search01_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_Search01.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' SuppressKeyPress stops the Enter from reaching the text box, so the search runs
                ' without a keystroke being added.
                e.SuppressKeyPress = True
                Call SearchData()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 検索キーの値が入力値以上の、使用中の最初のデータを表示する
    ''' </summary>
    Private Sub SearchData()
        Try
            If Cls_FileInfo Is Nothing Then Exit Sub
            ' Empty or whitespace-only input does nothing.
            If String.IsNullOrEmpty(Txt_Search01.Text) OrElse String.IsNullOrEmpty(Txt_Search01.Text.Trim()) Then Exit Sub

            Dim Cls_SearchInfo As NSD_SEARCH_DATA_NAME_INFO = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo)
            ' The key's field count sets the size of every per-field array below.
            Dim FieldCount As Integer = Cls_SearchInfo.FieldNames.Length

            '№の桁をそろえる
            Call SetAutoNoCount(Cls_FileInfo, IntCls_MainTableNo, IntCls_SearchInfoNo, Nothing, Txt_Search01)

            ' Every field is compared as greater-than-or-equal, so the search finds the first key
            ' at or after the input.
            Dim StyleInfos(FieldCount - 1) As NSD_SEARCH_GET_STYLE
            For Field_Cnt As Integer = 0 To StyleInfos.Length - 1
                StyleInfos(Field_Cnt) = NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
            Next

            ' 検索キーは使用種類の２桁＋値。使用中(10)の入力値から、次の種類(11)の前まで
            Dim KeyString(1) As String
            ' If USE_OK were 10, the lower prefix would be "10" and the upper "11". A single-digit
            ' kind such as 5 would be padded to "05".
            KeyString(0) = Convert.ToString(CInt(NSD_DATA_USE_KIND.USE_OK)).PadLeft(2, "0"c)
            KeyString(1) = Convert.ToString(CInt(NSD_DATA_USE_KIND.USE_OK) + 1).PadLeft(2, "0"c)

            ' Row 0 is the lower bound and row 1 the upper bound of the key range.
            Dim SearchKeyFieldsInfo(1) As NSD_SEARCH_KEY_FIELDS_INFO
            For OneRowDataCnt As Integer = 0 To SearchKeyFieldsInfo.Length - 1
                SearchKeyFieldsInfo(OneRowDataCnt) = New NSD_SEARCH_KEY_FIELDS_INFO
                ' Each bound gets one entry per key field, named after the field in the search
                ' information.
                ReDim SearchKeyFieldsInfo(OneRowDataCnt).Item(FieldCount - 1)
                For FieldCnt As Integer = 0 To FieldCount - 1
                    SearchKeyFieldsInfo(OneRowDataCnt).Item(FieldCnt) = New NSD_SEARCH_KEY_FIELD_INFO
                    With SearchKeyFieldsInfo(OneRowDataCnt).Item(FieldCnt)
                        .FieldName = CStr(Cls_SearchInfo.FieldNames(FieldCnt).Clone())
                        ReDim .SearchData(0)
                        ' Every field starts with its row's two-digit prefix.
                        .SearchData(0) = KeyString(OneRowDataCnt)
                        ' Only field 0 of the lower bound gets the trimmed input. For example, "
                        ' A12 " becomes "10A12" when the prefix is "10", while the other fields
                        ' stay "10" and the upper bound is "11" everywhere.
                        If OneRowDataCnt = 0 AndAlso FieldCnt = 0 Then
                            .SearchData(0) &= Txt_Search01.Text.Trim()
                        End If
                    End With
                Next
            Next

            Dim KeyDatas(1) As Object
            ' Both bounds are turned into key data in the file's key format before the search
            ' argument is built.
            KeyDatas(0) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, SearchKeyFieldsInfo(0))
            KeyDatas(1) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, SearchKeyFieldsInfo(1))

            Dim SearchArgument As NSD_SEARCH_ARGUMENT_INFO
            ' The argument carries the selected key number with the lower and upper key data.
            SearchArgument = ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, IntCls_SearchInfoNo, 0, KeyDatas(0), Cls_SearchInfo, KeyDatas(1), -1)

            Dim SearchKey() As NSD_DATA_SearchKeyInfo = Nothing
            ' Success needs a True return and at least one key. Only the first key is used.
            If ClsPub_DataFile.GetInputSearchKeyData(SearchArgument, StyleInfos, Cls_SearchInfo, IntCls_SearchInfoNo, SearchKey, 1, NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False) = True AndAlso
               SearchKey IsNot Nothing AndAlso SearchKey.Length > 0 Then
                ' The found key is kept as the displayed record's key. NUD_DispData is not changed
                ' by a search.
                Cls_SearchKey = SearchKey(0)
                ' Focus moves to № only when the record was read.
                If Disp_ReadData(Cls_SearchKey.Int64_RecodeNo) = True Then
                    Txt_No.Focus()
                End If
            Else
                Call CYRIBEXMsgBox("検索データが見つかりません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Me)
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "ボタン・メニュー"
    Private Sub Btn_Write_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Write.Click, TSMI_Write.Click
        ' The button and the menu item share this path.
        Call WriteData()
    End Sub

    Private Sub Btn_New_Click(sender As System.Object, e As System.EventArgs) Handles Btn_New.Click, TSMI_New.Click
        ' New via button or menu resets the screen and moves focus to №, the same as the New key.
        Call ClearData(True)
    End Sub

    Private Sub Btn_Delete_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Delete.Click, TSMI_Delete.Click
        ' The menu item and the button are both disabled on a new record by SetLbl_EditKind, and
        ' DeleteData also refuses an ID of 0.
        Call DeleteData()
    End Sub

    Private Sub TSMI_End_Click(sender As System.Object, e As System.EventArgs) Handles TSMI_End.Click
        ' The menu end goes through PgEnd, so the closing confirmation applies.
        Call PgEnd()
    End Sub
#End Region

End Class
