' Defines the layout of a printed slip as 53 entries, indices 0 to 52, and then fills those
' entries with values from one header record and its detail records. Set_Item builds one layout
' entry per index with its position, width, row count, sample text and number of data slots.
' SetReadDataToPrintData walks the same indices over the caller's layout object and skips entries
' whose print flag is off. For each remaining entry it asks GetDataValue for the value through a
' shared CYRIBEX_DATA_VALUE_INFO holder and passes the entry and a per-entry print buffer to
' SetPrintData. Both methods read Cls_Item from the enclosing class. The fill also reads
' EntryItems(29) and each entry's print flag and slot count, so the layout entries must already be
' built.
Option Explicit On

Partial Public Class NSDUriageDenpyou
    Partial Public Class NSDUriage_Hyakaten02
        Implements System.IDisposable


        ''' <summary>
        ''' Builds the layout entry for one field, where IntVal_Index runs from 0 to 52. It returns
        ''' False for an index outside that range, and ClsRef_Item is still filled then, with the
        ''' default values declared below. It also returns False when building the entry fails.
        ''' The index numbers here must match the loop limit and
        ''' EntryItems(29) in SetReadDataToPrintData.
        ''' </summary>
        Public Function Set_Item(ByVal IntVal_Index As Integer, ByRef ClsRef_Item As CYRIBEXPrinterPrintInfo.NSDPPI_ItemInfo) As Boolean
            ' True is the default result. Only the Case Else branch and the Catch change it.
            Set_Item = True
            ' Every setting starts at a default, and each Case overrides only the settings it
            ' needs. An index that sets nothing else keeps width 0, one row, top alignment, one
            ' data slot and no date conversion.
            Try
                Dim BlnVal_Print As Boolean = True
                Dim StrVal_Name As String = Nothing
                ' Style_Data is the default. Only the four group headings, 0, 23, 38 and 50,
                ' change it to Style_Name.
                Dim IntVal_Style As CYRIBEXClass.NSD_PrintOutItem_Style = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Data
                Dim SngVal_Print_X As Single = 0
                Dim SngVal_Print_Y As Single = 0
                Dim IntVal_Horizontal_Setting_Style As CYRIBEXClass.NSD_Print_Horizontal_Setting_Style = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                Dim SngVal_Print_Width_Count As Single = 0
                Dim IntVal_Print_Width_Align As CYRIBEXClass.NSD_HorizontalAlignment = CYRIBEXClass.NSD_HorizontalAlignment.Left
                Dim IntVal_Print_FixCount As Integer = 0
                Dim IntVal_Print_FixCount_Align As CYRIBEXClass.NSD_HorizontalAlignment = CYRIBEXClass.NSD_HorizontalAlignment.Left
                Dim IntVal_Print_HorizontalMaxCount As Integer = 0
                Dim SngVal_Print_Width_Space As Single = 0
                ' Multi-line entries raise this to the number of vbCrLf-separated lines in their
                ' sample text. For example, index 39 has five sample lines and row count 5, and
                ' index 49 has four lines and row count 4.
                Dim SngVal_Print_Row_Count As Single = 1
                Dim IntVal_Print_Row_Align As CYRIBEXClass.NSD_VerticalAlignment = CYRIBEXClass.NSD_VerticalAlignment.Top
                Dim IntVal_Print_VerticalMaxCount As Integer = 0
                Dim SngVal_Print_Hosei_X As Single = 0
                Dim SngVal_Print_Hosei_Y As Single = 0
                Dim ClsVal_Font As CYRIBEXClass.NSD_FontInfo.NSDFontInfo = Nothing
                ' Only the detail entries 24 to 37 raise this above 1, to the detail-line count.
                ' This value sizes the three arrays made at the end of the method.
                Dim IntVal_MaxPrintDataCount As Integer = 1
                Dim StrVal_SampleData As String = Nothing
                Dim IntVal_SampleDataStyle As CYRIBEXClass.NSD_PrintOutItem_SampleDataStyle = CYRIBEXClass.NSD_PrintOutItem_SampleDataStyle.Style_Normal
                Dim SngVal_AddX As Single = 0
                Dim SngVal_AddY As Single = 0
                Dim StrVal_BeforeString As String = Nothing
                Dim StrVal_AfterString As String = Nothing
                Dim BlnVal_DayChange As Boolean = False
                ' Only the date entries 21, 22 and 52 set this, and they always set it together
                ' with BlnVal_DayChange = True and the pattern yyyy/MM/dd.
                Dim StrVal_DayChangeFormat As Object = Nothing

                '一項目の表示。不要ならReturnしていい
                Dim IntVal_MaxMeisaiCount As Integer = Cls_Item.IntCls_MaxMeisaiCount
                Select Case Cls_Item.IntCls_DenpyouStyleNo
                    Case 0
                        IntVal_MaxMeisaiCount = 8
                End Select
                ' Indices fall into four blocks: 0 to 22 for the header, 23 to 37 for the details,
                ' 38 to 49 for the footer and 50 to 52 for other data. Each block opens with a
                ' heading entry that has no coordinates and printing off.
                Select Case IntVal_Index
                    Case 0 'ヘッダー
                        BlnVal_Print = False
                        IntVal_Style = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Name
                        StrVal_Name = "ヘッダー情報"
                    Case 1 '得意先№
                        StrVal_Name = "得意先№"
                        ' Entries 1, 24, 51 and 52 are full data entries with coordinates and
                        ' sample text, yet they start with printing off.
                        BlnVal_Print = False
                        SngVal_Print_X = 10
                        SngVal_Print_Y = 3.7
                        StrVal_SampleData = "99999"
                        SngVal_Print_Width_Count = 10
                    Case 2 'IDコード
                        StrVal_Name = "IDコード"
                        SngVal_Print_X = 10
                        SngVal_Print_Y = 6
                        ' In two-line fields, the sample text is two values joined with vbCrLf. A
                        ' row count of 2 matches those two lines, and the text is centered
                        ' vertically in the two-row box.
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*ID-1*,*ID-2*", vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 6
                    Case 3 '百貨店コード
                        StrVal_Name = "百貨店コード"
                        SngVal_Print_X = 16
                        SngVal_Print_Y = 6
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*1*,*2*", vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 3
                    Case 4 '店コード
                        StrVal_Name = "店コード"
                        SngVal_Print_X = 19
                        SngVal_Print_Y = 6
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*1,*2", vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 2
                    Case 5 '百貨店名
                        StrVal_Name = "百貨店名"
                        SngVal_Print_X = 22
                        SngVal_Print_Y = 6
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*-百貨店名(1)-*,*-百貨店名(2)-*", vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 15
                    Case 6 '仕入形態
                        StrVal_Name = "仕入形態"
                        SngVal_Print_X = 36.5
                        SngVal_Print_Y = 6
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*-S1-*,*-S2-*", vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 6
                    Case 7 '品別番号
                        StrVal_Name = "品別番号"
                        SngVal_Print_X = 42.5
                        SngVal_Print_Y = 6
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*HIN-1*,*HIN-2*", vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 7
                    Case 8 '百貨店用
                        StrVal_Name = "A(百貨店用)"
                        SngVal_Print_X = 49.5
                        SngVal_Print_Y = 6
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*百貨店用1*,*百貨店用2*", vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 11
                    Case 9 '値札
                        StrVal_Name = "値札"
                        SngVal_Print_X = 60
                        SngVal_Print_Y = 6
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*1*,*2*", vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 3
                    Case 10 '税種
                        StrVal_Name = "税種"
                        SngVal_Print_X = 64
                        SngVal_Print_Y = 6
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* 税種(1)*,* 税種(2)*", vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 10
                    Case 11 '伝票番号
                        StrVal_Name = "伝票番号"
                        SngVal_Print_X = 104
                        SngVal_Print_Y = 6.5
                        StrVal_SampleData = "99999999999"
                        SngVal_Print_Width_Count = 11
                    Case 12 '値札方法
                        StrVal_Name = "値札方法"
                        SngVal_Print_X = 33
                        ' Entry 12 shares Y 28.5 with the date entries 21 and 22, which sit to its
                        ' left at X 11 and X 22.
                        SngVal_Print_Y = 28.5
                        StrVal_SampleData = "*-値札方法--*"
                        SngVal_Print_Width_Count = 13
                    Case 13 '取引先コード
                        StrVal_Name = "取引先コード"
                        SngVal_Print_X = 74.5
                        SngVal_Print_Y = 6
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*TCode1*,*TCode2*", vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 8
                    Case 14 'BR
                        StrVal_Name = "BR"
                        SngVal_Print_X = 82
                        SngVal_Print_Y = 6
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*1,*2", vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 2
                    Case 15 '取引先名
                        StrVal_Name = "取引先名"
                        SngVal_Print_X = 85
                        SngVal_Print_Y = 6
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* - 取引先名(1) -*,* - 取引先名(2) -*", vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 18
                    Case 16 '納品場所
                        StrVal_Name = "納品場所"
                        ' Entries 16 to 20 form one column at X 17.5. Their Y steps by 1 from 29.9
                        ' to 33.9, and each is 15 wide.
                        SngVal_Print_X = 17.5
                        SngVal_Print_Y = 29.9
                        StrVal_SampleData = "* - 納品場所 -*"
                        SngVal_Print_Width_Count = 15
                    Case 17 '店出場所
                        StrVal_Name = "店出場所"
                        SngVal_Print_X = 17.5
                        SngVal_Print_Y = 30.9
                        StrVal_SampleData = "* - 店出場所 -*"
                        SngVal_Print_Width_Count = 15
                    Case 18 '売場名
                        StrVal_Name = "売場名"
                        SngVal_Print_X = 17.5
                        SngVal_Print_Y = 31.9
                        StrVal_SampleData = "* -- 売場名 - *"
                        SngVal_Print_Width_Count = 15
                    Case 19 '担当者
                        StrVal_Name = "担当者"
                        SngVal_Print_X = 17.5
                        SngVal_Print_Y = 32.9
                        StrVal_SampleData = "* -- 担当者 - *"
                        SngVal_Print_Width_Count = 15
                    Case 20 '内線
                        StrVal_Name = "内線"
                        SngVal_Print_X = 17.5
                        SngVal_Print_Y = 33.9
                        StrVal_SampleData = "* -- 内線 --- *"
                        SngVal_Print_Width_Count = 15
                    Case 21 '発注日
                        StrVal_Name = "発注日"
                        SngVal_Print_X = 11
                        SngVal_Print_Y = 28.5
                        StrVal_SampleData = "9999/99/99"
                        SngVal_Print_Width_Count = 10
                        ' The 10-character width matches the 10 characters of the yyyy/MM/dd
                        ' pattern and of the sample 9999/99/99.
                        BlnVal_DayChange = True
                        StrVal_DayChangeFormat = "yyyy/MM/dd"
                    Case 22 '納品予定日
                        StrVal_Name = "納品予定日"
                        SngVal_Print_X = 22
                        SngVal_Print_Y = 28.5
                        StrVal_SampleData = "9999/99/99"
                        SngVal_Print_Width_Count = 10
                        BlnVal_DayChange = True
                        StrVal_DayChangeFormat = "yyyy/MM/dd"

                    Case 23 '明細
                        BlnVal_Print = False
                        IntVal_Style = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Name
                        StrVal_Name = "明細情報"
                    ' Entries 24 and 25 share the origin (11, 9.9). Entry 24 is not printed by
                    ' default, so the two overlap only if both are switched on.
                    Case 24 '商品№
                        StrVal_Name = "商品№"
                        BlnVal_Print = False
                        SngVal_Print_X = 11
                        SngVal_Print_Y = 9.9
                        StrVal_SampleData = "*商品№*"
                        SngVal_Print_Width_Count = 8
                        ' Detail entries get one data slot per detail line and a Y increment of 2,
                        ' stored in Sng_Print_AddY.
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        SngVal_AddY = 2
                    Case 25 '商品コード
                        StrVal_Name = "商品コード"
                        SngVal_Print_X = 11
                        SngVal_Print_Y = 9.9
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* -- 商品コード(1) --- *,* -- 商品コード(2) --- *", vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 24
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        SngVal_AddY = 2
                    Case 26 '品名
                        StrVal_Name = "品名"
                        SngVal_Print_X = 35
                        SngVal_Print_Y = 9.9
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*---品名(1)---*,*---品名(2)---*", vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 15
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        SngVal_AddY = 2
                    Case 27 '発注数量
                        StrVal_Name = "発注数量"
                        SngVal_Print_X = 49
                        SngVal_Print_Y = 10.9
                        StrVal_SampleData = "999999"
                        ' Numeric fields switch to Style_FixInputCount: a fixed count of
                        ' right-aligned characters with a spacing of 1, while the width count
                        ' stays 0. The count 6 matches the six digits of the sample 999999.
                        IntVal_Horizontal_Setting_Style = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 6
                        SngVal_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        SngVal_AddY = 2
                    Case 28 '単位
                        StrVal_Name = "単位"
                        SngVal_Print_X = 55
                        SngVal_Print_Y = 10.9
                        StrVal_SampleData = "個"
                        SngVal_Print_Width_Count = 2
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        SngVal_AddY = 2
                    Case 29 '訂正数量
                        StrVal_Name = "訂正数量"
                        SngVal_Print_X = 58
                        SngVal_Print_Y = 10.9
                        ' This sample text is also what SetReadDataToPrintData copies into every
                        ' correction-quantity slot in sample mode.
                        StrVal_SampleData = "999999"
                        IntVal_Horizontal_Setting_Style = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 6
                        SngVal_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        SngVal_AddY = 2
                    Case 30 '照合
                        StrVal_Name = "照合"
                        SngVal_Print_X = 64.5
                        SngVal_Print_Y = 9.9
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*-S1-*,*-S2-*", vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 6
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        SngVal_AddY = 2
                    Case 31 '原単価
                        StrVal_Name = "原単価"
                        SngVal_Print_X = 70
                        SngVal_Print_Y = 10.9
                        StrVal_SampleData = "99999999999"
                        IntVal_Horizontal_Setting_Style = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 11
                        SngVal_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        SngVal_AddY = 2
                    Case 32 '訂正原価金額
                        StrVal_Name = "訂正原価金額"
                        SngVal_Print_X = 81
                        ' Entries 32 and 33 share X 81 and sit one unit apart vertically, at 9.9
                        ' and 10.9. Entries 35 and 36 repeat this pairing at X 99.
                        SngVal_Print_Y = 9.9
                        StrVal_SampleData = "999999999"
                        IntVal_Horizontal_Setting_Style = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 9
                        SngVal_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        SngVal_AddY = 2
                    Case 33 '原価金額
                        StrVal_Name = "原価金額"
                        SngVal_Print_X = 81
                        SngVal_Print_Y = 10.9
                        StrVal_SampleData = "999999999"
                        IntVal_Horizontal_Setting_Style = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 9
                        SngVal_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        SngVal_AddY = 2
                    Case 34 '売単価
                        StrVal_Name = "売単価"
                        SngVal_Print_X = 90
                        SngVal_Print_Y = 10.9
                        StrVal_SampleData = "999999999"
                        IntVal_Horizontal_Setting_Style = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 9
                        SngVal_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        SngVal_AddY = 2
                    Case 35 '訂正売価金額
                        StrVal_Name = "訂正売価金額"
                        SngVal_Print_X = 99
                        SngVal_Print_Y = 9.9
                        StrVal_SampleData = "999999999"
                        IntVal_Horizontal_Setting_Style = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 9
                        SngVal_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        SngVal_AddY = 2
                    Case 36 '売価金額
                        StrVal_Name = "売価金額"
                        SngVal_Print_X = 99
                        SngVal_Print_Y = 10.9
                        StrVal_SampleData = "999999999"
                        IntVal_Horizontal_Setting_Style = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 9
                        SngVal_Print_Width_Space = 1
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        SngVal_AddY = 2
                    Case 37 '明細備考
                        StrVal_Name = "明細備考"
                        SngVal_Print_X = 108.5
                        SngVal_Print_Y = 9.9
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*MB-1*,*MB-2*", vbCrLf)
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 6
                        IntVal_MaxPrintDataCount = IntVal_MaxMeisaiCount
                        SngVal_AddY = 2

                    Case 38 'フッター
                        BlnVal_Print = False
                        IntVal_Style = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Name
                        StrVal_Name = "フッター情報"
                    Case 39 'B欄
                        StrVal_Name = "B欄"
                        SngVal_Print_X = 34
                        SngVal_Print_Y = 29.9
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* -- B(1) - *,* -- B(2) - *,* -- B(3) - *,* -- B(4) - *,* -- B(5) - *", vbCrLf)
                        SngVal_Print_Row_Count = 5
                        IntVal_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 13
                    Case 40 'C欄
                        StrVal_Name = "C欄"
                        SngVal_Print_X = 48
                        SngVal_Print_Y = 28.9
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* ---- C(1) ----- *,* ---- C(2) ----- *,* ---- C(3) ----- *", vbCrLf)
                        SngVal_Print_Row_Count = 3
                        IntVal_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 19
                    Case 41 '発注合計数
                        StrVal_Name = "発注合計数"
                        SngVal_Print_X = 48
                        ' Total entries 41, 42, 43 and 46 share Y 26.7, and entries 44 and 47
                        ' share Y 28.5 below them.
                        SngVal_Print_Y = 26.7
                        StrVal_SampleData = "9999999"
                        IntVal_Horizontal_Setting_Style = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 7
                        SngVal_Print_Width_Space = 1
                    Case 42 '訂正合計数
                        StrVal_Name = "訂正合計数"
                        SngVal_Print_X = 57
                        SngVal_Print_Y = 26.7
                        StrVal_SampleData = "9999999"
                        IntVal_Horizontal_Setting_Style = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 7
                        SngVal_Print_Width_Space = 1
                    Case 43 '原価金額合計
                        StrVal_Name = "原価金額合計"
                        SngVal_Print_X = 80
                        SngVal_Print_Y = 26.7
                        StrVal_SampleData = "9999999999"
                        IntVal_Horizontal_Setting_Style = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 10
                        SngVal_Print_Width_Space = 1
                    Case 44 '税額
                        StrVal_Name = "税額"
                        SngVal_Print_X = 80
                        SngVal_Print_Y = 28.5
                        StrVal_SampleData = "9999999999"
                        IntVal_Horizontal_Setting_Style = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 10
                        SngVal_Print_Width_Space = 1
                    Case 45 '訂正原価合計
                        StrVal_Name = "訂正原価合計"
                        SngVal_Print_X = 76.5
                        SngVal_Print_Y = 30.1
                        StrVal_SampleData = "9999999999"
                        IntVal_Horizontal_Setting_Style = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 10
                        ' Entries 45 and 48 use a spacing of 1.38 instead of 1, with the same
                        ' 10-character count as the other totals.
                        SngVal_Print_Width_Space = 1.38
                    Case 46 '売価金額合計
                        StrVal_Name = "売価金額合計"
                        SngVal_Print_X = 98
                        SngVal_Print_Y = 26.7
                        StrVal_SampleData = "9999999999"
                        IntVal_Horizontal_Setting_Style = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 10
                        SngVal_Print_Width_Space = 1
                    Case 47 '税抜金額
                        StrVal_Name = "税抜金額"
                        SngVal_Print_X = 98
                        SngVal_Print_Y = 28.5
                        StrVal_SampleData = "9999999999"
                        IntVal_Horizontal_Setting_Style = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 10
                        SngVal_Print_Width_Space = 1
                    Case 48 '訂正売価合計
                        StrVal_Name = "訂正売価合計"
                        SngVal_Print_X = 94.5
                        SngVal_Print_Y = 30.1
                        StrVal_SampleData = "9999999999"
                        IntVal_Horizontal_Setting_Style = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntVal_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntVal_Print_FixCount = 10
                        SngVal_Print_Width_Space = 1.38
                    Case 49 'D
                        StrVal_Name = "D欄"
                        SngVal_Print_X = 68
                        SngVal_Print_Y = 31.4
                        StrVal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* ------------------- D(1) ------------------- *,* ------------------- D(2) ------------------- *,* ------------------- D(3) ------------------- *,* ------------------- D(4) ------------------- *", vbCrLf)
                        SngVal_Print_Row_Count = 4
                        IntVal_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngVal_Print_Width_Count = 48
                    Case 50 '他情報
                        BlnVal_Print = False
                        IntVal_Style = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Name
                        StrVal_Name = "その他情報"
                    Case 51 '自社伝票№
                        StrVal_Name = "自社伝票№"
                        BlnVal_Print = False
                        SngVal_Print_X = 6
                        SngVal_Print_Y = 1
                        StrVal_SampleData = "0000" & vbCrLf & "0001"
                        SngVal_Print_Row_Count = 2
                        IntVal_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Bottom
                        SngVal_Print_Width_Count = 5
                    Case 52 '請求日
                        StrVal_Name = "請求日"
                        BlnVal_Print = False
                        SngVal_Print_X = 104
                        SngVal_Print_Y = 3.7
                        StrVal_SampleData = "9999/99/99"
                        SngVal_Print_Width_Count = 10
                        BlnVal_DayChange = True
                        StrVal_DayChangeFormat = "yyyy/MM/dd"
                    Case Else
                        Set_Item = False
                End Select

                ' An existing entry is reused and overwritten in place, so a caller that holds the
                ' reference sees the new values. Only a Nothing reference gets a fresh object.
                If ClsRef_Item Is Nothing Then ClsRef_Item = New CYRIBEXPrinterPrintInfo.NSDPPI_ItemInfo

                ' Every property is assigned on each call, so no setting from an earlier use of
                ' the same object survives.
                With ClsRef_Item
                    .Str_ItemName = StrVal_Name
                    .Int_ItemStyle = IntVal_Style
                    .Bln_Print = BlnVal_Print
                    .Sng_Print_X = SngVal_Print_X
                    .Sng_Print_Y = SngVal_Print_Y
                    .Sng_Print_Hosei_X = SngVal_Print_Hosei_X
                    .Sng_Print_Hosei_Y = SngVal_Print_Hosei_Y
                    .Int_HorizontalSettingStyle = IntVal_Horizontal_Setting_Style
                    .Sng_Print_Width_Count = SngVal_Print_Width_Count
                    .Int_Print_Width_Align = IntVal_Print_Width_Align
                    .Int_Print_FixCount = IntVal_Print_FixCount
                    .Int_Print_FixCount_Align = IntVal_Print_FixCount_Align
                    .Sng_Print_Width_Space = SngVal_Print_Width_Space
                    .Int_HorizontalMaxCount = IntVal_Print_HorizontalMaxCount
                    .Sng_Print_Row_Count = SngVal_Print_Row_Count
                    .Int_Print_Row_Align = IntVal_Print_Row_Align
                    .Int_VerticalMaxCount = IntVal_Print_VerticalMaxCount
                    .Sng_Print_AddX = SngVal_AddX
                    .Sng_Print_AddY = SngVal_AddY
                    .Str_Add_BeforeString = StrVal_BeforeString
                    .Str_Add_AfterString = StrVal_AfterString
                    .Bln_DayChange = BlnVal_DayChange
                    .Str_DayChangeFormat = StrVal_DayChangeFormat
                    If ClsVal_Font Is Nothing Then
                        .Cls_Font = Nothing
                    Else
                        .Cls_Font = CType(ClsVal_Font.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                    End If
                    .Int_MaxPrintDataCount = IntVal_MaxPrintDataCount
                    ' ReDim without Preserve discards earlier print data. The arrays run from 0 to
                    ' count - 1: a count of 8 gives indices 0 to 7, and a count of 1 gives a
                    ' single slot.
                    ReDim .Str_PrintData(IntVal_MaxPrintDataCount - 1)
                    ReDim .Int_StrikethroughLineStyle(IntVal_MaxPrintDataCount - 1)
                    ReDim .Bln_StrikethroughLine(IntVal_MaxPrintDataCount - 1)
                    .Str_SampleData = StrVal_SampleData
                    .Int_SampleDataStyle = IntVal_SampleDataStyle
                End With

            Catch ex As Exception
                ' After an exception, ClsRef_Item keeps whatever was assigned before the failure.
                Set_Item = False
            End Try
        End Function

        ''' <summary>
        ''' Fills the print data of the caller's layout entries from one header record and its
        ''' detail records, or from sample text when BlnVal_SampleDataSet is set. All inputs and
        ''' options are copied onto a CYRIBEX_DATA_VALUE_INFO holder, which is the one object passed
        ''' to GetDataValue on each pass.
        ''' </summary>
        Public Sub SetReadDataToPrintData(ByVal ClsVal_HeaderData As CYRIBEXSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info, ByVal ClsVal_MeisaiData() As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info, ByRef ClsRef_PPI As CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo, Optional ByVal BlnVal_SampleDataSet As Boolean = False, Optional ByVal BlnVal_Preview As Boolean = False, Optional ByVal IntVal_CustomerNameStyle As CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE = CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)
            ' Declared outside the Try so that the Finally block can still reach a print buffer
            ' left open by an exception or an early exit.
            Dim ClsVal_DataValue As CYRIBEX_DATA_VALUE_INFO = Nothing
            Try
                'execに付随してデータのプロパチェック
                ClsVal_DataValue = New CYRIBEX_DATA_VALUE_INFO
                With ClsVal_DataValue
                    .Cls_HeaderData = ClsVal_HeaderData
                    .Cls_MeisaiData = ClsVal_MeisaiData
                    .Cls_PPI = ClsRef_PPI
                    .Bln_SampleDataSet = BlnVal_SampleDataSet
                    .Bln_Preview = BlnVal_Preview
                    .Int_CustomerNameStyle = IntVal_CustomerNameStyle
                    ' Looks up the slip style number from the header kind and from the layout
                    ' number, cast to the slip kind enum.
                    .Int_MyIndex = Cls_UriageDenpyou.GetExclusiveDenpyouStyleNo(CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02, CType(.Cls_PPI.Int_LayoutNo, CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND))
                    ' Calculation settings are looked up by the header's customer link number. A
                    ' Nothing header throws here, before any entry is filled.
                    .Cls_CalcInfo = Cls_UriageDenpyou.GetCalcInfo(.Cls_HeaderData.Str_CustomerLinkNo, CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02)

                    ' One correction-quantity slot per detail record. A Nothing detail array
                    ' throws here, and the Catch passes it on before any field is printed.
                    ' An empty array gives no slots, and both loops are skipped.
                    ReDim .Str_TeiseiSuu(.Cls_MeisaiData.Length - 1)
                    If .Bln_SampleDataSet Then
                        For i As Integer = 0 To .Str_TeiseiSuu.Length - 1
                            ' In sample mode, every slot gets the sample text of layout entry 29.
                            ' Three detail records give three slots, each holding 999999 when that
                            ' entry came from Set_Item.
                            .Str_TeiseiSuu(i) = .Cls_PPI.EntryItems(29).Str_SampleData
                        Next i
                    Else
                        For i As Integer = 0 To .Str_TeiseiSuu.Length - 1
                            ' Commas are stripped, so 1,234 becomes 1234. Nothing and empty values
                            ' are kept as they are, because calling Replace on Nothing would
                            ' throw.
                            .Str_TeiseiSuu(i) = .Cls_MeisaiData(i).Str_TeiseiSuu
                            If Not String.IsNullOrEmpty(.Str_TeiseiSuu(i)) Then
                                .Str_TeiseiSuu(i) = .Str_TeiseiSuu(i).Replace(",", "")
                            End If
                        Next i
                    End If

                    ' A fresh date helper is attached to the holder for this run.
                    .OneDate = New CYRIBEXDate

                End With

                With ClsVal_DataValue
                    ' The bound 52 is the last index Set_Item handles, so EntryItems must hold at
                    ' least 53 entries. The index lives on the holder, so GetDataValue sees which
                    ' entry is current.
                    Do While .Int_ItemIndex <= 52

                        Dim StrVal_Data As String

                        If Not .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_Print Then
                            ' A non-printing entry is skipped and the index advances. Outside the
                            ' sample program, the entry at Header_TorihikisakiName is the
                            ' exception: it is switched on in the caller's layout, and the change
                            ' persists there, then processed like any other entry.
                            If Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram OrElse Not (.Int_ItemIndex = NSDUriage_Hyakaten02.CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName) Then
                                .Int_ItemIndex += 1
                                Continue Do
                            Else
                                .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_Print = True
                            End If
                        End If

                        ' The buffer is sized from this entry's data-slot count. Because it is
                        ' disposed and cleared at the end of each pass, every entry gets one of
                        ' its own size: 8 slots for a detail entry under slip style 0, and 1 for a
                        ' header entry.
                        If .Cls_PrintInfo Is Nothing Then .Cls_PrintInfo = New NSDOneItemPrintInfo(.Cls_PPI.EntryItems(.Int_ItemIndex).Int_MaxPrintDataCount)
                        .Cls_PrintInfo.BlnCls_SampleDataSet = .Bln_SampleDataSet
                        ' Before the value is fetched, every slot's strike-through flag is reset
                        ' to False and its style to the line style from the group settings.
                        If .Cls_PrintInfo.IntCls_StrikethroughLineStyle Is Nothing = False Then
                            For jj As Integer = 0 To .Cls_PrintInfo.IntCls_StrikethroughLineStyle.Length - 1
                                .Cls_PrintInfo.BlnCls_StrikethroughLine(jj) = False
                                .Cls_PrintInfo.IntCls_StrikethroughLineStyle(jj) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Int_LineStyle
                            Next
                        End If


                        ' The call receives the holder itself, so the flags checked next are read
                        ' from that same object after it returns.
                        StrVal_Data = GetDataValue(ClsVal_DataValue) '<--- Byrefがあるので　実体が必要

                        ' Only slot 0 receives the returned string. When Bln_NotDataSet is True,
                        ' the buffer keeps whatever data it already holds.
                        If .Bln_NotDataSet = False Then .Cls_PrintInfo.StrCls_Data(0) = StrVal_Data

                        ' On Bln_Exit the loop ends before SetPrintData, so the current entry is
                        ' not passed on and the remaining indices are not visited. The Finally
                        ' block then disposes the open buffer.
                        If ClsVal_DataValue.Bln_Exit Then Exit Do

                        ' The index is advanced only after this call, so SetPrintData works on the
                        ' current entry together with its filled buffer and the class's Cls_Item.
                        Cls_UriageDenpyou.SetPrintData(ClsVal_DataValue.Cls_PPI.EntryItems(ClsVal_DataValue.Int_ItemIndex), ClsVal_DataValue.Cls_PrintInfo, Cls_Item)

                        .Int_ItemIndex += 1

                        If .Cls_PrintInfo Is Nothing = False Then
                            .Cls_PrintInfo.Dispose()
                            .Cls_PrintInfo = Nothing
                        End If
                    Loop
                End With
            Catch ex As Exception
                ' A bare Throw passes the original exception on with its stack trace.
                Throw
            Finally
                ' Handles the buffer still open when the loop was left by Bln_Exit or an
                ' exception. The normal end of each pass has already disposed its own buffer.
                If ClsVal_DataValue IsNot Nothing AndAlso ClsVal_DataValue.Cls_PrintInfo IsNot Nothing Then
                    ClsVal_DataValue.Cls_PrintInfo.Dispose()
                    ClsVal_DataValue.Cls_PrintInfo = Nothing
                End If
                ' Then the local holder is cleared. The layout object is the caller's ByRef
                ' instance, so changes made to its entries remain.
                ClsVal_DataValue = Nothing
            End Try
        End Sub

    End Class

End Class
