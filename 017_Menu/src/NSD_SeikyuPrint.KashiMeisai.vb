Partial Public Class NSD_SeikyuPrint
    Implements IDisposable

#Region "カスタマイズ"

    'カスタマイズできる部分を関数に切り出してあります
    'フォントを変える場合などは、各関数をオーバーライドしてください

#Region "入力パラメータ定義"

    '各項目のデータの入っているアドレス 請求データ表
    '列　最初に左から何列目にそれが格納されているか
    '行　その列の中で上から何行目にそれが格納されているか
    Partial Public Class NSDSeikyu_Kashi
        Implements IDisposable

        ''' <summary>
        ''' Builds the title cell and the data cell for every detail column of the statement. The
        ''' layout is passed ByRef, so the new arrays reach the caller even if the layout type is a
        ''' structure.
        ''' </summary>
        Private Sub Init_Meisai(ByRef ClsRef_Info As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
            ' Any exception ends the fill without a report. Cells not yet reached stay Nothing, so
            ' code reading the grid has to allow for Nothing entries.
            Try
                ' ReDim without Preserve drops any grid already on the layout, so this method
                ' always rebuilds every cell. The bounds give 28 rows (0 to 27) by 2 columns
                ' (title, data). A row enum value above 27 would never be reached, so enlarge both
                ' arrays together when adding a row.
                ReDim ClsRef_Info.Meisai_EntryItems(27, 1)
                ' Holds one item-used style per row, indexed by the same row number as the first
                ' dimension of Meisai_EntryItems. The loop below writes it with a row index whose
                ' bound comes from Meisai_EntryItems. If this array were shorter, that write would
                ' raise IndexOutOfRangeException and the Catch would end the fill with the
                ' remaining rows left Nothing.
                ReDim ClsRef_Info.Int_MeisaiItemsStyle(27)
                ' Both loops take their upper bound from the array, not from the enum, so the
                ' array size decides which rows and columns get configured.
                For i As NSD_Meisai_Index = NSD_Meisai_Index.Index_Day1 To CType(UBound(ClsRef_Info.Meisai_EntryItems, 1), NSD_Meisai_Index)
                    ' Rows are visited in numeric order from Index_Day1. For each row, the columns
                    ' run from Style_Title up to the second dimension's upper bound, 1. Cells are
                    ' addressed through CInt of the enum value, so the title cell sits in column
                    ' CInt(Style_Title) and the data cell in column CInt(Style_Data). A row whose
                    ' index is below Index_Day1 is never visited, and its cells stay Nothing.
                    For j As NSD_Item_Index2Style = NSD_Item_Index2Style.Style_Title To CType(UBound(ClsRef_Info.Meisai_EntryItems, 2), NSD_Item_Index2Style)
                        ' Each cell gets its own instance, so settings on one cell never carry
                        ' over to another.
                        ClsRef_Info.Meisai_EntryItems(CInt(i), CInt(j)) = New NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo
                        ' Every assignment inside this With block goes to the cell just created at
                        ' (i, j). The block runs once per column, so a row-level setting outside
                        ' the Select on j is written twice with the same value, once on the title
                        ' cell and once on the data cell. Bln_Print, Str_ItemName and
                        ' Int_SourceDataStyle are set this way.
                        With ClsRef_Info.Meisai_EntryItems(CInt(i), CInt(j))
                            ' Every cell starts hidden. Only a case that sets Bln_Print to True
                            ' prints, and a row index with no case below stays hidden.
                            .Bln_Print = False
                            ' The cell's output role comes from its column alone. There is no Case
                            ' Else, so a column value other than Style_Title or Style_Data would
                            ' leave Int_ItemStyle unassigned here. A row case further down can
                            ' still replace this value, as NyuukinTotal does for its title cell.
                            Select Case j
                                Case NSD_Item_Index2Style.Style_Title
                                    '項目
                                    .Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_TitleName
                                ' Data cells keep Style_Data whatever the row. The only later
                                ' change to Int_ItemStyle is on a title cell, NyuukinTotal's.
                                Case NSD_Item_Index2Style.Style_Data
                                    'データ
                                    .Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Data
                            End Select

                            ' This default has to come before the per-row Select Case. Rows that
                            ' set Int_SourceDataStyle afterwards override it. Rows that don't keep
                            ' Style_Meisai: the payment kind, payment amount and payment note,
                            ' item name, common code, both contents lines, quantity, unit price,
                            ' amount and Bikou.
                            .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Meisai
                            ' Written once per column with the same value, so every row is marked
                            ' title-and-data whether or not it prints.
                            ClsRef_Info.Int_MeisaiItemsStyle(CInt(i)) = NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData
                            ' There are 28 cases, the same count as rows. Each case sets
                            ' Bln_Print, Str_ItemName, and both cells' position and font.
                            Select Case i
                                ' Day1 opens the printed group. Fourteen rows set Bln_Print to
                                ' True, taking the cases in order from Day1 through Kin. The other
                                ' 14, from SiireDenpyouNo to ChainName, leave it False.
                                Case NSD_Meisai_Index.Index_Day1
                                    .Bln_Print = True
                                    ' Str_ItemName is set outside the Select on j, so a row's
                                    ' title and data cells always carry the same item name. Here
                                    ' the name matches the heading text, but NDenpyouNo,
                                    ' NyuukinKbn, NyuukinKin, NyuukinBikou and Contents2 pair a
                                    ' name with an empty heading.
                                    .Str_ItemName = "日付"

                                    ' Each row's inner Select on j places its two cells
                                    ' independently. In most rows, the title cell gets fixed text,
                                    ' Y 22.35 and MS_GOSIKKU_10. The data cell gets a lower Y and
                                    ' MS_MINTYOU_10, plus any date, number or width settings its
                                    ' value needs.
                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            ' Str_FixData is assigned only on title cells. No data
                                            ' cell in this method gets one.
                                            .Str_FixData = "日付"
                                            ' Headings that carry text start at X 10 (date), 14
                                            ' (slip number), 22.75 (item name), 41.5 (common
                                            ' code), 49.75 (contents), 54.5 (quantity), 59 (unit
                                            ' price) and 66.5 (amount). To move a column, change
                                            ' the title and data cells together, and check the
                                            ' neighbouring starts.
                                            .Sng_Print_X = 10
                                            .Sng_Print_Y = 22.35!
                                            ' The font is taken from the standard set on
                                            ' Cls_SPrint through Clone, and CType converts the
                                            ' result to NSDFontInfo. If Clone returned any other
                                            ' type, the cast would throw and the Catch would stop
                                            ' the fill, leaving every later cell Nothing. Every
                                            ' title cell in this method uses MS_GOSIKKU_10.
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            ' The date data starts 0.5 left of its heading at 10.
                                            ' In the other printed rows the data X equals the
                                            ' title X, with two exceptions: NyuukinBikou (heading
                                            ' 27, data 22.75) and NyuukinTotal (heading 62, data
                                            ' 66.5).
                                            .Sng_Print_X = 9.5!
                                            ' Y 23.6 is the first data line, 1.25 below the
                                            ' heading line at 22.35. The second data line at 24.5
                                            ' is a further 0.9 lower.
                                            .Sng_Print_Y = 23.6!
                                            ' MS_MINTYOU_10 is the font of every data cell in this
                                            ' method.
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)

                                            ' With "MM/dd" a date prints as a two-digit month and
                                            ' day, e.g. 5 March becomes "03/05". No year is shown.
                                            .Bln_DayChange = True
                                            .Str_DayChangeFormat = "MM/dd"

                                            ' The only other cells that turn this on are the
                                            ' NDenpyouNo and DenpyouNo data cells.
                                            .Bln_CheckDenpyouKbn = True
                                    End Select
                                    ' Set after the Select on j, so it applies to both the title
                                    ' and the data cell of this row.
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                                ' NDenpyouNo and DenpyouNo match in more than position. Both
                                ' print, both flag their data cell with Bln_CheckDenpyouKbn, both
                                ' carry the same eleven-nine sample, and both read from
                                ' Style_Header. Nothing in this method chooses between them, so a
                                ' change to one row's font, sample or source style should be
                                ' mirrored in the other.
                                Case NSD_Meisai_Index.Index_NDenpyouNo
                                    .Bln_Print = True
                                    .Str_ItemName = "入金伝票番号"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            ' Empty heading. The DenpyouNo heading prints at this
                                            ' same point (14, 22.35).
                                            .Str_FixData = ""
                                            .Sng_Print_X = 14
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            ' Same point as the DenpyouNo data (14, 23.6). Keep
                                            ' the two together when moving the column.
                                            .Sng_Print_X = 14!
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)

                                            ' A sample of eleven nines. The other slip-number
                                            ' samples use the same length.
                                            .Str_SampleCheckData1 = "99999999999"
                                            .Bln_CheckDenpyouKbn = True
                                    End Select
                                    ' Both cells of this row read from Style_Header because the
                                    ' assignment sits outside the Select on j. Of the printed
                                    ' rows, only Day1, NDenpyouNo and DenpyouNo take this style.
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                                ' NyuukinKbn sets no Int_SourceDataStyle, so both its cells keep
                                ' the Style_Meisai default. Unlike the amount columns, its data
                                ' gets no Str_ChangeFormat and no width setting.
                                Case NSD_Meisai_Index.Index_NyuukinKbn
                                    .Bln_Print = True
                                    .Str_ItemName = "入金区分"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            ' Empty heading. The data point (62, 23.6) is also
                                            ' where the NyuukinTotal heading prints.
                                            .Str_FixData = ""
                                            .Sng_Print_X = 62
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 62!
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select

                                ' NyuukinKin's empty heading occupies the same point as the Kin
                                ' heading, (66.5, 22.35), with the same width of 11 and right
                                ' alignment. Because its text is an empty string, that point
                                ' carries only the Kin heading.
                                Case NSD_Meisai_Index.Index_NyuukinKin
                                    .Bln_Print = True
                                    .Str_ItemName = "入金金額"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 66.5
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            ' Title and data both use width mode, 11 wide and
                                            ' right aligned at the same X, so the heading's right
                                            ' edge lines up with the figures below it.
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            ' Only cells that set Int_HorizontalSettingStyle to
                                            ' Style_Width also set a width count and alignment in
                                            ' this method. Nine cells do so: both cells of
                                            ' NyuukinKin, NyuukinTotal's data cell, and both cells
                                            ' of Suu, Tanka and Kin.
                                            .Sng_Print_Width_Count = 11!
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                        Case NSD_Item_Index2Style.Style_Data
                                            ' Same column and line as the sales amount data (66.5,
                                            ' 24.5). Moving one without the other makes them drift
                                            ' apart.
                                            .Sng_Print_X = 66.5!
                                            ' Detail text uses two print lines. Headings sit at Y
                                            ' 22.35, the first line at 23.6 and the second at
                                            ' 24.5. Payment amount, second contents line,
                                            ' quantity, unit price and amount all use the lower
                                            ' one.
                                            .Sng_Print_Y = 24.5
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            ' Groups thousands with no decimals. 1234567 prints as
                                            ' "1,234,567", zero prints as "0", and a fractional
                                            ' amount is rounded to a whole number.
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            ' Width 11 matches NyuukinTotal's data and Kin's data.
                                            ' All three money figures start at X 66.5 with the
                                            ' same width and alignment, so they share one right
                                            ' edge.
                                            .Sng_Print_Width_Count = 11!
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                    End Select

                                ' NyuukinBikou sets no Int_SourceDataStyle, so both its cells keep
                                ' Style_Meisai. Its data gets no Str_ChangeFormat, sample or width
                                ' setting.
                                Case NSD_Meisai_Index.Index_NyuukinBikou
                                    .Bln_Print = True
                                    .Str_ItemName = "入金備考"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            ' The empty heading sits at X 27, an X used by no
                                            ' other cell in this method.
                                            .Str_FixData = ""
                                            .Sng_Print_X = 27!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            ' Data starts at 22.75, the same point as the item
                                            ' name data on this line, while its empty heading sits
                                            ' at 27.
                                            .Sng_Print_X = 22.75!
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select

                                ' This title cell is the only one in the grid not placed on the
                                ' heading line at Y 22.35. Its heading at X 62 and its figure at X
                                ' 66.5 sit 4.5 apart on the same line.
                                Case NSD_Meisai_Index.Index_NyuukinTotal
                                    .Bln_Print = True
                                    .Str_ItemName = "ご入金額"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            ' Unlike the other payment fields, this row has
                                            ' heading text. The heading sits on the data line
                                            ' (23.6), beside the figure at 66.5.
                                            .Str_FixData = "ご入金額"
                                            .Sng_Print_X = 62!
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            ' Overrides the Style_TitleName set by the earlier
                                            ' Select on j. It only takes effect because it runs
                                            ' after that block, so keep this order.
                                            .Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_TitleNameAndData
                                            ' Int_DataConnectedKeisenNo is assigned on this one
                                            ' cell only. No other cell in the grid is given a
                                            ' value for it here.
                                            .Int_DataConnectedKeisenNo = 1
                                        ' The data cell keeps the Style_Data set earlier. Only the
                                        ' title cell of this row is switched to
                                        ' Style_TitleNameAndData.
                                        Case NSD_Item_Index2Style.Style_Data
                                            ' Same X, format and width as the payment and sales
                                            ' amounts, but on the first line (23.6) instead of the
                                            ' second.
                                            .Sng_Print_X = 66.5
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            ' Same format as NyuukinKin and Kin: 250000 prints as
                                            ' "250,000", and a negative total such as -1200 as
                                            ' "-1,200".
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11!
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                    End Select
                                    ' The only row set to Style_UnKnown. It replaces the
                                    ' Style_Meisai default for both cells.
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_UnKnown

                                    '明細部
                                Case NSD_Meisai_Index.Index_DenpyouNo
                                    ' DenpyouNo heads the detail group. Like Day1 and NDenpyouNo,
                                    ' it reads from Style_Header, while the detail rows after it
                                    ' up to Kin keep Style_Meisai.
                                    .Bln_Print = True
                                    .Str_ItemName = "伝票番号"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "伝票番号"
                                            .Sng_Print_X = 14
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 14!
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)

                                            ' The eleven-nine sample is set on five data cells in
                                            ' all: this one, NDenpyouNo, and the hidden
                                            ' SiireDenpyouNo, OroshiDenpyouNo and SenyouDenpyouNo.
                                            .Str_SampleCheckData1 = "99999999999"
                                            .Bln_CheckDenpyouKbn = True
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                                ' HinName keeps Style_Meisai and has no format, width or sample.
                                ' Its data at 22.75 has the widest gap to the next column: the
                                ' common code starts at 41.5, 18.75 further right, against 8.75
                                ' between the slip number and the item name.
                                Case NSD_Meisai_Index.Index_HinName
                                    .Bln_Print = True
                                    .Str_ItemName = "品名"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "品名"
                                            .Sng_Print_X = 22.75!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 22.75!
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select

                                ' CommonCode, like HinName and both contents lines, takes its data
                                ' from the default Style_Meisai. It sets no Str_ChangeFormat,
                                ' width or sample.
                                Case NSD_Meisai_Index.Index_CommonCode
                                    .Bln_Print = True
                                    .Str_ItemName = "共通コード"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "共通コード"
                                            .Sng_Print_X = 41.5!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 41.5!
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select

                                Case NSD_Meisai_Index.Index_Contents1
                                    .Bln_Print = True
                                    .Str_ItemName = "内容1"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            ' The single heading for both contents lines.
                                            ' Contents2 has a blank heading at the same point.
                                            .Str_FixData = "内容"
                                            .Sng_Print_X = 49.75!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 49.75!
                                            .Sng_Print_Y = 23.6
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select
                                ' Contents2 has its own title cell at the contents heading point,
                                ' but its Str_FixData is empty. Moving the contents heading
                                ' therefore means moving both title cells, or the blank one is
                                ' left at 49.75.
                                Case NSD_Meisai_Index.Index_Contents2
                                    .Bln_Print = True
                                    .Str_ItemName = "内容2"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 49.75!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 49.75!
                                            ' Same X as Contents1 but one line lower (24.5), so
                                            ' the two contents lines stack.
                                            .Sng_Print_Y = 24.5
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select

                                ' Quantity, unit price and amount share the second data line.
                                ' Their data starts at 54.5, 59 and 66.5, which are 4.5 and 7.5
                                ' apart.
                                Case NSD_Meisai_Index.Index_Suu
                                    .Bln_Print = True
                                    .Str_ItemName = "数量"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "数量"
                                            .Sng_Print_X = 54.5!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)

                                            ' The heading uses the same width of 7 and right
                                            ' alignment as the data, so it ends flush with the
                                            ' quantity figures.
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 7
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 54.5!
                                            .Sng_Print_Y = 24.5
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)

                                            ' No thousands grouping, unlike the money columns:
                                            ' 12345 prints as "12345". A fractional quantity is
                                            ' rounded to a whole number. The seven-nine sample
                                            ' below matches the width of 7.
                                            .Str_ChangeFormat = "{0:##0}"

                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 7
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right

                                            ' Under "{0:##0}", seven nines format unchanged to
                                            ' "9999999", seven characters, the same as the width
                                            ' count of 7.
                                            .Str_SampleCheckData1 = "9999999"
                                    End Select

                                ' Tanka is the only column in this method whose format keeps
                                ' decimals. Every other numeric format rounds to a whole number.
                                Case NSD_Meisai_Index.Index_Tanka
                                    .Bln_Print = True
                                    .Str_ItemName = "単価"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "単価"
                                            .Sng_Print_X = 59!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            ' Width 10 and right alignment match the unit price
                                            ' data, so heading and figures share a right edge.
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 10
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 59!
                                            .Sng_Print_Y = 24.5
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            ' Always two decimals, with grouping: 1234.5 prints as
                                            ' "1,234.50". The sample 999999.99 formats to
                                            ' "999,999.99", ten characters, which fits the width
                                            ' of 10.
                                            .Str_ChangeFormat = "{0:#,##0.00}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 10
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right

                                            .Str_SampleCheckData1 = "999999.99"
                                    End Select

                                ' Kin and NyuukinKin are set up alike except for the heading text.
                                ' Both have X 66.5, the heading at 22.35 and the data at 24.5,
                                ' width 11, right alignment and "{0:#,##0}".
                                Case NSD_Meisai_Index.Index_Kin
                                    .Bln_Print = True
                                    .Str_ItemName = "金額"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "金額"
                                            .Sng_Print_X = 66.5!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 66.5!
                                            .Sng_Print_Y = 24.5
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            ' The width of 11 holds up to "999,999,999", eleven
                                            ' characters once grouped.
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                    End Select

                                Case NSD_Meisai_Index.Index_SiireDenpyouNo
                                    ' From here on every column is hidden, and all of them share X
                                    ' 25.0 and the same Y values. Turning two of them on at once
                                    ' would print them on top of each other, so give a column its
                                    ' own position when enabling it.
                                    .Bln_Print = False
                                    ' On a hidden row, the item name is the only text set. Every
                                    ' hidden title cell has an empty Str_FixData.
                                    .Str_ItemName = "仕入先伝票№"

                                    ' The data point (25.0, 23.6) lies on the first data line,
                                    ' 2.25 right of the item name data at 22.75. Enabling a hidden
                                    ' row as it stands would therefore print its value inside the
                                    ' item name area, so choose a free point first.
                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            .Str_SampleCheckData1 = "99999999999"
                                    End Select
                                    ' The hidden columns take Style_Header, except Bikou, which
                                    ' sets no source style and keeps Style_Meisai.
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                                ' OroshiDenpyouNo is set up exactly like SiireDenpyouNo, sample
                                ' included. Only Str_ItemName differs.
                                Case NSD_Meisai_Index.Index_OroshiDenpyouNo
                                    .Bln_Print = False
                                    .Str_ItemName = "卸伝票№"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            .Str_SampleCheckData1 = "99999999999"
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                                ' This is the one hidden column without its own
                                ' Int_SourceDataStyle, so it keeps the Style_Meisai default.
                                Case NSD_Meisai_Index.Index_Bikou
                                    .Bln_Print = False
                                    .Str_ItemName = "備考"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select

                                ' TorihikiKbn has no sample. Apart from its item name and its
                                ' Style_Header source, its settings match Bikou's.
                                Case NSD_Meisai_Index.Index_TorihikiKbn
                                    .Bln_Print = False
                                    .Str_ItemName = "取引区分"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                                ' SenyouDenpyouNo is the third hidden row with the eleven-nine
                                ' sample, after SiireDenpyouNo and OroshiDenpyouNo.
                                Case NSD_Meisai_Index.Index_SenyouDenpyouNo
                                    .Bln_Print = False
                                    .Str_ItemName = "専用伝票№"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            .Str_SampleCheckData1 = "99999999999"
                                    End Select

                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                                ' TeibanTokubaiKbn follows the TorihikiKbn pattern: Style_Header,
                                ' no sample and no format.
                                Case NSD_Meisai_Index.Index_TeibanTokubaiKbn
                                    .Bln_Print = False
                                    .Str_ItemName = "定番・特売区分"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                                ' Unlike the other hidden slip-number rows, MakerTeiseiDenpyouNo
                                ' and OroshiTeiseiDenpyouNo set no sample on their data cells.
                                Case NSD_Meisai_Index.Index_MakerTeiseiDenpyouNo
                                    .Bln_Print = False
                                    .Str_ItemName = "メーカー訂正伝票№"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                                ' OroshiTeiseiDenpyouNo matches MakerTeiseiDenpyouNo in every
                                ' setting except its name.
                                Case NSD_Meisai_Index.Index_OroshiTeiseiDenpyouNo
                                    .Bln_Print = False
                                    .Str_ItemName = "卸訂正伝票№"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                                ' Contents1 and Contents2 put their data on two lines (23.6 and
                                ' 24.5). Tekiyo1 and Tekiyo2 both use 23.6 at the same X, so one
                                ' of them needs a new Y before both are enabled.
                                Case NSD_Meisai_Index.Index_Tekiyo1
                                    .Bln_Print = False
                                    .Str_ItemName = "摘要1"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                                Case NSD_Meisai_Index.Index_Tekiyo2
                                    .Bln_Print = False
                                    .Str_ItemName = "摘要2"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                                ' TokuisakiName, 3JitenName, OtodokesakiName and ChainName are set
                                ' up identically: Style_Header, no sample, no format and no width.
                                Case NSD_Meisai_Index.Index_TokuisakiName
                                    .Bln_Print = False
                                    .Str_ItemName = "得意先名"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                                Case NSD_Meisai_Index.Index_3JitenName
                                    .Bln_Print = False
                                    .Str_ItemName = "3次店名"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                                Case NSD_Meisai_Index.Index_OtodokesakiName
                                    .Bln_Print = False
                                    .Str_ItemName = "お届先名"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                                ' ChainName is the last case. A row added to the enum and the
                                ' arrays needs its own Case here, or it stays hidden with no
                                ' position and only the fallback fonts.
                                Case NSD_Meisai_Index.Index_ChainName
                                    .Bln_Print = False
                                    .Str_ItemName = "チェーン店名"

                                    Select Case j
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 25.0!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                            End Select

                            ' Fallback for a cell that reaches this point with no font, e.g. a row
                            ' index without its own case. The data cell gets MS_MINTYOU_10 and the
                            ' title cell MS_GOSIKKU_10, the same as the listed rows.
                            If .Cls_Font Is Nothing Then
                                ' This check runs after the Select on i and only when Cls_Font is
                                ' Nothing, so a font chosen by a row case is never replaced.
                                Select Case j
                                    Case NSD_Item_Index2Style.Style_Data
                                        .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                End Select
                            End If
                        End With

                    Next j
                Next i
            Catch ex As Exception
            End Try


        End Sub
    End Class

#End Region

#End Region

End Class
