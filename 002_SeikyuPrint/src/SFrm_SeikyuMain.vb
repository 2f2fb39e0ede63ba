' Starts and shuts down the form that prints invoices (seikyu), and keeps its per-client settings
' between runs. Load runs a fixed sequence: program setup, command-line capture, a data-folder
' check, a licence-priority check and a data-version check, then builds file info, key panel,
' printer settings, layout arrays and control scaling. Each failing check sets BlnCls_Restart and
' BlnCls_WriteProgramIni_NotSave before closing, which FormClosing and FormClosed read to skip the
' exit question and the ini write. FormClosed unhooks and disposes the shared objects and writes
' the print check number and invoice kind back to the ini.
Partial Public Class SFrm_SeikyuMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents Lbl_PrintOutDay As System.Windows.Forms.Label
    Friend WithEvents Btn_PrintSimeDay_Help As System.Windows.Forms.Button
    Friend WithEvents Txt_PrintSimeDay As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_PrintSimeDay As System.Windows.Forms.Label

    Friend WithEvents Lbl_Customer As System.Windows.Forms.Label

    Friend WithEvents GB_SeikyuZero As SyneLin.NSDGroupBox

    Friend WithEvents RB_SeikyuZero01 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_SeikyuZero02 As System.Windows.Forms.RadioButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSMI_Used_Move As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Every early exit sets both flags, calls Me.Close and then leaves through Exit Try, so none
    ''' of the later setup runs for a form that is already closing.
    ''' </summary>
    Private Sub SFrm_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.SuspendLayout()

            Call SetStartResetFlag()
            Call SetSystemLProgramName(CstClsStr_SystemName)
            Call System_Initialize(CstClsStr_SystemName, CstClsStr_SystemOldName, True)

            ' Cleared here so that FormClosing asks its end question only while startup has not
            ' failed; every failure branch and the Catch set it back to True.
            BlnCls_Restart = False

            '' コマンドチェック
            Call Init_PGControl(Me)
            StrPub_PgCommandLineValue = System.Environment.GetCommandLineArgs()
            ' GetCommandLineArgs puts the program path at index 0, so the count includes it; for
            ' example, the program plus two arguments gives UBound 2 and a count of 3.
            IntPub_PgCommandLineValueCount = UBound(StrPub_PgCommandLineValue) + 1

            IntPub_PgLoaderCheckValue_Minus1 = -1
            IntPub_PgLoaderSetNoValue_01 = 1
            IntPub_PgLoaderSetNoValue_02 = 2
            IntPub_PgLoaderSetNoValue_03 = 3
            IntPub_PgLoaderSetNoValue_04 = 5

            ' End stops the whole process at once, so no later step of this handler runs.
            If Fnc_IsRunDebug = True Then
                End
            End If

            ' Paired with the "IMAGE ON" message after the licence check; the failure paths
            ' between the two hide the splash screen instead.
            SplashScreen1.SetInitMessage("IMAGE OFF")

            SplashScreen1.SetInitMessage("プログラムの初期データを読み込み中。")

            Call Fnc_RegInputShow(Now, IntPub_ProgramSerialNo, IntPub_ProgramSerialNoDummy, False, False)

            Call Pg_Initialize(Me, Cls_Main_Init.NSD_Program_Style.PG_DataPrint)

            '' システム情報を読み込む
            '' プログラム情報の初期設定
            Call SetDefaultPgInfo(ClsPub_PgInfo)

            ' A False result ends startup: the splash is hidden first, then RunKanriPg(0) is
            ' called, and the flags make closing skip both the question and the ini write.
            If IsSetOkMainDataFolder(ClsPub_PgInfo, False, NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_NoCheck) = False Then
                '' 共通定型文口座データの保存先が無効なので、管理台帳プログラムを起動して
                '' データの保存先を(再）設定してもらう
                SplashScreen1.SetVisible(False)
                Call RunKanriPg(0)

                '' プログラムを終了する
                BlnCls_Restart = True
                BlnCls_WriteProgramIni_NotSave = True
                Me.Close()

                Exit Try
            End If

            '' データファイルのバージョンとプログラムのバージョンを求めて
            '' データがバージョンアップされているかチェックする
            '' バージョンアップされている場合かつ使用できないバージョンの場合
            '' バージョンアップキーでバージョンアップしてから再度起動してもらう
            '' データが古いままかつ使用できないバージョンの場合
            '' 管理台帳プログラムを起動してデータを最新のバージョンにしてもらう
            Dim StrMsg As String
            ' Values 0 and 1 stop the program with a licence message, and values of 2 or more
            ' continue. A negative value matches neither case and also continues.
            Select Case ClsPub_PG_RUN_INFO.Int32_Priority01

                Case 0, 1

                    StrMsg = "現在の使用ライセンスでは使えません。"
                    StrMsg &= vbCrLf
                    StrMsg &= "使用するには、アップグレード用のライセンスキーをご購入してアップグレードを行ってください。"

                    BlnCls_Restart = True
                    BlnCls_WriteProgramIni_NotSave = True
                    SplashScreen1.SetVisible(False)
                    Call NSDMsgBox(StrMsg, MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                    Me.Close()
                    Exit Try

                ' Empty on purpose: startup just carries on to the data-version check.
                Case Is >= 2

            End Select

            SplashScreen1.SetInitMessage("IMAGE ON")

            '' 管理台帳を更新する
            ClsPub_Table = New NSDSystemTable

            '' システムファイルのセット
            '' システムファイルクラスの設定
            Using ClsSystemFiles As New Cls_Main_Init
                ' ClsSystemFiles lives only inside this Using block; the only result taken from it
                ' here is IsUsedDataVersion.
                Call ClsSystemFiles.InitDataFileInfo(ClsPub_PgInfo.Str_SystemDataFolder, _
                                                     ClsPub_PgInfo.Str_SystemClientDataFolder, _
                                                     Cls_Main_Init.NSD_Program_Style.PG_DataOut)
                '' 使用データのバージョン取得
                If ClsSystemFiles.IsUsedDataVersion = False Then
                    '' 管理台帳プログラムを起動してデータを最新のバージョンにしてもらう
                    SplashScreen1.SetVisible(False)
                    ' This failure calls RunKanriPg with 1, where the folder failure above used 0;
                    ' otherwise the exit is the same.
                    Call NSDMsgBox("使用できないデータのバージョンです。" & vbCrLf & "先に管理台帳登録でデータを登録してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                    Call RunKanriPg(1)
                    '' 終了　処理
                    BlnCls_Restart = True
                    BlnCls_WriteProgramIni_NotSave = True
                    Me.Close()
                    Exit Try
                End If

            End Using

            ' Each table's file info is looked up by name from ClsPub_DataFile; the customer info
            ' is both kept in a field and handed to ClsPub_DenpyouPrint, while the goods info at
            ' the end goes only to the print object.
            Cls_CustomerFileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_CustomerCommonInfo)
            ClsPub_DenpyouPrint.CustomerFileInfo = Cls_CustomerFileInfo

            Cls_UriageDenpyouHeaderFileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_UriageDenpyou)
            Cls_UriageDenpyouMeisaiFileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_UriageMeisai)
            Cls_NyuukinDenpyouHeaderFileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_NyukinDenpyou)
            Cls_NyuukinDenpyouMeisaiFileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_NyukinMeisai)

            Cls_SaikenFileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_Saiken)

            ClsPub_DenpyouPrint.GoodsFileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_GoodsCommonInfo)

            '' ヘルプリストの設定
            If ClsPub_SystemTableWrite Is Nothing Then
                ' Created and initialised only when no earlier instance exists, so a second load
                ' keeps the existing object and its input info.
                ClsPub_SystemTableWrite = New NSDSystemTableWrite
                ClsPub_SystemTableWrite.Init_InputInfo(Nothing, -1, -1)
            End If

            ' Matched by SetHelpList(False) in FormClosed.
            Call SetHelpList(True)

            Call ReadDenpyouStyleInfo(ClsPub_DenpyouStyleInfo)

            '' キー情報を表示するためのクラスの設定
            If Cls_KeyInfo Is Nothing Then
                ' Reading Me.Handle forces the window handle to be created if it does not exist
                ' yet. The object is created once and reused after that.
                Cls_KeyInfo = New NSDClass.NSD_ControlFKeyInfo(Me.Handle)
            End If

            With Cls_KeyInfo
                .ParentForm = Me
                .StdHeight = 35
                .KeyPanel = P_KeyInfo
                '' キー情報の最初の設定

                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList, "一覧")
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print, "印刷")
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END, "終了")

                .SetKeyPanel()
                '' 不要なキーを非表示にする
                .ShowControl(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = False

                .ShowControl(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg) = False

            End With

            '' プリンター情報を表示するためのクラスの設定
            If Cls_PrinterInfo Is Nothing Then
                Cls_PrinterInfo = New NSDClass.NSD_PrinterInfo
            End If

            ' The folder is set first, then the file name, and the read below uses the
            ' PrinterInfoFilePath that results.
            Cls_PrinterInfo.SetInfomation(GetSeikyuPrintInfoFolder, True)
            Cls_PrinterInfo.PrinterInfoFile = GetSeikyuPrinterInfoName()

            If Cls_SeikyuPrinterInfo Is Nothing Then
                Cls_SeikyuPrinterInfo = New NSDPrinterInfo.SettingInfo
            End If

            '' プリンター情報のローカル変数のセット
            If Cls_SPrinterInfo Is Nothing Then
                Cls_SPrinterInfo = New NSDPrinterInfo
            End If

            Cls_SPrinterInfo.ReadInfo_OnePrinterSetting(Cls_PrinterInfo.PrinterInfoFilePath, Cls_SeikyuPrinterInfo)
            ' If the read leaves the setting Nothing, a fresh default SettingInfo is put in its
            ' place so later code always finds an object.
            If Cls_SeikyuPrinterInfo Is Nothing Then
                Cls_SeikyuPrinterInfo = New NSDPrinterInfo.SettingInfo
            End If

            If Cls_LargeDenpyouKind Is Nothing Then
                ' ReDim with 14 gives 15 slots (0 to 14). The layout array gets 14 slots (0 to
                ' 13), and Cls_SeikyuPrint gets 14 placeholder objects so its indices match it.
                ReDim Cls_LargeDenpyouKind(14)
            End If

            '' 請求書印刷の詳細データのグローバル変数のセット
            If Cls_SeikyuLayoutInfo Is Nothing Then
                ReDim Cls_SeikyuLayoutInfo(13)
            End If

            If Cls_SeikyuPrint Is Nothing Then
                Cls_SeikyuPrint = New ArrayList
                For I As Integer = 0 To 13
                    Cls_SeikyuPrint.Add(New Object)
                Next I
            End If

            '前回選んだ請求書の種類(使っていない種類なら ReadSeikyuLayoutInfo が最初の種類にする)
            IntCls_SeikyuCustomerHeaderKind = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_SeikyuHeaderKind
            Call ReadSeikyuLayoutInfo()

            '' 取り込んだデータの保存先フォルダ名
            StrCls_OutInfoFolder = ClsPub_PgInfo.Str_SystemClientDataFolder
            ' Adds the separator only when it is missing, so "C:\Data" and "C:\Data\" both end up
            ' as "C:\Data\" plus the folder name.
            If StrCls_OutInfoFolder.EndsWith(System.IO.Path.DirectorySeparatorChar) = False Then
                StrCls_OutInfoFolder &= System.IO.Path.DirectorySeparatorChar
            End If
            StrCls_OutInfoFolder &= ClsPub_Table.CstClsStr_OutInfo_FolderName
            '' テキストボックスの設定
            Call SetTextBoxInitInfo()

            '' 通常データ入力画面の設定
            Call SetControl()

            '' コントロールの状態情報を取得
            Dim ClsType() As Type = {GetType(SyneLin.WaitAnime)}
            ' The initial state of every control is recorded first, then scaled to the saved
            ' display size. WaitAnime is passed as a special type, and the scale rate is kept in
            ' SngPub_DispSizeRate for later use.
            Using state_info As New NSDClass.NSD_ControlStateInfo
                With state_info
                    .UsePeculiarType = ClsType
                    '' 初期状態を保存する
                    .GetInitState(Me)

                    '' 状態を設定する
                    .SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                    SngPub_DispSizeRate = .GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                End With
            End Using

            '' ヘルプ表示ラベルの再設定
            If Cls_HelpLabelList IsNot Nothing Then
                ' Runs after the scaling above, so each help label works on the resized controls.
                For I As Integer = 0 To Cls_HelpLabelList.Count - 1 Step 1
                    Dim ClsLbl_Help As NSDLabel = DirectCast(Cls_HelpLabelList.Item(I), NSDLabel)
                    ClsLbl_Help.AutoSizeRefresh()
                Next I
            End If

            '' テキストボックスのフォントの再調整
            Call RestTextStdFont()

            '' 中央位置で表示する
            Using CommonWindows As New NSDClass.NSD_WindowsStartPosition
                ' Centred after scaling and font changes, so the position uses the form's final
                ' size.
                CommonWindows.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using

            '' メニューのチェック状態の設定
            SetChecked_TSMI_Visible_Info()

            '' フォントの調整
            Call ChangeDispFontSize()

            '' 印刷チェック番号
            Select Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Print_CheckNo
                ' Saved value 0 selects RB_Check1 and 1 selects RB_Check2. Any other value leaves
                ' the designer state, and FormClosed will save 0 or 1 depending on which button is
                ' checked.
                Case 0
                    '' 印刷のみ
                    RB_Check1.Checked = True

                Case 1
                    RB_Check2.Checked = True

            End Select
            '' 印刷スタイルの設定
            Call RB_PrintStyle_CheckedChanged_Sub()

            '' キー情報を表示するためのクラスの設定
            Call Cls_KeyInfo.ReSetKeyPanel(P_KeyInfo)

            If Cls_Date Is Nothing Then
                Cls_Date = New NSDDate
            End If

            ClsPub_NSDPBPS.PenWidthUnit = NSDPrintOut.NSDPenWidthUnit.Unit_Pixel50

            If Cls_ServerTimer Is Nothing Then
                ' Created once, at a 500 ms interval and disabled. No SynchronizingObject is set,
                ' so Elapsed is raised on a thread-pool thread, not the UI thread.
                Cls_ServerTimer = New System.Timers.Timer
                Cls_ServerTimer.Interval = 500
                Cls_ServerTimer.Enabled = False
                '' イベントハンドラの設定
                AddHandler Cls_ServerTimer.Elapsed, AddressOf CtrlTimer_Tick

            End If


        Catch ex As Exception
            ' Any exception in startup is handled like the failure branches: the flags are set,
            ' the splash is hidden, the message is shown and the form is closed.
            BlnCls_Restart = True
            BlnCls_WriteProgramIni_NotSave = True
            SplashScreen1.SetVisible(False)
            Call NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            Me.Close()
        Finally
            ' This pairs with SuspendLayout. It runs on every path, including Exit Try, and after
            ' exceptions, which the Catch reports before closing the form.
            Me.ResumeLayout()
        End Try
    End Sub
    ''' <summary>
    ''' テキスト入力の初期情報
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTextBoxInitInfo()
        ' Measures the width of "Aあ" at each of the six text sizes and stores it as a ratio to
        ' size 0. For example, widths 20, 25 and 30 become 1, 1.25 and 1.5.
        Try
            ReDim SngCls_FontRate(5)
            ' The 50x50 bitmap exists only to supply a Graphics object for MeasureString; nothing
            ' is drawn on it.
            Using bmpCapture As New Bitmap(50, 50)
                Dim g As System.Drawing.Graphics = Nothing
                ' A measuring error is swallowed here, so entries measured before it keep their
                ' widths and the rest stay 0 before the division below.
                Try
                    g = System.Drawing.Graphics.FromImage(bmpCapture)
                    '' 0.75を1とした文字サイズの比率を求める
                    For I As Integer = 0 To SngCls_FontRate.Length - 1 Step 1
                        '' 基本サイズのフォントのサイズ
                        Using StdFont As New Font(Me.Font.FontFamily, GetTextFontSize(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize, CType(I, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE)))
                            Dim StdFontSize As System.Drawing.SizeF = g.MeasureString("Aあ", StdFont)

                            SngCls_FontRate(I) = StdFontSize.Width
                        End Using

                    Next I
                Catch ex As Exception
                Finally
                    If g IsNot Nothing Then
                        g.Dispose()
                        g = Nothing
                    End If
                End Try
            End Using
            '' 文字の大きさの比率を求める
            For I As Integer = SngCls_FontRate.Length - 1 To 1 Step -1
                SngCls_FontRate(I) = SngCls_FontRate(I) / SngCls_FontRate(0)
            Next I
            SngCls_FontRate(0) = 1
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SFrm_PrnMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' The key codes come from the settings, so they are compared at run time; if END and
            ' Print had the same code, the END case would win.
            Select Case e.KeyCode
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END
                    Dim blnEnd As Boolean = False
                    If blnEnd = False Then
                        Call PgEnd()
                    End If

                ' Uses the same routine as the print button.
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print
                    '' 印刷命令
                    Call Btn_PrintOut_Click_Sub()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SFrm_Main_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' While a search is running, a close request is refused and only raises
            ' BlnCls_SearchStopCheck, so the user has to close again once the search has stopped.
            If BlnCls_Searching = True Then
                '' 検索中だった場合　終了しても良いか確認
                BlnCls_SearchStopCheck = True
                e.Cancel = True
            Else
                '' プログラム　終了時　プログラムを終了しても良いか確認
                If ClsPub_PgInfo.Cls_SystemInfo.Bln_PgEndMsg = True AndAlso BlnCls_Restart = False Then
                    If NSDMsgBox("プログラムを終了します。" + vbCrLf + "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = DialogResult.No Then
                        e.Cancel = True
                        Exit Try
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SFrm_Main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Any exception in the steps below jumps to the empty Catch, so every later cleanup step
        ' is skipped without a message.
        Try
            If Cls_ServerTimer IsNot Nothing Then
                ' The timer is disabled and unhooked before Dispose, so no Elapsed callback
                ' reaches CtrlTimer_Tick during teardown.
                Cls_ServerTimer.Enabled = False
                RemoveHandler Cls_ServerTimer.Elapsed, AddressOf CtrlTimer_Tick
                Cls_ServerTimer.Dispose()
                Cls_ServerTimer = Nothing
            End If

            Cls_Date = Nothing

            If Cls_PrinterInfo IsNot Nothing Then
                Cls_PrinterInfo = Nothing
            End If

            If Cls_SPrinterInfo IsNot Nothing Then
                Cls_SPrinterInfo = Nothing
            End If

            If Cls_SeikyuPrinterInfo IsNot Nothing Then
                Cls_SeikyuPrinterInfo = Nothing
            End If

            If Cls_KeyInfo IsNot Nothing Then
                Cls_KeyInfo.Dispose()
                Cls_KeyInfo = Nothing
            End If

            '' ヘルプリストのクラス変数のクリア
            Call SetHelpList(False)

            '' プログラム情報の設定
            If BlnCls_WriteProgramIni_NotSave = False Then
                ' Only the print check number and the invoice kind are changed between reading and
                ' writing the ini. Every other value is written as read.
                Call ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)

                ' Stores 0 when RB_Check1 is checked and 1 otherwise; the Select in Load reads the
                ' same two values back.
                If Me.RB_Check1.Checked = True Then
                    ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Print_CheckNo = 0
                Else
                    ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Print_CheckNo = 1
                End If
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_SeikyuHeaderKind = IntCls_SeikyuCustomerHeaderKind
                Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)

            End If

            ' Each text box's event handlers, and its help button's Click handler, are removed
            ' before Dispose; Nothing entries are skipped.
            If Cls_TextBox IsNot Nothing Then
                For I As Integer = 0 To Cls_TextBox.Length - 1 Step 1
                    If Cls_TextBox(I) IsNot Nothing Then
                        RemoveHandler Cls_TextBox(I).Event_TextGotFocus, AddressOf TextBox_GotFocus
                        RemoveHandler Cls_TextBox(I).Event_TextKeyDown, AddressOf TextKeyDown
                        RemoveHandler Cls_TextBox(I).Event_TextLostFocus, AddressOf TextBox_LostFocus
                        If Cls_TextBox(I).SetButton IsNot Nothing Then
                            RemoveHandler Cls_TextBox(I).SetButton.Click, AddressOf Btn_HelpList_Click
                        End If

                        Cls_TextBox(I).Dispose()
                        Cls_TextBox(I) = Nothing
                    End If
                Next I
                Cls_TextBox = Nothing
            End If

            If Cls_RadioButton IsNot Nothing Then
                ' Unlike the text box loop, entries are not checked for Nothing before Dispose.
                For I As Integer = 0 To Cls_RadioButton.Length - 1
                    Cls_RadioButton(I).Dispose()
                    Cls_RadioButton(I) = Nothing
                Next I
                Cls_RadioButton = Nothing
            End If

            If Cls_HelpLabelList IsNot Nothing Then
                For I As Integer = 0 To Cls_HelpLabelList.Count - 1
                    Dim ClsLbl_Help As NSDLabel = DirectCast(Cls_HelpLabelList.Item(I), NSDLabel)
                    ClsLbl_Help.Dispose()
                    ClsLbl_Help = Nothing
                Next I
                ' The list itself is cleared only after each label in it has been disposed.
                Cls_HelpLabelList.Clear()
                Cls_HelpLabelList = Nothing
            End If

            If Cls_CustomerGroupList IsNot Nothing Then
                ' The result handler is removed before Dispose, so no result event reaches this
                ' form after teardown.
                RemoveHandler Cls_CustomerGroupList.CustomerGroupListResult, AddressOf Event_CustomerGroupListResult
                Cls_CustomerGroupList.Dispose()
                Cls_CustomerGroupList = Nothing
            End If

            If Btn_GroupNo_Help.BackgroundImage IsNot Nothing Then
                ' The image is disposed and detached so the button no longer holds it.
                Btn_GroupNo_Help.BackgroundImage.Dispose()
                Btn_GroupNo_Help.BackgroundImage = Nothing
            End If

            If Cls_AutoCheck IsNot Nothing Then
                Cls_AutoCheck.Dispose()
                Cls_AutoCheck = Nothing
            End If

            If Cls_LargeDenpyouKind IsNot Nothing Then
                For I As Integer = 0 To Cls_LargeDenpyouKind.Length - 1 Step 1
                    If Cls_LargeDenpyouKind(I) IsNot Nothing Then
                        ' Each list is cleared before its slot is set to Nothing, and then the
                        ' array is released.
                        Cls_LargeDenpyouKind(I).Clear()
                        Cls_LargeDenpyouKind(I) = Nothing
                    End If
                Next I
                Cls_LargeDenpyouKind = Nothing
            End If

            ' Done near the end, just before Pg_End_Dispose, which runs last.
            Call Dispose_DenpyouCountInfo(Cls_DenpyouCount)


            Call Pg_End_Dispose()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' If the dialog form's Tag holds a month calendar, the calendar is disposed before the form. A
    ''' Tag of any other type makes DirectCast throw, the Catch swallows it, and the form is left
    ''' undisposed.
    ''' </summary>
    Private Sub Dispose_SubForm(ByRef ClsRef_TextBox As NSDTextBox)

        Try
            With ClsRef_TextBox
                If .SetDialogForm IsNot Nothing Then
                    If .SetDialogForm.Tag IsNot Nothing Then
                        Dim ClsCal As SyneLin.NSDCalendar.NSDMonthCalendar = DirectCast(.SetDialogForm.Tag, SyneLin.NSDCalendar.NSDMonthCalendar)
                        ClsCal.Dispose()
                        ClsCal = Nothing
                        .SetDialogForm.Tag = Nothing
                    End If

                    .SetDialogForm.Dispose()
                    .SetDialogForm = Nothing
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' FormClosed passes the Cls_DenpyouCount field itself, so the check and the Dispose act on the
    ''' same object; exceptions are swallowed.
    ''' </summary>
    Private Sub Dispose_DenpyouCountInfo(ByRef ClsRef_DenpyouCount As CYRIBEX_PG_ReadDenpyouMaxCount_Info)
        Try
            If ClsRef_DenpyouCount IsNot Nothing Then
                Cls_DenpyouCount.Dispose()
                Cls_DenpyouCount = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SFrm_Main_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        Try

            ' Refresh invalidates the form and its children and repaints them at once, on every
            ' Move event.
            Me.Refresh()
        Catch ex As Exception

        End Try
    End Sub

End Class
