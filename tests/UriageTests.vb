Imports System.IO
Imports System.Reflection
Imports Xunit
Imports Menu
Imports Uriage_DeIn

''' <summary>
''' Sales slips (010 SFrm_UriageMain) through the real form, on a data folder registered the way
''' the ledger program registers one. Message boxes are answered by DialogDriver (MenuTests.vb).
''' </summary>
<Collection("WinForms")>
Public Class UriageTests

    ''' <summary>
    ''' Writes Obj into the data file of Table and asserts that the write succeeded. It returns
    ''' whatever Write_DataFile left in LngNo, which the F1 test uses as the link id of the record
    ''' just written.
    ''' </summary>
    Private Shared Function WriteRecord(ByVal Obj As Object, ByVal Table As NSDSystemTable.TableNo) As Long
        Dim LngNo As Long = 0
        Assert.True(ClsPub_DataFile.Write_DataFile(Obj, 0, ClsPub_Table.IntPub_TableFileNo(Table), LngNo))
        Return LngNo
    End Function

    ''' <summary>
    ''' Registers a new data folder (program settings, data files, data version, as the ledger
    ''' program does) holding a customer and two goods.
    ''' </summary>
    Friend Shared Function NewData() As String
        ' Each call makes a new folder named by a GUID in N form (32 hex digits), so tests never
        ' share data files. Nothing here deletes the folder.
        Dim StrFolder As String = Path.Combine(Path.GetTempPath(), "uriage_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(StrFolder)

        Call PutProgramFilesNextToRunner()

        ' The program name and System_Initialize come before the program info because they fix
        ' where the settings file lives.
        Call SetSystemLProgramName(CstClsStr_SystemName)
        ' The settings file's place, as the program's start computes it.
        Call System_Initialize(CstClsStr_SystemName, CstClsStr_SystemOldName, True)
        ' A fresh program info with default values, whose three folders are then pointed at the
        ' new data folder. ClientData and PrinterInfo are subfolders of it.
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        Call SetDefaultPgInfo(ClsPub_PgInfo)
        ClsPub_PgInfo.Str_SystemDataFolder = StrFolder
        ClsPub_PgInfo.Str_SystemClientDataFolder = Path.Combine(StrFolder, "ClientData")
        ClsPub_PgInfo.Str_SystemPrinterInfoFolder = Path.Combine(StrFolder, "PrinterInfo")
        ' A new system table with no table writer, so nothing from an earlier test's folder is
        ' reused by the initialisation below.
        ClsPub_Table = New NSDSystemTable
        ClsPub_SystemTableWrite = Nothing
        ' Slip classes and print run info left by an earlier test are cleared before the data
        ' files are set up.
        Call ResetProcessState()
        Using ClsInit As New Cls_Main_Init
            ' InitDataFileInfo in data-write style prepares the data files for the folder and its
            ' client folder. A False return fails the test here.
            Assert.True(ClsInit.InitDataFileInfo(StrFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite))
        End Using
        Dim Mng As New NSDDataFile.NSD_DATA_ManagementRecodeInfo
        ' The management record is read first and written back with only the major version
        ' changed. The other fields it holds stay as initialised, and the folder carries
        ' IntPub64_DataVersion_Major.
        ClsPub_DataFile.ReadWrite_ManagementRecode(NSDDataFile.NSD_FILE_READ_WRITE.FILE_READ, Mng)
        Mng.Int64_Version_Major = IntPub64_DataVersion_Major
        ClsPub_DataFile.ReadWrite_ManagementRecode(NSDDataFile.NSD_FILE_READ_WRITE.FILE_WRITE, Mng)
        ' Saves the settings, including these folder paths, under the program's ini file names, so
        ' a form opened later works on this folder.
        Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, False)
        ' The slip numbering the ledger program writes with the data folder (numbers only).
        Dim ClsNoInfo As New NSDSystemTable.CYRIBEXDenpyouNo_Info
        ' The numbers-only style is why saved slips appear as 00000001, 00000002 in the save
        ' messages.
        ClsNoInfo.Int_DenpyoNoStyle = NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_NO
        Call WriteDenpyouNoInfo(ClsNoInfo, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage)

        ' One customer, 000001, and two goods: 000001 at 100 and 000002 at 50. With EnterSlip's
        ' quantities of 2 and 3 this gives 200 + 150 = 350.
        Dim C1 As New NSDSystemTable.NSDTbl_CustomerCommonInfo
        C1.Str_No = "000001" : C1.Str_Name = "第一商店" : C1.Str_RName = "第一商店" : C1.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        WriteRecord(C1, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
        Dim G1 As New NSDSystemTable.NSDTbl_GoodsCommonInfo
        G1.Str_No = "000001" : G1.Str_RName = "鉛筆" : G1.Str_Tanka1 = "100" : G1.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        WriteRecord(G1, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo)
        Dim G2 As New NSDSystemTable.NSDTbl_GoodsCommonInfo
        G2.Str_No = "000002" : G2.Str_RName = "消しゴム" : G2.Str_Tanka1 = "50" : G2.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        WriteRecord(G2, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo)
        Return StrFolder
    End Function

    ''' <summary>
    ''' Each program runs in its own process; in the one test process the slip classes, the print run
    ''' info, the icon list and the slip style list that another test (or a form's closing) released are made anew.
    ''' </summary>
    Friend Shared Sub ResetProcessState()
        ' The print run info is set to Nothing on each call. The image list and slip style list
        ' are created only when missing, so an existing instance is kept.
        ClsPub_Denpyou_PRunInfo = Nothing
        If ClsPub_PgImage Is Nothing Then ClsPub_PgImage = New NSDClass.NSD_ImageList
        If ClsPub_DenpyouStyleInfo Is Nothing Then ClsPub_DenpyouStyleInfo = New ClsSystemMain.NSDDenpyouStyleInfo
        ' The slip objects of every style are dropped, so the next form builds them anew.
        ClsPub_UriageDenpyou_Hyakaten01 = Nothing
        ClsPub_UriageDenpyou_Hyakaten02 = Nothing
        ClsPub_UriageDenpyou_Kagu = Nothing
        ClsPub_UriageDenpyou_Kashi = Nothing
        ClsPub_UriageDenpyou_Gyousai = Nothing
        ClsPub_UriageDenpyou_TypeC = Nothing
        ClsPub_UriageDenpyou_TypeE = Nothing
        ClsPub_UriageDenpyou_Sports = Nothing
        ClsPub_UriageDenpyou_Turnaround = Nothing
    End Sub

    ''' <summary>Shows the slip form as the menu starts it, registered (the test's own state).</summary>
    Friend Shared Function OpenForm() As SFrm_UriageMain
        ' Both flags are set before the form is created, so its start-up code sees them.
        BlnPub_SampleProgram = True
        ClsPub_PG_RUN_INFO.Int32_Priority01 = 2
        Dim Frm As New SFrm_UriageMain
        ' Show followed by DoEvents lets the form's loading work run. The form can close itself
        ' during start-up, and the assertion turns that into a clear failure.
        Frm.Show()
        Application.DoEvents()
        Assert.True(Frm.Visible, "the form closed at start")
        Return Frm
    End Function

    ''' <summary>The text box number I of the slip on screen.</summary>
    Friend Shared Function Box(ByVal Frm As SFrm_UriageMain, ByVal I As Integer) As TextBox
        Return Field(Of NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)(Frm, "Cls_NowDenpyouKind").Cls_TextBox(I).SetTextBox
    End Function

    ' 統一伝票C様式の項目番号: 1 得意先, 11 合計数量, 13 売価合計, 明細1行目 27 商品№ 29 数量 34 売金額, 2行目は +19
    Private Const TxtCustomer As Integer = 1
    Private Const TxtTotalSuu As Integer = 11
    Private Const TxtTotalBaika As Integer = 13
    Private Const TxtGoods1 As Integer = 27
    Private Const TxtSuu1 As Integer = 29
    Private Const TxtKin1 As Integer = 34
    Private Const LineStep As Integer = 19
    ''' <summary>
    ''' The delivery date box, used as the slip's billing date in the edit-lock test.
    ''' </summary>
    Private Const TxtNouhinDay As Integer = 14

    ''' <summary>Enters a slip with the customer and two goods lines (2 pencils, 3 erasers).</summary>
    Friend Shared Sub EnterSlip(ByVal Frm As SFrm_UriageMain)
        ' The customer comes first, and on each line the goods come before the quantity. Each box
        ' is left before the next, so the name, unit price and amount are filled in as a user
        ' would see them.
        TypeInto(Frm, TxtCustomer, "000001")
        TypeInto(Frm, TxtGoods1, "000001")
        TypeInto(Frm, TxtSuu1, "2")
        TypeInto(Frm, TxtGoods1 + LineStep, "000002")
        TypeInto(Frm, TxtSuu1 + LineStep, "3")
    End Sub

    ' 1. 得意先と商品2行の伝票: 得意先名・単価・金額・合計が計算され、登録すると伝票№が振られる
    <Fact>
    Public Sub SlipWithCustomerAndTwoLinesIsComputedAndSaved()
        NewData()
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = AddressOf CloseLists}
            Using Frm = OpenForm()
                Assert.Equal("新規", Frm.Lbl_EditKind.Text)
                EnterSlip(Frm)
                ' The totals can be updated after TypeInto returns, so the test waits for 350
                ' before reading the other boxes.
                WaitUntil(Function() Box(Frm, TxtTotalBaika).Text = "350")
                ' The customer name box is filled from the customer record looked up by its
                ' number.
                Assert.Equal("第一商店", Box(Frm, TxtCustomer + 1).Text)
                Assert.Equal("200", Box(Frm, TxtKin1).Text)
                Assert.Equal("150", Box(Frm, TxtKin1 + LineStep).Text)
                Assert.Equal("5", Box(Frm, TxtTotalSuu).Text)
                Assert.Equal("350", Box(Frm, TxtTotalBaika).Text)

                Frm.TSMI_Write.PerformClick()
                ' A save shows two messages, which are joined with "/" below so that each can be
                ' found.
                WaitUntil(Function() Driver.Messages.Count >= 2)
                Assert.Contains("登録しました。", String.Join("/", Driver.Messages))
                ' The first slip of a new folder gets number 1, which the numbers-only style shows
                ' with eight digits.
                Assert.Contains("自社伝票№：00000001", String.Join("/", Driver.Messages))
            End Using
        End Using
        Call ResetProcessState()
    End Sub

    ' 3. 登録した伝票を PDF プリンターに印刷する(印刷するプリンターの設定を聞かれたら設定しない)
    <Fact>
    Public Sub SavedSlipPrintsToThePdfPrinter()
        NewData()
        ' Taken one second back, so a PDF stamped within the current second still counts as new.
        Dim Since As Date = Now.AddSeconds(-1)
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = AddressOf CloseLists}
            Using Frm = OpenForm()
                EnterSlip(Frm)
                Frm.TSMI_Write.PerformClick()
                WaitUntil(Function() Driver.Messages.Count >= 2)
                Assert.Contains("自社伝票№：00000001", String.Join("/", Driver.Messages))

                ' 登録した伝票を呼び出して印刷する
                Frm.Btn_FirstData.PerformClick()
                Application.DoEvents()
                ' Cleared so that the wait below matches only the messages of the print.
                Driver.Messages.Clear()
                Frm.TSMI_Print.PerformClick()
                WaitUntil(Function() String.Join("/", Driver.Messages).Contains("伝票を印刷します。"))
                Assert.Contains("伝票を印刷します。", String.Join("/", Driver.Messages))
            End Using
        End Using
        Call ResetProcessState()
        ' Looked for after the form is released. NewPdfSince must find a PDF newer than Since.
        Assert.NotNull(NewPdfSince(Since))
    End Sub

    ' 1. 1,000円以上の明細: 金額は「1,100」と表示され、合計が続き、その伝票が登録できる
    <Fact>
    Public Sub SlipOverAThousandYenIsComputedAndSaved()
        NewData()
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = AddressOf CloseLists}
            Using Frm = OpenForm()
                TypeInto(Frm, TxtCustomer, "000001")
                TypeInto(Frm, TxtGoods1, "000001")
                ' 11 × 100 = 1100, shown with a thousands separator as 1,100 in both the amount
                ' and the total.
                TypeInto(Frm, TxtSuu1, "11")
                Assert.Equal("1,100", Box(Frm, TxtKin1).Text)
                Assert.Equal("1,100", Box(Frm, TxtTotalBaika).Text)
                Save(Frm, Driver)
                ' 呼び出した伝票の数量を上げても同じく計算される
                Frm.Btn_FirstData.PerformClick()
                Application.DoEvents()
                Assert.Equal("1,100", Box(Frm, TxtTotalBaika).Text)
                ' On the called-up slip, 12 × 100 gives 1,200, and the total follows.
                TypeInto(Frm, TxtSuu1, "12")
                Assert.Equal("1,200", Box(Frm, TxtKin1).Text)
                Assert.Equal("1,200", Box(Frm, TxtTotalBaika).Text)
                ' The changed called-up slip is saved again.
                Save(Frm, Driver)
            End Using
        End Using
        Call ResetProcessState()
    End Sub

    ' 2. 登録した伝票の明細行を削除キーで消すと登録できるようになり、残った行と新しい合計で登録される
    <Fact>
    Public Sub SavedSlipWithADeletedLineIsSaved()
        NewData()
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = AddressOf CloseLists}
            Using Frm = OpenForm()
                Dim DK = Field(Of NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)(Frm, "Cls_NowDenpyouKind")
                EnterSlip(Frm)
                Save(Frm, Driver)
                Frm.Btn_FirstData.PerformClick()
                Application.DoEvents()
                ' A called-up slip that has not been changed cannot be written.
                Assert.False(Frm.TSMI_Write.Enabled)
                DK.Cls_TextBox(TxtGoods1).SetTextBox.Focus()
                CallPrivate(Frm, "TextBox_PreviewKeyDown", DK.Cls_TextBox(TxtGoods1), New PreviewKeyDownEventArgs(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete))
                Application.DoEvents()
                Assert.Equal("150", Box(Frm, TxtTotalBaika).Text)
                ' The deleted line counts as a change, so the slip can be written again.
                Assert.True(Frm.TSMI_Write.Enabled)
                Save(Frm, Driver)
                Frm.Btn_FirstData.PerformClick()
                Application.DoEvents()
                Assert.Equal("000002", Box(Frm, TxtGoods1).Text)
                Assert.Equal("", Box(Frm, TxtGoods1 + LineStep).Text)
                Assert.Equal("150", Box(Frm, TxtTotalBaika).Text)
            End Using
        End Using
        Call ResetProcessState()
    End Sub

    ''' <summary>
    ''' A key pressed in a box as the message loop hands it on: PreviewKeyDown, the command keys of
    ''' the box and the form (ProcessCmdKey), then, when none took it, the box's own key handling.
    ''' </summary>
    Friend Shared Sub KeyIn(ByVal Txt As TextBox, ByVal IntKey As Keys)
        ' OnPreviewKeyDown is protected, so it is reached through reflection on Control.
        GetType(Control).GetMethod("OnPreviewKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Txt, New Object() {New PreviewKeyDownEventArgs(IntKey)})
        ' &H100 is the Win32 WM_KEYDOWN message, carrying the key in wParam and addressed to the
        ' box's handle.
        Dim Msg As Message = Message.Create(Txt.Handle, &H100, New IntPtr(CInt(IntKey)), IntPtr.Zero)
        ' PreProcessMessage runs the command-key processing of the box and the controls holding
        ' it. It returns True when one of them took the key.
        If Not Txt.PreProcessMessage(Msg) Then
            ' Only a key that nobody took reaches the box's window procedure.
            GetType(TextBox).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Txt, New Object() {Msg})
        End If
        ' Lets any forms or messages the key started run before the caller checks the result.
        Application.DoEvents()
    End Sub

    ''' <summary>Saves the slip on screen and waits for the save message.</summary>
    Friend Shared Sub Save(ByVal Frm As SFrm_UriageMain, ByVal Driver As DialogDriver)
        ' Cleared so that the count of two below counts only this save's messages.
        Driver.Messages.Clear()
        Frm.TSMI_Write.PerformClick()
        WaitUntil(Function() Driver.Messages.Count >= 2)
        Assert.Contains("登録しました。", String.Join("/", Driver.Messages))
        ' The form moves the focus to the new slip's first box by a timer after the save: wait for it,
        ' so that it does not take the focus from a box the test types into next.
        WaitUntil(Function() Not Frm.Time_MoveFirstCtrol.Enabled)
    End Sub

    Private Shared Sub PressKey(ByVal Frm As SFrm_UriageMain, ByVal IntKey As Keys)
        ' Calls the form's private KeyDown handler directly, with the form as the sender, rather
        ' than sending the key to a box.
        CallPrivate(Frm, "SFrm_UriageMain_KeyDown", Frm, New KeyEventArgs(IntKey))
        Application.DoEvents()
    End Sub

    Private Shared Sub CallPrivate(ByVal Obj As Object, ByVal StrName As String, ParamArray Args() As Object)
        ' GetMethod with these flags finds only non-public instance methods of the runtime type. A
        ' missing name gives Nothing and a NullReferenceException, an overloaded name throws
        ' AmbiguousMatchException, and an exception inside the method arrives wrapped in
        ' TargetInvocationException.
        Obj.GetType().GetMethod(StrName, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Obj, Args)
    End Sub

    ' 1. 登録した伝票を先頭ボタンと検索キー(伝票№)で呼び出すと、得意先と明細が表示される
    <Fact>
    Public Sub SavedSlipIsFoundByBrowsingAndSearchKey()
        NewData()
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = AddressOf CloseLists}
            Using Frm = OpenForm()
                EnterSlip(Frm)
                Save(Frm, Driver)
                ' Browse from a new slip (the slip count is taken there).
                PressKey(Frm, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData)
                Assert.Equal("", Box(Frm, TxtCustomer).Text)
                Frm.Btn_FirstData.PerformClick()
                Application.DoEvents()
                ' The called-up slip is in edit mode and shows the customer, the second line and
                ' the total of 350.
                Assert.Equal("編集", Frm.Lbl_EditKind.Text)
                Assert.Equal("000001", Box(Frm, TxtCustomer).Text)
                Assert.Equal("第一商店", Box(Frm, TxtCustomer + 1).Text)
                Assert.Equal("000002", Box(Frm, TxtGoods1 + LineStep).Text)
                Assert.Equal("350", Box(Frm, TxtTotalBaika).Text)

                PressKey(Frm, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData)
                ' After New, the search key offered is the slip number.
                Assert.Equal("自社伝票№", Frm.Cmb_SearchKeyName.Text)
                Frm.Txt_Search01.Focus()
                ' Typing "1" finds slip 00000001, so the search matches the number without its
                ' leading zeros.
                Frm.Txt_Search01.Text = "1"
                ' Return is sent through the search box's private KeyDown handler, which runs the
                ' search.
                CallPrivate(Frm, "Txt_SearchTextBox_KeyDown", Frm.Txt_Search01, New KeyEventArgs(Keys.Return))
                Application.DoEvents()
                Assert.Equal("00000001", Frm.Txt_JisyaDenpyouNo.Text)
                Assert.Equal("000001", Box(Frm, TxtCustomer).Text)
                Assert.Equal("000001", Box(Frm, TxtGoods1).Text)
            End Using
        End Using
        Call ResetProcessState()
    End Sub

    ' 2. 新規(F キー・メニュー)で伝票が空になり、明細行と伝票を削除キーで削除できる。数量の欄は文字を受け付けない
    <Fact>
    Public Sub NewSlipDeleteLineAndSlipAndLetterInQuantity()
        NewData()
        ' The configured function keys; the same object supplies the New and Delete keys below.
        Dim FKey = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = AddressOf CloseLists}
            Using Frm = OpenForm()
                Dim DK = Field(Of NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)(Frm, "Cls_NowDenpyouKind")
                ' A letter typed in a quantity box is refused by the box.
                Dim Suu As TextBox = Box(Frm, TxtSuu1)
                Suu.Focus()
                ' A letter 'a' is sent as a KeyPress to the quantity box. Handled set to True
                ' means the box refused it.
                Dim Args As New KeyPressEventArgs("a"c)
                ' OnKeyPress is protected, so it is invoked through reflection, which raises
                ' KeyPress to the form's handlers.
                GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Suu, New Object() {Args})
                Assert.True(Args.Handled)

                EnterSlip(Frm)
                Save(Frm, Driver)
                ' New on a saved slip empties the boxes and returns to new mode.
                PressKey(Frm, FKey.Int_Key_NEWData)
                Assert.Equal("新規", Frm.Lbl_EditKind.Text)
                Assert.Equal("", Box(Frm, TxtGoods1).Text)
                Frm.Btn_FirstData.PerformClick()
                Application.DoEvents()
                Assert.Equal("000001", Box(Frm, TxtCustomer).Text)
                ' The New menu item does the same as the New key.
                Frm.TSMI_New.PerformClick()
                Application.DoEvents()
                Assert.Equal("新規", Frm.Lbl_EditKind.Text)
                Assert.Equal("", Box(Frm, TxtCustomer).Text)

                ' Delete the first detail line: the second moves up.
                Frm.Btn_FirstData.PerformClick()
                Application.DoEvents()
                DK.Cls_TextBox(TxtGoods1).SetTextBox.Focus()
                CallPrivate(Frm, "TextBox_PreviewKeyDown", DK.Cls_TextBox(TxtGoods1), New PreviewKeyDownEventArgs(FKey.Int_Key_Delete))
                Application.DoEvents()
                Assert.Equal("000002", Box(Frm, TxtGoods1).Text)
                Assert.Equal("", Box(Frm, TxtGoods1 + LineStep).Text)

                ' Delete the slip from the customer box.
                Driver.Messages.Clear()
                DK.Cls_TextBox(TxtCustomer).SetTextBox.Focus()
                ' The delete key in the customer box deletes the whole slip. The confirmation is
                ' answered Yes by the driver.
                CallPrivate(Frm, "TextBox_PreviewKeyDown", DK.Cls_TextBox(TxtCustomer), New PreviewKeyDownEventArgs(FKey.Int_Key_Delete))
                Application.DoEvents()
                Assert.Equal("伝票を削除しました。", Driver.Messages.Last)
                Assert.Equal("新規", Frm.Lbl_EditKind.Text)
                ' With the only slip deleted, the data file counts no records.
                Assert.Equal(0L, ClsPub_DataFile.GetDataCount(Field(Of NSDDataFile.NSD_DataFileInfo)(Frm, "Cls_FileInfo"), NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN))
            End Using
        End Using
        Call ResetProcessState()
    End Sub

    ' 2. 新規で「現在の内容をコピー」に答えると、得意先と明細が残った新規伝票になり、別の伝票として登録される
    <Fact>
    Public Sub NewSlipCopiesTheCurrentOne()
        NewData()
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = AddressOf CloseLists}
            Using Frm = OpenForm()
                ' Turns on the question about copying the current slip on New. The driver's Yes
                ' keeps the customer and lines in a new slip.
                ClsPub_PgInfo.Cls_SystemInfo.Bln_CheckNewDataUseReadData = True
                EnterSlip(Frm)
                Save(Frm, Driver)
                Frm.Btn_FirstData.PerformClick()
                Application.DoEvents()
                Assert.Equal("編集", Frm.Lbl_EditKind.Text)
                Driver.Messages.Clear()
                Frm.TSMI_New.PerformClick()
                Application.DoEvents()
                Assert.Contains("現在の内容をコピーして新しい伝票を作成しますか？", Driver.Messages)
                Assert.Equal("新規", Frm.Lbl_EditKind.Text)
                Assert.Equal("000001", Box(Frm, TxtCustomer).Text)
                Assert.Equal("000002", Box(Frm, TxtGoods1 + LineStep).Text)
                Assert.Equal("350", Box(Frm, TxtTotalBaika).Text)
                Save(Frm, Driver)
                ' The copy is saved as a separate slip with the next number.
                Assert.Contains("自社伝票№：00000002", String.Join("/", Driver.Messages))
                ' The original and the copy are both in the file.
                Assert.Equal(2L, ClsPub_DataFile.GetDataCount(Field(Of NSDDataFile.NSD_DataFileInfo)(Frm, "Cls_FileInfo"), NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN))
            End Using
        End Using
        Call ResetProcessState()
    End Sub

    ' 2. 呼び出して直した伝票で新規(F2)を押すと確かめ、「いいえ」なら伝票と直した数量が残る
    <Fact>
    Public Sub NewOnAChangedCalledUpSlipAsksFirst()
        NewData()
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = AddressOf CloseLists}
            Using Frm = OpenForm()
                EnterSlip(Frm)
                Save(Frm, Driver)
                Frm.Btn_FirstData.PerformClick()
                Application.DoEvents()
                TypeInto(Frm, TxtSuu1, "4")
                Driver.Messages.Clear()
                ' No to the question about going back to new entry, so nothing on screen is lost.
                Driver.Answer = DialogResult.No
                PressKey(Frm, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData)
                ' Exactly one message, the confirmation, is shown.
                Assert.Equal({"新規入力状態に戻します。" & vbCrLf & "よろしいですか？"}, Driver.Messages.ToArray)
                Assert.Equal("編集", Frm.Lbl_EditKind.Text)
                Assert.Equal("4", Box(Frm, TxtSuu1).Text)
            End Using
        End Using
        Call ResetProcessState()
    End Sub

    ' 2. 一覧で選んだ伝票は、先頭・最終ボタンを押し直しても先頭・最終の伝票を出す
    <Fact>
    Public Sub APickedSlipListShowsItsFirstAndLastSlip()
        NewData()
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = AddressOf CloseLists}
            Using Frm = OpenForm()
                EnterSlip(Frm)
                Save(Frm, Driver)
                EnterSlip(Frm)
                Save(Frm, Driver)
                ' The help list opened by the list button is answered by TankaGoodsTests.PickAll.
                Driver.OnForm = AddressOf TankaGoodsTests.PickAll
                Frm.Btn_HelpList.PerformClick()
                Application.DoEvents()
                Driver.Messages.Clear()
                Dim Shown As New List(Of String)
                ' Last is pressed twice: the second press must still show the last slip, 00000002.
                For Each Btn As Button In {Frm.Btn_FirstData, Frm.Btn_LastData, Frm.Btn_LastData}
                    Btn.PerformClick()
                    Application.DoEvents()
                    Shown.Add(Frm.Txt_JisyaDenpyouNo.Text)
                Next
                ' The messages are appended to the numbers, so any message shown while browsing
                ' makes the arrays differ.
                Shown.AddRange(Driver.Messages)
                Assert.Equal({"00000001", "00000002", "00000002"}, Shown.ToArray)
            End Using
        End Using
        Call ResetProcessState()
    End Sub

    ''' <summary>Picks the first record the help list shows (searching all when it shows none) and answers OK.</summary>
    Private Shared Sub PickFirst(ByVal F As Form)
        Dim Lst As SFrm_HelpList = TryCast(F, SFrm_HelpList)
        ' Acts only on a modal help list whose Tag is set; any other form is left alone.
        If Lst Is Nothing OrElse Not Lst.Modal OrElse Lst.Tag Is Nothing Then Return
        ' An empty list is searched in full once. If it is still empty, the list is left open.
        If Lst.LV_Data.Items.Count = 0 Then Lst.Btn_SearchData.PerformClick()
        If Lst.LV_Data.Items.Count = 0 Then Return
        Lst.LV_Data.Items(0).Selected = True
        Lst.OK_Button.PerformClick()
    End Sub

    ' 4. 得意先と商品を一覧ボタンで選ぶと、得意先名と単価(金額)が伝票に入る
    <Fact>
    Public Sub CustomerAndGoodsArePickedFromTheHelpLists()
        NewData()
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = AddressOf PickFirst}
            Using Frm = OpenForm()
                Dim DK = Field(Of NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)(Frm, "Cls_NowDenpyouKind")
                Box(Frm, TxtCustomer).Focus()
                ' SetButton is the customer box's list button. PickFirst picks the first record,
                ' customer 000001.
                DK.Cls_TextBox(TxtCustomer).SetButton.PerformClick()
                Application.DoEvents()
                Box(Frm, TxtGoods1).Focus()
                DK.Cls_TextBox(TxtGoods1).SetButton.PerformClick()
                Application.DoEvents()
                TypeInto(Frm, TxtSuu1, "2")
                Assert.Equal("000001", Box(Frm, TxtCustomer).Text)
                Assert.Equal("第一商店", Box(Frm, TxtCustomer + 1).Text)
                Assert.Equal("000001", Box(Frm, TxtGoods1).Text)
                ' Goods 000001 at 100 × 2 gives 200.
                Assert.Equal("200", Box(Frm, TxtKin1).Text)
            End Using
        End Using
        Call ResetProcessState()
    End Sub

    ' 4. 得意先・商品の欄で F1 を押すとその一覧が開き、選んだ商品は番号を打ったときと同じく品名と単価が入る
    <Fact>
    Public Sub F1OpensTheBoxListAndThePickedGoodsFillsTheLine()
        NewData()
        ' A goods as the goods program writes it: the common record linked to its Type C record.
        Dim C As New NSDSystemTable.NSDTbl_GoodsTypeCInfo
        C.Str_No = "000003" : C.Str_HinName = "ノート"
        Dim G As New NSDSystemTable.NSDTbl_GoodsCommonInfo
        G.Str_No = "000003" : G.Str_RName = "ノート" : G.Str_Tanka1 = "200" : G.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        ' New Long(10) makes an array of 11 elements (0 to 10). The number of the Type C record,
        ' written first, goes into slot ID_GoodsTypeCInfo + 1.
        G.Int64_LinkDataID = New Long(10) {}
        G.Int64_LinkDataID(NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsTypeCInfo + 1) = WriteRecord(C, NSDSystemTable.TableNo.Tbl_GoodsTypeCInfo)
        WriteRecord(G, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo)
        ' Picks the last record of the list (the one customer, the goods 000003).
        Dim PickLast As Action(Of Form) = Sub(F As Form)
                                              Dim Lst As SFrm_HelpList = TryCast(F, SFrm_HelpList)
                                              If Lst Is Nothing OrElse Not Lst.Modal OrElse Lst.Tag Is Nothing Then Return
                                              If Lst.LV_Data.Items.Count = 0 Then Lst.Btn_SearchData.PerformClick()
                                              If Lst.LV_Data.Items.Count = 0 Then Return
                                              ' Picks the last item of the list. For customers
                                              ' that is the one customer, and for goods it is
                                              ' 000003.
                                              Lst.LV_Data.Items(Lst.LV_Data.Items.Count - 1).Selected = True
                                              Lst.OK_Button.PerformClick()
                                          End Sub
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = PickLast}
            Using Frm = OpenForm()
                For Each I As Integer In {TxtCustomer, TxtGoods1}
                    Box(Frm, I).Focus()
                    Application.DoEvents()
                    ' F1 is sent through KeyIn, as the message loop hands on a key.
                    KeyIn(Box(Frm, I), Keys.F1)
                    Dim Until As Date = Now.AddSeconds(10)
                    ' Waits up to ten seconds, pumping messages, until the pick fills the box.
                    Do While Now < Until AndAlso Box(Frm, I).Text = ""
                        Application.DoEvents()
                    Loop
                Next
                Assert.Equal("第一商店", Box(Frm, TxtCustomer + 1).Text)
                Assert.Equal("000003", Box(Frm, TxtGoods1).Text)
                ' 品名 and 単価 of the line
                Assert.Equal("ノート", Box(Frm, TxtGoods1 + 1).Text)
                Assert.Equal("200", Box(Frm, TxtGoods1 + 6).Text)
            End Using
        End Using
        Call ResetProcessState()
    End Sub

    ' 4. 伝票の台帳ボタンから得意先・商品台帳が、Ctrl を押しながら商品の台帳ボタンで単価台帳が開く
    <Fact>
    Public Sub MastersOpenFromTheSlip()
        NewData()
        Dim Opened As New List(Of String)
        Dim CloseMaster As Action(Of Form) = Sub(F As Form)
                                                 ' Each master form is recorded and closed the first
                                                 ' time its type is seen. A form whose type is
                                                 ' already recorded is left to run.
                                                 If F.Modal AndAlso F.GetType().Name <> "SFrm_UriageMain" AndAlso Not Opened.Contains(F.GetType().Name) Then
                                                     Opened.Add(F.GetType().Name)
                                                     F.Close()
                                                 End If
                                             End Sub
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = CloseMaster}
            Using Frm = OpenForm()
                Dim DK = Field(Of NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)(Frm, "Cls_NowDenpyouKind")
                Box(Frm, TxtCustomer).Focus()
                Frm.Btn_Write_Customer.PerformClick()
                Application.DoEvents()
                ' The goods box's master button is taken from its SetOtherFormObject.
                Dim GoodsWrite As Button = CType(DK.Cls_TextBox(TxtGoods1).SetOtherFormObject, NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button
                GoodsWrite.PerformClick()
                Application.DoEvents()
                ' Ctrl held (Mono's X11 key state) while the goods button is clicked
                Dim KeyState As Byte() = CtrlKeyState()
                ' The table is indexed by Keys.ControlKey. The high bit, &H80, marks the key as
                ' held, and Control.ModifierKeys then reports Ctrl.
                KeyState(Keys.ControlKey) = &H80
                Try
                    GoodsWrite.PerformClick()
                    Application.DoEvents()
                Finally
                    ' The Finally clears the flag, so later clicks and tests do not see Ctrl held.
                    KeyState(Keys.ControlKey) = 0
                End Try
                ' Customer button, goods button, then goods button with Ctrl: each opens its own
                ' master, in that order.
                Assert.Equal({"SFrm_CustomerMain", "SFrm_GoodsMain", "SFrm_Tanka"}, Opened.ToArray)
            End Using
        End Using
        Call ResetProcessState()
    End Sub

    ' 4. 商品の欄で F7 (台帳登録) は商品台帳を、F8 (単価登録) は単価台帳を開く
    <Fact>
    Public Sub F7AndF8OpenTheGoodsAndUnitPriceMasters()
        NewData()
        Dim Opened As New List(Of String)
        Dim CloseMaster As Action(Of Form) = Sub(F As Form)
                                                 ' Records every visible modal form other than the
                                                 ' slip form, including a repeat of the same type, so
                                                 ' a second master opened by one key would show.
                                                 If F.Modal AndAlso F.GetType().Name <> "SFrm_UriageMain" AndAlso F.Visible Then
                                                     Opened.Add(F.GetType().Name)
                                                     F.Close()
                                                 End If
                                             End Sub
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = CloseMaster}
            Using Frm = OpenForm()
                For Each IntKey As Keys In {Keys.F7, Keys.F8}
                    Box(Frm, TxtGoods1).Focus()
                    Application.DoEvents()
                    KeyIn(Box(Frm, TxtGoods1), IntKey)
                Next
                Assert.Equal({"SFrm_GoodsMain", "SFrm_Tanka"}, Opened.ToArray)
            End Using
        End Using
        Call ResetProcessState()
    End Sub

    ''' <summary>Mono's table of held keys, which Control.ModifierKeys reads.</summary>
    Private Shared Function CtrlKeyState() As Byte()
        Dim Asm As Assembly = GetType(Form).Assembly
        ' Reads the static Keyboard field of Mono's internal X11 driver. Outside Mono's
        ' System.Windows.Forms this type is absent, GetType returns Nothing, and the call throws.
        Dim Kb As Object = Asm.GetType("System.Windows.Forms.XplatUIX11").GetField("Keyboard", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        ' The returned array is the driver's own table, not a copy, so writing into it changes the
        ' key state that forms read.
        Return CType(Kb.GetType().GetField("key_state_table", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Kb), Byte())
    End Function

    ' 5. 登録した伝票の請求日(納品日)以降に請求〆が2回済むと、呼び出した伝票は編集できず登録できない
    <Fact>
    Public Sub SlipInABilledPeriodCannotBeEdited()
        NewData()
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = AddressOf CloseLists}
            Using Frm = OpenForm()
                EnterSlip(Frm)
                TypeInto(Frm, TxtNouhinDay, "2024/05/20")
                ' A new slip is not edit-locked.
                Assert.False(Field(Of Boolean)(Frm, "BlnCls_EditLock"))
                Save(Frm, Driver)
                ' Two billing closings for the customer (link = its record number) after the slip's billing date.
                Dim LngCustomer As Long = Field(Of Long)(Frm, "Int64Prv_CustomerID")
                ' Two billing closings, both after the slip's billing date.
                For Each StrEnd As String In New String() {"2024/05/31", "2024/06/30"}
                    Dim S As New NSDSystemTable.CYRIBEXTbl_Saiken
                    S.Str_Seikyu_LinkNo = LngCustomer.ToString : S.Date_Seikyu_EndDay = CDate(StrEnd) : S.Int_SeikyuMoney = 12345 : S.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
                    WriteRecord(S, NSDSystemTable.TableNo.Tbl_Saiken)
                Next
                ' New and then First call the slip up again after the closings exist, so the lock
                ' is worked out on call-up.
                PressKey(Frm, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData)
                Frm.Btn_FirstData.PerformClick()
                Application.DoEvents()
                Assert.Equal("2024/05/20", Box(Frm, TxtNouhinDay).Text)
                ' The called-up slip is locked, shows the notice that it cannot be saved, and
                ' cannot be written.
                Assert.True(Field(Of Boolean)(Frm, "BlnCls_EditLock"))
                Assert.True(Frm.Lbl_SaikenMsg.Visible)
                Assert.Contains("登録はできません。", Frm.Lbl_SaikenMsg.Text)
                Assert.False(Frm.TSMI_Write.Enabled)
            End Using
        End Using
        Call ResetProcessState()
    End Sub

    ' 5. 年月日をそのままに締日のある得意先を入れると請求日が入り、その請求日で登録される
    <Fact>
    Public Sub BillDateFollowsTheCustomerEnteredAfterTheDate()
        NewData()
        ' 20日締め、当月20日請求の得意先
        Dim C As New NSDSystemTable.NSDTbl_CustomerCommonInfo
        C.Str_No = "000002" : C.Str_Name = "第二商店" : C.Str_RName = "第二商店" : C.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        ' The customer closes on the 20th and is billed on the 20th of the same month (month
        ' offset 0).
        C.Str_SimeDay1 = "20" : C.Str_SeikyuMonth1 = "0" : C.Str_SeikyuDay1 = "20"
        WriteRecord(C, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = AddressOf CloseLists}
            Using Frm = OpenForm()
                Dim IntSeikyuDay As Integer = Field(Of NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)(Frm, "Cls_NowDenpyouKind").IntCls_SeikyuDayIndex
                ' The billing date box is empty until a customer with closing days is entered.
                Assert.Equal("", Box(Frm, IntSeikyuDay).Text)
                TypeInto(Frm, TxtCustomer, "000002")
                TypeInto(Frm, TxtGoods1, "000001")
                TypeInto(Frm, TxtSuu1, "2")
                ' The billing date shown is kept and compared after saving and calling up, so it
                ' must have been saved with the slip.
                Dim StrSeikyuDay As String = Box(Frm, IntSeikyuDay).Text
                Assert.True(IsDate(StrSeikyuDay), "no 請求日")
                Save(Frm, Driver)
                Frm.Btn_FirstData.PerformClick()
                Application.DoEvents()
                Assert.Equal(StrSeikyuDay, Box(Frm, IntSeikyuDay).Text)
            End Using
        End Using
        Call ResetProcessState()
    End Sub

    ' 6. 入力文字サイズ・表示色・画面サイズを変えると設定に保存され、次に開いた伝票画面で使われる
    <Fact>
    Public Sub DisplaySettingsChangeAndAreKept()
        NewData()
        ' Reset both before the test and in the Finally, so the kept settings start and end at
        ' their defaults whatever the test does.
        DefaultDisplaySettings()
        Try
            Dim SetColor As Action(Of Form) = Sub(F As Form)
                                                  Dim Dlg As Dialog_Color = TryCast(F, Dialog_Color)
                                                  If Dlg Is Nothing Then
                                                      CloseLists(F)
                                                  ElseIf Dlg.Visible AndAlso Dlg.ColorInfo.Str_InputTextBackColor <> "#FFFF00" Then
                                                      Dlg.ColorInfo.Str_InputTextBackColor = "#FFFF00"
                                                      ' OK_Button_Click_Sub is called directly to apply
                                                      ' the changed colour information.
                                                      Dlg.OK_Button_Click_Sub()
                                                  End If
                                              End Sub
            Dim IntWidth As Integer
            Dim SngFont As Single
            Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = SetColor}
                Using Frm = OpenForm()
                    IntWidth = Frm.Width
                    SngFont = Box(Frm, TxtCustomer).Font.Size
                    Frm.TSMI_InputTxtSize_04.PerformClick()
                    ' The input text size is used at once: a box being entered takes it.
                    Box(Frm, TxtCustomer).Focus()
                    Application.DoEvents()
                    ' The larger input text size is applied to a box as it is entered.
                    Assert.True(Box(Frm, TxtCustomer).Font.Size > SngFont)
                    Frm.Txt_Search01.Focus()
                    Application.DoEvents()
                    Frm.TSMI_DispColor.PerformClick()
                    ' Screen size: yes to the change, no to the restart.
                    Dim Tmr As New Timer With {.Interval = 10}
                    AddHandler Tmr.Tick, Sub() If Driver.Messages.Count >= 1 Then Driver.Answer = DialogResult.No
                    Tmr.Start()
                    Frm.TSMI_Size_Middle.PerformClick()
                    ' Stopped once the menu click has returned, and the answer set back to Yes.
                    Tmr.Stop()
                    Driver.Answer = DialogResult.Yes
                End Using
                ' Resetting the process state lets the second form start as a new program would
                ' and read the kept settings.
                Call ResetProcessState()
                Using Frm = OpenForm()
                    Assert.True(Frm.TSMI_InputTxtSize_04.Checked)
                    Assert.True(Frm.TSMI_Size_Middle.Checked)
                    ' #FFFF00 is FromArgb(255, 255, 0), here as the colour of the customer box
                    ' when it has focus.
                    Assert.Equal(Color.FromArgb(255, 255, 0).ToArgb, Field(Of NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)(Frm, "Cls_NowDenpyouKind").Cls_TextBox(TxtCustomer).GotFocusColor.ToArgb)
                    ' The middle screen size makes the form wider than the default one measured
                    ' first.
                    Assert.True(Frm.Width > IntWidth)
                End Using
            End Using
        Finally
            Call ResetProcessState()
            DefaultDisplaySettings()
        End Try
    End Sub

    ''' <summary>Puts the input text size, screen size and colours back to their defaults in the kept settings.</summary>
    Private Shared Sub DefaultDisplaySettings()
        ' New default size and colour objects are written to the settings file. The input text
        ' size and screen size are reset with them.
        ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize = New ClsSystemMain.NSDPgSystemDispSizeInfo
        ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo = New ClsSystemMain.NSDPgSystemColorInfo
        Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, False)
    End Sub

    ''' <summary>Types a value into the slip's text box number I and leaves it, as the form's focus handlers do.</summary>
    Private Shared Sub TypeInto(ByVal Frm As SFrm_UriageMain, ByVal I As Integer, ByVal StrVal As String)
        Dim DK = Field(Of NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)(Frm, "Cls_NowDenpyouKind")
        Dim Txt As TextBox = DK.Cls_TextBox(I).SetTextBox
        ' Waits until the box has focus, or cannot take it, so that the text is set while the box
        ' is being entered.
        Txt.Focus()
        WaitUntil(Function() Txt.Focused OrElse Not Txt.CanFocus)
        ' The text is set directly, without key events, so per-key checks such as the letter
        ' filter do not run.
        Txt.Text = StrVal
        ' Leaving the box (focus to the search box) runs the form's checks and look-ups.
        Frm.Txt_Search01.Focus()
        ' Waits for the focus to reach the search box, so the leave handlers have run before the
        ' caller reads other boxes.
        WaitUntil(Function() Frm.Txt_Search01.Focused)
    End Sub

    ''' <summary>Closes a help list that opens by itself (Cancel).</summary>
    Friend Shared Sub CloseLists(ByVal F As Form)
        ' Setting DialogResult on a modal form ends its ShowDialog. The slip form and modeless
        ' forms are left alone.
        If F.Modal AndAlso F.GetType().Name <> "SFrm_UriageMain" Then
            F.DialogResult = DialogResult.Cancel
        End If
    End Sub

    Friend Shared Function Field(Of T)(ByVal Obj As Object, ByVal StrVal_Name As String) As T
        ' GetField searches the runtime type. A private field declared on a base class is not
        ' found, an unknown name throws NullReferenceException at GetValue, and a value of another
        ' type fails the CType cast.
        Return CType(Obj.GetType().GetField(StrVal_Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Obj), T)
    End Function

End Class
