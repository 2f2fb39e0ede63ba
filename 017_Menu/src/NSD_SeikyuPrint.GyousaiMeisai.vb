' Builds the detail-line layout for this invoice style. It fills a two-dimensional table of print
' item settings, with one row per detail field and one column each for the field's heading and its
' data cell. Init_Meisai sizes the table on the passed layout info and creates every cell with
' shared defaults. A Select on the row index then gives each field its label, coordinates, font,
' number format and print flag. Any cell still without a font afterwards gets the standard heading
' or data font, and the caller reads the result from the same layout instance it passed in.
Option Explicit On

Imports System.Drawing.Printing
Imports Menu.NSD_Ctrl
Imports Menu.NSDPrinterPrintInfo
Imports Menu.NSD_PrintCtrl
Imports Menu.NSD_PrintCtrl.NSD_PrintCtrl
Imports Menu.NSD_FontCtrl.NSD_FontCtrl
Imports Menu.NSD_SeikyuPrint.NSDSeikyu_Gyousai
Imports Menu.NSD_SeikyuPrint.NSDSeikyu_Seikyusho
Imports Menu.NSD_SeikyuPrint.NSDSeikyu_Furikaesho
Imports Menu.NSDClass.NSD_FontInfo
Imports NsdBaseControl.NSD_BaseClass
Imports Menu.Ctrl.Common

Partial Public Class NSD_SeikyuPrint
  Implements System.IDisposable

