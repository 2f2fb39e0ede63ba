Imports Xunit
Imports Menu
Imports TantousyaIn

''' <summary>
''' The staff master (008, SFrm_TantousyaMain) on a data folder the test makes, opened the way
''' the slips open it (CallDenpyouIn) and driven through its own controls. Message boxes are
''' answered by DialogDriver (MenuTests.vb).
''' </summary>
<Collection("WinForms")>
Public Class TantousyaInTests

    ''' <summary>
    ''' Gives each test a fresh, uniquely named temp folder and new ClsPub_PgInfo and ClsPub_Table
    ''' objects, so no records or settings carry over from an earlier test. These are shared
    ''' globals, so the tests rely on the WinForms collection, which xUnit runs one test at a time.
    ''' The client data folder is placed inside the data folder.
    ''' </summary>
    Private Shared Sub NewDataFolder()
        Dim StrFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "tantousya_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(StrFolder)
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        ClsPub_PgInfo.Str_SystemDataFolder = StrFolder
        ClsPub_PgInfo.Str_SystemClientDataFolder = IO.Path.Combine(StrFolder, "ClientData")
        ClsPub_Table = New NSDSystemTable
        Using ClsInit As New Cls_Main_Init
            ' The data files are prepared in write style before any form opens; if they cannot be
            ' prepared, the test fails here at setup rather than later inside the form.
            Assert.True(ClsInit.InitDataFileInfo(StrFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite))
        End Using
    End Sub

    ''' <summary>
    ''' CallDenpyouIn is set before Show so the form starts in the mode the slips open it in.
    ''' DoEvents lets Load and pending messages run before the test touches any control.
    ''' </summary>
    Private Shared Function OpenForm() As SFrm_TantousyaMain
        Dim Frm As New SFrm_TantousyaMain
        Frm.CallDenpyouIn = True
        Frm.Show()
        Application.DoEvents()
        Return Frm
    End Function

    ''' <summary>Fills the new-record screen and saves it; returns the messages shown.</summary>
    Private Shared Function AddStaff(ByVal Frm As SFrm_TantousyaMain, ByVal StrNo As String, ByVal StrName As String, ByVal StrKana As String) As List(Of String)
        ' Btn_New comes first, so the typed values make a new record instead of overwriting the
        ' one on screen. Syozoku is fixed here; the edit test checks that it survives. The driver
        ' answers Yes to the confirmation and records every message in order, and returning inside
        ' Using still disposes it.
        Frm.Btn_New.PerformClick()
        Frm.Txt_No.Text = StrNo
        Frm.Txt_Syozoku.Text = "営業部"
        Frm.Txt_Name.Text = StrName
        Frm.Txt_Kana.Text = StrKana
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
            Frm.Btn_Write.PerformClick()
            Return Driver.Messages
        End Using
    End Function

    ''' <summary>The staff record whose number is StrNo, looked up by search key 0 as the slips' staff boxes do.</summary>
    Private Shared Function FindStaff(ByVal StrNo As String) As NSDSystemTable.NSDTbl_Tantousya
        ' Looks the record up in the data file itself, not on the screen, using search definition
        ' 0 of the staff table.
        Dim ClsFileInfo As NSDDataFile.NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(CInt(NSDSystemTable.TableNo.Tbl_Tantousya))
        Dim ClsSearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO = ClsFileInfo.SearchInfo(0)
        Dim ClsKeyFields As New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
        ' One key field is made for each field name of search 0, and every one gets the same
        ' search data and style.
        ReDim ClsKeyFields.Item(ClsSearchInfo.FieldNames.Length - 1)
        Dim IntGetStyle(ClsSearchInfo.FieldNames.Length - 1) As NSDDataFile.NSD_SEARCH_GET_STYLE
        For I As Integer = 0 To ClsKeyFields.Item.Length - 1
            ClsKeyFields.Item(I) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
            ClsKeyFields.Item(I).FieldName = ClsSearchInfo.FieldNames(I)
            ' The key is the USE_OK code, padded to two digits, followed by StrNo. For StrNo "7",
            ' a one-digit code gets a leading zero and then "7". Only keys with this prefix can
            ' match.
            ClsKeyFields.Item(I).SearchData = New Object() {CInt(NSDDataFile.NSD_DATA_USE_KIND.USE_OK).ToString.PadLeft(2, "0"c) & StrNo}
            ' GET_EQUAL asks for an exact key, not the first key at or after it.
            IntGetStyle(I) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
        Next
        Dim ObjKey As Object = ClsPub_DataFile.SetDataClassSearchKeyData(ClsFileInfo, ClsKeyFields)
        Dim ClsArgument As NSDDataFile.NSD_SEARCH_ARGUMENT_INFO = ClsPub_DataFile.GetArgumentInfo(ClsFileInfo, 0, 0, ObjKey, ClsSearchInfo, Nothing, -1)
        Dim ClsFound() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing
        ' At most one hit is requested. A False return and a Nothing array both mean not found,
        ' and Nothing is returned so callers can Assert.Null.
        If ClsPub_DataFile.GetInputSearchKeyData(ClsArgument, IntGetStyle, ClsSearchInfo, 0, ClsFound, 1, NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False) = False OrElse ClsFound Is Nothing Then
            Return Nothing
        End If
        Dim ObjRead As Object = Nothing
        Dim IntChange As Integer = 0
        ' Reads the record at the first hit's record number; IntChange is not used. A read failure
        ' fails the test instead of returning Nothing.
        Assert.True(ClsPub_DataFile.Read_DataFile(ObjRead, IntChange, ClsFileInfo.FileNo, ClsFound(0).Int64_RecodeNo))
        Return CType(ObjRead, NSDSystemTable.NSDTbl_Tantousya)
    End Function

    <Fact>
    Public Sub TwoStaffMembersAreAddedAndOneIsEdited()
        NewDataFolder()
        Using Frm = OpenForm()
            ' A first save shows exactly two messages: the confirmation, then the done notice, in
            ' that order.
            Assert.Equal({"登録します。" & vbCrLf & "よろしいですか？", "登録しました。"}, AddStaff(Frm, "1", "山田太郎", "ﾔﾏﾀﾞﾀﾛｳ").ToArray)
            AddStaff(Frm, "2", "佐藤花子", "ｻﾄｳﾊﾅｺ")
            Assert.Equal("/ 2件", Frm.Lbl_MaxDataCount.Text)

            ' Call up the second one, change the name, save.
            Frm.NUD_DispData.Value = 2
            ' Setting the counter to 2 loads the second record and switches the mode label to
            ' edit.
            Assert.Equal("修正", Frm.Lbl_EditKind.Text)
            Assert.Equal("佐藤花子", Frm.Txt_Name.Text)
            Frm.Txt_Name.Text = "佐藤春子"
            Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
                Frm.Btn_Write.PerformClick()
                Assert.Contains("登録しました。", Driver.Messages)
            End Using
            ' The count is still 2, so saving in edit mode overwrote the record rather than adding
            ' one.
            Assert.Equal("/ 2件", Frm.Lbl_MaxDataCount.Text)
            Frm.NUD_DispData.Value = 2
            ' The number is read back from the screen so the lookup uses the number as the form
            ' stored it.
            Dim StrNo2 As String = Frm.Txt_No.Text
            Frm.NUD_DispData.Value = 1
            ' The first record must be unchanged by the edit of the second.
            Assert.Equal("山田太郎", FindStaff(Frm.Txt_No.Text).Str_PersonalName)
            Assert.Equal("佐藤春子", FindStaff(StrNo2).Str_PersonalName)
            ' Syozoku, which only AddStaff set, must survive an edit that changed only the name.
            Assert.Equal("営業部", FindStaff(StrNo2).Str_Syozoku)
        End Using
    End Sub

    <Fact>
    Public Sub StaffMembersAreBrowsedAndSearched()
        NewDataFolder()
        Using Frm = OpenForm()
            AddStaff(Frm, "1", "山田太郎", "ﾔﾏﾀﾞﾀﾛｳ")
            AddStaff(Frm, "2", "佐藤花子", "ｻﾄｳﾊﾅｺ")

            ' With only two records, Next from the first and Last both land on the second, and
            ' Before from the second returns to the first.
            Frm.Btn_FirstData.PerformClick()
            Assert.Equal("山田太郎", Frm.Txt_Name.Text)
            Frm.Btn_NextData.PerformClick()
            Assert.Equal("佐藤花子", Frm.Txt_Name.Text)
            Frm.Btn_BeforeData.PerformClick()
            Assert.Equal("山田太郎", Frm.Txt_Name.Text)
            Frm.Btn_LastData.PerformClick()
            Assert.Equal("佐藤花子", Frm.Txt_Name.Text)

            ' Search by reading (フリガナ): the first one from the typed text on.
            Frm.Btn_New.PerformClick()
            ' The search key is chosen by its visible text, so the test does not depend on the
            ' combo's item order.
            Frm.Cmb_SearchKeyName.SelectedIndex = Frm.Cmb_SearchKeyName.FindStringExact("フリガナ")
            ' "ｻ" finds the first reading at or after it. ｻﾄｳﾊﾅｺ qualifies before ﾔﾏﾀﾞﾀﾛｳ, so the
            ' second record is expected, and it is loaded in edit mode.
            Frm.Txt_Search01.Text = "ｻ"
            Frm.Btn_SearchData.PerformClick()
            Assert.Equal("佐藤花子", Frm.Txt_Name.Text)
            Assert.Equal("修正", Frm.Lbl_EditKind.Text)

            ' No answer is set because the only expected box is a notice. "ﾜ" comes after both
            ' readings, so nothing is found.
            Using Driver As New DialogDriver
                Frm.Txt_Search01.Text = "ﾜ"
                Frm.Btn_SearchData.PerformClick()
                Assert.Equal({"検索データが見つかりません。"}, Driver.Messages.ToArray)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub AStaffMemberIsDeleted()
        NewDataFolder()
        Using Frm = OpenForm()
            AddStaff(Frm, "1", "山田太郎", "ﾔﾏﾀﾞﾀﾛｳ")
            AddStaff(Frm, "2", "佐藤花子", "ｻﾄｳﾊﾅｺ")

            Frm.Btn_FirstData.PerformClick()
            Assert.Equal("山田太郎", Frm.Txt_Name.Text)
            ' The number is kept before deleting, because the screen changes afterwards.
            Dim StrNo As String = Frm.Txt_No.Text
            Assert.NotNull(FindStaff(StrNo))
            Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
                Frm.Btn_Delete.PerformClick()
                Assert.Equal(2, Driver.Messages.Count)
                Assert.Contains("を削除します。よろしいですか？", Driver.Messages(0))
                Assert.Equal("削除しました。", Driver.Messages(1))
            End Using
            ' After the delete, the count drops to 1 and the screen returns to new mode.
            Assert.Equal("/ 1件", Frm.Lbl_MaxDataCount.Text)
            Assert.Equal("新規", Frm.Lbl_EditKind.Text)
            ' A lookup by the kept number now finds nothing.
            Assert.Null(FindStaff(StrNo))

            ' The remaining record is now the first one.
            Frm.Btn_FirstData.PerformClick()
            Assert.Equal("佐藤花子", Frm.Txt_Name.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SavingWithoutANameAsksForIt()
        NewDataFolder()
        Using Frm = OpenForm()
            ' No Btn_New is pressed; the form opens in new mode, as the assertion below confirms.
            Frm.Txt_No.Text = "5"
            Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
                Frm.Btn_Write.PerformClick()
                ' Only the missing-name prompt appears: no confirmation is shown, and the count
                ' stays 0, so nothing was written.
                Assert.Equal({"「名前」を入力してください。"}, Driver.Messages.ToArray)
            End Using
            Assert.Equal("/ 0件", Frm.Lbl_MaxDataCount.Text)
            Assert.Equal("新規", Frm.Lbl_EditKind.Text)
        End Using
    End Sub

    ''' <summary>
    ''' A data folder registered as the ledger program registers one (program settings, data
    ''' version), so that a slip program starts on it.
    ''' </summary>
    Private Shared Sub NewRegisteredDataFolder()
        Dim StrFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "tantousya_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(StrFolder)
        Call PutProgramFilesNextToRunner()
        Call SetSystemLProgramName(CstClsStr_SystemName)
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        ' Defaults are applied before the folder assignments, so the folders set below are the
        ' ones kept.
        Call SetDefaultPgInfo(ClsPub_PgInfo)
        ClsPub_PgInfo.Str_SystemDataFolder = StrFolder
        ClsPub_PgInfo.Str_SystemClientDataFolder = IO.Path.Combine(StrFolder, "ClientData")
        ClsPub_PgInfo.Str_SystemPrinterInfoFolder = IO.Path.Combine(StrFolder, "PrinterInfo")
        ClsPub_Table = New NSDSystemTable
        ' Clears any value left by an earlier test.
        ClsPub_SystemTableWrite = Nothing
        Using ClsInit As New Cls_Main_Init
            Assert.True(ClsInit.InitDataFileInfo(StrFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite))
        End Using
        Dim Mng As New NSDDataFile.NSD_DATA_ManagementRecodeInfo
        ' The management record is read first so its other fields are kept when the major data
        ' version is stamped and written back.
        ClsPub_DataFile.ReadWrite_ManagementRecode(NSDDataFile.NSD_FILE_READ_WRITE.FILE_READ, Mng)
        Mng.Int64_Version_Major = IntPub64_DataVersion_Major
        ClsPub_DataFile.ReadWrite_ManagementRecode(NSDDataFile.NSD_FILE_READ_WRITE.FILE_WRITE, Mng)
        ' Writes the program settings that the slip program reads when it starts.
        Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, False)
    End Sub

    <Fact>
    Public Sub APaymentSlipOpensTheFormAndFindsTheNewStaffMember()
        NewRegisteredDataFolder()
        ' The slip program started registered (the test's own state).
        BlnPub_SampleProgram = True
        ClsPub_PG_RUN_INFO.Int32_Priority01 = 2
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
            Dim Staff As SFrm_TantousyaMain = Nothing
            ' The driver hands each form it sees to this callback, and the guard takes only the
            ' first staff form. The write and close are posted with BeginInvoke so they run inside
            ' the modal loop after it starts. Writing comes before closing so the record is saved
            ' before the dialog ends.
            Driver.OnForm = Sub(f)
                                If Staff IsNot Nothing OrElse TypeOf f IsNot SFrm_TantousyaMain Then Return
                                Staff = CType(f, SFrm_TantousyaMain)
                                Staff.Txt_No.Text = "7"
                                Staff.Txt_Name.Text = "鈴木一郎"
                                Staff.BeginInvoke(New Action(Sub()
                                                                 Staff.Btn_Write.PerformClick()
                                                                 Staff.Close()
                                                             End Sub))
                            End Sub
            Dim Slip As New Nyukin_DeIn.SFrm_NyukinMain
            Try
                Slip.Show()
                Application.DoEvents()
                ' The slip is checked first because it can close itself at start, and then no
                ' staff button would be reachable.
                Assert.True(Slip.Visible, "the slip closed at start")

                ' The staff write button beside the slip's staff box opens the staff master modally.
                Slip.Btn_Write_Tantousya.PerformClick()
                ' Reaching this line means the modal staff form has returned after the posted
                ' close.
                Assert.NotNull(Staff)
                Assert.True(Staff.CallDenpyouIn)
                ' The same driver caught the staff form's save messages, which shows the save ran
                ' with its confirmation.
                Assert.Equal({"登録します。" & vbCrLf & "よろしいですか？", "登録しました。"}, Driver.Messages.ToArray)

                ' Back on the slip, the new staff number brings up the name.
                Slip.Txt_Tantousya.Focus()
                Slip.Txt_Tantousya.Text = "7"
                Slip.Txt_Search01.Focus()
                Application.DoEvents()
                Assert.Equal("鈴木一郎", Slip.Txt_TantousyaName.Text)
            Finally
                ' Runs even when an assertion fails, so no shown slip is left behind.
                Slip.Close()
                Slip.Dispose()
                ' The payment slip keeps the staff form it opened and does not dispose it on close;
                ' a shown form left to Mono's finalizer stalls the test run's end.
                If Staff IsNot Nothing Then Staff.Dispose()
            End Try
        End Using
    End Sub
    ' 担当者台帳: №の欄は他の台帳の№と同じく数字だけを受け付ける
    <Fact>
    Public Sub TheNumberBoxRefusesLetters()
        NewDataFolder()
        Using Frm = OpenForm()
            Frm.Btn_New.PerformClick()
            Frm.Txt_No.Focus()
            For Each C As Char In "A5"
                Dim Args As New KeyPressEventArgs(C)
                ' OnKeyPress is protected, so it is invoked through reflection to raise KeyPress
                ' on the box as a typed key would. Handled set to True means the box discards the
                ' character.
                GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Frm.Txt_No, New Object() {Args})
                ' "A" must be discarded and "5" accepted.
                Assert.Equal(C = "A"c, Args.Handled)
            Next
        End Using
    End Sub

End Class
