Partial Public Class NSDUriageDenpyou
    Implements ICloneable


    Partial Class NSDUriage_Hyakaten02
        Implements IDisposable

        '----------------------------------------------------------------------------------
        '　機能：アイテムデータセット
        '　引数：IntVal_Index      : インデックス値 
        '        ClsRef_Item       : 印字項目情報
        '　戻値：bln
        '　機能：
        '　備考：
        '----------------------------------------------------------------------------------
        Public Function Set_Item(ByVal IntVal_Index As Integer, _
                                 ByRef ClsRef_Item As NSDPrinterPrintInfo.NSDPPI_ItemInfo) As Boolean
            ' An index with no matching case makes this False, and so does a failure while the
            ' entry is filled. For an unknown index, ClsRef_Item is still created and filled with
            ' the defaults below.
            Dim bln As Boolean = True
            ' The Try covers every step, including the reads of Me.Cls_Item and each NSDJoin call.
            ' A failure anywhere becomes a False result instead of an exception that reaches the
            ' caller.
            Try
                'アイテム
                Dim Item_Name As String = Nothing
                ' Visible is the default. Only the four *_Message headings and the fields 得意先№,
                ' 商品№, 自社伝票№ and 請求日 switch it off. SetReadDataToPrintData later passes over most
                ' entries whose Bln_Print is False.
                Dim Item_Visible As Boolean = True
                ' No case assigns a font, so as written every entry leaves this method with
                ' Cls_Font set to Nothing. Giving a case a font object here is what makes the
                ' Clone branch near the end run.
                Dim Item_FontInfo As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing
                ' This count and Item_VerticalMaxCount stay 0 in every case and are copied to the
                ' item unchanged.
                Dim Item_HorizontalMaxCount As Integer = 0
                ' Every case keeps Style_Data except the four *_Message headings, which switch to
                ' Style_Name.
                Dim Item_Style As NSDClass.NSD_PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_Data
                Dim Item_Print_X As Single = 0
                Dim Item_Print_Y As Single = 0
                Dim Item_Print_Hosei_X As Single = 0
                Dim Item_Print_Hosei_Y As Single = 0
                ' Style_Width sizes a field by Item_Print_Width_Count. The quantity and amount
                ' fields switch to Style_FixInputCount and size by Item_Print_FixCount instead, so
                ' their Width_Count stays at 0.
                Dim Item_Print_HorizontalSettingStyle As NSDClass.NSD_Print_Horizontal_Setting_Style = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                ' Each text sample line is padded to this count, with a full-width character
                ' counted as two. For example, "*-百貨店名(1)-*" is 2 + 4 × 2 + 3 + 2 = 15, the width
                ' given to 百貨店名, and "*ID-1*" is 6 characters for IDコード's width of 6.
                Dim Item_Print_Width_Count As Single = 0
                Dim Item_Print_Width_Align As NSDClass.NSD_HorizontalAlignment = NSDClass.NSD_HorizontalAlignment.Left
                Dim Item_Print_FixCount As Integer = 0
                Dim Item_Print_FixCount_Align As NSDClass.NSD_HorizontalAlignment = NSDClass.NSD_HorizontalAlignment.Left
                Dim Item_Print_Width_Space As Single = 0
                ' There is one row unless a case raises the count. The cases use 2, 3, 4 and 5
                ' rows, and each gives the same number of sample lines.
                Dim Item_Print_Row_Count As Single = 1
                ' Top is the default. The multi-row fields use Center, and only 自社伝票№ uses Bottom.
                Dim Item_Print_Row_Align As NSDClass.NSD_VerticalAlignment = NSDClass.NSD_VerticalAlignment.Top
                Dim Item_VerticalMaxCount As Integer = 0
                ' These are the offsets between repeated slots. Only the detail cases change one,
                ' setting AddY to 2. AddX stays 0 for every index.
                Dim Item_Print_AddX As Single = 0
                Dim Item_Print_AddY As Single = 0
                ' No case sets prefix or suffix text, so both are copied to the item as Nothing.
                Dim Item_Str_Add_BeforeString As String = Nothing
                Dim Item_Str_Add_AfterString As String = Nothing
                ' Only 発注日, 納品予定日 and 請求日 set this to True, and each gives "yyyy/MM/dd" as the
                ' format. The format is held as an Object and turned into a string by CStr when it
                ' is copied.
                Dim Item_DayChange As Boolean = False
                Dim Item_DayChangeFormat As Object = Nothing
                ' Non-detail fields keep one print slot; detail fields set this to
                ' Item_MaxMeisaiCount.
                Dim Item_MaxDispDataCount As Integer = 1
                ' This stays Nothing unless the case sets a sample. The *_Message headings never
                ' get one.
                Dim Item_SampleData As String = Nothing
                ' Every case keeps Style_Normal.
                Dim Item_SampleDataStyle As NSDClass.NSD_PrintOutItem_SampleDataStyle = NSDClass.NSD_PrintOutItem_SampleDataStyle.Style_Normal
                Dim Item_Add_X As Single = 0
                Dim Item_Add_Y As Single = 0
                ' Reading Me.Cls_Item here throws if it is Nothing. The Catch then returns False,
                ' and ClsRef_Item is neither created nor changed.
                Dim Item_MaxMeisaiCount As Integer = Me.Cls_Item.IntCls_MaxMeisaiCount

                ' Style number 0 fixes the detail row count at 8, whatever Cls_Item holds. Other
                ' styles keep IntCls_MaxMeisaiCount.
                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                    Case 0
                        Item_MaxMeisaiCount = 8
                End Select

                '※項目情報セット

                Select Case IntVal_Index
                    ' The *_Message entries are hidden group headings with Style_Name. They carry
                    ' a name only, with no position or sample.
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Message
                        'ヘッダー印字
                        Item_Visible = False
                        Item_Style = NSDClass.NSD_PrintOutItem_Style.Style_Name
                        Item_Name = "ヘッダー情報"
                    ' This entry is hidden but placed at Y 3.7, above the Y 6 header row, with a
                    ' width of 10 for its five-digit sample.
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiCode
                        Item_Name = "得意先№"
                        Item_Visible = False
                        Item_Print_X = 10
                        Item_Print_Y = 3.7
                        Item_SampleData = "99999"
                        Item_Print_Width_Count = 10
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Id
                        Item_Name = "IDコード"
                        ' Along the Y 6 header row, several cells start at the previous cell's X
                        ' plus its width count: 10 + 6 = 16 for 百貨店コード, 16 + 3 = 19 for 店コード, 36.5
                        ' + 6 = 42.5 for 品別番号 and 42.5 + 7 = 49.5 for A(百貨店用). Changing one width
                        ' may call for moving the cells to its right.
                        Item_Print_X = 10
                        Item_Print_Y = 6
                        ' The sample holds one line per print row, joined with vbCrLf to match
                        ' Item_Print_Row_Count of 2. The line count and row count must change
                        ' together.
                        Item_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*ID-1*,*ID-2*", vbCrLf)
                        Item_Print_Row_Count = 2
                        Item_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        Item_Print_Width_Count = 6
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_HyakatenCode
                        Item_Name = "百貨店コード"
                        Item_Print_X = 16
                        Item_Print_Y = 6
                        Item_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*1*,*2*", vbCrLf)
                        Item_Print_Row_Count = 2
                        Item_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        Item_Print_Width_Count = 3
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_MiseCode
                        Item_Name = "店コード"
                        Item_Print_X = 19
                        Item_Print_Y = 6
                        Item_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*1,*2", vbCrLf)
                        Item_Print_Row_Count = 2
                        Item_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        Item_Print_Width_Count = 2
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_HyakatenName
                        Item_Name = "百貨店名"
                        Item_Print_X = 22
                        Item_Print_Y = 6
                        Item_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*-百貨店名(1)-*,*-百貨店名(2)-*", vbCrLf)
                        Item_Print_Row_Count = 2
                        Item_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        Item_Print_Width_Count = 15
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_KakuteiFlag
                        Item_Name = "仕入形態"
                        Item_Print_X = 36.5
                        Item_Print_Y = 6
                        Item_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*-S1-*,*-S2-*", vbCrLf)
                        Item_Print_Row_Count = 2
                        Item_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        Item_Print_Width_Count = 6
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_HinbetsuNo
                        Item_Name = "品別番号"
                        Item_Print_X = 42.5
                        Item_Print_Y = 6
                        Item_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*HIN-1*,*HIN-2*", vbCrLf)
                        Item_Print_Row_Count = 2
                        Item_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        Item_Print_Width_Count = 7
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_HyakatenKojo
                        Item_Name = "A(百貨店用)"
                        Item_Print_X = 49.5
                        Item_Print_Y = 6
                        Item_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*百貨店用1*,*百貨店用2*", vbCrLf)
                        Item_Print_Row_Count = 2
                        Item_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        Item_Print_Width_Count = 11
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TagCount
                        Item_Name = "値札"
                        Item_Print_X = 60
                        Item_Print_Y = 6
                        Item_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*1*,*2*", vbCrLf)
                        Item_Print_Row_Count = 2
                        Item_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        Item_Print_Width_Count = 3
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TaxKind
                        Item_Name = "税種"
                        Item_Print_X = 64
                        Item_Print_Y = 6
                        Item_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* 税種(1)*,* 税種(2)*", vbCrLf)
                        Item_Print_Row_Count = 2
                        Item_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        Item_Print_Width_Count = 10
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_UriageDenpyouNo
                        Item_Name = "伝票番号"
                        ' 伝票番号 stands alone at X 104, Y 6.5, half a unit below the two-row header
                        ' cells. Its 11-digit sample matches its width of 11. 請求日, under the Other
                        ' group, uses the same X at Y 3.7.
                        Item_Print_X = 104
                        Item_Print_Y = 6.5
                        Item_SampleData = "99999999999"
                        Item_Print_Width_Count = 11
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_NehudaHouhou
                        Item_Name = "値札方法"
                        ' 値札方法 sits on the Y 28.5 line together with the two dates and the 税額 and
                        ' 税抜金額 totals, although it is listed among the header indexes. Its sample
                        ' measures 2 + 4 × 2 + 3 = 13, matching its width.
                        Item_Print_X = 33
                        Item_Print_Y = 28.5
                        Item_SampleData = "*-値札方法--*"
                        Item_Print_Width_Count = 13
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode
                        Item_Name = "取引先コード"
                        Item_Print_X = 74.5
                        Item_Print_Y = 6
                        Item_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*TCode1*,*TCode2*", vbCrLf)
                        Item_Print_Row_Count = 2
                        Item_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        Item_Print_Width_Count = 8
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_BR
                        Item_Name = "BR"
                        Item_Print_X = 82
                        Item_Print_Y = 6
                        Item_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*1,*2", vbCrLf)
                        Item_Print_Row_Count = 2
                        Item_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        Item_Print_Width_Count = 2
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName
                        ' The sample line measures 4 + 4 × 2 + 3 + 3 = 18, which matches this
                        ' width. The field starts at X 85, after BR at 82 with a width of 2.
                        Item_Name = "取引先名"
                        Item_Print_X = 85
                        Item_Print_Y = 6
                        Item_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* - 取引先名(1) -*,* - 取引先名(2) -*", vbCrLf)
                        Item_Print_Row_Count = 2
                        Item_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        Item_Print_Width_Count = 18
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_NounyuuBasyo
                        Item_Name = "納品場所"
                        ' The five fields from 納品場所 to 内線 share X 17.5 and a width of 15, and each
                        ' sits one unit below the last, from Y 29.9 to 33.9. Inserting a field
                        ' among them means shifting those below it.
                        Item_Print_X = 17.5
                        Item_Print_Y = 29.9
                        Item_SampleData = "* - 納品場所 -*"
                        Item_Print_Width_Count = 15
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_MisedasiBasyo
                        Item_Name = "店出場所"
                        Item_Print_X = 17.5
                        Item_Print_Y = 30.9
                        Item_SampleData = "* - 店出場所 -*"
                        Item_Print_Width_Count = 15
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_UriagebaName
                        Item_Name = "売場名"
                        Item_Print_X = 17.5
                        Item_Print_Y = 31.9
                        Item_SampleData = "* -- 売場名 - *"
                        Item_Print_Width_Count = 15
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TantousyaName
                        Item_Name = "担当者"
                        Item_Print_X = 17.5
                        Item_Print_Y = 32.9
                        Item_SampleData = "* -- 担当者 - *"
                        Item_Print_Width_Count = 15
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_NaisenTel
                        Item_Name = "内線"
                        Item_Print_X = 17.5
                        Item_Print_Y = 33.9
                        Item_SampleData = "* -- 内線 --- *"
                        Item_Print_Width_Count = 15
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_HatyuuDate
                        Item_Name = "発注日"
                        ' 発注日 at X 11 with a width of 10 reaches 21. 納品予定日 starts at 22 on the
                        ' same Y 28.5.
                        Item_Print_X = 11
                        Item_Print_Y = 28.5
                        Item_SampleData = "9999/99/99"
                        Item_Print_Width_Count = 10
                        Item_DayChange = True
                        ' The format yields 10 characters, the same width as the sample
                        ' "9999/99/99" and Item_Print_Width_Count.
                        Item_DayChangeFormat = "yyyy/MM/dd"
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_NouhinYoteiDate
                        Item_Name = "納品予定日"
                        ' 22 + 10 = 32, one unit before 値札方法 at X 33 on the same line. Both dates
                        ' use the 10-character sample and the same date format.
                        Item_Print_X = 22
                        Item_Print_Y = 28.5
                        Item_SampleData = "9999/99/99"
                        Item_Print_Width_Count = 10
                        Item_DayChange = True
                        Item_DayChangeFormat = "yyyy/MM/dd"

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Message
                        '明細印字
                        Item_Visible = False
                        Item_Style = NSDClass.NSD_PrintOutItem_Style.Style_Name
                        Item_Name = "明細情報"
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiNo
                        Item_Name = "商品№"
                        ' Hidden by default but fully positioned, so turning Bln_Print on in the
                        ' layout is enough to print it.
                        Item_Visible = False
                        ' This entry shares X 11 and Y 9.9 with 商品コード, so printing both puts them
                        ' at the same spot.
                        Item_Print_X = 11
                        Item_Print_Y = 9.9
                        Item_SampleData = "*商品№*"
                        Item_Print_Width_Count = 8
                        Item_MaxDispDataCount = Item_MaxMeisaiCount
                        ' All detail fields share AddY 2 and the same slot count, so their rows
                        ' stay aligned. If each row sits AddY further down, with 8 rows the last
                        ' row starts at 9.9 + 7 × 2 = 23.9 (24.9 for fields placed at 10.9), above
                        ' the footer totals at 26.7.
                        Item_Print_AddY = 2
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_ShouhinCode
                        Item_Name = "商品コード"
                        ' 11 + 24 = 35, which is where 品名 starts. The sample line measures 5 + 5 ×
                        ' 2 + 3 + 6 = 24, matching the width.
                        Item_Print_X = 11
                        Item_Print_Y = 9.9
                        Item_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* -- 商品コード(1) --- *,* -- 商品コード(2) --- *", vbCrLf)
                        Item_Print_Row_Count = 2
                        Item_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        Item_Print_Width_Count = 24
                        Item_MaxDispDataCount = Item_MaxMeisaiCount
                        Item_Print_AddY = 2
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_HinmeiKikaku
                        Item_Name = "品名"
                        Item_Print_X = 35
                        Item_Print_Y = 9.9
                        Item_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*---品名(1)---*,*---品名(2)---*", vbCrLf)
                        Item_Print_Row_Count = 2
                        Item_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        Item_Print_Width_Count = 15
                        Item_MaxDispDataCount = Item_MaxMeisaiCount
                        Item_Print_AddY = 2
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_HatyuuSuu
                        Item_Name = "発注数量"
                        ' The quantity and amount fields sit at Y 10.9, one unit below the two-row
                        ' text fields at 9.9. Adding FixCount to X often gives the next column: 49
                        ' + 6 = 55 for 単位, 70 + 11 = 81, 81 + 9 = 90 and 90 + 9 = 99.
                        Item_Print_X = 49
                        Item_Print_Y = 10.9
                        Item_SampleData = "999999"
                        ' Item_Print_FixCount equals the sample's digit count, six here, and
                        ' values are right-aligned within it. Widening the field means changing
                        ' both.
                        Item_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Item_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        Item_Print_FixCount = 6
                        Item_Print_Width_Space = 1
                        Item_MaxDispDataCount = Item_MaxMeisaiCount
                        Item_Print_AddY = 2
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Tani
                        Item_Name = "単位"
                        ' 単位 has a width of 2 for the single full-width sample "個".
                        Item_Print_X = 55
                        Item_Print_Y = 10.9
                        Item_SampleData = "個"
                        Item_Print_Width_Count = 2
                        Item_MaxDispDataCount = Item_MaxMeisaiCount
                        Item_Print_AddY = 2
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiSuu
                        Item_Name = "訂正数量"
                        Item_Print_X = 58
                        Item_Print_Y = 10.9
                        Item_SampleData = "999999"
                        Item_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Item_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        Item_Print_FixCount = 6
                        Item_Print_Width_Space = 1
                        Item_MaxDispDataCount = Item_MaxMeisaiCount
                        Item_Print_AddY = 2
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Syoumei
                        Item_Name = "照合"
                        ' 照合 uses the same two-row, centred text layout at Y 9.9 as 商品コード, with a
                        ' 6-character sample on each line.
                        Item_Print_X = 64.5
                        Item_Print_Y = 9.9
                        Item_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*-S1-*,*-S2-*", vbCrLf)
                        Item_Print_Row_Count = 2
                        Item_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        Item_Print_Width_Count = 6
                        Item_MaxDispDataCount = Item_MaxMeisaiCount
                        Item_Print_AddY = 2
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenTanka
                        Item_Name = "原単価"
                        Item_Print_X = 70
                        Item_Print_Y = 10.9
                        ' 原単価 has 11 digits, two more than the 9 of the amount columns to its
                        ' right.
                        Item_SampleData = "99999999999"
                        Item_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Item_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        Item_Print_FixCount = 11
                        Item_Print_Width_Space = 1
                        Item_MaxDispDataCount = Item_MaxMeisaiCount
                        Item_Print_AddY = 2
                    ' The corrected cost amount sits at Y 9.9, directly above the cost amount at
                    ' 10.9 in the same column X 81. The sale amounts at X 99 follow the same
                    ' pairing.
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiGenKingaku
                        Item_Name = "訂正原価金額"
                        Item_Print_X = 81
                        Item_Print_Y = 9.9
                        Item_SampleData = "999999999"
                        Item_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Item_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        Item_Print_FixCount = 9
                        Item_Print_Width_Space = 1
                        Item_MaxDispDataCount = Item_MaxMeisaiCount
                        Item_Print_AddY = 2
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenKingakuKei
                        Item_Name = "原価金額"
                        Item_Print_X = 81
                        Item_Print_Y = 10.9
                        Item_SampleData = "999999999"
                        Item_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Item_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        Item_Print_FixCount = 9
                        Item_Print_Width_Space = 1
                        Item_MaxDispDataCount = Item_MaxMeisaiCount
                        Item_Print_AddY = 2
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaiKingaku
                        Item_Name = "売単価"
                        Item_Print_X = 90
                        Item_Print_Y = 10.9
                        Item_SampleData = "999999999"
                        Item_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Item_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        Item_Print_FixCount = 9
                        Item_Print_Width_Space = 1
                        Item_MaxDispDataCount = Item_MaxMeisaiCount
                        Item_Print_AddY = 2
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiBaiKingaku
                        Item_Name = "訂正売価金額"
                        Item_Print_X = 99
                        Item_Print_Y = 9.9
                        Item_SampleData = "999999999"
                        Item_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Item_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        Item_Print_FixCount = 9
                        Item_Print_Width_Space = 1
                        Item_MaxDispDataCount = Item_MaxMeisaiCount
                        Item_Print_AddY = 2
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaiKingakuKei
                        Item_Name = "売価金額"
                        Item_Print_X = 99
                        Item_Print_Y = 10.9
                        Item_SampleData = "999999999"
                        Item_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Item_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        Item_Print_FixCount = 9
                        Item_Print_Width_Space = 1
                        Item_MaxDispDataCount = Item_MaxMeisaiCount
                        Item_Print_AddY = 2
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Bikou
                        Item_Name = "明細備考"
                        ' 明細備考 starts at 108.5, just past the 売価金額 column, which reaches 99 + 9 =
                        ' 108.
                        Item_Print_X = 108.5
                        Item_Print_Y = 9.9
                        Item_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*MB-1*,*MB-2*", vbCrLf)
                        Item_Print_Row_Count = 2
                        Item_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        Item_Print_Width_Count = 6
                        Item_MaxDispDataCount = Item_MaxMeisaiCount
                        Item_Print_AddY = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Message
                        'フッター情報
                        Item_Visible = False
                        Item_Style = NSDClass.NSD_PrintOutItem_Style.Style_Name
                        Item_Name = "フッター情報"
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_BeiranB
                        Item_Name = "B欄"
                        Item_Print_X = 34
                        Item_Print_Y = 29.9
                        ' Five sample lines match the five print rows here. C欄 uses three and D欄
                        ' four, on the same rule.
                        Item_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* -- B(1) - *,* -- B(2) - *,* -- B(3) - *,* -- B(4) - *,* -- B(5) - *", vbCrLf)
                        Item_Print_Row_Count = 5
                        Item_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        Item_Print_Width_Count = 13
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_BeiranC
                        Item_Name = "C欄"
                        Item_Print_X = 48
                        Item_Print_Y = 28.9
                        Item_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* ---- C(1) ----- *,* ---- C(2) ----- *,* ---- C(3) ----- *", vbCrLf)
                        Item_Print_Row_Count = 3
                        Item_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        Item_Print_Width_Count = 19
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_HatyuuGokei
                        Item_Name = "発注合計数"
                        ' 48 + 7 = 55, the same as 発注数量's 49 + 6, so this total ends where the
                        ' column above it ends. The same match holds for 57 + 7 = 58 + 6, 80 + 10
                        ' = 81 + 9 and 98 + 10 = 99 + 9. Each total keeps one more digit than its
                        ' detail column.
                        Item_Print_X = 48
                        Item_Print_Y = 26.7
                        Item_SampleData = "9999999"
                        Item_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Item_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        Item_Print_FixCount = 7
                        Item_Print_Width_Space = 1
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiGokei
                        Item_Name = "訂正合計数"
                        Item_Print_X = 57
                        Item_Print_Y = 26.7
                        Item_SampleData = "9999999"
                        Item_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Item_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        Item_Print_FixCount = 7
                        Item_Print_Width_Space = 1
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_KingakuGokeiGen
                        Item_Name = "原価金額合計"
                        Item_Print_X = 80
                        Item_Print_Y = 26.7
                        Item_SampleData = "9999999999"
                        Item_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Item_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        Item_Print_FixCount = 10
                        Item_Print_Width_Space = 1
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_GenTaxRate
                        Item_Name = "税額"
                        ' 税額 and 税抜金額 repeat the X and FixCount of the two amount totals on the Y
                        ' 28.5 line, one step below them.
                        Item_Print_X = 80
                        Item_Print_Y = 28.5
                        Item_SampleData = "9999999999"
                        Item_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Item_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        Item_Print_FixCount = 10
                        Item_Print_Width_Space = 1
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiGenkagokei
                        Item_Name = "訂正原価合計"
                        ' 訂正原価合計 and 訂正売価合計 are the only entries with a Width_Space of 1.38. They
                        ' sit at Y 30.1, each 3.5 units left of the totals at X 80 and 98.
                        Item_Print_X = 76.5
                        Item_Print_Y = 30.1
                        Item_SampleData = "9999999999"
                        Item_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Item_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        Item_Print_FixCount = 10
                        Item_Print_Width_Space = 1.38
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_KingakuGokei
                        Item_Name = "売価金額合計"
                        Item_Print_X = 98
                        Item_Print_Y = 26.7
                        Item_SampleData = "9999999999"
                        Item_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Item_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        Item_Print_FixCount = 10
                        Item_Print_Width_Space = 1
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TaxUriage
                        Item_Name = "税抜金額"
                        Item_Print_X = 98
                        Item_Print_Y = 28.5
                        Item_SampleData = "9999999999"
                        Item_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Item_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        Item_Print_FixCount = 10
                        Item_Print_Width_Space = 1
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiBaikagokei
                        Item_Name = "訂正売価合計"
                        Item_Print_X = 94.5
                        Item_Print_Y = 30.1
                        Item_SampleData = "9999999999"
                        Item_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Item_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        Item_Print_FixCount = 10
                        Item_Print_Width_Space = 1.38
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_BeiranD
                        Item_Name = "D欄"
                        ' D欄 is the widest text field at 48, and it starts at X 68 with four
                        ' centred rows at Y 31.4.
                        Item_Print_X = 68
                        Item_Print_Y = 31.4
                        Item_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* ------------------- D(1) ------------------- *,* ------------------- D(2) ------------------- *,* ------------------- D(3) ------------------- *,* ------------------- D(4) ------------------- *", vbCrLf)
                        Item_Print_Row_Count = 4
                        Item_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center
                        Item_Print_Width_Count = 48

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Other_Message
                        'その他情報
                        Item_Visible = False
                        Item_Style = NSDClass.NSD_PrintOutItem_Style.Style_Name
                        Item_Name = "その他情報"
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Sonota_JisyaDenpyouNo
                        Item_Name = "自社伝票№"
                        Item_Visible = False
                        ' 自社伝票№ at X 6, Y 1 is placed higher than any other field. Its two rows
                        ' align to the bottom instead of the centre.
                        Item_Print_X = 6
                        Item_Print_Y = 1
                        ' This is built with vbCrLf directly, giving two lines for the two
                        ' bottom-aligned rows.
                        Item_SampleData = "0000" & vbCrLf & "0001"
                        Item_Print_Row_Count = 2
                        Item_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Bottom
                        Item_Print_Width_Count = 5
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Sonota_SeikyuuDate
                        Item_Name = "請求日"
                        Item_Visible = False
                        ' 請求日 shares X 104 with 伝票番号 and shares Y 3.7 with 得意先№. Like them it is
                        ' hidden by default.
                        Item_Print_X = 104
                        Item_Print_Y = 3.7
                        Item_SampleData = "9999/99/99"
                        Item_Print_Width_Count = 10
                        Item_DayChange = True
                        Item_DayChangeFormat = "yyyy/MM/dd"

                    ' The defaults an unknown index ends up with are a visible Style_Data entry
                    ' with no name or sample and one print slot.
                    Case Else
                        bln = False
                End Select

                ' ByRef lets a Nothing argument come back as a new item. An existing item is
                ' overwritten field by field.
                If (ClsRef_Item Is Nothing) = True Then
                    ClsRef_Item = New NSDPrinterPrintInfo.NSDPPI_ItemInfo
                End If

                ' Every field is overwritten, not only the ones a case changed. An item reused
                ' from another index therefore loses all of its old values.
                With ClsRef_Item
                    .Str_ItemName = Item_Name
                    .Int_ItemStyle = Item_Style
                    .Bln_Print = Item_Visible     '非表示指定

                    .Sng_Print_X = Item_Print_X
                    .Sng_Print_Y = Item_Print_Y
                    .Sng_Print_Hosei_X = Item_Print_Hosei_X
                    .Sng_Print_Hosei_Y = Item_Print_Hosei_Y
                    .Int_HorizontalSettingStyle = Item_Print_HorizontalSettingStyle
                    ' Width_Count and FixCount are both stored, whichever horizontal style was
                    ' chosen. The one that style does not use holds its default of 0.
                    .Sng_Print_Width_Count = Item_Print_Width_Count
                    .Int_Print_Width_Align = Item_Print_Width_Align
                    .Int_Print_FixCount = Item_Print_FixCount
                    .Int_Print_FixCount_Align = Item_Print_FixCount_Align
                    .Sng_Print_Width_Space = Item_Print_Width_Space

                    .Int_HorizontalMaxCount = Item_HorizontalMaxCount
                    .Sng_Print_Row_Count = Item_Print_Row_Count
                    .Int_Print_Row_Align = Item_Print_Row_Align

                    .Int_VerticalMaxCount = Item_VerticalMaxCount
                    .Sng_Print_AddX = Item_Print_AddX
                    .Sng_Print_AddY = Item_Print_AddY
                    .Str_Add_BeforeString = Item_Str_Add_BeforeString
                    .Str_Add_AfterString = Item_Str_Add_AfterString
                    .Bln_DayChange = Item_DayChange
                    ' CStr of Nothing stays Nothing, so only the date fields get a format string.
                    .Str_DayChangeFormat = CStr(Item_DayChangeFormat)

                    'フォント情報をコピー
                    If Item_FontInfo Is Nothing = True Then
                        .Cls_Font = Nothing
                    Else
                        ' CType converts the result of Clone back to NSDFontInfo for Cls_Font.
                        .Cls_Font = CType(Item_FontInfo.Clone(), NSDClass.NSD_FontInfo.NSDFontInfo)
                    End If

                    '複数行の時は複数行確保
                    .Int_MaxPrintDataCount = Item_MaxDispDataCount
                    ' The arrays are sized to the slot count, e.g. 8 slots give indexes 0 to 7. A
                    ' count of 0 gives empty arrays. A negative count throws, and the Catch leaves
                    ' the item with only the fields set before this point.
                    ReDim .Str_PrintData(Item_MaxDispDataCount - 1)
                    ' All three arrays get the same length, one entry per print slot.
                    ReDim .Int_StrikethroughLineStyle(Item_MaxDispDataCount - 1)
                    ReDim .Bln_StrikethroughLine(Item_MaxDispDataCount - 1)
                    ' SetReadDataToPrintData reads this value back for Meisai_TeiseiSuu in sample
                    ' mode.
                    .Str_SampleData = Item_SampleData
                    .Int_SampleDataStyle = Item_SampleDataStyle

                End With
            Catch ex As Exception
                ' ClsRef_Item keeps whatever was assigned before the failure, so a False result
                ' does not mean the item is untouched.
                bln = False
            End Try

            ' This is True only when the index matched a case and nothing threw.
            Return bln
        End Function
        ''' <summary>
        ''' Fills the print data of each printable layout item from the header and detail records,
        ''' or from the layout's sample text when BlnVal_SampleDataSet is True.
        ''' ClsRef_PPI.EntryItems must be indexed by NSD_UriageDenpyou_Data_PrintState_Index.
        ''' </summary>
        Public Sub SetReadDataToPrintData(ByVal ClsVal_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info _
                                        , ByVal ClsVal_MeisaiData As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info() _
                                        , ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo _
                                        , Optional ByVal BlnVal_SampleDataSet As Boolean = False _
                                        , Optional ByVal BlnVal_Preview As Boolean = False _
                                        , Optional ByVal IntVal_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE = NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)
            ' This is declared outside the Try so the Finally can clear it on every path,
            ' including the early exits.
            Dim PrintDataGloup As NSD_DATA_VALUE_INFO = Nothing
            ' Any exception is rethrown by the Catch below. Unlike Set_Item, this method reports
            ' failures to its caller instead of returning a flag.
            Try
                Dim intCnt As Integer = 0
                Dim Drawing_Str As String
                Dim lngCnt As Integer

                '(現時点では席次印刷は想定していない)
                PrintDataGloup = New NSD_DATA_VALUE_INFO
                ' All inputs travel in one object, so GetDataValue reads the records, layout,
                ' flags and current index from a single argument.
                With PrintDataGloup
                    ' The header record, the detail array and the layout are stored as they were
                    ' given. GetDataValue and the loop below reach them only through
                    ' PrintDataGloup.
                    .Cls_HeaderData = ClsVal_HeaderData
                    .Cls_MeisaiData = ClsVal_MeisaiData
                    .Cls_PPI = ClsRef_PPI
                    .Bln_SampleDataSet = BlnVal_SampleDataSet
                    .Bln_Preview = BlnVal_Preview
                    .Int_CustomerNameStyle = IntVal_CustomerNameStyle

                    'スタイル固定なのでここで対象スタイルを取得してしまう
                    .Int_MyIndex = Cls_UriageDenpyou.GetExclusiveDenpyouStyleNo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02, .Cls_PPI.Int_LayoutNo)
                    ' ClsVal_HeaderData must not be Nothing. Reading Str_CustomerLinkNo would
                    ' throw, and the Catch would end the sub before any item is filled.
                    .Cls_CalcInfo = Cls_UriageDenpyou.GetCalcInfo(.Cls_HeaderData.Str_CustomerLinkNo, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02)

                    ' There is one correction quantity per detail record. A ClsVal_MeisaiData of
                    ' Nothing throws here and the Catch ends the sub with nothing filled; an empty
                    ' array gives an empty list.
                    ReDim .Str_TeiseiSuu(.Cls_MeisaiData.Length - 1)
                    If .Bln_SampleDataSet = True Then
                        '各データを取得
                        For intCnt = 0 To .Str_TeiseiSuu.Length - 1
                            ' In sample mode every row gets the layout's sample correction
                            ' quantity instead of record values. The record count still decides
                            ' how many rows there are.
                            .Str_TeiseiSuu(intCnt) = .Cls_PPI.EntryItems(NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiSuu).Str_SampleData
                        Next
                    Else
                        '各データを取得
                        For intCnt = 0 To .Str_TeiseiSuu.Length - 1
                            ' In data mode, row N takes the value of detail record N, so
                            ' Str_TeiseiSuu lines up one to one with ClsVal_MeisaiData.
                            .Str_TeiseiSuu(intCnt) = .Cls_MeisaiData(intCnt).Str_TeiseiSuu
                            If String.IsNullOrEmpty(.Str_TeiseiSuu(intCnt)) = False Then
                                ' Thousands separators are stripped, so "1,200" becomes "1200".
                                ' Nothing or empty values are kept as they are.
                                .Str_TeiseiSuu(intCnt) = .Str_TeiseiSuu(intCnt).Replace(",", "")
                            End If
                        Next
                    End If
                    ' One NSDDate is created per call and carried in PrintDataGloup for all items.
                    .OneDate = New NSDDate
                End With

' Nothing in this method sets Int_ItemIndex, so the walk starts from the value a new
' NSD_DATA_VALUE_INFO holds.
NextTableIndex:
                ' The loop walks item indexes up to Sonota_SeikyuuDate, so that must stay the
                ' highest value in NSD_UriageDenpyou_Data_PrintState_Index. An item added after it
                ' would never receive print data.
                Do Until PrintDataGloup.Int_ItemIndex > NSD_UriageDenpyou_Data_PrintState_Index.Sonota_SeikyuuDate '項目終了まで
                    ' Entries whose layout flag is False skip GetDataValue altogether. Set_Item
                    ' gives this flag to the *_Message headings by default.
                    If (PrintDataGloup.Cls_PPI.EntryItems(CInt(PrintDataGloup.Int_ItemIndex)).Bln_Print = False) Then
                        'NG
                        '「取引先名無印字」の場合、印刷するように変更する。
                        If Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False Then
                            ' Outside the sample program, the customer name is printed even when
                            ' the layout hides it. The True flag is written back into the layout's
                            ' EntryItems, so it stays True on that layout for later calls too.
                            If PrintDataGloup.Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName Then
                                PrintDataGloup.Cls_PPI.EntryItems(CInt(PrintDataGloup.Int_ItemIndex)).Bln_Print = True
                            Else
                                PrintDataGloup.Int_ItemIndex += 1
                                ' Jumping to the label re-tests the Do Until condition, so this
                                ' moves on to the next item. The index must be increased first, or
                                ' the same hidden item would loop forever.
                                GoTo NextTableIndex
                            End If
                        Else
                            ' In the sample program no hidden entry is forced on, so 取引先名 is
                            ' skipped like every other hidden entry.
                            PrintDataGloup.Int_ItemIndex += 1
                            GoTo NextTableIndex
                        End If
                    End If


                    ' When the layout entries come from Set_Item, header and footer entries have
                    ' one slot and detail entries have Item_MaxMeisaiCount slots. A detail item
                    ' under style 0 therefore gets an NSDOneItemPrintInfo with 8 slots.
                    If PrintDataGloup.Cls_PrintInfo Is Nothing Then
                        PrintDataGloup.Cls_PrintInfo = New NSDOneItemPrintInfo(PrintDataGloup.Cls_PPI.EntryItems(CInt(PrintDataGloup.Int_ItemIndex)).Int_MaxPrintDataCount)
                    End If
                    ' The sample flag is copied onto each print info, since a new one is built for
                    ' every item.
                    PrintDataGloup.Cls_PrintInfo.BlnCls_SampleDataSet = PrintDataGloup.Bln_SampleDataSet

                    '取消し線をセット
                    If (PrintDataGloup.Cls_PrintInfo.IntCls_StrikethroughLineStyle Is Nothing) = False Then
                        For lngCnt = 0 To PrintDataGloup.Cls_PrintInfo.IntCls_StrikethroughLineStyle.Length - 1
                            PrintDataGloup.Cls_PrintInfo.BlnCls_StrikethroughLine(lngCnt) = False
                            PrintDataGloup.Cls_PrintInfo.IntCls_StrikethroughLineStyle(lngCnt) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Int_LineStyle
                        Next
                    End If

                    ' GetDataValue receives the whole group, including Int_ItemIndex and
                    ' Cls_PrintInfo. It signals through Bln_NotDataSet and Bln_Exit, which are
                    ' tested right after it returns.
                    Drawing_Str = GetDataValue(PrintDataGloup)
                    ' When GetDataValue sets Bln_NotDataSet, its return value is dropped and
                    ' whatever it left in StrCls_Data stays. Otherwise only slot 0 is written
                    ' here.
                    If PrintDataGloup.Bln_NotDataSet = False Then
                        PrintDataGloup.Cls_PrintInfo.StrCls_Data(0) = Drawing_Str
                    End If

                    ' Bln_Exit stops the whole fill before SetPrintData runs for the current item,
                    ' so that item and all later ones keep the print data they had before.
                    If PrintDataGloup.Bln_Exit = True Then
                        ' Exit Sub still passes through the Finally, which clears PrintDataGloup.
                        Exit Sub
                    End If

                    ' This must run before Cls_PrintInfo is disposed and cleared below, because it
                    ' hands that object over for the current layout item.
                    Cls_UriageDenpyou.SetPrintData(PrintDataGloup.Cls_PPI.EntryItems(CInt(PrintDataGloup.Int_ItemIndex)), PrintDataGloup.Cls_PrintInfo, Cls_Item)

                    '次のデータへ
                    PrintDataGloup.Int_ItemIndex += 1
                    ' Clearing this each time makes the check at the top of the loop build a new
                    ' NSDOneItemPrintInfo sized for the next item's Int_MaxPrintDataCount.
                    If PrintDataGloup.Cls_PrintInfo IsNot Nothing Then
                        ' Dispose runs after SetPrintData returns and before the next item's print
                        ' info is built, so each print info lasts for one pass of the loop.
                        PrintDataGloup.Cls_PrintInfo.Dispose()
                        PrintDataGloup.Cls_PrintInfo = Nothing
                    End If
                Loop

            Catch ex As Exception
                ' Throw with no argument rethrows the same exception and keeps its stack trace.
                ' The Finally still runs before the exception leaves this method.
                Throw
            Finally
                ' This only drops the reference; the records and layout passed in are left as they
                ' are.
                PrintDataGloup = Nothing

            End Try

        End Sub

    End Class

End Class
