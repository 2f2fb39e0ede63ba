' Main window of a management program: it registers the data folder and opens the maintenance and
' tool dialogs. On load it runs system start-up and compares the management record's major version
' with IntPub64_DataVersion_Major. It then checks the client through IsSetOkMainDataFolder, which
' decides whether Chk_DataFolder starts checked (registration mode) or unchecked (tools mode). The
' checkbox state switches between the folder input with its register commands and the tool menu.
' CreateDataFolder performs registration from either the OK button or the register menu, and works
' on the shared globals ClsPub_PgInfo, ClsPub_Table and ClsPub_DataFile. While it runs,
' BlnCls_DataCreate makes FormClosing refuse to close the window.
Option Explicit On


Imports Menu.NSDClass

Public Class SFrm_Main
    ''' <summary>
    ''' Set in Load: True when the configured folder passed the version and client checks, False
    ''' when the form starts in registration mode.
    ''' </summary>
    Dim BlnMdl_DataFolderOk As Boolean = False
    ''' <summary>
    ''' True only while CreateDataFolder runs. FormClosing cancels any close request while it is
    ''' set, and CreateDataFolder's Finally clears it again.
    ''' </summary>
    Dim BlnCls_DataCreate As Boolean = False
    ''' <summary>
    ''' Set just before Application.Restart so that FormClosing skips the end-of-program
    ''' confirmation during the restart.
    ''' </summary>
    Dim BlnCls_Restart As Boolean = False

