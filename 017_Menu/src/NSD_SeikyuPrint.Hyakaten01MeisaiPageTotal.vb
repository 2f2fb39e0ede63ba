' Builds a fixed print layout for the Hyakaten01 form. Each detail column, and the single
' page-total row, gets a title cell and a data cell. Each cell records whether it prints, where it
' goes, its font, any number or date format, its alignment and its source kind. Init_Meisai fills
' ClsRef_Info.Meisai_EntryItems, whose size comes from the NSD_Meisai_Index enum, and
' Init_PageTotal fills PageTotal_EntryItems; both write into the layout object the caller passes,
' which then holds the finished arrays. Every cell starts from shared defaults, is overridden per
' index, and gets a fallback font if none was set; fonts come from Clone calls on
' Cls_SPrint.StdFont members.
Option Strict Off
Option Explicit On

Imports Menu.NSDClass
Imports NSDPrinterPrintInfo

Partial Public Class NSD_SeikyuPrint : Implements IDisposable

    Partial Public Class NSDSeikyu_Hyakaten01 : Implements IDisposable

#Region "内部変数"

#End Region

#Region "初期化"

        ''' <summary>
        ''' Fills a (MaxIndex+1) by 2 table. MaxIndex equals Index_Tekiyo, which is 15 because the
        ''' enum members count up from 0, so there are 16 columns times title and data, or 32
        ''' NSDPPI_Seikyu_ItemInfo objects. The arrays are re-created with ReDim on every call, so
        ''' any entries the layout held before are replaced, not merged.
        ''' </summary>
        Private Sub Init_Meisai(ByRef ClsRef_Info As NSD_Seikyu_LayoutInfo)
            ' Any exception inside is caught and the method just returns, so the caller gets no
            ' signal; cells not yet reached stay Nothing in the freshly re-created arrays.
            Try
                '明細項目定義を行う。
                ReDim ClsRef_Info.Meisai_EntryItems(NSD_Meisai_Index.MaxIndex, 1)
                ' Holds one slot per column, matching the first dimension of Meisai_EntryItems, so
                ' the same NSD_Meisai_Index value addresses both arrays.
                ReDim ClsRef_Info.Int_MeisaiItemsStyle(NSD_Meisai_Index.MaxIndex)

                With ClsRef_Info
                    ' Walks columns from Index_Day1 up to the array's upper bound, so every enum
                    ' member up to MaxIndex gets cells; with Option Strict Off the Integer from
                    ' UBound serves as the limit of this enum-typed loop.
                    For MeisaiIndex As NSD_Meisai_Index = NSD_Meisai_Index.Index_Day1 To UBound(ClsRef_Info.Meisai_EntryItems, 1)
                        ' Covers the second dimension, 0 to 1, starting at Style_Title; the Select
                        ' Case blocks below handle Style_Title and Style_Data, so those are the
                        ' values expected to fall in that range.
                        For Style_Index As NSD_Item_Index2Style = NSD_Item_Index2Style.Style_Title To UBound(ClsRef_Info.Meisai_EntryItems, 2)
                            ' A new object is made for each cell before it is filled, so no two
                            ' cells share an item instance.
                            ClsRef_Info.Meisai_EntryItems(MeisaiIndex, Style_Index) = New NSDPPI_Seikyu_ItemInfo
                            With ClsRef_Info.Meisai_EntryItems(MeisaiIndex, Style_Index)

                                '初期値定義
                                .Bln_Print = False
                                ' Shared defaults: title cells print as a title name and data
                                ' cells as data, and every cell starts with Bln_Print False until
                                ' its column case switches it on.
                                Select Case Style_Index
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Int_ItemStyle = NSD_PrintOutItem_Style.Style_TitleName
                                    Case NSD_Item_Index2Style.Style_Data
                                        .Int_ItemStyle = NSD_PrintOutItem_Style.Style_Data
                                End Select
                                ' Style_Meisai is only the starting source. Index_Day1,
                                ' Index_NDenpyouNo, Index_DenpyouNo and Index_Tekiyo later switch
                                ' to Style_Header, and Index_NyuukinTotal to Style_UnKnown.
                                ' Because these assignments follow the inner style Select, they
                                ' apply to both the title and data cells of the column.
                                .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Meisai
                                ' Runs once per cell, so each column's slot is written twice with
                                ' the same value; every column ends marked Style_TitleAndData.
                                ClsRef_Info.Int_MeisaiItemsStyle(MeisaiIndex) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData

                                ' Per-column overrides. Titles sit on the row at Y 22.35. Data
                                ' cells sit at Y 23.6, or at 24.5 for Index_NyuukinKin,
                                ' Index_Unit, Index_Suu, Index_Tanka and Index_Kin. Each heading
                                ' thus shares its X position, give or take a small offset, with
                                ' the value beneath it.
                                Select Case MeisaiIndex
                                    Case NSD_Meisai_Index.Index_Day1
                                        .Bln_Print = True
                                        .Str_ItemName = "日付"
                                        Select Case Style_Index
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = "日付"
                                                .Sng_Print_X = 10
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_11.Clone
                                            Case NSD_Item_Index2Style.Style_Data
                                                ' The date value starts at X 9.5, half a unit left
                                                ' of its heading at 10.
                                                .Sng_Print_X = 9.5
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_11.Clone
                                                ' Marks the value for date conversion with the
                                                ' custom format MM/dd, which renders, for example,
                                                ' the seventh of March as 03/07 when the date
                                                ' separator is a slash. The cell also sets
                                                ' Bln_CheckDenpyouKbn, as do the data cells of
                                                ' Index_NDenpyouNo and Index_DenpyouNo.
                                                .Bln_DayChange = True
                                                .Str_DayChangeFormat = "MM/dd"
                                                .Bln_CheckDenpyouKbn = True
                                        End Select
                                        .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                                    ' Index_NDenpyouNo uses the same X of 15 and the same rows as
                                    ' Index_DenpyouNo, so both columns share one slot on the form.
                                    ' Its title, like those of the columns up to
                                    ' Index_NyuukinBikou, prints but has an empty fixed text.
                                    Case NSD_Meisai_Index.Index_NDenpyouNo
                                        .Bln_Print = True
                                        .Str_ItemName = "入金伝票番号"
                                        Select Case Style_Index
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = ""
                                                .Sng_Print_X = 15
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_11.Clone
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 15
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_11.Clone
                                                .Bln_CheckDenpyouKbn = True
                                                ' An eleven-character sample, the same one given to
                                                ' the Index_DenpyouNo data cell.
                                                .Str_SampleCheckData1 = "99999999999"
                                        End Select
                                        .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                                    ' Index_NyuukinKbn takes X 59 for both cells, the X the
                                    ' Index_NyuukinTotal heading uses.
                                    Case NSD_Meisai_Index.Index_NyuukinKbn
                                        .Bln_Print = True
                                        .Str_ItemName = "入金区分"
                                        Select Case Style_Index
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = ""
                                                .Sng_Print_X = 59
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_11.Clone
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 59
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_11.Clone
                                        End Select
                                    ' Index_NyuukinKin shares X 66.5, width count 11, right
                                    ' alignment and number format with Index_Kin, so payment
                                    ' amounts and sales amounts fill the same column.
                                    Case NSD_Meisai_Index.Index_NyuukinKin
                                        .Bln_Print = True
                                        .Str_ItemName = "入金金額"
                                        Select Case Style_Index
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = ""
                                                .Sng_Print_X = 66.5
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_11.Clone
                                                ' The heading gets the same width setting and right
                                                ' alignment as its data cell, so heading and value
                                                ' are laid out alike within the field that starts at
                                                ' X 66.5.
                                                .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                                .Sng_Print_Width_Count = 11
                                                .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 66.5
                                                .Sng_Print_Y = 24.5
                                                .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_11.Clone
                                                ' Composite format with a group separator and at
                                                ' least one digit: 1234567 prints as 1,234,567 and 0
                                                ' as 0, and no decimals are shown.
                                                .Str_ChangeFormat = "{0:#,##0}"
                                                .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                                .Sng_Print_Width_Count = 11
                                                .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                        End Select
                                    ' Index_NyuukinBikou places its heading at X 27 but its value
                                    ' at X 25.
                                    Case NSD_Meisai_Index.Index_NyuukinBikou
                                        .Bln_Print = True
                                        .Str_ItemName = "入金備考"
                                        Select Case Style_Index
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = ""
                                                .Sng_Print_X = 27
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_11.Clone
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 25
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_11.Clone
                                        End Select
                                    ' The two cells of this column share the Y 23.6 line, the
                                    ' label at X 59 and the value at X 66.5, so they form one
                                    ' labelled total line rather than a heading over a value.
                                    Case NSD_Meisai_Index.Index_NyuukinTotal
                                        .Bln_Print = True
                                        .Str_ItemName = "ご入金額"
                                        Select Case Style_Index
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = "ご入金額"
                                                .Sng_Print_X = 59
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_11.Clone
                                                ' Overrides the Style_TitleName set by the defaults,
                                                ' marking this title cell as carrying both title and
                                                ' data, and links it to number 1 through
                                                ' Int_DataConnectedKeisenNo.
                                                .Int_ItemStyle = NSD_PrintOutItem_Style.Style_TitleNameAndData
                                                .Int_DataConnectedKeisenNo = 1
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 66.5
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_11.Clone
                                                .Str_ChangeFormat = "{0:#,##0}"
                                                .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                                .Sng_Print_Width_Count = 11
                                                .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                        End Select
                                        ' Set after the inner Select, so Style_UnKnown applies to
                                        ' both cells of this column.
                                        .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_UnKnown
                                    Case NSD_Meisai_Index.Index_DenpyouNo
                                        .Bln_Print = True
                                        .Str_ItemName = "伝票番号"
                                        Select Case Style_Index
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = "伝票番号"
                                                .Sng_Print_X = 15
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_11.Clone
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 15
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_11.Clone
                                                .Str_SampleCheckData1 = "99999999999"
                                                .Bln_CheckDenpyouKbn = True
                                        End Select
                                        .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                                    ' The fixed heading uses the full-width letter Ａ while the
                                    ' item name uses the half-width form in A欄.
                                    Case NSD_Meisai_Index.Index_A
                                        .Bln_Print = True
                                        .Str_ItemName = "A欄"
                                        Select Case Style_Index
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = "Ａ"
                                                .Sng_Print_X = 25
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_11.Clone
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 25
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_11.Clone
                                        End Select
                                    Case NSD_Meisai_Index.Index_HinName
                                        .Bln_Print = True
                                        .Str_ItemName = "品名"
                                        Select Case Style_Index
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = "品名"
                                                .Sng_Print_X = 38
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_11.Clone
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 38
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_11.Clone
                                        End Select
                                    Case NSD_Meisai_Index.Index_Unit
                                        .Bln_Print = True
                                        .Str_ItemName = "単位"
                                        Select Case Style_Index
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = "単位"
                                                ' The unit heading is at X 48.25 and its value at
                                                ' 49.5 on the lower data row, with no width or
                                                ' format settings, so it prints as given.
                                                .Sng_Print_X = 48.25
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_11.Clone

                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 49.5
                                                .Sng_Print_Y = 24.5
                                                .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_11.Clone
                                        End Select
                                    ' Index_Suu uses a narrower field than the money columns:
                                    ' width count 6 instead of 11, still right aligned.
                                    Case NSD_Meisai_Index.Index_Suu
                                        .Bln_Print = True
                                        .Str_ItemName = "数量"
                                        Select Case Style_Index
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = "数量"
                                                .Sng_Print_X = 51.5
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_11.Clone
                                                .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                                .Sng_Print_Width_Count = 6
                                                .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 51.5
                                                .Sng_Print_Y = 24.5
                                                .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_11.Clone
                                                ' No group separator here: 1234 prints as 1234 and 0
                                                ' as 0.
                                                .Str_ChangeFormat = "{0:##0}"
                                                .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                                .Sng_Print_Width_Count = 6
                                                .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                                ' Six characters, the same as the width count of 6
                                                ' set just above.
                                                .Str_SampleCheckData1 = "999999"
                                        End Select
                                    ' Index_Tanka follows the Index_Kin pattern, with width 11,
                                    ' right alignment and the #,##0 format, but starts at X 56.5.
                                    Case NSD_Meisai_Index.Index_Tanka
                                        .Bln_Print = True
                                        .Str_ItemName = "単価"
                                        Select Case Style_Index
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = "単価"
                                                .Sng_Print_X = 56.5
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_11.Clone
                                                .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                                .Sng_Print_Width_Count = 11
                                                .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 56.5
                                                .Sng_Print_Y = 24.5
                                                .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_11.Clone
                                                .Str_ChangeFormat = "{0:#,##0}"
                                                .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                                .Sng_Print_Width_Count = 11
                                                .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                        End Select
                                    Case NSD_Meisai_Index.Index_Kin
                                        .Bln_Print = True
                                        .Str_ItemName = "金額"
                                        Select Case Style_Index
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = "金額"
                                                .Sng_Print_X = 66.5
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_11.Clone
                                                .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                                .Sng_Print_Width_Count = 11
                                                .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 66.5
                                                .Sng_Print_Y = 24.5
                                                .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_11.Clone
                                                .Str_ChangeFormat = "{0:#,##0}"
                                                .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                                .Sng_Print_Width_Count = 11
                                                .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                        End Select
                                    ' Index_GoodsNo, Index_D and Index_Tekiyo keep positions and
                                    ' fonts but are set not to print. Index_GoodsNo sits at
                                    ' Index_A's X of 25, and Index_D and Index_Tekiyo at
                                    ' Index_Unit's X of 48.25 for titles and 49.5 for data.
                                    Case NSD_Meisai_Index.Index_GoodsNo
                                        .Bln_Print = False
                                        .Str_ItemName = "商品№"
                                        Select Case Style_Index
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = ""
                                                .Sng_Print_X = 25
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_11.Clone
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 25
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_11.Clone
                                                .Str_SampleCheckData1 = "99999999"
                                        End Select
                                    Case NSD_Meisai_Index.Index_D
                                        .Bln_Print = False
                                        .Str_ItemName = "明細D欄"
                                        Select Case Style_Index
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = ""
                                                .Sng_Print_X = 48.25
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_11.Clone

                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 49.5
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_11.Clone
                                        End Select
                                    Case NSD_Meisai_Index.Index_Tekiyo
                                        .Bln_Print = False
                                        .Str_ItemName = "摘要"
                                        Select Case Style_Index
                                            Case NSD_Item_Index2Style.Style_Title
                                                .Str_FixData = ""
                                                .Sng_Print_X = 48.25
                                                .Sng_Print_Y = 22.35
                                                .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_11.Clone
                                            Case NSD_Item_Index2Style.Style_Data
                                                .Sng_Print_X = 49.5
                                                .Sng_Print_Y = 23.6
                                                .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_11.Clone
                                        End Select
                                        ' Index_Tekiyo takes Style_Header for both cells even
                                        ' though it does not print.
                                        .Int_SourceDataStyle = NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                                End Select

                                '2011/12/26 初期値設定でFontがNothingなら既定のフォントを使う
                                If .Cls_Font Is Nothing Then
                                    ' Every column case above assigns a font to both cells, so
                                    ' this branch takes effect only for an NSD_Meisai_Index member
                                    ' with no Case or when a Clone call returns Nothing. It
                                    ' applies the title font or the data font according to the
                                    ' cell's style.
                                    Select Case Style_Index
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_11.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_11.Clone
                                    End Select
                                End If
                            End With
                        Next
                    Next
                End With

            Catch ex As Exception
                Exit Sub
            End Try
        End Sub

        ''' <summary>
        ''' Applies the same scheme to one row. PageTotal_EntryItems is re-created as 1 by 2 and
        ''' Int_PageTotalItemsStyle as a single slot, so only index 0 exists.
        ''' </summary>
        Private Sub Init_PageTotal(ByRef ClsRef_Info As NSD_Seikyu_LayoutInfo)
            ' As in Init_Meisai, any exception ends the method silently and leaves unreached cells
            ' as Nothing.
            Try
                '頁計項目定義を行う。
                ReDim ClsRef_Info.PageTotal_EntryItems(0, 1)
                ReDim ClsRef_Info.Int_PageTotalItemsStyle(0)

                With ClsRef_Info
                    ' Runs from Index_PageTotal to upper bound 0, so it makes one pass when
                    ' Index_PageTotal is 0 and none if that value were greater.
                    For CntIndex As NSD_PageTotal_Index = NSD_PageTotal_Index.Index_PageTotal To UBound(ClsRef_Info.PageTotal_EntryItems, 1)
                        For Style_Index As NSD_Item_Index2Style = NSD_Item_Index2Style.Style_Title To UBound(ClsRef_Info.PageTotal_EntryItems, 2)
                            ClsRef_Info.PageTotal_EntryItems(CntIndex, Style_Index) = New NSDPPI_Seikyu_ItemInfo
                            With ClsRef_Info.PageTotal_EntryItems(CntIndex, Style_Index)

                                '初期値定義
                                .Bln_Print = False
                                Select Case Style_Index
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Int_ItemStyle = NSD_PrintOutItem_Style.Style_TitleName
                                    Case NSD_Item_Index2Style.Style_Data
                                        .Int_ItemStyle = NSD_PrintOutItem_Style.Style_Data
                                End Select
                                ' Like the detail columns, the single row is marked
                                ' Style_TitleAndData, written once per cell.
                                ClsRef_Info.Int_PageTotalItemsStyle(CntIndex) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData

                                ' Only the Index_PageTotal row gets content; any other row would
                                ' keep the defaults with Bln_Print False.
                                If CntIndex = NSD_PageTotal_Index.Index_PageTotal Then
                                    .Bln_Print = True
                                    .Str_ItemName = "頁計"
                                    Select Case Style_Index
                                        Case NSD_Item_Index2Style.Style_Title
                                            ' The label at X 54 and the value at X 66.5 share Y
                                            ' 61.75, well away from the detail rows at 22.35 to
                                            ' 24.5. The value lines up under the Index_Kin amount
                                            ' column through the same X, width count 11 and right
                                            ' alignment.
                                            .Str_FixData = "頁計(御買上額)"
                                            .Sng_Print_X = 54
                                            .Sng_Print_Y = 61.75
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_11.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 66.5
                                            .Sng_Print_Y = 61.75
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_11.Clone
                                            ' Same grouping format as the amount columns: a page
                                            ' total of 98765 prints as 98,765.
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11
                                            .Int_Print_Width_Align = NSD_HorizontalAlignment.Right
                                    End Select
                                End If

                                '2011/12/26 初期値設定でFontがNothingなら既定のフォントを使う
                                If .Cls_Font Is Nothing Then
                                    ' The Index_PageTotal case sets fonts for both cells, so this
                                    ' fallback applies only to cells left without one.
                                    Select Case Style_Index
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_11.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_11.Clone
                                    End Select
                                End If
                            End With
                        Next
                    Next
                End With

            Catch ex As Exception
                Exit Sub
            End Try
        End Sub

