' Drives the startup of the customer product price registration form. The Load handler checks the
' environment and license, checks the data version, sets up the function-key panel, applies the
' display size and the saved window size, and then clears the input data. Activated and
' Timer_SetFocus_Tick run the first focus step only after the form is shown. CallDenpyouIn must be
' set before the form loads, because Load reads it to skip the system initialization, license and
' data-version checks, to hide menu items and to relabel the end key. The failure paths close the
' form with BlnCls_WriteProgramIni_NotSave set, and some also set BlnCls_Restart.
Option Strict Off
Option Explicit On


Imports NSDClass.NSD_ControlToBuffer_Info
Imports NSDData.NSD_DenpyoDataInfo
Imports NSDPGName.NSD_ANY_CLIENT
Imports NSDSystemTable.TableNo
Imports TankaIn.ClsSystemMain
Imports SyneLin

Partial Public Class SFrm_Tanka
    Inherits System.Windows.Forms.Form

#Region "構造定義"

    ''' <summary>
    ''' Wraps BlnCls_CallDenpyouInput. Setting it after Load has run has no effect on the startup
    ''' path, because every branch in Load has already read the flag.
    ''' </summary>
    Public Property CallDenpyouIn As Boolean
        Get
            Return BlnCls_CallDenpyouInput
        End Get
        Set(Value As Boolean)
            BlnCls_CallDenpyouInput = Value
        End Set
    End Property
#End Region

#Region "変数定義"
    '管理台帳テーブル名

    '共通情報

