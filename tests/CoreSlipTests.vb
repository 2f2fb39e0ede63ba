Imports Xunit
Imports Menu

''' <summary>
''' The sales slip class as the slip programs use it: the standard slip it builds for the tax
''' rules, and a slip with its detail lines written to a data folder and read back.
''' </summary>
Public Class CoreSlipTests

    ''' <summary>
    ''' Builds one department-store detail line that holds just the three fields the tests read:
    ''' goods link number, selling amount and its tax. Every other field stays as the constructor
    ''' leaves it.
    ''' </summary>
    Private Shared Function Line(ByVal StrVal_No As String, ByVal StrVal_Kin As String, ByVal StrVal_Tax As String) As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info
        Dim ClsLine As New NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info
        ClsLine.Str_Goods_LinkNo = StrVal_No
        ClsLine.Str_BaikaKin = StrVal_Kin
        ClsLine.Str_TaxBaikaKin1 = StrVal_Tax
        Return ClsLine
    End Function

    ' 百貨店伝票2行: 標準伝票への移し替え(合計・税額・税の判定日)と、その日の税率
    <Fact>
    Public Sub SalesSlipTotalsAndTaxForTwoLines()
        ' The kind selects which entry of Cls_DayPcDateInfo receives the tax-day setting below.
        Dim Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
        ' A new program-info object replaces the process-wide one, so settings left behind by
        ' other tests cannot change the result. Both the tax-day setting and the rate table read
        ' further down live in it.
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        ' 消費税は請求日で判定する設定
        ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(Kind).Int_TaxTaisyouDay = 2

        Dim Head As New NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info
        ' The issue day and the billing day are a month apart. That way the asserts show which of
        ' the two becomes the standard slip's date and which rate it gets.
        Head.Date_Day01 = New Date(2019, 9, 30)
        Head.Date_SeikyuDay = New Date(2019, 10, 31)
        ' The header totals match the lines: 1000 + 2500 = 3500 selling, and 100 + 250 = 350 tax.
        Head.Str_TotalBaika = "3500"
        Head.Str_TaxBaikaKin1 = "350"
        ' The lines are passed as an Object array, the type that ChangeStdDenpyou's detail
        ' parameter takes.
        Dim Lines() As Object = {Line("1", "1000", "100"), Line("2", "2500", "250")}

        Dim Slip As New NSDUriageDenpyou
        ' Both outputs start as Nothing and are filled by ChangeStdDenpyou through its ByRef
        ' parameters.
        Dim StdHead As NSDSystemTable.CYRIBEXTbl_UriageCommonHeader = Nothing
        Dim StdLines() As NSDSystemTable.NSDTbl_Uriage_Meisai_Common_Info = Nothing
        Assert.True(Slip.ChangeStdDenpyou(Head, Lines, StdHead, StdLines))

        ' With Int_TaxTaisyouDay = 2, the standard slip's date is the billing day, not the issue
        ' day.
        Assert.Equal(New Date(2019, 10, 31), StdHead.Date_Day01)
        Assert.Equal("3500", StdHead.Str_TotalBaika)
        Assert.Equal(2, StdLines.Length)
        ' The per-line amounts are summed rather than compared one by one: 1000 + 2500 must give
        ' the header's 3500.
        Assert.Equal(3500D, CDec(StdLines(0).Str_BaikaKin) + CDec(StdLines(1).Str_BaikaKin))
        ' Line order is kept: the second line's tax of 250 stays at index 1.
        Assert.Equal("250", StdLines(1).Str_TaxBaikaKin1)

        ' 判定日(請求日)は 10%、発行日なら 8%。税額は合計×税率
        Dim Rates() As ClsSystemMain.NSDPgSystemTaxItemInfo = ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item
        ' GetTaxIndex maps a date to an entry of the default rate table, and that entry's
        ' Sng_Ritu1 is the rate for the date.
        Dim Rate As Single = Rates(Slip.GetTaxIndex(StdHead.Date_Day01)).Sng_Ritu1
        Assert.Equal(10.0F, Rate)
        ' The same table gives 8 for the issue day, so converting on the issue day would have
        ' picked a different rate.
        Assert.Equal(8.0F, Rates(Slip.GetTaxIndex(Head.Date_Day01)).Sng_Ritu1)
        ' Tax must equal total × rate / 100: 3500 × 10 / 100 = 350, the header's tax. The rate is
        ' converted to Decimal so the comparison is exact rather than in Single precision.
        Assert.Equal(CDec(StdHead.Str_TaxBaikaKin1), CDec(StdHead.Str_TotalBaika) * CDec(Rate) / 100D)
    End Sub

    ' 家具伝票: 標準伝票への移し替えで、訂正売価合計は訂正売価合計から(訂正原価合計ではなく)
    <Fact>
    Public Sub FurnitureSlipKeepsCorrectedSellingTotal()
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        Dim Head As New NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info
        ' Cost 700 and selling 1200 differ, so copying one total into the other's field breaks one
        ' of the two asserts.
        Head.Str_TotalTeiseiGenka = "700"
        Head.Str_TotalTeiseiBaika = "1200"

        Dim Slip As New NSDUriageDenpyou
        Dim StdHead As NSDSystemTable.CYRIBEXTbl_UriageCommonHeader = Nothing
        Dim StdLines() As NSDSystemTable.NSDTbl_Uriage_Meisai_Common_Info = Nothing
        ' An empty detail array is accepted; only the header totals are checked.
        Assert.True(Slip.ChangeStdDenpyou(Head, New Object() {}, StdHead, StdLines))

        Assert.Equal("700", StdHead.Str_TeiseiTotalGenka)
        Assert.Equal("1200", StdHead.Str_TeiseiTotalBaika)
    End Sub

    ' 売上伝票(百貨店1)を明細2行付きでデータフォルダーに書き、読み戻す(売上入力の登録・表示と同じ呼び方)
    <Fact>
    Public Sub SalesSlipWithLinesIsWrittenAndReadBack()
        ' A GUID in N format (32 hex digits, no hyphens) makes the folder unique to each run, so
        ' the written slip never meets data from earlier runs.
        Dim StrFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "coreslip_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(StrFolder)
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        ClsPub_PgInfo.Str_SystemDataFolder = StrFolder
        ' Client data goes in a subfolder of the same temporary data folder.
        ClsPub_PgInfo.Str_SystemClientDataFolder = IO.Path.Combine(StrFolder, "ClientData")
        ' The table object must exist and the data files must be initialised before
        ' IntPub_TableFileNo is asked for file numbers further down.
        ClsPub_Table = New NSDSystemTable
        Using ClsInit As New Cls_Main_Init
            ' The init result is asserted, so a failure shows up here rather than as a failed
            ' write later.
            Assert.True(ClsInit.InitDataFileInfo(StrFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite))
        End Using

        Dim Head As New NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info
        Head.Date_Day01 = New Date(2024, 5, 1)
        Head.Str_TotalBaika = "3500"
        Head.Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA
        Dim Lines() As Object = {Line("1", "1000", "100"), Line("2", "2500", "250")}
        ' The lines get row numbers 1 and 2 before writing, because Line leaves Str_GyouNo unset.
        For I As Integer = 0 To Lines.Length - 1
            CType(Lines(I), NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info).Str_GyouNo = (I + 1).ToString
        Next

        Dim Write As New NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO
        With Write
            .Cls_HeaerData = New Object() {Head}
            ' A header record number of 0 goes in. Write_DenpyouFile puts the assigned number back
            ' into this array, which is why the array is read after the call.
            .Int64_HeaderRecodeNo = New Long() {0}
            .Int_HeaderFileNo = New NSDDataFile.NSD_FILE_NO() {ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_UriageDenpyou)}
            .Int_DataStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI
            .Str_DenpyouNoField = StrPub_Field_Name_JisyaDenpyouNo
            .Str_HeaderMeisaiId_Field = StrPub_Field_Name_DenpyouMeisaiID
            .Str_Aitesaki_DenpyouNo_Field = New String() {"Str_AitesakiDenpyouNo"}
            .Cls_MeisaiData = Lines
            ' One zero record number per line: an upper bound of Lines.Length - 1 gives two
            ' elements for two lines.
            .Int64_MeisaiRecodeNo = New Long(Lines.Length - 1) {}
            .Int_MeisaiFileNo = New NSDDataFile.NSD_FILE_NO() {ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_UriageMeisai)}
            .Str_MeisaiHeaderId_Field = StrPub_Field_Name_DenpyouAtamagakiID
            ' Header and lines are linked by an ID stored in each line, so the read below can find
            ' the lines from the header record number alone.
            .Int_HeaderMeisaiLinkStyle = NSDDataFile.NSD_DENPYOU_DATA_LINK_STYLE.STYLE_HEAD_DATA_IN_MEISAI_ID
        End With
        Assert.True(ClsPub_DataFile.Write_DenpyouFile(Write, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01))
        ' A nonzero value shows that a record was assigned; it is the only key the read side is
        ' given.
        Dim LngSlipNo As Long = Write.Int64_HeaderRecodeNo(0)
        Assert.NotEqual(0L, LngSlipNo)

        Dim Read As New NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO
        With Read
            ' The read reuses the write's file numbers, so it opens the same header and detail
            ' tables.
            .Int_HeaderFileNo = Write.Int_HeaderFileNo
            .Int_MeisaiFileNo = Write.Int_MeisaiFileNo
            .Int64_HeaderRecodeNo = New Long() {LngSlipNo}
            .Int_DataStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI
            .Int_HeaderMeisaiLinkStyle = NSDDataFile.NSD_DENPYOU_DATA_LINK_STYLE.STYLE_HEAD_DATA_IN_MEISAI_ID
            .Int_MeisaiHeaderID_SearchNo = 0
            .Str_HeaderMeisaiId_Field = StrPub_Field_Name_DenpyouMeisaiID
        End With
        Assert.True(ClsPub_DataFile.Read_DenpyouFile(Read, 0, NSDDataFile.NSD_DENPYOU_READ_STYLE.STYLE_HEADER_AND_MEISAI))
        Dim ReadHead As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info = CType(Read.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info)
        Assert.Equal("3500", ReadHead.Str_TotalBaika)
        ' Two lines come back and the second still holds 2500, so both the count and the order
        ' survive the round trip.
        Assert.Equal(2, Read.Cls_MeisaiData.Length)
        Assert.Equal("2500", CType(Read.Cls_MeisaiData(1), NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info).Str_BaikaKin)
    End Sub

    ' 印刷データの作成(010 の印刷と同じく得意先グループの後): 伝票は作られ、明細のない伝票では作れないことが呼び出し元に届く
    <Fact>
    Public Sub SlipPrintDataThatCannotBeBuiltIsReported()
        ' This runs first. The slip objects and slip data used below are process-wide ClsPub_
        ' state, not locals.
        CorePrintTests.NewDataFolder()
        ' One image array of 41 entries (upper bound 40) is shared by every Init_ call.
        Dim StrImages(40) As String
        Dim H1 As New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, Kagu As New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, Kashi As New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
        Init_Hyakaten01(H1, StrImages)
        Init_Kagu(Kagu, StrImages)
        Init_Kashi(Kashi, StrImages)
        ' Each kind looks up its group from its own header's customer link number before its print
        ' data is built.
        ClsPub_UriageDenpyou_Hyakaten01.GetGroupNo(ClsPub_UriageDenpyou_Header_Hyakaten01_Data.Str_CustomerLinkNo)
        ClsPub_UriageDenpyou_Kagu.GetGroupNo(ClsPub_UriageDenpyou_Header_Kagu_Data.Str_CustomerLinkNo)
        ClsPub_UriageDenpyou_Kashi.GetGroupNo(ClsPub_UriageDenpyou_Header_Kashi_Data.Str_CustomerLinkNo)
        ' With the detail data in place, each of these calls must return normally; an exception
        ' here fails the test.
        ClsPub_UriageDenpyou_Hyakaten01.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_Hyakaten01_Data, ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data, H1.Cls_PrintInfo(0).Cls_PPI_List(0))
        ClsPub_UriageDenpyou_Kagu.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_Kagu_Data, ClsPub_UriageDenpyou_Meisai_Kagu_Data, Kagu.Cls_PrintInfo(0).Cls_PPI_List(0))
        ClsPub_UriageDenpyou_Kashi.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_Kashi_Data, ClsPub_UriageDenpyou_Meisai_Kashi_Data, Kashi.Cls_PrintInfo(0).Cls_PPI_List(0))
        ' Passing Nothing as the detail data must throw. ThrowsAny accepts any exception type, so
        ' the test checks only that the failure reaches the caller.
        Assert.ThrowsAny(Of Exception)(Sub() ClsPub_UriageDenpyou_Hyakaten01.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_Hyakaten01_Data, Nothing, H1.Cls_PrintInfo(0).Cls_PPI_List(0)))
        Assert.ThrowsAny(Of Exception)(Sub() ClsPub_UriageDenpyou_Kagu.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_Kagu_Data, Nothing, Kagu.Cls_PrintInfo(0).Cls_PPI_List(0)))
        Assert.ThrowsAny(Of Exception)(Sub() ClsPub_UriageDenpyou_Kashi.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_Kashi_Data, Nothing, Kashi.Cls_PrintInfo(0).Cls_PPI_List(0)))
        ' 他の伝票種類も同じ: 明細のない伝票の印刷データは作れないことが呼び出し元に届く
        Dim H2 As New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, Gyousai As New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, TypeC As New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
        Dim TypeE As New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, Sports As New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, Turnaround As New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
        ' Colons put three Init_ calls on one line; each one fills its own control object using
        ' the shared image array.
        Init_Hyakaten02(H2, StrImages) : Init_Gyousai(Gyousai, StrImages) : Init_TypeC(TypeC, StrImages)
        Init_TypeE(TypeE, StrImages) : Init_Sports(Sports, StrImages) : Init_Turnaround(Turnaround, StrImages)
        Assert.ThrowsAny(Of Exception)(Sub() ClsPub_UriageDenpyou_Hyakaten02.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_Hyakaten02_Data, Nothing, H2.Cls_PrintInfo(0).Cls_PPI_List(0)))
        Assert.ThrowsAny(Of Exception)(Sub() ClsPub_UriageDenpyou_Gyousai.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_Gyousai_Data, Nothing, Gyousai.Cls_PrintInfo(0).Cls_PPI_List(0)))
        Assert.ThrowsAny(Of Exception)(Sub() ClsPub_UriageDenpyou_TypeC.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_TypeC_Data, Nothing, TypeC.Cls_PrintInfo(0).Cls_PPI_List(0)))
        Assert.ThrowsAny(Of Exception)(Sub() ClsPub_UriageDenpyou_TypeE.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_TypeE_Data, Nothing, TypeE.Cls_PrintInfo(0).Cls_PPI_List(0)))
        Assert.ThrowsAny(Of Exception)(Sub() ClsPub_UriageDenpyou_Sports.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_Sports_Data, Nothing, Sports.Cls_PrintInfo(0).Cls_PPI_List(0)))
        Assert.ThrowsAny(Of Exception)(Sub() ClsPub_UriageDenpyou_Turnaround.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_Turnaround_Data, Nothing, Turnaround.Cls_PrintInfo(0).Cls_PPI_List(0)))
    End Sub

End Class
