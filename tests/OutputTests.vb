Imports System.IO
Imports System.Reflection
Imports Xunit
Imports Menu

''' <summary>
''' The output programs through their real forms, on a data folder registered the way the ledger
''' program registers one, holding two customers, three sales slips and a payment:
''' sales totals (021), invoices (002) and the picking list (014).
''' </summary>
<Collection("WinForms")>
Public Class OutputTests

    ''' <summary>
    ''' Reference date for all the data: each sales slip carries it as its billing date and is dated
    ''' five days earlier (2024-05-15), and the payment is dated ten days earlier (2024-05-10). A
    ''' range of 2024/05/01 to 2024/05/31, or a cut-off on the 20th, therefore takes in every slip.
    ''' </summary>
    Private Shared ReadOnly SeikyuDay As New Date(2024, 5, 20)

    ''' <summary>A data folder registered for this program name, with its customers and slips.</summary>
    Friend Class TestData
        ''' <summary>
        ''' A unique temporary folder that NewData registers as the program's data folder; each call
        ''' gets its own, so the records of one test never appear in another.
        ''' </summary>
        Public Folder As String
        ''' <summary>
        ''' Record numbers that WriteRecord returned for the two customers. Slips, payments and
        ''' saved Tbl_Saiken rows refer to a customer by this number as text, not by its "001"/"002"
        ''' code.
        ''' </summary>
        Public Customer1 As Long
        Public Customer2 As Long
    End Class

    ''' <summary>
    ''' Writes one record into the data file mapped to Table and returns the record number the write
    ''' reports back through LngNo. A failed write fails the test here rather than leaving later
    ''' lookups to miss.
    ''' </summary>
    Private Shared Function WriteRecord(ByVal Obj As Object, ByVal Table As NSDSystemTable.TableNo) As Long
        Dim LngNo As Long = 0
        Assert.True(ClsPub_DataFile.Write_DataFile(Obj, 0, ClsPub_Table.IntPub_TableFileNo(Table), LngNo))
        Return LngNo
    End Function

    ''' <summary>
    ''' Writes one header with its detail lines as a single slip in the head-plus-detail style.
    ''' Every record number is passed as zero, one per header and one per line, and the lines are
    ''' joined to the header through the id fields named below.
    ''' </summary>
    Private Shared Sub WriteSlip(ByVal Head As Object, ByVal Lines() As Object, ByVal HeadTable As NSDSystemTable.TableNo,
                                 ByVal LineTable As NSDSystemTable.TableNo, ByVal Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND)
        Dim Write As New NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO
        With Write
            .Cls_HeaerData = New Object() {Head}
            ' One header record number, matching the single header in Cls_HeaerData.
            .Int64_HeaderRecodeNo = New Long() {0}
            .Int_HeaderFileNo = New NSDDataFile.NSD_FILE_NO() {ClsPub_Table.IntPub_TableFileNo(HeadTable)}
            .Int_DataStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI
            .Str_DenpyouNoField = StrPub_Field_Name_JisyaDenpyouNo
            .Str_HeaderMeisaiId_Field = StrPub_Field_Name_DenpyouMeisaiID
            .Str_Aitesaki_DenpyouNo_Field = New String() {"Str_AitesakiDenpyouNo"}
            .Cls_MeisaiData = Lines
            ' New Long(n - 1) {} yields n zeroed elements, one per detail line; for the one-line
            ' slips used here that is {0}.
            .Int64_MeisaiRecodeNo = New Long(Lines.Length - 1) {}
            .Int_MeisaiFileNo = New NSDDataFile.NSD_FILE_NO() {ClsPub_Table.IntPub_TableFileNo(LineTable)}
            .Str_MeisaiHeaderId_Field = StrPub_Field_Name_DenpyouAtamagakiID
            .Int_HeaderMeisaiLinkStyle = NSDDataFile.NSD_DENPYOU_DATA_LINK_STYLE.STYLE_HEAD_DATA_IN_MEISAI_ID
        End With
        ' The slip kind passed by each caller decides the layout of the header: D_Hyakaten01 for
        ' the plain sales slips, D_NyuukinDenpyou for the payment, and D_Kashi or D_Type_C for the
        ' other sales layouts.
        Assert.True(ClsPub_DataFile.Write_DenpyouFile(Write, Kind))
    End Sub

    ''' <summary>
    ''' Enters a one-line sales slip whose header selling and cost totals and line amount all equal
    ''' Amount, so the slip agrees with its single line. Goods is a goods record number as text;
    ''' Customer is a customer record number. For example, SalesSlip(C1, "1", G1, 1000, 3) records 3
    ''' of G1 for 1,000.
    ''' </summary>
    Private Shared Sub SalesSlip(ByVal Customer As Long, ByVal No As String, ByVal Goods As String, ByVal Amount As Integer, ByVal Qty As Integer)
        Dim Head As New NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info
        Head.Str_JisyaDenpyouNo = No
        Head.Str_CustomerLinkNo = Customer.ToString
        ' Five days before the billing date, so the slip lies inside every date range the tests
        ' use and before the 20th cut-off.
        Head.Date_Day01 = SeikyuDay.AddDays(-5)
        Head.Date_SeikyuDay = SeikyuDay
        Head.Str_TotalBaika = Amount.ToString
        Head.Str_TotalGenka = Amount.ToString
        Head.Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA
        Dim Line As New NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info
        Line.Str_GyouNo = "1"
        Line.Str_Goods_LinkNo = Goods
        Line.Str_BaikaKin = Amount.ToString
        Line.Str_OderSuu = Qty.ToString
        WriteSlip(Head, New Object() {Line}, NSDSystemTable.TableNo.Tbl_UriageDenpyou, NSDSystemTable.TableNo.Tbl_UriageMeisai,
                  NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01)
    End Sub

    ''' <summary>
    ''' Registers a new data folder for the program (program settings, data files, data version,
    ''' as the ledger program does) and enters two customers, three sales slips and a payment.
    ''' </summary>
    Private Shared Function NewData() As TestData
        Dim Data As New TestData
        ' The "N" format gives 32 hex digits without hyphens, so the folder name is unique per
        ' call.
        Data.Folder = Path.Combine(Path.GetTempPath(), "output_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Data.Folder)

        ' The names the programs' Load sets before it reads the settings; the print-size helper a
        ' new process holds (an earlier program's end released it).
        ClsPub_NSDPBPS = New NSDPrintOut
        Call SetStartResetFlag()
        Call SetSystemLProgramName(CstClsStr_SystemName)
        Call System_Initialize(CstClsStr_SystemName, CstClsStr_SystemOldName, True)
        ' A fresh program-info object with defaults, pointed at the new folder. No setting from an
        ' earlier test carries over, and the client-data and printer-info folders sit inside this
        ' folder.
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        Call SetDefaultPgInfo(ClsPub_PgInfo)
        ClsPub_PgInfo.Str_SystemDataFolder = Data.Folder
        ClsPub_PgInfo.Str_SystemClientDataFolder = Path.Combine(Data.Folder, "ClientData")
        ClsPub_PgInfo.Str_SystemPrinterInfoFolder = Path.Combine(Data.Folder, "PrinterInfo")
        ' A new table map must exist before InitDataFileInfo builds the data files. WriteRecord
        ' and WriteSlip later turn table numbers into file numbers through ClsPub_Table.
        ClsPub_Table = New NSDSystemTable
        Using ClsInit As New Cls_Main_Init
            Assert.True(ClsInit.InitDataFileInfo(Data.Folder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite))
        End Using
        ' Reads the management record, stamps it with the program's current major data version and
        ' writes it back, so the folder carries the version IntPub64_DataVersion_Major.
        Dim Mng As New NSDDataFile.NSD_DATA_ManagementRecodeInfo
        ClsPub_DataFile.ReadWrite_ManagementRecode(NSDDataFile.NSD_FILE_READ_WRITE.FILE_READ, Mng)
        Mng.Int64_Version_Major = IntPub64_DataVersion_Major
        ClsPub_DataFile.ReadWrite_ManagementRecode(NSDDataFile.NSD_FILE_READ_WRITE.FILE_WRITE, Mng)
        ' Saves the settings that name this folder to the program and system ini files, so the
        ' folder is registered on file as well as in memory.
        Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, False)

        Dim C1 As New NSDSystemTable.NSDTbl_CustomerCommonInfo
        ' Both customers close on the 20th (Str_SimeDay1 "20") and are marked usable; the invoice
        ' tests pick customers by closing day 20.
        C1.Str_No = "001" : C1.Str_Name = "第一商店" : C1.Str_RName = "第一商店" : C1.Str_SimeDay1 = "20" : C1.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        Data.Customer1 = WriteRecord(C1, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
        Dim C2 As New NSDSystemTable.NSDTbl_CustomerCommonInfo
        C2.Str_No = "002" : C2.Str_Name = "第二商会" : C2.Str_RName = "第二商会" : C2.Str_SimeDay1 = "20" : C2.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        Data.Customer2 = WriteRecord(C2, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)

        ' 商品 G1, G2: 明細は商品のレコード№で結ぶ
        Dim G1 = WriteRecord(New NSDSystemTable.NSDTbl_GoodsCommonInfo With {.Str_No = "G1", .Str_RName = "机", .Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK}, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo).ToString
        ' The goods are written before the slips because the slip lines refer to goods by the
        ' record number WriteRecord reports.
        Dim G2 = WriteRecord(New NSDSystemTable.NSDTbl_GoodsCommonInfo With {.Str_No = "G2", .Str_RName = "椅子", .Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK}, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo).ToString
        ' Customer1 gets 1,000 + 2,500 = 3,500 in sales over two slips and Customer2 gets 4,000.
        ' By goods, G1 sells 3 + 2 = 5 and G2 sells 5.
        SalesSlip(Data.Customer1, "1", G1, 1000, 3)
        SalesSlip(Data.Customer1, "2", G2, 2500, 5)
        SalesSlip(Data.Customer2, "3", G1, 4000, 2)

        ' One payment of 500 from Customer1, dated 2024-05-10, before the cut-off. Customer1's
        ' invoice balance thus becomes 0 - 500 + 3,500 = 3,000.
        Dim Pay As New NSDSystemTable.NSDTbl_NyuukinDenpyou
        Pay.Str_JisyaDenpyouNo = "1"
        Pay.Str_Nyukin_LinkNo = Data.Customer1.ToString
        Pay.Date_NyukinDay = SeikyuDay.AddDays(-10)
        Pay.Date_NyukinProcessDay = SeikyuDay.AddDays(-10)
        Dim PayLine As New NSDSystemTable.NSDTbl_NyuukinMeisai
        PayLine.Str_GyouNo = "1"
        PayLine.Str_NyukinMoney = "500"
        ' The payment uses its own header and detail tables and its own slip kind, through the
        ' same WriteSlip path.
        WriteSlip(Pay, New Object() {PayLine}, NSDSystemTable.TableNo.Tbl_NyukinDenpyou, NSDSystemTable.TableNo.Tbl_NyukinMeisai,
                  NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_NyuukinDenpyou)
        Return Data
    End Function

    ''' <summary>Shows the program's main form as the menu starts it, registered (the test's own state).</summary>
    Private Shared Function OpenForm(Of T As {Form, New})() As T
        ' The output tests run with this flag True. ExportToExcel shows that with False the
        ' spreadsheet output is refused with the trial message.
        BlnPub_SampleProgram = True
        ClsPub_PG_RUN_INFO.Int32_Priority01 = 2
        Dim Frm As New T
        Frm.Show()
        ' Processes pending window messages, so Load and any close it triggers take effect before
        ' the visibility check.
        Application.DoEvents()
        ' A form that closes itself while starting fails here, instead of in a later control
        ' lookup.
        Assert.True(Frm.Visible, "the form closed at start")
        Return Frm
    End Function

    ''' <summary>
    ''' Closes the program as the end key does, answering its end confirmation; then gives the process
    ''' back the state it had (trial, and the print-size helper, fonts and icons the program's end released).
    ''' </summary>
    Private Shared Sub CloseForm(ByVal Frm As Form)
        ' The driver answers Yes to the end confirmation. Close runs inside its Using block, so
        ' the answer is in place while the form asks.
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
            Frm.Close()
        End Using
        ' Puts back the shared state that the program's end changed, so the next NewData and
        ' OpenForm start from the same state as the first test did.
        BlnPub_SampleProgram = False
        ClsPub_NSDPBPS = New NSDPrintOut
        ClsPub_AllFont = New NSDClass.NSD_FontInfo.NSDFontInfo
        ClsPub_CheckFont = New NSDClass.NSD_FontInfo
        ClsPub_PgImage = New NSDClass.NSD_ImageList
    End Sub

    ''' <summary>
    ''' Finds the named radio button in any nested container. Find returns an empty array for a
    ''' missing name, so (0) then throws IndexOutOfRangeException, and a control of another type
    ''' fails the cast.
    ''' </summary>
    Private Shared Function RadioOf(ByVal Frm As Form, ByVal StrVal_Name As String) As RadioButton
        Return CType(Frm.Controls.Find(StrVal_Name, True)(0), RadioButton)
    End Function

    ''' <summary>
    ''' Calls a private parameterless instance method by name, as the form's own handlers would. A
    ''' missing name makes GetMethod return Nothing and the call throw NullReferenceException; an
    ''' exception inside the method arrives wrapped in a TargetInvocationException.
    ''' </summary>
    Private Shared Sub CallPrivate(ByVal Obj As Object, ByVal StrVal_Name As String)
        Obj.GetType().GetMethod(StrVal_Name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Obj, Nothing)
    End Sub

    ''' <summary>
    ''' Reads an instance field of Obj's runtime type by name, public or not, and casts it to T.
    ''' This reaches the forms' control arrays, layouts and settings objects, which have no public
    ''' accessor.
    ''' </summary>
    Private Shared Function Field(Of T)(ByVal Obj As Object, ByVal StrVal_Name As String) As T
        Return CType(Obj.GetType().GetField(StrVal_Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Obj), T)
    End Function

    ''' <summary>
    ''' Flattens a grid into one string per row, with cells joined by "|" in column order and empty
    ''' cells as "". The placeholder row for new entries is skipped, so a row whose last cell shows
    ''' 3,500 ends with "3,500".
    ''' </summary>
    Private Shared Function GridRows(ByVal Grid As DataGridView) As List(Of String)
        Dim Rows As New List(Of String)
        For Each Row As DataGridViewRow In Grid.Rows
            If Row.IsNewRow Then Continue For
            Dim Cells As New List(Of String)
            For Each Cell As DataGridViewCell In Row.Cells
                Cells.Add(If(Cell.Value Is Nothing, "", Cell.Value.ToString))
            Next
            Rows.Add(String.Join("|", Cells))
        Next
        Return Rows
    End Function

    ' 売上集計: 請求日の範囲・得意先単位で集計し、出力画面の金額が伝票の合計と合う(開始請求日が空なら最初から)
    <Theory>
    <InlineData("2024/05/01")>
    <InlineData("")>
    Public Sub SalesTotalsMatchTheSlips(ByVal StrStart As String)
        ' Each test calls NewData for its own folder and data, so no test depends on another
        ' having run.
        Dim Data = NewData()
        Using Frm = OpenForm(Of UriageSyukei.SFrm_UriagesyuukeiMain)()
            ' In this form's Cls_TextBox array, index 0 is the start billing date and index 1 the
            ' end billing date.
            Dim Texts = Field(Of SyneLin.NSDTextBox())(Frm, "Cls_TextBox")
            Texts(0).SetTextBox.Text = StrStart
            Texts(1).SetTextBox.Text = "2024/05/31"
            CType(Frm.Controls.Find("Cmb_OutStyle", True)(0), ComboBox).SelectedIndex = 0   '画面
            ' Filled by the callback with the dialog's rows the first time its grid is non-empty.
            ' If the dialog never shows data it stays Nothing, and the NotNull check fails.
            Dim Shown As List(Of String) = Nothing
            Using Driver As New DialogDriver
                Driver.OnForm = Sub(F)
                                    ' The dialog fills its grid after it is shown.
                                    If TypeOf F Is UriageSyukei.Dialog_UriagesyuukeiOutData AndAlso Shown Is Nothing Then
                                        Dim Rows = GridRows(CType(F.Controls.Find("DGV_Data", True)(0), DataGridView))
                                        ' Until the grid has rows, the callback calls the dialog's
                                        ' Activated handler by reflection, passing the dialog as
                                        ' sender and empty event arguments, as the event itself
                                        ' would.
                                        If Rows.Count > 0 Then
                                            Shown = Rows
                                            ' Shown is set before Close, and the Shown Is Nothing
                                            ' guard keeps any later call of the callback from
                                            ' touching the closed dialog.
                                            F.Close()
                                        Else
                                            ' It reads its data when first activated; under Xvfb no window manager activates it.
                                            F.GetType().GetMethod("Dialog_OutData_Activated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, New Object() {F, EventArgs.Empty})
                                        End If
                                    End If
                                End Sub
                CallPrivate(Frm, "Btn_PrintOut_Click_Sub")
                ' No message box may appear during the output; the reversed range in the next test
                ' shows that a range with no data does raise one.
                Assert.Empty(Driver.Messages)
            End Using
            Assert.NotNull(Shown)
            ' With the start date blank or 2024/05/01, the first customer must total 1,000 + 2,500
            ' = 3,500 and the second 4,000. The totals are shown with a thousands separator in the
            ' last column.
            Assert.Contains(Shown, Function(r) r.Contains("第一商店") AndAlso r.EndsWith("3,500"))
            Assert.Contains(Shown, Function(r) r.Contains("第二商会") AndAlso r.EndsWith("4,000"))
            CloseForm(Frm)
        End Using
    End Sub

    ' 売上集計: 終了請求日が開始請求日より前なら範囲にデータが無いとメッセージ
    <Fact>
    Public Sub SalesTotalsWithAnEndBeforeTheStartFindNothing()
        Dim Data = NewData()
        Using Frm = OpenForm(Of UriageSyukei.SFrm_UriagesyuukeiMain)()
            Dim Texts = Field(Of SyneLin.NSDTextBox())(Frm, "Cls_TextBox")
            ' The start date 2024/05/31 lies after the end date 2024/05/01, so the form must
            ' answer with at least one message instead of output.
            Texts(0).SetTextBox.Text = "2024/05/31"
            Texts(1).SetTextBox.Text = "2024/05/01"
            Using Driver As New DialogDriver
                CallPrivate(Frm, "Btn_PrintOut_Click_Sub")
                ' Pumps messages so that a box raised by the click is recorded before the
                ' assertion runs.
                Application.DoEvents()
                Assert.NotEmpty(Driver.Messages)
            End Using
            CloseForm(Frm)
        End Using
    End Sub

    ''' <summary>
    ''' Exports through the form's output key to Excel (no decoration): in trial the code refuses it;
    ''' registered (set for this call only) the Excel stand-in writes the book, whose text is returned.
    ''' </summary>
    Private Shared Function ExportToExcel(ByVal Frm As Form, ByVal StrVal_OutKey As String) As String
        ' Output style index 1 selects the spreadsheet output; the other tests use index 0 for the
        ' screen.
        CType(Frm.Controls.Find("Cmb_OutStyle", True)(0), ComboBox).SelectedIndex = 1
        RadioOf(Frm, "RB_Ornament01").Checked = True
        ' On the first pass the flag is False, and the only message expected is the trial refusal.
        ' Finally restores True even if that assertion fails, so the second call and later tests
        ' keep the flag.
        BlnPub_SampleProgram = False
        Try
            Using Driver As New DialogDriver
                CallPrivate(Frm, StrVal_OutKey)
                Assert.Equal({"試用状態では、Excelに出力はできません。"}, Driver.Messages.ToArray)
            End Using
        Finally
            BlnPub_SampleProgram = True
        End Try
        ' Taken before the second export. Books last written more than one second before this
        ' moment belong to earlier runs and are ignored; the second of slack allows for coarse
        ' file timestamps.
        Dim DtmStart As DateTime = DateTime.Now
        Using Driver As New DialogDriver
            CallPrivate(Frm, StrVal_OutKey)
            Assert.Empty(Driver.Messages)
        End Using
        Dim StrFolder As String = Path.Combine(Path.GetTempPath(), "ExcelStandIn")
        ' Of the books written since the start, the last by name is read. If none was written,
        ' Last throws InvalidOperationException and the test fails there.
        Dim StrBook As String = Directory.GetFiles(StrFolder, "Book_*.txt").Where(Function(S) File.GetLastWriteTime(S) >= DtmStart.AddSeconds(-1)).OrderBy(Function(S) S).Last
        Return File.ReadAllText(StrBook)
    End Function

    ' 売上集計: 請求日の範囲で集計し、Excel に出力する（試用状態では出力しない）
    <Fact>
    Public Sub SalesTotalsExportToExcel()
        Dim Data = NewData()
        Using Frm = OpenForm(Of UriageSyukei.SFrm_UriagesyuukeiMain)()
            Dim Texts = Field(Of SyneLin.NSDTextBox())(Frm, "Cls_TextBox")
            Texts(0).SetTextBox.Text = "2024/05/01"
            Texts(1).SetTextBox.Text = "2024/05/31"
            Dim StrText = ExportToExcel(Frm, "Btn_PrintOut_Click_Sub")
            Assert.Contains("第一商店", StrText)
            Assert.Contains("第二商会", StrText)
            ' Separators are removed so that 3,500 matches whether the book holds the number
            ' formatted or plain.
            Assert.Contains("3500", StrText.Replace(",", ""))
            CloseForm(Frm)
        End Using
    End Sub

    ' 請求書: 2取引先の請求書を PDF プリンターに印刷し、入金と売上から残高を計算して保存する
    <Fact>
    Public Sub InvoicesPrintWithBalancesFromSlipsAndPayments()
        Dim Data = NewData()
        Dim Since As Date = Date.Now
        Using Frm = OpenForm(Of SeikyuPrint.SFrm_SeikyuMain)()
            Dim Texts = Field(Of SyneLin.NSDTextBox())(Frm, "Cls_TextBox")
            ' 20日締め、請求日 2024/05/20
            Texts(0).SetTextBox.Text = "20"
            Texts(1).SetTextBox.Text = "2024/05/20"
            ' 新規発行、請求額0円は印刷しない
            RadioOf(Frm, "RB_PrintStyle01").Checked = True
            RadioOf(Frm, "RB_SeikyuZero01").Checked = True
            Using Driver As New DialogDriver
                CallPrivate(Frm, "Btn_PrintOut_Click_Sub")
                Assert.Empty(Driver.Messages)
            End Using

            ' 保存された請求データ: 第一商店 0 - 500 + 3500 = 3000、第二商会 4000
            Dim Info = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_Saiken)
            ' Keyed by customer record number as text. Record numbers 1 to 10 are probed, and any
            ' that fail to read or come back empty are skipped.
            Dim Money As New Dictionary(Of String, Long)
            For No As Long = 1 To 10
                Dim Obj As Object = Nothing
                If ClsPub_DataFile.Read_DataFile(Obj, 0, Info.FileNo, No, Nothing) = False OrElse Obj Is Nothing Then Continue For
                Dim S = CType(Obj, NSDSystemTable.CYRIBEXTbl_Saiken)
                ' Records without a customer link are ignored; if two records link the same
                ' customer, the later record number wins.
                If S.Str_Seikyu_LinkNo IsNot Nothing Then Money(S.Str_Seikyu_LinkNo) = S.Int_SeikyuMoney
            Next
            ' Customer1 starts at 0, loses the 500 payment and adds 3,500 in sales, giving 3,000.
            ' Customer2 has no payment, so its amount is 4,000.
            Assert.Equal(3000L, Money(Data.Customer1.ToString))
            Assert.Equal(4000L, Money(Data.Customer2.ToString))

            ' 新規発行をもう一度: 発行済みなので「見つかりません」
            Using Driver As New DialogDriver
                CallPrivate(Frm, "Btn_PrintOut_Click_Sub")
                ' Assert.Single requires exactly one message for the whole run, not one per
                ' customer.
                Assert.Single(Driver.Messages)
            End Using
            CloseForm(Frm)
        End Using
    End Sub

    ''' <summary>保存された請求データ: 取引先のレコード№ → {請求額, 変更回数}</summary>
    Private Shared Function Invoices() As Dictionary(Of String, Long())
        ' Uses the same probe of records 1 to 10 as the first invoice test, but passes Count as
        ' the read's second argument and stores it beside the amount. The reissue test compares it
        ' across issues to tell whether a record was rewritten.
        Dim Info = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_Saiken)
        Dim Saved As New Dictionary(Of String, Long())
        For No As Long = 1 To 10
            Dim Obj As Object = Nothing
            Dim Count As Integer = 0
            If ClsPub_DataFile.Read_DataFile(Obj, Count, Info.FileNo, No, Nothing) = False OrElse Obj Is Nothing Then Continue For
            Dim S = CType(Obj, NSDSystemTable.CYRIBEXTbl_Saiken)
            If S.Str_Seikyu_LinkNo IsNot Nothing Then Saved(S.Str_Seikyu_LinkNo) = {S.Int_SeikyuMoney, Count}
        Next
        Return Saved
    End Function

    ''' <summary>
    ''' 20日締め・請求日 2024/05/20 で、発行区分・請求額0円・取引先の範囲・グループを選んで印刷メニューで印刷し、出たメッセージを返す
    ''' </summary>
    Private Shared Function IssueInvoices(ByVal Frm As Form, ByVal StrVal_Style As String, ByVal StrVal_Zero As String,
                                          Optional ByVal StrVal_From As String = "", Optional ByVal StrVal_To As String = "",
                                          Optional ByVal StrVal_Group As String = "") As List(Of String)
        ' Index 0 takes the closing day, 1 the billing date, 2 and 3 the customer code range, and
        ' 4 the group number. A blank range and group issue for every customer with closing day
        ' 20, as InvoicesReissueAndZeroAmounts relies on.
        Dim Texts = Field(Of SyneLin.NSDTextBox())(Frm, "Cls_TextBox")
        Texts(0).SetTextBox.Text = "20"
        Texts(1).SetTextBox.Text = "2024/05/20"
        Texts(2).SetTextBox.Text = StrVal_From
        Texts(3).SetTextBox.Text = StrVal_To
        Texts(4).SetTextBox.Text = StrVal_Group
        ' グループの欄は入力を離れたときの処理(登録されたグループ№か確かめる)を通す
        Frm.GetType().GetMethod("TextBox_LostFocus_Sub", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Frm, New Object() {Texts(4)})
        RadioOf(Frm, StrVal_Style).Checked = True
        RadioOf(Frm, StrVal_Zero).Checked = True
        ' Reset before printing, so the caller can read PrintPageNo afterwards as the pages this
        ' call printed; zero means nothing was printed.
        ClsPub_DenpyouPrint.PrintPageNo = 0
        Using Driver As New DialogDriver
            ' Prints through the menu item rather than the button, with the driver recording every
            ' message raised during the whole print.
            Field(Of ToolStripMenuItem)(Frm, "_TSMI_PrintOut").PerformClick()
            ' Returned from inside the Using block: the driver is disposed on the way out, but the
            ' caller keeps the list it recorded.
            Return Driver.Messages
        End Using
    End Function

    ''' <summary>請求の無い取引先 003 (グループ 1)</summary>
    Private Shared Function CustomerWithoutBill() As String
        ' Customer 003 closes on the 20th and belongs to group 1, but has no slips. Its invoice
        ' amount is 0, so whether it is issued depends on the zero-amount choice.
        Dim C3 As New NSDSystemTable.NSDTbl_CustomerCommonInfo
        C3.Str_No = "003" : C3.Str_Name = "第三物産" : C3.Str_RName = "第三物産" : C3.Str_SimeDay1 = "20" : C3.Int_GroupNo = 1 : C3.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        Return WriteRecord(C3, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo).ToString
    End Function

    ' 請求書: 取引先 002～002 だけ、次にグループ 1 だけを新規発行する(範囲・グループの外は発行しない、逆の範囲はメッセージ)
    <Fact>
    Public Sub InvoicesOnlyForTheCustomerRangeAndGroup()
        Dim Data = NewData()
        Dim C3 = CustomerWithoutBill()
        Using Frm = OpenForm(Of SeikyuPrint.SFrm_SeikyuMain)()
            ' The range 002 to 001 runs backwards. It must give exactly one message, starting with
            ' the range error, and save no invoice, as the next line checks.
            Assert.StartsWith("取引先の範囲が正しくありません。", IssueInvoices(Frm, "RB_PrintStyle01", "RB_SeikyuZero02", "002", "001").Single)
            Assert.Empty(Invoices)
            ' The range 002 to 002 issues only Customer2, whose code is "002"; Customer1 ("001")
            ' stays unissued.
            Assert.Empty(IssueInvoices(Frm, "RB_PrintStyle01", "RB_SeikyuZero02", "002", "002"))
            Assert.Equal({Data.Customer2.ToString}, Invoices.Keys.ToArray)
            ' Group 1 holds only customer 003, so this issue adds 003 and still leaves Customer1
            ' out; RB_SeikyuZero02 lets its zero amount through. The keys are sorted as text, so
            ' the comparison does not depend on dictionary order.
            Assert.Empty(IssueInvoices(Frm, "RB_PrintStyle01", "RB_SeikyuZero02", StrVal_Group:="1"))
            Assert.Equal({Data.Customer2.ToString, C3}, Invoices.Keys.OrderBy(Function(K) K).ToArray)
            CloseForm(Frm)
        End Using
    End Sub

    ' 請求書: 請求額0円は「印刷しない」なら飛ばし「印刷する」なら発行する。再発行(全て)は同じ残高で印刷し直し、
    ' 再発行(変更があるときのみ)は変わった請求書だけを印刷する
    <Fact>
    Public Sub InvoicesReissueAndZeroAmounts()
        Dim Data = NewData()
        Dim C3 = CustomerWithoutBill()
        Dim C1 = Data.Customer1.ToString, C2 = Data.Customer2.ToString
        Using Frm = OpenForm(Of SeikyuPrint.SFrm_SeikyuMain)()
            ' RB_SeikyuZero01 skips zero amounts. Customers 1 and 2 are issued, but 003, with
            ' nothing billed, is not.
            Assert.Empty(IssueInvoices(Frm, "RB_PrintStyle01", "RB_SeikyuZero01"))
            Assert.False(Invoices.ContainsKey(C3))
            ' With RB_SeikyuZero02 on the same date, only 003 is still unissued, and it is now
            ' saved with an amount of 0.
            Assert.Empty(IssueInvoices(Frm, "RB_PrintStyle01", "RB_SeikyuZero02"))
            Dim First = Invoices()
            Assert.Equal(0L, First(C3)(0))

            ' RB_Check2 with RB_PrintStyle02 reissues every invoice. Each must print, keep its
            ' amount and show a higher Count than after the first issue.
            RadioOf(Frm, "RB_Check2").Checked = True
            Assert.Empty(IssueInvoices(Frm, "RB_PrintStyle02", "RB_SeikyuZero02"))
            Assert.True(ClsPub_DenpyouPrint.PrintPageNo > 0, "nothing printed")
            Dim Again = Invoices()
            For Each K In {C1, C2, C3}
                Assert.Equal(First(K)(0), Again(K)(0))
                Assert.True(Again(K)(1) > First(K)(1), "not issued again: " & K)
            Next
            ' Customer1's reissued amount is still 0 - 500 + 3,500 = 3,000.
            Assert.Equal(3000L, Again(C1)(0))

            ' RB_Check1 reissues only changed invoices. With no new slips it prints nothing: one
            ' message, and PrintPageNo stays at the 0 that IssueInvoices set.
            RadioOf(Frm, "RB_Check1").Checked = True
            Assert.Single(IssueInvoices(Frm, "RB_PrintStyle02", "RB_SeikyuZero02"))
            Assert.Equal(0, ClsPub_DenpyouPrint.PrintPageNo)
            ' 売上が1件増えた第二商会だけを発行し直す
            SalesSlip(Data.Customer2, "4", "1", 600, 1)
            Assert.Empty(IssueInvoices(Frm, "RB_PrintStyle02", "RB_SeikyuZero02"))
            Dim Changed = Invoices()
            Assert.Equal(4600L, Changed(C2)(0))
            Assert.Equal(Again(C1)(1), Changed(C1)(1))
            CloseForm(Frm)
        End Using
    End Sub

    ' 請求書(外税・四捨五入): 返品で期間の売上が -1,236 円なら消費税 10% の -123.6 円は -124 円で保存される
    <Fact>
    Public Sub ExternalTaxOnReturnsRoundsHalfAwayFromZero()
        ' The return value is not needed, because this test writes its own customer below.
        NewData()
        Dim C4 As New NSDSystemTable.NSDTbl_CustomerCommonInfo
        C4.Str_No = "004" : C4.Str_Name = "第四商事" : C4.Str_RName = "第四商事" : C4.Str_SimeDay1 = "20" : C4.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        ' Customer 004 has tax computed on the invoice, rounded with Style_4Down5Up and based on
        ' the selling amount; like the others, it closes on the 20th.
        C4.Int_TaxKbn = NSDSystemTable.NSDTbl_CustomerCommonInfo.NSD_TAX_KBN.KBN_SEIKYU_TAX
        C4.Int_TaxHasuu = NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_4Down5Up
        C4.Int_SeikyuMoneyKbn = NSDSystemTable.NSDTbl_CustomerCommonInfo.NSD_SEIKYUMONEY_KBN.KBN_BAIKA
        Dim Customer = WriteRecord(C4, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
        ' A return slip of -1,236 for a quantity of -1, the only sales for customer 004 in the
        ' period.
        SalesSlip(Customer, "5", "1", -1236, -1)
        Using Frm = OpenForm(Of SeikyuPrint.SFrm_SeikyuMain)()
            ' Only 004 is issued (range 004 to 004), so its Tbl_Saiken record holds the tax just
            ' computed.
            Assert.Empty(IssueInvoices(Frm, "RB_PrintStyle01", "RB_SeikyuZero02", "004", "004"))
            Dim Info = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_Saiken)
            Dim Tax As Long? = Nothing
            For No As Long = 1 To 10
                Dim Obj As Object = Nothing
                If ClsPub_DataFile.Read_DataFile(Obj, 0, Info.FileNo, No, Nothing) = False OrElse Obj Is Nothing Then Continue For
                Dim S = CType(Obj, NSDSystemTable.CYRIBEXTbl_Saiken)
                If S.Str_Seikyu_LinkNo = Customer.ToString Then Tax = S.Int_UriageTax
            Next
            ' -1,236 at 10% is -123.6; rounding away from zero gives -124, whereas cutting toward
            ' zero would give -123.
            Assert.Equal(-124L, Tax)
            CloseForm(Frm)
        End Using
    End Sub

    ' ピッキングリスト: 売上伝票台帳・全範囲で集めた一覧が伝票の商品と数量を持つ
    <Fact>
    Public Sub PickingListMatchesTheSlips()
        Dim Data = NewData()
        Using Frm = OpenForm(Of OutPicking.SFrm_Main)()
            ' Selects the Cmb_Table item whose TableNo is the sales slip table. Each item is cast
            ' to NSD_DataFileInfoName; if no item matches, the selection stays as the form set it.
            Dim Table = CType(Frm.Controls.Find("Cmb_Table", True)(0), ComboBox)
            For I As Integer = 0 To Table.Items.Count - 1
                If CType(Table.Items(I), NSDDataFile.NSD_DataFileInfoName).TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou Then
                    Table.SelectedIndex = I
                End If
            Next
            RadioOf(Frm, "RB_SelectOut01").Checked = True
            CType(Frm.Controls.Find("Cmb_OutStyle", True)(0), ComboBox).SelectedIndex = 0   '画面
            Dim Shown As List(Of String) = Nothing
            Using Driver As New DialogDriver
                Driver.OnForm = Sub(F)
                                    If TypeOf F Is OutPicking.Dialog_PickingOutData AndAlso Shown Is Nothing Then
                                        Dim Rows = GridRows(CType(F.Controls.Find("DGV_Data", True)(0), DataGridView))
                                        If Rows.Count > 0 Then
                                            Shown = Rows
                                            F.Close()
                                        Else
                                            ' It reads its data when first activated; under Xvfb no window manager activates it.
                                            F.GetType().GetMethod("Dialog_OutData_Activated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, New Object() {F, EventArgs.Empty})
                                        End If
                                    End If
                                End Sub
                CallPrivate(Frm, "Btn_Out_Click_Sub")
                Assert.Empty(Driver.Messages)
            End Using
            Assert.NotNull(Shown)
            ' 商品 G1: 3 + 2、G2: 5
            Assert.Contains(Shown, Function(r) r.Contains("G1") AndAlso r.Contains("5"))
            Assert.Contains(Shown, Function(r) r.Contains("G2") AndAlso r.Contains("5"))
            CloseForm(Frm)
        End Using
    End Sub

    ' ピッキングリスト: 貸出伝票の明細でケース数が空ならボール数を数える（ケース数 -> ボール数 -> バラ総数）
    <Fact>
    Public Sub PickingListTakesTheBallCountWhenTheCaseCountIsEmpty()
        Dim Data = NewData()
        ' A third goods record used only by the lending slip, so its row cannot mix with G1 or G2.
        Dim G3 = WriteRecord(New NSDSystemTable.NSDTbl_GoodsCommonInfo With {.Str_No = "G3", .Str_RName = "棚", .Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK}, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo).ToString
        ' A lending-kind slip in the same sales tables, with the ball count 7 set and the case
        ' count left empty.
        Dim Head As New NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info
        Head.Str_JisyaDenpyouNo = "4"
        Head.Str_CustomerLinkNo = Data.Customer1.ToString
        Head.Date_Day01 = SeikyuDay.AddDays(-5)
        Head.Date_SeikyuDay = SeikyuDay
        Dim Line As New NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info
        Line.Str_GyouNo = "1"
        Line.Str_Goods_LinkNo = G3
        Line.Str_BallSuu = "7"
        ' Written with kind D_Kashi, so the slip is stored with the lending layout.
        WriteSlip(Head, New Object() {Line}, NSDSystemTable.TableNo.Tbl_UriageDenpyou, NSDSystemTable.TableNo.Tbl_UriageMeisai,
                  NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi)
        Using Frm = OpenForm(Of OutPicking.SFrm_Main)()
            Dim Table = CType(Frm.Controls.Find("Cmb_Table", True)(0), ComboBox)
            For I As Integer = 0 To Table.Items.Count - 1
                If CType(Table.Items(I), NSDDataFile.NSD_DataFileInfoName).TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou Then
                    Table.SelectedIndex = I
                End If
            Next
            RadioOf(Frm, "RB_SelectOut01").Checked = True
            CType(Frm.Controls.Find("Cmb_OutStyle", True)(0), ComboBox).SelectedIndex = 0   '画面
            ' 貸出伝票の数量単位「ケース数 -> ボール数 -> バラ総数」
            With CType(Frm.Controls.Find("Cmb_Suu", True)(0), ComboBox)
                ' The combo is refilled with a single Style_3 entry, so this count order is used
                ' whatever entries the form loaded.
                .Items.Clear()
                .Items.Add(New OutPicking.SFrm_Main.NSD_PG_SuuStyleInfo With {.Int_OutStyle = OutPicking.SFrm_Main.NSD_PG_OutSuuStyle.Style_3, .Str_Name = "ケース数 -> ボール数 -> バラ総数"})
                .SelectedIndex = 0
            End With
            Dim Shown As List(Of String) = Nothing
            Using Driver As New DialogDriver
                Driver.OnForm = Sub(F)
                                    If TypeOf F Is OutPicking.Dialog_PickingOutData AndAlso Shown Is Nothing Then
                                        Dim Rows = GridRows(CType(F.Controls.Find("DGV_Data", True)(0), DataGridView))
                                        If Rows.Count > 0 Then
                                            Shown = Rows
                                            F.Close()
                                        Else
                                            F.GetType().GetMethod("Dialog_OutData_Activated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, New Object() {F, EventArgs.Empty})
                                        End If
                                    End If
                                End Sub
                CallPrivate(Frm, "Btn_Out_Click_Sub")
                Assert.Empty(Driver.Messages)
            End Using
            Assert.NotNull(Shown)
            ' With the case count empty, the list must fall through to the ball count, 7, for G3.
            Assert.Contains(Shown, Function(r) r.Contains("G3") AndAlso r.Contains("7"))
            CloseForm(Frm)
        End Using
    End Sub

    ' ピッキングリスト: 売上伝票台帳・全範囲の一覧を Excel に出力する（試用状態では出力しない）
    <Fact>
    Public Sub PickingListExportToExcel()
        Dim Data = NewData()
        Using Frm = OpenForm(Of OutPicking.SFrm_Main)()
            Dim Table = CType(Frm.Controls.Find("Cmb_Table", True)(0), ComboBox)
            For I As Integer = 0 To Table.Items.Count - 1
                If CType(Table.Items(I), NSDDataFile.NSD_DataFileInfoName).TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou Then
                    Table.SelectedIndex = I
                End If
            Next
            RadioOf(Frm, "RB_SelectOut01").Checked = True
            ' Uses the same export helper as the sales totals, through this form's output key
            ' Btn_Out_Click_Sub. The book must hold both goods codes and the first customer's
            ' name.
            Dim StrText = ExportToExcel(Frm, "Btn_Out_Click_Sub")
            Assert.Contains("G1", StrText)
            Assert.Contains("G2", StrText)
            Assert.Contains("第一商店", StrText)
            CloseForm(Frm)
        End Using
    End Sub

    ''' <summary>
    ''' Clicks the named button in any nested container; the dialog callbacks queue these clicks,
    ''' and a missing name throws IndexOutOfRangeException.
    ''' </summary>
    Private Shared Sub ClickOn(ByVal Frm As Form, ByVal StrVal_Name As String)
        CType(Frm.Controls.Find(StrVal_Name, True)(0), Button).PerformClick()
    End Sub

    ' 請求書レイアウト: 罫線を1本足し、項目の詳細で字間を変えて .SLST に保存し、OK でレイアウトを書き込む
    <Fact>
    Public Sub InvoiceLayoutIsEditedAndSaved()
        Dim Data = NewData()
        ' The path that AnswerFileDialog gives the file dialogs, so Btn_Save writes the layout
        ' here and the test can read it back.
        Dim StrSlst As String = Path.Combine(Data.Folder, "layout.SLST")
        ' Set by the layout callback to the number of ruled lines before one is added; -1 means
        ' the layout dialog was never reached.
        Dim Lines As Integer = -1
        ' Type names of the handled dialogs in the order they appeared, compared later with the
        ' expected nesting.
        Dim Shown As New List(Of String)
        Using Frm = OpenForm(Of SeikyuPrint.SFrm_SeikyuMain)()
            ' Yes answers any confirmation raised while saving or closing the layout.
            Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
                Driver.OnForm = Sub(F)
                                    ' Skips the main form, dialogs already handled (Tag set), file
                                    ' dialogs answered by AnswerFileDialog and forms outside the
                                    ' SeikyuPrint namespace. The Tag marks a dialog, so a repeat
                                    ' call for it does nothing.
                                    If F Is Frm OrElse F.Tag IsNot Nothing OrElse KanriInTests.AnswerFileDialog(F, StrSlst) OrElse F.GetType.Namespace <> "SeikyuPrint" Then Exit Sub
                                    F.Tag = "answered"
                                    Shown.Add(F.GetType.Name)
                                    Select Case F.GetType.Name
                                        Case "Dialog_SelectSeikyuDenpyouKind"
                                            ' 請求書の種類: 最初の種類を選んでレイアウトを開き、戻ったら閉じる
                                            F.BeginInvoke(New Action(Sub()
                                                                         CType(F.Controls.Find("LV_Denpyou", True)(0), ListView).Items(0).Selected = True
                                                                         ClickOn(F, "OK_Button")
                                                                         ClickOn(F, "Cancel_Button")
                                                                     End Sub))
                                        Case "Dialog_SeikyuPrnLayout"
                                            F.BeginInvoke(New Action(Sub()
                                                                         Dim Tmp = Field(Of Object)(F, "Cls_SeikyuLayoutInfoTmp")
                                                                         ' Counts the ruled lines of the working copy before
                                                                         ' Btn_Keisen adds one; a missing array counts as 0.
                                                                         Lines = If(Tmp.LineEntryItems Is Nothing, 0, Tmp.LineEntryItems.Length)
                                                                         ' Btn_Keisen opens Dialog_LineStyle, whose own
                                                                         ' callback adds a line and confirms; the steps
                                                                         ' queued here continue after it returns.
                                                                         ClickOn(F, "Btn_Keisen")
                                                                         ' 1枚目の項目表で、データ詳細を持つ最初の行の詳細ボタン
                                                                         Dim Grid = F.Controls.Find("TabControl1", True)(0).Controls(0).Controls.OfType(Of DataGridView)().First
                                                                         ' A Tag in column 12 marks a row with detail data.
                                                                         ' The cell-content click handler is called directly
                                                                         ' with that column and row, which opens
                                                                         ' Dialog_SeikyuPrnLayout_Detail.
                                                                         Dim Row = Grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells(12).Tag IsNot Nothing)
                                                                         F.GetType().GetMethod("DGV_Item_CellContentClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, New Object() {Grid, New DataGridViewCellEventArgs(12, Row.Index)})
                                                                         ' Btn_Save writes the .SLST to the path answered
                                                                         ' through the file dialog; OK then writes the layout
                                                                         ' into the settings.
                                                                         ClickOn(F, "Btn_Save")
                                                                         ClickOn(F, "OK_Button")
                                                                     End Sub))
                                        Case "Dialog_LineStyle"
                                            F.BeginInvoke(New Action(Sub()
                                                                         ClickOn(F, "Btn_Add")
                                                                         ClickOn(F, "OK_Button")
                                                                     End Sub))
                                        Case "Dialog_SeikyuPrnLayout_Detail"
                                            F.BeginInvoke(New Action(Sub()
                                                                         ' 2.5 is exact in binary, so the single-precision
                                                                         ' value read back compares equal to 2.5F.
                                                                         CType(F.Controls.Find("NUD_StringSpace", True)(0), NumericUpDown).Value = 2.5D
                                                                         ClickOn(F, "OK_Button")
                                                                     End Sub))
                                    End Select
                                End Sub
                Field(Of ToolStripMenuItem)(Frm, "_TSMI_PrintLayout").PerformClick()
                Application.DoEvents()
                ' The dialogs must appear in this order: the kind list, the layout, the line style
                ' opened by Btn_Keisen, and the detail opened by the grid click.
                Assert.Equal({"Dialog_SelectSeikyuDenpyouKind", "Dialog_SeikyuPrnLayout", "Dialog_LineStyle", "Dialog_SeikyuPrnLayout_Detail"}, Shown.ToArray)
                Assert.Contains("設定ファイルに書き込みました。", Driver.Messages)
            End Using
            ' 保存したファイル: 罫線が1本増え、字間 2.5 の項目がある
            Dim Saved As New NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo
            Using Print As New NSD_SeikyuPrint
                Assert.True(Print.Read_SeikyuLayout(StrSlst, Saved, False))
            End Using
            ' The saved file has one ruled line more than was counted before Btn_Keisen.
            Assert.Equal(Lines + 1, Saved.LineEntryItems.Length)
            ' The item groups are two-dimensional arrays. Cast enumerates every element of each,
            ' so the search covers all items of all groups, skipping groups and items that are
            ' Nothing.
            Dim Items = {Saved.MyCompany_EntryItems, Saved.CustomerAddress_EntryItems, Saved.SeikyuMoney_EntryItems, Saved.Meisai_EntryItems, Saved.PageTotal_EntryItems}
            Assert.Contains(Items.Where(Function(A) A IsNot Nothing).SelectMany(Function(A) A.Cast(Of NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo)()),
                            Function(I) I IsNot Nothing AndAlso I.Sng_Print_Width_Space = 2.5F)
            CloseForm(Frm)
        End Using
    End Sub

    ' 請求書のプリンター設定: 横向きを指定して .PST に保存し、OK でプリンター設定に書き込む
    <Fact>
    Public Sub InvoicePrinterSetupIsSaved()
        Dim Data = NewData()
        Using Frm = OpenForm(Of SeikyuPrint.SFrm_SeikyuMain)()
            ' The file the form writes its printer settings to. It is read before the dialog so
            ' its write time can be checked afterwards.
            Dim StrInfo As String = Field(Of Object)(Frm, "Cls_PrinterInfo").PrinterInfoFilePath
            Dim StrPst As String = Path.Combine(Data.Folder, "printer.PST")
            ' Set one second back, so a write within the same clock tick still counts as after the
            ' start.
            Dim DtmStart As DateTime = DateTime.Now.AddSeconds(-1)
            Dim Shown As New List(Of String)
            Using Driver As New DialogDriver
                Driver.OnForm = Sub(F)
                                    ' The same filter and Tag marking as in the layout test, with
                                    ' the .PST path answered to the file dialog.
                                    If F Is Frm OrElse F.Tag IsNot Nothing OrElse KanriInTests.AnswerFileDialog(F, StrPst) OrElse F.GetType.Namespace <> "SeikyuPrint" Then Exit Sub
                                    F.Tag = "answered"
                                    Shown.Add(F.GetType.Name)
                                    F.BeginInvoke(New Action(Sub()
                                                                 ' Checks landscape, picks RB_Landscape02 and saves
                                                                 ' to the .PST; OK then writes the printer settings.
                                                                 CType(F.Controls.Find("Chk_Landscape", True)(0), CheckBox).Checked = True
                                                                 RadioOf(F, "RB_Landscape02").Checked = True
                                                                 ClickOn(F, "Btn_Save")
                                                                 ClickOn(F, "OK_Button")
                                                             End Sub))
                                End Sub
                Field(Of ToolStripMenuItem)(Frm, "_TSMI_SetPrinter").PerformClick()
                Application.DoEvents()
                ' Exactly one message must be raised during the whole setup.
                Assert.Equal({"設定ファイルに書き込みました。"}, Driver.Messages.ToArray)
            End Using
            Assert.Equal({"Dialog_SetSeikyuPrinter"}, Shown.ToArray)
            ' 横向き(Paper_Horizontal)が .PST とプリンター設定の両方に入る
            Assert.Contains("Paper_Horizontal", File.ReadAllText(StrPst))
            ' The printer-info file must have been rewritten during this test and must hold the
            ' landscape setting, as the .PST does.
            Assert.True(File.GetLastWriteTime(StrInfo) >= DtmStart)
            Assert.Contains("Paper_Horizontal", File.ReadAllText(StrInfo))
            CloseForm(Frm)
        End Using
    End Sub

    ' 請求書レイアウトのプリンター設定ボタン: 横向きを指定して OK で、プリンター設定にその設定を書き込む
    <Fact>
    Public Sub InvoiceLayoutPrinterButtonSavesTheSetting()
        Dim Data = NewData()
        Using Frm = OpenForm(Of SeikyuPrint.SFrm_SeikyuMain)()
            Dim StrInfo As String = Field(Of Object)(Frm, "Cls_PrinterInfo").PrinterInfoFilePath
            Using Driver As New DialogDriver
                Driver.OnForm = Sub(F)
                                    ' No file dialog is expected here, so only the main form,
                                    ' handled dialogs and other namespaces are filtered out.
                                    If F Is Frm OrElse F.Tag IsNot Nothing OrElse F.GetType.Namespace <> "SeikyuPrint" Then Exit Sub
                                    F.Tag = "answered"
                                    Select Case F.GetType.Name
                                        Case "Dialog_SelectSeikyuDenpyouKind"
                                            F.BeginInvoke(New Action(Sub()
                                                                         CType(F.Controls.Find("LV_Denpyou", True)(0), ListView).Items(0).Selected = True
                                                                         ClickOn(F, "OK_Button")
                                                                         ClickOn(F, "Cancel_Button")
                                                                     End Sub))
                                        Case "Dialog_SeikyuPrnLayout"
                                            F.BeginInvoke(New Action(Sub()
                                                                         ' Btn_Printer opens Dialog_SetSeikyuPrinter as a
                                                                         ' nested dialog. Cancel then closes the layout
                                                                         ' dialog without saving a layout, so only the
                                                                         ' printer setting reaches the file.
                                                                         ClickOn(F, "Btn_Printer")
                                                                         ClickOn(F, "Cancel_Button")
                                                                     End Sub))
                                        Case "Dialog_SetSeikyuPrinter"
                                            F.BeginInvoke(New Action(Sub()
                                                                         CType(F.Controls.Find("Chk_Landscape", True)(0), CheckBox).Checked = True
                                                                         RadioOf(F, "RB_Landscape02").Checked = True
                                                                         ClickOn(F, "OK_Button")
                                                                     End Sub))
                                    End Select
                                End Sub
                Field(Of ToolStripMenuItem)(Frm, "_TSMI_PrintLayout").PerformClick()
                Application.DoEvents()
            End Using
            ' The printer-info file holds the landscape setting chosen from inside the layout
            ' dialog.
            Assert.Contains("Paper_Horizontal", File.ReadAllText(StrInfo))
            CloseForm(Frm)
        End Using
    End Sub

    ' 請求書のプレビュー: レイアウト設定のイメージボタンで、請求書の印刷ページ(サンプル値)がプレビューに描かれる
    <Fact>
    Public Sub InvoiceLayoutShowsInPrintPreview()
        Dim Data = NewData()
        ' Taken from the preview window's caption once a page has been drawn. If no page is drawn
        ' it stays Nothing, and the StartsWith check fails.
        Dim Title As String = Nothing
        Using Frm = OpenForm(Of SeikyuPrint.SFrm_SeikyuMain)()
            Using Driver As New DialogDriver
                Driver.OnForm = Sub(F)
                                    ' The preview is checked before the namespace filter because
                                    ' it lies outside SeikyuPrint. It is never tagged, and it is
                                    ' closed only after PrintPageNo shows a page.
                                    If TypeOf F Is PrintPreview Then
                                        ' 1ページ描いたら閉じる
                                        If ClsPub_DenpyouPrint.PrintPageNo > 0 AndAlso Title Is Nothing Then
                                            Title = F.Text
                                            F.Close()
                                        End If
                                        Exit Sub
                                    End If
                                    If F Is Frm OrElse F.Tag IsNot Nothing OrElse F.GetType.Namespace <> "SeikyuPrint" Then Exit Sub
                                    F.Tag = "answered"
                                    Select Case F.GetType.Name
                                        Case "Dialog_SelectSeikyuDenpyouKind"
                                            F.BeginInvoke(New Action(Sub()
                                                                         CType(F.Controls.Find("LV_Denpyou", True)(0), ListView).Items(0).Selected = True
                                                                         ClickOn(F, "OK_Button")
                                                                         ClickOn(F, "Cancel_Button")
                                                                     End Sub))
                                        Case "Dialog_SeikyuPrnLayout"
                                            F.BeginInvoke(New Action(Sub()
                                                                         ' Btn_Image01 draws the layout with sample values
                                                                         ' into a print preview; Cancel then closes the
                                                                         ' layout dialog.
                                                                         ClickOn(F, "Btn_Image01")
                                                                         ClickOn(F, "Cancel_Button")
                                                                     End Sub))
                                    End Select
                                End Sub
                Field(Of ToolStripMenuItem)(Frm, "_TSMI_PrintLayout").PerformClick()
                Application.DoEvents()
            End Using
            Assert.StartsWith("印刷プレビュー [", Title)
            CloseForm(Frm)
        End Using
    End Sub

    ''' <summary>
    ''' 売上伝票で使う伝票の種類: 売上伝票の起動で種類ごとに作られる伝票クラスが伝票スタイル情報(PrinterInfo.NSD)に
    ''' 登録する(プロセスは新しく起動したときの空の状態から)。
    ''' </summary>
    Private Shared Sub UseSlipKinds(ByVal ParamArray Kinds() As Func(Of IDisposable))
        ' Starts from an empty style info. Each factory creates a slip class and disposes it at
        ' once, which is enough for the class to register its kind.
        ClsPub_DenpyouStyleInfo = New ClsSystemMain.NSDDenpyouStyleInfo
        For Each Kind In Kinds
            Kind().Dispose()
        Next
        ' The in-memory style info is emptied again, so the form under test starts as a new
        ' process would and finds the kinds only through what was registered.
        ClsPub_DenpyouStyleInfo = New ClsSystemMain.NSDDenpyouStyleInfo
    End Sub

    ''' <summary>取引先 003 の統一伝票C様式の売上伝票: ボールペン黒 5 × 60 = 300</summary>
    Private Shared Function TypeCSlipCustomer() As String
        ' Reuses customer 003 (closing day 20, group 1) as the buyer on the C-style slip.
        Dim C3 = CustomerWithoutBill()
        Dim Goods = WriteRecord(New NSDSystemTable.NSDTbl_GoodsCommonInfo With {.Str_No = "G3", .Str_RName = "ボールペン黒", .Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK}, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo).ToString
        ' The header totals match the single line: 5 at 60 = 300, for both selling and cost.
        Dim Head As New NSDSystemTable.NSDTbl_Uriage_Header_TypeC_Info With {.Str_JisyaDenpyouNo = "11", .Str_CustomerLinkNo = C3,
            .Date_Day01 = SeikyuDay.AddDays(-5), .Date_SeikyuDay = SeikyuDay, .Str_TotalSuu = "5", .Str_TotalBaika = "300", .Str_TotalGenka = "300",
            .Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA}
        Dim Line As New NSDSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info With {.Str_GyouNo = "1", .Str_Goods_LinkNo = Goods, .Str_HinName = "ボールペン黒",
            .Str_Suu = "5", .Str_GenkaTanka = "60", .Str_GenkaKin = "300", .Str_BaikaTanka = "60", .Str_BaikaKin = "300"}
        WriteSlip(Head, New Object() {Line}, NSDSystemTable.TableNo.Tbl_UriageDenpyou, NSDSystemTable.TableNo.Tbl_UriageMeisai,
                  NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C)
        Return C3
    End Function

    ''' <summary>自社情報の欄だけを、請求書の PageNo ページ目として描いた画像</summary>
    Private Shared Function MyCompanyBlock(ByVal Layout As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo, ByVal PageNo As Integer) As Byte()
        ' An 850 × 1200 bitmap cleared to white and drawn in millimetres. Two calls with the same
        ' layout and page give byte-equal PNGs unless the drawing differs.
        Using Bmp As New Bitmap(850, 1200), G As Graphics = Graphics.FromImage(Bmp), Stream As New MemoryStream
            G.Clear(Color.White)
            G.PageUnit = GraphicsUnit.Millimeter
            ' Set before drawing, because the drawing reads the page number from PrintPageNo.
            ClsPub_DenpyouPrint.PrintPageNo = PageNo
            ' Draws only the Style_MyCompany block, through a print-page event whose bounds cover
            ' the whole bitmap.
            ClsPub_DenpyouPrint.Print_Seikyuusyo_Info(New Printing.PrintPageEventArgs(G, New Rectangle(0, 0, 850, 1200), New Rectangle(0, 0, 850, 1200), New Printing.PageSettings),
                                                      Layout, NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_MyCompany, 0)
            Bmp.Save(Stream, Imaging.ImageFormat.Png)
            Return Stream.ToArray
        End Using
    End Function

    ' 請求書(統一伝票C様式): 売上伝票で使う種類が C様式だけなら請求書も C様式になり、PDF プリンターへの印刷で
    ' C様式の伝票の明細(品名・数量・金額)が請求書の明細に入る。「請求金額は1頁目に表示しています」は2枚目以降にだけ出る
    <Fact>
    Public Sub TypeCInvoiceFollowsTheSlipKindAndFillsItsLines()
        NewData()
        ' Customer 003's only sales are the C-style slip of 300.
        Dim C3 = TypeCSlipCustomer()
        ' Only the C-style kind is registered, so the invoice follows that kind.
        UseSlipKinds(Function() New NSDUriageDenpyou.NSDUriage_TypeC)
        Using Frm = OpenForm(Of SeikyuPrint.SFrm_SeikyuMain)()
            Assert.Empty(IssueInvoices(Frm, "RB_PrintStyle01", "RB_SeikyuZero02", "003", "003"))
            ' The saved amount equals the slip's 5 × 60 = 300.
            Assert.Equal(300L, Invoices(C3)(0))
            ' The form's layouts are indexed by slip kind; the D_Type_C entry is the one the print
            ' filled.
            Dim Layout = Field(Of NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo())(Frm, "Cls_SeikyuLayoutInfo")(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C)
            ' Reads Str_PrintData of the entry at (I, 1), which the print filled from the slip's
            ' detail.
            Dim Printed = Function(I As NSD_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index) Layout.Meisai_EntryItems(I, 1).Str_PrintData
            Assert.Contains("ボールペン黒", Printed(NSD_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_HinName))
            Assert.Contains("5", Printed(NSD_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_Suu))
            Assert.Contains("300", Printed(NSD_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_Kin))

            ' 2枚目以降のメッセージ: 消した版と1枚目は同じ絵、2枚目は違う絵
            Dim Msg = Layout.MyCompany_EntryItems(NSD_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.Index_After_Msg1, 0)
            ' Both pages are drawn with the message on, then again with it off. Page 1 must not
            ' change and page 2 must, so the message is drawn only from page 2 on.
            Dim Page1 = MyCompanyBlock(Layout, 1), Page2 = MyCompanyBlock(Layout, 2)
            Msg.Bln_Print = False
            Assert.Equal(Page1, MyCompanyBlock(Layout, 1))
            Assert.NotEqual(Page2, MyCompanyBlock(Layout, 2))
            ' Turns the message back on, since the layout belongs to the open form.
            Msg.Bln_Print = True
            CloseForm(Frm)
        End Using
    End Sub

    ' 請求書の種類: 売上伝票で使う種類が2つなら、レイアウトの種類の一覧に種類の名前が出る。一覧で選んだ
    ' 統一伝票C様式は次の起動でも請求書の種類になっている
    <Fact>
    Public Sub InvoiceKindIsNamedAndKeptForTheNextStart()
        NewData()
        ' Registers two kinds, the D_Hyakaten01 slip class and the C-style class, so the kind list
        ' offers a choice.
        UseSlipKinds(Function() New NSDUriageDenpyou.NSDUriage_Hyakaten01, Function() New NSDUriageDenpyou.NSDUriage_TypeC)
        Dim Names As String() = Nothing
        Using Frm = OpenForm(Of SeikyuPrint.SFrm_SeikyuMain)()
            Using Driver As New DialogDriver
                Driver.OnForm = Sub(F)
                                    If F Is Frm OrElse F.Tag IsNot Nothing OrElse F.GetType.Namespace <> "SeikyuPrint" Then Exit Sub
                                    F.Tag = "answered"
                                    Select Case F.GetType.Name
                                        Case "Dialog_SelectSeikyuDenpyouKind"
                                            F.BeginInvoke(New Action(Sub()
                                                                         Dim List = CType(F.Controls.Find("LV_Denpyou", True)(0), ListView)
                                                                         Names = List.Items.Cast(Of ListViewItem).Select(Function(I) I.Text).ToArray
                                                                         ' The second item, which by the names expected below
                                                                         ' is the C-style kind.
                                                                         List.Items(1).Selected = True
                                                                         ClickOn(F, "OK_Button")
                                                                         ClickOn(F, "Cancel_Button")
                                                                     End Sub))
                                        Case "Dialog_SeikyuPrnLayout"
                                            F.BeginInvoke(New Action(Sub() ClickOn(F, "Cancel_Button")))
                                    End Select
                                End Sub
                Field(Of ToolStripMenuItem)(Frm, "_TSMI_PrintLayout").PerformClick()
                Application.DoEvents()
            End Using
            CloseForm(Frm)
        End Using
        ' Checked after the form has closed, because Names is filled on the dialog's message loop.
        Assert.Equal({"百貨店統一伝票(仕入)", "統一伝票C様式"}, Names)
        ' 次の起動: 設定はファイルから読む
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        UseSlipKinds()
        Using Frm = OpenForm(Of SeikyuPrint.SFrm_SeikyuMain)()
            ' The kind chosen in the list survived the restart.
            Assert.Equal(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C, Field(Of NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND)(Frm, "IntCls_SeikyuCustomerHeaderKind"))
            CloseForm(Frm)
        End Using
    End Sub

    ''' <summary>
    ''' 表示設定: 入力文字のサイズ・色の設定(Dialog_Color)・画面サイズを表示メニューから変え、
    ''' 閉じて次に起動したときに設定ファイルから読み戻されていること。
    ''' </summary>
    Private Shared Sub DisplayOptionsAreKept(Of T As {Form, New})(ByVal InputBox As Func(Of Form, SyneLin.NSDTextBox))
        Dim Data = NewData()
        Dim IntWidth As Integer
        ' Resets the display settings first, because the settings file keeps them from earlier
        ' runs.
        Call SetDisplayDefaults()
        Using Frm = OpenForm(Of T)()
            ' The width at default size, compared after the restart.
            IntWidth = Frm.Width
            Field(Of ToolStripMenuItem)(Frm, "_TSMI_InputTxtSize_04").PerformClick()
            Using Driver As New DialogDriver
                Driver.OnForm = Sub(F)
                                    If TypeOf F Is Dialog_Color AndAlso F.Tag Is Nothing Then
                                        F.Tag = "answered"
                                        F.BeginInvoke(New Action(Sub()
                                                                     ' Sets the input background on the dialog's own
                                                                     ' color info before OK, so the dialog saves it.
                                                                     CType(F, Dialog_Color).ColorInfo.Str_InputTextBackColor = "#00FF00"
                                                                     ClickOn(F, "OK_Button")
                                                                 End Sub))
                                    End If
                                End Sub
                Field(Of ToolStripMenuItem)(Frm, "_TSMI_DispColor").PerformClick()
                Application.DoEvents()
            End Using
            ' 画面サイズ: 変更は「はい」、再起動は「いいえ」(次の起動から)
            Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
                ' The answer switches to No once one message has been recorded, so exactly two
                ' messages are expected: Yes, then No.
                Driver.OnForm = Sub(F) If Driver.Messages.Count > 0 Then Driver.Answer = DialogResult.No
                Field(Of ToolStripMenuItem)(Frm, "_TSMI_Size_Middle").PerformClick()
                Application.DoEvents()
                Assert.Equal(2, Driver.Messages.Count)
            End Using
            CloseForm(Frm)
        End Using

        ' 次の起動: 設定はファイルから読む
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        Using Frm = OpenForm(Of T)()
            Assert.True(Field(Of ToolStripMenuItem)(Frm, "_TSMI_InputTxtSize_04").Checked)
            Assert.True(Field(Of ToolStripMenuItem)(Frm, "_TSMI_Size_Middle").Checked)
            Dim Box = InputBox(Frm)
            ' The expected size is what GetTextFontSize gives for the middle screen state and
            ' SIZE_03, which the test ties to the _04 menu item.
            Assert.Equal(GetTextFontSize(NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_MIDDLE, SyneLin.NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03), Box.SetInputFont.Size)
            ' #00FF00 is red 0, green 255, blue 0; the ARGB values are compared, so how the color
            ' is named does not matter.
            Assert.Equal(Color.FromArgb(0, 255, 0).ToArgb, Box.GotFocusColor.ToArgb)
            ' The middle size must make the window wider than the default width measured before.
            Assert.True(Frm.Width > IntWidth, "the window is not larger")
            CloseForm(Frm)
        End Using
    End Sub

    ''' <summary>The display settings as a new client has them (the settings file outlives the test).</summary>
    Private Shared Sub SetDisplayDefaults()
        ' New display-size and color objects carry the defaults, and writing the ini makes them
        ' the saved state.
        With ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo
            .Cls_DispSize = New ClsSystemMain.NSDPgSystemDispSizeInfo
            .Cls_SystemColorInfo = New ClsSystemMain.NSDPgSystemColorInfo
        End With
        Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, False)
    End Sub

    ' 表示設定(文字サイズ・色・画面サイズ)が、請求書・売上集計・ピッキングリストの各プログラムで保存され次の起動で戻る
    <Fact>
    Public Sub DisplayOptionsAreKeptInEachProgram()
        Try
            ' Each call makes its own data folder. The picking-list form keeps its input box in
            ' the single field Cls_UseTextBox rather than in an array.
            DisplayOptionsAreKept(Of SeikyuPrint.SFrm_SeikyuMain)(Function(F) Field(Of SyneLin.NSDTextBox())(F, "Cls_TextBox")(0))
            DisplayOptionsAreKept(Of UriageSyukei.SFrm_UriagesyuukeiMain)(Function(F) Field(Of SyneLin.NSDTextBox())(F, "Cls_TextBox")(0))
            DisplayOptionsAreKept(Of OutPicking.SFrm_Main)(Function(F) Field(Of SyneLin.NSDTextBox)(F, "Cls_UseTextBox"))
        Finally
            ' Runs even when an assertion fails, so later tests start from the default display
            ' settings.
            Call SetDisplayDefaults()
        End Try
    End Sub

End Class