#Region "行彩クラス"
  Partial Public Class NSDSeikyu_Gyousai
    Implements System.IDisposable


    ''' <summary>
    ''' Replaces the detail arrays on ClsRef_Info with fresh ones, so any earlier detail layout on
    ''' that object is discarded. It must run before anything reads Meisai_EntryItems or
    ''' Int_MeisaiItemsStyle.
    ''' </summary>
    Private Sub Init_Meisai(ByRef ClsRef_Info As NSD_Seikyu_LayoutInfo)
      ' Any exception stops both loops and is swallowed, so the method returns normally while
      ' later cells may still be Nothing from the ReDim.
      Try
        Dim Int_Index1 As NSD_Meisai_Index
        Dim Int_Index2 As NSD_Item_Index2Style

        ' ReDim with upper bounds 16 and 1 gives indexes 0 to 16 and 0 to 1, which is 17 rows by 2
        ' columns. The loops below take their limits from these bounds, so changing them here
        ' changes how far the loops run.
        ReDim ClsRef_Info.Meisai_EntryItems(16, 1)
        ' Runs parallel to the first dimension of Meisai_EntryItems and holds one usage style per
        ' detail row, indexed the same way.
        ReDim ClsRef_Info.Int_MeisaiItemsStyle(16)

        ' Rows run from Index_Day1 up to 16 and columns from Style_Title up to 1. The enum values
        ' serve directly as array indexes.
        For Int_Index1 = NSD_Meisai_Index.Index_Day1 To UBound(ClsRef_Info.Meisai_EntryItems, 1)
          For Int_Index2 = NSD_Item_Index2Style.Style_Title To UBound(ClsRef_Info.Meisai_EntryItems, 2)
            ' Each cell gets its own new item object before it is configured, so no two cells
            ' refer to the same settings object.
            ClsRef_Info.Meisai_EntryItems(Int_Index1, Int_Index2) = New NSDPPI_Seikyu_ItemInfo
            With ClsRef_Info.Meisai_EntryItems(Int_Index1, Int_Index2)
              ' A cell is not printed by default. Only rows whose Case below sets Bln_Print to
              ' True are printed.
              .Bln_Print = False
              ' Sets the base item style from the column: heading cells are title names and data
              ' cells are data. The Index_NyuukinTotal heading overrides this later.
              Select Case Int_Index2
                Case NSD_Item_Index2Style.Style_Title
                  .Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_TitleName
                Case NSD_Item_Index2Style.Style_Data
                  .Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Data
              End Select
              ' The default source is the detail data. Rows that read from header data switch this
              ' to Style_Header, and Index_NyuukinTotal uses Style_UnKnown.
              .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Meisai
              ' Runs for both columns of a row with the same value, so every row in range is
              ' marked as using both a heading and data.
              ClsRef_Info.Int_MeisaiItemsStyle(Int_Index1) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData
              ' Per-field settings. Headings sit at Y 22.35, text data at Y 23.6, and
              ' right-aligned numeric data for quantity, price and amounts at Y 24.5.
              ' Index_NyuukinTotal is the exception and puts both cells at 23.6.
              Select Case Int_Index1
                Case NSD_Meisai_Index.Index_Day1
                  .Bln_Print = True
                  .Str_ItemName = "日付"

                  Select Case Int_Index2
                    Case NSD_Item_Index2Style.Style_Title
                      ' Fixed heading text. Fields whose Str_FixData is empty have no heading text
                      ' of their own at their position.
                      .Str_FixData = "日付"
                      .Sng_Print_X = 10
                      .Sng_Print_Y = 22.35
                      ' Each font is a Clone of the StdFont entry on Cls_SPrint rather than that
                      ' entry itself.
                      .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 9.5
                      .Sng_Print_Y = 23.6
                      .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                      ' The data cell is reformatted as a date using MM/dd, which is a two-digit
                      ' month, a slash and a two-digit day.
                      .Bln_DayChange = True
                      .Str_DayChangeFormat = "MM/dd"
                      .Bln_CheckDenpyouKbn = True
                  End Select
                  ' Comes after the column Select, so both the heading and data cells of the date
                  ' row read from header data.
                  .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                ' Uses the same X 14 and Y positions as Index_DenpyouNo below, and both rows are
                ' printed.
                Case NSD_Meisai_Index.Index_NDenpyouNo
                  .Bln_Print = True
                  .Str_ItemName = "入金伝票番号"
                  Select Case Int_Index2
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = ""
                      .Sng_Print_X = 14
                      .Sng_Print_Y = 22.35
                      .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 14
                      .Sng_Print_Y = 23.6
                      .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                      ' Stores an eleven-character string of nines as sample data for this cell,
                      ' the same value Index_DenpyouNo uses.
                      .Str_SampleCheckData1 = "99999999999"
                      .Bln_CheckDenpyouKbn = True
                  End Select
                  .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                ' Sets no source style, so it keeps the Style_Meisai default. Its X 62 matches the
                ' Index_NyuukinTotal heading.
                Case NSD_Meisai_Index.Index_NyuukinKbn
                  .Bln_Print = True
                  .Str_ItemName = "入金区分"
                  Select Case Int_Index2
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

                ' Heading and data are right-aligned within a width count of 11 at X 66.5, the
                ' same column as Index_Kin.
                Case NSD_Meisai_Index.Index_NyuukinKin
                  .Bln_Print = True
                  .Str_ItemName = "入金金額"
                  Select Case Int_Index2
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = ""
                      .Sng_Print_X = 66.5
                      .Sng_Print_Y = 22.35
                      .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                      .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                      .Sng_Print_Width_Count = 11
                      .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 66.5
                      ' The numeric value sits at Y 24.5, below the 23.6 used for text data cells
                      ' in the same band.
                      .Sng_Print_Y = 24.5
                      .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                      ' Uses a thousands separator and no decimals, so 1234567 prints as
                      ' 1,234,567. Zero prints as 0 because the last placeholder is a 0.
                      .Str_ChangeFormat = "{0:#,##0}"
                      .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                      .Sng_Print_Width_Count = 11
                      .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                  End Select


                ' The heading is at X 27 but the data is at X 22.75, so the data starts to the
                ' left of its heading.
                Case NSD_Meisai_Index.Index_NyuukinBikou
                  .Bln_Print = True
                  .Str_ItemName = "入金備考"
                  Select Case Int_Index2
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

                ' Heading and data both sit on Y 23.6, with the label at X 62 and the amount at X
                ' 66.5, so they print on one line.
                Case NSD_Meisai_Index.Index_NyuukinTotal
                  .Bln_Print = True
                  .Str_ItemName = "ご入金額"
                  Select Case Int_Index2
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = "ご入金額"
                      .Sng_Print_X = 62
                      .Sng_Print_Y = 23.6
                      .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                      ' Replaces the Style_TitleName set from the column, so this heading cell is
                      ' treated as both title and data. Int_DataConnectedKeisenNo is set to 1.
                      .Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_TitleNameAndData
                      .Int_DataConnectedKeisenNo = 1
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 66.5
                      .Sng_Print_Y = 23.6
                      .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                      .Str_ChangeFormat = "{0:#,##0}"
                      .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                      .Sng_Print_Width_Count = 11
                      .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                  End Select
                  ' Style_UnKnown replaces the Style_Meisai default for both cells of this row.
                  .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_UnKnown

                ' Shares X 14 and its Y positions with Index_NDenpyouNo, and also reads from
                ' header data.
                Case NSD_Meisai_Index.Index_DenpyouNo
                  .Bln_Print = True
                  .Str_ItemName = "伝票番号"
                  Select Case Int_Index2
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
                  .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                ' Sets no source style, so it keeps the Style_Meisai default.
                Case NSD_Meisai_Index.Index_GoodsNo
                  .Bln_Print = True
                  .Str_ItemName = "商品コード"
                  Select Case Int_Index2
                    Case NSD_Item_Index2Style.Style_Title
                      ' This heading text covers both the code and the name. Index_HinName uses
                      ' the same position with an empty fixed string.
                      .Str_FixData = "商品コード・品名"
                      .Sng_Print_X = 22.75
                      .Sng_Print_Y = 22.35
                      .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 22.75
                      .Sng_Print_Y = 23.6
                      .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                      '２０１３．０２．２３ ADD START
                      .Str_SampleCheckData1 = "99999999"
                      '２０１３．０２．２３ ADD END
                  End Select

                ' Shares X 22.75 and its Y positions with Index_GoodsNo, and both rows are
                ' printed.
                Case NSD_Meisai_Index.Index_HinName
                  .Bln_Print = True
                  .Str_ItemName = "品名"
                  Select Case Int_Index2
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = ""
                      .Sng_Print_X = 22.75
                      .Sng_Print_Y = 22.35
                      .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 22.75
                      .Sng_Print_Y = 23.6
                      .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                      ' Sng_Print_Paragraph_X is set to 7 on the name data cell only. The heading
                      ' cell leaves it unset.
                      .Sng_Print_Paragraph_X = 7
                  End Select

                ' Both cells use a width count of 7 with right alignment at X 52, so heading and
                ' value line up on the right.
                Case NSD_Meisai_Index.Index_Suu
                  .Bln_Print = True
                  .Str_ItemName = "数量"
                  Select Case Int_Index2
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = "数量"
                      .Sng_Print_X = 52
                      .Sng_Print_Y = 22.35
                      .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                      .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                      .Sng_Print_Width_Count = 7
                      .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 52
                      .Sng_Print_Y = 24.5
                      .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                      ' No thousands separator is used, so 1234 prints as 1234 and 0 prints as 0.
                      .Str_ChangeFormat = "{0:##0}"
                      .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                      .Sng_Print_Width_Count = 7
                      .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right

                      '２０１３．０２．２３ ADD START
                      .Str_SampleCheckData1 = "9999999"
                      '２０１３．０２．２３ ADD END
                  End Select

                Case NSD_Meisai_Index.Index_Tanka
                  .Bln_Print = True
                  .Str_ItemName = "単価"
                  Select Case Int_Index2
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = "単価"
                      .Sng_Print_X = 58
                      .Sng_Print_Y = 22.35
                      .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                      .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                      .Sng_Print_Width_Count = 10
                      .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 58
                      .Sng_Print_Y = 24.5
                      .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                      ' Always shows two decimals with a thousands separator, so 1234.5 prints as
                      ' 1,234.50 and 0 prints as 0.00.
                      .Str_ChangeFormat = "{0:#,##0.00}"
                      .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                      .Sng_Print_Width_Count = 10
                      .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right


                      '２０１３．０２．２３ ADD START
                      .Str_SampleCheckData1 = "999999.99"
                      '２０１３．０２．２３ ADD END

                  End Select

                ' Uses the same column as Index_NyuukinKin: X 66.5, a width count of 11 and right
                ' alignment.
                Case NSD_Meisai_Index.Index_Kin
                  .Bln_Print = True
                  .Str_ItemName = "金額"
                  Select Case Int_Index2
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = "金額"
                      .Sng_Print_X = 66.5
                      .Sng_Print_Y = 22.35
                      .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                      .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                      .Sng_Print_Width_Count = 11
                      .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 66.5
                      .Sng_Print_Y = 24.5
                      .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                      ' Same format as the deposit amount, so 98765 prints as 98,765.
                      .Str_ChangeFormat = "{0:#,##0}"
                      .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                      .Sng_Print_Width_Count = 11
                      .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right

                      '２０１３．０２．２３ ADD START
                      .Str_SampleCheckData1 = "999999999"
                      '２０１３．０２．２３ ADD END

                  End Select


                ' This row and the four after it are fully configured, but Bln_Print False keeps
                ' them off the page. Setting it to True would place them at X 25, close to the
                ' product column at 22.75.
                Case NSD_Meisai_Index.Index_Bikou
                  .Bln_Print = False

                  .Str_ItemName = "備考"
                  Select Case Int_Index2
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

                ' Sets no source style on this row's Case, so it is set to Style_Header after the
                ' column Select below.
                Case NSD_Meisai_Index.Index_OderNo
                  .Bln_Print = False

                  .Str_ItemName = "発注番号"
                  Select Case Int_Index2
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = ""
                      .Sng_Print_X = 25
                      .Sng_Print_Y = 22.35
                      .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 25
                      .Sng_Print_Y = 23.6

                      '２０１３．０２．２３ ADD START
                      .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                      .Str_SampleCheckData1 = "99999999"
                      '２０１３．０２．２３ ADD END

                  End Select
                  ' The order number, order date, slip kind and summary rows all take their data
                  ' from the header.
                  .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                Case NSD_Meisai_Index.Index_OderDay
                  .Bln_Print = False

                  .Str_ItemName = "発注日"
                  Select Case Int_Index2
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
                  .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                ' The data cell stores a three-character string of nines as sample data and uses
                ' the MS_MINTYOU_10 clone like the other data cells.
                Case NSD_Meisai_Index.Index_DenpyouKbn
                  .Bln_Print = False

                  .Str_ItemName = "伝票区分"
                  Select Case Int_Index2
                    Case NSD_Item_Index2Style.Style_Title
                      .Str_FixData = ""
                      .Sng_Print_X = 25
                      .Sng_Print_Y = 22.35
                      .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                    Case NSD_Item_Index2Style.Style_Data
                      .Sng_Print_X = 25
                      .Sng_Print_Y = 23.6

                      '２０１３．０２．２３ ADD START
                      .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                      .Str_SampleCheckData1 = "999"
                      '２０１３．０２．２３ ADD END

                  End Select
                  .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                ' The last explicitly configured row. It is unprinted and reads from header data.
                Case NSD_Meisai_Index.Index_Tekiyo
                  .Bln_Print = False

                  .Str_ItemName = "摘要"
                  Select Case Int_Index2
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
                  .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

              End Select
              ' Fallback for any row index in range that no Case above handles. Heading cells get
              ' MS_GOSIKKU_10 and data cells get MS_MINTYOU_10, the same pair the explicit cases
              ' use.
              If .Cls_Font Is Nothing Then
                Select Case Int_Index2
                  Case NSD_Item_Index2Style.Style_Title
                    .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                  Case NSD_Item_Index2Style.Style_Data
                    .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                End Select
              End If
            End With
          Next
        Next
      Catch ex As Exception

      End Try
    End Sub


  End Class
#End Region


End Class
