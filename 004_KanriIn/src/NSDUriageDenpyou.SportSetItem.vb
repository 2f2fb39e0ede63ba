' Builds the print setup for one sales slip layout and then loads slip data into it. Set_Item
' takes an item number from 0 to 41. It fills one print-item definition with its position, sizing
' rule, row layout and sample text, and some values depend on the slip style number held in
' Cls_Item. SetReadDataToPrintData walks layout items 0 to 41 in order and skips items whose print
' flag is off. For each remaining item it builds an NSDOneItemPrintInfo, gets the text from
' GetDataValue and passes the result to the outer slip object's SetPrintData. Both methods read
' the shared Cls_Item, and the second also uses Cls_UriageDenpyou. SetReadDataToPrintData indexes
' EntryItems up to 41, so the layout must already hold at least 42 items.
Option Strict Off
Option Explicit On

Imports System.ICloneable
Imports NSD_Const.NSD_CommonConst
Imports NSDClass
Imports NSDClass.NSD_Print_Horizontal_Setting_Style
Imports NSDClass.NSD_PrintOutItem_Style
Imports NSDClass.NSD_HorizontalAlignment
Imports NSDClass.NSD_VerticalAlignment
Imports NSDPrinterPrintInfo

Imports NSD_Msg.MsgDsp

Imports NSDSQL
Imports NSDSQL.MySQL
Imports System.Data.OleDb


