' Builds the print layout tables for the TypeC invoice form. One routine fills the detail-line
' grid of an NSD_Seikyu_LayoutInfo and the other fills its page-total grid. Each routine redims a
' two-dimensional array indexed by item and by title/data style, then creates a new item object
' for each cell and gives it defaults. Nested Select Case blocks then override each item's name,
' fixed text, position, font, number or date format, width and alignment. A parallel
' one-dimensional array marks every item as using both title and data. Any exception inside either
' routine is discarded, so the arrays can end up only partly filled.
Option Strict Off
Option Explicit On

Imports SyneLin
Imports CYRIBEXClass
Imports Menu.NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle

Partial Public Class NSD_SeikyuPrint
    Implements IDisposable
	
	''' <summary>
	''' CYRIBEXSeikyu_TypeC クラス
	''' </summary>
	''' <remarks></remarks>
	Partial Public Class NSDSeikyu_TypeC
        Implements IDisposable

        '================================================================================
        '   クラス内変数宣言
        '================================================================================
		
		'================================================================================
        '   列挙型定義
        '================================================================================
        Public Enum NSD_Meisai_Index
			''' <summary>
			''' Each value is used directly as a row subscript of Meisai_EntryItems and
			''' Int_MeisaiItemsStyle. The values run without gaps from 0 to 15. A missing value
			''' would leave a row that gets only the defaults and no case of its own.
			''' </summary>
			Index_Day1				=   0
			Index_NDenpyouNo	    =	1
			Index_NyuukinKbn	    =	2
			Index_NyuukinKin		=   3
			Index_NyuukinBikou		=   4
			Index_NyuukinTotal      =	5
			Index_DenpyouNo         =	6
			Index_GoodsNo		    =   7
			Index_HinName		    =   8
			Index_Suu		        =   9
			Index_Tanka		        =  10
			Index_Kin		        =  11
			Index_Bikou		        =  12
            Index_BunruiA           =  13
            Index_BunruiB           =  14
            Index_Tekiyo            =  15

            ''' <summary>
            ''' MaxIndex repeats the value of Index_Tekiyo (15), so the ReDim in Init_Meisai makes
            ''' 16 rows, 0 to 15. A new item needs a new value and a raised MaxIndex, or the array
            ''' has no row for it and no case below can reach it.
            ''' </summary>
            MaxIndex                =  15
        End Enum

        '================================================================================
        '   　機能：
        '       ：構造（フォーム）初期化処理（明細のレイアウト情報）
        ' 　　戻値：
        ' 　　注意：
        '================================================================================
        Private Sub Init_Meisai(ByRef ClsRef_Info As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo)

            ' Any exception jumps to the empty Catch, for example a Nothing Cls_SPrint when the
            ' first font is cloned. The loops stop there, cells not yet reached stay Nothing, and
            ' the caller gets no error.
            Try

                '初期処理
                ReDim ClsRef_Info.Meisai_EntryItems(CYRIBEX_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.MaxIndex, CYRIBEX_SeikyuPrint.NSD_Item_Index2Style.MaxIndex)  '明細項目定義配列をインスタンス化
                ' One usage entry per detail item. The inner loop writes it once per style cell,
                ' always with the same value.
                ReDim ClsRef_Info.Int_MeisaiItemsStyle(CYRIBEX_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.MaxIndex)            '明細項目配列をインスタンス化

                Dim InxItem As NSDSeikyu_TypeC.NSD_Meisai_Index         '明細項目
                Dim InxItemStyle As CYRIBEX_SeikyuPrint.NSD_Item_Index2Style    '項目内部位置

                ' UBound of dimension 1 is 15 here, so InxItem takes each NSD_Meisai_Index value
                ' once, in enum order.
                For InxItem = 0 To UBound(ClsRef_Info.Meisai_EntryItems, 1)
                    ' Runs from Style_Title up to the second-dimension bound. Only Style_Title and
                    ' Style_Data get positions, text and fonts below. Any other style index gets
                    ' only the item-level settings (Bln_Print, Str_ItemName, source style) and no
                    ' font.
                    For InxItemStyle = NSD_Item_Index2Style.Style_Title To UBound(ClsRef_Info.Meisai_EntryItems, 2)

                        ' A new item object for every cell, so title and data settings of one item
                        ' never share an object. All the following assignments go to this object
                        ' through the With block.
                        ClsRef_Info.Meisai_EntryItems(InxItem, InxItemStyle) = New CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo()

                        With ClsRef_Info.Meisai_EntryItems(InxItem, InxItemStyle)

                            ' Default is False. The item cases below set the real value: True for
                            ' the first 12 items (Day1 through Kin) and False for Bikou, BunruiA,
                            ' BunruiB and Tekiyo.
                            .Bln_Print = False
                            '表示形式
                            Select Case InxItemStyle
                                ' Title cells default to Style_TitleName and data cells to
                                ' Style_Data. Index_NyuukinTotal later overrides its title cell,
                                ' so this block must stay before the item Select or that override
                                ' would be lost.
                                Case NSD_Item_Index2Style.Style_Title
                                    .Int_ItemStyle = CYRIBEX_PrintOutItem_Style.Style_TitleName
                                Case NSD_Item_Index2Style.Style_Data
                                    .Int_ItemStyle = CYRIBEX_PrintOutItem_Style.Style_Data
                            End Select

                            ' Default source for every cell. After their Select, Day1, NDenpyouNo,
                            ' DenpyouNo, BunruiA, BunruiB and Tekiyo reset it to Style_Header, and
                            ' NyuukinTotal resets it to Style_UnKnown. This line therefore has to
                            ' run first. NyuukinKbn, NyuukinKin, NyuukinBikou, GoodsNo, HinName,
                            ' Suu, Tanka, Kin and Bikou keep Style_Meisai.
                            .Int_SourceDataStyle = Style_Meisai

                            '使用方法
                            ClsRef_Info.Int_MeisaiItemsStyle(InxItem) = CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData

                            ' The usage line above gives every item Style_TitleAndData, including
                            ' the four items that are not printed. This Select then applies the
                            ' per-item settings, which run after the defaults and replace them.
                            Select Case InxItem

                                ' Date column. Titles in this table sit on Y 22.35 and text data
                                ' on Y 23.6. The data start, 9.5, is half a unit left of the title
                                ' start, 10.0.
                                Case NSD_Meisai_Index.Index_Day1

                                    .Bln_Print = True
                                    '項目名称
                                    .Str_ItemName = "日付"

                                    Select Case InxItemStyle

                                        Case NSD_Item_Index2Style.Style_Title
                                            '印字位置
                                            .Str_FixData = "日付"
                                            .Sng_Print_X = 10.0         '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 22.35        '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone()

                                        Case NSD_Item_Index2Style.Style_Data
                                            '印字位置
                                            .Sng_Print_X = 9.5          '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 23.6         '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone()
                                            '内部加工方法
                                            .Bln_DayChange = True                   'データ変換
                                            ' With Bln_DayChange set, the value goes through the
                                            ' custom date format MM/dd: month and day, two digits
                                            ' each, with a slash between them.
                                            .Str_DayChangeFormat = "MM/dd"          '書式

                                            '内部チェック方法
                                            .Bln_CheckDenpyouKbn = True             '値チェックフラグ

                                    End Select

                                    ' Day1 reads from the header source, not the detail source.
                                    ' The three cells flagged with Bln_CheckDenpyouKbn (Day1,
                                    ' NDenpyouNo, DenpyouNo) all end up with Style_Header.
                                    .Int_SourceDataStyle = Style_Header


                                ' Same X 14.0 and the same rows as Index_DenpyouNo, but its title
                                ' text is blank, while DenpyouNo puts "伝票番号" at that same point.
                                ' Moving one of the two without the other splits that column.
                                Case NSD_Meisai_Index.Index_NDenpyouNo

                                    .Bln_Print = True
                                    '項目名称
                                    .Str_ItemName = "入金伝票番号"

                                    Select Case InxItemStyle

                                        Case NSD_Item_Index2Style.Style_Title
                                            '印字位置
                                            .Str_FixData = ""
                                            .Sng_Print_X = 14.0         '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 22.35        '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone()

                                        ' The sample check string set in this cell, "99999999999",
                                        ' is 11 characters long, the same as the one on
                                        ' Index_DenpyouNo.
                                        Case NSD_Item_Index2Style.Style_Data
                                            '印字位置
                                            .Sng_Print_X = 14.0         '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 23.6         '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone()
                                            '内部チェック方法
                                            .Str_SampleCheckData1 = "99999999999"
                                            .Bln_CheckDenpyouKbn = True             '値チェックフラグ

                                    End Select

                                    .Int_SourceDataStyle = Style_Header


                                ' Starts at X 62.0, the same X as NyuukinTotal's title text. No
                                ' format, width, alignment or check string is set, so the value is
                                ' printed as given.
                                Case NSD_Meisai_Index.Index_NyuukinKbn

                                    .Bln_Print = True
                                    '項目名称
                                    .Str_ItemName = "入金区分"

                                    Select Case InxItemStyle

                                        Case NSD_Item_Index2Style.Style_Title
                                            '印字位置
                                            .Str_FixData = ""
                                            .Sng_Print_X = 62.0         '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 22.35        '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone()

                                        Case NSD_Item_Index2Style.Style_Data
                                            '印字位置
                                            .Sng_Print_X = 62.0         '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 23.6         '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone()

                                    End Select


                                ' Title and data both start at X 66.5 with width count 11.0 and
                                ' right alignment. These are the same settings as the Kin column,
                                ' NyuukinTotal's data and the page-total data, so all of these
                                ' amounts share one placement.
                                Case NSD_Meisai_Index.Index_NyuukinKin

                                    .Bln_Print = True
                                    '項目名称
                                    .Str_ItemName = "入金金額"

                                    Select Case InxItemStyle

                                        Case NSD_Item_Index2Style.Style_Title
                                            '印字位置
                                            .Str_FixData = ""
                                            .Sng_Print_X = 66.5         '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 22.35        '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone()
                                            .Int_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11.0
                                            .Int_Print_Width_Align = CYRIBEX_HorizontalAlignment.Right

                                        Case NSD_Item_Index2Style.Style_Data
                                            '印字位置
                                            .Sng_Print_X = 66.5         '開始X位置（ミリ）(罫線単位)
                                            ' Like Suu, Tanka and Kin data, this amount is on Y
                                            ' 24.5 rather than the 23.6 used by text data.
                                            ' NyuukinTotal's amount stays on 23.6.
                                            .Sng_Print_Y = 24.5         '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone()
                                            '内部加工方法
                                            .Str_ChangeFormat = "{0:#,##0}"         '書式
                                            ' The format above groups thousands and shows no
                                            ' decimals: 1234567 prints as 1,234,567 and 0 prints
                                            ' as 0.
                                            .Int_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11.0
                                            .Int_Print_Width_Align = CYRIBEX_HorizontalAlignment.Right
                                    End Select

                                ' The title starts at X 27.0 but the data at X 22.75, so title and
                                ' data do not share a start point. The data starts where GoodsNo
                                ' and HinName data start.
                                Case NSD_Meisai_Index.Index_NyuukinBikou

                                    .Bln_Print = True
                                    '項目名称
                                    .Str_ItemName = "入金備考"
                                    Select Case InxItemStyle

                                        Case NSD_Item_Index2Style.Style_Title
                                            '印字位置
                                            .Str_FixData = ""
                                            .Sng_Print_X = 27.0         '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 22.35        '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone()

                                        Case NSD_Item_Index2Style.Style_Data
                                            '印字位置
                                            .Sng_Print_X = 22.75        '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 23.6         '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone()

                                    End Select


                                ' Title text and amount share one row, Y 23.6: the text "ご入金額" at
                                ' X 62.0 and the amount at X 66.5 in the amount column.
                                Case NSD_Meisai_Index.Index_NyuukinTotal

                                    .Bln_Print = True
                                    '項目名称
                                    .Str_ItemName = "ご入金額"

                                    Select Case InxItemStyle

                                        Case NSD_Item_Index2Style.Style_Title
                                            '印字位置
                                            .Str_FixData = "ご入金額"
                                            .Sng_Print_X = 62.0      '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 23.6     '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone()
                                            ' Overrides the Style_TitleName set before the item
                                            ' Select, so this title cell is treated as title name
                                            ' plus data. It is also the only cell in this document
                                            ' given Int_DataConnectedKeisenNo, here 1.
                                            .Int_ItemStyle = CYRIBEX_PrintOutItem_Style.Style_TitleNameAndData
                                            .Int_DataConnectedKeisenNo = 1

                                        ' The amount uses the same format, width 11.0 and right
                                        ' alignment as NyuukinKin and Kin, so it lines up with
                                        ' them.
                                        Case NSD_Item_Index2Style.Style_Data
                                            '印字位置
                                            .Sng_Print_X = 66.5         '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 23.6         '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone()
                                            '内部加工方法
                                            .Str_ChangeFormat = "{0:#,##0}"         '書式
                                            .Int_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11.0
                                            .Int_Print_Width_Align = CYRIBEX_HorizontalAlignment.Right

                                    End Select

                                    ' Style_UnKnown replaces the default Style_Meisai for both
                                    ' cells of this item. No other item here ends with this source
                                    ' style.
                                    .Int_SourceDataStyle = Style_UnKnown


                                ' Header-sourced slip number at X 14.0. It shares its column with
                                ' NDenpyouNo and is the one of the two that carries heading text.
                                Case NSD_Meisai_Index.Index_DenpyouNo


                                    .Bln_Print = True
                                    '項目名称
                                    .Str_ItemName = "伝票番号"

                                    Select Case InxItemStyle

                                        Case NSD_Item_Index2Style.Style_Title
                                            '印字位置
                                            .Str_FixData = "伝票番号"
                                            .Sng_Print_X = 14.0         '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 22.35        '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone()

                                        ' The sample check string "99999999999" has 11 characters,
                                        ' and the Bln_CheckDenpyouKbn flag is also set, matching
                                        ' NDenpyouNo's data cell.
                                        Case NSD_Item_Index2Style.Style_Data
                                            '印字位置
                                            .Sng_Print_X = 14.0         '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 23.6         '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone()
                                            '内部チェック方法
                                            .Str_SampleCheckData1 = "99999999999"
                                            .Bln_CheckDenpyouKbn = True             '値チェックフラグ

                                    End Select

                                    .Int_SourceDataStyle = Style_Header


                                ' The title text "商品コード・品名" names both this column and HinName.
                                ' HinName starts at the same point, 22.75, with a blank title.
                                Case NSD_Meisai_Index.Index_GoodsNo

                                    .Bln_Print = True
                                    '項目名称
                                    .Str_ItemName = "商品コード"

                                    Select Case InxItemStyle

                                        Case NSD_Item_Index2Style.Style_Title
                                            '印字位置
                                            .Str_FixData = "商品コード・品名"
                                            .Sng_Print_X = 22.75        '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 22.35        '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone()

                                        ' The sample check string set here, "99999999", is 8
                                        ' characters long. Unlike the slip-number cells, this cell
                                        ' gets no Bln_CheckDenpyouKbn flag and keeps the
                                        ' Style_Meisai source.
                                        Case NSD_Item_Index2Style.Style_Data
                                            '印字位置
                                            .Sng_Print_X = 22.75        '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 23.6         '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone()
                                            '内部チェック方法
                                            .Str_SampleCheckData1 = "99999999"

                                    End Select


                                ' Same title and data start points as GoodsNo. The data cell
                                ' differs only by Sng_Print_Paragraph_X 7.0, which no other cell
                                ' in this document sets.
                                Case NSD_Meisai_Index.Index_HinName

                                    .Bln_Print = True
                                    '項目名称
                                    .Str_ItemName = "品名"

                                    Select Case InxItemStyle

                                        Case NSD_Item_Index2Style.Style_Title
                                            '印字位置
                                            .Str_FixData = ""
                                            .Sng_Print_X = 22.75        '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 22.35        '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone()

                                        Case NSD_Item_Index2Style.Style_Data
                                            '印字位置
                                            .Sng_Print_X = 22.75        '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 23.6         '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone()
                                            '内部加工方法
                                            .Sng_Print_Paragraph_X = 7.0

                                    End Select

                                ' Quantity column at X 51.5, width count 7.0, right-aligned for
                                ' both title and data.
                                Case NSD_Meisai_Index.Index_Suu

                                    .Bln_Print = True
                                    '項目名称
                                    .Str_ItemName = "数量"

                                    Select Case InxItemStyle

                                        Case NSD_Item_Index2Style.Style_Title
                                            '印字位置
                                            .Str_FixData = "数量"
                                            .Sng_Print_X = 51.5          '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 22.35        '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone()
                                            '内部加工方法
                                            .Int_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 7.0
                                            .Int_Print_Width_Align = CYRIBEX_HorizontalAlignment.Right

                                        Case NSD_Item_Index2Style.Style_Data
                                            '印字位置
                                            .Sng_Print_X = 51.5          '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 24.5         '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone()
                                            '内部加工方法
                                            .Str_ChangeFormat = "{0:##0}"         '書式
                                            ' The format "{0:##0}" has no grouping separator: 1234
                                            ' prints as 1234, and 0 prints as 0 because of the
                                            ' final 0 placeholder.
                                            .Int_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 7.0
                                            ' The sample check string set below, "9999999", is 7
                                            ' characters long, the same as the width count of 7.0.
                                            .Int_Print_Width_Align = CYRIBEX_HorizontalAlignment.Right
                                            '詳細明細方法
                                            .Str_SampleCheckData1 = "9999999"

                                    End Select

                                ' Unit price column at X 58.5 with width count 10.0,
                                ' right-aligned. It sits between Suu at 51.5 and Kin at 66.5.
                                Case NSD_Meisai_Index.Index_Tanka

                                    .Bln_Print = True
                                    '項目名称
                                    .Str_ItemName = "単価"

                                    Select Case InxItemStyle

                                        Case NSD_Item_Index2Style.Style_Title
                                            '印字位置
                                            .Str_FixData = "単価"
                                            .Sng_Print_X = 58.5          '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 22.35        '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone()
                                            '内部加工方法
                                            .Int_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 10.0
                                            .Int_Print_Width_Align = CYRIBEX_HorizontalAlignment.Right

                                        Case NSD_Item_Index2Style.Style_Data
                                            '印字位置
                                            .Sng_Print_X = 58.5          '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 24.5         '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone()
                                            '内部加工方法
                                            .Str_ChangeFormat = "{0:#,##0.00}"         '書式
                                            ' The format above always shows two decimals: 1234.5
                                            ' prints as 1,234.50. The sample check string set
                                            ' below, "9999999.99", is 10 characters long, the same
                                            ' as the width count of 10.0.
                                            .Int_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 10.0
                                            .Int_Print_Width_Align = CYRIBEX_HorizontalAlignment.Right
                                            '内部チェック方法
                                            .Str_SampleCheckData1 = "9999999.99"

                                    End Select

                                ' Amount column: X 66.5, width count 11.0, right-aligned.
                                ' NyuukinKin, NyuukinTotal data and the page-total data use the
                                ' same settings, so changing one of them moves it out of line with
                                ' the others.
                                Case NSD_Meisai_Index.Index_Kin

                                    .Bln_Print = True
                                    '項目名称
                                    .Str_ItemName = "金額"

                                    Select Case InxItemStyle

                                        Case NSD_Item_Index2Style.Style_Title
                                            '印字位置
                                            .Str_FixData = "金額"
                                            .Sng_Print_X = 66.5       '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 22.35        '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone()
                                            '内部加工方法
                                            .Int_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11.0
                                            .Int_Print_Width_Align = CYRIBEX_HorizontalAlignment.Right

                                        Case NSD_Item_Index2Style.Style_Data
                                            '印字位置
                                            .Sng_Print_X = 66.5       '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 24.5         '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone()
                                            '内部加工方法
                                            .Str_ChangeFormat = "{0:#,##0}"         '書式
                                            ' Same grouping format as NyuukinKin: 98765 prints as
                                            ' 98,765.
                                            .Int_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11.0
                                            .Int_Print_Width_Align = CYRIBEX_HorizontalAlignment.Right

                                    End Select

                                ' Positions and fonts are still filled, at X 25.0, but Bln_Print
                                ' is False. Unlike BunruiA, BunruiB and Tekiyo, this item keeps
                                ' the Style_Meisai source.
                                Case NSD_Meisai_Index.Index_Bikou

                                    .Bln_Print = False
                                    '項目名称
                                    .Str_ItemName = "備考"

                                    Select Case InxItemStyle

                                        Case NSD_Item_Index2Style.Style_Title
                                            '印字位置
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25.0     '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 22.35        '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone()

                                        Case NSD_Item_Index2Style.Style_Data
                                            '印字位置
                                            .Sng_Print_X = 25.0     '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 23.6         '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone()

                                    End Select

                                ' Same X 25.0 and rows as Bikou, BunruiB and Tekiyo. Setting
                                ' Bln_Print True on more than one of these four would place them
                                ' at the same point.
                                Case NSD_Meisai_Index.Index_BunruiA

                                    .Bln_Print = False
                                    '項目名称
                                    .Str_ItemName = "分類A"

                                    Select Case InxItemStyle

                                        Case NSD_Item_Index2Style.Style_Title
                                            '印字位置
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25.0     '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 22.35        '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone()

                                        Case NSD_Item_Index2Style.Style_Data
                                            '印字位置
                                            .Sng_Print_X = 25.0     '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 23.6         '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone()

                                    End Select

                                    ' Header-sourced like Day1 and the slip numbers, while
                                    ' Bln_Print stays False.
                                    .Int_SourceDataStyle = Style_Header


                                ' Mirrors BunruiA in position, font, print flag and header source.
                                Case NSD_Meisai_Index.Index_BunruiB

                                    .Bln_Print = False
                                    '項目名称
                                    .Str_ItemName = "分類B"

                                    Select Case InxItemStyle

                                        Case NSD_Item_Index2Style.Style_Title
                                            '印字位置
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25.0     '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 22.35        '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone()

                                        Case NSD_Item_Index2Style.Style_Data
                                            '印字位置
                                            .Sng_Print_X = 25.0     '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 23.6         '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone()

                                    End Select

                                    .Int_SourceDataStyle = Style_Header


                                ' Mirrors BunruiA and BunruiB: X 25.0, not printed, header source.
                                Case NSD_Meisai_Index.Index_Tekiyo

                                    .Bln_Print = False
                                    '項目名称
                                    .Str_ItemName = "摘要"

                                    Select Case InxItemStyle

                                        Case NSD_Item_Index2Style.Style_Title
                                            '印字位置
                                            .Str_FixData = ""
                                            .Sng_Print_X = 25.0     '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 22.35        '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone()

                                        Case NSD_Item_Index2Style.Style_Data
                                            '印字位置
                                            .Sng_Print_X = 25.0     '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 23.6         '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone()

                                    End Select

                                    .Int_SourceDataStyle = Style_Header


                            End Select

                            '表示フォントを設定する
                            If .Cls_Font Is Nothing Then
                                ' Every item case above already sets a font for both Style_Title
                                ' and Style_Data, so in this routine the fallback only acts for an
                                ' index with no case of its own. For a style index other than
                                ' those two, neither branch matches and the font stays Nothing.
                                Select Case InxItemStyle
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone()
                                    Case NSD_Item_Index2Style.Style_Data
                                        .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone()
                                End Select
                            End If

                        End With

                    Next
                Next

            Catch ex As Exception

            End Try

        End Sub

        '================================================================================
        '   　機能：
        '       ：構造（フォーム）初期化処理（頁計のレイアウト情報）
        ' 　　戻値：
        ' 　　注意：
        '================================================================================
        Private Sub Init_PageTotal(ByRef ClsRef_Info As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo)

            ' Same pattern as Init_Meisai, applied to the page-total arrays sized by
            ' CYRIBEX_PageTotal_Index.MaxIndex. Only Index_PageTotal gets positions and text.
            ' Cls_SPrint must be set first, because the fonts come from its StdFont.
            Try

                '初期処理
                ReDim ClsRef_Info.PageTotal_EntryItems(CYRIBEX_SeikyuPrint.NSD_PageTotal_Index.MaxIndex, CYRIBEX_SeikyuPrint.NSD_Item_Index2Style.MaxIndex)  '明細項目定義配列をインスタンス化
                ' One usage entry per page-total index. Each is written with Style_TitleAndData
                ' inside the inner loop.
                ReDim ClsRef_Info.Int_PageTotalItemsStyle(CYRIBEX_SeikyuPrint.NSD_PageTotal_Index.MaxIndex)            '明細項目配列をインスタンス化

                Dim InxItem As CYRIBEX_SeikyuPrint.NSD_PageTotal_Index         '項目
                Dim InxItemStyle As CYRIBEX_SeikyuPrint.NSD_Item_Index2Style    '項目内部位置

                ' Visits every page-total index from 0 to NSD_PageTotal_Index.MaxIndex. Only
                ' Index_PageTotal has a case below. Any other index keeps Bln_Print False, with no
                ' name, text or position, and gets its fonts from the fallback.
                For InxItem = 0 To UBound(ClsRef_Info.PageTotal_EntryItems, 1)
                    For InxItemStyle = NSD_Item_Index2Style.Style_Title To UBound(ClsRef_Info.PageTotal_EntryItems, 2)

                        ' The ReDim above has no Preserve, so a repeated call discards the
                        ' previous page-total cells and builds new ones here.
                        ClsRef_Info.PageTotal_EntryItems(InxItem, InxItemStyle) = New CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo()

                        With ClsRef_Info.PageTotal_EntryItems(InxItem, InxItemStyle)

                            ' No Int_SourceDataStyle is assigned anywhere in this routine, unlike
                            ' Init_Meisai. Page-total cells keep the item class's own default for
                            ' it.
                            .Bln_Print = False
                            '表示形式
                            Select Case InxItemStyle
                                ' Same title/data style defaults as in Init_Meisai. No page-total
                                ' cell overrides them.
                                Case NSD_Item_Index2Style.Style_Title
                                    .Int_ItemStyle = CYRIBEX_PrintOutItem_Style.Style_TitleName
                                Case NSD_Item_Index2Style.Style_Data
                                    .Int_ItemStyle = CYRIBEX_PrintOutItem_Style.Style_Data
                            End Select

                            '使用方法
                            ClsRef_Info.Int_PageTotalItemsStyle(InxItem) = CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData

                            Select Case InxItem

                                ' Page total: the title text "頁計(御買上額)" at X 56.0 and the amount
                                ' at X 66.5 share the row Y 61.75, a larger Y than any detail cell
                                ' uses.
                                Case NSD_PageTotal_Index.Index_PageTotal

                                    .Bln_Print = True
                                    '項目名称
                                    .Str_ItemName = "頁計"

                                    Select Case InxItemStyle

                                        Case NSD_Item_Index2Style.Style_Title
                                            '印字位置
                                            .Str_FixData = "頁計(御買上額)"
                                            .Sng_Print_X = 56.0     '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 61.75        '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone()

                                        ' The data settings match the Kin column in Init_Meisai: X
                                        ' 66.5, width 11.0, right alignment and "{0:#,##0}". A
                                        ' page total of 250000 therefore prints as 250,000 in that
                                        ' column.
                                        Case NSD_Item_Index2Style.Style_Data
                                            '印字位置
                                            .Sng_Print_X = 66.5     '開始X位置（ミリ）(罫線単位)
                                            .Sng_Print_Y = 61.75         '開始Y位置（ミリ）(罫線単位)
                                            '表示フォント
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone()
                                            '内部加工方法
                                            .Str_ChangeFormat = "{0:#,##0}"         '書式
                                            .Int_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11.0
                                            .Int_Print_Width_Align = CYRIBEX_HorizontalAlignment.Right

                                    End Select

                            End Select

                            '表示フォントを設定する
                            If .Cls_Font Is Nothing Then
                                ' Here the fallback does act: any page-total index other than
                                ' Index_PageTotal reaches this point without a font. It gets
                                ' MS_GOSIKKU_10 for its title cell and MS_MINTYOU_10 for its data
                                ' cell, the same pair Index_PageTotal sets explicitly.
                                Select Case InxItemStyle
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone()
                                    Case NSD_Item_Index2Style.Style_Data
                                        .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone()
                                End Select
                            End If

                        End With

                    Next
                Next

            Catch ex As Exception

            End Try

        End Sub

    End Class

    Partial Public Class NSDSeikyu_TypeE
        Implements IDisposable

        '================================================================================
        '   クラス内変数宣言
        '================================================================================

        '================================================================================
        '   クラス定数宣言
        '================================================================================
    End Class

End Class
