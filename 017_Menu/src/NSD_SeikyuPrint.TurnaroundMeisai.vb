' Builds the detail-section layout for a statement printout. The nested Turnaround class fills a
' grid of print-item descriptors with one row per detail field and one column each for the heading
' text and the data value. Each cell gets a print flag, page coordinates and a cloned font, and
' numeric and date fields also get a format string plus a width with alignment. Init_Meisai writes
' the grid and a per-row usage style into the layout object passed by reference and replaces
' whatever arrays it held, so edits to those arrays must come after it runs. Headings sit near Y
' 22.35, while data cells use 23.6 for a first line and 24.5 for a second line beneath it.
Partial Public Class NSD_SeikyuPrint
  Implements IDisposable

  Partial Public Class NSDSeikyu_Turnaround
    Implements IDisposable


    ''' <summary>
    ''' Fills ClsRef_Info.Meisai_EntryItems and Int_MeisaiItemsStyle in place. Each cell first gets
    ''' defaults: not printed, item style taken from its column, source style Meisai. The Select on
    ''' the row enum then overwrites these with that field's settings, and last a fallback font is
    ''' supplied to any cell still without one. Rows run from Index_Day1 up to the array's upper
    ''' bound cast back to the enum, so array rows below Index_Day1's value are left Nothing.
    ''' </summary>
    Private Sub Init_Meisai(ByRef ClsRef_Info As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
      ' Any exception thrown while building cells is caught and dropped. Cells filled before it
      ' keep their settings, the remaining cells stay Nothing, and the caller gets no error.
      Try
        '明細項目
        ReDim ClsRef_Info.Meisai_EntryItems(18, 1)
        ' One usage style per row, sized to match the first dimension of Meisai_EntryItems.
        ReDim ClsRef_Info.Int_MeisaiItemsStyle(18)
        ' The upper bound is read from the array rather than written as a constant, so changing
        ' the ReDim above changes how many rows are visited without touching the loop.
        For i_row As NSD_Meisai_Index = NSD_Meisai_Index.Index_Day1 To CType(UBound(ClsRef_Info.Meisai_EntryItems, 1), NSD_Meisai_Index)
          ' The Selects below only tell Style_Title and Style_Data apart, so any wider second
          ' dimension would leave its extra cells with the defaults alone.
          For i_colums As NSD_Item_Index2Style = NSD_Item_Index2Style.Style_Title To CType(UBound(ClsRef_Info.Meisai_EntryItems, 2), NSD_Item_Index2Style)
            ' Every cell gets a new item object, so nothing from an earlier layout carries into
            ' this one.
            ClsRef_Info.Meisai_EntryItems(CInt(i_row), CInt(i_colums)) = New CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo
            With ClsRef_Info.Meisai_EntryItems(CInt(i_row), CInt(i_colums))
              ' Each field's Case turns printing on explicitly, so a row with no Case stays
              ' hidden.
              .Bln_Print = False
              ' The column decides whether the cell prints as a heading or as a data value; the
              ' NyuukinTotal row later overrides its title cell.
              Select Case i_colums
                Case NSD_Item_Index2Style.Style_Title
                  .Int_ItemStyle = CYRIBEXClass.NSD_PrintOutItem_Style.Style_TitleName
                Case NSD_Item_Index2Style.Style_Data
                  .Int_ItemStyle = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Data
              End Select
              ' Default data source is the detail record. Rows that take header data, or neither,
              ' replace this after their column settings.
              .Int_SourceDataStyle = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Meisai
              ' Written once per cell, so each row gets the same value twice; every visited row is
              ' marked as using both title and data.
              ClsRef_Info.Int_MeisaiItemsStyle(CInt(i_row)) = CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData
              ' Row-specific settings. Title cells use the Gothic 10 font and data cells the
              ' Mincho 10 font unless a Case picks another.
              Select Case i_row
                Case NSD_Meisai_Index.Index_Day1
                  .Bln_Print = True
                  .Str_ItemName = "日付"
                  Select Case i_colums
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = "日付"
                      .Sng_Print_X = 10.0!
                      .Sng_Print_Y = 22.35!
                      ' Each cell holds its own clone rather than the StdFont instance itself, so
                      ' a cell's font object is separate from the shared standard entry.
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 9.5!
                      .Sng_Print_Y = 23.6!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                      ' With the MM/dd pattern, a date of 5 March renders as 03/05, without the
                      ' year.
                      .Bln_DayChange = True
                      .Str_DayChangeFormat = "MM/dd"
                      ' This flag is set only on the data cells of Day1, NDenpyouNo and DenpyouNo.
                      .Bln_CheckDenpyouKbn = True
                  End Select
                  ' Assigned after the column Select, so it replaces the Meisai default for both
                  ' cells of this row.
                  .Int_SourceDataStyle = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                ' The payment slip number uses X 14 and the same two Ys as DenpyouNo, so both land
                ' on the same spot on the page; its own heading text is empty.
                Case NSD_Meisai_Index.Index_NDenpyouNo
                  .Bln_Print = True
                  .Str_ItemName = "入金伝票番号"
                  Select Case i_colums
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = ""
                      .Sng_Print_X = 14.0!
                      .Sng_Print_Y = 22.35!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 14.0!
                      .Sng_Print_Y = 23.6!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                      .Str_SampleCheckData1 = "99999999999"
                      .Bln_CheckDenpyouKbn = True
                  End Select
                  .Int_SourceDataStyle = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                ' The payment category uses X 62, the same as the NyuukinTotal heading; its source
                ' style stays Meisai.
                Case NSD_Meisai_Index.Index_NyuukinKbn
                  .Bln_Print = True
                  .Str_ItemName = "入金区分"
                  Select Case i_colums
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = ""
                      .Sng_Print_X = 62.0!
                      .Sng_Print_Y = 22.35!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 62.0!
                      .Sng_Print_Y = 23.6!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                  End Select
                ' The payment amount uses the same X, width and format as Kin, with its figure on
                ' the second data line at 24.5.
                Case NSD_Meisai_Index.Index_NyuukinKin
                  .Bln_Print = True
                  .Str_ItemName = "入金金額"
                  Select Case i_colums
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = ""
                      .Sng_Print_X = 66.5!
                      .Sng_Print_Y = 22.35!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                      ' Style_Width with a count of 11 and right alignment lines this heading up
                      ' with the right-aligned figure below it, which uses the same X and width.
                      .Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                      .Sng_Print_Width_Count = 11.0!
                      .Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 66.5!
                      .Sng_Print_Y = 24.5!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                      ' .NET custom format: 1234567 prints as 1,234,567 and 0 prints as 0.
                      ' Fractions are rounded to whole numbers.
                      .Str_ChangeFormat = "{0:#,##0}"
                      .Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                      .Sng_Print_Width_Count = 11.0!
                      .Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                  End Select
                ' The payment remark heading at X 27 and its data at X 22.75 are at different
                ' positions, unlike most rows, where both match.
                Case NSD_Meisai_Index.Index_NyuukinBikou
                  .Bln_Print = True
                  .Str_ItemName = "入金備考"
                  Select Case i_colums
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = ""
                      .Sng_Print_X = 27.0!
                      .Sng_Print_Y = 22.35!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 22.75!
                      .Sng_Print_Y = 23.6!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                  End Select
                ' The payment total puts heading and figure on one line at Y 23.6, with the
                ' heading at X 62 to the left of the figure at 66.5.
                Case NSD_Meisai_Index.Index_NyuukinTotal
                  .Bln_Print = True
                  .Str_ItemName = "ご入金額"
                  Select Case i_colums
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = "ご入金額"
                      .Sng_Print_X = 62.0!
                      .Sng_Print_Y = 23.6!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                      ' This title cell switches from a plain heading to the heading-and-data
                      ' style and sets Int_DataConnectedKeisenNo to 1. No other cell in the grid
                      ' uses either setting.
                      .Int_ItemStyle = CYRIBEXClass.NSD_PrintOutItem_Style.Style_TitleNameAndData
                      .Int_DataConnectedKeisenNo = 1
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 66.5!
                      .Sng_Print_Y = 23.6!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                      .Str_ChangeFormat = "{0:#,##0}"
                      .Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                      .Sng_Print_Width_Count = 11.0!
                      .Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                  End Select
                  ' Both cells of this row get Style_UnKnown instead of the Meisai default; no
                  ' other row uses that source style.
                  .Int_SourceDataStyle = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_UnKnown
                ' Sales slip number: heading at X 14, data below at 23.6, sourced as header data
                ' like the date row.
                Case NSD_Meisai_Index.Index_DenpyouNo
                  .Bln_Print = True
                  .Str_ItemName = "伝票番号"
                  Select Case i_colums
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = "伝票番号"
                      .Sng_Print_X = 14.0!
                      .Sng_Print_Y = 22.35!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 14.0!
                      .Sng_Print_Y = 23.6!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                      .Str_SampleCheckData1 = "99999999999"
                      .Bln_CheckDenpyouKbn = True
                  End Select
                  .Int_SourceDataStyle = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                ' Item name and Kikaku share X 23.0. The name sits on the first data line (23.6)
                ' and Kikaku directly under it (24.5), below the single combined heading set here.
                Case NSD_Meisai_Index.Index_HinName
                  .Bln_Print = True
                  .Str_ItemName = "品名"
                  Select Case i_colums
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = "品名・規格"
                      .Sng_Print_X = 23.0!
                      .Sng_Print_Y = 22.35!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 23.0!
                      .Sng_Print_Y = 23.6!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                  End Select
                ' Kikaku's heading text is empty; the combined heading on HinName sits at this
                ' same position.
                Case NSD_Meisai_Index.Index_Kikaku
                  .Bln_Print = True
                  .Str_ItemName = "規格"
                  Select Case i_colums
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = ""
                      .Sng_Print_X = 23.0!
                      .Sng_Print_Y = 22.35!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 23.0!
                      .Sng_Print_Y = 24.5!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                  End Select
                ' Colour (first line, X 41.5) and Irisuu (second line, X 40.0) share the combined
                ' heading 色/入数 set here.
                Case NSD_Meisai_Index.Index_Color
                  .Bln_Print = True
                  .Str_ItemName = "色"
                  Select Case i_colums
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = "色/入数"
                      .Sng_Print_X = 41.5!
                      .Sng_Print_Y = 22.35!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 41.5!
                      .Sng_Print_Y = 23.6!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                  End Select
                Case NSD_Meisai_Index.Index_Irisuu
                  .Bln_Print = True
                  .Str_ItemName = "入数"
                  Select Case i_colums
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = ""
                      .Sng_Print_X = 41.5!
                      .Sng_Print_Y = 22.35!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 40.0!
                      .Sng_Print_Y = 24.5!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                      ' {0:##0} prints whole numbers, so 12 prints as 12 and 12.6 as 13,
                      ' right-aligned in a width of 7.
                      .Str_ChangeFormat = "{0:##0}"
                      .Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                      .Sng_Print_Width_Count = 7.0!
                      .Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                      .Str_SampleCheckData1 = "999999.9"
                  End Select
                ' The Size and Case headings use the smaller 8-point Gothic font at Y 22.2 and
                ' 22.8, stacking ｻｲｽﾞ above /ｹｰｽ in the heading band. Their data lines are 23.6
                ' and 24.5.
                Case NSD_Meisai_Index.Index_Size
                  .Bln_Print = True
                  .Str_ItemName = "サイズ"
                  Select Case i_colums
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = "ｻｲｽﾞ"
                      .Sng_Print_X = 47.5!
                      .Sng_Print_Y = 22.2!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_8.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 47.5!
                      .Sng_Print_Y = 23.6!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                  End Select
                Case NSD_Meisai_Index.Index_Case
                  .Bln_Print = True
                  .Str_ItemName = "ケース"
                  Select Case i_colums
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = "/ｹｰｽ"
                      .Sng_Print_X = 49.0!
                      .Sng_Print_Y = 22.8!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_8.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 45.0!
                      .Sng_Print_Y = 24.5!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                      .Str_ChangeFormat = "{0:##0}"
                      .Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                      .Sng_Print_Width_Count = 7.0!
                      .Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                      .Str_SampleCheckData1 = "99999"
                  End Select
                ' The unit is centred in a width of 3.5. Int_HorizontalSettingStyle is not
                ' assigned for this row, so it keeps whatever value a new item carries.
                Case NSD_Meisai_Index.Index_Unit
                  .Bln_Print = True
                  .Str_ItemName = "単位"
                  Select Case i_colums
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = "単位"
                      .Sng_Print_X = 52.0!
                      .Sng_Print_Y = 22.35!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                      .Sng_Print_Width_Count = 3.5!
                      .Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Center
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 52.0!
                      .Sng_Print_Y = 24.5!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                      .Sng_Print_Width_Count = 3.5!
                      .Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Center
                  End Select
                Case NSD_Meisai_Index.Index_Suu
                  .Bln_Print = True
                  .Str_ItemName = "数量"
                  Select Case i_colums
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = "数量"
                      .Sng_Print_X = 54.5!
                      .Sng_Print_Y = 22.35!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                      .Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                      .Sng_Print_Width_Count = 7.0!
                      .Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 54.5!
                      .Sng_Print_Y = 24.5!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                      ' {0:##0.0} always shows one decimal and no grouping: 12 prints as 12.0,
                      ' 3.14 as 3.1 and 1234.5 as 1234.5.
                      .Str_ChangeFormat = "{0:##0.0}"
                      .Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                      .Sng_Print_Width_Count = 7.0!
                      .Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                      .Str_SampleCheckData1 = "999999.9"
                  End Select
                Case NSD_Meisai_Index.Index_Tanka
                  .Bln_Print = True
                  .Str_ItemName = "単価"
                  Select Case i_colums
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = "単価"
                      .Sng_Print_X = 59.0!
                      .Sng_Print_Y = 22.35!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                      .Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                      .Sng_Print_Width_Count = 10.0!
                      .Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 59.0!
                      .Sng_Print_Y = 24.5!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                      ' {0:#,##0.00} gives grouped thousands and two decimals, so 1234.5 prints as
                      ' 1,234.50.
                      .Str_ChangeFormat = "{0:#,##0.00}"
                      .Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                      .Sng_Print_Width_Count = 10.0!
                      .Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                      .Str_SampleCheckData1 = "999999.99"
                  End Select
                ' The amount shares X 66.5, Y 24.5, the width of 11 and the format with
                ' NyuukinKin.
                Case NSD_Meisai_Index.Index_Kin
                  .Bln_Print = True
                  .Str_ItemName = "金額"
                  Select Case i_colums
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = "金額"
                      .Sng_Print_X = 66.5!
                      .Sng_Print_Y = 22.35!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                      .Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                      .Sng_Print_Width_Count = 11.0!
                      .Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 66.5!
                      .Sng_Print_Y = 24.5!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                      .Str_ChangeFormat = "{0:#,##0}"
                      .Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                      .Sng_Print_Width_Count = 11.0!
                      .Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                  End Select
                ' Remarks and goods code are set up but left unprinted: Bln_Print is False for
                ' both cells, unlike every other Case.
                Case NSD_Meisai_Index.Index_Bikou
                  .Bln_Print = False
                  .Str_ItemName = "備考"
                  Select Case i_colums
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = ""
                      .Sng_Print_X = 25.0!
                      .Sng_Print_Y = 22.35!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 25.0!
                      .Sng_Print_Y = 23.6!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                  End Select
                ' The goods code uses the same coordinates as Bikou, so enabling both would place
                ' them on top of each other.
                Case NSD_Meisai_Index.Index_GoodsCode
                  .Bln_Print = False
                  .Str_ItemName = "商品コード"
                  Select Case i_colums
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = ""
                      .Sng_Print_X = 25.0!
                      .Sng_Print_Y = 22.35!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 25.0!
                      .Sng_Print_Y = 23.6!
                      .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                  End Select
              End Select
              ' Every Case above assigns a font to both columns, so this fallback only reaches
              ' rows with no Case. It gives them the same Gothic title and Mincho data fonts as
              ' the rest.
              If .Cls_Font Is Nothing Then
                Select Case i_colums
                  Case NSD_Item_Index2Style.Style_Title
                    .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                  Case NSD_Item_Index2Style.Style_Data
                    .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                End Select
              End If
            End With
          Next
        Next
      Catch ex As Exception

      End Try
    End Sub
  End Class

End Class