Partial Public Class NSDUriageDenpyou
    Implements System.ICloneable

    Partial Public Class NSDUriage_Sport
        Implements System.IDisposable

        ''' <summary>
        ''' Holds the slip-wide settings read here: the slip style number that picks between layout
        ''' variants, the configured maximum number of detail rows, the NSDJoin string helper, and
        ''' the strikethrough line style copied into each item's print info.
        ''' </summary>
        Private Cls_Item As NSDUriageDenpyou.NSDUriageItemInfo
        ''' <summary>
        ''' The outer slip object. It supplies the exclusive style number and the calculation info,
        ''' and it receives every finished item through SetPrintData.
        ''' </summary>
        Private Cls_UriageDenpyou As NSDUriageDenpyou

#Region "帳票データ設定処理"

        ''' <summary>
        ''' 印刷する情報を設定する
        ''' </summary>
        Public Function Set_Item(ByVal IntVal_Index As Integer, ByRef ClsRef_Item As NSDPrinterPrintInfo.NSDPPI_ItemInfo) As Boolean
            ' Fills ClsRef_Item with the position, width and sample data of print item
            ' IntVal_Index (0 to 41). The return value starts as True and is False for an
            ' unknown index. Even then the item is still filled with the defaults declared below.
            ' An exception inside the Try also makes it False.
            Set_Item = True

            ' These defaults apply to every item that does not override them: printed, a data
            ' item, position 0,0, sized by width, left aligned, one top-aligned row, no offsets
            ' and no date conversion. An unknown index still goes out with exactly these values.
            Dim Bln_Print As Boolean = True
            Dim StrVal_ItemName As String = Nothing
            Dim IntVal_ItemStyle As NSD_PrintOutItem_Style = NSD_PrintOutItem_Style.Style_Data
            Dim Sng_Print_X As Single = 0
            Dim Sng_Print_Y As Single = 0
            Dim Int_HorizontalSettingStyle As NSD_Print_Horizontal_Setting_Style = NSD_Print_Horizontal_Setting_Style.Style_Width
            Dim Sng_Print_Width_Count As Single = 0
            Dim Int_Print_Width_Align As NSD_HorizontalAlignment = NSD_HorizontalAlignment.Left
            Dim Int_Print_FixCount As Integer = 0
            Dim Int_Print_FixCount_Align As NSD_HorizontalAlignment = NSD_HorizontalAlignment.Left
            Dim Int_HorizontalMaxCount As Integer = 0
            Dim Sng_Print_Width_Space As Single = 0
            ' A single row is the default. Multi-line items (customer, business partner, blank
            ' column, detail remarks, delivery notes, own slip number) raise it to match the
            ' number of sample lines they build.
            Dim Sng_Print_Row_Count As Single = 1
            Dim Int_Print_Row_Align As NSD_VerticalAlignment = NSD_VerticalAlignment.Top
            Dim Int_VerticalMaxCount As Integer = 0
            Dim Sng_Print_Hosei_X As Single = 0
            Dim Sng_Print_Hosei_Y As Single = 0
            Dim ClsVal_Font As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing

            ' One data slot by default. Only detail items (10 to 27) raise this to the detail row
            ' count, and it later sets the size of the three per-slot arrays.
            Dim IntVal_MaxPrintDataCount As Integer = 1
            Dim StrVal_SampleData As String = Nothing

            Dim IntVal_SamepleDataStyle As NSD_PrintOutItem_SampleDataStyle = NSD_PrintOutItem_SampleDataStyle.Style_Normal

            Dim Sng_Print_AddX As Single = 0
            Dim Sng_Print_AddY As Single = 0
            Dim StrVal_Add_BeforeString As String = Nothing
            Dim StrVal_Add_AfterString As String = Nothing

            ' Date conversion is off unless an item sets it. Only items 7 and 41 turn it on, and
            ' both use the yyyy/MM/dd format.
            Dim Bln_DayChange As Boolean = False

            ' Declared as Object but written into a string property further down, which Option
            ' Strict Off allows. Items without date conversion pass Nothing.
            Dim ObjVal_DayChangeFormat As Object = Nothing

            Try
                ' The configured row count is kept only for style numbers other than 0 and 1. Both
                ' known styles force 8, so with a configured maximum of 10, style 1 still prepares
                ' 8 detail slots per detail item.
                Dim IntVal_MaxMeisaiCount As Integer = Cls_Item.IntCls_MaxMeisaiCount

                Select Case Cls_Item.IntCls_DenpyouStyleNo
                    Case 0
                        IntVal_MaxMeisaiCount = 8
                    Case 1
                        IntVal_MaxMeisaiCount = 8
                End Select

                ' Items 0, 9, 28 and 39 mark the header, detail, footer and other sections. Each
                ' has only a name, the Style_Name kind and printing off, and keeps position 0,0
                ' and one slot.
                Select Case IntVal_Index
                    Case 0  'ヘッダー情報
                        Bln_Print = False
                        IntVal_ItemStyle = NSD_PrintOutItem_Style.Style_Name
                        StrVal_ItemName = "ヘッダー情報"
                    Case 1  '得意先№
                        ' The position and sample are filled in, but printing is off by default,
                        ' so this item only prints if the layout's flag is turned on elsewhere.
                        Bln_Print = False
                        StrVal_ItemName = "得意先№"

                        Sng_Print_X = 45
                        Sng_Print_Y = 2
                        StrVal_SampleData = "99999"
                        Sng_Print_Width_Count = 10
                    Case 2  'お得意先
                        StrVal_ItemName = "お得意先"

                        Sng_Print_X = 11
                        Sng_Print_Y = 1
                        ' Six comma-separated sample entries are joined with line breaks, which
                        ' matches the row count of 6 set below. The rows are centered vertically
                        ' in the block.
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* -------- 得意先(1) -------- *," & _
                                                                            "* -------- 得意先(2) -------- *," & _
                                                                            "* -------- 得意先(3) -------- *," & _
                                                                            "* -------- 得意先(4) -------- *," & _
                                                                            "* -------- 得意先(5) -------- *," & _
                                                                            "* -------- 得意先(6) -------- *", vbCrLf)
                        Sng_Print_Row_Count = 6
                        Int_Print_Row_Align = NSD_VerticalAlignment.Center

                        Sng_Print_Width_Count = 31
                    Case 3  'a欄のタイトル
                        StrVal_ItemName = "a欄のタイトル"

                        Sng_Print_X = 44
                        Sng_Print_Y = 4
                        StrVal_SampleData = "a欄タイトル"
                        Sng_Print_Width_Count = 11
                    Case 4  'a欄の内容
                        StrVal_ItemName = "a欄の内容"

                        Sng_Print_X = 44
                        ' Coordinates are Single, so half steps such as 5.5 are valid. Items 4, 5,
                        ' 7 and 8 all sit on the 5.5 line and are separated only by X (44, 77, 56,
                        ' 66.5).
                        Sng_Print_Y = 5.5
                        StrVal_SampleData = "* a欄内容 *"
                        Sng_Print_Width_Count = 11
                    Case 5  '取引先コード
                        StrVal_ItemName = "取引先コード"

                        Sng_Print_X = 77
                        Sng_Print_Y = 5.5
                        StrVal_SampleData = "9999999999"
                        Sng_Print_Width_Count = 10
                    Case 6  '取引先
                        StrVal_ItemName = "取引先"

                        Sng_Print_X = 90
                        Sng_Print_Y = 1
                        ' Same six-line pattern as the customer block, but narrower (26 against
                        ' 31) and placed at X 90.
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* ------ 取引先(1) ----- *," & _
                                                                            "* ------ 取引先(2) ----- *," & _
                                                                            "* ------ 取引先(3) ----- *," & _
                                                                            "* ------ 取引先(4) ----- *," & _
                                                                            "* ------ 取引先(5) ----- *," & _
                                                                            "* ------ 取引先(6) ----- *", vbCrLf)
                        Sng_Print_Row_Count = 6
                        Int_Print_Row_Align = NSD_VerticalAlignment.Center

                        Sng_Print_Width_Count = 26
                    Case 7  '年月日
                        StrVal_ItemName = "年月日"

                        Sng_Print_X = 56
                        Sng_Print_Y = 5.5
                        StrVal_SampleData = "9999/99/99"
                        Sng_Print_Width_Count = 10
                        ' The sample 9999/99/99 is ten characters, the same length as the
                        ' yyyy/MM/dd format, which fits the width count of 10.
                        Bln_DayChange = True
                        ObjVal_DayChangeFormat = "yyyy/MM/dd"
                    Case 8  '伝票番号
                        StrVal_ItemName = "伝票番号"

                        Sng_Print_X = 66.5
                        Sng_Print_Y = 5.5
                        StrVal_SampleData = "9999999999"
                        Sng_Print_Width_Count = 10
                    Case 9  '明細情報
                        Bln_Print = False
                        IntVal_ItemStyle = NSD_PrintOutItem_Style.Style_Name
                        StrVal_ItemName = "明細情報"
                    Case 10 '商品№
                        StrVal_ItemName = "商品№"

                        ' Position and sample depend on the slip style. A style number other than
                        ' 0 or 1 matches neither case, leaving this item at X 0, Y 0 with no
                        ' sample, while it still gets the detail slot count and Y addition below.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 11
                                Sng_Print_Y = 9
                                StrVal_SampleData = "99999"
                                Sng_Print_Width_Count = 9
                            Case 1
                                Sng_Print_X = 11
                                Sng_Print_Y = 9
                                StrVal_SampleData = "99999"
                                Sng_Print_Width_Count = 9
                        End Select

                        ' Every detail item (10 to 27) sets the same slot count and an AddY of 2,
                        ' so all detail columns stay in step row for row. Each detail occupies a
                        ' pair of lines at Y 9 and Y 10.
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        Sng_Print_AddY = 2
                    Case 11 '品名
                        StrVal_ItemName = "品名"

                        ' Style 0 gives the product name 40 columns because it has one size column
                        ' at X 61. Style 1 halves it to 20 to make room for four size/quantity
                        ' pairs at X 40, 47, 54 and 61, each 7 wide.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 21
                                Sng_Print_Y = 9
                                StrVal_SampleData = "* --------------- 品名 --------------- *"
                                Sng_Print_Width_Count = 40
                            Case 1
                                Sng_Print_X = 20
                                Sng_Print_Y = 9
                                StrVal_SampleData = "* ----- 品名 ----- *"
                                Sng_Print_Width_Count = 20
                        End Select

                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        Sng_Print_AddY = 2
                    Case 12 '品番
                        StrVal_ItemName = "品番"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 11
                                Sng_Print_Y = 10
                                ' Product number uses the second detail line (Y 10) and is 50 or
                                ' 30 wide. In style 1 it ends at X 41, so it overlaps the first
                                ' quantity column at X 40 by one column.
                                StrVal_SampleData = "* -------------------- 品番 -------------------- *"
                                Sng_Print_Width_Count = 50
                            Case 1
                                Sng_Print_X = 11
                                Sng_Print_Y = 10
                                StrVal_SampleData = "* ---------- 品番 ---------- *"
                                Sng_Print_Width_Count = 30
                        End Select

                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        Sng_Print_AddY = 2
                    Case 13 'サイズ
                        ' The name is set inside each style case here, so a style number other
                        ' than 0 or 1 leaves this item's name as Nothing.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                StrVal_ItemName = "サイズ"
                                Sng_Print_X = 61
                                Sng_Print_Y = 9
                                StrVal_SampleData = "*SIZE *"
                                Sng_Print_Width_Count = 7
                            Case 1
                                StrVal_ItemName = "サイズ①"
                                Sng_Print_X = 40
                                Sng_Print_Y = 9
                                StrVal_SampleData = "*SIZE1*"
                                Sng_Print_Width_Count = 7
                        End Select

                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        Sng_Print_AddY = 2
                    Case 14 '規格
                        StrVal_ItemName = "規格"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 61
                                Sng_Print_Y = 10
                                StrVal_SampleData = "*規格 *"
                                Sng_Print_Width_Count = 7
                            Case 1
                                ' Style 1 hides the spec column because its spot at X 61, Y 10 is
                                ' taken by quantity 4 in that style. The slot count and AddY are
                                ' still set, so the hidden item keeps its array sizes.
                                IntVal_ItemStyle = NSD_PrintOutItem_Style.Style_NotVisible
                        End Select

                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        Sng_Print_AddY = 2
                    Case 15 '数量①
                        ' In style 0 the quantity columns 1 to 4 are all hidden. This one also
                        ' gets its name only in the style 1 case, so under style 0 it is hidden
                        ' and has no name.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                IntVal_ItemStyle = NSD_PrintOutItem_Style.Style_NotVisible
                            Case 1
                                StrVal_ItemName = "数量①"
                                Sng_Print_X = 40
                                Sng_Print_Y = 10
                                StrVal_SampleData = "9999999"
                                Int_Print_FixCount = 7
                        End Select

                        ' Quantity and amount items are sized by a fixed character count rather
                        ' than a width. They are right aligned with a spacing of 1 and leave
                        ' Sng_Print_Width_Count at 0. For quantity 1, seven fixed characters match
                        ' the 7-column stride between the quantity columns at X 40, 47, 54 and 61.
                        Int_HorizontalSettingStyle = Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        Sng_Print_AddY = 2
                    Case 16 'サイズ②
                        StrVal_ItemName = "サイズ②"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                IntVal_ItemStyle = NSD_PrintOutItem_Style.Style_NotVisible
                            Case 1
                                ' Size 2 follows size 1 at X 47, one 7-wide step over, on the
                                ' upper detail line. Its quantity sits directly below it at Y 10.
                                Sng_Print_X = 47
                                Sng_Print_Y = 9
                                StrVal_SampleData = "*SIZE2*"
                                Sng_Print_Width_Count = 7
                        End Select

                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        Sng_Print_AddY = 2
                    Case 17 '数量②
                        StrVal_ItemName = "数量②"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                IntVal_ItemStyle = NSD_PrintOutItem_Style.Style_NotVisible
                            Case 1
                                Sng_Print_X = 47
                                Sng_Print_Y = 10
                                StrVal_SampleData = "9999999"
                                Int_Print_FixCount = 7
                        End Select

                        Int_HorizontalSettingStyle = Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        Sng_Print_AddY = 2
                    Case 18 'サイズ③
                        StrVal_ItemName = "サイズ③"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                IntVal_ItemStyle = NSD_PrintOutItem_Style.Style_NotVisible
                            Case 1
                                ' Size 3 is the third 7-wide column at X 54. Size 4 then lands on
                                ' X 61, the same X used by style 0's single size column.
                                Sng_Print_X = 54
                                Sng_Print_Y = 9
                                StrVal_SampleData = "*SIZE3*"
                                Sng_Print_Width_Count = 7
                        End Select

                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        Sng_Print_AddY = 2
                    Case 19 '数量③
                        StrVal_ItemName = "数量③"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                IntVal_ItemStyle = NSD_PrintOutItem_Style.Style_NotVisible
                            Case 1
                                Sng_Print_X = 54
                                Sng_Print_Y = 10
                                StrVal_SampleData = "9999999"
                                Int_Print_FixCount = 7
                        End Select

                        Int_HorizontalSettingStyle = Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        Sng_Print_AddY = 2
                    Case 20 'サイズ④
                        StrVal_ItemName = "サイズ④"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                IntVal_ItemStyle = NSD_PrintOutItem_Style.Style_NotVisible
                            Case 1
                                Sng_Print_X = 61
                                Sng_Print_Y = 9
                                StrVal_SampleData = "*SIZE4*"
                                Sng_Print_Width_Count = 7
                        End Select

                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        Sng_Print_AddY = 2
                    Case 21 '数量④
                        StrVal_ItemName = "数量④"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                IntVal_ItemStyle = NSD_PrintOutItem_Style.Style_NotVisible
                            Case 1
                                Sng_Print_X = 61
                                Sng_Print_Y = 10
                                StrVal_SampleData = "9999999"
                                Int_Print_FixCount = 7
                        End Select

                        Int_HorizontalSettingStyle = Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        Sng_Print_AddY = 2
                    ' Style 0 renames this item to 数量 because there it is the only visible
                    ' quantity column. Style 1 keeps 数量計 next to its four numbered quantities.
                    ' Position and width are the same in both styles.
                    Case 22 '数量計
                        StrVal_ItemName = "数量計"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                StrVal_ItemName = "数量"
                                Sng_Print_X = 68
                                Sng_Print_Y = 10
                                StrVal_SampleData = "999999"
                                Int_Print_FixCount = 6
                            Case 1
                                Sng_Print_X = 68
                                Sng_Print_Y = 10
                                StrVal_SampleData = "999999"
                                Int_Print_FixCount = 6
                        End Select

                        Int_HorizontalSettingStyle = Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        Sng_Print_AddY = 2
                    Case 23 '単位
                        StrVal_ItemName = "単位"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 74
                                Sng_Print_Y = 10
                                StrVal_SampleData = "*-*"
                                Sng_Print_Width_Count = 3
                            Case 1
                                Sng_Print_X = 74
                                Sng_Print_Y = 10
                                StrVal_SampleData = "*-*"
                                Sng_Print_Width_Count = 3
                        End Select
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        Sng_Print_AddY = 2
                    ' The blank column takes two sample lines centered in a 3-wide cell at X 77.
                    ' Both style cases are identical.
                    Case 24 '空欄
                        StrVal_ItemName = "空欄"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 77
                                Sng_Print_Y = 9
                                StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*1*," & _
                                                                                    "*2*", vbCrLf)
                                Sng_Print_Row_Count = 2
                                Int_Print_Row_Align = NSD_VerticalAlignment.Center
                                Sng_Print_Width_Count = 3
                            Case 1
                                Sng_Print_X = 77
                                Sng_Print_Y = 9
                                StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*1*," & _
                                                                                    "*2*", vbCrLf)
                                Sng_Print_Row_Count = 2
                                Int_Print_Row_Align = NSD_VerticalAlignment.Center
                                Sng_Print_Width_Count = 3
                        End Select
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        Sng_Print_AddY = 2
                    ' Unit price and amount use the same fixed-count, right-aligned sizing as the
                    ' quantities, with 7 and 9 digits. Their X positions (80 and 87) leave one
                    ' column of space after the preceding field.
                    Case 25 '納入単価
                        StrVal_ItemName = "納入単価"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 80
                                Sng_Print_Y = 10
                                StrVal_SampleData = "9999999"
                                Int_Print_FixCount = 7
                            Case 1
                                Sng_Print_X = 80
                                Sng_Print_Y = 10
                                StrVal_SampleData = "9999999"
                                Int_Print_FixCount = 7
                        End Select

                        Int_HorizontalSettingStyle = Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        Sng_Print_AddY = 2
                    Case 26 '金額
                        StrVal_ItemName = "金額"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 87
                                Sng_Print_Y = 10
                                StrVal_SampleData = "999999999"
                                Int_Print_FixCount = 9
                            Case 1
                                Sng_Print_X = 87
                                Sng_Print_Y = 10
                                StrVal_SampleData = "999999999"
                                Int_Print_FixCount = 9
                        End Select

                        Int_HorizontalSettingStyle = Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        Sng_Print_AddY = 2
                    Case 27 '明細備考
                        StrVal_ItemName = "明細備考"

                        ' Detail remarks start on the upper line (Y 9) with two centered rows, so
                        ' each detail's remark covers both of its lines.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 96
                                Sng_Print_Y = 9
                                StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* - 明細備考(1) -*," & _
                                                                                    "* - 明細備考(2) -*", vbCrLf)
                                Sng_Print_Row_Count = 2
                                Int_Print_Row_Align = NSD_VerticalAlignment.Center
                                Sng_Print_Width_Count = 18
                            Case 1
                                Sng_Print_X = 96
                                Sng_Print_Y = 9
                                StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* - 明細備考(1) -*," & _
                                                                                    "* - 明細備考(2) -*", vbCrLf)
                                Sng_Print_Row_Count = 2
                                Int_Print_Row_Align = NSD_VerticalAlignment.Center
                                Sng_Print_Width_Count = 18
                        End Select

                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        Sng_Print_AddY = 2
                    Case 28 'フッター情報
                        Bln_Print = False
                        IntVal_ItemStyle = NSD_PrintOutItem_Style.Style_Name
                        StrVal_ItemName = "フッター情報"
                    Case 29 '送り先・備考
                        ' Footer items begin at Y 25. They set no slot count or AddY, so each
                        ' keeps a single data slot.
                        StrVal_ItemName = "送り先・備考"

                        Sng_Print_X = 11
                        Sng_Print_Y = 25
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* --- 送り先・備考(1) --- *," & _
                                                                            "* --- 送り先・備考(2) --- *," & _
                                                                            "* --- 送り先・備考(3) --- *," & _
                                                                            "* --- 送り先・備考(4) --- *", vbCrLf)
                        Sng_Print_Row_Count = 4
                        Int_Print_Row_Align = NSD_VerticalAlignment.Center

                        Sng_Print_Width_Count = 27
                    Case 30 '運送方法
                        StrVal_ItemName = "運送方法"

                        Sng_Print_X = 62
                        ' Footer fields come in two rows at Y 25.8 and Y 27.8, two apart: shipping
                        ' method over column d, miscellaneous charges over piece count, freight
                        ' over freight class.
                        Sng_Print_Y = 25.8
                        StrVal_SampleData = "* -運送方法-*"
                        Sng_Print_Width_Count = 13
                    Case 31 'd欄
                        StrVal_ItemName = "d欄"

                        Sng_Print_X = 62
                        Sng_Print_Y = 27.8
                        StrVal_SampleData = "* -- d欄 ---*"
                        Sng_Print_Width_Count = 13
                    Case 32 '諸掛
                        StrVal_ItemName = "諸掛"

                        Sng_Print_X = 74
                        Sng_Print_Y = 25.8
                        StrVal_SampleData = "999999"
                        ' Footer amounts use fixed digit counts growing left to right: 6
                        ' (charges), 7 (freight), 9 (goods total), 8 (tax), 10 (grand total). All
                        ' are right aligned with a spacing of 1.
                        Int_HorizontalSettingStyle = Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 6
                        Sng_Print_Width_Space = 1
                    Case 33 '個数
                        StrVal_ItemName = "個数"

                        Sng_Print_X = 74
                        Sng_Print_Y = 27.8
                        StrVal_SampleData = "999999"

                        Int_HorizontalSettingStyle = Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 6
                        Sng_Print_Width_Space = 1
                    Case 34 '運賃
                        StrVal_ItemName = "運賃"

                        Sng_Print_X = 80
                        Sng_Print_Y = 25.8
                        StrVal_SampleData = "9999999"

                        Int_HorizontalSettingStyle = Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 7
                        Sng_Print_Width_Space = 1
                    Case 35 '運賃区分
                        StrVal_ItemName = "運賃区分"

                        Sng_Print_X = 80
                        Sng_Print_Y = 27.8
                        StrVal_SampleData = "*-----*"
                        Sng_Print_Width_Count = 7
                    Case 36 '品代合計
                        StrVal_ItemName = "品代合計"

                        Sng_Print_X = 87
                        Sng_Print_Y = 25.8
                        StrVal_SampleData = "999999999"

                        Int_HorizontalSettingStyle = Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 9
                        Sng_Print_Width_Space = 1
                    Case 37 '消費税等
                        StrVal_ItemName = "消費税等"

                        Sng_Print_X = 96
                        Sng_Print_Y = 25.8
                        StrVal_SampleData = "99999999"
                        Int_HorizontalSettingStyle = Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 8
                        Sng_Print_Width_Space = 1
                    Case 38  '総合計
                        StrVal_ItemName = "総合計"

                        Sng_Print_X = 104
                        Sng_Print_Y = 25.8
                        StrVal_SampleData = "9999999999"
                        Int_HorizontalSettingStyle = Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 10
                        Sng_Print_Width_Space = 1
                    Case 39  'その他情報
                        Bln_Print = False
                        IntVal_ItemStyle = NSD_PrintOutItem_Style.Style_Name
                        StrVal_ItemName = "その他情報"
                    Case 40 '自社伝票№
                        ' Printing is off by default. The two sample lines are bottom aligned, so
                        ' the value sits on the lower of its two rows.
                        Bln_Print = False

                        StrVal_ItemName = "自社伝票№"

                        Sng_Print_X = 5
                        Sng_Print_Y = 1
                        StrVal_SampleData = "0000" & vbCrLf & "0001"
                        Sng_Print_Row_Count = 2
                        Int_Print_Row_Align = NSD_VerticalAlignment.Bottom

                        Sng_Print_Width_Count = 5
                    Case 41 '請求日
                        Bln_Print = False

                        StrVal_ItemName = "請求日"

                        Sng_Print_X = 76
                        Sng_Print_Y = 2
                        StrVal_SampleData = "9999/99/99"
                        Sng_Print_Width_Count = 10

                        ' The billing date converts with the same yyyy/MM/dd format as the slip
                        ' date but is not printed by default.
                        Bln_DayChange = True
                        ObjVal_DayChangeFormat = "yyyy/MM/dd"
                    ' Only the return value changes here. The code below still runs and fills the
                    ' item with the default values, an empty name and one data slot.
                    Case Else
                        Set_Item = False
                End Select

                ' Because ClsRef_Item is ByRef, a new instance made here replaces the caller's
                ' Nothing. An existing instance is overwritten field by field.
                If ClsRef_Item Is Nothing Then
                    ClsRef_Item = New NSDPrinterPrintInfo.NSDPPI_ItemInfo()
                End If

                With ClsRef_Item
                    .Str_ItemName = StrVal_ItemName
                    .Int_ItemStyle = IntVal_ItemStyle
                    .Bln_Print = Bln_Print
                    .Sng_Print_X = Sng_Print_X
                    .Sng_Print_Y = Sng_Print_Y
                    .Sng_Print_Hosei_X = Sng_Print_Hosei_X
                    .Sng_Print_Hosei_Y = Sng_Print_Hosei_Y
                    .Int_HorizontalSettingStyle = Int_HorizontalSettingStyle
                    .Sng_Print_Width_Count = Sng_Print_Width_Count
                    .Int_Print_Width_Align = Int_Print_Width_Align
                    .Int_Print_FixCount = Int_Print_FixCount
                    .Int_Print_FixCount_Align = Int_Print_FixCount_Align
                    .Sng_Print_Width_Space = Sng_Print_Width_Space
                    .Int_HorizontalMaxCount = Int_HorizontalMaxCount
                    .Sng_Print_Row_Count = Sng_Print_Row_Count
                    .Int_Print_Row_Align = Int_Print_Row_Align
                    .Int_VerticalMaxCount = Int_VerticalMaxCount
                    .Sng_Print_AddX = Sng_Print_AddX
                    .Sng_Print_AddY = Sng_Print_AddY
                    .Str_Add_BeforeString = StrVal_Add_BeforeString
                    .Str_Add_AfterString = StrVal_Add_AfterString
                    .Bln_DayChange = Bln_DayChange
                    .Str_DayChangeFormat = ObjVal_DayChangeFormat

                    ' A font, when one is given, is cloned so the item doesn't share that object.
                    ' Without one, the item's font is cleared.
                    If ClsVal_Font Is Nothing Then
                        .Cls_Font = Nothing
                    Else
                        .Cls_Font = CType(ClsVal_Font.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                    End If

                    .Int_MaxPrintDataCount = IntVal_MaxPrintDataCount

                    ' ReDim takes an upper bound and drops any earlier contents. A count of 8
                    ' gives indexes 0 to 7, and the default count of 1 gives a single element 0.
                    ReDim .Str_PrintData(IntVal_MaxPrintDataCount - 1)
                    ReDim .Int_StrikethroughLineStyle(IntVal_MaxPrintDataCount - 1)
                    ReDim .Bln_StrikethroughLine(IntVal_MaxPrintDataCount - 1)

                    .Str_SampleData = StrVal_SampleData
                    .Int_SampleDataStyle = IntVal_SamepleDataStyle
                End With
            Catch ex As Exception
                ' Because the exception can come after some fields were written, a False result
                ' may leave the item partly filled.
                Set_Item = False
            End Try
        End Function

        ''' <summary>
        ''' 印刷データを設定する
        ''' </summary>
        ''' <param name="ClsVal_HeaderData">設定する得意先伝票情報</param>
        ''' <param name="ClsVal_MeisaiData">設定する明細情報</param>
        ''' <param name="ClsRef_PPI">出力するデータの入った情報格納クラス</param>
        Public Sub SetReadDataToPrintData(ByVal ClsVal_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info,
                                          ByVal ClsVal_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_Sports_Info,
                                   ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo,
                                   Optional ByVal BlnVal_SampleDataSet As Boolean = False,
                                   Optional ByVal BlnVal_Preview As Boolean = False,
                                   Optional IntVal_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE = NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)

            ' Declared outside the Try so that Finally can dispose its print info on every exit
            ' path.
            Dim ClsObj_METHOD_VALUE_INFO As NSD_DATA_VALUE_INFO = Nothing

            Try
                Dim StrVal_PrintData As String

                Dim IntVal_MeisaiCount As Integer = 0    '印刷する明細数

                '初期設定
                'メモリーリーク対応で、メソッド中で初期化しているメンバー変数を構造体に変更
                ClsObj_METHOD_VALUE_INFO = New NSD_DATA_VALUE_INFO

                ' The holder carries every input and working value that GetDataValue reads or
                ' changes, such as the data, the layout, the current item index and the exit and
                ' no-set flags. The loop and GetDataValue share state only through it.
                With ClsObj_METHOD_VALUE_INFO
                    .Cls_HeaderData = ClsVal_HeaderData
                    .Cls_MeisaiData = ClsVal_MeisaiData
                    .Cls_PPI = ClsRef_PPI

                    .Bln_SampleDataSet = BlnVal_SampleDataSet
                    .Bln_Preview = BlnVal_Preview
                    .Int_CustomerNameStyle = IntVal_CustomerNameStyle

                    ' The sports header kind and the layout number select the style index that
                    ' GetDataValue receives through the holder.
                    .Int_MyIndex = Cls_UriageDenpyou.GetExclusiveDenpyouStyleNo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports, .Cls_PPI.Int_LayoutNo)

                    ' The calculation info is looked up by the header's customer link number, so
                    ' the header data must be set before this line.
                    .Cls_CalcInfo = Cls_UriageDenpyou.GetCalcInfo(.Cls_HeaderData.Str_CustomerLinkNo, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports)
                    .OneDate = New NSDDate()
                End With

                ' 各項目の内容を印刷情報から表示
                With ClsObj_METHOD_VALUE_INFO
                    ' The loop starts from the index the new holder carries and stops after 41,
                    ' the same item range that Set_Item defines.
                    Do Until .Int_ItemIndex > 41
                        '印刷しない印刷項目の場合は次の項目にスキップ
                        If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_Print = False Then
                            ' When this is not the sample program, the business partner name item
                            ' is printed even if its flag is off. The flag is switched on in the
                            ' layout item itself, so it stays on in ClsRef_PPI after this call.
                            If Not Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram AndAlso .Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName Then
                                '運用でデータ表示用とデータ印刷用とで印刷物を分ける対応
                                '商品管理を使用していないため、取引先名は空欄になる対応
                                '商品管理が入っている場合、取引先名を印刷項目にする
                                .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_Print = True
                            Else
                                ' The index must move forward before Continue. Otherwise a skipped
                                ' item would be tested again forever.
                                .Int_ItemIndex = .Int_ItemIndex + 1

                                Continue Do
                            End If
                        End If

                        '品目格納用メモリーの初期化
                        If .Cls_PrintInfo Is Nothing Then
                            ' A new print info is made only when none is present, sized to the
                            ' item's slot count. Because each pass disposes and clears it at the
                            ' end, every item normally gets its own instance.
                            .Cls_PrintInfo = New NSDOneItemPrintInfo(.Cls_PPI.EntryItems(.Int_ItemIndex).Int_MaxPrintDataCount)
                        End If

                        .Cls_PrintInfo.BlnCls_SampleDataSet = .Bln_SampleDataSet '印刷するデータをサンプル値にするかどうか？

                        '打ち消し線設定がある項目の場合は0に初期化する
                        If .Cls_PrintInfo.IntCls_StrikethroughLineStyle IsNot Nothing Then
                            ' Before each item is filled, every slot's strikethrough is reset to
                            ' off and given the slip's strikethrough line style. GetDataValue can
                            ' then turn it on for individual slots.
                            For tmpMeisaiIndex As Integer = 0 To .Cls_PrintInfo.IntCls_StrikethroughLineStyle.Length - 1
                                .Cls_PrintInfo.BlnCls_StrikethroughLine(tmpMeisaiIndex) = False
                                .Cls_PrintInfo.IntCls_StrikethroughLineStyle(tmpMeisaiIndex) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Int_LineStyle
                            Next
                        End If

                        ' 各項目の内容から出力するデータを設定する
                        StrVal_PrintData = GetDataValue(ClsObj_METHOD_VALUE_INFO)

                        ' GetDataValue can set Bln_NotDataSet when it has filled the slots itself.
                        ' Otherwise its return value goes into slot 0 only, which is the case for
                        ' the single-slot header and footer items.
                        If .Bln_NotDataSet = False Then
                            .Cls_PrintInfo.StrCls_Data(0) = StrVal_PrintData
                        End If

                        ' An exit request stops the whole item loop before the current item
                        ' reaches SetPrintData. The Finally block still disposes its print info.
                        If .Bln_Exit = True Then
                            Exit Sub ' 終了
                        End If

                        ' The layout item, its filled data and the shared Cls_Item are handed to
                        ' the outer slip object, which applies the data to the item.
                        Cls_UriageDenpyou.SetPrintData(.Cls_PPI.EntryItems(.Int_ItemIndex), .Cls_PrintInfo, Cls_Item)
                        .Int_ItemIndex += 1

                        ' Releasing the info after each item lets the next pass create one sized
                        ' to the next item's slot count.
                        If .Cls_PrintInfo IsNot Nothing Then
                            .Cls_PrintInfo.Dispose()
                            .Cls_PrintInfo = Nothing
                        End If
                    Loop
                End With
            Catch ex As Exception
                ' Any exception ends the method and is passed on. Items already passed to SetPrintData
                ' stay set, and later ones are not set.
                Throw
            Finally
                ' Disposes any current info and drops the holder on every path, including the early exit.
                If Not IsNothing(ClsObj_METHOD_VALUE_INFO) AndAlso ClsObj_METHOD_VALUE_INFO.Cls_PrintInfo IsNot Nothing Then
                    ClsObj_METHOD_VALUE_INFO.Cls_PrintInfo.Dispose()
                    ClsObj_METHOD_VALUE_INFO.Cls_PrintInfo = Nothing
                End If
                ClsObj_METHOD_VALUE_INFO = Nothing
            End Try
        End Sub


#End Region

    End Class

End Class
