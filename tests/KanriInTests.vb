Imports System.IO
Imports Xunit
Imports Menu
Imports KanriIn

''' <summary>
''' The management program's jobs, driven through its real forms. One data folder is registered
''' through SFrm_Main for the whole class; message boxes are answered by KanriDriver.
''' </summary>
<Collection("WinForms")>
Public Class KanriInTests

    ''' <summary>
    ''' This is shared by every test in the class. It stays Nothing until EnsureRegistered has
    ''' registered a folder, and after that it is the folder the class re-points the settings to.
    ''' </summary>
    Private Shared StrDataFolder As String = Nothing
    ''' <summary>
    ''' The main form is kept open for the whole class so that menu-driven tests can click its
    ''' items.
    ''' </summary>
    Private Shared MainForm As SFrm_Main = Nothing

    ''' <summary>
    ''' Answers every message box with Answer(text) and hands every other open form to OnForm,
    ''' from a timer that runs inside the modal loops.
    ''' </summary>
    Private Class KanriDriver
        Implements IDisposable

        ''' <summary>
        ''' Holds each message-box text in the order the boxes were answered. Some tests check it
        ''' with Contains, and one checks the exact sequence.
        ''' </summary>
        Public ReadOnly Messages As New List(Of String)
        ''' <summary>
        ''' By default every message box is answered Yes; a test can swap in a function that picks
        ''' the result from the text.
        ''' </summary>
        Public Answer As Func(Of String, DialogResult) = Function(m) DialogResult.Yes
        ''' <summary>
        ''' Called on each tick for every visible form that is not a message box, including forms
        ''' already handled. Handlers therefore mark the forms they have driven through Tag and
        ''' return early on a set Tag.
        ''' </summary>
        Public OnForm As Action(Of Form)
        ''' <summary>
        ''' A WinForms timer ticks on the UI thread, so it keeps firing while a modal dialog or
        ''' message box runs its own message loop.
        ''' </summary>
        Private WithEvents Tick As New Timer With {.Interval = 100}

        Public Sub New()
            Tick.Start()
        End Sub

        Private Sub Tick_Tick(sender As Object, e As EventArgs) Handles Tick.Tick
            ' The list is a snapshot because answering a box closes it, which changes OpenForms
            ' while the loop is running.
            For Each F As Form In Application.OpenForms.Cast(Of Form)().ToList()
                If F.GetType().Name = "MessageBoxForm" Then
                    ' Tag marks a box as answered, so a box still on screen at the next tick is
                    ' neither answered again nor logged twice.
                    If F.Visible AndAlso F.Tag Is Nothing Then
                        F.Tag = "answered"
                        ' The box's text is read from its non-public msgbox_text field. If that
                        ' field is absent, Fld is Nothing and the next line throws.
                        Dim Fld = F.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                        Dim Text As String = CStr(Fld.GetValue(F))
                        Messages.Add(Text)
                        ' Setting DialogResult on a modal form closes it and hands that value back
                        ' to whatever code showed the box.
                        F.DialogResult = Answer(Text)
                    End If
                ElseIf F.Visible AndAlso TypeOf F Is SFrm_RegKeyInput AndAlso F.Tag Is Nothing Then
                    ' The registration check stays in force: no key, the trial goes on.
                    F.Tag = "cancelled"
                    Dim Dlg = DirectCast(F, SFrm_RegKeyInput)
                    ' BeginInvoke queues the click so it runs after this tick handler returns,
                    ' instead of nesting another modal loop inside it.
                    Dlg.BeginInvoke(New Action(Sub() Dlg._Command1_1.PerformClick()))
                ElseIf OnForm IsNot Nothing AndAlso F.Visible Then
                    OnForm.Invoke(F)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Stops the timer so that no answers are given once the Using block of a test has ended.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Tick.Stop()
            Tick.Dispose()
        End Sub
    End Class

    Private Shared Function NewFolder(ByVal StrVal_Name As String) As String
        ' The name plus the first 8 hex digits of a GUID keeps the folders of different tests and
        ' runs apart.
        Dim StrFolder As String = Path.Combine(Path.GetTempPath(), "KanriInTests_" & StrVal_Name & "_" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(StrFolder)
        Return StrFolder
    End Function

    ''' <summary>Starts SFrm_Main once (trial) and registers one data folder through it.</summary>
    Private Shared Sub EnsureRegistered()
        ' Registration happens only once per process run of this class; later calls just make sure
        ' the shared settings point at that folder.
        If StrDataFolder IsNot Nothing Then
            ' Other programs' tests in this process may have registered their own folder since.
            If ClsPub_PgInfo.Str_SystemDataFolder <> StrDataFolder Then
                ' The settings file is written and the data files are initialised again, as for a
                ' program starting on this folder, so later reads see this class's folder.
                ClsPub_PgInfo.Str_SystemDataFolder = StrDataFolder
                Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, False)
                Using ClsMainInit As New Cls_Main_Init
                    Call ClsMainInit.InitDataFileInfo(StrDataFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)
                End Using
            End If
            Return
        End If
        Using Driver As New KanriDriver
            ' During registration a Dialog_DenpyouNo opens for each slip number kind; each one is
            ' accepted with the values it shows.
            Driver.OnForm = Sub(f)
                                Dim Dlg = TryCast(f, Dialog_DenpyouNo)
                                If Dlg Is Nothing OrElse Dlg.Tag IsNot Nothing Then Return
                                Dlg.Tag = "ok"
                                Dlg.BeginInvoke(New Action(Sub() Dlg.OK_Button.PerformClick()))
                            End Sub
            Call PutProgramFilesNextToRunner()
            MainForm = New SFrm_Main
            ' Showing the form and pumping events lets its load handling run before the fields are
            ' set.
            MainForm.Show()
            Application.DoEvents()

            StrDataFolder = NewFolder("Data")
            ' Ticking the checkbox and entering a path is what OK needs to register a folder.
            MainForm.Chk_DataFolder.Checked = True
            MainForm.Txt_DataFolder.Text = StrDataFolder
            MainForm.OK_Button.PerformClick()
            Application.DoEvents()
            ' The confirmation text is the only sign checked here that registration finished.
            Assert.Contains("データ用フォルダを登録しました。", Driver.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub RegisterDataFolderCreatesInitialDataAndAnotherProgramFindsIt()
        ' Each test calls this first, so tests can run in any order and still share one registered
        ' folder.
        EnsureRegistered()
        ' The initial data files are in the folder and the tools menu opened.
        Assert.True(File.Exists(Path.Combine(StrDataFolder, New NSDDataFile().GetManagementFileName())))
        ' More than one file means registration created data beyond the management file.
        Assert.True(Directory.GetFiles(StrDataFolder, "*", SearchOption.AllDirectories).Length > 1)
        Assert.False(MainForm.Chk_DataFolder.Checked)
        Assert.True(MainForm.TSMI_Tool.Enabled)

        ' A second program reads the same settings and finds the folder.
        Dim Info As New ClsSystemMain.NSDPgInfo
        ' A fresh NSDPgInfo filled from the settings files stands in for a second program
        ' starting.
        Call ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, Info)
        Assert.Equal(StrDataFolder, Info.Str_SystemDataFolder)
    End Sub

    <Fact>
    Public Sub RegisterWarnsOfDesktopAndEmptyFolder()
        EnsureRegistered()
        Using Driver As New KanriDriver
            ' A slip-number dialog would mean the check let the folder through: cancel it.
            Driver.OnForm = Sub(f)
                                Dim Dlg = TryCast(f, Dialog_DenpyouNo)
                                If Dlg Is Nothing OrElse Dlg.Tag IsNot Nothing Then Return
                                Dlg.Tag = "cancel"
                                Dlg.BeginInvoke(New Action(Sub() Dlg.Cancel_Button.PerformClick()))
                            End Sub
            ' Yes to "another folder?" stops the registration.
            MainForm.Chk_DataFolder.Checked = True
            ' A folder under the desktop triggers the warning. The default Yes answer picks
            ' another folder, so registration stops.
            MainForm.Txt_DataFolder.Text = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "Data")
            MainForm.OK_Button.PerformClick()
            Application.DoEvents()
            Assert.Contains(Driver.Messages, Function(m) m.Contains("「デスクトップ」の階層下フォルダーが指定されています。"))
            ' No registration message means the desktop folder was not taken.
            Assert.DoesNotContain("データ用フォルダを登録しました。", Driver.Messages)

            ' Clearing the messages ensures the next check sees only this attempt's messages.
            Driver.Messages.Clear()
            MainForm.Txt_DataFolder.Text = ""
            MainForm.OK_Button.PerformClick()
            Application.DoEvents()
            Assert.Contains("データ用フォルダを入力してください。", Driver.Messages)

            ' The form's fields go back to the registered folder with the box unticked, so later
            ' tests find the main form as registration left it.
            MainForm.Txt_DataFolder.Text = StrDataFolder
            MainForm.Chk_DataFolder.Checked = False
        End Using
    End Sub

    <Fact>
    Public Sub OwnCompanyInfoIsSavedAndReadBack()
        EnsureRegistered()
        Using Driver As New KanriDriver
            ' The dialog is shown non-modally and its OK handler is called directly, so the test
            ' keeps control without a modal loop.
            Using Dlg As New Dialog_MyCompanyInfo
                Dlg.Show()
                Application.DoEvents()
                Assert.True(Dlg.Cmb_Denpyou.Items.Count > 0)
                Dlg.Cmb_Denpyou.SelectedIndex = 0
                ' Column 1 of the first row holds the value for the slip chosen in Cmb_Denpyou.
                Dlg.DGV_Item.Rows(0).Cells(1).Value = "テスト商事"
                Dlg.OK_Button_Click_Sub()
            End Using
        End Using
        ' Declared as Object to match Read_MyCompanyInfo's parameter, then cast back once it has
        ' been read.
        Dim Info As Object = New NSDSystemTable.NSDMyCompany_Info
        Assert.True(Read_MyCompanyInfo(Info))
        Dim Read = DirectCast(Info, NSDSystemTable.NSDMyCompany_Info)
        ' Any name entry may hold the value; the test expects it as the first print value of one
        ' of them.
        Assert.Contains(Read.Cls_MyName, Function(n) n IsNot Nothing AndAlso n.Cls_PrintInfo IsNot Nothing AndAlso n.Cls_PrintInfo(0).Str_Value = "テスト商事")
    End Sub

    <Fact>
    Public Sub KeyAndInputSettingsAreSavedAndReadBack()
        EnsureRegistered()
        Using Driver As New KanriDriver
            Using Dlg As New Dialog_KeyInfo
                Dlg.Show()
                Application.DoEvents()
                ' Row 8 is the key the assert below reads back as Int_Key_END (F8). Row 7 receives
                ' F9, which avoids a clash with F8.
                Dlg.DGV_Key.Rows(8).Cells(1).Value = "F8"
                Dlg.DGV_Key.Rows(7).Cells(1).Value = "F9"
                Dlg.OK_Button_Click_Sub()
            End Using
            Using Dlg As New Dialog_InputWrite
                Dlg.Show()
                Application.DoEvents()
                ' The tick is flipped so the saved value differs from before; the in-memory
                ' settings are then compared with what the file holds.
                Dlg.Chk_All_01.Checked = Not Dlg.Chk_All_01.Checked
                Dlg.OK_Button.PerformClick()
            End Using
        End Using
        Dim Info As New ClsSystemMain.NSDPgInfo
        Call ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, Info)
        Assert.Equal(Keys.F8, Info.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END)
        Assert.Equal(ClsPub_PgInfo.Cls_SystemInfo.Bln_WriteAfterNewData, Info.Cls_SystemInfo.Bln_WriteAfterNewData)

        ' A key name that is not a key gets the dialog's message.
        Using Driver As New KanriDriver
            Using Dlg As New Dialog_KeyInfo
                Dlg.Show()
                Application.DoEvents()
                ' A kana character is not a key name, so the row-0 key is refused with its
                ' message.
                Dlg.DGV_Key.Rows(0).Cells(1).Value = "あ"
                Dlg.OK_Button_Click_Sub()
            End Using
            Assert.Contains("「一覧」のキーの指定が正しくありません。", Driver.Messages)

            ' The shared settings go back as they were for the other programs' tests.
            Using Dlg As New Dialog_InputWrite
                Dlg.Show()
                Application.DoEvents()
                ' Flipping the tick again restores Bln_WriteAfterNewData as it was.
                Dlg.Chk_All_01.Checked = Not Dlg.Chk_All_01.Checked
                Dlg.OK_Button.PerformClick()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ConsumptionTaxIsSavedAndALetterIsRefused()
        EnsureRegistered()
        Using Driver As New KanriDriver
            Using Dlg As New Dialog_Tax
                Dlg.Show()
                Application.DoEvents()
                ' The new row holds a date and the rate 12 as text, the form in which the grid
                ' cells are saved.
                Dlg.DGV_Tax.Rows.Add("2030/04/01", "12", "8", "0")
                Dlg.OK_Button_Click_Sub()
            End Using
            Using Dlg As New Dialog_Tax
                Dlg.Show()
                Application.DoEvents()
                ' A letter in the rate cell of row 0 is refused with the range message. The 12%
                ' row saved before must still be the last one read back.
                Dlg.DGV_Tax.Rows(0).Cells(1).Value = "a"
                Dlg.OK_Button_Click_Sub()
            End Using
            Assert.Contains("税率は０～９９の数字で入力してください。", Driver.Messages)
        End Using
        Dim Info As New ClsSystemMain.NSDPgInfo
        Call ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, Info)
        Dim Last = Info.Cls_SystemInfo.Cls_TaxInfo.Cls_Item.Last()
        Assert.Equal("2030/04/01", Last.Str_YMD)
        Assert.Equal(12.0F, Last.Sng_Ritu1)
    End Sub

    <Fact>
    Public Sub CustomerGroupIsAddedWithItsCalcPrintSettings()
        EnsureRegistered()
        Using Driver As New KanriDriver
            ' Dialog_CalcPrint is opened modally by Btn_CalcPrint below; the handler ticks
            ' overflow and accepts it once.
            Driver.OnForm = Sub(f)
                                Dim Dlg = TryCast(f, Dialog_CalcPrint)
                                If Dlg Is Nothing OrElse Dlg.Tag IsNot Nothing Then Return
                                Dlg.Tag = "ok"
                                Dlg.Chk_OverFlow.Checked = True
                                Dlg.BeginInvoke(New Action(Sub() Dlg.OK_Button.PerformClick()))
                            End Sub
            Using Dlg As New Dialog_GroupInfo
                Dlg.Show()
                Application.DoEvents()
                Assert.True(Dlg.Cmb_Style.Items.Count > 0)
                Dlg.Txt_Name.Text = "テストグループ"
                Dlg.Cmb_Style.SelectedIndex = 0
                Dlg.Btn_Add.PerformClick()
                ' Adding must leave the new group selected, because the calc/print settings below
                ' apply to the selected group.
                Assert.True(Dlg.Lst_Group.SelectedIndex >= 0)
                Dlg.Btn_CalcPrint.PerformClick()
                Application.DoEvents()
            End Using
        End Using
        Dim Info As Object = New NSDSystemTable.NSDCustomerGroup_Info
        Assert.True(Read_CustomerGroupInfo(Info))
        ' First throws if the group was not saved, which fails the test.
        Dim Item = DirectCast(Info, NSDSystemTable.NSDCustomerGroup_Info).Cls_Item.First(Function(i) i.Str_Name = "テストグループ")
        Assert.NotEqual(NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Unknown, Item.Int_CustomerStyle)
        Assert.True(Item.Cls_CalcPrintInfo.Bln_OverFlow)
    End Sub

    <Fact>
    Public Sub BackupRestoreAndInitialiseTheData()
        EnsureRegistered()
        Dim StrBackupTo As String = NewFolder("Backup")
        ' The marker file's contents show which copy of the folder is present after backup and
        ' restore.
        Dim StrMarker As String = Path.Combine(StrDataFolder, "marker.txt")
        File.WriteAllText(StrMarker, "before")
        Using Driver As New KanriDriver
            Using Dlg As New Dialog_Backup
                Dlg.Show()
                Application.DoEvents()
                ' With no backup folder entered, the dialog only shows its message.
                Dlg.Btn_Backup.PerformClick()
                Assert.Contains("バックアップ先のフォルダを入力してください。", Driver.Messages)

                Dlg.Txt_BackupFolder.Text = StrBackupTo
                ' Backup returns the folder it copied into, and the restore below reads from that
                ' folder.
                Dim StrCopy As String = Dlg.Backup()
                Assert.Equal("before", File.ReadAllText(Path.Combine(StrCopy, "marker.txt")))

                ' The marker is changed after the backup, so getting "before" back shows that the
                ' restore replaced it.
                File.WriteAllText(StrMarker, "after")
                Dlg.Txt_RestoreFolder.Text = StrCopy
                Assert.True(Dlg.Restore())
                Assert.Equal("before", File.ReadAllText(StrMarker))
            End Using

            Using Dlg As New Dialog_DataInit
                Dlg.Show()
                Application.DoEvents()
                ' With no ledger ticked, the dialog refuses and shows its message; ticking the
                ' first ledger lets it go ahead.
                Dlg.OK_Button_Click_Sub()
                Assert.Contains("初期化する台帳を選択してください。", Driver.Messages)
                Assert.True(Dlg.Clb_Table.Items.Count > 0)
                Dlg.Clb_Table.SetItemChecked(0, True)
                Dlg.OK_Button_Click_Sub()
            End Using
            Assert.Contains("データを初期化しました。", Driver.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub CompressedFileIsReadIntoTheDataFolder()
        EnsureRegistered()
        Dim StrGz As String = Path.Combine(NewFolder("Gz"), "memo.txt.gz")
        Using Fs As New FileStream(StrGz, FileMode.Create)
            ' The inner Using closes the GZipStream first, which finishes the compressed data
            ' before the file stream closes.
            Using Gz As New IO.Compression.GZipStream(Fs, IO.Compression.CompressionMode.Compress)
                Dim Bytes = Text.Encoding.UTF8.GetBytes("圧縮")
                Gz.Write(Bytes, 0, Bytes.Length)
            End Using
        End Using
        Using Driver As New KanriDriver
            Using Dlg As New Dialog_ReadZipCode
                Dlg.Show()
                Application.DoEvents()
                Dlg.OK_Button_Click_Sub()
                Assert.Contains("圧縮ファイルを選択してください。", Driver.Messages)
                Dlg.Txt_File.Text = StrGz
                Dlg.OK_Button_Click_Sub()
            End Using
            ' The file is stored under its name with the .gz extension removed, and its contents
            ' are checked after decompression.
            Assert.Contains("「memo.txt」を読み込みました。", Driver.Messages)
        End Using
        Assert.Equal("圧縮", File.ReadAllText(Path.Combine(StrDataFolder, "memo.txt")))
    End Sub

    ''' <summary>Answers a file dialog (Mono's own form): types the file name and presses its open/save button.</summary>
    Friend Shared Function AnswerFileDialog(ByVal F As Form, ByVal StrVal_File As String) As Boolean
        ' Only a file dialog form that has not yet been answered is handled; False tells the
        ' caller to treat the form some other way.
        If Not F.GetType().FullName.Contains("DialogForm") OrElse F.Tag IsNot Nothing Then Return False
        F.Tag = "answered"
        Dim Controls As New List(Of Control)
        ' Walk is declared first as Nothing so the lambda can call itself, which collects controls
        ' at every depth.
        Dim Walk As Action(Of Control) = Nothing
        Walk = Sub(c)
                   For Each Child As Control In c.Controls
                       Controls.Add(Child)
                       Walk(Child)
                   Next
               End Sub
        Walk(F)
        ' The editable drop-down combo is the file name box. First throws if the dialog has none.
        Dim NameBox = Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
        NameBox.Text = StrVal_File
        Dim OkButton = DirectCast(F.AcceptButton, Button)
        ' The click is queued so it runs after the current tick, in the dialog's own loop.
        F.BeginInvoke(New Action(Sub() OkButton.PerformClick()))
        Return True
    End Function

    ' The customer ledger in the import's ledger list.
    Private Shared Function LedgerIndex(ByVal Dlg As Dialog_ReadOtherSystemData) As Integer
        ' Picks the first ledger whose text contains the customer word, and falls back to index 0
        ' if none matches.
        For I As Integer = 0 To Dlg.Cmb_TableName.Items.Count - 1
            If Dlg.Cmb_TableName.Items(I).ToString().Contains("取引先") Then Return I
        Next
        Return 0
    End Function

    <Fact>
    Public Sub CsvIsImportedWithAMappingThatIsSavedAndLoaded()
        EnsureRegistered()
        Dim StrFolder As String = NewFolder("Csv")
        Dim StrCsv As String = Path.Combine(StrFolder, "customer.csv")
        ' The CSV is written in the system's default ANSI encoding.
        File.WriteAllText(StrCsv, "番号,名称" & vbCrLf & "901,取込商事" & vbCrLf & "902,取込物産" & vbCrLf, Text.Encoding.Default)
        Dim StrOdgf As String = Path.Combine(StrFolder, "customer.ODGF")
        ' The non-public Read_CSVFile is called by reflection to fill the grid from Txt_File
        ' without a file dialog.
        Dim ReadCsv = GetType(Dialog_ReadOtherSystemData).GetMethod("Read_CSVFile", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)

        Using Driver As New KanriDriver
            ' Every file dialog is answered with the mapping file's path, both the save dialog and
            ' the open dialog.
            Driver.OnForm = Sub(f) AnswerFileDialog(f, StrOdgf)
            Dim StrMapped As String = Nothing
            Using Dlg As New Dialog_ReadOtherSystemData
                Dlg.Show()
                Application.DoEvents()
                Dlg.Cmb_TableName.SelectedIndex = LedgerIndex(Dlg)
                Dlg.Txt_File.Text = StrCsv
                ReadCsv.Invoke(Dlg, Nothing)
                Assert.Equal(2, Dlg.DGV_Data.ColumnCount)

                ' Map the first CSV column the way the user does: pick an item in row 0's combo.
                Dlg.DGV_Data.CurrentCell = Dlg.DGV_Data.Rows(0).Cells(0)
                Dlg.DGV_Data.BeginEdit(True)
                Dim Combo = DirectCast(Dlg.DGV_Data.EditingControl, ComboBox)
                Combo.SelectedIndex = 1
                StrMapped = CType(Combo.SelectedItem, NSD_DenpyoDataInfo.ItemInfo).Name
                Dlg.DGV_Data.EndEdit()

                ' Saving asks for a file name through a file dialog, which OnForm answers with
                ' StrOdgf.
                Dlg.Btn_Setting_Write.PerformClick()
                Application.DoEvents()
            End Using
            Assert.Contains("設定ファイルを書き込みました。", Driver.Messages)
            Assert.True(File.Exists(StrOdgf))

            Driver.Messages.Clear()
            Using Dlg As New Dialog_ReadOtherSystemData
                Dlg.Show()
                Application.DoEvents()
                Dlg.Cmb_TableName.SelectedIndex = LedgerIndex(Dlg)
                Dlg.Txt_File.Text = StrCsv
                ReadCsv.Invoke(Dlg, Nothing)
                ' Loading the saved mapping must put the same item back into the first column's
                ' combo.
                Dlg.Btn_Setting_Read.PerformClick()
                Application.DoEvents()
                Assert.Contains("設定ファイルを読込ました。", Driver.Messages)
                Assert.Equal(StrMapped, CStr(Dlg.DGV_Data.Rows(0).Cells(0).Value))

                ' The import runs with the loaded mapping, and its message must report both CSV
                ' rows.
                Dlg.OK_Button.PerformClick()
                Application.DoEvents()
            End Using
            Assert.Contains(Driver.Messages, Function(m) m.Contains("取込データ件数：2"))
        End Using
    End Sub

    <Fact>
    Public Sub SearchKeysAreRebuiltAndOldDataAsksForAFile()
        EnsureRegistered()
        Using Driver As New KanriDriver
            Using Dlg As New Dialog_KeyRefresh
                Dlg.Show()
                Application.DoEvents()
                For I As Integer = 0 To Dlg.Clb_Table.Items.Count - 1
                    Dlg.Clb_Table.SetItemChecked(I, True)
                Next
                Dlg.OK_Button_Click_Sub()
            End Using
            Assert.Contains("検索キーを再作成しました。", Driver.Messages)

            Using Dlg As New Dialog_DataConv
                Dlg.Show()
                Application.DoEvents()
                Dlg.OK_Button_Click_Sub()
            End Using
            Assert.Contains("旧データのファイルを選択してください。", Driver.Messages)
        End Using
    End Sub

    ''' <summary>
    ''' An old-format slip layout file as NSD_OLD_FILE_CONVERT reads it (GetOldDataHeader, GetOldData): version 2,
    ''' "NSD", the slip number, the rest of the 257-byte header zeros (CSV, layout 0), 10 bytes skipped, then two layout sets of
    ''' IntVal_Items items (148 bytes each; item IntVal_Used in use, read from CSV column IntVal_Column), a footer
    ''' flag and an empty relation block.
    ''' </summary>
    Private Shared Sub WriteOldLayoutFile(ByVal StrVal_File As String, ByVal IntVal_PrintDenpyou As Integer, ByVal IntVal_Items As Integer, ByVal IntVal_Used As Integer, ByVal IntVal_Column As Short)
        Using W As New BinaryWriter(File.Create(StrVal_File))
            ' The version is written as a 4-byte Integer, and "NSD" as 3 bytes, followed by the
            ' 4-byte slip number, so 11 header bytes are written so far.
            W.Write(2)
            W.Write(Text.Encoding.ASCII.GetBytes("NSD"))
            W.Write(IntVal_PrintDenpyou)
            ' 257 - 11 + 10 = 256 zero bytes fill the 257-byte header and add the 10 skipped
            ' bytes.
            W.Write(New Byte(257 - 11 + 10 - 1) {})
            For IntSet As Integer = 0 To 1
                For I As Integer = 0 To IntVal_Items - 1
                    W.Write(CShort(I))                                  ' データ番号
                    W.Write(CShort(If(I = IntVal_Used, 1, 0)))          ' 使用有無
                    ' 64 + 30 + 2 × 2 = 98 bytes. With the four Int16 fields and the 42-byte tail
                    ' this gives 2 + 2 + 98 + 2 + 2 + 42 = 148 bytes per item.
                    W.Write(New Byte(64 + 30 + 2 * 2 - 1) {})           ' 名称, 定型値, 計算項目, 計算有無
                    W.Write(CShort(1))                                  ' 開始位置
                    W.Write(IntVal_Column)                              ' 桁数 (CSV: 列番号)
                    W.Write(New Byte(13 * 2 + 4 * 4 - 1) {})
                Next
                W.Write(CShort(0))                                      ' フッター
                ' The relation count is written as a 4-byte Integer zero, followed by 12 zero
                ' bytes.
                W.Write(0)                                              ' 関連の件数
                W.Write(New Byte(11) {})
            Next
        End Using
    End Sub

    <Fact>
    Public Sub OldFormatSlipLayoutIsConverted()
        EnsureRegistered()
        Dim StrOld As String = Path.Combine(NewFolder("Old"), "MITS.DAT")
        ' Kind 1, 65 items, item 16 in use, read from CSV column 7.
        WriteOldLayoutFile(StrOld, 1, 65, 16, 7)                         ' 百貨店形式１: 65 items, 伝票No from column 7
        ' The converted file goes into the data folder.
        Dim StrAfter As String = Path.Combine(StrDataFolder, "D_ReadDataInfo")
        Using Driver As New KanriDriver
            Using Dlg As New Dialog_DataConv
                Dlg.Show()
                Application.DoEvents()
                Dlg.Txt_File.Text = StrOld
                ' The first OK has no output file, so only the message is expected.
                Dlg.OK_Button.PerformClick()
                Assert.Contains("変換後のファイルを指定してください。", Driver.Messages)
                Dlg.Txt_After.Text = StrAfter
                ' Choosing another kind must refuse the file and write nothing.
                Dlg.Cmb_Kind.SelectedIndex = 1                      ' 百貨店形式２: another kind's file
                Dlg.OK_Button.PerformClick()
                Assert.Contains("旧データを変換できませんでした。" & vbCrLf & "選択した伝票の種類のデータではありません。", Driver.Messages)
                Assert.False(File.Exists(StrAfter))
                Dlg.Cmb_Kind.SelectedIndex = 0
                Dlg.OK_Button.PerformClick()
            End Using
            Assert.Contains("旧データを変換しました。", Driver.Messages)
        End Using
        Dim Info As New NSD_Denpyo_ReadData_Info
        ' The converted file is read back with the same reader the programs use.
        Call New NSD_DenpyoDataInfo().ReadInfo_DenpyouReadData(StrAfter, Info, False, True)
        Assert.Equal(NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01, Info.IntCls_DenpyouStyle)
        ' Exactly one item is in use in the old file, so exactly one selected item must come out,
        ' carrying column 7.
        Dim Item = Assert.Single(Info.Cls_Csv_Info.Cls_DenpyouData_SelectedItemInfo)
        Assert.Equal(7, Item.GetNo)
    End Sub

    <Fact>
    Public Sub OldSlipLayoutKeepsTheStrikeThroughOfTheLaterRows()
        EnsureRegistered()
        Dim StrOld As String = Path.Combine(NewFolder("OldLine"), "MITS.DAT")
        WriteOldLayoutFile(StrOld, 1, 65, 16, 7)
        ' The header's "strike through when all corrected" flags start at byte 145, one Int16 each;
        ' old flag 6 becomes the new flag of row 3 in 百貨店形式１.
        Dim Bytes As Byte() = File.ReadAllBytes(StrOld)
        ' Offset 145 + 6 × 2 = 157 is the low byte of the little-endian Int16 flag 6. It lies
        ' inside the zero-filled header, so setting it to 1 turns just that flag on.
        Bytes(145 + 6 * 2) = 1
        File.WriteAllBytes(StrOld, Bytes)
        ' A separate output folder keeps this converted file apart from the one written by the
        ' previous test.
        Dim StrAfter As String = Path.Combine(NewFolder("OldLineAfter"), "D_ReadDataInfo")
        Using Driver As New KanriDriver
            Using Dlg As New Dialog_DataConv
                Dlg.Show()
                Application.DoEvents()
                Dlg.Txt_File.Text = StrOld
                Dlg.Txt_After.Text = StrAfter
                Dlg.Cmb_Kind.SelectedIndex = 0
                Dlg.OK_Button.PerformClick()
            End Using
            Assert.Contains("旧データを変換しました。", Driver.Messages)
        End Using
        Dim Info As New NSD_Denpyo_ReadData_Info
        Call New NSD_DenpyoDataInfo().ReadInfo_DenpyouReadData(StrAfter, Info, False, True)
        Assert.True(Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(3))
    End Sub

    <Fact>
    Public Sub EmptyOrWrongEntriesGetTheirMessages()
        EnsureRegistered()
        Using Driver As New KanriDriver
            ' The initializer sets SaikenStyle before the dialog loads.
            Using Dlg As New Dialog_DenpyouNo With {.SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage}
                Dlg.Show()
                Application.DoEvents()
                ' "a" is not a start number, so the dialog shows its range message.
                Dlg.Txt_StartNo.Text = "a"
                Dlg.OK_Button_Click_Sub()
            End Using
            Using Dlg As New Dialog_KeyRefresh
                Dlg.Show()
                Application.DoEvents()
                Dlg.OK_Button_Click_Sub()
            End Using
            Using Dlg As New Dialog_CreateZipData
                Dlg.Show()
                Application.DoEvents()
                Dlg.OK_Button_Click_Sub()
            End Using
            Using Dlg As New Dialog_GroupInfo
                Dlg.Show()
                Application.DoEvents()
                Dlg.Txt_Name.Text = ""
                Dlg.Btn_Add.PerformClick()
            End Using
            Using Dlg As New Dialog_ReadOtherSystemData
                Dlg.Show()
                Application.DoEvents()
                Dlg.OK_Button.PerformClick()
            End Using
            Using Dlg As New Dialog_FileInfo With {.ReadDataInfo = New NSD_Denpyo_ReadData_Info With {.Cls_Csv_Info = New NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo}}
                Dlg.Show()
                Application.DoEvents()
                ' STYLE_OTHER needs exactly one character in Txt_Delimiters; an empty box is
                ' refused.
                Dlg.Cmb_Delimiters.SelectedIndex = NSD_Denpyou_CSV_Info.NSD_D_CSV_DELIMITERS_STYLE.STYLE_OTHER
                Dlg.Txt_Delimiters.Text = ""
                Dlg.OK_Button_Click_Sub()
            End Using
            ' Assert.Equal checks both order and count, so each of the six dialogs must have shown
            ' exactly its one message.
            Assert.Equal({"開始番号は１以上の数字で入力してください。", "検索キーを再作成する台帳を選択してください。",
                          "郵便番号データ(CSV)のファイルを選択してください。", "グループ名を入力してください。",
                          "外部データファイルが見つかりません。", "区切り文字を１文字入力してください。"}, Driver.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub DisplayColoursAreSavedForTheClient()
        EnsureRegistered()
        Using Dlg As New Dialog_Color
            Dlg.Show()
            Application.DoEvents()
            ' The colour is set as a string; OK must turn it into the client's Color and save the
            ' string form.
            Dlg.ColorInfo.Str_InputTextBackColor = "#00FF00"
            Dlg.OK_Button_Click_Sub()
        End Using
        Assert.Equal(Color.FromArgb(0, 255, 0).ToArgb(), ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor.ToArgb())
        Dim Info As New ClsSystemMain.NSDPgInfo
        Call ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, Info)
        Assert.Equal("#00FF00", Info.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Str_InputTextBackColor)
    End Sub

    <Fact>
    Public Sub PostcodeDataIsCreatedAndAClientIsFreed()
        EnsureRegistered()
        Dim StrFolder As String = NewFolder("Zip")
        Dim StrCsv As String = Path.Combine(StrFolder, "KEN_ALL.CSV")
        ' Two postcode rows are written in Shift_JIS, so the result message reports 2 entries.
        File.WriteAllText(StrCsv, "13101,""100  "",""1000001"",""ﾄｳｷｮｳﾄ"",""ﾁﾖﾀﾞｸ"",""ﾁﾖﾀﾞ"",""東京都"",""千代田区"",""千代田"",0,0,0,0,0,0" & vbCrLf &
                                  "13101,""102  "",""1020072"",""ﾄｳｷｮｳﾄ"",""ﾁﾖﾀﾞｸ"",""ｲｲﾀﾞﾊﾞｼ"",""東京都"",""千代田区"",""飯田橋"",0,0,1,0,0,0" & vbCrLf,
                          Text.Encoding.GetEncoding("shift_jis"))
        Using Driver As New KanriDriver
            Using Dlg As New Dialog_CreateZipData
                Dlg.Show()
                Application.DoEvents()
                Dlg.Txt_File.Text = StrCsv
                Dlg.OK_Button_Click_Sub()
            End Using
            Assert.Contains("郵便番号データを作成しました。(2 件)", Driver.Messages)

            ' Over the client limit: the dialog lists the recorded clients and frees one.
            Dim StrClientFile As String = Path.Combine(StrFolder, "Kanri_C.NSD")
            File.WriteAllLines(StrClientFile, {"PC-A", "PC-B"})
            Dim StrOldClientFile As String = ClsPub_PG_AnyClient.ClientFile
            ClsPub_PG_AnyClient.ClientFile = StrClientFile
            Using Dlg As New Dialog_UsedClient
                Dlg.Show()
                Application.DoEvents()
                Assert.Equal(2, Dlg.Lst_Client.Items.Count)
                ' With no client selected, OK refuses and shows its message.
                Dlg.OK_Button_Click_Sub()
                Assert.Contains("削除するクライアントを選択してください。", Driver.Messages)
                Dlg.Lst_Client.SelectedIndex = 0
                Dlg.OK_Button_Click_Sub()
                Assert.True(Dlg.DeleteClient)
            End Using
            ClsPub_PG_AnyClient.ClientFile = StrOldClientFile
            ' The first entry was selected, so only PC-B remains.
            Assert.Equal({"PC-B"}, File.ReadAllLines(StrClientFile))
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersion()
        EnsureRegistered()
        Using Dlg As New SFrm_About
            Dlg.Show()
            Application.DoEvents()
            ' The expected label is built from the same version fields, with the minor and
            ' revision numbers formatted without padding.
            Assert.Equal(String.Format("Version {0}.{1:0}.{2:0}", IntPub_SystemVersion_MajorNo, IntPub_SystemVersion_MinorNo, IntPub_SystemVersion_RevisionNo), Dlg.Lbl_Version.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Opens a dialog from SFrm_Main's menu as the user does (modal) and runs Act on it once inside
    ''' its modal loop; the dialog is closed after Act if Act left it open. A file dialog opened on
    ''' the way is answered with StrVal_File.
    ''' </summary>
    Private Shared Sub FromMenu(Of T As Form)(ByVal Driver As KanriDriver, ByVal Item As ToolStripItem, ByVal Act As Action(Of T), Optional ByVal StrVal_File As String = Nothing)
        ' An exception thrown inside the queued action would not reach this method, so it is
        ' stored and rethrown once the dialog has closed.
        Dim Failure As Exception = Nothing
        Driver.OnForm = Sub(f)
                            ' File dialogs are answered before the target dialog is tried.
                            If StrVal_File IsNot Nothing AndAlso AnswerFileDialog(f, StrVal_File) Then Return
                            Dim Dlg = TryCast(f, T)
                            If Dlg Is Nothing OrElse Dlg.Tag IsNot Nothing Then Return
                            ' Tag makes sure Act runs only once per dialog, even though the timer
                            ' keeps ticking.
                            Dlg.Tag = "driven"
                            Dlg.BeginInvoke(New Action(Sub()
                                                           Try
                                                               Act(Dlg)
                                                           Catch ex As Exception
                                                               Failure = ex
                                                           Finally
                                                               ' Closing a dialog that is still open ends its modal
                                                               ' loop, which lets the menu click return.
                                                               If Dlg.Visible Then Dlg.Close()
                                                           End Try
                                                       End Sub))
                        End Sub
        ' The click blocks until the modal dialog opened by the menu item closes.
        Item.PerformClick()
        ' OnForm is cleared so later ticks stop driving forms after the dialog has closed.
        Driver.OnForm = Nothing
        If Failure IsNot Nothing Then Throw New Exception("In the dialog: " & Failure.Message, Failure)
    End Sub

    <Fact>
    Public Sub SlipCursorOrderIsSavedByTheRegisterButtonOfTheModalDialog()
        EnsureRegistered()
        Dim StrFirst As String = Nothing
        Dim StrSecond As String = Nothing
        Using Driver As New KanriDriver
            ' Row 1 is moved up, so rows [A, B, …] become [B, A, …] and the old first row ends up
            ' at index 1. The reopened dialog must show it there.
            FromMenu(Of Dialog_DenpyouMove)(Driver, MainForm.DDM_TSMI,
                                            Sub(Dlg)
                                                Dlg.Cmb_DenpyouName.SelectedIndex = 0
                                                ' Chk_Change must be ticked before the list can be
                                                ' reordered.
                                                Dlg.Chk_Change.Checked = True
                                                StrFirst = Dlg.LV_List1.Items(0).SubItems(1).Text
                                                Dlg.LV_List1.Items(1).Selected = True
                                                Dlg.Btn_Up.PerformClick()
                                                Dlg.OK_Button.PerformClick()
                                            End Sub)
            Assert.Contains("登録しました。", Driver.Messages)
            FromMenu(Of Dialog_DenpyouMove)(Driver, MainForm.DDM_TSMI,
                                            Sub(Dlg)
                                                Dlg.Cmb_DenpyouName.SelectedIndex = 0
                                                StrSecond = Dlg.LV_List1.Items(1).SubItems(1).Text
                                            End Sub)
        End Using
        Assert.Equal(StrFirst, StrSecond)
    End Sub

    <Fact>
    Public Sub SalesSlipFollowsTheChangedOrderAndSkipsAnUntickedField()
        EnsureRegistered()
        Using Driver As New KanriDriver
            FromMenu(Of Dialog_DenpyouMove)(Driver, MainForm.DDM_TSMI,
                                            Sub(Dlg)
                                                Dlg.Cmb_DenpyouName.SelectedIndex = 1
                                                Dlg.Chk_Change.Checked = True
                                                ' 伝票番号 three places up, under 自社伝票№; 得意先№ unticked.
                                                Dlg.LV_List1.Items(4).Selected = True
                                                For I = 1 To 3 : Dlg.Btn_Up.PerformClick() : Next
                                                Assert.Equal("伝票番号", Dlg.LV_List1.Items(1).SubItems(2).Text)
                                                Dlg.LV_List1.Items(2).Checked = False
                                                Dlg.OK_Button.PerformClick()
                                            End Sub)
            Assert.Contains("登録しました。", Driver.Messages)
        End Using
        ' The slip reads the saved order at its start, as the program does.
        ClsPub_SystemTableWrite = Nothing
        UriageTests.ResetProcessState()
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = AddressOf UriageTests.CloseLists}
            Using Frm = UriageTests.OpenForm()
                ' Boxes 4 伝票番号, 5 年月日, 1 得意先№. An empty box steps one field on: a number is typed.
                Dim Txt As TextBox = UriageTests.Box(Frm, 4)
                ' Box 4 is given focus and a number before Enter, because Enter from an empty box
                ' moves on one field without being tested.
                Txt.Focus()
                WaitUntil(Function() Txt.Focused)
                Txt.Text = "12"
                UriageTests.KeyIn(Txt, Keys.Enter)
                ' Enter must land on box 5; the message shows whether focus went to the unticked
                ' box 1 instead.
                Assert.True(WaitUntil(Function() UriageTests.Box(Frm, 5).Focused, 5), "Enter from 伝票番号 went elsewhere; 得意先№ focused: " & UriageTests.Box(Frm, 1).Focused)
            End Using
        End Using
        ' Resetting again leaves no slip state behind for the next test.
        UriageTests.ResetProcessState()
    End Sub

    ' 保存キーで登録した伝票(ダイアログは開いたまま)を、別の伝票を選んでから選び直しても、フッターまで全行が並ぶ
    <Fact>
    Public Sub SlipSavedByTheWriteKeyListsItsFootersWhenChosenAgain()
        EnsureRegistered()
        Using Driver As New KanriDriver
            FromMenu(Of Dialog_DenpyouMove)(Driver, MainForm.DDM_TSMI,
                                            Sub(Dlg)
                                                Dlg.Cmb_DenpyouName.SelectedIndex = 1
                                                Dim IntRows As Integer = Dlg.LV_List1.Items.Count
                                                Dlg.Chk_Change.Checked = True
                                                ' OnKeyDown is protected, so it is invoked through
                                                ' reflection with the configured write key. This
                                                ' saves without closing the dialog.
                                                GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Dlg, New Object() {New KeyEventArgs(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write)})
                                                Assert.Contains("登録しました。", Driver.Messages)
                                                ' Choosing another slip and then this one again
                                                ' reloads the list from the saved order.
                                                Dlg.Cmb_DenpyouName.SelectedIndex = 0
                                                Dlg.Cmb_DenpyouName.SelectedIndex = 1
                                                Assert.Equal(IntRows, Dlg.LV_List1.Items.Count)
                                                ' The saved list must still end with the footer row
                                                ' and have as many rows as before.
                                                Assert.Equal("伝票フッター", Dlg.LV_List1.Items(IntRows - 1).SubItems(1).Text)
                                            End Sub)
        End Using
    End Sub

    ''' <summary>Edits a cell of the item-settings grid as the user does: types into it, or picks the entry shown as StrVal_Text.</summary>
    Private Shared Sub EditCell(ByVal Grid As DataGridView, ByVal Cell As DataGridViewCell, ByVal StrVal_Text As String)
        Grid.CurrentCell = Cell
        ' BeginEdit(True) opens the cell's editing control so it can be typed into or picked from.
        Grid.BeginEdit(True)
        Dim Cmb = TryCast(Grid.EditingControl, ComboBox)
        If Cmb Is Nothing Then
            Grid.EditingControl.Text = StrVal_Text
        Else
            ' An exact match selects the entry; if there is none, FindStringExact gives -1 and the
            ' combo is left with no selection.
            Cmb.DroppedDown = False
            Cmb.SelectedIndex = Cmb.FindStringExact(StrVal_Text)
        End If
        ' EndEdit commits the edited value to the cell.
        Grid.EndEdit()
    End Sub

    <Fact>
    Public Sub ItemSettingsTakeEffectInTheCustomerMaster()
        EnsureRegistered()
        Dim Shown As New List(Of String)
        Using Driver As New KanriDriver
            FromMenu(Of Dialog_ItemIme)(Driver, MainForm.DII_TSMI,
                                        Sub(Dlg)
                                            For I As Integer = 0 To Dlg.Cmb_TableName.Items.Count - 1
                                                ' Selects the entry whose TableNo is the customer
                                                ' ledger, because the list holds file-info objects
                                                ' rather than plain names.
                                                If CType(Dlg.Cmb_TableName.Items(I), NSDDataFile.NSD_DataFileInfoName).TableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo Then Dlg.Cmb_TableName.SelectedIndex = I
                                            Next
                                            Dlg.Chk_Change.Checked = True
                                            ' Rows are found by the inside name in their Tag. Rows
                                            ' without a Tag are skipped, and First throws if the
                                            ' name is missing.
                                            Dim Row = Function(StrName As String) Dlg.DGV_InputInfo.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Tag IsNot Nothing AndAlso CType(r.Tag, Dialog_ItemIme.NSD_RowTagInfo).EntryInfo.Str_InsideName = StrName)
                                            ' Column 5 of Str_Address is the value the address box
                                            ' is expected to start with, as the later assert
                                            ' shows.
                                            EditCell(Dlg.DGV_InputInfo, Row("Str_Address").Cells(5), "大阪府")
                                            ' Column 4 of Str_Bikou1 set to ON is what makes an
                                            ' empty 備考1 refused on save.
                                            EditCell(Dlg.DGV_InputInfo, Row("Str_Bikou1").Cells(4), "ON")
                                            EditCell(Dlg.DGV_InputInfo, Row("Str_ZipCode").Cells(1), "半角英数字")
                                            ' The cell's formatted value records what the grid
                                            ' shows after the pick, and it is checked once the
                                            ' dialog has closed.
                                            Shown.Add(CStr(Row("Str_ZipCode").Cells(1).FormattedValue))
                                            Dlg.OK_Button.PerformClick()
                                        End Sub)
            Assert.Contains("設定内容を登録しました。", Driver.Messages)
        End Using
        Assert.Equal({"半角英数字"}, Shown)

        ' CustomerIn (007) starts the customer master: a new customer gets the initial address, the
        ' zip code box the IME setting, and an empty 備考1 is refused.
        Dim BlnOldSample As Boolean = BlnPub_SampleProgram
        ' The sample flag is turned on for the customer form and restored in Finally.
        BlnPub_SampleProgram = True
        ClsPub_PG_RUN_INFO.Int32_Priority01 = 2
        ClsPub_SystemTableWrite = Nothing               ' read anew, as the program's own process does
        Try
            Using Driver As New KanriDriver With {.Answer = Function(m) DialogResult.OK}
                Using Frm As New Nyukin_DeIn.SFrm_CustomerMain
                    Frm.Show()
                    Application.DoEvents()
                    Assert.Equal("大阪府", Frm.Txt_Address.Text)
                    Assert.Equal(ImeMode.Alpha, Frm.Txt_ZipCode.ImeMode)
                    ' Each entry first focuses its box and pumps events, then sets the text and
                    ' pumps again, so the form's focus handling runs as it does when a user types.
                    For Each Typed In {Tuple.Create(Frm.Txt_No, "000777"), Tuple.Create(Frm.Txt_RName, "必須商事"), Tuple.Create(Frm.Txt_No, "000777")}
                        Typed.Item1.Focus()
                        Application.DoEvents()
                        Typed.Item1.Text = Typed.Item2
                        Application.DoEvents()
                    Next
                    Frm.TSMI_Write.PerformClick()
                    ' Events are pumped for up to ten seconds, until the save produces its first
                    ' message.
                    Dim Until As Date = Now.AddSeconds(10)
                    Do While Now < Until AndAlso Driver.Messages.Count = 0
                        Application.DoEvents()
                    Loop
                    ' The only message must be the one for the required 備考1.
                    Assert.Equal({"「備考1」を入力してください。"}, Driver.Messages)
                End Using
            End Using
        Finally
            BlnPub_SampleProgram = BlnOldSample
        End Try
    End Sub

    <Fact>
    Public Sub CsvImportWithNoColumnMappedIsRefused()
        EnsureRegistered()
        Dim StrCsv As String = Path.Combine(NewFolder("NoMap"), "customer.csv")
        File.WriteAllText(StrCsv, "番号,名称" & vbCrLf & "911,甲" & vbCrLf & "912,乙" & vbCrLf, Text.Encoding.Default)
        Dim FileInfo = ClsPub_DataFile.GetFileInfo(CInt(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo))
        ' The record count taken before the import must be unchanged afterwards, which shows that
        ' nothing was imported.
        Dim LngBefore As Long = ClsPub_DataFile.GetDataCount(FileInfo, NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN)
        Using Driver As New KanriDriver
            FromMenu(Of Dialog_ReadOtherSystemData)(Driver, MainForm.ReadOtherData_TSMI,
                                                    Sub(Dlg)
                                                        Dlg.Cmb_TableName.SelectedIndex = LedgerIndex(Dlg)
                                                        ' Btn_File opens a file dialog, which FromMenu
                                                        ' answers with StrCsv.
                                                        Dlg.Btn_File.PerformClick()
                                                        Assert.Equal(2, Dlg.DGV_Data.ColumnCount)
                                                        Dlg.OK_Button.PerformClick()
                                                    End Sub, StrCsv)
            Assert.Contains("1列も項目指定が行われていません。", Driver.Messages)
        End Using
        Assert.Equal(LngBefore, ClsPub_DataFile.GetDataCount(FileInfo, NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN))
    End Sub

    <Fact>
    Public Sub CsvImportTakesTheLastDayCodeOfAClosingDay()
        EnsureRegistered()
        Dim StrCsv As String = Path.Combine(NewFolder("LastDay"), "customer.csv")
        File.WriteAllText(StrCsv, "名称,締日" & vbCrLf & "月末商事,99" & vbCrLf, Text.Encoding.Default)
        Dim ReadCsv = GetType(Dialog_ReadOtherSystemData).GetMethod("Read_CSVFile", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim FileInfo = ClsPub_DataFile.GetFileInfo(CInt(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo))
        Dim LngBefore As Long = ClsPub_DataFile.GetDataCount(FileInfo, NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN)
        Using Driver As New KanriDriver
            Using Dlg As New Dialog_ReadOtherSystemData
                Dlg.Show()
                Application.DoEvents()
                Dlg.Cmb_TableName.SelectedIndex = LedgerIndex(Dlg)
                Dlg.Txt_File.Text = StrCsv
                ReadCsv.Invoke(Dlg, Nothing)
                ' The closing-day column goes to 締日1, picked in its combo as the user does.
                Dlg.DGV_Data.CurrentCell = Dlg.DGV_Data.Rows(0).Cells(1)
                Dlg.DGV_Data.BeginEdit(True)
                Dim Combo = DirectCast(Dlg.DGV_Data.EditingControl, ComboBox)
                ' The item whose SampleData is Str_SimeDay1 is picked; FindIndex gives -1 if it is
                ' missing.
                Combo.SelectedIndex = Combo.Items.Cast(Of NSD_DenpyoDataInfo.ItemInfo)().ToList().FindIndex(Function(c) c.SampleData = "Str_SimeDay1")
                Dlg.DGV_Data.EndEdit()
                Dlg.OK_Button.PerformClick()
                Application.DoEvents()
            End Using
            Assert.Contains(Driver.Messages, Function(m) m.Contains("取込データ件数：1"))
        End Using
        ' "99" means the last day and is kept as 31.
        Dim ObjC As Object = New NSDSystemTable.NSDTbl_CustomerCommonInfo
        ' The test expects the imported customer to be the record right after the count taken
        ' before the import.
        Assert.True(ClsPub_DataFile.Read_DataFile(ObjC, 0, ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo), LngBefore + 1))
        Assert.Equal("31", CType(ObjC, NSDSystemTable.NSDTbl_CustomerCommonInfo).Str_SimeDay1)
    End Sub

    <Fact>
    Public Sub FirstSlipsTakeTheStartNumbersGivenAtRegistration()
        EnsureRegistered()
        ' A new data folder: sales slips from 3001, payment slips from 75. A dated number style
        ' keeps no start number, so the dialog asks for none there.
        Dim Asked As New List(Of Boolean)
        Using Driver As New KanriDriver
            ' Style 1 must disable the start number box and style 0 must enable it. The two
            ' dialogs together give False, True, False, True.
            Driver.OnForm = Sub(f)
                                Dim Dlg = TryCast(f, Dialog_DenpyouNo)
                                If Dlg Is Nothing OrElse Dlg.Tag IsNot Nothing Then Return
                                Dlg.Tag = "ok"
                                Dlg.Cmb_NoStyle.SelectedIndex = 1
                                Asked.Add(Dlg.Txt_StartNo.Enabled)
                                Dlg.Cmb_NoStyle.SelectedIndex = 0
                                Asked.Add(Dlg.Txt_StartNo.Enabled)
                                ' SaikenStyle tells the sales dialog apart from the payment
                                ' dialog, so each one gets its own start number.
                                Dlg.Txt_StartNo.Text = If(Dlg.SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage, "3001", "75")
                                Dlg.BeginInvoke(New Action(Sub() Dlg.OK_Button.PerformClick()))
                            End Sub
            MainForm.Chk_DataFolder.Checked = True
            ' A new folder is registered, so the dialogs appear again; later tests'
            ' EnsureRegistered points the settings back at the class folder.
            MainForm.Txt_DataFolder.Text = NewFolder("StartNo")
            MainForm.OK_Button.PerformClick()
            Assert.Contains("データ用フォルダを登録しました。", Driver.Messages)
        End Using
        Assert.Equal({False, True, False, True}, Asked)

        ' What the first slips need: a customer, two goods and a payment kind.
        Dim Write = Sub(Obj As Object, Table As NSDSystemTable.TableNo) Assert.True(ClsPub_DataFile.Write_DataFile(Obj, 0, ClsPub_Table.IntPub_TableFileNo(Table), 0))
        Write(New NSDSystemTable.NSDTbl_CustomerCommonInfo With {.Str_No = "000001", .Str_Name = "第一商店", .Str_RName = "第一商店", .Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK}, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
        Write(New NSDSystemTable.NSDTbl_GoodsCommonInfo With {.Str_No = "000001", .Str_RName = "鉛筆", .Str_Tanka1 = "100", .Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK}, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo)
        Write(New NSDSystemTable.NSDTbl_GoodsCommonInfo With {.Str_No = "000002", .Str_RName = "消しゴム", .Str_Tanka1 = "50", .Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK}, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo)
        Write(New NSDSystemTable.CYRIBEXTbl_NyuukinStyle With {.Str_No = "001", .Str_Name = "現金", .Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK}, NSDSystemTable.TableNo.Tbl_NyuukinStyle)

        Dim BlnOldSample As Boolean = BlnPub_SampleProgram
        Try
            UriageTests.ResetProcessState()
            Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = AddressOf UriageTests.CloseLists}
                Using Frm = UriageTests.OpenForm()
                    UriageTests.EnterSlip(Frm)
                    UriageTests.Save(Frm, Driver)
                    ' The first sales slip takes start number 3001, shown padded to eight digits
                    ' as 00003001.
                    Assert.Contains("自社伝票№：00003001", String.Join("/", Driver.Messages))
                End Using
            End Using
            Using Frm As New Nyukin_DeIn.SFrm_NyukinMain
                Frm.Show()
                Application.DoEvents()
                NyukinTests.FillSlip(Frm, "000001", "初回", New String() {"001", "1000", "", ""})
                ' The first payment slip likewise takes 75, shown as 00000075.
                Assert.Contains("伝票№：00000075", NyukinTests.Save(Frm).Last)
            End Using
        Finally
            BlnPub_SampleProgram = BlnOldSample
        End Try
    End Sub

End Class