#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' Registers the typed folder. The Boolean result is not inspected here, because
    ''' CreateDataFolder reports success or failure to the user through its own message boxes.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Try

            Call CreateDataFolder()

        Catch ex As Exception

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' This registers the typed folder as the data folder. It converts older data into a new
    ''' folder, asks for voucher numbering for new data, writes the ini and version record, and
    ''' creates the initial data. It returns True only when every step completes; any exception is
    ''' reported to the user and leaves False.
    ''' </summary>
    Private Function CreateDataFolder() As Boolean


        ' Starts as False, so every early Exit Function below (a declined question, an empty path
        ' or a cancelled dialog) returns False.
        CreateDataFolder = False

        Try

            ' Locks the menu, Cancel and the checkbox for the whole run. The outer Finally unlocks
            ' them again, and in VB it also runs on Exit Function, so the early exits restore them
            ' too.
            Call ControlMenuEnabled(False)

            ' Blocks FormClosing until the outer Finally resets the flag, so the window cannot
            ' close halfway through conversion or initial data creation.
            BlnCls_DataCreate = True

            '登録実行
            If ClsPub_PgInfo.Cls_SystemInfo.Bln_BeforeWriteMsg Then

                ' The confirmation appears only when Bln_BeforeWriteMsg is set. Answering No
                ' returns False before anything is read or written.
                If NSDMsgBox("データ用フォルダを登録します。" & vbCrLf & "よろしいですか？", _
                                MessageBoxButtons.YesNo, Nothing, _
                                MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No Then

                    Exit Function
                End If

            End If


            Dim StrData_DataFolder As String = Nothing

            Using Info As New NSD_StringInfo

                ' The path from the text box goes through NSDTrim before any check. The trimmed
                ' value is the one that is registered.
                StrData_DataFolder = Info.NSDTrim(Me.Txt_DataFolder.Text)

            End Using

            ' A null or empty path shows an information message and returns False.
            If String.IsNullOrEmpty(StrData_DataFolder) Then

                Call NSDMsgBox("データ用フォルダを入力してください。", _
                        MessageBoxButtons.OK, Nothing, _
                        MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)

                Exit Function

            Else

                Dim SpecialIndex As Integer = 0
                ' After the loop, Spc holds the last special folder tried. When a match was found
                ' it is the matching folder, which the message below names.
                Dim Spc As Environment.SpecialFolder = Environment.SpecialFolder.Desktop

                ' Stays True unless the path is inside one of the two special folders.
                Dim BlnDataFolderChk As Boolean = True

                Do

                    Dim SpcStr As String = Nothing

                    ' Any index past 1 ends the loop, so only the two folders are tested.
                    Select Case SpecialIndex
                        Case 0
                            Spc = Environment.SpecialFolder.DesktopDirectory
                            SpcStr = Environment.GetFolderPath(Spc)
                        Case 1
                            Spc = Environment.SpecialFolder.Personal
                            SpcStr = Environment.GetFolderPath(Spc)
                        Case Else
                            Exit Do
                    End Select

                    If StrData_DataFolder.ToUpper.StartsWith(SpcStr.ToUpper) Then

                        If StrData_DataFolder.Length = SpcStr.Length Then
                            BlnDataFolderChk = False
                            Exit Do
                        ElseIf StrData_DataFolder.Substring(SpcStr.Length, 1) = System.IO.Path.DirectorySeparatorChar Then
                            BlnDataFolderChk = False
                            Exit Do
                        End If

                    End If

                    SpecialIndex = SpecialIndex + 1

                Loop

                ' Yes means the user wants another folder, so the function returns False. No
                ' continues registration with the folder under Desktop or Documents.
                If BlnDataFolderChk = False Then

                    Dim StrSpc As String = Nothing

                    Select Case Spc

                        Case Environment.SpecialFolder.DesktopDirectory
                            StrSpc = "デスクトップ"
                        Case Environment.SpecialFolder.Personal
                            StrSpc = "ドキュメント"

                    End Select

                    StrSpc = "「" & StrSpc & "」の階層下フォルダーが指定されています。" & vbCrLf
                    StrSpc = StrSpc & "他のフォルダーを指定しますか？"

                    If NSDMsgBox(StrSpc, _
                            MessageBoxButtons.YesNo, Nothing, _
                            MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then

                        Exit Function

                    End If

                End If

            End If

            ' One slip-number setting per slip kind. They start as fresh objects and are filled
            ' from the numbering dialogs only for new data.
            Dim UriageDenpyouNoInfo As New NSDSystemTable.CYRIBEXDenpyouNo_Info
            Dim NyukinDenpyouNoInfo As New NSDSystemTable.CYRIBEXDenpyouNo_Info
            Dim SiireDenpyouNoInfo As New NSDSystemTable.CYRIBEXDenpyouNo_Info
            Dim SiharaiDenpyouNoInfo As New NSDSystemTable.CYRIBEXDenpyouNo_Info

            ' Receives the management record of existing data. Later the same object is re-read,
            ' stamped with the current version and written back.
            Dim MngRecInfo_Ver001 As New NSDDataFile.NSD_DATA_ManagementRecodeInfo

            ' DenpyouNoAdd marks new data whose slip numbering was just asked for. CopyStockFolder
            ' marks old-version data that was converted into a copy.
            Dim DenpyouNoAdd As Boolean = False
            Dim CopyStockFolder As Boolean = False

            ' Slip-number info for both Uriage and Nyukin means existing data. Anything else is
            ' treated as new data and goes to the numbering dialogs. If both infos exist but
            ' IsSystemIniFile fails, neither branch runs: nothing is converted and registration
            ' continues with the folder as it is.
            If IsDenpyouNoInfo(StrData_DataFolder, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage) AndAlso _
               IsDenpyouNoInfo(StrData_DataFolder, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin) Then
                If IsSystemIniFile(StrData_DataFolder) Then

                    ' ClsPub_DataFile must exist before the management record can be read. When it
                    ' is missing, it is set up for the typed folder with PG_DataWrite.
                    If ClsPub_DataFile Is Nothing Then
                        If ClsPub_Table Is Nothing Then
                            ClsPub_Table = New NSDSystemTable
                        End If
                        Dim StrClientDataFolder As String = GetSystemClientDataFolder()
                        Using ClsMainInit As New Cls_Main_Init
                            Call ClsMainInit.InitDataFileInfo(StrData_DataFolder, StrClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)
                        End Using
                    End If

                    Dim FileInfo As New NSDFile

                    Dim DataFile_Ver001 As New NSDDataFile
                    Dim MngRecName_Ver001 As String = DataFile_Ver001.GetManagementFileName
                    ' Removing a trailing separator makes a typed "D:\Data\" produce the sibling
                    ' "D:\Data_New_1" rather than a name inside the folder.
                    Dim StrOldFolderName As String = FileInfo.DeleteLastDirectorySeparatorChar(StrData_DataFolder)

                    Dim Str_MngRecFullFilePath_Ver001 As String = FileInfo.AddLastDirectorySeparatorChar(StrData_DataFolder) & MngRecName_Ver001

                    ' Reads from the typed folder's management file when one exists there.
                    ' Otherwise the overload without a path is used.
                    If FileInfo.IsFile(Str_MngRecFullFilePath_Ver001) Then
                        ClsPub_DataFile.ReadWrite_ManagementRecode(NSDDataFile.NSD_FILE_READ_WRITE.FILE_READ, MngRecInfo_Ver001, Str_MngRecFullFilePath_Ver001)
                    Else
                        ClsPub_DataFile.ReadWrite_ManagementRecode(NSDDataFile.NSD_FILE_READ_WRITE.FILE_READ, MngRecInfo_Ver001)
                    End If

                    ' A newer major version is refused. An equal major version skips conversion
                    ' entirely, because minor and build numbers are not compared here.
                    If MngRecInfo_Ver001.Int64_Version_Major > IntPub64_DataVersion_Major Then
                        FileInfo.Dispose()
                        FileInfo = Nothing

                        Call NSDMsgBox("データのバージョンが新しいために、登録できません。", _
                                        MessageBoxButtons.OK, Nothing, _
                                        MessageBoxIcon.Error, _
                                        MessageBoxDefaultButton.Button1, Me)
                        Exit Function

                    ElseIf MngRecInfo_Ver001.Int64_Version_Major < IntPub64_DataVersion_Major Then
                        ' Finds the first free sibling name by counting up from 1. For example, if
                        ' D:\Data_New_1 already exists as a folder or a file, the data goes to
                        ' D:\Data_New_2. The loop ends only when a free name is found.
                        Dim IntCnt As Integer = 1
                        Dim StrNewFolderName As String = Nothing
                        Do
                            StrNewFolderName = StrOldFolderName & "_New_" & Convert.ToString(IntCnt)
                            If FileInfo.IsFolder(StrNewFolderName) = False AndAlso _
                               FileInfo.IsFile(StrNewFolderName) = False Then

                                StrOldFolderName = StrNewFolderName
                                Exit Do
                            End If
                            IntCnt = IntCnt + 1
                        Loop

                        Dim StrMessage As String = Nothing

                        StrMessage = "古いデータのバージョンを検出しました。"
                        StrMessage = StrMessage & vbCrLf
                        StrMessage = StrMessage & vbCrLf
                        StrMessage = StrMessage & "現システムのバージョンで使用できるように新しいフォルダー"
                        StrMessage = StrMessage & vbCrLf
                        StrMessage = StrMessage & "「" & StrOldFolderName & "」にデータを変換します。"
                        StrMessage = StrMessage & vbCrLf
                        StrMessage = StrMessage & "登録しますか？"

                        ' Declining shows the cancel message and returns False before the new
                        ' folder is created, so nothing has been written yet.
                        If NSDMsgBox(StrMessage, _
                                      MessageBoxButtons.YesNo, Nothing, _
                                      MessageBoxIcon.Exclamation, _
                                      MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No Then

                            Call NSDMsgBox("登録を中止しました。", _
                                            MessageBoxButtons.OK, Nothing, _
                                            MessageBoxIcon.Information, _
                                            MessageBoxDefaultButton.Button1, Me)
                            Exit Function
                        End If

                        ' The copy is made into the new folder, and that copy becomes the
                        ' registered folder. The original folder stays as it was.
                        Call FileInfo.CreateFolder(StrOldFolderName)

                        Call CopyFolder(StrData_DataFolder, StrOldFolderName, True)

                        StrData_DataFolder = StrOldFolderName

                        ' FileInfo is released on this path. On the equal-version path it is not
                        ' disposed here.
                        FileInfo.Dispose()
                        FileInfo = Nothing

                        CopyStockFolder = True

                    End If
                End If
            Else

                ' StyleInfo counts up from STYLE_UNKNOWN to MaxIndex, but only the Uriage and
                ' Nyukin steps open a dialog. This depends on the numeric order of the enum, so
                ' reordering its members changes which dialogs appear.
                Dim StyleInfo As NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_UNKNOWN
                ' Cancelling either dialog returns False before the ini, the management record or
                ' the slip settings are written.
                Do
                    Select Case StyleInfo
                        Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage, _
                             NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin

                            Using F As New Dialog_DenpyouNo
                                F.SaikenStyle = StyleInfo

                                If F.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                                    Call NSDMsgBox("登録を中止しました。", _
                                                    MessageBoxButtons.OK, Nothing, _
                                                    MessageBoxIcon.Information, _
                                                    MessageBoxDefaultButton.Button1, Me)
                                    Exit Function
                                End If

                                Select Case F.SaikenStyle
                                    Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                                        ' Clone keeps the entered values after the Using block
                                        ' disposes the dialog.
                                        UriageDenpyouNoInfo = F.DenpyouNoInfo.Clone
                                    Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                                        NyukinDenpyouNoInfo = F.DenpyouNoInfo.Clone
                                    Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                                        SiireDenpyouNoInfo = F.DenpyouNoInfo.Clone
                                    Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                                        SiharaiDenpyouNoInfo = F.DenpyouNoInfo.Clone
                                End Select

                            End Using

                    End Select
                    ' The enum value is incremented directly. The loop ends after MaxIndex has
                    ' been visited.
                    StyleInfo = StyleInfo + 1
                Loop While StyleInfo <= NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.MaxIndex

                DenpyouNoAdd = True

            End If

            ' The chosen folder goes into the shared program info before SetInitDataFolder runs.
            ClsPub_PgInfo.Str_SystemDataFolder = StrData_DataFolder

            Call SetInitDataFolder()

            ' Saves the printer-info and client-data folders, because ReadProgramIni reloads
            ' ClsPub_PgInfo. A saved value is put back only when the reload leaves that field
            ' empty.
            Dim SystemPgInfo_Set As New ClsSystemMain.NSDPgInfo

            SystemPgInfo_Set.Str_SystemPrinterInfoFolder = CStr(ClsPub_PgInfo.Str_SystemPrinterInfoFolder.Clone)
            SystemPgInfo_Set.Str_SystemClientDataFolder = ClsPub_PgInfo.Str_SystemClientDataFolder

            Call ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)

            ' Assigned again because the ini reload may have overwritten it with the previously
            ' registered folder.
            ClsPub_PgInfo.Str_SystemDataFolder = StrData_DataFolder

            If String.IsNullOrEmpty(ClsPub_PgInfo.Str_SystemPrinterInfoFolder) Then
                ClsPub_PgInfo.Str_SystemPrinterInfoFolder = CStr(SystemPgInfo_Set.Str_SystemPrinterInfoFolder.Clone)
            End If

            If String.IsNullOrEmpty(ClsPub_PgInfo.Str_SystemClientDataFolder) Then
                ClsPub_PgInfo.Str_SystemClientDataFolder = SystemPgInfo_Set.Str_SystemClientDataFolder
            End If

            ' Only for converted data: InputInfo\Saiken01_InputInfo_0.NSD inside the new folder is
            ' renamed with an .NSD_OLD extension.
            If CopyStockFolder Then

                Dim StrFileNew As String = ClsPub_PgInfo.Str_SystemDataFolder & "\InputInfo" & "\Saiken01_InputInfo_0" & ".NSD"
                Dim StrFileOld As String = ClsPub_PgInfo.Str_SystemDataFolder & "\InputInfo" & "\Saiken01_InputInfo_0" & ".NSD_OLD"

                Call MoveFile(StrFileNew, StrFileOld)

            End If

            ' The ini is written before the management record, so it already names the final
            ' folder, which is the _New_n copy after a conversion.
            Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, False)

            ' Re-reads the record, then overwrites its major, minor and build with the program's
            ' data version before writing it back. Later starts compare against these values.
            Call ClsPub_DataFile.ReadWrite_ManagementRecode(NSDDataFile.NSD_FILE_READ_WRITE.FILE_READ, MngRecInfo_Ver001)

            With MngRecInfo_Ver001
                .Int64_Version_Major = IntPub64_DataVersion_Major
                .Int64_Version_Minor = IntPub64_DataVersion_Minor
                .Int64_Version_Build = IntPub64_DataVersion_Build
            End With

            Call ClsPub_DataFile.ReadWrite_ManagementRecode(NSDDataFile.NSD_FILE_READ_WRITE.FILE_WRITE, MngRecInfo_Ver001)

            ' Slip numbering is written only for new data. Existing or converted data keeps its
            ' stored settings.
            If DenpyouNoAdd Then

                Call WriteDenpyouNoInfo(UriageDenpyouNoInfo, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage)
                Call WriteDenpyouNoInfo(NyukinDenpyouNoInfo, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin)

            End If

            ' A failure while creating the initial data is passed on to the outer handler, so the
            ' success message and the rest of registration are skipped. Finally always re-enables
            ' the input and hides the progress panel.
            Try

                If ClsPub_Table Is Nothing Then
                    ClsPub_Table = New NSDSystemTable
                End If
                ' Points the shared data file info at the final folder before initial data
                ' creation.
                Using ClsMainInit As New Cls_Main_Init
                    Call ClsMainInit.InitDataFileInfo(ClsPub_PgInfo.Str_SystemDataFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)
                End Using
                ' Locks the folder input and OK while the progress panel is shown. The Finally
                ' below unlocks them whether creation succeeds or fails.
                Call ControlEnabled(False)

                Using ClsInit As New ClsKanriMain
                    With ClsInit

                        ' Hands the progress bar and labels to ClsKanriMain, clears the label
                        ' texts and shows the progress panel.
                        .PBar = Me.PB_1
                        .TitleLabel = Me.Lbl_Title
                        .GetDataLable = Me.Lbl_ReadCount
                        .GetDataLable.Text = Nothing
                        .ParsetLabel = Me.Lbl_Parsent
                        .ParsetLabel.Text = Nothing
                        Me.P_Init.Enabled = True
                        Me.P_Init.Visible = True
                        ' The slip ledgers of new data count from the start numbers just asked for.
                        If DenpyouNoAdd Then
                            .StartNo(NSDSystemTable.TableNo.Tbl_UriageDenpyou) = UriageDenpyouNoInfo.Int64_StartNo
                            .StartNo(NSDSystemTable.TableNo.Tbl_NyukinDenpyou) = NyukinDenpyouNoInfo.Int64_StartNo
                        End If
                        .Create_InitData(Nothing, Nothing)

                    End With
                End Using

            Catch ex As Exception
                ' The rethrow keeps the original exception, so the outer handler's failure message
                ' shows its text.
                Throw
            Finally
                Call ControlEnabled(True)
                Me.P_Init.Enabled = False
                Me.P_Init.Visible = False

            End Try


            ' The success message appears only after the initial data was created without an
            ' exception.
            Call NSDMsgBox("データ用フォルダを登録しました。", _
                                    MessageBoxButtons.OK, Nothing, _
                                    MessageBoxIcon.Information, _
                                    MessageBoxDefaultButton.Button1, Me)

            ' Unchecking raises CheckedChanged, because the box was checked for the register
            ' command to be enabled. That switches the form to tools mode. AutoCheck lets the user
            ' check the box again to register another folder.
            With Me.Chk_DataFolder
                .Checked = False
                .AutoCheck = True
            End With

            ' Shows the folder that was actually registered, which differs from the typed one
            ' after a conversion.
            Me.Txt_DataFolder.Text = StrData_DataFolder

            If ClsPub_Table Is Nothing Then
                ClsPub_Table = New NSDSystemTable
            End If
            ' Initialises the data file info once more for the registered folder, leaving the
            ' shared state set for the tool dialogs that follow.
            Using ClsMainInit As New Cls_Main_Init
                Call ClsMainInit.InitDataFileInfo(ClsPub_PgInfo.Str_SystemDataFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)
            End Using

            CreateDataFolder = True

        Catch ex As Exception
            ' Any exception from the steps above ends here. The user sees the message together
            ' with ex.Message, and the function returns False.
            Call NSDMsgBox("データ用フォルダの登録に失敗しました。" & vbCrLf & ex.Message, _
                            MessageBoxButtons.OK, Nothing, _
                            MessageBoxIcon.Error, _
                            MessageBoxDefaultButton.Button1, Me)
        Finally
            Call ControlMenuEnabled(True)
            BlnCls_DataCreate = False
        End Try

    End Function

    ''' <summary>
    ''' Toggles the controls that must stay locked for the whole of CreateDataFolder: the menu,
    ''' Cancel and the checkbox. Errors are ignored.
    ''' </summary>
    Private Sub ControlMenuEnabled(ByVal BlnVal_Enabled As Boolean)

        Try

            Me.MenuStrip1.Enabled = BlnVal_Enabled
            Me.Cancel_Button.Enabled = BlnVal_Enabled
            Me.Chk_DataFolder.Enabled = BlnVal_Enabled

        Catch ex As Exception

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Toggles the folder input, browse button and OK. This is kept separate from
    ''' ControlMenuEnabled because only the initial-data phase locks these.
    ''' </summary>
    Private Sub ControlEnabled(ByVal BlnVal_Enabled As Boolean)

        Try

            Me.Btn_DataFolder.Enabled = BlnVal_Enabled
            Me.Txt_DataFolder.Enabled = BlnVal_Enabled
            Me.OK_Button.Enabled = BlnVal_Enabled

        Catch ex As Exception

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Goes through PgEnd, so FormClosing still applies its confirmation and its block during
    ''' registration.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Try

            Call PgEnd()

        Catch ex As Exception

        Finally

        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Shared by Cancel, the end menu and the configured end key. Closing raises FormClosing, which
    ''' can cancel the close.
    ''' </summary>
    Private Sub PgEnd()

        Try

            Call Me.Close()

        Catch ex As Exception

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' The start-up order matters: system initialisation, then command-line capture, then the debug
    ''' check and registration input, then program initialisation and default info. Only after that
    ''' are the data folder's version and client state checked. Any exception leaves the form in
    ''' whatever state was reached.
    ''' </summary>
    Private Sub SFrm_Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Call SetStartResetFlag()
            Call SetSystemLProgramName(CstClsStr_SystemName)
            Call System_Initialize(CstClsStr_SystemName, CstClsStr_SystemOldName, True)

            StrPub_PgCommandLineValue = System.Environment.GetCommandLineArgs
            ' The count is the upper bound plus one, which is the array length. The first element
            ' is the program itself, so the count is at least 1.
            IntPub_PgCommandLineValueCount = StrPub_PgCommandLineValue.GetUpperBound(0) + 1

            IntPub_PgLoaderCheckValue_Minus1 = -1
            IntPub_PgLoaderSetNoValue_01 = 1
            IntPub_PgLoaderSetNoValue_02 = 2
            IntPub_PgLoaderSetNoValue_03 = 3
            IntPub_PgLoaderSetNoValue_04 = 5

            ' End stops the process at once, without running the rest of Load or the FormClosing
            ' handler.
            If Fnc_IsRunDebug() Then
                End
            End If

            Dim NowDate As DateTime
            Dim SerialNo As Integer
            Dim SerialNoDummy As Integer

            NowDate = Now
            SerialNo = IntPub_ProgramSerialNo
            SerialNoDummy = IntPub_ProgramSerialNoDummy

            ' Passes the current time and the two serial numbers. The two False flags differ from
            ' the license-upgrade menu, which passes True as the fourth argument.
            Call Fnc_RegInputShow(NowDate, SerialNo, SerialNoDummy, False, False)

            Call Pg_Initialize(Me, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)
            Call SetDefaultPgInfo(ClsPub_PgInfo)

            Dim USER_MNG_RecInfo As New NSDDataFile.NSD_DATA_ManagementRecodeInfo
            Dim ClsFile As New NSDFile

            Dim ClsDtFile As New NSDDataFile

            Dim strMngFileName As String = ClsDtFile.GetManagementFileName

            ' The full path of the management file in the folder taken from the saved settings.
            Dim Str_MngRecFullFilePath_Ver001 As String = ClsFile.AddLastDirectorySeparatorChar(ClsPub_PgInfo.Str_SystemDataFolder) & strMngFileName

            Dim BlnExit As Boolean = False

            ' Without a management file the version check is skipped, and only the client check
            ' below decides the mode.
            If ClsFile.IsFile(Str_MngRecFullFilePath_Ver001) Then

                Using MyClsFile As New NSDDataFile
                    Call MyClsFile.ReadWrite_ManagementRecode(NSDDataFile.NSD_FILE_READ_WRITE.FILE_READ, USER_MNG_RecInfo, Str_MngRecFullFilePath_Ver001)
                End Using

                ' The splash is hidden while version messages may appear and shown again
                ' afterwards.
                SplashScreen1.SetVisible(False)

                ' A newer major version clears the stored folder, so the text box shows nothing
                ' and registration mode follows.
                If USER_MNG_RecInfo.Int64_Version_Major > IntPub64_DataVersion_Major Then
                    ClsFile.Dispose()
                    ClsFile = Nothing
                    Call NSDMsgBox("データのバージョンが新しいために、使用できません。", _
                                    MessageBoxButtons.OK, Nothing, _
                                    MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                    ClsPub_PgInfo.Str_SystemDataFolder = ""
                    BlnExit = True

                ElseIf USER_MNG_RecInfo.Int64_Version_Major < IntPub64_DataVersion_Major Then
                    Call NSDMsgBox("古いデータのバージョンです。" & vbCrLf & "現システムで使用できるようにするには、登録を行ってください。", _
                                    MessageBoxButtons.OK, Nothing, _
                                    MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                    BlnExit = True
                End If

                SplashScreen1.SetVisible(True)
            End If

            Me.Txt_DataFolder.Text = ClsPub_PgInfo.Str_SystemDataFolder

            Dim BlnData As Boolean = False
            ' Starts as STYLE_NoCheck, is passed to IsSetOkMainDataFolder, and is examined only
            ' when that call returns True.
            Dim OukData As NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE = NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_NoCheck

            If Not BlnExit Then
                If IsSetOkMainDataFolder(ClsPub_PgInfo, True, OukData) = False Then
                    BlnData = False
                Else

                    ' Only STYLE_OkClient leads to tools mode. STYLE_NoCheck and unlisted values
                    ' leave BlnData False, so the form opens in registration mode.
                    Select Case OukData
                        Case NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_NoCheck
                        Case NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_NotUseClient
                            SplashScreen1.SetVisible(False)
                            Using Dlg As New Dialog_UsedClient
                                Call Dlg.ShowDialog()
                                If Dlg.DeleteClient Then
                                    ' When the client was deleted, the flag suppresses the end
                                    ' confirmation, Application.Restart starts a new instance, and
                                    ' End stops this one.
                                    BlnCls_Restart = True
                                    Call NSDMsgBox("プログラムを再起動します。", _
                                                   MessageBoxButtons.OK, Nothing, _
                                                   MessageBoxIcon.None, _
                                                   MessageBoxDefaultButton.Button1, Me)
                                    Call Application.Restart()
                                    End
                                Else
                                    BlnData = False
                                End If
                            End Using
                        Case NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_OkClient
                            BlnData = True
                        Case Else
                    End Select
                End If
            End If

            ' Registration mode: the box is checked and AutoCheck is off, so the user cannot leave
            ' registration until a folder registers successfully.
            If BlnData = False Then
                With Me.Chk_DataFolder
                    .Checked = True
                    .AutoCheck = False
                End With
                BlnMdl_DataFolderOk = False
            Else
                ' AutoCheck is turned on before Checked is cleared, so the user can later choose
                ' to re-register.
                With Me.Chk_DataFolder
                    .AutoCheck = True
                    .Checked = False
                End With
                BlnMdl_DataFolderOk = True
                Call SetInitDataFolder()
                If ClsPub_Table Is Nothing Then
                    ClsPub_Table = New NSDSystemTable
                End If
                Using ClsMainInit As New Cls_Main_Init
                    Call ClsMainInit.InitDataFileInfo(ClsPub_PgInfo.Str_SystemDataFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)
                End Using

                ' Slip style settings are read only once the data folder has passed the checks and
                ' the data file info is set up.
                Call ReadDenpyouStyleInfo(ClsPub_DenpyouStyleInfo)

            End If

            ' Called directly so the enabled controls match the checkbox even when setting Checked
            ' did not change its value and raised no event.
            Call Chk_DataFolder_CheckedChanged_Sub()

            ' Records the controls' initial layout and applies the display-size setting. The
            ' resulting scale rate is kept in SngPub_DispSizeRate for other forms.
            Using ClsStInfo As New NSD_ControlStateInfo

                ClsStInfo.GetInitState(Me)
                ClsStInfo.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)

                SngPub_DispSizeRate = ClsStInfo.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)

            End Using

            ' Centres the form after scaling, so the final size is used for the position.
            Using ClsFormSize As New NSD_WindowsStartPosition

                Call ClsFormSize.SetPosition(Me, NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)

            End Using


        Catch ex As Exception

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' The end key comes from the key settings instead of a fixed key code.
    ''' </summary>
    Private Sub SFrm_Main_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try

            Select Case e.KeyCode
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END

                    PgEnd()

            End Select


        Catch ex As Exception

        Finally

        End Try


    End Sub


    ''' <summary>
    ''' Closing is refused outright during registration. Otherwise, when Bln_PgEndMsg is set and no
    ''' restart is in progress, the user confirms and No cancels the close.
    ''' </summary>
    Private Sub SFrm_Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try

            If BlnCls_DataCreate Then
                e.Cancel = True
                Exit Sub
            End If


            ' The null check covers a Load that failed before ClsPub_PgInfo was set. AndAlso stops
            ' before Cls_SystemInfo is read.
            If ClsPub_PgInfo IsNot Nothing AndAlso _
               ClsPub_PgInfo.Cls_SystemInfo.Bln_PgEndMsg AndAlso BlnCls_Restart = False Then

                If NSDMsgBox("プログラムを終了します。" & vbCrLf & "よろしいですか？", _
                                MessageBoxButtons.YesNo, _
                                Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No Then

                    e.Cancel = True

                End If
            End If

        Catch ex As Exception

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Runs only after closing was not cancelled, and releases the program's shared resources.
    ''' </summary>
    Private Sub SFrm_Main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try

            Call Pg_End_Dispose()

        Catch ex As Exception

        Finally

        End Try


    End Sub