#End Region

#Region "列挙体定義"
        'この帳票に必要な項目の定義

        '明細のデータ列挙体
        Public Enum NSD_Meisai_Index
            ''' <summary>
            ''' Member order fixes the array positions: Index_Day1 is 0 and each following member is
            ''' one more, up to Index_Tekiyo at 15. Reordering members moves which cells Init_Meisai
            ''' fills for which column.
            ''' </summary>
            Index_Day1
            Index_NDenpyouNo
            Index_NyuukinKbn
            Index_NyuukinKin
            Index_NyuukinBikou
            Index_NyuukinTotal
            Index_DenpyouNo
            Index_A
            Index_HinName
            Index_Unit
            Index_Suu
            Index_Tanka
            Index_Kin
            ''' <summary>
            ''' This member and the two that follow are the only columns Init_Meisai sets not to
            ''' print.
            ''' </summary>
            Index_GoodsNo
            Index_D
            Index_Tekiyo

            ''' <summary>
            ''' MaxIndex aliases the last member and sizes the arrays in Init_Meisai. A member added
            ''' after Index_Tekiyo lies beyond the arrays unless MaxIndex is moved to it. A member
            ''' added without a Case in Init_Meisai gets only the defaults and fallback fonts.
            ''' </summary>
            MaxIndex = Index_Tekiyo
        End Enum

#End Region


    End Class

    Partial Public Class NSDSeikyu_Hyakaten02 : Implements IDisposable

#Region "内部変数"
        Private Const StrCstCls_MyName As String = "Hyakaten02"     'クラス名

        ''' <summary>
        ''' Typed as the enclosing NSD_SeikyuPrint class; the Hyakaten01 setup reaches its fonts
        ''' through a member of the same name, Cls_SPrint.StdFont.
        ''' </summary>
        Private Cls_SPrint As NSD_SeikyuPrint                       'NSD統合プリントクラス
        Private Cls_OneDate As NSDDate                              '日付変換クラス
        Private Cls_NSDString As NSD_StringInfo                     '文字編集クラス

#End Region


    End Class

End Class
