Option Strict On
Option Explicit On
Imports SyneLin

Partial Public Class NSD_SeikyuPrint
    Implements IDisposable
    Partial Public Class NSDSeikyu_Kagu
        Implements IDisposable

        '貸出 明細 項目
        Public Enum NSD_Meisai_Index As Integer
            ''' <summary>
            ''' Members are numbered from 0 in this order, and each value is a row index into
            ''' Meisai_EntryItems and Int_MeisaiItemsStyle. Reordering members moves a layout to a
            ''' different row.
            ''' </summary>
            Index_Day1 = 0           '伝票日付
            ''' <summary>
            ''' Implicitly 1, and each later member is one more than the one before it. The blank
            ''' lines between members do not affect this numbering, so Index_DenpyouNo is 6 and
            ''' Index_Tekiyo2 is 15.
            ''' </summary>
            Index_NDenpyouNo           '入金伝票番号
            Index_NyuukinKbn        '入金区分
            ''' <summary>
            ''' Index_NyuukinKin is 3. In Init_Meisai it is one of three rows whose data cells use
            ''' "{0:#,##0}".
            ''' </summary>
            Index_NyuukinKin     '入金金額
            Index_NyuukinBikou   '入金備考
            Index_NyuukinTotal       'ご入金額
            ''' <summary>
            ''' Index_DenpyouNo is 6. It is drawn at the same points as Index_NDenpyouNo, which is
            ''' 1.
            ''' </summary>
            Index_DenpyouNo         '伝票番号

            ''' <summary>
            ''' Index_GoodsCode is 7. Init_Meisai sets no source override on rows 7 to 12, so each
            ''' of them keeps the Style_Meisai source given at the top of the loop.
            ''' </summary>
            Index_GoodsCode
            Index_HinName         '品名
            Index_Kikaku
            Index_Suu             '数量
            Index_Tanka           '単価
            Index_Kin             '金額
            ''' <summary>
            ''' Index_Bikou is 13. It and the two Tekiyo members after it, 14 and 15, are the only
            ''' rows Init_Meisai leaves with Bln_Print False.
            ''' </summary>
            Index_Bikou           '備考欄
            Index_Tekiyo1         '摘要1
            ''' <summary>
            ''' Index_Tekiyo2 is 15, the value that MaxIndex copies below.
            ''' </summary>
            Index_Tekiyo2         '摘要2


            ''' <summary>
            ''' MaxIndex must stay equal to the last member. Init_Meisai sizes both arrays from it,
            ''' so a member added after Index_Tekiyo2 without moving MaxIndex gets no row. With
            ''' Index_Tekiyo2 = 15 there are 16 rows.
            ''' </summary>
            MaxIndex = Index_Tekiyo2
        End Enum

        'Disposable変数の定義------------------------------------------------------------------------------------------------------------------------

        ''' <summary>
        ''' Builds the detail layout: one title cell and one data cell for each NSD_Meisai_Index
        ''' member, each given a caption, position, font and, for figures, a format, width and
        ''' alignment.
        ''' </summary>
        Private Sub Init_Meisai(ByRef ClsRef_Info As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
            ' All the steps below run inside this Try, and the Catch at the end discards any
            ' exception. A failure part way through therefore returns normally, with the arrays
            ' already replaced and the later cells left unfilled. ClsRef_Info is passed ByRef, so
            ' the new arrays reach the caller's variable even if NSD_Seikyu_LayoutInfo is a
            ' structure.
            Try

                ' VB array bounds are inclusive upper bounds, so this gives (MaxIndex + 1) rows by
                ' 2 cells, 16 x 2 = 32 items. Both arrays are replaced on every call, so any
                ' earlier layout is dropped.
                ClsRef_Info.Meisai_EntryItems = New NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo(CInt(NSD_Meisai_Index.MaxIndex), 1) {}
                ' Holds one style entry per row, indexed by the same NSD_Meisai_Index value as the
                ' first dimension of Meisai_EntryItems. Both arrays are sized from MaxIndex, so
                ' they always have the same row count, 16 here.
                ClsRef_Info.Int_MeisaiItemsStyle = New NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style(CInt(NSD_Meisai_Index.MaxIndex)) {}
                ' The bounds come from the array just created, not from the enum, so the loops
                ' follow whatever size the allocation above gives. Dimension 1 runs from 0 to 15.
                For loop_idx1 As Integer = 0 To CInt(UBound(ClsRef_Info.Meisai_EntryItems, 1))
                    ' Dimension 2 runs from 0 to 1, the title cell and then the data cell of the
                    ' current row. The row-level settings inside are therefore applied twice per
                    ' row, once on each cell.
                    For loop_idx2 As Integer = 0 To CInt(UBound(ClsRef_Info.Meisai_EntryItems, 2))
                        ' Each cell gets a new item object, so no setting from a previous row or
                        ' an earlier call carries over. Any property not set below keeps the
                        ' item's own default.
                        ClsRef_Info.Meisai_EntryItems(loop_idx1, loop_idx2) = New NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo
                        ' Every dotted member from here to End With refers to this one cell.
                        With ClsRef_Info.Meisai_EntryItems(loop_idx1, loop_idx2)
                            ' Every cell starts unprinted. Only the rows below that set Bln_Print
                            ' = True are shown, so Index_Bikou, Index_Tekiyo1 and Index_Tekiyo2
                            ' stay off.
                            .Bln_Print = False
                            ' The second index is cast to NSD_Item_Index2Style, so cells 0 and 1
                            ' must line up with Style_Title and Style_Data. A value matching
                            ' neither leaves Int_ItemStyle unset here.
                            Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                ' Title cells start as Style_TitleName. Only the
                                ' Index_NyuukinTotal row replaces this later.
                                Case NSD_Item_Index2Style.Style_Title
                                    .Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_TitleName
                                ' Data cells get Style_Data, and no row below changes it.
                                Case NSD_Item_Index2Style.Style_Data
                                    .Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Data
                            End Select
                            ' This is the default source for every cell. The Style_Header and
                            ' Style_UnKnown assignments further down come after the inner Select,
                            ' so they replace this default on both cells of their row.
                            .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Meisai
                            ' This is written once per cell with the same value, so every row is
                            ' marked Style_TitleAndData, whether it is printed or not.
                            ClsRef_Info.Int_MeisaiItemsStyle(loop_idx1) = NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData
                            ' Picks the settings for the current row. Each Case first sets
                            ' Bln_Print and Str_ItemName, which are identical for both cells. An
                            ' inner Select on loop_idx2 then gives the title and data cells their
                            ' own position and font. A row with no Case keeps Bln_Print False and
                            ' gets only the fallback font below.
                            Select Case CType(loop_idx1, NSD_Meisai_Index)
                                Case NSD_Meisai_Index.Index_Day1
                                    ' Bln_Print is set inside each Case, once for each of the two
                                    ' cells, so the title and data cells of a row are always
                                    ' switched on or off together.
                                    .Bln_Print = True
                                    ' Str_ItemName is the same for both cells of a row, while
                                    ' Str_FixData is set only on title cells, in every row.
                                    .Str_ItemName = "日付"
                                    Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "日付"
                                            ' X 10.0 is the smallest title X in this layout. The
                                            ' data X 9.5 below is the smallest data X.
                                            .Sng_Print_X = 10.0!
                                            .Sng_Print_Y = 22.35!
                                            ' Each cell stores the result of its own Clone call
                                            ' rather than the StdFont member itself. Every title
                                            ' cell in both methods takes MS_GOSIKKU_10.
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)

                                        Case NSD_Item_Index2Style.Style_Data
                                            ' The data X 9.5 sits 0.5 left of the title X 10.0.
                                            ' Title X and data X also differ in
                                            ' Index_NyuukinBikou, Index_NyuukinTotal, Index_Bikou
                                            ' and the two Tekiyo rows. They are equal in every
                                            ' other row.
                                            .Sng_Print_X = 9.5!
                                            .Sng_Print_Y = 23.6!
                                            ' Data cells take MS_MINTYOU_10 here and in every
                                            ' other row. Changing the data font therefore means
                                            ' editing each row and the fallback at the end of the
                                            ' loop.
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            ' Bln_DayChange with "MM/dd" prints a two-digit month
                                            ' and day with no year.
                                            .Bln_DayChange = True
                                            .Str_DayChangeFormat = "MM/dd"
                                            ' Bln_CheckDenpyouKbn is set only on data cells, never
                                            ' on a title cell.
                                            .Bln_CheckDenpyouKbn = True
                                    End Select
                                    ' Replaces Style_Meisai for both the title and data cells of
                                    ' this row.
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                                ' This row shares X 14.0 and both Y values with Index_DenpyouNo.
                                ' Both rows set Bln_CheckDenpyouKbn on the data cell, as does
                                ' Index_Day1.
                                Case NSD_Meisai_Index.Index_NDenpyouNo
                                    ' Index_NDenpyouNo is printed, but its title has an empty
                                    ' Str_FixData. Of the two rows at 14.0/22.35, only
                                    ' Index_DenpyouNo carries caption text.
                                    .Bln_Print = True
                                    .Str_ItemName = "入金伝票番号"
                                    Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 14.0!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)

                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 14.0!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            ' This is the same 11-character sample as
                                            ' Index_DenpyouNo, the other row drawn at this point.
                                            .Str_SampleCheckData1 = "99999999999"
                                            .Bln_CheckDenpyouKbn = True
                                    End Select
                                    ' It is placed after the inner Select, so both cells of this
                                    ' row get Style_Header, as in Index_Day1 and Index_DenpyouNo.
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                                ' Index_NyuukinKbn has its title and data both at X 59.0, with an
                                ' empty caption, and its source stays Style_Meisai.
                                Case NSD_Meisai_Index.Index_NyuukinKbn
                                    .Bln_Print = True
                                    .Str_ItemName = "入金区分"
                                    Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 59.0!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)

                                        Case NSD_Item_Index2Style.Style_Data
                                            ' This data cell sets no Str_ChangeFormat, width or
                                            ' alignment, unlike the amount cells of
                                            ' Index_NyuukinKin beside it.
                                            .Sng_Print_X = 59.0!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select

                                ' In this method, Index_NyuukinKin, Index_NyuukinTotal and
                                ' Index_Kin are the three rows whose data cells use "{0:#,##0}".
                                ' Each sits at X 66.5 with width count 11 and right alignment.
                                Case NSD_Meisai_Index.Index_NyuukinKin
                                    .Bln_Print = True
                                    .Str_ItemName = "入金金額"
                                    Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 66.5!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            ' Title and data share X 66.5, width count 11 and
                                            ' right alignment. Changing one without the other
                                            ' shifts the caption against the figures under it.
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11.0!
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 66.5!
                                            ' Amount data cells sit at Y 24.5, while most other
                                            ' data cells sit at 23.6 and all title cells at 22.35,
                                            ' except Index_Kikaku.
                                            .Sng_Print_Y = 24.5!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            ' "{0:#,##0}" groups thousands and drops decimals, so
                                            ' 1234567 prints "1,234,567" and 0 prints "0".
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11.0!
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                    End Select
                                ' Index_NyuukinBikou has its title at X 27.0 and its data at X
                                ' 22.75, 4.25 to the left. Its data point 22.75/23.6 is the same
                                ' as the Index_GoodsCode data cell. No override follows the inner
                                ' Select, so it keeps Style_Meisai.
                                Case NSD_Meisai_Index.Index_NyuukinBikou
                                    .Bln_Print = True
                                    .Str_ItemName = "入金備考"
                                    Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 27.0!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)

                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 22.75!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select
                                ' The title sits at 59.0/23.6, the same point as the
                                ' Index_NyuukinKbn data cell. The data sits at 66.5/23.6, in the
                                ' Index_NyuukinKin and Index_Kin column.
                                Case NSD_Meisai_Index.Index_NyuukinTotal
                                    ' Index_NyuukinTotal is the only row whose title Y equals its
                                    ' data Y, both 23.6. Every other title sits at 22.35, or at
                                    ' 22.5 for Index_Kikaku.
                                    .Bln_Print = True
                                    .Str_ItemName = "ご入金額"
                                    Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "ご入金額"
                                            .Sng_Print_X = 59.0!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            ' Replaces the Style_TitleName given at the top of the
                                            ' loop, so it must stay after that default.
                                            ' Int_DataConnectedKeisenNo is set to 1 only on this
                                            ' cell.
                                            .Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_TitleNameAndData
                                            .Int_DataConnectedKeisenNo = 1
                                        Case NSD_Item_Index2Style.Style_Data
                                            ' The data is at X 66.5 and the title at 59.0, 7.5 to
                                            ' the left on the same line.
                                            .Sng_Print_X = 66.5!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            ' This uses the same format, width count 11 and right
                                            ' alignment as Index_NyuukinKin, but on Y 23.6 instead
                                            ' of 24.5. For example, 50000 prints "50,000".
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11.0!
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                    End Select
                                    ' This is the only row given Style_UnKnown. It applies to both
                                    ' cells, since it follows the inner Select.
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_UnKnown
                                ' Index_DenpyouNo has the same positions, fonts, sample,
                                ' Bln_CheckDenpyouKbn and Style_Header source as Index_NDenpyouNo.
                                ' Only Str_ItemName and the title caption "伝票番号" differ.
                                Case NSD_Meisai_Index.Index_DenpyouNo
                                    .Bln_Print = True
                                    .Str_ItemName = "伝票番号"
                                    Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "伝票番号"
                                            .Sng_Print_X = 14.0!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)

                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 14.0!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            .Str_SampleCheckData1 = "99999999999"
                                            .Bln_CheckDenpyouKbn = True
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                                ' Index_GoodsCode places its title and data at X 22.75 and gives
                                ' the data an 8-character sample. It sets no width, alignment or
                                ' format, and its source stays Style_Meisai.
                                Case NSD_Meisai_Index.Index_GoodsCode
                                    .Bln_Print = True
                                    .Str_ItemName = "商品コード欄"
                                    Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                        Case NSD_Item_Index2Style.Style_Title
                                            ' This one caption names code, name and spec together
                                            ' and is placed at X 22.75, the same X as the code
                                            ' data.
                                            .Str_FixData = "商品コード・品名・規格"
                                            .Sng_Print_X = 22.75!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)

                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 22.75!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            .Str_SampleCheckData1 = "99999999"
                                    End Select
                                ' Index_HinName has an empty title caption, and both of its cells
                                ' sit at X 29.5, 6.75 right of the Index_GoodsCode column at
                                ' 22.75. It sets no width, alignment, format or sample.
                                Case NSD_Meisai_Index.Index_HinName
                                    .Bln_Print = True
                                    .Str_ItemName = "品名"
                                    Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 29.5!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)

                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 29.5!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select
                                ' Index_Kikaku has an empty title caption, yet its title cell is
                                ' still given a left-aligned width count of 5. Its data cell sets
                                ' no width, alignment or format.
                                Case NSD_Meisai_Index.Index_Kikaku
                                    .Bln_Print = True
                                    .Str_ItemName = "規格"
                                    Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            ' Index_Kikaku uses the same X 22.75 as
                                            ' Index_GoodsCode. Its title Y is 22.5 rather than
                                            ' 22.35, and its data sits at Y 24.5, below the code
                                            ' data at 23.6.
                                            .Sng_Print_X = 22.75!
                                            .Sng_Print_Y = 22.5!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 5.0!
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Left
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 22.75!
                                            .Sng_Print_Y = 24.5!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select
                                ' Index_Suu has both cells at X 50.0, 5.0 left of Index_Tanka.
                                ' They share width count 5 and right alignment, and the data sits
                                ' on Y 24.5.
                                Case NSD_Meisai_Index.Index_Suu
                                    .Bln_Print = True
                                    .Str_ItemName = "数量"
                                    Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "数量"
                                            .Sng_Print_X = 50.0!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 5.0!
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 50.0!
                                            .Sng_Print_Y = 24.5!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            ' "{0:##0}" has no grouping, so 1234 prints "1234" and
                                            ' 0 prints "0".
                                            .Str_ChangeFormat = "{0:##0}"

                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 5.0!
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                            ' This sample has five characters, the same number as
                                            ' the width count 5 set above.
                                            .Str_SampleCheckData1 = "99999"
                                    End Select
                                ' Index_Tanka uses X 55.0 and width count 13 for both cells. This
                                ' X is 11.5 less than the 66.5 used by Index_Kin, while the width
                                ' count is 2 more than Index_Kin's 11.
                                Case NSD_Meisai_Index.Index_Tanka
                                    .Bln_Print = True
                                    .Str_ItemName = "単価"
                                    Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "単価"
                                            .Sng_Print_X = 55.0!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 13.0!
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 55.0!
                                            .Sng_Print_Y = 24.5!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            ' Two fixed decimals with grouping, so 1234.5 prints
                                            ' "1,234.50".
                                            .Str_ChangeFormat = "{0:#,##0.00}"

                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 13.0!
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                            ' The sample has 9 digits, a point and 2 decimals, the
                                            ' same two decimals that "{0:#,##0.00}" always prints.
                                            .Str_SampleCheckData1 = "999999999.99"
                                    End Select
                                ' Index_Kin is the last printed detail row. Both cells sit at X
                                ' 66.5 with width count 11 and right alignment, and the source
                                ' stays Style_Meisai.
                                Case NSD_Meisai_Index.Index_Kin
                                    .Bln_Print = True
                                    .Str_ItemName = "金額"
                                    Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "金額"
                                            .Sng_Print_X = 66.5!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11.0!
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 66.5!
                                            .Sng_Print_Y = 24.5!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            ' This is the same format as Index_NyuukinKin and
                                            ' Index_NyuukinTotal. For example, 1500 prints "1,500"
                                            ' and -200 prints "-200".
                                            .Str_ChangeFormat = "{0:#,##0}"

                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11.0!
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                    End Select
                                ' Index_Bikou, Index_Tekiyo1 and Index_Tekiyo2 share the same
                                ' positions: 48.25/22.35 for the title and 49.5/23.6 for the data.
                                ' Turning on more than one of them prints them over the same spot.
                                Case NSD_Meisai_Index.Index_Bikou
                                    ' Index_Bikou stays unprinted. With no override after its
                                    ' inner Select, it keeps the Style_Meisai source.
                                    .Bln_Print = False
                                    .Str_ItemName = "明細備考欄"
                                    Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            ' The title X 48.25 and data X 49.5 put the data 1.25
                                            ' right of its caption, the reverse of Index_Day1,
                                            ' where the data sits 0.5 left.
                                            .Sng_Print_X = 48.25!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)

                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 49.5!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select
                                Case NSD_Meisai_Index.Index_Tekiyo1
                                    ' Index_Tekiyo1 has an empty title caption and no width or
                                    ' format. Apart from Str_ItemName and the source, these are
                                    ' the same cell settings as Index_Bikou.
                                    .Bln_Print = False
                                    .Str_ItemName = "摘要1"
                                    Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 48.25!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 49.5!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select
                                    ' Unlike Index_Bikou, both Tekiyo rows read from Style_Header.
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                                Case NSD_Meisai_Index.Index_Tekiyo2
                                    ' Index_Tekiyo2 repeats Index_Tekiyo1 in every setting except
                                    ' Str_ItemName.
                                    .Bln_Print = False
                                    .Str_ItemName = "摘要2"
                                    Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""
                                            .Sng_Print_X = 48.25!
                                            .Sng_Print_Y = 22.35!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 49.5!
                                            .Sng_Print_Y = 23.6!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    End Select
                                    ' As in Index_Tekiyo1, this follows the inner Select, so both
                                    ' cells read Style_Header.
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                            End Select
                            ' Fallback for any row that no Case above handles, such as a newly
                            ' added enum member. Titles get MS_GOSIKKU_10 and data gets
                            ' MS_MINTYOU_10, the same pair every listed row uses. Bln_Print stays
                            ' False for such rows.
                            If .Cls_Font Is Nothing Then
                                ' The fallback chooses by cell index. A loop_idx2 matching neither
                                ' Style_Title nor Style_Data would leave Cls_Font as Nothing even
                                ' after this step.
                                Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    Case NSD_Item_Index2Style.Style_Data
                                        .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                End Select
                            End If
                        End With
                    Next

                Next

            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Builds the page total layout with the same title and data cell pattern as Init_Meisai.
        ''' </summary>
        Private Sub Init_PageTotal(ByRef ClsRef_Info As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
            ' As in Init_Meisai, the Catch below discards any exception. The method returns
            ' normally even if building the cells fails part way.
            Try

                ' The bounds (0, 1) give one row of two cells, so only the NSD_PageTotal_Index
                ' member equal to 0 can be configured below. Both arrays are replaced on every
                ' call.
                ClsRef_Info.PageTotal_EntryItems = New NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo(0, 1) {}
                ' This is a single style entry for the single page total row.
                ClsRef_Info.Int_PageTotalItemsStyle = New NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style(0) {}
                ' UBound of dimension 1 is 0, so this loop body runs once, with loop_idx1 = 0.
                For loop_idx1 As Integer = 0 To CInt(UBound(ClsRef_Info.PageTotal_EntryItems, 1))
                    For loop_idx2 As Integer = 0 To CInt(UBound(ClsRef_Info.PageTotal_EntryItems, 2))
                        ' Each cell gets a new item, as in Init_Meisai, so nothing from an earlier
                        ' call remains on it.
                        ClsRef_Info.PageTotal_EntryItems(loop_idx1, loop_idx2) = New NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo
                        With ClsRef_Info.PageTotal_EntryItems(loop_idx1, loop_idx2)
                            ' Starts unprinted. Only a matching Index_PageTotal case turns it on.
                            .Bln_Print = False
                            ' This is the same title and data style split as the detail cells, and
                            ' no case below replaces it.
                            Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                Case NSD_Item_Index2Style.Style_Title
                                    .Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_TitleName
                                Case NSD_Item_Index2Style.Style_Data
                                    .Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Data
                            End Select
                            ' This is written once per cell with the same value.
                            ClsRef_Info.Int_PageTotalItemsStyle(loop_idx1) = NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData
                            ' If Index_PageTotal is not 0, no case matches, and both cells stay
                            ' unprinted with only the fallback fonts.
                            Select Case CType(loop_idx1, NSD_PageTotal_Index)
                                ' Both cells share Y 61.75, with the title at X 54.0 and the data
                                ' 12.5 to its right at 66.5. Int_SourceDataStyle is never set in
                                ' this method, so both cells keep the item's default for it.
                                Case NSD_PageTotal_Index.Index_PageTotal
                                    ' The title and data cells are switched on together, as in
                                    ' every detail row.
                                    .Bln_Print = True
                                    .Str_ItemName = "頁計"
                                    Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                        Case NSD_Item_Index2Style.Style_Title
                                            ' Only the title cell gets fixed caption text. The
                                            ' data cell sets no Str_FixData.
                                            .Str_FixData = "頁計(御買上額)"
                                            .Sng_Print_X = 54.0!
                                            .Sng_Print_Y = 61.75!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 66.5!
                                            .Sng_Print_Y = 61.75!
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                            ' Uses the same format as the detail amounts, so 98765
                                            ' prints "98,765". It also shares X 66.5, width count
                                            ' 11 and right alignment with the Index_Kin data
                                            ' cells.
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11.0!
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                    End Select
                            End Select

                            ' Same fallback as Init_Meisai: gothic for the title, mincho for the
                            ' data.
                            If .Cls_Font Is Nothing Then
                                ' As with the detail fallback, a cell index matching neither style
                                ' leaves the font unset.
                                Select Case CType(loop_idx2, NSD_Item_Index2Style)
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                    Case NSD_Item_Index2Style.Style_Data
                                        .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                End Select
                            End If
                        End With
                    Next

                Next

            Catch ex As Exception

            End Try
        End Sub
    End Class

    Partial Public Class NSDSeikyu_Kashi
        Implements IDisposable
        'Disposable変数の定義------------------------------------------------------------------------------------------------------------------------
    End Class
End Class