#End Region


    '更新するテーブル番号

    '電票入力からの呼び出し

    Private Sub SFrm_Main_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Activated fires on every activation. BlnCls_Start, which Load resets to False, makes
        ' sure the focus timer is armed only on the first activation after Load.
        Try
            If Not BlnCls_Start Then
                BlnCls_Start = True
                Timer_SetFocus.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Timer_SetFocus_Tick(sender As Object, e As EventArgs) Handles Timer_SetFocus.Tick
        Try
            ' The sender may be either timer type, so the matching type is disabled. This makes
            ' the tick run only once.
            If TypeOf sender Is System.Timers.Timer Then
                CType(sender, System.Timers.Timer).Enabled = False
            Else
                CType(sender, System.Windows.Forms.Timer).Enabled = False
            End If
            ' With items present, the first entry is selected. With an empty list, focus moves to
            ' the combo and its drop-down opens so the user must pick a value.
            If Cmb_SelectStd.Items.Count > 0 Then
                Cmb_SelectStd.SelectedIndex = 0
            Else
                Cmb_SelectStd.Focus()
                Cmb_SelectStd.DroppedDown = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SFrm_Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' SuspendLayout is paired with ResumeLayout in Finally, so layout also resumes on the
            ' Exit Sub paths and after an exception.
            Me.SuspendLayout()
            If Not BlnCls_CallDenpyouInput Then
                Mdl_NSDSystemCommonInformation.SetStartResetFlag()
                Mdl_NSDSystemCommonInformation.SetSystemLProgramName(Mdl_NSDSystemCommon.CstClsStr_SystemName)
                Mdl_NSDSystemCommonInformation.System_Initialize(Mdl_NSDSystemCommon.CstClsStr_SystemName, Mdl_NSDSystemCommon.CstClsStr_SystemOldName, True)
            End If
            BlnCls_Restart = False
            BlnCls_Form1_FormClosing = False
            Mdl_Common.Init_PGControl(Me)
            Dispose_MyIcon()
            Using ImgList As New NSDClass.NSD_ImageList
                Icon = ImgList.GetIcon(Mdl_Common.ClsPub_PgImage(NSDClass.NSD_ImageList.NSD_ImageNo.IMG_Write))
            End Using
            BlnCls_Start = False
            ' Standalone launch only. It records the command-line arguments, and the count is the
            ' upper bound plus one. It also sets the loader check values before the registration
            ' check runs.
            If Not BlnCls_CallDenpyouInput Then
                Mdl_ProgramRegKeyCheck.StrPub_PgCommandLineValue = Environment.GetCommandLineArgs()
                Mdl_ProgramRegKeyCheck.IntPub_PgCommandLineValueCount = Mdl_ProgramRegKeyCheck.StrPub_PgCommandLineValue.GetUpperBound(0) + 1
                Mdl_ProgramRegKeyCheck.IntPub_PgLoaderCheckValue_Minus1 = -1
                Mdl_ProgramRegKeyCheck.IntPub_PgLoaderSetNoValue_01 = 1
                Mdl_ProgramRegKeyCheck.IntPub_PgLoaderSetNoValue_02 = 2
                Mdl_ProgramRegKeyCheck.IntPub_PgLoaderSetNoValue_03 = 3
                Mdl_ProgramRegKeyCheck.IntPub_PgLoaderSetNoValue_04 = 5
                ' End terminates the whole process at once when Fnc_IsRunDebug returns True. No
                ' Finally or closing handlers run in that case.
                If Mdl_ACP64.Fnc_IsRunDebug() Then
                    End
                End If
                My.Forms.SplashScreen1.SetInitMessage("IMAGE OFF")
                My.Forms.SplashScreen1.SetInitMessage("プログラムの初期データを読み込み中。")
                Dim NowDate As DateTime = Now
                Dim SerialNo As Integer = Mdl_Pg_Init.IntPub_ProgramSerialNo
                Dim SerialNoDummy As Integer = Mdl_Pg_Init.IntPub_ProgramSerialNoDummy
                Mdl_ProgramRegKeyCheck.Fnc_RegInputShow(NowDate, SerialNo, SerialNoDummy, False, False)
                Mdl_SystemMain.Pg_Initialize(Me, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)
                Mdl_SystemMain.SetDefaultPgInfo(Mdl_Common.ClsPub_PgInfo)
                ' If the main data folder is not accepted, the splash is hidden and RunKanriPg(0)
                ' is called. The form then closes with the restart and not-save flags set.
                If Not Mdl_SystemMain.IsSetOkMainDataFolder(Mdl_Common.ClsPub_PgInfo, False, NSD_OK_CLIENT_STYLE.STYLE_NoCheck) Then
                    My.Forms.SplashScreen1.SetVisible(False)
                    Mdl_SystemMain.RunKanriPg(0)
                    BlnCls_Restart = True
                    BlnCls_WriteProgramIni_NotSave = True
                    Close()
                    Exit Sub
                End If
                ' Priority01 values of 0 or 1 show the license message and close the form. Values
                ' of 2 or more, and negative values, match no closing branch, so loading
                ' continues.
                Select Case Mdl_ProgramRegKeyCheck.ClsPub_PG_RUN_INFO.Int32_Priority01
                    Case 0, 1
                        Dim Msg As String
                        Msg = "現在の使用ライセンスでは使えません。"
                        Msg &= vbCrLf
                        Msg &= "使用するには、アップグレード用のライセンスキーをご購入してアップグレードを行ってください。"
                        BlnCls_Restart = True
                        BlnCls_WriteProgramIni_NotSave = True
                        My.Forms.SplashScreen1.SetVisible(False)
                        Mdl_Msg.NSDMsgBox(Msg, MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                        Close()
                        Exit Sub
                    Case Is >= 2
                End Select
                My.Forms.SplashScreen1.SetInitMessage("IMAGE ON")
            Else
                ToolStripSeparator1.Visible = False
                TSMI_End.Visible = False
                TSMI_End.Enabled = False
                TSMI_Visible.Visible = False
                TSMI_Visible.Enabled = False
                TSMI_HELP.Visible = False
                TSMI_HELP.Enabled = False
            End If
            ' The special-index info and the shared system table are created only when absent, so
            ' existing instances are kept.
            If Cls_SpeciallyIndexInfo Is Nothing Then
                Cls_SpeciallyIndexInfo = New NSD_CONTROL_SPECIALLY_INDEX_INFO
            End If
            StrCls_IME_KanaFilePath = Mdl_Common.GetAppDataFolder()
            If Mdl_Common.ClsPub_Table Is Nothing Then
                Mdl_Common.ClsPub_Table = New NSDSystemTable
            End If
            StrCls_MyTableName = Mdl_Common.ClsPub_Table.TableName.Tbl_CustomerCommonInfo
            ' The list name is the table name with the "台帳" text removed. For example, "X台帳"
            ' becomes "X".
            StrCls_MyTableListName = StrCls_MyTableName.Replace("台帳", "")
            Me.Text = "取引先商品単価登録"
            If Not BlnCls_CallDenpyouInput Then
                Using MainInit As New Cls_Main_Init
                    MainInit.InitDataFileInfo(Mdl_Common.ClsPub_PgInfo.Str_SystemDataFolder, Mdl_Common.ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)
                    ' If the data version cannot be used, the message is shown, RunKanriPg(1) is
                    ' called and the form closes. This check runs only on a standalone launch.
                    If Not MainInit.IsUsedDataVersion() Then
                        My.Forms.SplashScreen1.SetVisible(False)
                        Mdl_Msg.NSDMsgBox("使用できないデータのバージョンです。" & vbCrLf & "先に管理台帳登録でデータを登録してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                        Mdl_SystemMain.RunKanriPg(1)
                        BlnCls_Restart = True
                        BlnCls_WriteProgramIni_NotSave = True
                        Close()
                        Exit Sub
                    End If
                End Using
            End If
            Cls_FileInfo = Mdl_Common.ClsPub_DataFile.GetFileInfo(Mdl_Common.ClsPub_Table.TableName.Tbl_CustomerCommonInfo)
            ' The read-ID limit of 10 is assigned before ClearReadID runs.
            Int32Cls_ReadDataID_MaxCount = 10
            ClearReadID()
            ' Finds the position in UseTableName whose FileNo matches the customer common info
            ' file, and uses that position as the main table number. If nothing matches,
            ' IntCls_MainTableNo keeps its previous value.
            For i As Integer = 0 To Mdl_Common.ClsPub_DataFile.UseTableName.Count - 1
                If Cls_FileInfo.FileNo = CType(Mdl_Common.ClsPub_DataFile.UseTableName(i), NSDDataFile.NSD_DataFileInfoName).FileNo Then
                    IntCls_MainTableNo = CType(i, NSDSystemTable.TableNo)
                    Exit For
                End If
            Next
            If Mdl_Common.ClsPub_SystemTableWrite Is Nothing Then
                Mdl_Common.ClsPub_SystemTableWrite = New NSDSystemTableWrite
                Mdl_Common.ClsPub_SystemTableWrite.Init_InputInfo(Nothing, -1, -1)
            End If
            SetHelpList(True)
            SetOtherFormInfo(True)
            SetTextBoxInitInfo()
            ' Cls_InpuCommon is checked before Init_Control and again after it. This guarantees an
            ' instance exists before MainTableNo and SystemTableWrite are assigned.
            If Cls_InpuCommon Is Nothing Then
                Cls_InpuCommon = New NSDInputCommon
            End If
            Init_Control()
            If Cls_InpuCommon Is Nothing Then
                Cls_InpuCommon = New NSDInputCommon
            End If
            Cls_InpuCommon.MainTableNo = IntCls_MainTableNo
            Cls_InpuCommon.SystemTableWrite = Mdl_Common.ClsPub_SystemTableWrite
            If Cls_KeyInfo Is Nothing Then
                ' Passing Me.Handle forces the form's window handle to be created, if it does not
                ' already exist, before the key panel is built.
                Cls_KeyInfo = New NSDClass.NSD_ControlFKeyInfo(Me.Handle)
            End If
            With Cls_KeyInfo
                .ParentForm = Me
                .StdHeight = 35
                .KeyPanel = P_KeyInfo
                .SeyKeyInfo(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList, "一覧")
                .SeyKeyInfo(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print, "出力")
                .SeyKeyInfo(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData, "新規")
                .SeyKeyInfo(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg, "台帳登録")
                ' The end key reads "終了" on a standalone launch and "閉じる" when the form is called
                ' from slip input.
                Dim EndKeyName As String = Nothing
                If Not BlnCls_CallDenpyouInput Then
                    EndKeyName = "終了"
                Else
                    EndKeyName = "閉じる"
                End If
                .SeyKeyInfo(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END, EndKeyName)
                .SetKeyPanel()
            End With
            ' Captures the controls' initial state and excludes NUD_DispData from size changes. It
            ' then applies the configured display size and stores the resulting scale rate in
            ' SngPub_DispSizeRate.
            Using StateInfo As New NSDClass.NSD_ControlStateInfo
                StateInfo.GetInitState(Me)
                StateInfo.AddNotSizeChangeCtrl(NUD_DispData)
                StateInfo.SetStateStyle(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                Mdl_Common.SngPub_DispSizeRate = StateInfo.GetStateRate(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
            End Using
            If Not String.IsNullOrEmpty(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_CGTanka_FormSize(0)) Then
                Using StrInfo As New NSDClass.NSD_StringInfo
                    Dim SizeValue() As String = Nothing
                    ' The saved value has the form width, height, maximized. Appending ",," and
                    ' then ReDim Preserve to three elements guarantees that indexes 0 to 2 exist.
                    ' For example, "800,600" gives a width of 800, a height of 600 and an empty
                    ' third entry, which CBool2 turns into its default of False.
                    SizeValue = StrInfo.NSDSplit(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_CGTanka_FormSize(0) & ",,", ",")
                    ReDim Preserve SizeValue(2)
                    Dim FormWidth As Integer = Mdl_LowLevelFunction.ConvertInt32(SizeValue(0))
                    Dim FormHeight As Integer = Mdl_LowLevelFunction.ConvertInt32(SizeValue(1))
                    ' A width or height of zero leaves the size set by the designer and the state
                    ' step. The size is changed only when it differs.
                    If FormWidth <> 0 AndAlso FormHeight <> 0 Then
                        If Me.Width <> FormWidth OrElse Me.Height <> FormHeight Then
                            Me.Width = FormWidth
                            Me.Height = FormHeight
                        End If
                    End If
                    If Mdl_LowLevelFunction.CBool2(SizeValue(2), False) Then
                        WindowState = FormWindowState.Maximized
                    End If
                End Using
            End If
            Get_ColumsAllWidth()
            If Cls_HelpLabelList IsNot Nothing Then
                For j As Integer = 0 To Cls_HelpLabelList.Count - 1
                    Dim HelpLabel As NSDLabel = CType(Cls_HelpLabelList(j), NSDLabel)
                    HelpLabel.AutoSizeRefresh()
                Next
            End If
            RestTextStdFont()
            Using WinPosition As New NSDClass.NSD_WindowsStartPosition
                WinPosition.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using
            ' The steps from here on run after positioning. ClearData resets the inputs first, and
            ' the key panel is rebuilt last, after the font size has changed.
            ClearData(True)
            SetLbl_WriteMaxDataCount()
            SetBeforeSearchText()
            SetChecked_TSMI_Visible_Info()
            ChangeDispFontSize()
            Cls_KeyInfo.ReSetKeyPanel(P_KeyInfo)
        Catch ex As Exception
            ' The splash is only used on a standalone launch, so it is hidden only then. The error
            ' is shown, the settings save is suppressed and the form closes.
            If Not BlnCls_CallDenpyouInput Then
                My.Forms.SplashScreen1.SetVisible(False)
            End If
            Mdl_Msg.NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
            BlnCls_WriteProgramIni_NotSave = True
            Close()
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Resets every main input text box to its standard font. The search text boxes are reset only
    ''' when that array exists, and any exception is swallowed.
    ''' </summary>
    Private Sub RestTextStdFont()
        Try
            With Cls_MainCtrlInfo
                For i As Integer = 0 To .Cls_TextBox.Length - 1
                    .Cls_TextBox(i).ResetStdFont()
                Next
            End With
            If Cls_SearchTextBox IsNot Nothing Then
                For j As Integer = 0 To Cls_SearchTextBox.Length - 1
                    Cls_SearchTextBox(j).ResetStdFont()
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds six width ratios, one for each text input size. Each ratio comes from the measured
    ''' width of "Aあ" drawn on a scratch 50x50 bitmap, relative to size 0.
    ''' </summary>
    Private Sub SetTextBoxInitInfo()
        Try
            SngCls_FontRate = New Single(5) {}
            Using Bmp As New Bitmap(50, 50)
                Dim G As Graphics = Nothing
                Try
                    G = Graphics.FromImage(Bmp)
                    For i As Integer = 0 To SngCls_FontRate.Length - 1
                        Using MeasureFont As New Font(Me.Font.FontFamily, Mdl_Common.GetTextFontSize(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize, CType(i, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE)))
                            Dim TextSize As SizeF = G.MeasureString("Aあ", MeasureFont)
                            SngCls_FontRate(i) = TextSize.Width
                        End Using
                    Next
                Catch ex As Exception
                Finally
                    ' Measurement errors are swallowed, so the Graphics object is released in
                    ' Finally. Any entries not yet measured stay at 0.
                    If G IsNot Nothing Then
                        G.Dispose()
                        G = Nothing
                    End If
                End Try
            End Using
            ' The loop walks downward and leaves index 0 for last, because index 0 is the divisor
            ' and must keep its raw width. For example, widths of 20, 25 and 30 become 1.0, 1.25
            ' and 1.5.
            For i As Integer = SngCls_FontRate.Length - 1 To 1 Step -1
                SngCls_FontRate(i) = SngCls_FontRate(i) / SngCls_FontRate(0)
            Next
            SngCls_FontRate(0) = 1.0F
        Catch ex As Exception
        End Try
    End Sub
End Class


#Region "_フォーム・画面関連"

#Region "_システムメニュー"

#Region "_初期処理"

#End Region

#End Region
#End Region
