' Fills the Meisai part of a layout object for NSDSeikyu_TypeE. Init_Meisai allocates a grid of
' item descriptors with 20 rows and 2 columns, one column per NSD_Item_Index2Style value (title
' cell and data cell). Each cell first gets column-wide defaults. A per-row Select Case keyed on
' NSD_Meisai_Index then overrides them with print flag, position, font, number format and
' source-data style. A last step gives any cell still without a font a default one, and everything
' is written into the layout info passed in.
Imports Menu.NSDClass

Partial Public Class NSD_SeikyuPrint

    Partial Public Class NSDSeikyu_TypeE
        Implements IDisposable

#Region " Meisaiエリア設定"
        ''' <summary>
        ''' Works on ClsRef_Info in place and replaces its two Meisai arrays with fresh ones, so
        ''' anything that reads Meisai_EntryItems or Int_MeisaiItemsStyle needs this to have run
        ''' first.
        ''' </summary>
        Private Sub Init_Meisai(ByRef ClsRef_Info As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
            ' Any exception is caught and dropped at the end, so a failure partway leaves every
            ' cell not yet reached as Nothing and the caller gets no signal.
            Try
                ' ReDim without Preserve discards any earlier grid; upper bounds 19 and 1 give 20
                ' rows by 2 columns.
                ReDim ClsRef_Info.Meisai_EntryItems(19, 1)
                ' One row style per grid row, sized to match the first dimension of
                ' Meisai_EntryItems.
                ReDim ClsRef_Info.Int_MeisaiItemsStyle(19)
                ' The loop variable has the NSD_Meisai_Index enum type but is bounded by UBound,
                ' so it walks numeric row positions up to 19; a position that matches no case
                ' below still gets a descriptor holding only the defaults.
                For int_Item_Index1 As NSD_Meisai_Index = NSD_Meisai_Index.Index_Day1 To UBound(ClsRef_Info.Meisai_EntryItems)
                    ' Same pattern for the second dimension: the column loop runs up to UBound of
                    ' dimension 2, which is 1.
                    For int_Item_Index2 As NSD_Item_Index2Style = NSD_Item_Index2Style.Style_Title To UBound(ClsRef_Info.Meisai_EntryItems, 2)
                        ' Every cell gets its own new descriptor, so no settings carry over from a
                        ' previous layout or leak between cells.
                        ClsRef_Info.Meisai_EntryItems(int_Item_Index1, int_Item_Index2) = New NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo
                        With ClsRef_Info.Meisai_EntryItems(int_Item_Index1, int_Item_Index2)
                            ' Hidden by default; only the row cases below switch printing on, so a
                            ' row position that falls to Case Else never prints.
                            .Bln_Print = False

                            ' The column-wide item style is set before the row case so a row can
                            ' still override it, as Index_NyuukinTotal does for its title cell.
                            Select Case int_Item_Index2
                                Case NSD_Item_Index2Style.Style_Title
                                    .Int_ItemStyle = NSD_PrintOutItem_Style.Style_TitleName
                                Case NSD_Item_Index2Style.Style_Data
                                    .Int_ItemStyle = NSD_PrintOutItem_Style.Style_Data
                            End Select
                            ' The default source is Meisai. Index_Day1, Index_NDenpyouNo,
                            ' Index_DenpyouNo and the five Hader rows later switch to
                            ' Style_Header, and Index_NyuukinTotal switches to Style_UnKnown, so
                            ' this default must stay ahead of the row case.
                            .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Meisai

                            ' Runs once per cell, so each row style is written twice with the same
                            ' value; every row is marked TitleAndData whether or not its cells
                            ' print.
                            ClsRef_Info.Int_MeisaiItemsStyle(int_Item_Index1) = NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData

                            ' Title cells sit at Y 22.35. Data cells sit at Y 23.6 for a first
                            ' line or 24.5 for a second, so rows with the same X stack, e.g.
                            ' Index_HinName data at (38, 23.6) over Index_KataBan data at (38,
                            ' 24.5).
                            Select Case int_Item_Index1
                                ' Index_Day1 is the only row whose title and data X differ by half
                                ' a unit (10 versus 9.5), and its data is taken from the header
                                ' source rather than the Meisai line.
                                Case NSD_Meisai_Index.Index_Day1
                                    .Bln_Print = True
                                    .Str_ItemName = "日付"
                                    Select Case int_Item_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "日付"
                                            .Sng_Print_X = 10
                                            .Sng_Print_Y = 22.35
                                            ' In every row case, title cells take MS_GOSIKKU_10
                                            ' and data cells take MS_MINTYOU_10, each obtained
                                            ' through Clone on the Cls_SPrint standard font.
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 9.5
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                            ' With Bln_DayChange on, the pattern MM/dd read as a
                                            ' .NET date format turns 5 March of any year into
                                            ' 03/05, dropping the year.
                                            .Bln_DayChange = True
                                            .Str_DayChangeFormat = "MM/dd"
                                            ' Bln_CheckDenpyouKbn is only ever set on data cells:
                                            ' here and for Index_NDenpyouNo, Index_DenpyouNo,
                                            ' Index_OderNo, Index_GoodsCode, Index_HinName and
                                            ' Index_KataBan.
                                            .Bln_CheckDenpyouKbn = True
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                                ' Index_NDenpyouNo uses the same X 14 and header source as
                                ' Index_DenpyouNo, but its title has empty fixed text, so only its
                                ' data cell can put text at that spot.
                                Case NSD_Meisai_Index.Index_NDenpyouNo
                                    .Bln_Print = True
                                    .Str_ItemName = "入金伝票番号"
                                    Select Case int_Item_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 14
                                            .Sng_Print_Y = 22.35
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 14
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                            ' An 11-character sample of 9s; no width count or
                                            ' alignment is set on this cell, unlike the amount
                                            ' rows.
                                            .Str_SampleCheckData1 = "99999999999"
                                            .Bln_CheckDenpyouKbn = True
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                                ' Index_NyuukinKbn shares X 62 with the Index_NyuukinTotal title,
                                ' keeps the Meisai source and sets no format.
                                Case NSD_Meisai_Index.Index_NyuukinKbn
                                    .Bln_Print = True
                                    .Str_ItemName = "入金区分"
                                    Select Case int_Item_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 62
                                            .Sng_Print_Y = 22.35
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 62
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                    End Select
                                ' Index_NyuukinKin puts its data on the second line (Y 24.5). Both
                                ' of its cells use Style_Width with an 11-position width and right
                                ' alignment, the same width as the Index_Kin and
                                ' Index_NyuukinTotal amounts.
                                Case NSD_Meisai_Index.Index_NyuukinKin
                                    .Bln_Print = True
                                    .Str_ItemName = "入金金額"
                                    Select Case int_Item_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 66.5
                                            .Sng_Print_Y = 22.35
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                            .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11
                                            .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                        Case NSD_Item_Index2Style.Style_Data
                                            ' The data X of 66.75 is a quarter unit right of this
                                            ' row's title at 66.5, and matches the X of the
                                            ' Index_Kin and Index_NyuukinTotal data cells.
                                            .Sng_Print_X = 66.75
                                            .Sng_Print_Y = 24.5
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                            ' Groups thousands and shows no decimals: 1234567
                                            ' prints as 1,234,567 and 0 prints as 0.
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11
                                            .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                    End Select
                                ' Index_NyuukinBikou is the one row whose data X (22.75) sits left
                                ' of its title X (27); both are on the usual lines.
                                Case NSD_Meisai_Index.Index_NyuukinBikou
                                    .Bln_Print = True
                                    .Str_ItemName = "入金備考"
                                    Select Case int_Item_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 27
                                            .Sng_Print_Y = 22.35
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 22.75
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                    End Select
                                ' Index_NyuukinTotal places title and data on the same line, Y
                                ' 23.6, with the caption at X 62 and the amount at X 66.75.
                                Case NSD_Meisai_Index.Index_NyuukinTotal
                                    .Bln_Print = True
                                    .Str_ItemName = "ご入金額"
                                    Select Case int_Item_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            ' Unlike most rows, this title carries fixed text that
                                            ' matches Str_ItemName exactly.
                                            .Str_FixData = "ご入金額"
                                            .Sng_Print_X = 62
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                            ' Overrides the Style_TitleName default set by the
                                            ' column step, so this title cell is marked as
                                            ' carrying both a title name and data.
                                            .Int_ItemStyle = NSD_PrintOutItem_Style.Style_TitleNameAndData
                                            ' The only cell in the grid that sets
                                            ' Int_DataConnectedKeisenNo; the value 1 is stored as
                                            ' is.
                                            .Int_DataConnectedKeisenNo = 1
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 66.75
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11
                                            .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                    End Select
                                    ' Replaces the Meisai default with Style_UnKnown for both
                                    ' cells of this row, after their position settings.
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_UnKnown
                                ' Index_DenpyouNo copies the positions, fonts, 11-character sample
                                ' and header source of Index_NDenpyouNo, but its title prints the
                                ' fixed text 伝票番号.
                                Case NSD_Meisai_Index.Index_DenpyouNo
                                    .Bln_Print = True
                                    .Str_ItemName = "伝票番号"
                                    Select Case int_Item_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "伝票番号"
                                            .Sng_Print_X = 14
                                            .Sng_Print_Y = 22.35
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 14
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                            .Str_SampleCheckData1 = "99999999999"
                                            .Bln_CheckDenpyouKbn = True
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                                ' Index_OderNo sits at X 22.5 on both lines and keeps the Meisai
                                ' source; only its data cell checks DenpyouKbn.
                                Case NSD_Meisai_Index.Index_OderNo
                                    .Bln_Print = True
                                    .Str_ItemName = "発注№"
                                    Select Case int_Item_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "発注№"
                                            .Sng_Print_X = 22.5
                                            .Sng_Print_Y = 22.35
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 22.5
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                            .Bln_CheckDenpyouKbn = True
                                    End Select
                                ' Index_GoodsCode sits at X 28.5, with the title on the first line
                                ' and the data on the second.
                                Case NSD_Meisai_Index.Index_GoodsCode
                                    .Bln_Print = True
                                    .Str_ItemName = "商品コード"
                                    Select Case int_Item_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "商品コード"
                                            .Sng_Print_X = 28.5
                                            .Sng_Print_Y = 22.35
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 28.5
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                            .Bln_CheckDenpyouKbn = True
                                    End Select
                                ' The title text 商品名・型番 is wider than Str_ItemName 商品名. It heads
                                ' both this row and Index_KataBan, whose data prints beneath it at
                                ' the same X 38.
                                Case NSD_Meisai_Index.Index_HinName
                                    .Bln_Print = True
                                    .Str_ItemName = "商品名"
                                    Select Case int_Item_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "商品名・型番"
                                            .Sng_Print_X = 38
                                            .Sng_Print_Y = 22.35
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 38
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                            .Bln_CheckDenpyouKbn = True
                                    End Select
                                ' Index_KataBan has an empty title, so no second heading prints
                                ' over the shared column. Its data drops to Y 24.5 below the
                                ' Index_HinName data.
                                Case NSD_Meisai_Index.Index_KataBan
                                    .Bln_Print = True
                                    .Str_ItemName = "型番"
                                    Select Case int_Item_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 38
                                            .Sng_Print_Y = 22.35
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 38
                                            .Sng_Print_Y = 24.5
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                            .Bln_CheckDenpyouKbn = True
                                    End Select
                                ' Index_Suu is right-aligned in a 7-position width at X 53.75,
                                ' with its data on the second line.
                                Case NSD_Meisai_Index.Index_Suu
                                    .Bln_Print = True
                                    .Str_ItemName = "数量"
                                    Select Case int_Item_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "数量"
                                            .Sng_Print_X = 53.75
                                            .Sng_Print_Y = 22.35
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                            .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 7
                                            .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 53.75
                                            .Sng_Print_Y = 24.5
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                            ' No thousands separator: 1234 prints as 1234, and 0
                                            ' still prints as 0 because of the final 0
                                            ' placeholder.
                                            .Str_ChangeFormat = "{0:##0}"
                                            .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 7
                                            .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                            ' Six 9s, one position short of the width count 7 set
                                            ' above.
                                            .Str_SampleCheckData1 = "999999"
                                    End Select
                                ' Index_Tanka is right-aligned in a 10-position width at X 59.5,
                                ' with its data on the second line.
                                Case NSD_Meisai_Index.Index_Tanka
                                    .Bln_Print = True
                                    .Str_ItemName = "単価"
                                    Select Case int_Item_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "単価"
                                            .Sng_Print_X = 59.5
                                            .Sng_Print_Y = 22.35
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                            .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 10
                                            .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 59.5
                                            .Sng_Print_Y = 24.5
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                            ' Always two decimals with grouping: 1234.5 prints as
                                            ' 1,234.50.
                                            .Str_ChangeFormat = "{0:#,##0.00}"
                                            .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 10
                                            .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                            ' The sample 9999999.99 is 10 characters long, equal
                                            ' to this cell's width count of 10.
                                            .Str_SampleCheckData1 = "9999999.99"
                                    End Select
                                ' Index_Kin uses the same X 66.75, width 11 and right alignment as
                                ' the Nyuukin amounts, so all money values share one column edge.
                                Case NSD_Meisai_Index.Index_Kin
                                    .Bln_Print = True
                                    .Str_ItemName = "金額"
                                    Select Case int_Item_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "金額"
                                            .Sng_Print_X = 66.75
                                            .Sng_Print_Y = 22.35
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                            .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11
                                            .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 66.75
                                            .Sng_Print_Y = 24.5
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                            ' Same grouped integer format as the Nyuukin amounts:
                                            ' 98765.4 prints as 98,765.
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11
                                            .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                    End Select
                                ' Index_Tekiyo is fully positioned at X 25 but stays hidden.
                                ' Turning Bln_Print on would place it between Index_OderNo at 22.5
                                ' and Index_GoodsCode at 28.5.
                                Case NSD_Meisai_Index.Index_Tekiyo
                                    .Bln_Print = False
                                    .Str_ItemName = "摘要"
                                    Select Case int_Item_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25
                                            .Sng_Print_Y = 22.35
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 25
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                    End Select
                                ' The five Hader rows all share X 25 and the usual Y values, stay
                                ' hidden, and switch to Style_Header as their source.
                                Case NSD_Meisai_Index.Index_HaderOder
                                    .Bln_Print = False
                                    .Str_ItemName = "頭書発注者"
                                    Select Case int_Item_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25
                                            .Sng_Print_Y = 22.35
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 25
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                                ' Index_HaderOderNo has the same hidden settings as
                                ' Index_HaderOder, differing only in Str_ItemName.
                                Case NSD_Meisai_Index.Index_HaderOderNo
                                    .Bln_Print = False
                                    .Str_ItemName = "頭書発注№"
                                    Select Case int_Item_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25
                                            .Sng_Print_Y = 22.35
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 25
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                                ' Index_HaderOderShopCode is hidden at X 25 and takes its data
                                ' from the header source.
                                Case NSD_Meisai_Index.Index_HaderOderShopCode
                                    .Bln_Print = False
                                    .Str_ItemName = "頭書発注店コード"
                                    Select Case int_Item_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25
                                            .Sng_Print_Y = 22.35
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 25
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                                ' Index_HaderOderShopName is hidden at X 25 and takes its data
                                ' from the header source.
                                Case NSD_Meisai_Index.Index_HaderOderShopName
                                    .Bln_Print = False
                                    .Str_ItemName = "頭書発注店名"
                                    Select Case int_Item_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25
                                            .Sng_Print_Y = 22.35
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 25
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                                ' Index_HaderTekiyo is the last configured row, hidden at X 25
                                ' with header source like the other Hader rows.
                                Case NSD_Meisai_Index.Index_HaderTekiyo
                                    .Bln_Print = False
                                    .Str_ItemName = "頭書摘要"
                                    Select Case int_Item_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25
                                            .Sng_Print_Y = 22.35
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 25
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                                ' Row positions with no case keep only the defaults: not printed,
                                ' Meisai source, no position, and no font until the step below.
                                Case Else
                            End Select

                            ' Every row case sets a font for both columns, so only cells whose row
                            ' matched no case reach this step still without a font. They get the
                            ' same title/data font pair used throughout.
                            If .Cls_Font Is Nothing Then
                                Select Case int_Item_Index2
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                    Case NSD_Item_Index2Style.Style_Data
                                        .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                    ' Only two column values exist, so no other branch is reached
                                    ' here.
                                    Case Else
                                End Select

                            End If
                        End With
                    Next
                Next
            Catch ex As Exception

            End Try
        End Sub

#End Region

    End Class

End Class
