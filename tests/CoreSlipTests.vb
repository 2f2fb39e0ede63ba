Imports Xunit
Imports Menu

''' <summary>
''' The sales slip class as the slip programs use it: the standard slip it builds for the tax
''' rules, and a slip with its detail lines written to a data folder and read back.
''' </summary>
Public Class CoreSlipTests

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
        Dim Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        ' 消費税は請求日で判定する設定
        ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(Kind).Int_TaxTaisyouDay = 2

        Dim Head As New NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info
        Head.Date_Day01 = New Date(2019, 9, 30)
        Head.Date_SeikyuDay = New Date(2019, 10, 31)
        Head.Str_TotalBaika = "3500"
        Head.Str_TaxBaikaKin1 = "350"
        Dim Lines() As Object = {Line("1", "1000", "100"), Line("2", "2500", "250")}

        Dim Slip As New NSDUriageDenpyou
        Dim StdHead As NSDSystemTable.CYRIBEXTbl_UriageCommonHeader = Nothing
        Dim StdLines() As NSDSystemTable.NSDTbl_Uriage_Meisai_Common_Info = Nothing
        Assert.True(Slip.ChangeStdDenpyou(Head, Lines, StdHead, StdLines))

        Assert.Equal(New Date(2019, 10, 31), StdHead.Date_Day01)
        Assert.Equal("3500", StdHead.Str_TotalBaika)
        Assert.Equal(2, StdLines.Length)
        Assert.Equal(3500D, CDec(StdLines(0).Str_BaikaKin) + CDec(StdLines(1).Str_BaikaKin))
        Assert.Equal("250", StdLines(1).Str_TaxBaikaKin1)

        ' 判定日(請求日)は 10%、発行日なら 8%。税額は合計×税率
        Dim Rates() As ClsSystemMain.NSDPgSystemTaxItemInfo = ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item
        Dim Rate As Single = Rates(Slip.GetTaxIndex(StdHead.Date_Day01)).Sng_Ritu1
        Assert.Equal(10.0F, Rate)
        Assert.Equal(8.0F, Rates(Slip.GetTaxIndex(Head.Date_Day01)).Sng_Ritu1)
        Assert.Equal(CDec(StdHead.Str_TaxBaikaKin1), CDec(StdHead.Str_TotalBaika) * CDec(Rate) / 100D)
    End Sub

End Class
