Imports System.IO
Imports System.Reflection
Imports Xunit
Imports Menu
Imports Nyukin_DeIn

''' <summary>
''' Payment slips (020 SFrm_NyukinMain), the customer master (SFrm_CustomerMain, 007's form) and
''' the delivery-address master (SFrm_ReceiveMain, 005's form) through the real forms, on a data
''' folder registered the way the ledger program registers one. Message boxes are answered by
''' DialogDriver (MenuTests.vb).
''' </summary>
<Collection("WinForms")>
Public Class NyukinTests

    ''' <summary>
    ''' Each test gets its own copy: the folder NewData created, and the record numbers that
    ''' Write_DataFile gave the two customers. Later steps use those numbers to read a customer back
    ''' with Read_DataFile and as the link number of billing closes.
    ''' </summary>
    Private Class TestData
        Public Folder As String
        Public Customer1 As Long
        Public Customer2 As Long
    End Class

    ''' <summary>
    ''' The record number is passed in as 0, and whatever value LngNo holds after the call is
    ''' returned. NewData keeps that value for the customers and drops it for the payment kinds. A
    ''' failed write fails the test here, so a broken data folder does not surface later as a
    ''' puzzling form assertion.
    ''' </summary>
    Private Shared Function WriteRecord(ByVal Obj As Object, ByVal Table As NSDSystemTable.TableNo) As Long
        Dim LngNo As Long = 0
        Assert.True(ClsPub_DataFile.Write_DataFile(Obj, 0, ClsPub_Table.IntPub_TableFileNo(Table), LngNo))
        Return LngNo
    End Function

    ''' <summary>
    ''' Registers a new data folder (program settings, data files, data version, as the ledger
    ''' program does) holding two customers, a staff member and two payment kinds.
    ''' </summary>
    Private Shared Function NewData() As TestData
        ' Each call makes a fresh folder with its own GUID name, so slip counts and record numbers
        ' always start from an empty file set. For example, the first customer written is the one
        ' whose record number the tests read back.
        Dim Data As New TestData
        Data.Folder = Path.Combine(Path.GetTempPath(), "nyukin_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Data.Folder)

        ' This runs before any form or settings work. The icon list and slip pictures are then
        ' already beside the runner, and ClsPub_PgImage has been rebuilt from them.
        Call PutProgramFilesNextToRunner()

        ' The settings file is the system's, as the programs' start names it.
        Call SetSystemLProgramName(CstClsStr_SystemName)
        ' The program name is set before System_Initialize, in the same order the programs use at
        ' start. This way the settings file both calls use is the system's own.
        Call System_Initialize(CstClsStr_SystemName, CstClsStr_SystemOldName, True)
        ' Program info is rebuilt from its defaults, so nothing set by an earlier test (text size,
        ' colours, number length) carries over. Only the three folders are then pointed into this
        ' test's folder, with ClientData and PrinterInfo as its subfolders.
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        Call SetDefaultPgInfo(ClsPub_PgInfo)
        ClsPub_PgInfo.Str_SystemDataFolder = Data.Folder
        ClsPub_PgInfo.Str_SystemClientDataFolder = Path.Combine(Data.Folder, "ClientData")
        ClsPub_PgInfo.Str_SystemPrinterInfoFolder = Path.Combine(Data.Folder, "PrinterInfo")
        ' The table descriptions are rebuilt, and ClsPub_SystemTableWrite is cleared to Nothing.
        ' By the time a form has opened, it is filled again:
        ' SlipWithoutCustomerOrWithLetterInAmountIsRefused reaches into it right after OpenForm.
        ClsPub_Table = New NSDSystemTable
        ClsPub_SystemTableWrite = Nothing
        Using ClsInit As New Cls_Main_Init
            ' Sets up the data files in the new folder and its ClientData folder for a program
            ' that writes data. If this fails, the test stops here. The Using block disposes the
            ' initializer as soon as the files are in place.
            Assert.True(ClsInit.InitDataFileInfo(Data.Folder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite))
        End Using
        Dim Mng As New NSDDataFile.NSD_DATA_ManagementRecodeInfo
        ' This is a read-modify-write of the management record. The fields written by
        ' InitDataFileInfo are kept, and only the major data version is replaced with the one the
        ' programs carry.
        ClsPub_DataFile.ReadWrite_ManagementRecode(NSDDataFile.NSD_FILE_READ_WRITE.FILE_READ, Mng)
        Mng.Int64_Version_Major = IntPub64_DataVersion_Major
        ClsPub_DataFile.ReadWrite_ManagementRecode(NSDDataFile.NSD_FILE_READ_WRITE.FILE_WRITE, Mng)
        ' The settings file now names this test's folder. OpenForm writes it again just before
        ' each start, because other writers share the file.
        Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, False)
        ' Payment slips numbered by number only, from 1 (the ledger program's slip-number setting).
        Call WriteDenpyouNoInfo(New NSDSystemTable.CYRIBEXDenpyouNo_Info With {.Int_DenpyoNoStyle = NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_NO},
                                NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin)

        ' The customer numbers typed into the forms ("000001", "000002") are these Str_No values.
        ' The names are what Txt_N_Name and Txt_RName are expected to show once a number is
        ' entered or called up.
        Dim C1 As New NSDSystemTable.NSDTbl_CustomerCommonInfo
        C1.Str_No = "000001" : C1.Str_Name = "第一商店" : C1.Str_RName = "第一商店" : C1.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        Data.Customer1 = WriteRecord(C1, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
        Dim C2 As New NSDSystemTable.NSDTbl_CustomerCommonInfo
        C2.Str_No = "000002" : C2.Str_Name = "第二商会" : C2.Str_RName = "第二商会" : C2.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        Data.Customer2 = WriteRecord(C2, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
        ' These are two payment kinds, "001" and "002". A detail line typed with one of these
        ' codes shows the kind's name in its KBnText box. Their record numbers are not needed, so
        ' WriteRecord's return value is discarded.
        For Each Kind As String() In New String()() {New String() {"001", "現金"}, New String() {"002", "振込"}}
            Dim K As New NSDSystemTable.CYRIBEXTbl_NyuukinStyle
            K.Str_No = Kind(0) : K.Str_Name = Kind(1) : K.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
            WriteRecord(K, NSDSystemTable.TableNo.Tbl_NyuukinStyle)
        Next
        Return Data
    End Function

    ''' <summary>Shows a program's main form as the menu starts it, registered (the test's own state).</summary>
    Private Shared Function OpenForm(Of T As {Form, New})(ByVal Data As TestData) As T
        ' The settings file that names the data folder is the whole system's (every program and
        ' every other test writes it), so it is written just before the start, and the start is
        ' tried again when another writer got in between.
        For IntTry As Integer = 1 To 5
            ' The folders are set again on every try, not only once. A previous try's form start
            ' may have reloaded ClsPub_PgInfo from a settings file that another writer had
            ' changed.
            ClsPub_PgInfo.Str_SystemDataFolder = Data.Folder
            ClsPub_PgInfo.Str_SystemClientDataFolder = Path.Combine(Data.Folder, "ClientData")
            ClsPub_PgInfo.Str_SystemPrinterInfoFolder = Path.Combine(Data.Folder, "PrinterInfo")
            Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, False)
            ' These two globals are set on every try, right before the form is built, so each
            ' start sees the state the summary calls registered.
            BlnPub_SampleProgram = True
            ClsPub_PG_RUN_INFO.Int32_Priority01 = 2
            Dim Frm As New T
            ' Show followed by DoEvents lets the form's load work run. A form that closes itself
            ' while starting fails here with the given message, and is not handed back half set
            ' up.
            Frm.Show()
            Application.DoEvents()
            Assert.True(Frm.Visible, "the form closed at start")
            ' The start counts as good when the data folder the form loaded is still this test's.
            ' If another writer got in between, the form is disposed and the settings are written
            ' again. On the fifth try the Assert.Equal fails and shows both folders.
            If Data.Folder = ClsPub_PgInfo.Str_SystemDataFolder OrElse IntTry = 5 Then
                Assert.Equal(Data.Folder, ClsPub_PgInfo.Str_SystemDataFolder)
                Return Frm
            End If
            ' The driver answers Yes to any question asked while the form is disposed. Without it,
            ' a closing question would sit in its modal loop and the test would hang.
            Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
                Frm.Dispose()
            End Using
        Next
        ' This is never reached: the fifth try either returns the form or fails its assertion.
        Return Nothing
    End Function

    Private Shared Function Field(Of T)(ByVal Obj As Object, ByVal StrVal_Name As String) As T
        ' Reads a field of the object's runtime type by name, public or not. GetField does not
        ' search a base class's private fields, and a wrong name makes GetField return Nothing, so
        ' GetValue then throws a NullReferenceException.
        Return CType(Obj.GetType().GetField(StrVal_Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Obj), T)
    End Function

    ''' <summary>Types into a box as a user does: focus, text, then focus leaves (the form's LostFocus work runs).</summary>
    Private Shared Sub TypeInto(ByVal Box As TextBox, ByVal StrText As String)
        Box.Focus()
        ' The wait lets the box's focus-gained work finish before the text changes. CanFocus ends
        ' the wait for a box that cannot take focus, such as one on a hidden tab, so that case
        ' does not cost the full 30 seconds.
        WaitUntil(Function() Box.Focused OrElse Not Box.CanFocus)
        ' The box's leave work (LostFocus) does not run here. It runs only when the next TypeInto,
        ' or another Focus, moves focus away. For that reason callers end with one more TypeInto
        ' on a box already filled.
        Box.Text = StrText
        Application.DoEvents()
    End Sub

    Private Shared Sub CallPrivate(ByVal Obj As Object, ByVal StrVal_Name As String, ParamArray ObjArgs() As Object)
        ' Finds private instance methods only, such as event handlers, and calls them with the
        ' given arguments, so the handlers run without real input events. An exception in the
        ' handler arrives wrapped in a TargetInvocationException.
        Obj.GetType().GetMethod(StrVal_Name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Obj, ObjArgs)
    End Sub

    ''' <summary>Presses a key on the form (its KeyDown work, e.g. the function keys).</summary>
    Private Shared Sub PressKey(ByVal Frm As Form, ByVal IntKey As Keys)
        ' The handler is looked up as the form's type name followed by _KeyDown. If there is none,
        ' the name SFrm_Main_KeyDown is used instead. The form itself is passed as the sender, and
        ' the key comes from the loaded function-key settings.
        Dim StrName As String = Frm.GetType().Name & "_KeyDown"
        If Frm.GetType().GetMethod(StrName, BindingFlags.Instance Or BindingFlags.NonPublic) Is Nothing Then StrName = "SFrm_Main_KeyDown"
        CallPrivate(Frm, StrName, Frm, New KeyEventArgs(IntKey))
        Application.DoEvents()
    End Sub

    Private Shared ReadOnly Property FKey As ClsSystemMain.NSDPgSystemKeyInfo
        Get
            ' The value is read again on every use, so it follows the ClsPub_PgInfo that the
            ' latest NewData built rather than one captured earlier.
            Return ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo
        End Get
    End Property

    Private Shared Function Line(ByVal Frm As SFrm_NyukinMain, ByVal IntRow As Integer, ByVal IntCol As GalvoDex.NSDInputLine.NSDTextIndex) As TextBox
        ' Cls_InputMeisai holds the slip's detail lines. The row number is 0-based, and the column
        ' picks one of the line's text boxes. A row past the end of the array throws.
        Return Field(Of GalvoDex.NSDInputLine())(Frm, "Cls_InputMeisai")(IntRow).Ctrl_Txt(IntCol)
    End Function

    ''' <summary>Fills a slip: date, customer, memo and detail lines (kind, amount, bill date, memo).</summary>
    Friend Shared Sub FillSlip(ByVal Frm As SFrm_NyukinMain, ByVal StrCustomer As String, ByVal StrMemo As String, ByVal ParamArray Lines()() As String)
        ' Each row in Lines holds four strings: kind code, amount, bill date and line memo. An
        ' empty string is typed as an empty box. The date is always 2024/05/10, which the
        ' billing-close tests compare against their close days.
        TypeInto(Frm.Txt_NyukinDay, "2024/05/10")
        TypeInto(Frm.Txt_NCustomer, StrCustomer)
        TypeInto(Frm.Txt_Memo, StrMemo)
        For IntRow As Integer = 0 To Lines.Length - 1
            TypeInto(Line(Frm, IntRow, GalvoDex.NSDInputLine.NSDTextIndex.KBn), Lines(IntRow)(0))
            TypeInto(Line(Frm, IntRow, GalvoDex.NSDInputLine.NSDTextIndex.Kin), Lines(IntRow)(1))
            TypeInto(Line(Frm, IntRow, GalvoDex.NSDInputLine.NSDTextIndex.TegataDay), Lines(IntRow)(2))
            TypeInto(Line(Frm, IntRow, GalvoDex.NSDInputLine.NSDTextIndex.MeisaiMemo), Lines(IntRow)(3))
        Next
        ' The memo is typed again so that focus leaves the last line's memo box and that box's
        ' leave work runs. Only after this are totals such as Txt_H_TotalMoney up to date.
        TypeInto(Frm.Txt_Memo, StrMemo)
    End Sub

    ''' <summary>Payment slips in the data folder.</summary>
    Private Shared Function SlipCount() As Long
        ' Counts records in the payment-slip file, with USE_UNKNOWN as the use kind. After a slip
        ' is deleted through the form this drops, for example from 2 to 1.
        Return ClsPub_DataFile.GetDataCount(ClsPub_DataFile.GetFileInfo(CInt(NSDSystemTable.TableNo.Tbl_NyukinDenpyou)), NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN)
    End Function

    Friend Shared Function Save(ByVal Frm As SFrm_NyukinMain) As List(Of String)
        ' Every question the write key raises is answered Yes. The messages are returned in the
        ' order they were shown, and the last one is the outcome, such as "登録しました。" followed by
        ' the slip number. The list is still filled after the driver is disposed.
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
            PressKey(Frm, FKey.Int_Key_Write)
            Return Driver.Messages
        End Using
    End Function

    ' 入金伝票: 得意先・明細2行(区分・金額・手形期日・備考)を入力して登録し、送りと検索キーで呼び出す
    <Fact>
    Public Sub PaymentSlipIsSavedBrowsedAndSearched()
        ' One slip with two lines: 1000 + 2500 gives a total of "3,500". The slip number
        ' "00000001" follows from the numbering setting that NewData wrote (number only, starting
        ' at 1), shown here at eight digits.
        Dim Data = NewData()
        Using Frm = OpenForm(Of SFrm_NyukinMain)(Data)
            FillSlip(Frm, "000001", "五月分", New String() {"001", "1000", "2024/06/30", "手形"}, New String() {"002", "2500", "", "振込分"})
            Assert.Equal("第一商店", Frm.Txt_N_Name.Text)
            Assert.Equal("現金", Line(Frm, 0, GalvoDex.NSDInputLine.NSDTextIndex.KBnText).Text)
            Assert.Equal("3,500", Frm.Txt_H_TotalMoney.Text)
            Dim Msgs = Save(Frm)
            Assert.Equal("登録しました。", Msgs.Last.Split(ControlChars.Lf)(0).Trim)
            Assert.Contains("伝票№：00000001", Msgs.Last)
            Assert.Equal(1L, SlipCount())

            ' A second slip for the other customer.
            PressKey(Frm, FKey.Int_Key_NEWData)
            FillSlip(Frm, "000002", "六月分", New String() {"002", "700", "", ""})
            Save(Frm)
            Assert.Equal(2L, SlipCount())

            ' Browse: first slip, then the next (from a new slip, which counts the slips again).
            PressKey(Frm, FKey.Int_Key_NEWData)
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            Assert.Equal("00000001", Frm.Txt_JisyaDenpyouNo.Text)
            Assert.Equal("000001", Frm.Txt_NCustomer.Text)
            Assert.Equal("第一商店", Frm.Txt_N_Name.Text)
            Assert.Equal("五月分", Frm.Txt_Memo.Text)
            Assert.Equal("2,500", Line(Frm, 1, GalvoDex.NSDInputLine.NSDTextIndex.Kin).Text)
            Assert.Equal("振込", Line(Frm, 1, GalvoDex.NSDInputLine.NSDTextIndex.KBnText).Text)
            Assert.Equal("手形", Line(Frm, 0, GalvoDex.NSDInputLine.NSDTextIndex.MeisaiMemo).Text)
            Assert.Equal("編集", Frm.Lbl_EditKind.Text)
            Frm.Btn_NextData.PerformClick()
            Application.DoEvents()
            Assert.Equal("00000002", Frm.Txt_JisyaDenpyouNo.Text)
            Assert.Equal("六月分", Frm.Txt_Memo.Text)

            ' Search key: the slip number.
            Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
                PressKey(Frm, FKey.Int_Key_NEWData)
            End Using
            Assert.Equal("伝票№", Frm.Cmb_SearchKeyName.Text)
            Frm.Txt_Search01.Focus()
            ' "1" is typed without padding and still calls up slip "00000001". The Return key goes
            ' straight to the search box's KeyDown handler, with the box as the sender.
            Frm.Txt_Search01.Text = "1"
            CallPrivate(Frm, "Txt_SearchTextBox_KeyDown", Frm.Txt_Search01, New KeyEventArgs(Keys.Return))
            Application.DoEvents()
            Assert.Equal("00000001", Frm.Txt_JisyaDenpyouNo.Text)
            Assert.Equal("五月分", Frm.Txt_Memo.Text)
        End Using
    End Sub

    ' 送りで各伝票が自分の明細と合計を出し、呼び出した伝票を直して登録でき、その後の新規伝票も登録できる
    <Fact>
    Public Sub CalledUpSlipShowsItsOwnLinesAndIsEditedAndSaved()
        Dim Data = NewData()
        Using Frm = OpenForm(Of SFrm_NyukinMain)(Data)
            ' Three lines total 6000, and the second slip's two lines total 1200. Calling up slip
            ' 2 after slip 1 checks that slip 1's third amount does not linger in row 2.
            FillSlip(Frm, "000001", "一", New String() {"001", "1000", "", ""}, New String() {"001", "2000", "", ""}, New String() {"002", "3000", "", ""})
            Save(Frm)
            PressKey(Frm, FKey.Int_Key_NEWData)
            FillSlip(Frm, "000002", "二", New String() {"001", "500", "", ""}, New String() {"002", "700", "", ""})
            Save(Frm)
            PressKey(Frm, FKey.Int_Key_NEWData)
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            Assert.Equal("6,000", Frm.Txt_H_TotalMoney.Text)
            Frm.Btn_NextData.PerformClick()
            Application.DoEvents()
            Assert.Equal("二", Frm.Txt_Memo.Text)
            Assert.Equal("", Line(Frm, 2, GalvoDex.NSDInputLine.NSDTextIndex.Kin).Text)
            Assert.Equal("1,200", Frm.Txt_H_TotalMoney.Text)

            ' Changing row 1 from 700 to 800 gives 500 + 800 = "1,300". The slip count stays at 2,
            ' so the save replaced the called-up slip rather than adding one.
            TypeInto(Frm.Txt_Memo, "二改")
            TypeInto(Line(Frm, 1, GalvoDex.NSDInputLine.NSDTextIndex.Kin), "800")
            Assert.Equal("登録しました。", Save(Frm).Last.Split(ControlChars.Lf)(0).Trim)
            Assert.Equal(2L, SlipCount())
            PressKey(Frm, FKey.Int_Key_NEWData)
            Frm.Btn_LastData.PerformClick()
            Application.DoEvents()
            Assert.Equal("二改", Frm.Txt_Memo.Text)
            Assert.Equal("1,300", Frm.Txt_H_TotalMoney.Text)

            ' New is pressed on an edited slip, so the question is answered Yes. The slip saved
            ' afterwards is a third record, not a change to slip 2.
            Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
                PressKey(Frm, FKey.Int_Key_NEWData)
            End Using
            FillSlip(Frm, "000001", "三", New String() {"001", "900", "", ""})
            Assert.Equal("登録しました。", Save(Frm).Last.Split(ControlChars.Lf)(0).Trim)
            Assert.Equal(3L, SlipCount())
        End Using
    End Sub

    ' 明細の間に空き行が2行あっても、登録で行が詰められて両方の行が残る
    <Fact>
    Public Sub LineAfterTwoEmptyLinesMovesUpAndIsSaved()
        Dim Data = NewData()
        Using Frm = OpenForm(Of SFrm_NyukinMain)(Data)
            ' Row 3 is filled before FillSlip fills row 0, which leaves rows 1 and 2 empty. After
            ' saving, the line shows up again in row 1, and the total is 1000 + 2000 = "3,000".
            TypeInto(Line(Frm, 3, GalvoDex.NSDInputLine.NSDTextIndex.KBn), "002")
            TypeInto(Line(Frm, 3, GalvoDex.NSDInputLine.NSDTextIndex.Kin), "2000")
            FillSlip(Frm, "000001", "一", New String() {"001", "1000", "", ""})
            Assert.Equal("登録しました。", Save(Frm).Last.Split(ControlChars.Lf)(0).Trim)
            PressKey(Frm, FKey.Int_Key_NEWData)
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            Assert.Equal("2,000", Line(Frm, 1, GalvoDex.NSDInputLine.NSDTextIndex.Kin).Text)
            Assert.Equal("3,000", Frm.Txt_H_TotalMoney.Text)
        End Using
    End Sub

    ' 入金先の検索は得意先№で探し(レコード番号ではない、無い№は見つからない)、呼び出した伝票の検索欄にも№を出す
    <Fact>
    Public Sub PayerSearchFindsTheCustomerNumber()
        Dim Data = NewData()
        ' This is written after the two customers from NewData, so its record number is 3 while
        ' its customer number is "000005". A search that wrongly used record numbers would
        ' therefore find it for "000003".
        Dim C3 As New NSDSystemTable.NSDTbl_CustomerCommonInfo
        C3.Str_No = "000005" : C3.Str_Name = "第五物産" : C3.Str_RName = "第五物産" : C3.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        WriteRecord(C3, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
        Using Frm = OpenForm(Of SFrm_NyukinMain)(Data)
            FillSlip(Frm, "000001", "一", New String() {"001", "1000", "", ""})
            Save(Frm)
            PressKey(Frm, FKey.Int_Key_NEWData)
            FillSlip(Frm, "000005", "五", New String() {"001", "500", "", ""})
            Save(Frm)
            PressKey(Frm, FKey.Int_Key_NEWData)
            ' The search key is picked by its exact text in the list, so its position in the list
            ' does not matter.
            Frm.Cmb_SearchKeyName.SelectedIndex = Frm.Cmb_SearchKeyName.FindStringExact("入金先")
            Application.DoEvents()
            Frm.Txt_Search01.Focus()
            ' A № that no customer has finds nothing (record 3 is 000005's).
            Frm.Txt_Search01.Text = "000003"
            ' "000003" belongs to no customer. Exactly one not-found message is expected, and the
            ' new slip stays empty, with no memo taken from any saved slip.
            Using Driver As New DialogDriver
                CallPrivate(Frm, "Txt_SearchTextBox_KeyDown", Frm.Txt_Search01, New KeyEventArgs(Keys.Return))
                Application.DoEvents()
                Assert.Equal({"検索データが見つかりません。"}, Driver.Messages.ToArray)
            End Using
            Assert.Equal("", Frm.Txt_Memo.Text)
            Frm.Txt_Search01.Text = "000005"
            CallPrivate(Frm, "Txt_SearchTextBox_KeyDown", Frm.Txt_Search01, New KeyEventArgs(Keys.Return))
            Application.DoEvents()
            Assert.Equal("五", Frm.Txt_Memo.Text)
            ' After the call-up, the search box still shows the customer number "000005", not the
            ' record number 3.
            Assert.Equal("000005", Frm.Txt_Search01.Text)
        End Using
    End Sub

    ''' <summary>Presses a character key in a box (its KeyPress work); True when the box refused it.</summary>
    Private Shared Function KeyRefused(ByVal Box As TextBox, ByVal ChrKey As Char) As Boolean
        Box.Focus()
        Dim Args As New KeyPressEventArgs(ChrKey)
        ' The protected OnKeyPress is called directly, which raises the box's KeyPress handlers
        ' with a fresh argument. A handler that sets Handled to True has refused the key. The
        ' character is never put into the box.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Box, New Object() {Args})
        Return Args.Handled
    End Function

    ' 入金先の無い伝票は(台帳の項目設定で入金先が必須の時)メッセージで止まり、金額の欄は文字を受け付けない
    <Fact>
    Public Sub SlipWithoutCustomerOrWithLetterInAmountIsRefused()
        Dim Data = NewData()
        Using Frm = OpenForm(Of SFrm_NyukinMain)(Data)
            ' The ledger's item setting: the payer (入金先, header item 3) must be entered.
            ClsPub_SystemTableWrite.TableInfo(NSDSystemTable.TableNo.Tbl_NyukinDenpyou, 0).Items(3).Int_NecessaryInput = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_ON
            FillSlip(Frm, "", "メモ", New String() {"001", "1000", "", ""})
            Dim Msgs = Save(Frm)
            Assert.Equal({"「入金先」を入力してください。"}, Msgs.ToArray)
            Assert.Equal(0L, SlipCount())
            Dim Amount As TextBox = Line(Frm, 0, GalvoDex.NSDInputLine.NSDTextIndex.Kin)
            ' The amount box refuses a letter and accepts a digit.
            Assert.True(KeyRefused(Amount, "a"c))
            Assert.False(KeyRefused(Amount, "5"c))
        End Using
    End Sub

    ''' <summary>The slip form's own input box (the wrapper its key handlers receive) behind a header text box.</summary>
    Private Shared Function HeaderBox(ByVal Frm As SFrm_NyukinMain, ByVal Box As TextBox) As SyneLin.NSDTextBox
        ' Cls_NowDenpyouKind holds the current slip kind's input wrappers. Empty entries in its
        ' text-box array are skipped. First throws if no wrapper holds the given TextBox.
        Dim Kind = Field(Of NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)(Frm, "Cls_NowDenpyouKind")
        Return Kind.Cls_TextBox.First(Function(t) t IsNot Nothing AndAlso t.SetTextBox Is Box)
    End Function

    ' 新規(ファンクションキーとボタン)、伝票の削除、伝票種類と検索キーの切替
    <Fact>
    Public Sub NewSlipDeleteSlipAndKindAndSearchKeyChange()
        Dim Data = NewData()
        Using Frm = OpenForm(Of SFrm_NyukinMain)(Data)
            FillSlip(Frm, "000001", "五月分", New String() {"001", "1000", "", ""})
            Save(Frm)
            PressKey(Frm, FKey.Int_Key_NEWData)
            FillSlip(Frm, "000002", "六月分", New String() {"002", "700", "", ""})
            Save(Frm)
            Assert.Equal(2L, SlipCount())

            ' New by the function key clears the slip.
            PressKey(Frm, FKey.Int_Key_NEWData)
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            Assert.Equal("編集", Frm.Lbl_EditKind.Text)
            Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
                PressKey(Frm, FKey.Int_Key_NEWData)
            End Using
            Assert.Equal("新規", Frm.Lbl_EditKind.Text)
            Assert.Equal("", Frm.Txt_NCustomer.Text)
            Assert.Equal("", Line(Frm, 0, GalvoDex.NSDInputLine.NSDTextIndex.Kin).Text)
            ' ... and by the button.
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            Assert.Equal("000001", Frm.Txt_NCustomer.Text)
            Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
                ' The button's click handler is called directly with the button as the sender.
                ' Clearing through the button has to give the same new state as the function key.
                CallPrivate(Frm, "Btn_New_Click", Frm.Btn_New, EventArgs.Empty)
                Application.DoEvents()
            End Using
            Assert.Equal("新規", Frm.Lbl_EditKind.Text)
            Assert.Equal("", Frm.Txt_Memo.Text)

            ' Delete: the first slip, called up, with the delete key in the payer box.
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            ' The delete key is handled by the form's PreviewKeyDown work. That handler receives
            ' the NSDTextBox wrapper as its sender, not the TextBox, which is why HeaderBox looks
            ' the wrapper up first.
            Dim Customer As SyneLin.NSDTextBox = HeaderBox(Frm, Frm.Txt_NCustomer)
            Customer.SetTextBox.Focus()
            Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
                ' The driver answers Yes to the delete confirmation, and the last message has to
                ' be the one confirming the delete. Afterwards only one slip is left, and the form
                ' is back in new mode.
                CallPrivate(Frm, "TextBox_PreviewKeyDown", Customer, New PreviewKeyDownEventArgs(FKey.Int_Key_Delete))
                Application.DoEvents()
                Assert.Equal("伝票を削除しました。", Driver.Messages.Last)
            End Using
            Assert.Equal(1L, SlipCount())
            Assert.Equal("新規", Frm.Lbl_EditKind.Text)

            ' Slip kind and search key.
            Frm.Cmb_DenpyouKind.SelectedIndex = 0
            Application.DoEvents()
            Assert.Equal("入金伝票", Frm.Cmb_DenpyouKind.Text)
            Frm.Cmb_SearchKeyName.SelectedIndex = Frm.Cmb_SearchKeyName.FindStringExact("入金先")
            Application.DoEvents()
            Frm.Txt_Search01.Focus()
            Frm.Txt_Search01.Text = "000002"
            CallPrivate(Frm, "Txt_SearchTextBox_KeyDown", Frm.Txt_Search01, New KeyEventArgs(Keys.Return))
            Application.DoEvents()
            Assert.Equal("00000002", Frm.Txt_JisyaDenpyouNo.Text)
            Assert.Equal("六月分", Frm.Txt_Memo.Text)
        End Using
    End Sub

    ' 呼び出して直した伝票で新規(F2)を押すと確かめ、「いいえ」なら伝票と直した金額が残る
    <Fact>
    Public Sub NewOnAChangedCalledUpSlipAsksFirst()
        Dim Data = NewData()
        Using Frm = OpenForm(Of SFrm_NyukinMain)(Data)
            FillSlip(Frm, "000001", "五月分", New String() {"001", "1000", "", ""})
            Save(Frm)
            PressKey(Frm, FKey.Int_Key_NEWData)
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            ' Slip 1 is changed from 1000 to 1800. New then has to ask with exactly this two-line
            ' question. Answering No keeps edit mode and the typed amount, shown as "1,800".
            TypeInto(Line(Frm, 0, GalvoDex.NSDInputLine.NSDTextIndex.Kin), "1800")
            Using Driver As New DialogDriver With {.Answer = DialogResult.No}
                PressKey(Frm, FKey.Int_Key_NEWData)
                Assert.Equal({"新規入力状態に戻します。" & vbCrLf & "よろしいですか？"}, Driver.Messages.ToArray)
            End Using
            Assert.Equal("編集", Frm.Lbl_EditKind.Text)
            Assert.Equal("1,800", Line(Frm, 0, GalvoDex.NSDInputLine.NSDTextIndex.Kin).Text)
        End Using
    End Sub

    ' 保存された起動時の伝票種類が一覧に無いと、開始の失敗を知らせて閉じる(半端な画面で開かない)
    <Fact>
    Public Sub StartWithAStoredSlipKindNotInTheListSaysSoAndCloses()
        ' Only the settings matter here, so NewData's return value is dropped. A start slip kind
        ' of 99 is stored, which is not in the form's list.
        Call NewData()
        Dim Info = ClsPub_PgInfo
        Info.Cls_SystemInfo.Cls_SystemCliantInfo.Int_StartDenpyouKind = 99
        Call WriteProgramIni(Info, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, False)
        BlnPub_SampleProgram = True
        ClsPub_PG_RUN_INFO.Int32_Priority01 = 2
        Try
            ' The form is built directly rather than through OpenForm, because OpenForm asserts
            ' that the form stayed visible. The start must show exactly one message and then
            ' close.
            Using Driver As New DialogDriver, Frm As New SFrm_NyukinMain
                Frm.Show()
                Application.DoEvents()
                Assert.Single(Driver.Messages)
                Assert.False(Frm.Visible, "the half set-up form stayed open")
            End Using
        Finally
            ' The start slip kind is kept in the settings every later start reads.
            Info.Cls_SystemInfo.Cls_SystemCliantInfo.Int_StartDenpyouKind = 0
            ' Info holds the program info that NewData built. Writing the stored start kind back
            ' as 0 keeps later starts from reading the 99.
            Call WriteProgramIni(Info, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, False)
        End Try
    End Sub

    ' 得意先の債権(前回請求)を表示し、請求〆が2回以上済んだ日付の伝票は登録できない
    <Fact>
    Public Sub ReceivablesShowAndClosedPeriodSlipIsLocked()
        Dim Data = NewData()
        ' Two billing closings (as the billing program writes them: link = the customer's record number) after the slip date.
        For Each StrEnd As String In New String() {"2024/05/15", "2024/05/31"}
            Dim S As New NSDSystemTable.CYRIBEXTbl_Saiken
            S.Str_Seikyu_LinkNo = Data.Customer1.ToString : S.Date_Seikyu_EndDay = CDate(StrEnd) : S.Int_SeikyuMoney = 12345 : S.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
            WriteRecord(S, NSDSystemTable.TableNo.Tbl_Saiken)
        Next
        Using Frm = OpenForm(Of SFrm_NyukinMain)(Data)
            FillSlip(Frm, "000001", "五月分", New String() {"001", "1000", "", ""})
            ' The last close day and its amount, "12,345", are shown. With two closes after the
            ' slip date, BlnCls_EditLock is set and the write menu item is disabled, so the slip
            ' cannot be saved.
            Assert.Equal("2024/05/31", Frm.Lbl_Saiken01_Kin.Text)
            Assert.Equal("12,345", Frm.Lbl_Saiken02_Kin.Text)
            Assert.True(Field(Of Boolean)(Frm, "BlnCls_EditLock"))
            Assert.False(Field(Of ToolStripMenuItem)(Frm, "_TSMI_Write").Enabled)
        End Using
    End Sub

    ' 得意先ごとに最後の請求〆(日付と請求額)を出し、後から発行した前の〆があっても伝票は最後の〆から判定する
    <Fact>
    Public Sub LastCloseIsShownAndFlagsTheSlip()
        ' Customer 1's last close is 2024/05/31 (330). Only that close comes after the slip date,
        ' so the slip is flagged as currently being billed. Customer 2's closes are written out of
        ' date order, yet 2024/05/31 (700) is still shown as the last close.
        CheckLastClose(New Object()() {New Object() {1, "2024/03/31", 528}, New Object() {1, "2024/04/30", 400}, New Object() {1, "2024/05/31", 330},
                                       New Object() {2, "2024/05/31", 700}, New Object() {2, "2024/04/30", 600}},
                       New String()() {New String() {"2024/05/31", "330", "入力中の入金処理日は現在請求中です。"},
                                       New String() {"2024/05/31", "700", "入力中の入金処理日は現在請求中です。"}})
    End Sub

    ' 年をまたぐ請求〆: 翌年の〆を先に、前年の〆を後から発行しても、最後の〆と伝票の判定は日付の順
    <Fact>
    Public Sub CloseOfTheNextYearMadeFirstIsStillTheLast()
        ' The closes run across a year end. Customer 1's 2025/01/31 (900) is written before
        ' 2024/12/31, and both come after 2024/05/10, so the slip has two or more closes after it.
        ' Customer 2 has only 2025/01/31 after the slip date, so it is flagged as currently being
        ' billed.
        CheckLastClose(New Object()() {New Object() {1, "2025/01/31", 900}, New Object() {1, "2024/12/31", 800},
                                       New Object() {2, "2025/01/31", 700}, New Object() {2, "2024/04/30", 600}},
                       New String()() {New String() {"2025/01/31", "900", "入力中の入金処理日では請求〆が2回以上行われています。"},
                                       New String() {"2025/01/31", "700", "入力中の入金処理日は現在請求中です。"}})
    End Sub

    ''' <summary>
    ''' Writes billing closes {customer 1 or 2, close day, amount} in the order given, as the billing program does, then
    ''' enters a slip for each customer and checks {last close, its amount, the slip's flag message} shown for it.
    ''' </summary>
    Private Shared Sub CheckLastClose(ByVal Closes As Object()(), ByVal Expected As String()())
        Dim Data = NewData()
        For Each Close As Object() In Closes
            Dim S As New NSDSystemTable.CYRIBEXTbl_Saiken
            ' Close(0) chooses the customer, and the close is linked by that customer's record
            ' number, written as text. The amount is converted from the object given, such as 528.
            S.Str_Seikyu_LinkNo = If(CInt(Close(0)) = 1, Data.Customer1, Data.Customer2).ToString : S.Date_Seikyu_EndDay = CDate(Close(1)) : S.Int_SeikyuMoney = CLng(Close(2)) : S.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
            WriteRecord(S, NSDSystemTable.TableNo.Tbl_Saiken)
        Next
        Using Frm = OpenForm(Of SFrm_NyukinMain)(Data)
            For I As Integer = 0 To 1
                If I > 0 Then PressKey(Frm, FKey.Int_Key_NEWData)
                ' "00000" & 1 gives "000001" and "000002". The second customer's slip is entered
                ' only after New clears the first. StartsWith is used so the message may go on
                ' after the expected text.
                FillSlip(Frm, "00000" & (I + 1).ToString, "一", New String() {"001", "1000", "", ""})
                Assert.Equal(Expected(I)(0), Frm.Lbl_Saiken01_Kin.Text)
                Assert.Equal(Expected(I)(1), Frm.Lbl_Saiken02_Kin.Text)
                Assert.StartsWith(Expected(I)(2), Frm.Lbl_SaikenMsg.Text)
            Next
        End Using
    End Sub

    ''' <summary>The customer form's input box for a field of the common table (by its text box).</summary>
    Private Shared Function CustomerBox(ByVal Frm As SFrm_CustomerMain, ByVal StrName As String) As TextBox
        ' Cls_MainCtrlInfo is handled as an Object, and its members are reached late-bound. Table
        ' 0 is the common customer table. A box is matched by its TextBox's Name, and Nothing is
        ' returned when no box matches.
        Dim Main As Object = Field(Of Object)(Frm, "Cls_MainCtrlInfo")
        For Each Box As Object In Main.Cls_OneTableInfo(0).Cls_TextBox
            If Box IsNot Nothing AndAlso Box.SetTextBox IsNot Nothing AndAlso Box.SetTextBox.Name = StrName Then Return Box.SetTextBox
        Next
        Return Nothing
    End Function

    Private Shared Function SaveForm(ByVal Frm As Form) As List(Of String)
        ' The same as Save, but for any form: questions are answered Yes and every message is
        ' returned in order.
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
            PressKey(Frm, FKey.Int_Key_Write)
            Return Driver.Messages
        End Using
    End Function

    ' 得意先台帳: 追加・登録(この版の書式タブ)、送り、検索、№変更
    <Fact>
    Public Sub CustomerIsAddedBrowsedSearchedAndRenumbered()
        Dim Data = NewData()
        Using Frm = OpenForm(Of SFrm_CustomerMain)(Data)
            Assert.Equal("新規", Frm.Lbl_EditKind.Text)
            Assert.Contains("統一伝票C様式", Frm.Tab_Customer.TabPages.Cast(Of TabPage).Select(Function(t) t.Text))
            ' The short name is typed a second time so focus leaves the memo box and its leave
            ' work runs before the save.
            TypeInto(CustomerBox(Frm, "Txt_No"), "000003")
            TypeInto(CustomerBox(Frm, "Txt_RName"), "第三商事")
            TypeInto(CustomerBox(Frm, "Txt_Memo"), "新しい取引先")
            TypeInto(CustomerBox(Frm, "Txt_RName"), "第三商事")
            Dim Msgs = SaveForm(Frm)
            Assert.Equal("登録しました。", Msgs.Last)
            ' The two customers from NewData plus the new one make 3.
            Assert.Equal(3L, ClsPub_DataFile.GetDataCount(ClsPub_DataFile.GetFileInfo(CInt(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)), NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN))
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            Assert.Equal("000001", CustomerBox(Frm, "Txt_No").Text)
            Assert.Equal("第一商店", CustomerBox(Frm, "Txt_RName").Text)
            Assert.Equal("編集", Frm.Lbl_EditKind.Text)

            ' Search by number.
            PressKey(Frm, FKey.Int_Key_NEWData)
            Frm.Txt_Search01.Focus()
            ' The default search key takes the customer number, and with an exact match no message
            ' is shown.
            Frm.Txt_Search01.Text = "000003"
            Using Driver As New DialogDriver With {.Answer = DialogResult.OK}
                CallPrivate(Frm, "Txt_SearchTextBox_KeyDown", Frm.Txt_Search01, New KeyEventArgs(Keys.Return))
                Application.DoEvents()
                Assert.Empty(Driver.Messages)
            End Using
            Assert.Equal("000003", CustomerBox(Frm, "Txt_No").Text)
            Assert.Equal("第三商事", CustomerBox(Frm, "Txt_RName").Text)
            Assert.Equal("新しい取引先", CustomerBox(Frm, "Txt_Memo").Text)

            ' Change the number of the first customer: a number in use is refused, a short one is padded.
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            ' Each row holds: number typed, expected message (Nothing means none), and the number
            ' shown afterwards. "000002" is already in use, so it is refused and "000001" stays.
            ' "9" is accepted and shown padded as "000009".
            For Each StrNo As String() In New String()() {New String() {"000002", "同一の番号のデータが存在します。", "000001"}, New String() {"9", Nothing, "000009"}}
                Using Driver As New DialogDriver With {.Answer = DialogResult.OK}
                    Driver.OnForm = Sub(F As Form)
                                        ' On the first tick the dialog is marked, filled in, and
                                        ' its OK button is posted with BeginInvoke so the click
                                        ' runs from the dialog's own loop. If the number was
                                        ' refused, a later tick finds the message recorded and
                                        ' closes the dialog, ending TSMI_ChangeNo's modal call.
                                        If TypeOf F Is Dialog_ChangeNo AndAlso F.Tag Is Nothing Then
                                            F.Tag = "done"
                                            CType(F, Dialog_ChangeNo).Txt_NewNo.Text = StrNo(0)
                                            F.BeginInvoke(New Action(Sub() CType(F, Dialog_ChangeNo).Btn_OK.PerformClick()))
                                        ElseIf TypeOf F Is Dialog_ChangeNo AndAlso Driver.Messages.Count > 0 Then
                                            F.Close()
                                        End If
                                    End Sub
                    Frm.TSMI_ChangeNo.PerformClick()
                    Application.DoEvents()
                    Assert.Equal(If(StrNo(1) Is Nothing, New String() {}, New String() {StrNo(1)}), Driver.Messages.ToArray)
                End Using
                Assert.Equal(StrNo(2), CustomerBox(Frm, "Txt_No").Text)
            Next
            Dim ObjC As Object = New NSDSystemTable.NSDTbl_CustomerCommonInfo
            ' Read back under Customer1's original record number, the number is now "000009", so
            ' renumbering changed the record in place.
            Assert.True(ClsPub_DataFile.Read_DataFile(ObjC, 0, ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo), Data.Customer1))
            Assert.Equal("000009", CType(ObjC, NSDSystemTable.NSDTbl_CustomerCommonInfo).Str_No)
        End Using
    End Sub

    ' 得意先台帳: 一覧で選んだ得意先は、先頭・最終ボタンを押し直しても先頭・最終の得意先を出す。
    ' 自動採番は9桁の番号にも1を足した番号を付ける。
    <Fact>
    Public Sub APickedCustomerListShowsItsFirstAndLastCustomerAndALongNumberIsCountedOn()
        Dim Data = NewData()
        Dim C3 As New NSDSystemTable.NSDTbl_CustomerCommonInfo
        ' The nine-digit number 100000001 is stored. The customer table's number length is set to
        ' 10 in memory only. OpenForm writes ClsPub_PgInfo to the settings file before the start,
        ' so the form reads the 10.
        C3.Str_No = "100000001" : C3.Str_Name = "第三商事" : C3.Str_RName = "第三商事" : C3.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        WriteRecord(C3, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
        ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo) = 10
        Try
            Using Frm = OpenForm(Of SFrm_CustomerMain)(Data)
                ' In new mode the offered number is read right after opening: 100000001 + 1 =
                ' 100000002, padded to ten digits as "0100000002".
                Dim StrNewNo As String = CustomerBox(Frm, "Txt_No").Text
                Dim Shown As New List(Of String)
                ' The list is opened and its choice made by TankaGoodsTests.PickAll. First, Last,
                ' then Last again must show the list's first and last customers. Because the
                ' driver's messages are appended, the three-name expectation also means no message
                ' appeared.
                Using Driver As New DialogDriver With {.Answer = DialogResult.OK, .OnForm = AddressOf TankaGoodsTests.PickAll}
                    Frm.Btn_HelpList.PerformClick()
                    Application.DoEvents()
                    For Each Btn As Button In {Frm.Btn_FirstData, Frm.Btn_LastData, Frm.Btn_LastData}
                        Btn.PerformClick()
                        Application.DoEvents()
                        Shown.Add(CustomerBox(Frm, "Txt_RName").Text)
                    Next
                    Shown.AddRange(Driver.Messages)
                End Using
                Assert.Equal({"第一商店", "第三商事", "第三商事"}, Shown.ToArray)
                Assert.Equal("0100000002", StrNewNo)
            End Using
        Finally
            ' This runs even when an assertion fails, so later tests read the default length and
            ' not 10.
            PutBackNumberLength(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
        End Try
    End Sub

    ''' <summary>
    ''' Puts a table's number length back to its default (5). The setting is the whole system's, so
    ''' the tests after one that changed it would read it too.
    ''' </summary>
    Private Shared Sub PutBackNumberLength(ByVal Table As NSDSystemTable.TableNo)
        ' Both the in-memory value and the settings file are set back. OpenForm writes
        ' ClsPub_PgInfo to the file on every start, so fixing only one of them would not be
        ' enough.
        ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(Table) = 5
        Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, False)
    End Sub

    ' 得意先台帳: 呼び出した得意先を編集して登録し、読み直す(空の欄は前の得意先の文字を残さない)
    <Fact>
    Public Sub CustomerIsCalledUpEditedAndSaved()
        Dim Data = NewData()
        Using Frm = OpenForm(Of SFrm_CustomerMain)(Data)
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            Assert.Equal("第一商店", CustomerBox(Frm, "Txt_RName").Text)
            ' The short name and, on the other tab, the memo are changed, and the write item must
            ' be enabled. Reading the record back shows both changes saved, while Str_Name keeps
            ' its old "第一商店".
            TypeInto(CustomerBox(Frm, "Txt_RName"), "第一商店本店")
            Frm.Tab_Customer.SelectedTab = Frm.TabOther
            TypeInto(CustomerBox(Frm, "Txt_Memo"), "月末締め")
            Assert.True(Frm.TSMI_Write.Enabled)
            Assert.Equal("登録しました。", SaveForm(Frm).Last)
            Dim ObjC As Object = New NSDSystemTable.NSDTbl_CustomerCommonInfo
            Assert.True(ClsPub_DataFile.Read_DataFile(ObjC, 0, ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo), Data.Customer1))
            Assert.Equal("第一商店本店", CType(ObjC, NSDSystemTable.NSDTbl_CustomerCommonInfo).Str_RName)
            Assert.Equal("月末締め", CType(ObjC, NSDSystemTable.NSDTbl_CustomerCommonInfo).Str_Memo)
            Assert.Equal("第一商店", CType(ObjC, NSDSystemTable.NSDTbl_CustomerCommonInfo).Str_Name)
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            ' Browsing on to the second customer must show an empty memo, not the first customer's
            ' "月末締め".
            Frm.Btn_NextData.PerformClick()
            Application.DoEvents()
            Assert.Equal("第二商会", CustomerBox(Frm, "Txt_RName").Text)
            Assert.Equal("", CustomerBox(Frm, "Txt_Memo").Text)
        End Using
    End Sub

    Private Shared Function TypeC(ByVal Frm As SFrm_CustomerMain, ByVal IntIndex As VelveNex.NSDC_TypeC.SyneLinIndex) As TextBox
        ' The TypeC control's text boxes are indexed by SyneLinIndex.
        Return Frm.NsdC_TypeC1.Ctrl_Txt(IntIndex)
    End Function

    ' 得意先台帳: この版の書式タブ(統一伝票C様式)、メモ(Dialog_Memo)、グループ(Dialog_GroupInfo で選ぶ・№を打つ)を
    ' 付けて登録し読み直す。この版はお届け先リストの伝票様式を使わないのでそのタブは出ない。
    <Fact>
    Public Sub CustomerFormatTabMemoAndGroupAreSaved()
        Dim Data = NewData()
        ' Groups 1 and 2 are named and written before the form opens, so the group list and the
        ' name lookup have something to show.
        With ClsPub_Table.MyCustomerGroupInfo
            .SetInitStyle(1, NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TypeCInfo)
            .Cls_Item(1).Str_Name = "卸売"
            .SetInitStyle(2, NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TypeCInfo)
            .Cls_Item(2).Str_Name = "小売"
        End With
        Assert.True(Write_CustomerGroupInfo(ClsPub_Table.MyCustomerGroupInfo))
        Using Frm = OpenForm(Of SFrm_CustomerMain)(Data)
            ' This form never shows the delivery-list tab.
            Assert.DoesNotContain(Frm.TabOtodoke, Frm.Tab_Customer.TabPages.Cast(Of TabPage))
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            Frm.Tab_Customer.SelectedTab = Frm.TabOther
            Application.DoEvents()
            Assert.Equal({"Dialog_Memo"}, OpenedBy(Frm, Sub() Frm.Btn_Memo.PerformClick(), Sub(F As Form)
                                                                                         ' The memo is given a trailing line break. The form
                                                                                         ' shows it without the break, so the break is
                                                                                         ' dropped.
                                                                                         CType(F, Dialog_Memo).Txt_Memo.Text = "締め日注意" & vbCrLf
                                                                                         CType(F, Dialog_Memo).OK_Button.PerformClick()
                                                                                     End Sub).ToArray)
            ' A memo changed in its dialog alone is a change to save.
            Assert.Equal("締め日注意", Frm.Txt_Memo.Text)
            Assert.True(Frm.TSMI_Write.Enabled)
            Frm.Tab_Customer.SelectedTab = Frm.TabCType
            TypeInto(TypeC(Frm, VelveNex.NSDC_TypeC.SyneLinIndex.Index_Name), "食品売場")
            TypeInto(TypeC(Frm, VelveNex.NSDC_TypeC.SyneLinIndex.Index_BunruiCodeA), "12")
            Frm.Tab_Customer.SelectedTab = Frm.TabOther
            Application.DoEvents()
            Assert.Equal({"Dialog_GroupInfo"}, OpenedBy(Frm, Sub() Frm.Btn_GroupNo_Help.PerformClick(), Sub(F As Form)
                                                                                                  Dim G = CType(F, Dialog_GroupInfo)
                                                                                                  ' The group is picked by its list text, which is the
                                                                                                  ' number followed by the name. OK then puts "2" in
                                                                                                  ' Txt_GroupNo and shows "小売".
                                                                                                  G.Lst_Group.SelectedIndex = G.Lst_Group.FindStringExact("002 小売")
                                                                                                  G.OK_Button.PerformClick()
                                                                                              End Sub).ToArray)
            Assert.Equal("2", Frm.Txt_GroupNo.Text)
            Assert.Equal("小売", Frm.Lbl_GroupNo_Help.Text)
            Assert.Equal("登録しました。", SaveForm(Frm).Last)
            ' Cleared for the next customer: no group, and its name goes with it.
            Assert.Equal("新規", Frm.Lbl_EditKind.Text)
            Assert.Equal("グループ指定なし", Frm.Lbl_GroupNo_Help.Text)

            Dim ObjC As Object = New NSDSystemTable.NSDTbl_CustomerCommonInfo
            Assert.True(ClsPub_DataFile.Read_DataFile(ObjC, 0, ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo), Data.Customer1))
            Dim C As NSDSystemTable.NSDTbl_CustomerCommonInfo = CType(ObjC, NSDSystemTable.NSDTbl_CustomerCommonInfo)
            Assert.Equal(2, C.Int_GroupNo)
            Assert.Equal("締め日注意", C.Str_Memo)
            Dim ObjT As Object = New NSDSystemTable.NSDTbl_CustomerTypeCInfo
            ' The common record holds each linked record's number one place after its link ID.
            Dim LngTypeC As Long = C.Int64_LinkDataID(NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerTypeCInfo + 1)
            ' The TypeC record is read at the number that the common record holds for it, and it
            ' must carry the name and code typed on the TypeC tab.
            Assert.True(ClsPub_DataFile.Read_DataFile(ObjT, 0, ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_CustomerTypeCInfo), LngTypeC))
            Assert.Equal("食品売場", CType(ObjT, NSDSystemTable.NSDTbl_CustomerTypeCInfo).Str_Name)
            Assert.Equal("12", CType(ObjT, NSDSystemTable.NSDTbl_CustomerTypeCInfo).Str_BunruiCodeA)

            ' Browse: the second customer has none of it, the first all of it again.
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            Frm.Btn_NextData.PerformClick()
            Application.DoEvents()
            Assert.Equal("第二商会", CustomerBox(Frm, "Txt_RName").Text)
            Assert.Equal("", TypeC(Frm, VelveNex.NSDC_TypeC.SyneLinIndex.Index_Name).Text)
            Assert.Equal("グループ指定なし", Frm.Lbl_GroupNo_Help.Text)
            ' A group number typed in shows its name when the box is left.
            TypeInto(Frm.Txt_GroupNo, "1")
            TypeInto(Frm.Txt_Bikou1, "")
            Assert.Equal("卸売", Frm.Lbl_GroupNo_Help.Text)
            ' Going back to the first customer must show its saved TypeC fields, group name and
            ' memo.
            Frm.Btn_BeforeData.PerformClick()
            Application.DoEvents()
            Assert.Equal("第一商店", CustomerBox(Frm, "Txt_RName").Text)
            Assert.Equal("食品売場", TypeC(Frm, VelveNex.NSDC_TypeC.SyneLinIndex.Index_Name).Text)
            Assert.Equal("12", TypeC(Frm, VelveNex.NSDC_TypeC.SyneLinIndex.Index_BunruiCodeA).Text)
            Assert.Equal("小売", Frm.Lbl_GroupNo_Help.Text)
            Assert.Equal("締め日注意", Frm.Txt_Memo.Text)
        End Using
    End Sub

    ' 届け先台帳: 追加・登録・送り・検索、届け先台帳から得意先台帳を開く
    <Fact>
    Public Sub DeliveryAddressIsAddedBrowsedSearchedAndOpensTheCustomerMaster()
        Dim Data = NewData()
        Using Frm = OpenForm(Of SFrm_ReceiveMain)(Data)
            Assert.Equal("新規", Frm.Lbl_EditKind.Text)
            ' Txt_Name is typed a second time so focus leaves the customer box and its leave work
            ' runs before the save.
            TypeInto(Frm.Txt_No, "00001")
            TypeInto(Frm.Txt_Name, "本社倉庫")
            TypeInto(Frm.Txt_Address, "東京都千代田区1-1")
            TypeInto(Frm.Txt_CName, "000001")
            TypeInto(Frm.Txt_Name, "本社倉庫")
            Assert.Equal("登録しました。", SaveForm(Frm).Last)
            PressKey(Frm, FKey.Int_Key_NEWData)
            TypeInto(Frm.Txt_No, "00002")
            TypeInto(Frm.Txt_Name, "大阪支店")
            TypeInto(Frm.Txt_Address, "大阪市北区2-2")
            TypeInto(Frm.Txt_Name, "大阪支店")
            Assert.Equal("登録しました。", SaveForm(Frm).Last)
            Assert.Equal(2L, ClsPub_DataFile.GetDataCount(ClsPub_DataFile.GetFileInfo(CInt(NSDSystemTable.TableNo.Tbl_OtodokeInfo)), NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN))

            ' Browse in name order.
            Frm.Cmb_SearchKeyName.SelectedIndex = Frm.Cmb_SearchKeyName.FindStringExact("名前")
            Application.DoEvents()
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            Assert.Equal("大阪支店", Frm.Txt_Name.Text)
            Assert.Equal("大阪市北区2-2", Frm.Txt_Address.Text)
            Assert.Equal("編集", Frm.Lbl_EditKind.Text)
            Frm.Btn_NextData.PerformClick()
            Application.DoEvents()
            Assert.Equal("本社倉庫", Frm.Txt_Name.Text)
            Assert.Equal("00001", Frm.Txt_No.Text)

            ' A memo changed in its dialog alone is a change to save.
            Assert.False(Frm.TSMI_Write.Enabled)
            Assert.Equal({"Dialog_Memo"}, OpenedBy(Frm, Sub() Frm.Btn_Memo.PerformClick(), Sub(F As Form)
                                                                                         CType(F, Dialog_Memo).Txt_Memo.Text = "裏口から"
                                                                                         CType(F, Dialog_Memo).OK_Button.PerformClick()
                                                                                     End Sub).ToArray)
            Assert.True(Frm.TSMI_Write.Enabled)

            ' Search by name.
            PressKey(Frm, FKey.Int_Key_NEWData)
            Frm.Txt_Search01.Focus()
            ' A leading part of the name is enough for the name search to find "本社倉庫", and no
            ' message is shown.
            Frm.Txt_Search01.Text = "本社"
            Using Driver As New DialogDriver With {.Answer = DialogResult.OK}
                CallPrivate(Frm, "Txt_SearchTextBox_KeyDown", Frm.Txt_Search01, New KeyEventArgs(Keys.Return))
                Application.DoEvents()
                Assert.Empty(Driver.Messages)
            End Using
            Assert.Equal("本社倉庫", Frm.Txt_Name.Text)

            ' The customer master opens from the delivery-address master.
            Dim Opened As New List(Of String)
            Using Driver As New DialogDriver With {.Answer = DialogResult.OK}
                Driver.OnForm = Sub(F As Form)
                                    ' The Tag marks the customer master the first time it is seen,
                                    ' so it is recorded only once even though the timer ticks
                                    ' every 100 ms. Closing it ends the modal call that
                                    ' Btn_CName_Write made.
                                    If F IsNot Frm AndAlso F.Modal AndAlso F.Tag Is Nothing AndAlso F.GetType().Name <> "MessageBoxForm" Then
                                        F.Tag = "seen"
                                        Opened.Add(F.GetType().Name)
                                        F.Close()
                                    End If
                                End Sub
                Frm.Btn_CName_Write.PerformClick()
                Application.DoEvents()
            End Using
            Assert.Equal({"SFrm_CustomerMain"}, Opened.ToArray)
        End Using
    End Sub

    ''' <summary>Clicks a button and closes the modal forms it opens; returns their class names.</summary>
    Private Shared Function OpenedBy(ByVal Frm As Form, ByVal Act As Action, Optional ByVal OnOpen As Action(Of Form) = Nothing) As List(Of String)
        Dim Opened As New List(Of String)
        ' Forms already handled are kept in Seen, so a modal form that stays open across several
        ' ticks, for instance while OnOpen's click is still being processed, is handled only once.
        Dim Seen As New List(Of Form)
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
            Driver.OnForm = Sub(F As Form)
                                If F IsNot Frm AndAlso F.Modal AndAlso Not Seen.Contains(F) AndAlso F.GetType().Name <> "MessageBoxForm" Then
                                    Seen.Add(F)
                                    Opened.Add(F.GetType().Name)
                                    ' When an OnOpen handler is given, it must itself close the
                                    ' form, for example by pressing OK. Otherwise Act stays in the
                                    ' form's modal loop and never returns.
                                    If OnOpen IsNot Nothing Then OnOpen(F) Else F.Close()
                                End If
                            End Sub
            Act()
            Application.DoEvents()
        End Using
        Return Opened
    End Function

    ' 入金伝票から得意先台帳・担当者台帳を開く、カレンダーで日付を選ぶ、文字サイズ・配色・画面サイズ
    <Fact>
    Public Sub MastersCalendarAndDisplaySettingsFromThePaymentSlip()
        Dim Data = NewData()
        Using Frm = OpenForm(Of SFrm_NyukinMain)(Data)
            ' Each button must open exactly one modal form of the named class, which is closed at
            ' once.
            Assert.Equal({"SFrm_CustomerMain"}, OpenedBy(Frm, Sub() Frm.Btn_Write_NCustomer.PerformClick()).ToArray)
            Assert.Equal({"SFrm_TantousyaMain"}, OpenedBy(Frm, Sub() Frm.Btn_Write_Tantousya.PerformClick()).ToArray)
            Assert.Equal({"Dialog_Calender"}, OpenedBy(Frm, Sub() Frm.Btn_Help_NyukinDay.PerformClick(),
                Sub(F As Form)
                    ' The calendar's date is set and its OK button, found by name anywhere in the
                    ' dialog, is pressed. The chosen day comes back as "2024/07/15".
                    CType(F, SyneLin.Dialog_Calender).Month_Calender.SetDate(New Date(2024, 7, 15))
                    CType(F.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                End Sub).ToArray)
            Assert.Equal("2024/07/15", Frm.Txt_NyukinDay.Text)
            Frm.TSMI_InputTxtSize_04.PerformClick()
            Application.DoEvents()
            ' Text size: the setting is kept and the input boxes take the larger font.
            Assert.Equal(3, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize)
            Assert.Equal(GetTextFontSize(), HeaderBox(Frm, Frm.Txt_Memo).SetInputFont.Size)
            Assert.True(HeaderBox(Frm, Frm.Txt_Memo).SetInputFont.Size > Frm.Txt_Memo.Font.Size)
            ' Colours: chosen in the core's colour dialog.
            Assert.Equal({"Dialog_Color"}, OpenedBy(Frm, Sub() Frm.TSMI_DispColor.PerformClick(), Sub(F As Form)
                                                                                              CType(F, Dialog_Color).ColorInfo.Str_InputTextBackColor = "#00FF00"
                                                                                              CType(F, Dialog_Color).OK_Button.PerformClick()
                                                                                          End Sub).ToArray)
            ' Window size: asks first (a restart is needed); Yes keeps the size, No to the restart goes on.
            Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
                ' The first question is answered Yes. OnForm runs on every tick for the form
                ' itself, so once a message has been recorded, the answer switches to No for the
                ' restart question. The form then stays open.
                Driver.OnForm = Sub(F As Form)
                                    If Driver.Messages.Count > 0 Then Driver.Answer = DialogResult.No
                                End Sub
                Frm.TSMI_Size_Middle.PerformClick()
                Application.DoEvents()
                Assert.StartsWith("画面サイズを変更する場合は、プログラムの再起動が必要になります。", Driver.Messages(0))
                Assert.StartsWith("プログラムを再起動します。", Driver.Messages(1))
            End Using
            Assert.True(Frm.Visible)
            ' All three are kept in the settings file for the next start.
            Dim Info As New ClsSystemMain.NSDPgInfo
            Call ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, Info)
            Assert.Equal(3, Info.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize)
            Assert.Equal("#00FF00", Info.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Str_InputTextBackColor)
            Assert.Equal(CInt(NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_MIDDLE), Info.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
        End Using
    End Sub

    ' 得意先台帳: 使用種類を「削除」にして登録すると削除され、送りで飛ばされる
    <Fact>
    Public Sub CustomerIsDeletedThroughTheUseKindList()
        Dim Data = NewData()
        Using Frm = OpenForm(Of SFrm_CustomerMain)(Data)
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            Assert.Equal("第一商店", CustomerBox(Frm, "Txt_RName").Text)
            Frm.Tab_Customer.SelectedTab = Frm.TabOther
            ' The third entry of the use-kind list puts "2" in Txt_UseKind. Saving stores
            ' USE_DELETE, and First then skips to "第二商会".
            Frm.Cmb_UseKind.SelectedIndex = 2
            Application.DoEvents()
            Assert.Equal("2", Frm.Txt_UseKind.Text)
            Assert.Equal("登録しました。", SaveForm(Frm).Last)
            Dim ObjC As Object = New NSDSystemTable.NSDTbl_CustomerCommonInfo
            Assert.True(ClsPub_DataFile.Read_DataFile(ObjC, 0, ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo), Data.Customer1))
            Assert.Equal(CInt(NSDDataFile.NSD_DATA_USE_KIND.USE_DELETE), CType(ObjC, NSDSystemTable.NSDTbl_CustomerCommonInfo).Int_UseKind)
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            Assert.Equal("第二商会", CustomerBox(Frm, "Txt_RName").Text)
        End Using
    End Sub

    ' 得意先台帳: 統一伝票C様式の欄もある得意先も、削除すると件数・送り・フリガナ検索から外れる
    <Fact>
    Public Sub CustomerWithATypeCRecordLeavesCountBrowseAndSearchWhenDeleted()
        Dim Data = NewData()
        Using Frm = OpenForm(Of SFrm_CustomerMain)(Data)
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            Frm.Tab_Customer.SelectedTab = Frm.TabCType
            TypeInto(TypeC(Frm, VelveNex.NSDC_TypeC.SyneLinIndex.Index_Name), "食品売場")
            Frm.Tab_Customer.SelectedTab = Frm.TabOther
            ' The kana name is saved together with a TypeC field. The memo box is typed last so
            ' the kana box's leave work runs.
            TypeInto(Frm.Txt_KanaName, "ﾀﾞｲｲﾁ")
            TypeInto(Frm.Txt_Memo, "")
            Assert.Equal("登録しました。", SaveForm(Frm).Last)
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            Frm.Cmb_UseKind.Focus()
            Frm.Cmb_UseKind.SelectedIndex = 2
            Application.DoEvents()
            Assert.Equal("登録しました。", SaveForm(Frm).Last)
            ' After the delete, the count shows one customer. Last then Next stays on "第二商会", and
            ' the kana search for "ﾀﾞｲ" finds nothing, leaving the boxes empty.
            Assert.Equal("/1", Frm.Lbl_MaxDataCount.Text)
            Frm.Btn_LastData.PerformClick()
            Application.DoEvents()
            Frm.Btn_NextData.PerformClick()
            Application.DoEvents()
            Assert.Equal("第二商会", CustomerBox(Frm, "Txt_RName").Text)
            PressKey(Frm, FKey.Int_Key_NEWData)
            Frm.Cmb_SearchKeyName.SelectedIndex = Frm.Cmb_SearchKeyName.FindStringExact("フリガナ")
            Frm.Txt_Search01.Focus()
            Frm.Txt_Search01.Text = "ﾀﾞｲ"
            Using Driver As New DialogDriver With {.Answer = DialogResult.OK}
                CallPrivate(Frm, "Txt_SearchTextBox_KeyDown", Frm.Txt_Search01, New KeyEventArgs(Keys.Return))
                Application.DoEvents()
                Assert.Equal({"検索データが見つかりません。"}, Driver.Messages.ToArray)
            End Using
            Assert.Equal("", CustomerBox(Frm, "Txt_RName").Text)
        End Using
    End Sub

    ' 得意先台帳: 家具統一伝票も使う会社でも、登録は黙って終わらない(登録したか失敗したかを知らせる)
    <Fact>
    Public Sub CustomerSaveAlwaysAnswersWhenTheCompanyUsesFurnitureSlips()
        Dim Data = NewData()
        ' The furniture-slip setting is written for the company before the form opens.
        ClsPub_Table.MyCompanyInfo.ExclusiveDenpyouStyle(NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Kagu) = True
        Assert.True(Write_MyCompanyInfo(ClsPub_Table.MyCompanyInfo))
        Using Frm = OpenForm(Of SFrm_CustomerMain)(Data)
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            Frm.Tab_Customer.SelectedTab = Frm.TabOther
            TypeInto(Frm.Txt_Memo, "家具売場")
            TypeInto(Frm.Txt_KanaName, "")
            ' LastOrDefault gives Nothing when the save showed no message, which fails Contains.
            Assert.Contains(SaveForm(Frm).LastOrDefault, {"登録しました。", "登録に失敗しました。"})
        End Using
    End Sub

    ' 得意先台帳: 入力テキストのサイズは選んだ項目にチェックが付く
    <Fact>
    Public Sub CustomerMasterChecksTheChosenTextSize()
        Dim Data = NewData()
        Using Frm = OpenForm(Of SFrm_CustomerMain)(Data)
            Frm.TSMI_InputTxtSize_04.PerformClick()
            Frm.TSMI_Visible.PerformClick()
            Application.DoEvents()
            ' Only the fourth of the six size items is checked.
            Assert.Equal({False, False, False, True, False, False}, {Frm.TSMI_InputTxtSize_01, Frm.TSMI_InputTxtSize_02, Frm.TSMI_InputTxtSize_03, Frm.TSMI_InputTxtSize_04, Frm.TSMI_InputTxtSize_05, Frm.TSMI_InputTxtSize_06}.Select(Function(t) t.Checked).ToArray)
        End Using
    End Sub

    ' 得意先台帳: お届け先リストの項目は、この版ではタブを出さないが、作るとお届け先パネルの入力欄につながる
    <Fact>
    Public Sub CustomerDeliveryListFieldsAreTheDeliveryPanelsBoxes()
        Dim Data = NewData()
        Using Frm = OpenForm(Of SFrm_CustomerMain)(Data)
            ' The delivery-list controls are set up by calling the init method directly, since
            ' this form does not show that tab. Every text box of that table must sit on the
            ' delivery panel.
            CallPrivate(Frm, "Init_CustomerOtodokeListControl", SFrm_CustomerMain.NSD_PG_CtrlTableInfo.Table_CustomerOtodokeListInfo)
            Dim TableInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo = Field(Of Object)(Frm, "Cls_MainCtrlInfo").Cls_OneTableInfo(CInt(SFrm_CustomerMain.NSD_PG_CtrlTableInfo.Table_CustomerOtodokeListInfo))
            Assert.All(TableInfo.Cls_TextBox, Sub(T) Assert.Same(Frm.NsdC_Otodoke1, T.SetTextBox.Parent))
        End Using
    End Sub

    ' 届け先台帳: 次の空き番号が出る(取引先の内部番号ではない)。使用種類を「削除」にして登録すると削除される
    <Fact>
    Public Sub DeliveryAddressOffersTheNextNumberAndIsDeletedThroughTheUseKindList()
        Dim Data = NewData()
        Using Frm = OpenForm(Of SFrm_ReceiveMain)(Data)
            TypeInto(Frm.Txt_No, "00001")
            TypeInto(Frm.Txt_Name, "本社倉庫")
            TypeInto(Frm.Txt_CName, "000002")
            TypeInto(Frm.Txt_Name, "本社倉庫")
            Assert.Equal("登録しました。", SaveForm(Frm).Last)
            PressKey(Frm, FKey.Int_Key_NEWData)
            ' After 00001 is saved, the form offers the next free number, "00002".
            Assert.Equal("00002", Frm.Txt_No.Text)

            Frm.Cmb_SearchKeyName.SelectedIndex = Frm.Cmb_SearchKeyName.FindStringExact("名前")
            Application.DoEvents()
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            Assert.Equal("本社倉庫", Frm.Txt_Name.Text)
            Frm.Cmb_UseKind.Focus()
            Application.DoEvents()
            Frm.Cmb_UseKind.SelectedIndex = 2
            Application.DoEvents()
            Assert.Equal("登録しました。", SaveForm(Frm).Last)
            Dim ObjO As Object = Nothing
            ' Record 1 is the only address written in this fresh folder. It must now hold
            ' USE_DELETE.
            Assert.True(ClsPub_DataFile.Read_DataFile(ObjO, 0, ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_OtodokeInfo), 1))
            Assert.Equal(CInt(NSDDataFile.NSD_DATA_USE_KIND.USE_DELETE), CType(ObjO, NSDSystemTable.NSDTbl_OtodokeInfo).Int_UseKind)
        End Using
    End Sub

    ' 届け先台帳: 9桁の番号を登録した後も、次の番号はその番号に1を足した番号になる
    <Fact>
    Public Sub DeliveryAddressOffersTheNumberAfterALongOne()
        Dim Data = NewData()
        ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(NSDSystemTable.TableNo.Tbl_OtodokeInfo) = 10
        Try
            Using Frm = OpenForm(Of SFrm_ReceiveMain)(Data)
                TypeInto(Frm.Txt_No, "100000001")
                TypeInto(Frm.Txt_CName, "000002")
                TypeInto(Frm.Txt_Name, "本社倉庫")
                Assert.Equal("登録しました。", SaveForm(Frm).Last)
                ' The nine-digit number 100000001 is followed by 100000002, offered padded to the
                ' ten-digit length as "0100000002".
                Assert.Equal("0100000002", Frm.Txt_No.Text)
            End Using
        Finally
            PutBackNumberLength(NSDSystemTable.TableNo.Tbl_OtodokeInfo)
        End Try
    End Sub

    ' 届け先台帳: 登録の後は空いた番号の新しい届け先になり、登録した届け先を呼び出さない(上書きしない)
    <Fact>
    Public Sub DeliveryAddressSavedOffersAFreeNumberOnAnEmptyNewAddress()
        Dim Data = NewData()
        Using Frm = OpenForm(Of SFrm_ReceiveMain)(Data)
            ' Each save leaves a new, empty record with the next free number: "00002" after the
            ' first, "00003" after the second.
            For Each Rec As String() In {New String() {"000002", "大阪支店", "00002"}, New String() {"000001", "本社倉庫", "00003"}}
                TypeInto(Frm.Txt_CName, Rec(0))
                TypeInto(Frm.Txt_Name, Rec(1))
                TypeInto(Frm.Txt_Address, "")
                Assert.Equal("登録しました。", SaveForm(Frm).Last)
                Assert.Equal({Rec(2), "", "新規"}, {Frm.Txt_No.Text, Frm.Txt_Name.Text, Frm.Lbl_EditKind.Text})
            Next
            ' No customer is left behind: a number typed is not called up within the last one.
            TypeInto(Frm.Txt_No, "00002")
            Frm.Txt_Name.Focus()
            Application.DoEvents()
            Assert.Equal({"", "新規"}, {Frm.Txt_Name.Text, Frm.Lbl_EditKind.Text})
        End Using
    End Sub

    ' 届け先台帳: 取引先と番号で呼び出す、同じ取引先に同じ番号は登録できない、既定の取引先順で送れる
    <Fact>
    Public Sub DeliveryAddressIsCalledUpByNumberRefusesADuplicateAndBrowsesInCustomerOrder()
        Dim Data = NewData()
        Using Frm = OpenForm(Of SFrm_ReceiveMain)(Data)
            ' Number 00001 is saved once for each customer, so the same number is allowed under
            ' different customers.
            For Each Rec As String() In {New String() {"000001", "本社倉庫"}, New String() {"000002", "大阪支店"}}
                PressKey(Frm, FKey.Int_Key_NEWData)
                TypeInto(Frm.Txt_CName, Rec(0))
                TypeInto(Frm.Txt_No, "00001")
                TypeInto(Frm.Txt_Name, Rec(1))
                Assert.Equal("登録しました。", SaveForm(Frm).Last)
            Next

            ' The customer's number typed on a new record calls that record up.
            PressKey(Frm, FKey.Int_Key_NEWData)
            TypeInto(Frm.Txt_CName, "000002")
            TypeInto(Frm.Txt_No, "00001")
            ' Moving focus to the name box runs the number box's leave work. With customer and
            ' number both given, that work calls up the saved address in edit mode.
            Frm.Txt_Name.Focus()
            Application.DoEvents()
            Assert.Equal("大阪支店", Frm.Txt_Name.Text)
            Assert.Equal("編集", Frm.Lbl_EditKind.Text)

            ' Moved to the customer that has 00001 already: refused.
            TypeInto(Frm.Txt_CName, "000001")
            Frm.Txt_Name.Focus()
            Application.DoEvents()
            Assert.Equal("同一の取引先が存在します。", SaveForm(Frm).Last)

            ' Browsing in the default order (customer, number).
            Assert.Equal("取引先", Frm.Cmb_SearchKeyName.Text)
            ' The default key is the customer, so browsing goes customer 1 and then customer 2. No
            ' "データがありません。" message may appear along the way.
            Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
                Frm.Btn_FirstData.PerformClick()
                Application.DoEvents()
                Assert.Equal("本社倉庫", Frm.Txt_Name.Text)
                Frm.Btn_NextData.PerformClick()
                Application.DoEvents()
                Assert.Equal("大阪支店", Frm.Txt_Name.Text)
                Assert.DoesNotContain("データがありません。", Driver.Messages)
            End Using
        End Using
    End Sub

    ' 取込(営業所リスト): 全行を削除して OK すると、得意先側のリストも空になる
    <Fact>
    Public Sub BranchListWithEveryRowDeletedComesBackEmpty()
        Dim Info As New Dialog_KaguEigyousyoList.NSD_Customer_Kagu_EigyousyoInfo
        ' A one-branch list is given to the dialog through KaguInfo.
        Info.Cls_KaguTableInfo = New NSDSystemTable.NSDTbl_CustomerKaguInfo With {.Str_EigyousyoCodes = {"01"}, .Str_EigyousyoNames = {"本店"}}
        Using Dlg As New Dialog_KaguEigyousyoList With {.KaguInfo = Info}, Driver As New DialogDriver With {.Answer = DialogResult.Yes}
            Dlg.Show()
            ' The delete confirmation is answered Yes. After OK, DataChange is set and the codes
            ' array is empty rather than Nothing, because Assert.Empty throws on Nothing.
            Dlg.Lv_List.Items(0).Selected = True
            Dlg.Btn_Delete.PerformClick()
            Assert.Equal(0, Dlg.Lv_List.Items.Count)
            Dlg.OK_Button.PerformClick()
            Assert.True(Dlg.DataChange)
            Assert.Empty(Info.Cls_KaguTableInfo.Str_EigyousyoCodes)
        End Using
    End Sub

End Class
