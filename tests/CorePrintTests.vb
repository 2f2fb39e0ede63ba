Imports Xunit
Imports Menu

''' <summary>
''' The core's printing jobs: barcodes, the font dialog, slips and invoices on the PDF printer and
''' in PrintPreview, and the help list.
''' </summary>
Public Class CorePrintTests

    ' Counts the dark/light changes along one row of a bitmap: a drawn barcode has many.
    Private Shared Function BarEdges(ByVal Bmp As Bitmap, ByVal Y As Integer) As Integer
        ' Edges counts switches between dark and light pixels from left to right. The row is
        ' treated as if it starts light, so a dark first pixel counts as an edge. For example,
        ' light, dark, dark, light gives 2, and an all-white row gives 0.
        Dim Edges As Integer = 0
        Dim LastDark As Boolean = False
        For X As Integer = 0 To Bmp.Width - 1
            ' GetBrightness returns the HSL lightness from 0 to 1. The callers clear to white
            ' (1.0) and the bars are dark, so 0.5 cleanly splits the two.
            Dim Dark As Boolean = Bmp.GetPixel(X, Y).GetBrightness < 0.5
            If Dark <> LastDark Then Edges += 1
            LastDark = Dark
        Next
        Return Edges
    End Function

    ' One row of a bitmap as "1" for dark and "0" for light, to compare two drawn barcodes.
    Private Shared Function BarRow(ByVal Bmp As Bitmap, ByVal Y As Integer) As String
        ' Each pixel column adds one character, so the string is exactly Bmp.Width long. Two rows
        ' compare equal only if the bitmaps have the same width and every column matches.
        Dim Row As New System.Text.StringBuilder
        For X As Integer = 0 To Bmp.Width - 1
            Row.Append(If(Bmp.GetPixel(X, Y).GetBrightness < 0.5, "1"c, "0"c))
        Next
        Return Row.ToString
    End Function

    ' Runs a modal call and closes the PrintPreview it opens once the preview has drawn its pages.
    Private Shared Sub ClosePreviewWhenDrawn(ByVal Drawn As Func(Of Boolean), ByVal ShowModal As Action)
        ' This Forms timer raises Tick on the UI thread. The modal preview keeps pumping messages,
        ' so the handler still runs while ShowModal is blocked.
        Using Tmr As New Timer With {.Interval = 200}
            Dim Ticks As Integer = 0
            AddHandler Tmr.Tick, Sub()
                                     ' Ticks caps the wait. At 200 ms a tick, more than 100 ticks
                                     ' (about 20 seconds) closes the preview even if Drawn never
                                     ' turns true, so the test ends and the caller's assert
                                     ' reports the failure.
                                     Ticks += 1
                                     If Drawn() OrElse Ticks > 100 Then
                                         ' ToArray snapshots the open forms first, because closing
                                         ' a form removes it from Application.OpenForms during the
                                         ' loop.
                                         For Each Frm As Form In Application.OpenForms.Cast(Of Form).ToArray
                                             If TypeOf Frm Is PrintPreview Then Frm.Close()
                                         Next
                                     End If
                                 End Sub
            ' The timer must be running before ShowModal, because nothing after that call runs
            ' until the preview has closed.
            Tmr.Start()
            ShowModal()
            Tmr.Stop()
        End Using
    End Sub

    ' A data folder made for the test, set up the way the programs start (Cls_Main_Init).
    Friend Shared Sub NewDataFolder()
        ' A GUID-named folder under the temp path gives every test its own data files, so records
        ' written by one test never show up in another.
        Dim StrFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "coreprint_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(StrFolder)
        ' The shared program info and table objects are replaced before InitDataFileInfo reads
        ' them. Any earlier test's settings in these globals are dropped, and SetDefaultPgInfo
        ' refills the defaults.
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        SetDefaultPgInfo(ClsPub_PgInfo)
        ClsPub_PgInfo.Str_SystemDataFolder = StrFolder
        ' The client data folder sits inside the test folder, so both data paths live under one
        ' throwaway root.
        ClsPub_PgInfo.Str_SystemClientDataFolder = IO.Path.Combine(StrFolder, "ClientData")
        ClsPub_Table = New NSDSystemTable
        Using ClsInit As New Cls_Main_Init
            ' CoreHelpListTests also calls this before writing customer records, so the data files
            ' must be set up here as a data-writing program would set them up.
            ClsInit.InitDataFileInfo(StrFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)
        End Using
    End Sub

    ' 家具伝票1枚: 010 の PrintPage_Kagu と同じ順で、開始・得意先グループ・データの印字域への移し替え・終了
    <Fact>
    Public Sub SlipPrintsToThePdfPrinterAndShowsInPreview()
        NewDataFolder()
        Dim DKind As New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
        ' An upper bound of 40 gives 41 slots, indexes 0 to 40.
        Dim StrImages(40) As String
        ' The code below reads DKind only through Cls_PrintInfo(0), its Cls_PPI and its lists, so
        ' this call must fill them.
        Init_Kagu(DKind, StrImages)
        DKind.Int_DenpyouExclusiveNo = 0
        ' The later Contains check looks for "123456" in the printed entry items, which shows that
        ' header data reached the print area.
        ClsPub_UriageDenpyou_Header_Kagu_Data.Str_AitesakiDenpyouNo = "123456"
        ClsPub_DenpyouPrint = New NSDDenpyouPrint
        ' Kind 3 is the same index the handler reads from ClsPub_Denpyou_PRunInfo, so the recorded
        ' mode belongs to this slip kind.
        ClsPub_DenpyouPrint.DenpyouKind = 3

        ' Pages collects one run mode per printed page. That mode tells whether the handler ran
        ' for the printer or for the preview.
        Dim Pages As New List(Of NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode)
        Dim PrintPage As Printing.PrintPageEventHandler =
            Sub(sender As Object, e As Printing.PrintPageEventArgs)
                ' DK starts as Nothing and is used after PrintPage_Start, so that call has to hand
                ' back the kind's control info. Otherwise DK.Cls_PrintInfo(0) would throw.
                Dim DK As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo = Nothing
                Dim BlnNext As Boolean = False
                Dim BlnSample As Boolean = False
                ClsPub_DenpyouPrint.PrintPage_Start(sender, e, DK, BlnNext, BlnSample, 0)
                ' The mode is read right after PrintPage_Start, from the run info of the slip kind
                ' set above.
                Dim Mode = ClsPub_Denpyou_PRunInfo(3).Cls_RunInfo(0).Int_Mode
                ClsPub_UriageDenpyou_Kagu.GetGroupNo(ClsPub_UriageDenpyou_Header_Kagu_Data.Str_CustomerLinkNo)
                ClsPub_UriageDenpyou_Kagu.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_Kagu_Data, ClsPub_UriageDenpyou_Meisai_Kagu_Data,
                    DK.Cls_PrintInfo(0).Cls_PPI, BlnSample, ClsPub_DenpyouPrint.IsPrintPreview(0),
                    NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)
                ' Pages.Add comes last, so a page is counted only after the whole start, data and
                ' end sequence ran without throwing.
                ClsPub_DenpyouPrint.PrintPage_End(sender, e, DK, BlnNext, False)
                Pages.Add(Mode)
            End Sub
        ' Both DispDenpyou_Print and the preview later raise this one handler from the print info,
        ' so each path adds its own mode to Pages.
        DKind.Cls_PrintInfo(0).Int_Instance_Event_PrintPage = PrintPage

        ' Since is set one second back to cover clock granularity between now and the PDF file's
        ' time stamp.
        Dim Since As Date = Now.AddSeconds(-1)
        ' The asserts run right after this call, so they rely on DispDenpyou_Print having printed
        ' the page before it returns.
        ClsPub_DenpyouPrint.DispDenpyou_Print(DKind, 0)
        Assert.Contains(NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrinterPrint, Pages)
        Assert.Contains(DKind.Cls_PrintInfo(0).Cls_PPI.EntryItems, Function(Item) Item IsNot Nothing AndAlso Item.Str_PrintData IsNot Nothing AndAlso Item.Str_PrintData.Contains("123456"))
        Assert.NotNull(NewPdfSince(Since, IntSeconds:=30))

        ' Clearing Pages means the preview assert can only be met by a page drawn in the preview.
        Pages.Clear()
        ' The preview uses entry 0 of the same PPI list and printer settings list that the printer
        ' run used.
        Dim Args As New NSDClass.NSD_PrinterInfo.NSDPrintPreviewEventArgs(NSDClass.NSD_PrintPreview_ShowDataStyle.Data_Input, 0,
            DKind.Cls_PrintInfo(0).Cls_PPI_List(0), DKind.Cls_PrintInfo(0).Cls_Printer_SettingInfoList(0), 0)
        ClosePreviewWhenDrawn(Function() Pages.Count > 0, Sub() ClsPub_DenpyouPrint.Denpyou_PrintPreview(Nothing, Args))
        Assert.Contains(NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview, Pages)
    End Sub

    ' 家具(3)の後に百貨店(1)の印刷情報を作る: 先に伸びた配列の空き番号にも印刷実行情報ができる
    <Fact>
    Public Sub KindSetUpAfterAHigherStyleGetsItsRunInfo()
        NewDataFolder()
        ' Clearing the shared run info means the array is grown from scratch by the two Init calls
        ' below.
        ClsPub_Denpyou_PRunInfo = Nothing
        Dim StrImages(40) As String
        ' This DKind is thrown away. Only the shared run info that this call leaves grown behind
        ' matters for the next call.
        Init_Kagu(New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, StrImages)
        Dim DKind As New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
        Init_Hyakaten01(DKind, StrImages)
        Assert.NotNull(DKind.Cls_RunInfo)
        ' NotEmpty requires at least one run entry for the lower kind set up second.
        Assert.NotEmpty(DKind.Cls_RunInfo.Cls_RunInfo)
    End Sub

    ' 家具の印刷情報を2度作る: 2度目も用紙フォルダーに保存された読込設定を読む
    <Fact>
    Public Sub RepeatedKindSetUpReadsTheSavedReadSettings()
        NewDataFolder()
        ' The slip writer, as 010 makes it before it sets up the slip kinds.
        ClsPub_SystemTableWrite = New NSDSystemTableWrite
        ' Both Init calls on the writer run before Init_Kagu, in the order the test's comment
        ' describes.
        ClsPub_SystemTableWrite.Init_InputInfo(Nothing, -1, -1)
        ClsPub_SystemTableWrite.Init_DM_MoveInfo(Nothing, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_UNKNOWN, -1)
        Dim DKind As New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
        Dim StrImages(40) As String
        Init_Kagu(DKind, StrImages)
        ' Length - 1 picks the last print info entry. Its folder is created because writing into a
        ' missing folder throws, as ReadSettingsThatCannotBeWrittenAreReported shows.
        Dim StrFolder As String = DKind.Cls_PrintInfo(DKind.Cls_PrintInfo.Length - 1).Str_PrinterInformationFolder
        IO.Directory.CreateDirectory(StrFolder)
        DKind.Cls_Read_FileInfo.StrCls_ReadFile = "kagu.csv"
        Call New NSD_DenpyoDataInfo().WriteInfo_DenpyouReadData(StrFolder, DKind.Cls_Read_FileInfo)
        ' Dropping the object means the assert can only pass if the second Init_Kagu reads
        ' "kagu.csv" back from the saved file.
        DKind.Cls_Read_FileInfo = Nothing
        Init_Kagu(DKind, StrImages)
        Assert.Equal("kagu.csv", DKind.Cls_Read_FileInfo.StrCls_ReadFile)
    End Sub

    ' A slip read setting that cannot be written (its folder is gone) is reported to the caller,
    ' as the old-file conversion in 004 expects, instead of passing as saved.
    <Fact>
    Public Sub ReadSettingsThatCannotBeWrittenAreReported()
        ' This path is never created, so the write has no folder to put its file in.
        Dim StrMissing As String = IO.Path.Combine(IO.Path.GetTempPath(), "noslip_" & Guid.NewGuid().ToString("N"))
        Dim ClsRead As New NSD_Denpyo_ReadData_Info
        ' ThrowsAny accepts any exception type, so the test pins only that the failure reaches the
        ' caller.
        Assert.ThrowsAny(Of Exception)(Sub() Call New NSD_DenpyoDataInfo().WriteInfo_DenpyouReadData(StrMissing, ClsRead))
        ' The folder must still be missing, so the failed write did not create it as a side
        ' effect.
        Assert.False(IO.Directory.Exists(StrMissing))
    End Sub

    ' 請求書1ページ(家具): 002 の PrintPage_Seikyusyo と同じ部品で、罫線・サンプルの各欄・印字
    <Fact>
    Public Sub InvoicePagePrintsToThePdfPrinterAndShowsInPreview()
        ' Only the program info is reset here, and no data folder is made. The invoice layout in
        ' this test is built in memory.
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        ClsPub_DenpyouPrint = New NSDDenpyouPrint
        Dim Layout As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo = Nothing
        Using Kagu As New NSD_SeikyuPrint.NSDSeikyu_Kagu
            ' Layout starts as Nothing and comes back filled. It stays usable after Kagu is
            ' disposed.
            Kagu.Init_SeikyuLayOut(Layout)
        End Using
        ' A fresh RunInfoEntry gives the handler an Int_Mode to read for each page.
        Layout.Cls_RunInfo = New NSDPrinterInfo.RunInfoEntry
        ' Page number 1 is passed on to the sample data for the page-total field.
        ClsPub_DenpyouPrint.PrintPageNo = 1

        Dim Modes As New List(Of NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode)
        Dim PrintPage As Printing.PrintPageEventHandler =
            Sub(sender As Object, e As Printing.PrintPageEventArgs)
                ' The drawing methods are used in millimetres here, the same unit that
                ' InvoiceLineQuantityIsRightAlignedInItsBox checks positions in.
                e.Graphics.PageUnit = GraphicsUnit.Millimeter
                With ClsPub_DenpyouPrint
                    .Print_Seikyuusyo_Keisen(e, Layout)
                    ' For each of the four styles, the sample values are put into the layout first
                    ' and then drawn, because Print_Seikyuusyo_Info draws what the layout holds.
                    For Each Style As NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style In {NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_MyCompany,
                            NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_Customer, NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_SeikyuMoney,
                            NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_PageTotal}
                        .Set_Print_Seikyuusyo_Sample(Layout, Style, .PrintPageNo)
                        .Print_Seikyuusyo_Info(e, Layout, Style, 0)
                    Next
                End With
                Modes.Add(Layout.Cls_RunInfo.Int_Mode)
                ' Setting HasMorePages to False makes this a one-page document for both the
                ' printer and the preview.
                e.HasMorePages = False
            End Sub
        Layout.Int_Instance_Event_PrintPage = PrintPage

        Dim Since As Date = Now.AddSeconds(-1)
        ' A default SettingInfo is given, so the test relies on the default printer, which must be
        ' the PDF printer.
        ClsPub_DenpyouPrint.OneSeikyu_Print(New NSDPrinterInfo.SettingInfo, Layout, PrintPage)
        Assert.Contains(NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrinterPrint, Modes)
        Assert.NotNull(NewPdfSince(Since, IntSeconds:=30))

        Modes.Clear()
        ' The sample style has no entry-item list, so Nothing is passed and the layout is attached
        ' through PrinterSeikyuLayoutInfo instead.
        Dim Args As New NSDClass.NSD_PrinterInfo.NSDPrintPreviewEventArgs(NSDClass.NSD_PrintPreview_ShowDataStyle.Data_Sample, 0,
            Nothing, New NSDPrinterInfo.SettingInfo, 0)
        Args.PrinterSeikyuLayoutInfo = Layout
        ClosePreviewWhenDrawn(Function() Modes.Count > 0, Sub() ClsPub_DenpyouPrint.Seikyu_PrintPreview(Nothing, Args))
        Assert.Contains(NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview, Modes)
    End Sub

    ' データフォルダー移行後(旧レイアウトは P_Layout_0_OLD): 規定レイアウトを作り直すとき、旧ファイルの自社欄の文字を引き継ぐ
    <Fact>
    Public Sub InvoiceLayoutRebuildKeepsTheOldFilesCompanyText()
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        Dim StrFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "seikyuold_" & Guid.NewGuid().ToString("N"))
        Using Print As New NSD_SeikyuPrint, Kagu As New NSD_SeikyuPrint.NSDSeikyu_Kagu
            ' StrSub is a separate variable, and the directory is created from it after the name
            ' call. StrFolder stays the root handed to Init_LayoutReadOrSetting.
            Dim StrSub As String = StrFolder
            Dim StrFile As String = Print.GetSeikyuLayoutFileName(StrSub, Kagu, NSD_SeikyuPrint.NSD_Layout_Type.Layout_Seikyu)
            IO.Directory.CreateDirectory(StrSub)
            Dim OldLayout As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo = Nothing
            Kagu.Init_SeikyuLayOut(OldLayout)
            OldLayout.MyCompany_EntryItems(0, 0).Str_FixData = "旧株式会社"
            ' The old layout is saved under the regular file name plus "_OLD", and no regular file
            ' exists yet.
            Assert.True(Print.Write_SeikyuLayout(StrFile & "_OLD", OldLayout))

            Dim Layout As New NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo
            ' The rebuild starts from an empty layout, so the company text can only come from the
            ' "_OLD" file.
            Assert.True(Print.Init_LayoutReadOrSetting(StrFolder, Kagu, Layout))
            Assert.Equal("旧株式会社", Layout.MyCompany_EntryItems(0, 0).Str_FixData)
            ' The rebuilt layout must also be written under the regular name.
            Assert.True(IO.File.Exists(StrFile))
        End Using
    End Sub

    ' 請求書1件の印刷が失敗する(無いプリンター): 呼出し元(002 の PrintOneCustomer)が失敗を知り、発行済みとして保存しない
    <Fact>
    Public Sub InvoicePrintFailureReachesTheCaller()
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        ClsPub_DenpyouPrint = New NSDDenpyouPrint
        Dim Layout As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo = Nothing
        Using Kagu As New NSD_SeikyuPrint.NSDSeikyu_Kagu
            Kagu.Init_SeikyuLayOut(Layout)
        End Using
        Layout.Cls_RunInfo = New NSDPrinterInfo.RunInfoEntry
        ' No printer has this name, so the print run cannot start.
        Dim Setting As New NSDPrinterInfo.SettingInfo With {.Str_PrinterName = "NoSuchPrinter"}
        ' The handler does nothing except end the document, so any failure comes from the printer
        ' setup and not from drawing.
        Dim PrintPage As Printing.PrintPageEventHandler = Sub(sender As Object, e As Printing.PrintPageEventArgs) e.HasMorePages = False
        ' The exception must leave OneSeikyu_Print rather than being swallowed inside it.
        Assert.ThrowsAny(Of Exception)(Sub() ClsPub_DenpyouPrint.OneSeikyu_Print(Setting, Layout, PrintPage))
    End Sub

    ' 請求書(統一伝票C様式)の明細: 右寄せの数量 "5" が、印刷と同じ mm 単位のページで数量の欄の右端に描かれる
    <Fact>
    Public Sub InvoiceLineQuantityIsRightAlignedInItsBox()
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        ClsPub_DenpyouPrint = New NSDDenpyouPrint
        Dim Layout As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo = Nothing
        Using TypeC As New NSD_SeikyuPrint.NSDSeikyu_TypeC
            TypeC.Init_SeikyuLayOut(Layout)
        End Using
        Layout.Cls_RunInfo = New NSDPrinterInfo.RunInfoEntry
        ' Every detail field is switched off, so any dark pixel on the bitmap belongs to the
        ' quantity.
        For Each Item In Layout.Meisai_EntryItems
            Item.Bln_Print = False
        Next
        ' This is the quantity field in detail row index 1 of the layout's two-dimensional entry
        ' array.
        Dim Suu = Layout.Meisai_EntryItems(NSD_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_Suu, 1)
        Suu.Bln_Print = True
        Suu.Str_PrintData = {"5"}
        ' The bitmap is white, so the pixel scan below finds only the drawn text.
        Using Bmp As New Bitmap(850, 1200), G As Graphics = Graphics.FromImage(Bmp)
            G.Clear(Color.White)
            G.PageUnit = GraphicsUnit.Millimeter
            ' The page event args wrap G on the bitmap, and both rectangles cover the whole 850 ×
            ' 1200 image.
            ClsPub_DenpyouPrint.Print_Seikyuusyo_Info(New Printing.PrintPageEventArgs(G, New Rectangle(0, 0, 850, 1200), New Rectangle(0, 0, 850, 1200), New Printing.PageSettings),
                                                      Layout, NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_Meisai, 0)
            ' 欄の右端(mm): X は 1/10 インチ単位 + 補正・余白、幅は 7 桁 × 2.54
            Dim BoxRight As Double = Suu.Sng_Print_X / 10 * 25.4 + Suu.Sng_Print_Hosei_X + Layout.Sng_Margin_LEFT + 7 * 2.54
            ' InkRight ends as the rightmost column that holds any dark pixel, or stays -1 if
            ' nothing was drawn. Multiplying by 25.4 / DpiX turns columns into millimetres; for
            ' example, column 566 at 96 dpi is about 149.75 mm.
            Dim InkRight As Integer = -1
            For X As Integer = 0 To Bmp.Width - 1
                For Y As Integer = 0 To Bmp.Height - 1
                    If Bmp.GetPixel(X, Y).GetBrightness < 0.5 Then InkRight = X
                Next
            Next
            ' The ink ends within 2 mm of the box's right edge (measured in the page's unit, not in 1/96 inch).
            Assert.InRange(InkRight * 25.4 / G.DpiX, BoxRight - 2, BoxRight + 0.5)
        End Using
    End Sub

    ' 請求書(ターンアラウンド)の明細: 売価で請求する得意先なら単価の欄は売単価、金額の欄は売価金額
    <Fact>
    Public Sub TurnaroundInvoiceLinePrintsTheSellingUnitPrice()
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        ClsPub_DenpyouPrint = New NSDDenpyouPrint
        Dim Layout As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo = Nothing
        Using Turnaround As New NSD_SeikyuPrint.NSDSeikyu_Turnaround
            Turnaround.Init_SeikyuLayOut(Layout)
        End Using
        Layout.Int_StyleNo = 9
        Dim Customer As New NSDSystemTable.NSDTbl_CustomerCommonInfo
        ' KBN_BAIKA is the billing kind that selects the selling-price fields for the detail line.
        Customer.Int_SeikyuMoneyKbn = NSDSystemTable.NSDTbl_CustomerCommonInfo.NSD_SEIKYUMONEY_KBN.KBN_BAIKA
        ' The customer is set on the print object before Set_Print_Seikyuusyo_Uriage, which reads
        ' it from there.
        ClsPub_DenpyouPrint.CustomerCommonInfo = Customer
        Dim Meisai As New NSDSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info
        ' The values agree: 3 × 1200 = 3600. That makes the asserts show which source each field
        ' came from.
        Meisai.Str_Suu = "3"
        Meisai.Str_BaikaTanka = "1200"
        Meisai.Str_BaikaKin = "3600"
        Dim Data As New NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO
        Data.Cls_MeisaiData = New Object() {Meisai}
        ' Total starts at 0 and is added to by the call, so a single line leaves it at the line
        ' amount, 3600.
        Dim Total As Long = 0
        Dim HasMeisai As Boolean = False
        Assert.True(ClsPub_DenpyouPrint.Set_Print_Seikyuusyo_Uriage(Layout, New NSDDenpyouPrint.NSD_URIAGE_DENPYOU_INFO, Data, 0, Total, False, HasMeisai))
        Assert.Equal("1200", Layout.Meisai_EntryItems(NSD_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_Tanka, 1).Str_PrintData(0))
        Assert.Equal("3600", Layout.Meisai_EntryItems(NSD_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_Kin, 1).Str_PrintData(0))
        Assert.Equal(3600L, Total)
    End Sub

    ' ターンアラウンド伝票 スタイル5: 入り数の5桁の固定欄は1桁ずつ間隔をとり、ケースの欄の始まりで終わる
    <Fact>
    Public Sub TurnaroundStyle5PiecesPerCaseCellsReachTheCaseColumn()
        NewDataFolder()
        Using Slip As New NSDUriageDenpyou.NSDUriage_Turnaround
            Dim Layout As NSDPrinterPrintInfo.NSD_P_LayoutInfo = Nothing
            ' The layout is built for style 5.
            Slip.Init_Item(Layout, 5)
            Dim Irisuu As NSDPrinterPrintInfo.NSDPPI_ItemInfo = Layout.EntryItems(25)
            ' The row ends where the next field starts. For example, X 100 with 5 fixed cells 4
            ' apart gives 120, which must be field 27's X.
            Assert.Equal(Layout.EntryItems(27).Sng_Print_X, Irisuu.Sng_Print_X + Irisuu.Int_Print_FixCount * Irisuu.Sng_Print_Width_Space)
        End Using
    End Sub

    ' 請求書レイアウトの複写(002 のレイアウト編集が控えを取る): 初期値から作ったファイル名の無いレイアウトも複写できる
    <Fact>
    Public Sub InvoiceLayoutWithoutFileNameIsCopied()
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        Dim Layout As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo = Nothing
        Using Kagu As New NSD_SeikyuPrint.NSDSeikyu_Kagu
            Kagu.Init_SeikyuLayOut(Layout)
        End Using
        Layout.Str_Name = "家具"
        ' The layout comes from the defaults and never from a file, so Str_FileName is unset. Copy
        ' must handle that and carry the unset name over as Nothing.
        Dim Copied As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo = Layout.Copy
        Assert.Equal("家具", Copied.Str_Name)
        Assert.Null(Copied.Str_FileName)
    End Sub

    ''' <summary>
    ''' For each barcode kind, the test draws the value onto a bitmap and then onto a print page
    ''' with a transform.
    ''' </summary>
    <Fact>
    Public Sub EachBarcodeKindIsDrawn()
        ' Each kind gets a value it accepts. The check-digit kinds get full-length values.
        Dim Values As New Dictionary(Of CYRIBEXBarcodeInfo.CYRIBEX_BARCODE_KIND, String) From {
            {CYRIBEXBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_NW7, "0123456789"},
            {CYRIBEXBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_CODE39, "CODE39"},
            {CYRIBEXBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_CODE128, "Code128"},
            {CYRIBEXBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_JAN, "4901234567894"},
            {CYRIBEXBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_UPC, "012345678905"},
            {CYRIBEXBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_ITF, "12345678901231"},
            {CYRIBEXBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_CODE25, "123456"},
            {CYRIBEXBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_CODE93, "CODE93"}}
        For Each Kind In Values.Keys
            ' Info, Data and Bmp are created fresh and disposed for each kind, so no drawing
            ' carries over between kinds.
            Using Info As New CYRIBEXBarcodeInfo(Kind), Data As New CYRIBEXBarcodeInfo.CYRIBEX_BARCODE_DATAINFO(Kind), Bmp As New Bitmap(600, 200)
                Using G As Graphics = Graphics.FromImage(Bmp)
                    G.Clear(Color.White)
                End Using
                ' Barcode is an Object, so DATAINFO and Print are bound late at run time on
                ' whatever class the kind produced.
                Dim Barcode As Object = Info.ClsBarcode
                ' Each kind gets the data info that matches its own class.
                Select Case Kind
                    Case CYRIBEXBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_NW7 : Barcode.DATAINFO = Data.Cls_PrintInfo_NW7
                    Case CYRIBEXBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_CODE39 : Barcode.DATAINFO = Data.Cls_PrintInfo_Code39
                    Case CYRIBEXBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_CODE128 : Barcode.DATAINFO = Data.Cls_PrintInfo_Code128
                    Case CYRIBEXBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_JAN : Barcode.DATAINFO = Data.Cls_PrintInfo_JAN
                    Case CYRIBEXBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_UPC : Barcode.DATAINFO = Data.Cls_PrintInfo_UPC
                    Case CYRIBEXBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_ITF : Barcode.DATAINFO = Data.Cls_PrintInfo_ITF
                    Case CYRIBEXBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_CODE25 : Barcode.DATAINFO = Data.Cls_PrintInfo_Code25
                    Case CYRIBEXBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_CODE93 : Barcode.DATAINFO = Data.Cls_PrintInfo_Code93
                End Select
                Dim Drawn As Boolean = Barcode.Print(5, 5, Values(Kind), Bmp)
                Assert.True(Drawn, Kind.ToString)
                ' At least 20 dark/light switches along row 30 means about ten bars were drawn,
                ' not one blot.
                Assert.True(BarEdges(Bmp, 30) >= 20, Kind.ToString)
                ' On a print page the caller's own transform (150 px down) is still there after
                ' measuring and drawing, so the page's next box lands where the caller put it.
                Using Page As New Bitmap(600, 200), G As Graphics = Graphics.FromImage(Page)
                    G.Clear(Color.White)
                    ' A 150 px shift down stands in for a transform the caller set up for its own
                    ' layout.
                    G.TranslateTransform(0, 150)
                    Dim e As New Printing.PrintPageEventArgs(G, New Rectangle(0, 0, 600, 200), New Rectangle(0, 0, 600, 200), New Printing.PageSettings)
                    Barcode.GetBarcodeRectF(Values(Kind), Nothing, e)
                    Assert.True(Barcode.Print(5, 5, Values(Kind), e), Kind.ToString)
                    ' Under the 150 px shift, this square lands on rows 150 to 153. Pixel (1,151)
                    ' is dark only if the shift survived the barcode's measuring and drawing; a
                    ' reset transform would put the square at rows 0 to 3.
                    G.FillRectangle(Brushes.Black, 0, 0, 4, 4)
                    Assert.True(Page.GetPixel(1, 151).GetBrightness < 0.5, Kind.ToString)
                End Using
            End Using
        Next
    End Sub

    ' 明細バーコード (NW7) without start/stop characters: the MOD16 check character of "1234" is "6"
    ' and goes after the data, so the bars are those of "12346" drawn without a check character.
    <Fact>
    Public Sub CodabarCheckCharacterWithoutStartStopFollowsTheData()
        Dim Drawn As New List(Of String)
        For Each Pair In {Tuple.Create("1234", NSDCodabar.NSD_NW7_CHECKDEGIT_STYLE.STYLE_MODULUS16),
                          Tuple.Create("12346", NSDCodabar.NSD_NW7_CHECKDEGIT_STYLE.STYLE_NOTHING)}
            Using Barcode As New NSDCodabar, Bmp As New Bitmap(600, 100)
                Using G As Graphics = Graphics.FromImage(Bmp)
                    G.Clear(Color.White)
                End Using
                ' With no start/stop characters, the check character is the only extra symbol the
                ' barcode adds.
                Barcode.DATAINFO.Int_StartStopCodeNo = NSDCodabar.NSD_NW7_START_STOP_CODE.NotCode
                Barcode.DATAINFO.Int_CheckDegit = Pair.Item2
                Assert.True(Barcode.Print(5, 5, Pair.Item1, Bmp))
                Dim Row As New System.Text.StringBuilder
                ' This builds the same dark/light row string as BarRow, taken at row 30.
                For X As Integer = 0 To Bmp.Width - 1
                    Row.Append(If(Bmp.GetPixel(X, 30).GetBrightness < 0.5, "1"c, "0"c))
                Next
                Drawn.Add(Row.ToString)
            End Using
        Next
        ' At least one dark column is required, so the equality below cannot pass between two
        ' blank rows.
        Assert.Contains("1", Drawn(0))
        Assert.Equal(Drawn(1), Drawn(0))
    End Sub

    ' Code25 のモジュラス11: "12348" の重み付き和 56 は 11 で割って 1 余り、11 - 1 = 10 は 1 桁に
    ' ならないのでチェック値は 0。バーは "123480" をチェックなしで描いたものと同じ
    <Fact>
    Public Sub Code25Modulus11CheckValueTenIsDrawnAsZero()
        Dim Rows As New List(Of String)
        For Each Pair In {Tuple.Create("12348", CYRIBEXCode25.CYRIBEX_CODE25_CHECKDEGIT_STYLE.STYLE_MODULUS11),
                          Tuple.Create("123480", CYRIBEXCode25.CYRIBEX_CODE25_CHECKDEGIT_STYLE.STYLE_NOTHING)}
            Using Barcode As New CYRIBEXCode25, Bmp As New Bitmap(600, 100)
                Using G As Graphics = Graphics.FromImage(Bmp)
                    G.Clear(Color.White)
                End Using
                ' The first pass adds the modulus-11 check value, and the second pass draws the
                ' full six digits as given.
                Barcode.DATAINFO.Int_CheckDegit = Pair.Item2
                Assert.True(Barcode.Print(5, 5, Pair.Item1, Bmp), Pair.Item1)
                Rows.Add(BarRow(Bmp, 30))
            End Using
        Next
        ' The rows are equal only if the appended check value drew exactly the same bars as a
        ' literal trailing 0.
        Assert.Equal(Rows(1), Rows(0))
    End Sub

    ' UPC-E "0123450" にチェックデジットを付ける: 展開した UPC-A 01200000345 のチェックデジット 5 で、
    ' バーは "01234505" をそのまま描いたものと同じ
    <Fact>
    Public Sub UpcECheckDigitIsThatOfTheExpandedUpcA()
        Dim Rows As New List(Of String)
        For Each Pair In {Tuple.Create("0123450", True), Tuple.Create("01234505", False)}
            Using Barcode As New NSDCodeUPC, Bmp As New Bitmap(600, 200)
                Using G As Graphics = Graphics.FromImage(Bmp)
                    G.Clear(Color.White)
                End Using
                ' The UPC-E style is set on both passes, so only the check-digit flag differs
                ' between them.
                Barcode.DATAINFO.Int_CodeStyle = NSDCodeUPC.NSD_CODE_UPC_STYLE.UPC_E
                ' With True, the check digit is computed and added to the seven digits; with
                ' False, the eight digits are drawn as they are.
                Barcode.DATAINFO.Bln_CheckDegit = Pair.Item2
                Assert.True(Barcode.Print(5, 5, Pair.Item1, Bmp), Pair.Item1)
                Rows.Add(BarRow(Bmp, 30))
            End Using
        Next
        Assert.Equal(Rows(1), Rows(0))
    End Sub

    ' ITF をベアラーバー付きで寸法だけ測る: 測るだけの呼出しは呼出し元の画像に何も描かない
    <Fact>
    Public Sub ItfMeasureWithBearerBarsDrawsNothing()
        Using Barcode As New CYRIBEXCodeITF, Bmp As New Bitmap(600, 200)
            Using G As Graphics = Graphics.FromImage(Bmp)
                G.Clear(Color.White)
            End Using
            ' Bearer bars are switched on, so measuring has to size them too.
            Barcode.DATAINFO.Bln_BearerbarPrint = True
            ' Passing the bitmap with no page event args asks only for the size, which must still
            ' be a non-empty rectangle.
            Assert.False(Barcode.GetBarcodeRectF("12345678901231", Bmp, Nothing).IsEmpty)
            ' Zero switches along row 2, starting from light, means no pixel in that row was
            ' darkened.
            Assert.Equal(0, BarEdges(Bmp, 2))
        End Using
    End Sub

    ' UPC を DPI 指定(254 dpi = 10 ドット/mm)で測る: 寸法は同じ 10 ドット/mm の mm 指定で測ったものと同じ
    <Fact>
    Public Sub UpcMeasureInDpiModeMatchesTheSameRateInMmMode()
        Dim Sizes As New List(Of RectangleF)
        For Each Mode In {CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_DPI_SELECT, CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT}
            Using Barcode As New NSDCodeUPC, Bmp As New Bitmap(100, 100)
                ' The first pass sets the rate in dpi, and the second sets it directly in dots per
                ' mm.
                Barcode.BarcodeStdInfo.Select_mmPixel = Mode
                If Mode = CYRIBEXBarcode.CYRIBEX_DRAW_mmPixel.DRAW_SELECT Then
                    Barcode.BarcodeStdInfo.mmPixel = 10
                Else
                    ' Setting both DPIx and DPIy to 254 means neither axis keeps a different rate.
                    Barcode.BarcodeStdInfo.DPIx = 254
                    Barcode.BarcodeStdInfo.DPIy = 254
                End If
                Sizes.Add(Barcode.GetBarcodeRectF("012345678905", Bmp, Nothing))
            End Using
        Next
        ' A non-empty size is required, so two empty rectangles cannot satisfy the equality.
        Assert.False(Sizes(1).IsEmpty)
        ' RectangleF equality compares X, Y, Width and Height exactly, so both modes must work out
        ' the same numbers.
        Assert.Equal(Sizes(1), Sizes(0))
    End Sub

    <Fact>
    Public Sub FontDialogReturnsTheChosenFont()
        ' Starting at 10 points makes the change to 14.5 visible in the same object afterwards.
        Dim Chosen As New NSDClass.NSD_FontInfo.NSDFontInfo
        Chosen.FontSize = 10
        Dim Result As DialogResult
        Dim ChosenName As String
        Using Dlg As New Dialog_Font
            Dlg.FontInfo = Chosen
            ' InitFontInfo is a separate object from FontInfo, so only FontInfo should receive the
            ' chosen values.
            Dlg.InitFontInfo = New NSDClass.NSD_FontInfo.NSDFontInfo
            ' Show is used instead of ShowDialog so the test can keep driving the controls.
            ' DoEvents lets the form load and fill its font list.
            Dlg.Show()
            Application.DoEvents()
            ' The last font of the list, 14.5 points, bold; OK writes them into the caller's FontInfo.
            Dlg.Cmb_Font.SelectedIndex = Dlg.Cmb_Font.Items.Count - 1
            ' The name is taken before OK closes the dialog, to compare with what lands in
            ' FontInfo.
            ChosenName = CStr(Dlg.Cmb_Font.SelectedItem)
            ' NumericUpDown.Value is a Decimal, so the literal carries the D suffix.
            Dlg.NUD_FontSize.Value = 14.5D
            Dlg.Chk_FondBold.Checked = True
            Dlg.OK_Button.PerformClick()
            ' DialogResult is read while the dialog still exists inside the Using block.
            Result = Dlg.DialogResult
        End Using
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal(ChosenName, Chosen.FontName)
        ' 14.5 is exact in binary, so an exact Single comparison is sound.
        Assert.Equal(14.5!, Chosen.FontSize)
        Assert.True(Chosen.FontBold)
    End Sub

End Class