#Region " メニュー定義 "

    ''' <summary>
    ''' Same as the OK button. This item is enabled only while the checkbox is checked.
    ''' </summary>
    Private Sub TSMI_Write_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Write.Click

        Try

            Call CreateDataFolder()

        Catch ex As Exception

        Finally


        End Try

    End Sub

    Private Sub TSMI_End_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_End.Click

        Try

            Call PgEnd()

        Catch ex As Exception

        Finally


        End Try

    End Sub

    ''' <summary>
    ''' Each tool item opens its dialog modally inside Using, so the dialog is disposed when it
    ''' closes, and errors are ignored.
    ''' </summary>
    Private Sub MyC_TSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyC_TSMI.Click

        Try

            Using d As New Dialog_MyCompanyInfo
                d.ShowDialog()
            End Using

        Catch ex As Exception

        Finally

        End Try

    End Sub

    Private Sub DDII_TSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

        Catch ex As Exception

        Finally

        End Try

    End Sub

    Private Sub DDM_TSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DDM_TSMI.Click

        Try

            Using d As New Dialog_DenpyouMove
                d.ShowDialog()
            End Using

        Catch ex As Exception

        Finally


        End Try

    End Sub

    Private Sub DII_TSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DII_TSMI.Click

        Try

            Using d As New Dialog_ItemIme
                d.ShowDialog()
            End Using

        Catch ex As Exception

        Finally


        End Try

    End Sub

    Private Sub DIW_TSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DIW_TSMI.Click

        Try

            Using d As New Dialog_InputWrite
                d.ShowDialog()
            End Using

        Catch ex As Exception

        Finally

        End Try

    End Sub

    Private Sub KS_TSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KS_TSMI.Click

        Try

            Using d As New Dialog_KeyInfo
                d.ShowDialog()
            End Using

        Catch ex As Exception

        Finally

        End Try

    End Sub

    Private Sub Color_TSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Color_TSMI.Click

        Try


            Using d As New Dialog_Color
                d.ShowDialog()
            End Using

        Catch ex As Exception

        Finally


        End Try

    End Sub

    Private Sub SearchKeyRefresh_TSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchKeyRefresh_TSMI.Click

        Try


            Using d As New Dialog_KeyRefresh
                d.ShowDialog()
            End Using

        Catch ex As Exception

        Finally

        End Try

    End Sub

    Private Sub DataManeger_TSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataManeger_TSMI.Click

        Try

            Using f As New Form_DataManager
                f.ShowDialog()
            End Using

        Catch ex As Exception

        Finally


        End Try


    End Sub

    Private Sub CreateZipCode_TSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateZipCode_TSMI.Click

        Try

            Using f As New Dialog_CreateZipData
                f.ShowDialog()
            End Using

        Catch ex As Exception

        Finally


        End Try


    End Sub

    Private Sub ReadZipFile_TSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadZipFile_TSMI.Click

        Try

            Using f As New Dialog_ReadZipCode
                f.ShowDialog()
            End Using

        Catch ex As Exception

        Finally


        End Try


    End Sub

    Private Sub DataInit_TSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataInit_TSMI.Click

        Try


            Using d As New Dialog_DataInit
                d.ShowDialog()
            End Using

        Catch ex As Exception

        Finally

        End Try


    End Sub

    ''' <summary>
    ''' The inner Catch absorbs any exception from the dialog, and the outer Try only adds an empty
    ''' Finally.
    ''' </summary>
    Private Sub DataConv_TSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataConv_TSMI.Click

        Try
            Try

                Using d As New Dialog_DataConv
                    d.ShowDialog()
                End Using

            Catch ex As Exception

            End Try

        Finally

        End Try

    End Sub

    Private Sub ReadOtherData_TSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadOtherData_TSMI.Click

        Try

            Using d As New Dialog_ReadOtherSystemData
                d.ShowDialog()
            End Using

        Catch ex As Exception

        Finally


        End Try

    End Sub

    Private Sub DataBackup_TSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataBackup_TSMI.Click

        Try

            Using d As New Dialog_Backup
                d.ShowDialog()
            End Using

        Catch ex As Exception

        Finally


        End Try


    End Sub

    Private Sub CustomerGroup_TSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomerGroup_TSMI.Click

        Try

            Using F As New Dialog_GroupInfo
                F.ShowDialog()
            End Using

        Catch ex As Exception

        Finally

        End Try

    End Sub

    Private Sub Tax_TSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tax_TSMI.Click

        Try

            Using d As New Dialog_Tax
                d.ShowDialog()
            End Using

        Catch ex As Exception

        Finally


        End Try


    End Sub

#Region " ヘルプ "

    ''' <summary>
    ''' Process.Start opens the string with the system's default handler. A failure to start it is
    ''' ignored.
    ''' </summary>
    Private Sub HELP_ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HELP_ContentsToolStripMenuItem.Click

        Try

            Call System.Diagnostics.Process.Start(StrCls_Help_Url)

        Catch ex As Exception

        Finally

        End Try


    End Sub

    Private Sub TSMI_Used_Move_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Used_Move.Click

        Try

            Call System.Diagnostics.Process.Start(StrCls_Used_Move_Url)

        Catch ex As Exception

        Finally

        End Try

    End Sub

    Private Sub HPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HPToolStripMenuItem.Click

        Try

            Call System.Diagnostics.Process.Start(StrPub_NSD_WebAddress)

        Catch ex As Exception

        Finally

        End Try


    End Sub

    ''' <summary>
    ''' When BlnPub_SampleProgram is False, only the message is shown. Otherwise the registration
    ''' input opens with the fourth argument True, which the start-up call passes as False.
    ''' </summary>
    Private Sub UpLicense_TSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpLicense_TSMI.Click

        Try

            If BlnPub_SampleProgram = False Then

                Call NSDMsgBox("試用状態では、ライセンスのアップグレードは行えません。", _
                                                        MessageBoxButtons.OK, Nothing, _
                                                        MessageBoxIcon.None, _
                                                        MessageBoxDefaultButton.Button1, Me)

                Exit Sub

            Else

                Dim NowDate As DateTime = Nothing
                Dim SerialNo As Integer = Nothing
                Dim SerialNoDummy As Integer = Nothing

                NowDate = Now
                SerialNo = IntPub_ProgramSerialNo
                SerialNoDummy = IntPub_ProgramSerialNoDummy

                Call Fnc_RegInputShow(NowDate, SerialNo, SerialNoDummy, True, False)

            End If

        Catch ex As Exception

        Finally

        End Try


    End Sub

#End Region


    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click

        Try

            Using M As New SFrm_About

                M.ShowDialog()

            End Using

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region " エラー時処理 "
#End Region


    Private Sub Chk_DataFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_DataFolder.CheckedChanged

        Try

            Call Chk_DataFolder_CheckedChanged_Sub()

        Catch ex As Exception

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Switches the form between two modes. Checked enables the folder text box, browse button, OK
    ''' and the register menu, and disables the tool menu. Unchecked does the reverse, so
    ''' registration and the tools are never available together.
    ''' </summary>
    Private Sub Chk_DataFolder_CheckedChanged_Sub()

        Try

            Me.Txt_DataFolder.Enabled = Me.Chk_DataFolder.Checked
            Me.Btn_DataFolder.Enabled = Me.Chk_DataFolder.Checked
            Me.OK_Button.Enabled = Me.Chk_DataFolder.Checked

            Me.TSMI_Write.Enabled = Me.Chk_DataFolder.Checked

            Me.TSMI_Tool.Enabled = Not Me.Chk_DataFolder.Checked

        Catch ex As Exception

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Only picks a path. The browser starts at the current text, the text box changes only on OK,
    ''' and nothing is registered until OK or the register menu is used.
    ''' </summary>
    Private Sub Btn_DataFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DataFolder.Click

        Try

            Using DataFolderFile As New System.Windows.Forms.FolderBrowserDialog

                With DataFolderFile

                    .Description = "データ用ファイルの保存先を選択してください。"
                    .SelectedPath = Me.Txt_DataFolder.Text
                    .ShowNewFolderButton = True
                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        Me.Txt_DataFolder.Text = .SelectedPath
                    End If

                End With

            End Using

        Catch ex As Exception

        Finally

        End Try

    End Sub

End Class
