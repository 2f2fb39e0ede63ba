' Fills the print layout tables for a billing statement's detail lines and page total. Each item
' (date, slip numbers, payment fields, pre-tax amount, tax, total, remarks) gets a fixed X/Y
' position, a font, a number format and an alignment. In the Sports class, Init_Meisai builds an
' 11-row by 2-column grid indexed by NSD_Meisai_Index, where column Style_Title holds the heading
' and column Style_Data holds the value; Init_PageTotal builds the same kind of grid with a single
' row. The Turnaround class creates its helper objects in New and releases them in Dispose, and
' its Init_SeikyuLayOut fills a layout object in a fixed order: top margin, rule lines, company,
' customer, billed amount, detail grid and page total. Every method swallows exceptions, so a
' failure leaves the layout partly filled instead of raising an error.
Option Strict Off
Option Explicit On

Imports SyneLin
Imports SyneLin.NSDPrinterPrintInfo
Imports Menu.NSDClass
Partial Public Class NSD_SeikyuPrint
    Implements IDisposable
    Partial Public Class NSDSeikyu_Sports
        Implements IDisposable
        ''' <summary>
        ''' Rebuilds ClsRef_Info.Meisai_EntryItems from scratch. Each row gets a heading item and a
        ''' value item, which first receive defaults (not printed, item style by column, source
        ''' Style_Meisai) and are then overridden by the row's Case below. The ReDim has no
        ''' Preserve, so any entries set before the call are discarded, and an exception part way
        ''' through is swallowed, leaving later cells Nothing.
        ''' </summary>
        Private Sub Init_Meisai(ByRef ClsRef_Info As NSD_Seikyu_LayoutInfo)
            Try
                ' With MaxIndex = 10 this gives rows 0 to 10, one per NSD_Meisai_Index member, and
                ' columns 0 to 1 for heading and value. A new enum member after Index_Bikou gets
                ' no row unless MaxIndex is raised with it.
                ReDim ClsRef_Info.Meisai_EntryItems(NSD_Meisai_Index.MaxIndex, 1)
                ' One style entry per detail row, indexed the same way as the first dimension of
                ' Meisai_EntryItems.
                ReDim ClsRef_Info.Int_MeisaiItemsStyle(NSD_Meisai_Index.MaxIndex)

                Dim Int_Index1 As NSD_Meisai_Index '明細行.
                Dim Int_Index2 As NSD_Item_Index2Style '各項目.
                With ClsRef_Info
                    ' The loop bounds are read back from the array, so they follow whatever size
                    ' the ReDim above produced.
                    For Int_Index1 = NSD_Meisai_Index.Index_Day1 To UBound(.Meisai_EntryItems, 1)
                        ' The column loop runs from Style_Title up to the upper bound 1, so both
                        ' cells of a row are created before the next row starts.
                        For Int_Index2 = NSD_Item_Index2Style.Style_Title To UBound(.Meisai_EntryItems, 2)
                            .Meisai_EntryItems(Int_Index1, Int_Index2) = New NSDPPI_Seikyu_ItemInfo
                            With .Meisai_EntryItems(Int_Index1, Int_Index2)
                                ' Hidden by default; every row handled in the row Select turns
                                ' printing back on, so a row with no Case would stay unprinted.
                                .Bln_Print = False

                                Select Case Int_Index2
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Int_ItemStyle = NSD_PrintOutItem_Style.Style_TitleName
                                    Case NSD_Item_Index2Style.Style_Data
                                        .Int_ItemStyle = NSD_PrintOutItem_Style.Style_Data
                                End Select

                                ' This is only the default. Most rows replace it with Style_Header
                                ' after their column settings, Index_NyuukinKbn, Index_NyuukinKin
                                ' and Index_NyuukinBikou keep it, and Index_NyuukinTotal sets
                                ' Style_UnKnown.
                                .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Meisai

                                '01行あたり、２行ベタ
                                '上段にタイトル、下段にデータ.
                                ClsRef_Info.Int_MeisaiItemsStyle(Int_Index1) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData

                                '●明細行の項目.
                                Select Case Int_Index1

                                    '------------------------------------------------------
                                    Case NSD_Meisai_Index.Index_Day1
                                        '------------------------------------------------------
                                        .Bln_Print = True
                                        ' Date row (日付): the heading prints the fixed text 日付, and
                                        ' the value is reformatted with the MM/dd pattern, so 5
                                        ' March prints as 03/05.
                                        .Str_ItemName = "日付"

                                        Select Case Int_Index2
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = "日付"
                                                ' Throughout this grid, headings sit at Y 22.35 and
                                                ' values at Y 23.6, so each entry is a heading line
                                                ' above a value line. Here the value starts 0.5 to
                                                ' the left of its heading.
                                                .Sng_Print_X = 10
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 9.5
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                                ' Only the value cells of the date row and of the
                                                ' two slip-number rows set Bln_CheckDenpyouKbn.
                                                .Bln_DayChange = True
                                                .Str_DayChangeFormat = "MM/dd"
                                                .Bln_CheckDenpyouKbn = True
                                        End Select

                                        .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                                    '------------------------------------------------------
                                    Case NSD_Meisai_Index.Index_NDenpyouNo
                                        '------------------------------------------------------
                                        .Bln_Print = True
                                        ' Payment slip number (入金伝票番号) has an empty heading and
                                        ' uses exactly the same X/Y as the Index_DenpyouNo row.
                                        .Str_ItemName = "入金伝票番号"

                                        Select Case Int_Index2
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = ""
                                                .Sng_Print_X = 14
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 14
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                                ' The same eleven-digit sample as the
                                                ' Index_DenpyouNo value cell.
                                                .Str_SampleCheckData1 = "99999999999"
                                                .Bln_CheckDenpyouKbn = True
                                        End Select

                                        .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                                    '------------------------------------------------------
                                    Case NSD_Meisai_Index.Index_NyuukinKbn
                                        '------------------------------------------------------
                                        .Bln_Print = True
                                        ' Payment category (入金区分): heading and value are both at X
                                        ' 32, the same X as the Index_NyuukinKin and
                                        ' Index_NyuukinTotal headings.
                                        .Str_ItemName = "入金区分"

                                        Select Case Int_Index2
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = ""
                                                .Sng_Print_X = 32
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 32
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                        End Select
                                    '------------------------------------------------------
                                    Case NSD_Meisai_Index.Index_NyuukinKin
                                        '------------------------------------------------------
                                        .Bln_Print = True
                                        ' Payment amount (入金金額): the heading is empty and sits at
                                        ' X 32, while the amount is right-aligned in a width-11
                                        ' field starting at X 38.5.
                                        .Str_ItemName = "入金金額"

                                        Select Case Int_Index2
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = ""
                                                .Sng_Print_X = 32
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSD_FontInfo.NSDFontInfo)

                                                ' Style_Width places the text in a field of width
                                                ' Sng_Print_Width_Count starting at Sng_Print_X,
                                                ' aligned right. The heading uses the same settings
                                                ' as its value, so both end at the same edge.
                                                .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                                .Sng_Print_Width_Count = 11
                                                .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 38.5
                                                ' This value sits at Y 24.5, lower than the 23.6
                                                ' used by the other value cells.
                                                .Sng_Print_Y = 24.5
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                                ' .NET composite format with thousands separators
                                                ' and no decimals: 1234567 prints as 1,234,567, 0 as
                                                ' 0, and 1234.5 is rounded to 1,235.
                                                .Str_ChangeFormat = "{0:#,##0}"

                                                .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                                .Sng_Print_Width_Count = 11
                                                .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                        End Select
                                    '------------------------------------------------------
                                    Case NSD_Meisai_Index.Index_NyuukinBikou
                                        '------------------------------------------------------
                                        .Bln_Print = True
                                        ' Payment remarks (入金備考) use X 50, the same column as the
                                        ' Index_Bikou row.
                                        .Str_ItemName = "入金備考"

                                        Select Case Int_Index2
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = ""
                                                .Sng_Print_X = 50
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 50
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                        End Select
                                    '------------------------------------------------------
                                    Case NSD_Meisai_Index.Index_NyuukinTotal
                                        '------------------------------------------------------
                                        .Bln_Print = True
                                        ' Payment total (ご入金額): heading and amount share one line
                                        ' at Y 23.6, with the heading at X 32 and the amount
                                        ' right-aligned from X 38.5.
                                        .Str_ItemName = "ご入金額"

                                        Select Case Int_Index2
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = "ご入金額"
                                                .Sng_Print_X = 32
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSD_FontInfo.NSDFontInfo)

                                                ' Replaces the Style_TitleName that every heading
                                                ' cell receives before the row Select. This heading
                                                ' is the only cell in the grid that uses
                                                ' Style_TitleNameAndData and sets a data-connected
                                                ' line number (1).
                                                .Int_ItemStyle = NSD_PrintOutItem_Style.Style_TitleNameAndData
                                                .Int_DataConnectedKeisenNo = 1
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 38.5
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                                .Str_ChangeFormat = "{0:#,##0}"

                                                .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                                .Sng_Print_Width_Count = 11
                                                .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                        End Select
                                        ' This is set after the column Select, so it applies to
                                        ' both cells of the row and replaces the Style_Meisai
                                        ' default.
                                        .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_UnKnown
                                    '------------------------------------------------------
                                    Case NSD_Meisai_Index.Index_DenpyouNo
                                        '------------------------------------------------------
                                        .Bln_Print = True
                                        ' Slip number (伝票番号): heading and value at X 14. The value
                                        ' cell checks the slip kind and carries the same sample as
                                        ' Index_NDenpyouNo.
                                        .Str_ItemName = "伝票番号"

                                        Select Case Int_Index2
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = "伝票番号"
                                                .Sng_Print_X = 14
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 14
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                                .Str_SampleCheckData1 = "99999999999"
                                                .Bln_CheckDenpyouKbn = True
                                        End Select

                                        .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                                    '------------------------------------------------------
                                    Case NSD_Meisai_Index.Index_NoTaxMoney
                                        '------------------------------------------------------
                                        .Bln_Print = True
                                        ' Pre-tax amount (税抜金額). Together with tax at X 29 and
                                        ' total at X 38.5, it forms three width-11, right-aligned
                                        ' amount columns starting at X 20.
                                        .Str_ItemName = "税抜金額"

                                        Select Case Int_Index2
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = "税抜金額"
                                                .Sng_Print_X = 20
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSD_FontInfo.NSDFontInfo)

                                                ' The heading uses the same width and right
                                                ' alignment as its value, so the label lines up with
                                                ' the last digit of the amount below it.
                                                .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                                .Sng_Print_Width_Count = 11
                                                .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 20
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                                .Str_ChangeFormat = "{0:#,##0}"

                                                .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                                .Sng_Print_Width_Count = 11
                                                .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                        End Select

                                        .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                                    '------------------------------------------------------
                                    Case NSD_Meisai_Index.Index_TaxMoney
                                        '------------------------------------------------------
                                        .Bln_Print = True
                                        ' Consumption tax (消費税): heading and amount both start at
                                        ' X 29 and use the width-11 right-aligned layout of the
                                        ' other amount columns.
                                        .Str_ItemName = "消費税"

                                        Select Case Int_Index2
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = "消費税"
                                                .Sng_Print_X = 29
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSD_FontInfo.NSDFontInfo)

                                                .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                                .Sng_Print_Width_Count = 11
                                                .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 29
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                                .Str_ChangeFormat = "{0:#,##0}"

                                                .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                                .Sng_Print_Width_Count = 11
                                                .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                        End Select

                                        .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                                    '------------------------------------------------------
                                    Case NSD_Meisai_Index.Index_TotalMoney
                                        '------------------------------------------------------
                                        .Bln_Print = True
                                        ' Total amount (合計金額) at X 38.5, the same start as the
                                        ' Index_NyuukinKin and Index_NyuukinTotal amounts and the
                                        ' page-total amount.
                                        .Str_ItemName = "合計金額"

                                        Select Case Int_Index2
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = "合計金額"
                                                .Sng_Print_X = 38.5
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSD_FontInfo.NSDFontInfo)

                                                .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                                .Sng_Print_Width_Count = 11
                                                .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 38.5
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                                .Str_ChangeFormat = "{0:#,##0}"

                                                .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                                .Sng_Print_Width_Count = 11
                                                .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                        End Select

                                        .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header

                                    '------------------------------------------------------
                                    Case NSD_Meisai_Index.Index_Bikou
                                        '------------------------------------------------------
                                        .Bln_Print = True
                                        ' Remarks (備考): heading and value at X 50, with no number
                                        ' format and no width setting.
                                        .Str_ItemName = "備考"

                                        Select Case Int_Index2
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = "備考"
                                                .Sng_Print_X = 50
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 50
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                        End Select
                                        .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                                End Select


                                ' Fallback font chosen by column: Gothic for headings, Mincho for
                                ' values. Every row above sets both fonts, so this only takes
                                ' effect for a row that has no Case.
                                If .Cls_Font Is Nothing Then
                                    Select Case Int_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                    End Select
                                End If
                            End With
                        Next Int_Index2
                    Next Int_Index1
                End With
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Builds the one-row page-total grid in the same way Init_Meisai builds the detail grid,
        ''' discarding any earlier entries. Unlike Init_Meisai, it never assigns
        ''' Int_SourceDataStyle, so both cells keep whatever value a new NSDPPI_Seikyu_ItemInfo
        ''' starts with. Exceptions are swallowed.
        ''' </summary>
        Private Sub Init_PageTotal(ByRef ClsRef_Info As NSD_Seikyu_LayoutInfo)
            Try
                ' A single row with a heading column and a value column. The row loop below starts
                ' at Index_PageTotal and stops at the array bound 0.
                ReDim ClsRef_Info.PageTotal_EntryItems(0, 1)
                ReDim ClsRef_Info.Int_PageTotalItemsStyle(0)

                Dim Int_Index1 As NSD_PageTotal_Index '明細行.
                Dim Int_Index2 As NSD_Item_Index2Style '各項目.
                With ClsRef_Info
                    For Int_Index1 = NSD_PageTotal_Index.Index_PageTotal To UBound(.PageTotal_EntryItems, 1)
                        For Int_Index2 = NSD_Item_Index2Style.Style_Title To UBound(.PageTotal_EntryItems, 2)
                            .PageTotal_EntryItems(Int_Index1, Int_Index2) = New NSDPPI_Seikyu_ItemInfo
                            With .PageTotal_EntryItems(Int_Index1, Int_Index2)
                                ' Hidden by default; only the Index_PageTotal case turns printing
                                ' on.
                                .Bln_Print = False

                                Select Case Int_Index2
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Int_ItemStyle = NSD_PrintOutItem_Style.Style_TitleName
                                    Case NSD_Item_Index2Style.Style_Data
                                        .Int_ItemStyle = NSD_PrintOutItem_Style.Style_Data
                                End Select

                                '01行あたり、２行ベタ
                                '上段にタイトル、下段にデータ.
                                ClsRef_Info.Int_PageTotalItemsStyle(Int_Index1) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData

                                '●明細行の項目.
                                Select Case Int_Index1

                                    '------------------------------------------------------
                                    Case NSD_PageTotal_Index.Index_PageTotal
                                        '------------------------------------------------------
                                        .Bln_Print = True
                                        ' Page total (頁計): the heading 頁計(御買上額) is at X 25 and the
                                        ' amount at X 38.5, both on Y 61.75. Unlike the detail
                                        ' grid, the heading sits beside the value instead of above
                                        ' it.
                                        .Str_ItemName = "頁計"

                                        Select Case Int_Index2
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = "頁計(御買上額)"
                                                .Sng_Print_X = 25
                                                .Sng_Print_Y = 61.75
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 38.5
                                                .Sng_Print_Y = 61.75
                                                .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                                ' Same thousands-separator format as the detail
                                                ' amounts, for example 98000 prints as 98,000,
                                                ' right-aligned in the width-11 column that also
                                                ' holds the detail total.
                                                .Str_ChangeFormat = "{0:#,##0}"

                                                .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                                .Sng_Print_Width_Count = 11
                                                .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                        End Select

                                End Select

                                ' Fallback font by column, used only if the row Select above left
                                ' the font unset.
                                If .Cls_Font Is Nothing Then
                                    Select Case Int_Index2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, NSD_FontInfo.NSDFontInfo)
                                    End Select
                                End If
                            End With
                        Next Int_Index2
                    Next Int_Index1
                End With
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Row numbers of the detail grid. Index_Day1 = 0, Index_NDenpyouNo = 1, and each later
        ''' member is one more, giving Index_Bikou = 10. MaxIndex = 10 is therefore an alias for the
        ''' last row, used to size the arrays, and not a row of its own.
        ''' </summary>
        Public Enum NSD_Meisai_Index As Integer

            Index_Day1 = 0 '日付.

            Index_NDenpyouNo = 1 '"入金伝票番号".
            Index_NyuukinKbn '"入金区分".
            Index_NyuukinKin '"入金金額".
            Index_NyuukinBikou '"入金備考".
            Index_NyuukinTotal '"ご入金額".

            Index_DenpyouNo '"伝票番号".

            Index_NoTaxMoney '"税抜金額"
            Index_TaxMoney '"消費税"
            Index_TotalMoney '"合計金額"
            Index_Bikou '"備考".

            ''' <summary>
            ''' Must equal the value of the last row member, because Init_Meisai uses it as the
            ''' ReDim upper bound.
            ''' </summary>
            MaxIndex = 10
        End Enum
    End Class
    Partial Public Class NSDSeikyu_Turnaround
        Implements IDisposable

        ''' <summary>
        ''' The value returned by MyName.
        ''' </summary>
        Private Const StrCstCls_MyName As String = "Turnaround"

        ''' <summary>
        ''' Helper objects created in New and released in Dispose; Init_SeikyuLayOut uses Cls_SPrint
        ''' for the company, customer and billed-amount sections.
        ''' </summary>
        Private Cls_SPrint As NSD_SeikyuPrint
        Private Cls_OneDate As NSDDate
        Private Cls_NSDString As NSD_StringInfo

        ''' <summary>
        ''' The fields are cleared first, so if one constructor throws, the fields not yet created
        ''' stay Nothing. The exception is swallowed, and Dispose checks each field for Nothing
        ''' before using it.
        ''' </summary>
        Public Sub New()
            Cls_SPrint = Nothing
            Cls_OneDate = Nothing
            Cls_NSDString = Nothing
            Try
                Cls_SPrint = New NSD_SeikyuPrint
                Cls_OneDate = New NSDDate
                Cls_NSDString = New NSD_StringInfo
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Cls_SPrint and Cls_NSDString are disposed; Cls_OneDate is just released. Because
        ''' every field is set to Nothing, a second call does nothing.
        ''' </summary>
        Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
            Try
                If Cls_SPrint Is Nothing = False Then
                    Cls_SPrint.Dispose()
                    Cls_SPrint = Nothing
                End If
                If Cls_OneDate Is Nothing = False Then
                    Cls_OneDate = Nothing
                End If
                If Cls_NSDString Is Nothing = False Then
                    Cls_NSDString.Dispose()
                    Cls_NSDString = Nothing
                End If
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Returns the fixed text Turnaround, using assignment to the property name.
        ''' </summary>
        Public ReadOnly Property MyName() As String
            Get
                MyName = StrCstCls_MyName
            End Get
        End Property

        ''' <summary>
        ''' ByRef lets a Nothing argument be replaced by a new NSD_Seikyu_LayoutInfo, which the
        ''' caller then receives. All steps run in order inside one Try, so an exception in any
        ''' step, such as Cls_SPrint left Nothing by a failed constructor, skips every later step
        ''' and leaves the layout partly filled.
        ''' </summary>
        Public Sub Init_SeikyuLayOut(ByRef ClsRef_Info As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
            Try
                If ClsRef_Info Is Nothing = True Then
                    ClsRef_Info = New NSD_Seikyu_LayoutInfo
                End If

                '上詰めで印字する.
                ClsRef_Info.Sng_Margin_Top = 8 '基本設計連携項目.

                '各罫線.
                Init_Keisen(ClsRef_Info.LineEntryItems) '基本設計連携項目.
                ' Both kinds of rule line are filled into their own lists on the layout object
                ' before any text item is set up.
                Init_DataConnectedKeisen(ClsRef_Info.LineEntryDCItems) '基本設計連携項目.

                '自社情報.
                Cls_SPrint.Init_MyCompany(ClsRef_Info)

                '顧客.
                Cls_SPrint.Init_Customer(ClsRef_Info)

                '請求金額.
                Cls_SPrint.Init_SeikyuMoney(ClsRef_Info)

                '明細.
                Init_Meisai(ClsRef_Info)

                '頁計.
                Init_PageTotal(ClsRef_Info)
            Catch ex As Exception

            End Try
        End Sub
    End Class
End Class
