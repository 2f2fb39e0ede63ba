Partial Public Class NSDUriageDenpyou
    Implements ICloneable

#Region "ネક뛄"
#Region "売上転リクラス"
    ''' <summary>
    ''' 売上転リクラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class NSDUriage_Turnaround
        Implements IDisposable

#Region "設定項目"

        ''' <summary>
        ''' Fills ClsRef_Item with the print layout of one slip item, chosen by IntVal_Index (0 to
        ''' 59), for the slip style in Cls_Item.IntCls_DenpyouStyleNo (0 to 7). Every layout value
        ''' is a literal in this method, so moving a field on paper means editing the matching style
        ''' branch of that item. The function returns False only for an index outside 0..59. Even
        ''' then ClsRef_Item is still filled, with the defaults declared below.
        ''' </summary>
        Public Function Set_Item(ByVal IntVal_Index As Integer, ByRef ClsRef_Item As NSDPrinterPrintInfo.NSDPPI_ItemInfo) As Boolean
            ' The flag starts True, and only the Case Else branch of the index Select sets it to
            ' False. The Catch block at the end does not touch it. So when an exception stops the
            ' work for an index from 0 to 59, the method still returns True, even though the
            ' assignments into ClsRef_Item stopped partway.
            Dim BlnRtn_Flg As Boolean = True


            ' The Try block covers both phases: choosing the values in locals and copying them
            ' into ClsRef_Item. An exception in either phase skips every later statement and goes
            ' straight to the Return at the end. A field assigned before the exception keeps its
            ' new value, and a field after it keeps whatever the item held before.
            Try

#Region "初期化"

                ' Defaults to True. It is set to False for the group headings 0, 20, 41 and 57,
                ' the barcodes 40 and 56, ケース数量合計, 自社伝票№, 請求日, and 納品日 in styles 4 and 5. Those
                ' items still receive a full layout; only Bln_Print differs.
                Dim BlnPrint_Flg As Boolean = True

                ' Every index from 0 to 59 assigns a name before its style Select runs, so the
                ' name is Nothing only on the Case Else path.
                Dim StrItemName As String = Nothing
                ' Style_Data is the default. Group headings switch to Style_Name, items with no
                ' place on a given style switch to Style_NotVisible, and the two barcode items
                ' switch to Style_PrintBarCode.
                Dim PrintOutItem_Style As NSDClass.NSD_PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_Data

                ' X and Y stay 0 for group headings, for NotVisible entries, and for any style
                ' number outside 0..7. 自社伝票№ sets X to 0 on purpose in styles 0 and 1.
                Dim SngPrint_X As Single = 0
                ' Y values in this method run from 0.3 (A, B and C in style 1) to 57.3 (the
                ' corrected totals in style 7). Header items 1 to 19 stay at 8.2 or less, except
                ' E欄 in style 4 at 24. Detail rows begin between 6.4 and 12.9. Footer items sit
                ' between 22.2 and 28 in styles 0 to 5, near 30 to 33 in style 6, and near 53 to
                ' 57 in style 7.
                Dim SngPrint_Y As Single = 0

                ' Under Style_Width the field is measured by SngPrint_Width_Count. Items that
                ' switch to Style_FixInputCount are measured by IntPrint_FixCount and
                ' Alignment_FixCount instead, and most of them leave the width count at 0. The
                ' date items are the exception: they set a width count of 6 before their style
                ' Select, and that value stays on the styles that switch to FixInputCount.
                Dim Print_HorizontalSettingStyle As NSDClass.NSD_Print_Horizontal_Setting_Style = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width

                ' The width counts follow the samples, with a full-width character taking two
                ' columns and a half-width one taking one. For example, "*------社名欄------*" has 14
                ' ASCII characters plus three full-width ones, 14 + 6 = 20, which matches the
                ' width of 20 set for it.
                Dim SngPrint_Width_Count As Single = 0
                ' Nothing in this method changes this value, so every item stores Left as its
                ' width alignment.
                Dim Alignment_Width As NSDClass.NSD_HorizontalAlignment = NSDClass.NSD_HorizontalAlignment.Left

                ' Where FixInputCount is used, the count normally equals the sample length. For
                ' example, "999999999" has nine cells, right-aligned, so a shorter amount is
                ' padded on the left.
                Dim IntPrint_FixCount As Integer = 0
                ' Every branch that switches an item to FixInputCount sets this alignment itself,
                ' so this Left default only reaches Style_Width items. Right is the usual choice.
                ' Left is chosen for 伝票番号 in style 5, 発注日 and 納品日 in styles 4 and 5, F欄 in style
                ' 4, and G欄 in styles 2 and 4. For those items a shorter value starts at X instead
                ' of being pushed to the last cell.
                Dim Alignment_FixCount As NSDClass.NSD_HorizontalAlignment = NSDClass.NSD_HorizontalAlignment.Left

                ' Never changed below, so every item stores 0.
                Dim IntHorizontalMaxCount As Integer = 0

                ' This is the spacing between cells. Most Style_Width and FixInputCount fields use
                ' 1. Styles 4 and 5 and the corrected totals use 1.45 to 2. Items that never set
                ' it store 0.
                Dim SngPrint_Width_Space As Single = 0

                ' Multi-line boxes set this to the number of lines in their sample. For example,
                ' A欄 joins three labels and sets 3, and 自社伝票№ has two lines and sets 2.
                Dim SngPrint_Row_Count As Single = 1
                ' Top applies only to single-row items. Every multi-row box below picks Center,
                ' except 自社伝票№, which picks Bottom.
                Dim Alignment_Row As NSDClass.NSD_VerticalAlignment = NSDClass.NSD_VerticalAlignment.Top

                ' 0 for every item except A欄 in style 2, which prints one line there and sets 1.
                Dim IntVerticalMaxCount As Integer = 0


                ' Never changed below, so every item stores zero correction on both axes.
                Dim SngPrint_HoseiX As Single = 0
                Dim SngPrint_HoseiY As Single = 0


                ' Nothing means the item carries no font of its own. Only certain FixInputCount
                ' fields, mostly in styles 4 and 5 plus the corrected totals, create a font: ＭＳ
                ' ゴシック at size 16.
                Dim Font As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing

                ' Only the detail items 21 to 40 raise this count, to IntMaxRow. For a style
                ' number from 0 to 7 that gives 6, 9, 10 or 20. For any other style number, the
                ' value read from Cls_Item.IntCls_MaxMeisaiCount is used unchanged. It then sets
                ' the upper bound of the three arrays sized at the end of the method.
                Dim IntMaxPrintDataCount As Integer = 1

                ' Stays Nothing for the group headings, and for NotVisible entries of items whose
                ' sample is set inside the style Select. Date items set their sample before the
                ' Select, so even their NotVisible entries carry it.
                Dim StrSampleData As String = Nothing

                ' Never changed below, so every item stores Style_Normal.
                Dim PrintOutItem_SampleDataStyle As NSDClass.NSD_PrintOutItem_SampleDataStyle = NSDClass.NSD_PrintOutItem_SampleDataStyle.Style_Normal

                ' AddX is never changed. AddY is set only on the detail items 21 to 40, and on
                ' ケース数量合計 and 合計数量 in style 5.
                Dim SngPrint_AddX As Single = 0
                Dim SngPrint_AddY As Single = 0

                ' CODE_UnKnown and the two -1 numbers stay in place for every item except 40 and
                ' 56, the only barcode items.
                Dim Int_BarcodeStyle As NSDBarcodeInfo.CYRIBEX_BARCODE_KIND = NSDBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_UnKnown

                ' 明細バーコード (index 40) sets 1 here and バーコード伝票番号 (index 56) sets 0. These are the
                ' only two items that change it.
                Dim IntBarcodeInfoNo As Integer = -1
                Dim IntBarcodeValueInfoNo As Integer = -1

                ' Never assigned below, so both strings are stored as Nothing on every item.
                Dim StrAdd_BeforeString As String = Nothing
                Dim StrAdd_AfterString As String = Nothing

                ' Only 実納品日, 発注日, 納品日 and 請求日 set this flag. The format is declared as Object but
                ' always receives a String here, and it reaches Str_DayChangeFormat through an
                ' implicit conversion.
                Dim DayChangeFlg As Boolean = False
                ' 請求日 alone uses the ten-character "yyyy/MM/dd". 実納品日, 発注日 and 納品日 use "yyMMdd".
                ' Every other item leaves this Nothing, and that Nothing is copied into
                ' Str_DayChangeFormat at the end.
                Dim DayChangeFormat As Object = Nothing


                '　1レコードの最大行数
                Dim IntMaxRow As Integer = Cls_Item.IntCls_MaxMeisaiCount

                '　売上伝票で行数指定があった場合　行数を変更する。
                Select Case Cls_Item.IntCls_DenpyouStyleNo
                    ' Every style number from 0 to 7 replaces the value read from
                    ' Cls_Item.IntCls_MaxMeisaiCount, so that value survives only for a style
                    ' number outside 0..7. IntMaxRow sizes the data arrays of every detail item
                    ' (indexes 21 to 40). For example, style 1 gives 9, so 品名 and the other detail
                    ' items each get nine slots, 0 To 8.
                    Case 0
                        ' Styles 0, 2, 3, 4 and 5 all allow six detail rows. Only styles 1, 6 and
                        ' 7 change the count, to 9, 10 and 20. Those three styles also move their
                        ' footer items lower to match the longer detail area.
                        IntMaxRow = 6
                    ' Style 1 allows nine detail rows. Its header items sit higher up (Y 0.3 to
                    ' 4.5, against 1 to 7 in style 0) to make room for them.
                    Case 1
                        ' With nine rows and a step of 2, the lower detail line of style 1 at 7.4
                        ' moves 9 × 2 = 18 to 25.4. The footer totals of style 1 sit at Y 25, just
                        ' above that.
                        IntMaxRow = 9
                    Case 2
                        ' In style 2, the uncorrected detail line sits at 11.5. Six steps of 2
                        ' give 11.5 + 12 = 23.5, which is exactly the Y of 合計数量, 原価金額合計 and 売価金額合計
                        ' in this style.
                        IntMaxRow = 6
                    Case 3
                        ' Style 3 follows the same rule: its lower line at 11.9 plus six steps of
                        ' 2 gives 23.9, the Y used by 合計数量, 原価金額合計 and 売価金額合計 in style 3.
                        IntMaxRow = 6
                    Case 4
                        ' Styles 4 and 5 also take six rows, but their detail items step by 1.89
                        ' instead of 2. Six steps therefore add 11.34 rather than 12, and their
                        ' footer Y values are set by hand (22.2 to 24.2) rather than following
                        ' that sum exactly.
                        IntMaxRow = 6
                    Case 5
                        IntMaxRow = 6
                    Case 6
                        ' Style 6 takes ten rows, and its detail items start at Y 9.8.
                        IntMaxRow = 10
                    Case 7
                        ' Style 7 takes twenty rows. Its footer items sit about 24 lower than in
                        ' style 6 (for example F欄 at 53.9 against 29.8).
                        IntMaxRow = 20
                End Select

#End Region

#Region "設定（客先）"
                ' The item indexes run from 0 to 59 with no gaps. Most cases first set values
                ' shared by every style, then run a nested Select on the style number, which can
                ' override them. None of the nested Selects has a Case Else, so a style number
                ' outside 0..7 leaves X, Y and the sample at their defaults, while keeping
                ' whatever the case set before its nested Select.
                Select Case IntVal_Index
                    ' A group heading: only a name and Style_Name are set, and every position
                    ' field keeps its default.
                    Case 0
#Region "ヘッダー情報"

                        ' Items 1 to 19 follow this heading. The next heading is index 20, which
                        ' opens the detail items. Like the other three headings, this one receives
                        ' only a name, Style_Name and Bln_Print False, and every layout value
                        ' reaches the item at its default.
                        BlnPrint_Flg = False
                        PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_Name
                        StrItemName = "ヘッダー情報"
#End Region

#Region "A欄"
                    ' A to D are three-line boxes in a row, except in style 2, where A欄 is one
                    ' line, and in style 5, where each box has two lines.
                    Case 1
                        ' A欄 sets only its name before the style Select. For a style number
                        ' outside 0..7, the item therefore reaches the copy step as a Style_Width
                        ' entry with X, Y, width and row count at their defaults and no sample.
                        ' The same holds for every item whose settings all sit inside the style
                        ' Select.
                        StrItemName = "A欄"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' With width 4 starting at X 5, the box ends at 9, which is
                                ' exactly where B欄 begins (5 + 4 = 9). Changing this width means
                                ' moving B, C and D too.
                                SngPrint_X = 5
                                ' In style 0, A, B, C and D all start at Y 1, and E欄 shares that Y
                                ' at X 94. This makes the top row of the slip: four boxes from X 5
                                ' to 49, then E欄 from 94 to 111.
                                SngPrint_Y = 1
                                ' Three comma-separated labels are passed to NSDJoin together with
                                ' vbCrLf, one label for each line of the box. The row count of 3
                                ' set two lines below matches those three labels. Each label is
                                ' four characters, which matches the width of 4.
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*A1*,*A2*,*A3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            ' Style 1 keeps the X values of style 0 and only raises Y, here from 1
                            ' to 0.3.
                            Case 1
                                SngPrint_X = 5
                                ' Styles 0 and 1 give A, B and C the same X values, 5, 9 and 13,
                                ' and D欄 keeps 19 as well. Only Y changes: A to C move up from 1
                                ' to 0.3, and D欄 to 0.4.
                                SngPrint_Y = 0.3
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*A1*,*A2*,*A3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 2
                                ' Style 2 prints a single line here. Row count stays 1, and the
                                ' vertical maximum count is set to 1.
                                SngPrint_X = 10
                                ' In style 2, Y 3 puts this one-line A欄 below the B to D boxes at
                                ' 1.4 and above 社名 at 5.4. X 10 is also the X of 品名 and 明細バーコード in
                                ' this style.
                                SngPrint_Y = 3

                                StrSampleData = "*A1*"
                                IntVerticalMaxCount = 1
                                SngPrint_Width_Count = 4
                            Case 3
                                ' Style 3 places A, B and C four columns apart, at 10, 14 and 18,
                                ' all on Y 0.9. Each box is four wide, so C欄 ends at 22, three
                                ' columns before D欄 at 25.
                                SngPrint_X = 10
                                SngPrint_Y = 0.9
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*A1*,*A2*,*A3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 4
                                ' The width of 21 matches the sample: "*------- A(1)-------*" is 1
                                ' + 7 + 5 + 7 + 1 = 21 columns.
                                SngPrint_X = 12
                                ' From 12, the 21-column box ends at 12 + 21 = 33, one column
                                ' before B欄 at 34 in this style. A wider A欄 sample in style 4
                                ' would run into B欄.
                                SngPrint_Y = 1.8
                                ' The three lines differ only in the digit inside the parentheses,
                                ' so each one is exactly 21 columns, the width set below.
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*------- A(1)-------*,*------- A(2)-------*,*------- A(3)-------*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 21
                            Case 5
                                ' Style 5 has two lines per box, 3 columns wide. Its samples "*A1"
                                ' and "*A2" are three characters each.
                                SngPrint_X = 9
                                ' Style 5 steps A, B and C by 4 from X 9, to 9, 13 and 17. Each
                                ' box is three wide, so one empty column separates them. D欄 then
                                ' starts at 22, two columns after C欄 ends at 20.
                                SngPrint_Y = 2
                                ' Only two labels are joined here, so the row count of 2 set below
                                ' matches. The other styles use a third line for this box.
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*A1,*A2", vbCrLf)

                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 3
                            Case 6
                                ' Styles 6 and 7 use the same X as style 3 for A, B and C: 10, 14
                                ' and 18. Only D欄 differs, 24 here against 25 in style 3.
                                SngPrint_X = 10
                                SngPrint_Y = 0.8
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*A1*,*A2*,*A3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            ' Style 7 uses the X values of style 6 for header items, moved down by
                            ' 0.9 here (0.8 becomes 1.7). The same holds for B to D and E.
                            Case 7
                                SngPrint_X = 10
                                SngPrint_Y = 1.7
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*A1*,*A2*,*A3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                        End Select
#End Region

#Region "B欄"
                    ' In styles 0, 1 and 3 the B box begins where A ends: 5 + 4 = 9 in style 0,
                    ' and 10 + 4 = 14 in style 3.
                    Case 2
                        StrItemName = "B欄"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngPrint_X = 9
                                ' B欄 shares the Y of A欄 in every style except style 2, where B to
                                ' D sit at 1.4 and A欄 at 3. For example, both are at 1 in style 0,
                                ' 0.9 in style 3 and 1.8 in style 4.
                                SngPrint_Y = 1
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*B1*,*B2*,*B3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 1
                                SngPrint_X = 9
                                SngPrint_Y = 0.3
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*B1*,*B2*,*B3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 2
                                ' In style 2, B to D form a separate group starting at 32, because
                                ' A欄 there is a one-line box at X 10.
                                SngPrint_X = 32
                                ' Y 1.4 is also the Y of E欄 (X 58) and of バーコード伝票番号 (X 58.5) in
                                ' style 2. The top row of this style therefore holds B, C, D, E
                                ' and the slip barcode.
                                SngPrint_Y = 1.4
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*B1*,*B2*,*B3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 3
                                SngPrint_X = 14
                                SngPrint_Y = 0.9
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*B1*,*B2*,*B3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 4
                                SngPrint_X = 34
                                SngPrint_Y = 1.8
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*B1*,*B2*,*B3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 5
                                ' In style 5, A欄 covers 9 to 12 and B欄 covers 13 to 16. The same
                                ' one-column gap follows B欄 before C欄 at 17.
                                SngPrint_X = 13
                                SngPrint_Y = 2
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*B1,*B2", vbCrLf)

                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 3
                            Case 6
                                SngPrint_X = 14
                                SngPrint_Y = 0.8
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*B1*,*B2*,*B3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 7
                                SngPrint_X = 14
                                SngPrint_Y = 1.7
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*B1*,*B2*,*B3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                        End Select
#End Region

#Region "C欄"
                    ' C欄 follows B欄 at a step of 4, for example 9 + 4 = 13 in style 0, and 13 + 4
                    ' = 17 in style 5, where the width is 3.
                    Case 3
                        StrItemName = "C欄"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngPrint_X = 13
                                SngPrint_Y = 1
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*C1*,*C2*,*C3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 1
                                SngPrint_X = 13
                                SngPrint_Y = 0.3
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*C1*,*C2*,*C3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 2
                                ' In style 2, B, C and D sit at 32, 36 and 40, each four wide, so
                                ' they meet edge to edge with no gaps: 32 + 4 = 36 and 36 + 4 =
                                ' 40.
                                SngPrint_X = 36
                                SngPrint_Y = 1.4
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*C1*,*C2*,*C3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 3
                                ' Style 3 also steps by 4 (10, 14, 18). C欄 ends at 22, three
                                ' columns before D欄 at 25.
                                SngPrint_X = 18
                                SngPrint_Y = 0.9
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*C1*,*C2*,*C3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 4
                                ' In style 4, B ends at 34 + 4 = 38, and C starts at 38.5, with D
                                ' following at 43.5.
                                SngPrint_X = 38.5
                                SngPrint_Y = 1.8
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*C1*,*C2*,*C3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 5
                                SngPrint_X = 17
                                SngPrint_Y = 2
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*C1,*C2", vbCrLf)

                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 3
                            Case 6
                                SngPrint_X = 18
                                SngPrint_Y = 0.8
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*C1*,*C2*,*C3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 7
                                SngPrint_X = 18
                                SngPrint_Y = 1.7
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*C1*,*C2*,*C3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                        End Select
#End Region

#Region "D欄"
                    ' D欄 is the wide box. Its width of 30 matches "*---------- D(1)
                    ' ------------*", which is 1 + 10 + 6 + 12 + 1 = 30 columns. Styles 2 and 4
                    ' shrink it to four columns.
                    Case 4
                        StrItemName = "D欄"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, C ends at 13 + 4 = 17, and D starts 2 further right
                                ' at 19.
                                SngPrint_X = 19
                                SngPrint_Y = 1
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---------- D(1) ------------*,*---------- D(2) ------------*,*---------- D(3) ------------*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                ' From 19, the 30-column box ends at 49 in style 0. That leaves a
                                ' wide gap before 取引先名 at 71.5, which sits lower at Y 5.
                                SngPrint_Width_Count = 30
                            Case 1
                                SngPrint_X = 19
                                SngPrint_Y = 0.4
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---------- D(1) ------------*,*---------- D(2) ------------*,*---------- D(3) ------------*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 30
                            Case 2
                                SngPrint_X = 40
                                SngPrint_Y = 1.4
                                ' Styles 2 and 4 use the short "*D1*" labels with width 4, like A,
                                ' B and C, so all four boxes there are the same size.
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*D1*,*D2*,*D3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 3
                                ' Style 3 starts D欄 at 25, so its 30 columns end at 55. 取引先名 in
                                ' style 3 starts at 73.5, on a lower line.
                                SngPrint_X = 25
                                SngPrint_Y = 0.9
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---------- D(1) ------------*,*---------- D(2) ------------*,*---------- D(3) ------------*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 30
                            Case 4
                                SngPrint_X = 43.5
                                SngPrint_Y = 1.8
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*D1*,*D2*,*D3*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 5
                                ' In style 5, the 30-column box runs from 22 to 52 on Y 2, at the
                                ' same height as A, B and C.
                                SngPrint_X = 22
                                SngPrint_Y = 2
                                ' Style 5 gives D two lines, like A to C in that style.
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---------- D(1) ------------*,*---------- D(2) ------------*", vbCrLf)

                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 30
                            Case 6
                                SngPrint_X = 24
                                SngPrint_Y = 0.8
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---------- D(1) ------------*,*---------- D(2) ------------*,*---------- D(3) ------------*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 30
                            Case 7
                                SngPrint_X = 24
                                SngPrint_Y = 1.7
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---------- D(1) ------------*,*---------- D(2) ------------*,*---------- D(3) ------------*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 30
                        End Select
#End Region

#Region "社名"
                    ' A single-line box. Each width matches its sample with full-width characters
                    ' counted twice. "*-----社名欄-----*" is 5 + 5 + 6 + 2 = 18, the width used in
                    ' styles 2 and 4.
                    Case 5
                        StrItemName = "社名"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, the 20-column name spans 8 to 28 at Y 5. 店名 takes
                                ' the same X and width two units lower, at 7.
                                SngPrint_X = 8
                                SngPrint_Y = 5
                                StrSampleData = "*------社名欄------*"

                                SngPrint_Width_Count = 20
                            Case 1
                                SngPrint_X = 8
                                SngPrint_Y = 3.4
                                StrSampleData = "*------社名欄------*"

                                SngPrint_Width_Count = 20
                            Case 2
                                SngPrint_X = 12
                                SngPrint_Y = 5.4
                                StrSampleData = "*-----社名欄-----*"

                                SngPrint_Width_Count = 18
                            Case 3
                                SngPrint_X = 13
                                SngPrint_Y = 5
                                StrSampleData = "*------社名欄------*"

                                SngPrint_Width_Count = 20
                            Case 4
                                SngPrint_X = 12
                                SngPrint_Y = 6
                                StrSampleData = "*-----社名欄-----*"

                                SngPrint_Width_Count = 18
                            Case 5
                                ' In style 5 the sample counts 14 columns while the width is 15.
                                SngPrint_X = 10.5
                                SngPrint_Y = 5.5
                                StrSampleData = "*---社名欄---*"

                                SngPrint_Width_Count = 15
                            Case 6
                                SngPrint_X = 12
                                ' Style 6 puts 社名 at Y 4.8 and style 7 at 6.5, a difference of
                                ' 1.7. Their 店名 lines differ by 1.6 (6.6 and 8.2). Both styles
                                ' keep X 12 and the 20-column width.
                                SngPrint_Y = 4.8
                                StrSampleData = "*------社名欄------*"

                                SngPrint_Width_Count = 20
                            Case 7
                                SngPrint_X = 12
                                SngPrint_Y = 6.5
                                StrSampleData = "*------社名欄------*"

                                SngPrint_Width_Count = 20
                        End Select
#End Region

#Region "店名"
                    ' Same layout as 社名, one line below it, with the same widths per style.
                    Case 6
                        StrItemName = "店名"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngPrint_X = 8
                                ' Y 7 in style 0 is also the Y of the whole header code row, from
                                ' 社・店コード through 便. 店名 ends at 8 + 20 = 28, one column before
                                ' 社・店コード at 29.
                                SngPrint_Y = 7
                                StrSampleData = "*------店名欄------*"

                                SngPrint_Width_Count = 20
                            Case 1
                                SngPrint_X = 8
                                ' Style 1 puts 店名 at 4.4, one unit below 社名 at 3.4. The code row
                                ' in this style uses 4.3 for the codes and 4.5 for the dates and
                                ' 便.
                                SngPrint_Y = 4.4
                                StrSampleData = "*------店名欄------*"

                                SngPrint_Width_Count = 20
                            Case 2
                                SngPrint_X = 12
                                SngPrint_Y = 7.4
                                StrSampleData = "*-----店名欄-----*"

                                SngPrint_Width_Count = 18
                            Case 3
                                SngPrint_X = 13
                                ' In style 3, 13 + 20 = 33, two columns before 社・店コード at 35 on the
                                ' same Y 7.
                                SngPrint_Y = 7
                                StrSampleData = "*------店名欄------*"

                                SngPrint_Width_Count = 20
                            Case 4
                                SngPrint_X = 12
                                ' Styles 4 and 5 put 店名 at Y 7.5, a little below their code rows
                                ' at 7.1 and 7.3. The name widths are 18 and 15 there, so 店名 ends
                                ' at 30 in style 4 and 25.5 in style 5.
                                SngPrint_Y = 7.5
                                StrSampleData = "*-----店名欄-----*"

                                SngPrint_Width_Count = 18
                            Case 5
                                SngPrint_X = 10.5
                                SngPrint_Y = 7.5
                                StrSampleData = "*---店名欄---*"

                                SngPrint_Width_Count = 15
                            Case 6
                                SngPrint_X = 12
                                ' In styles 6 and 7, 12 + 20 = 32, two columns before 社・店コード at 34
                                ' on the same Y.
                                SngPrint_Y = 6.6
                                StrSampleData = "*------店名欄------*"

                                SngPrint_Width_Count = 20
                            Case 7
                                SngPrint_X = 12
                                SngPrint_Y = 8.2
                                StrSampleData = "*------店名欄------*"

                                SngPrint_Width_Count = 20
                        End Select
#End Region

#Region "社・店コード"
                    ' The width of 12 matches "* 社･店ｺｰﾄﾞ*": "* " is 2, 社 and 店 are 2 each, the
                    ' half-width ･ is 1, the half-width ｺｰﾄﾞ is 4, and the closing * is 1.
                    Case 7
                        StrItemName = "社・店コード"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0 the field spans 29 + 12 = 41, which is exactly where
                                ' 分類コード starts.
                                SngPrint_X = 29
                                SngPrint_Y = 7
                                StrSampleData = "* 社･店ｺｰﾄﾞ*"

                                SngPrint_Width_Count = 12
                            Case 1
                                ' In style 1, the 12-column field spans 30 to 42, which is exactly
                                ' where 分類コード starts.
                                SngPrint_X = 30
                                SngPrint_Y = 4.3
                                StrSampleData = "* 社･店ｺｰﾄﾞ*"

                                SngPrint_Width_Count = 12
                            Case 2
                                ' In style 2 the code prints as six single-spaced digits from 32
                                ' to 38, ending before 分類コード at 40.
                                SngPrint_X = 32
                                SngPrint_Y = 7.4
                                StrSampleData = "999999"
                                SngPrint_Width_Count = 6
                                SngPrint_Width_Space = 1
                            Case 3
                                ' In style 3 it spans 35 to 47, which is where 分類コード begins on the
                                ' same line.
                                SngPrint_X = 35
                                SngPrint_Y = 7
                                StrSampleData = "* 社･店ｺｰﾄﾞ*"

                                SngPrint_Width_Count = 12
                            Case 4
                                ' Style 4 prints six right-aligned cells at a spacing of 1.5. The
                                ' span is 6 × 1.5 = 9, so the field ends at 41.4, left of 分類コード at
                                ' 43.5. Widening the count or the spacing needs that gap checked.
                                SngPrint_X = 32.4
                                SngPrint_Y = 7.1
                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16

                                SngPrint_Width_Space = 1.5
                            Case 5
                                ' Style 5 prints twelve cells at 1.55. The span is 12 × 1.55 =
                                ' 18.6, so the field ends at 45.5, just before 分類コード at 46.5.
                                SngPrint_X = 26.9

                                SngPrint_Y = 7.3
                                ' The twelve-digit sample fills all twelve cells. In the styles
                                ' that keep Style_Width, 12 columns are also reserved, through the
                                ' width count.
                                StrSampleData = "999999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 12
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                                SngPrint_Width_Space = 1.55
                            Case 6
                                ' Styles 6 and 7 place it at 34 to 46, ending exactly where 分類コード
                                ' starts at 46.
                                SngPrint_X = 34
                                SngPrint_Y = 6.6
                                StrSampleData = "* 社･店ｺｰﾄﾞ*"

                                SngPrint_Width_Count = 12
                            Case 7
                                SngPrint_X = 34
                                SngPrint_Y = 8.2
                                StrSampleData = "* 社･店ｺｰﾄﾞ*"

                                SngPrint_Width_Count = 12
                        End Select
#End Region

#Region "分類コード"
                    ' A four-digit code. In style 0 it spans 41 + 4 = 45, one column before 伝票区分
                    ' at 46.
                    Case 8
                        StrItemName = "分類コード"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngPrint_X = 41
                                SngPrint_Y = 7
                                StrSampleData = "1234"

                                SngPrint_Width_Count = 4
                            Case 1
                                ' In style 1 it spans 42 to 46, one column before 伝票区分 at 47.
                                SngPrint_X = 42
                                SngPrint_Y = 4.3
                                StrSampleData = "1234"

                                SngPrint_Width_Count = 4
                            Case 2
                                ' In style 2 it spans 40 + 4 = 44, and 伝票区分 starts at 49.
                                SngPrint_X = 40
                                SngPrint_Y = 7.4
                                StrSampleData = "1234"
                                SngPrint_Width_Count = 4
                                SngPrint_Width_Space = 1

                            Case 3
                                ' In style 3 it spans 47 to 51, one column before 伝票区分 at 52.
                                SngPrint_X = 47
                                SngPrint_Y = 7
                                StrSampleData = "1234"

                                SngPrint_Width_Count = 4
                            Case 4
                                ' Style 4 uses four right-aligned cells at 1.5, so 43.5 + 6 =
                                ' 49.5, left of 伝票区分 at 55.9.
                                SngPrint_X = 43.5

                                SngPrint_Y = 7.1
                                StrSampleData = "1234"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 4
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                                SngPrint_Width_Space = 1.5

                            Case 5
                                ' In style 5, 46.5 + 4 × 1.5 = 52.5, which stays left of 伝票区分 at
                                ' 53.4.
                                SngPrint_X = 46.5
                                SngPrint_Y = 7.3
                                StrSampleData = "1234"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 4
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                                SngPrint_Width_Space = 1.5

                            Case 6
                                ' In styles 6 and 7, 46 + 4 = 50, one column before 伝票区分 at 51.
                                SngPrint_X = 46
                                SngPrint_Y = 6.6
                                StrSampleData = "1234"

                                SngPrint_Width_Count = 4
                            Case 7
                                SngPrint_X = 46
                                SngPrint_Y = 8.2
                                StrSampleData = "1234"

                                SngPrint_Width_Count = 4
                        End Select
#End Region

#Region "伝票区分"
                    ' A two-digit field. In style 0 it spans 46 + 2 = 48, before 伝票番号 at 49.2.
                    Case 9
                        StrItemName = "伝票区分"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngPrint_X = 46
                                SngPrint_Y = 7
                                StrSampleData = "99"

                                SngPrint_Width_Count = 2
                            Case 1
                                ' Style 1 alone gives this two-character sample a width of 3.
                                SngPrint_X = 47
                                ' With width 3 from 47, the field ends at 50 in style 1, one
                                ' column before 伝票番号 at 51.
                                SngPrint_Y = 4.3
                                StrSampleData = "99"

                                SngPrint_Width_Count = 3
                            Case 2
                                ' In style 2 it spans 49 to 51. 発注日 follows at 53 on the same Y
                                ' 7.4, since 伝票番号 has moved to the upper right in this style.
                                SngPrint_X = 49
                                SngPrint_Y = 7.4
                                StrSampleData = "99"
                                SngPrint_Width_Count = 2
                                SngPrint_Width_Space = 1

                            Case 3
                                ' In style 3, 52 + 2 = 54, one column before 伝票番号 at 55.
                                SngPrint_X = 52
                                SngPrint_Y = 7
                                StrSampleData = "99"

                                SngPrint_Width_Count = 2
                            Case 4
                                ' In style 4, 55.9 + 2 × 1.5 = 58.9, which ends before 発注日 at
                                ' 60.6.
                                SngPrint_X = 55.9

                                SngPrint_Y = 7.1
                                StrSampleData = "99"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 2
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                                SngPrint_Width_Space = 1.5

                            Case 5
                                ' In style 5, 53.4 + 2 × 1.5 = 56.4, before 伝票番号 at 57.5.
                                SngPrint_X = 53.4
                                SngPrint_Y = 7.3
                                StrSampleData = "99"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 2
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                                SngPrint_Width_Space = 1.5

                            Case 6
                                ' In styles 6 and 7, 51 + 2 = 53, one column before 伝票番号 at 54.
                                SngPrint_X = 51
                                SngPrint_Y = 6.6
                                StrSampleData = "99"

                                SngPrint_Width_Count = 2
                            Case 7
                                SngPrint_X = 51
                                SngPrint_Y = 8.2
                                StrSampleData = "99"

                                SngPrint_Width_Count = 2
                        End Select
#End Region

#Region "伝票番号"
                    ' The number of digits varies by style: 11 in styles 0, 1, 6 and 7, 10 in
                    ' styles 2 and 4, and 7 in styles 3 and 5. バーコード伝票番号 (Case 56) uses samples of
                    ' the same lengths in most styles.
                    Case 10
                        StrItemName = "伝票番号"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, 49.2 + 11 = 60.2, which stays left of 取引先コード at
                                ' 61.3.
                                SngPrint_X = 49.2
                                SngPrint_Y = 7
                                StrSampleData = "01234567890"

                                SngPrint_Width_Count = 11
                            Case 1
                                ' In style 1, 51 + 11 = 62, one column before 取引先コード at 63.
                                SngPrint_X = 51
                                SngPrint_Y = 4.3
                                StrSampleData = "01234567890"

                                SngPrint_Width_Count = 11
                            Case 2
                                ' In styles 2 and 4 this field sits in the upper right, Y 5.4 and
                                ' 3.2, apart from the header code row.
                                SngPrint_X = 57
                                SngPrint_Y = 5.4
                                StrSampleData = "0123456789"

                                ' From 57, ten columns end at 67. Y 5.4 in this style is shared
                                ' with 社名 (X 12) and 取引先名 (X 71), so 伝票番号 sits between them on
                                ' that line.
                                SngPrint_Width_Count = 10

                            Case 3
                                ' In style 3, the seven-digit field spans 55 to 62, one column
                                ' before 取引先コード at 63.
                                SngPrint_X = 55
                                SngPrint_Y = 7
                                StrSampleData = "0123456"

                                SngPrint_Width_Count = 7
                            Case 4
                                ' In style 4 the field starts at 81 and ends at 91, on Y 3.2 above
                                ' 取引先名, which starts at 85 on Y 5.8.
                                SngPrint_X = 81
                                SngPrint_Y = 3.2
                                StrSampleData = "0123456789"

                                SngPrint_Width_Count = 10
                            Case 5
                                ' Style 5 prints seven left-aligned cells at 1.5. 57.5 + 7 × 1.5 =
                                ' 68, which stays left of 取引先コード at 69.2.
                                SngPrint_X = 57.5

                                SngPrint_Y = 7.3
                                StrSampleData = "0123456"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Left
                                IntPrint_FixCount = 7
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                                SngPrint_Width_Space = 1.5

                            Case 6
                                ' In styles 6 and 7, 54 + 11 = 65, one column before 取引先コード at 66.
                                SngPrint_X = 54
                                SngPrint_Y = 6.6
                                StrSampleData = "01234567890"

                                SngPrint_Width_Count = 11
                            Case 7
                                SngPrint_X = 54
                                SngPrint_Y = 8.2
                                StrSampleData = "01234567890"

                                SngPrint_Width_Count = 11
                        End Select
#End Region

#Region "取引先コード"
                    ' A six-digit code at the end of the header code row.
                    Case 11
                        StrItemName = "取引先コード"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0 it spans 61.3 + 6 = 67.3.
                                SngPrint_X = 61.3
                                SngPrint_Y = 7
                                StrSampleData = "012345"

                                SngPrint_Width_Count = 6
                            Case 1
                                SngPrint_X = 63
                                SngPrint_Y = 4.3
                                StrSampleData = "012345"

                                SngPrint_Width_Count = 6
                            Case 2
                                ' In style 2 it starts at 61, right after 発注日, which spans 53 + 6
                                ' = 59.
                                SngPrint_X = 61
                                SngPrint_Y = 7.4
                                StrSampleData = "012345"
                                SngPrint_Width_Count = 6
                                SngPrint_Width_Space = 1

                            Case 3
                                SngPrint_X = 63
                                SngPrint_Y = 7
                                StrSampleData = "012345"

                                SngPrint_Width_Count = 6
                            Case 4
                                ' In style 4, 発注日 ends at 60.6 + 6 × 1.5 = 69.6, and this field
                                ' starts after it at 71.5.
                                SngPrint_X = 71.5
                                SngPrint_Y = 7.1
                                StrSampleData = "012345"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                                SngPrint_Width_Space = 1.5


                            Case 5
                                ' In style 5, 69.2 + 6 × 1.5 = 78.2, which stays left of 取引先名 at
                                ' 82.
                                SngPrint_X = 69.2
                                SngPrint_Y = 7.3
                                StrSampleData = "012345"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                                SngPrint_Width_Space = 1.5

                            Case 6
                                ' In styles 6 and 7, 66 + 6 = 72. 取引先名 starts at 76.5, on a higher
                                ' line.
                                SngPrint_X = 66
                                SngPrint_Y = 6.6
                                StrSampleData = "012345"

                                SngPrint_Width_Count = 6
                            Case 7
                                SngPrint_X = 66
                                SngPrint_Y = 8.2
                                StrSampleData = "012345"

                                SngPrint_Width_Count = 6
                        End Select
#End Region

#Region "訂正区分(有)"
                    ' (有) and (無) are two marks 2.3 apart on the same line (79.5 and 81.8 in style
                    ' 0). Styles 2 to 5 have no place for them and mark them NotVisible.
                    Case 12
                        StrItemName = "訂正区分(有)"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' The width of 2 holds the single ○ sample.
                                SngPrint_X = 79.5
                                SngPrint_Y = 2.3
                                StrSampleData = "○"

                                SngPrint_Width_Count = 2
                            Case 1
                                ' In style 1 the mark moves 2 right and 0.8 up from style 0, to
                                ' 81.5 on Y 1.5. (無) moves by the same amount, to 83.8, so the two
                                ' keep their 2.3 gap.
                                SngPrint_X = 81.5
                                SngPrint_Y = 1.5
                                StrSampleData = "○"

                                SngPrint_Width_Count = 2
                            Case 2
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 3
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 4
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 5
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 6
                                SngPrint_X = 84.3
                                SngPrint_Y = 1.8
                                StrSampleData = "○"

                                SngPrint_Width_Count = 2
                            Case 7
                                SngPrint_X = 84.3
                                SngPrint_Y = 2.7
                                StrSampleData = "○"

                                SngPrint_Width_Count = 2
                        End Select
#End Region

#Region "訂正区分(無)"
                    ' Same styles as (有), with X 2.3 further right in styles 0, 1 and 6/7 (for
                    ' example 84.3 against 86.8).
                    Case 13
                        StrItemName = "訂正区分(無)"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngPrint_X = 81.8
                                SngPrint_Y = 2.3
                                StrSampleData = "○"

                                SngPrint_Width_Count = 2
                            Case 1
                                SngPrint_X = 83.8
                                SngPrint_Y = 1.5
                                StrSampleData = "○"

                                SngPrint_Width_Count = 2
                            Case 2
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 3
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 4
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 5
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 6
                                ' In styles 6 and 7 the two marks sit at 84.3 and 86.8, so they
                                ' are 2.5 apart. In styles 0 and 1 they are 2.3 apart.
                                SngPrint_X = 86.8
                                SngPrint_Y = 1.8
                                StrSampleData = "○"

                                SngPrint_Width_Count = 2
                            Case 7
                                SngPrint_X = 86.8
                                SngPrint_Y = 2.7
                                StrSampleData = "○"

                                SngPrint_Width_Count = 2
                        End Select
#End Region

#Region "実納品日"
                    ' Settings shared by all styles are set before the style Select, so each
                    ' branch only needs X and Y. The six-character "yyMMdd" format matches the
                    ' six-character sample and the width of 6.
                    Case 14
                        StrItemName = "実納品日"
                        StrSampleData = "999999"
                        SngPrint_Width_Count = 6
                        SngPrint_Width_Space = 1

                        DayChangeFlg = True
                        DayChangeFormat = "yyMMdd"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, the date starts at 85, just right of the (無) mark,
                                ' which covers 81.8 to 83.8. The six columns end at 91, before E欄
                                ' at 94.
                                SngPrint_X = 85
                                SngPrint_Y = 2.8
                            Case 1
                                ' In style 1, the (無) mark ends at 83.8 + 2 = 85.8, just before
                                ' this field at 86.
                                SngPrint_X = 86
                                SngPrint_Y = 1.5
                            Case 2
                                ' A NotVisible entry still carries the sample, width and date
                                ' format set above; only its position stays 0.
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 3
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 4
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 5
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 6
                                ' In styles 6 and 7 the date starts at 90, right of the (無) mark,
                                ' which ends at 86.8 + 2 = 88.8. The six columns end at 96, before
                                ' E欄 at 99.
                                SngPrint_X = 90
                                SngPrint_Y = 2.5
                            Case 7
                                SngPrint_X = 90
                                SngPrint_Y = 3.3
                        End Select
#End Region

#Region "取引先名"
                    ' A three-line name box. Each width matches its sample: "*----取引先名(1)---*" is
                    ' 1 + 4 + 8 + 3 + 3 + 1 = 20 columns.
                    Case 15
                        StrItemName = "取引先名"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, the three-line box spans 71.5 to 91.5 at Y 5,
                                ' between the header code row, which ends at 67.3, and E欄 at 94.
                                SngPrint_X = 71.5
                                SngPrint_Y = 5
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*----取引先名(1)---*,*----取引先名(2)---*,*----取引先名(3)---*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 20
                            Case 1
                                ' Style 1 moves the box 1 right and 2.6 up from style 0, to 72.5
                                ' on Y 2.4. The header items of style 1 sit higher overall.
                                SngPrint_X = 72.5
                                SngPrint_Y = 2.4
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*----取引先名(1)---*,*----取引先名(2)---*,*----取引先名(3)---*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 20
                            Case 2
                                ' In style 2 the box starts at 71 on Y 5.4, four columns after
                                ' 伝票番号 ends at 67 on the same line.
                                SngPrint_X = 71
                                SngPrint_Y = 5.4
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*----取引先名(1)---*,*----取引先名(2)---*,*----取引先名(3)---*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 20
                            Case 3
                                SngPrint_X = 73.5
                                SngPrint_Y = 5
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*----取引先名(1)---*,*----取引先名(2)---*,*----取引先名(3)---*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 20
                            Case 4
                                ' Style 4 keeps the 20-column sample but narrows the box to 18.
                                SngPrint_X = 85
                                SngPrint_Y = 5.8
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*----取引先名(1)---*,*----取引先名(2)---*,*----取引先名(3)---*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 18
                            Case 5
                                ' Style 5 uses the shorter "*取引先名(1)*" sample, 1 + 8 + 3 + 1 = 13
                                ' columns, in a box 14 wide.
                                SngPrint_X = 82
                                SngPrint_Y = 5.2
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*取引先名(1)*,*取引先名(2)*,*取引先名(3)*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 14
                            Case 6
                                ' In styles 6 and 7, 76.5 + 20 = 96.5. E欄 starts at 99, and 発注日
                                ' sits on the lower code row at 97.
                                SngPrint_X = 76.5
                                SngPrint_Y = 4.8
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*----取引先名(1)---*,*----取引先名(2)---*,*----取引先名(3)---*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 20
                            Case 7
                                SngPrint_X = 76.5
                                SngPrint_Y = 6.7
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*----取引先名(1)---*,*----取引先名(2)---*,*----取引先名(3)---*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 20
                        End Select
#End Region

#Region "E欄"
                    ' A three-line box at the top right in most styles. The width of 17 matches
                    ' "*---- E(1) -----*", which is 1 + 4 + 1 + 4 + 1 + 5 + 1 = 17.
                    Case 16
                        StrItemName = "E欄"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0 the box spans 94 to 111 at Y 1, the right end of the
                                ' top row that begins with A欄 at 5.
                                SngPrint_X = 94
                                SngPrint_Y = 1
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---- E(1) -----*,*---- E(2) -----*,*---- E(3) -----*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 17
                            Case 1
                                SngPrint_X = 94
                                SngPrint_Y = 0.4
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---- E(1) -----*,*---- E(2) -----*,*---- E(3) -----*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 17
                            Case 2
                                ' In style 2 the box is 25 wide and starts at 58. バーコード伝票番号 in
                                ' style 2 also sits at Y 1.4, at X 58.5.
                                SngPrint_X = 58
                                SngPrint_Y = 1.4
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*--------- E(1) --------*,*--------- E(2) --------*,*--------- E(3) --------*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 25
                            Case 3
                                ' Style 3 starts E欄 at 89, so its 17 columns end at 106.
                                SngPrint_X = 89
                                SngPrint_Y = 0.9
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---- E(1) -----*,*---- E(2) -----*,*---- E(3) -----*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 17
                            Case 4
                                ' Style 4 puts E欄 in the footer area, Y 24, with a 30-column
                                ' sample: 1 + 11 + 1 + 4 + 1 + 11 + 1 = 30.
                                SngPrint_X = 34
                                SngPrint_Y = 24
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*----------- E(1) -----------*,*----------- E(2) -----------*,*----------- E(3) -----------*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 30
                            Case 5
                                ' Style 5 reuses the style 0 position and width unchanged: X 94, Y
                                ' 1 and 17 columns.
                                SngPrint_X = 94
                                SngPrint_Y = 1
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---- E(1) -----*,*---- E(2) -----*,*---- E(3) -----*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 17
                            Case 6
                                ' In styles 6 and 7, 99 + 17 = 116. Style 7 moves the box 0.9
                                ' lower, to 1.7, as it does for A to D.
                                SngPrint_X = 99
                                SngPrint_Y = 0.8
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---- E(1) -----*,*---- E(2) -----*,*---- E(3) -----*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 17
                            Case 7
                                SngPrint_X = 99
                                SngPrint_Y = 1.7
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---- E(1) -----*,*---- E(2) -----*,*---- E(3) -----*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 17
                        End Select
#End Region

#Region "発注日"
                    ' As with 実納品日, settings shared by all styles come first. Styles 4 and 5 then
                    ' switch to six fixed cells while keeping the width count of 6 set here.
                    Case 17
                        StrItemName = "発注日"
                        StrSampleData = "999999"
                        SngPrint_Width_Count = 6
                        SngPrint_Width_Space = 1
                        DayChangeFlg = True
                        DayChangeFormat = "yyMMdd"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, 92 + 6 = 98, before 納品日 at 99.
                                SngPrint_X = 92
                                SngPrint_Y = 7
                            Case 1
                                ' Style 1 packs the three right-hand fields with no gaps: 発注日 94
                                ' to 100, 納品日 100 to 106, and 便 from 106.
                                SngPrint_X = 94
                                SngPrint_Y = 4.5
                            Case 2
                                ' In style 2, 発注日 takes the slot that 伝票番号 uses in other styles,
                                ' right after 伝票区分 (49 to 51). The six columns end at 59, two
                                ' before 取引先コード at 61.
                                SngPrint_X = 53
                                SngPrint_Y = 7.4

                            Case 3
                                ' In style 3 the six columns run from 94 to 100, and 便 starts at
                                ' 101 on the same line.
                                SngPrint_X = 94
                                SngPrint_Y = 7
                            Case 4
                                ' In style 4, six cells at 1.5 span 9, from 60.6 to 69.6.
                                SngPrint_X = 60.6
                                SngPrint_Y = 7.1
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Left
                                IntPrint_FixCount = 6
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                                SngPrint_Width_Space = 1.5
                            Case 5
                                ' In style 5, 97.4 + 6 × 1.5 = 106.4, which stays left of 便 at
                                ' 107.7.
                                SngPrint_X = 97.4
                                SngPrint_Y = 7.3
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Left
                                IntPrint_FixCount = 6
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                                SngPrint_Width_Space = 1.5
                            Case 6
                                ' In styles 6 and 7, 97 + 6 = 103, one column before 納品日 at 104.
                                SngPrint_X = 97
                                SngPrint_Y = 6.6
                            Case 7
                                SngPrint_X = 97
                                SngPrint_Y = 8.2
                        End Select
#End Region

#Region "納品日"
                    ' Laid out like 発注日. In styles 4 and 5 it takes the same position and format,
                    ' but Bln_Print is False.
                    Case 18
                        StrItemName = "納品日"
                        StrSampleData = "999999"
                        SngPrint_Width_Count = 6
                        SngPrint_Width_Space = 1
                        DayChangeFlg = True
                        DayChangeFormat = "yyMMdd"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, 99 + 6 = 105, one column before 便 at 106.
                                SngPrint_X = 99
                                SngPrint_Y = 7
                            Case 1
                                SngPrint_X = 100
                                SngPrint_Y = 4.5
                            Case 2
                                SngPrint_X = 53
                                SngPrint_Y = 7.4

                            Case 3
                                SngPrint_X = 94
                                SngPrint_Y = 7
                            Case 4
                                ' Bln_Print is False only in this style and style 5. In both, the
                                ' X and Y equal those of 発注日 in the same style.
                                BlnPrint_Flg = False
                                SngPrint_X = 60.6
                                SngPrint_Y = 7.1
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Left
                                IntPrint_FixCount = 6
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                                SngPrint_Width_Space = 1.5


                            Case 5
                                BlnPrint_Flg = False
                                SngPrint_X = 97.4
                                SngPrint_Y = 7.3
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Left
                                IntPrint_FixCount = 6
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                                SngPrint_Width_Space = 1.5
                            Case 6
                                ' In styles 6 and 7, 104 + 6 = 110, and 便 starts at 111.1.
                                SngPrint_X = 104
                                SngPrint_Y = 6.6
                            Case 7
                                SngPrint_X = 104
                                SngPrint_Y = 8.2
                        End Select
#End Region

#Region "便"
                    ' All styles share fixed three-cell, right-aligned settings here. "001" shows
                    ' that the value fills all three cells.
                    Case 19
                        StrItemName = "便"
                        StrSampleData = "001"
                        Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                        IntPrint_FixCount = 3
                        SngPrint_Width_Space = 1
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In styles 0 and 1, three cells from 106 reach 109. Style 0
                                ' reaches it after 納品日 ends at 105, and style 1 directly after 納品日
                                ' ends at 106.
                                SngPrint_X = 106
                                SngPrint_Y = 7
                            Case 1
                                SngPrint_X = 106
                                SngPrint_Y = 4.5
                            Case 2
                                ' Styles 2 and 4 have no place for this field and mark it
                                ' NotVisible. The fixed-cell settings above still stay on the
                                ' item.
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 3
                                ' In style 3, 101 + 3 = 104, right after 発注日 ends at 100.
                                SngPrint_X = 101
                                SngPrint_Y = 7
                            Case 4
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 5
                                ' Style 5 alone widens the spacing to 1.5 and gives a font of its
                                ' own.
                                SngPrint_X = 107.7
                                SngPrint_Y = 7.3
                                ' With 1.5 per cell, the three cells in style 5 run from 107.7 to
                                ' 112.2, the right end of this code row.
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                                SngPrint_Width_Space = 1.5
                            Case 6
                                SngPrint_X = 111.1
                                SngPrint_Y = 6.6
                            Case 7
                                SngPrint_X = 111.1
                                SngPrint_Y = 8.2
                        End Select
#End Region

#Region "明細情報"
                    ' A group heading for the detail items 21 to 40: only the name and Style_Name
                    ' are set.
                    Case 20
                        ' Items 21 to 40 follow this heading. The footer heading is index 41. As
                        ' with index 0, only a name, Style_Name and Bln_Print False are set.
                        BlnPrint_Flg = False
                        PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_Name
                        StrItemName = "明細情報"
#End Region

#Region "品名"
                    ' From here to index 40, each item repeats once per detail row. The row count
                    ' comes from IntMaxRow, fixed per style at the top of the method.
                    Case 21
                        StrItemName = "品名"

                        ' Only the detail items 21 to 40 size their data to IntMaxRow, one slot
                        ' per detail row. Every other item keeps a single slot, even where it
                        ' prints several lines, because those lines come from one value.
                        IntMaxPrintDataCount = IntMaxRow

                        ' Every detail item uses 2 here, and styles 4 and 5 lower it to 1.89 in
                        ' their own branch. The upper-line and lower-line items of a row sit
                        ' exactly 1 apart in Y (11 and 12 in style 0), which is half of this 2.
                        SngPrint_AddY = 2

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0 the name column spans 6 + 25 = 31, which is exactly
                                ' where 商品コード starts. A wider name means moving the columns to its
                                ' right.
                                SngPrint_X = 6
                                SngPrint_Y = 11

                                ' The width of 25 matches the sample: "* " is 2, then 8 dashes, a
                                ' space, 品名 at 4 columns, a space, 7 dashes and " *", which adds
                                ' up to 25.
                                StrSampleData = "* -------- 品名 ------- *"
                                SngPrint_Width_Count = 25
                            Case 1
                                ' Style 1 keeps every detail X of style 0 and moves each Y up by
                                ' 4.6 (11 to 6.4, 12 to 7.4), which leaves room for its nine rows.
                                ' 明細バーコード moves by 4.5, from 11.3 to 6.8.
                                SngPrint_X = 6
                                SngPrint_Y = 6.4
                                StrSampleData = "* -------- 品名 ------- *"
                                SngPrint_Width_Count = 25
                            Case 2
                                ' Style 2 starts 品名 at 10, the X of A欄 and 明細バーコード in this style.
                                ' The 13-column sample ends at 23, one column before 入り数 and サイズ
                                ' at 24.
                                SngPrint_X = 10
                                SngPrint_Y = 10.5
                                ' Styles 2 and 4 use a 13-column sample, "*--- 品名---*": 1 + 3 + 1
                                ' + 4 + 3 + 1 = 13.
                                StrSampleData = "*--- 品名---*"

                                SngPrint_Width_Count = 13
                            Case 3
                                ' In style 3, 13 + 25 = 38, exactly where 商品コード starts.
                                SngPrint_X = 13
                                SngPrint_Y = 10.9

                                StrSampleData = "* -------- 品名 ------- *"
                                SngPrint_Width_Count = 25
                            Case 4
                                ' In style 4, 12 + 13 = 25, one column before 入り数 and サイズ at 26.
                                SngPrint_X = 12
                                SngPrint_Y = 10.75

                                StrSampleData = "*--- 品名---*"
                                SngPrint_Width_Count = 13
                                ' Styles 4 and 5 step rows by 1.89 instead of the 2 set above.
                                ' This assignment must come after the shared one, or the 2 would
                                ' win.
                                SngPrint_AddY = 1.89

                            Case 5
                                ' In style 5, 11 + 15 = 26, just before 商品コード at 26.2.
                                SngPrint_X = 11
                                SngPrint_Y = 11.3

                                ' The style 5 sample counts 14 columns while the width is 15.
                                StrSampleData = "*--- 品名 ---*"
                                SngPrint_Width_Count = 15
                                SngPrint_AddY = 1.89

                            Case 6
                                ' Style 6 shifts every detail column of style 0 right by 5, for
                                ' example 品名 from 6 to 11, 商品コード from 31 to 36, 数量 from 58 to 63
                                ' and 売価金額 from 100 to 105. Its rows start at 9.8 instead of 11.
                                SngPrint_X = 11
                                SngPrint_Y = 9.8

                                StrSampleData = "* -------- 品名 ------- *"
                                SngPrint_Width_Count = 25
                            Case 7
                                SngPrint_X = 11
                                SngPrint_Y = 12.7

                                StrSampleData = "* -------- 品名 ------- *"
                                SngPrint_Width_Count = 25
                        End Select

#End Region

#Region "規格"
                    ' The lower line of the name. In every style its Y is the 品名 Y plus 1, for
                    ' example 11 and 12 in style 0.
                    Case 22
                        StrItemName = "規格"
                        IntMaxPrintDataCount = IntMaxRow
                        SngPrint_AddY = 2
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngPrint_X = 6
                                SngPrint_Y = 12

                                StrSampleData = "* -------- 規格 ------- *"
                                SngPrint_Width_Count = 25

                            Case 1
                                SngPrint_X = 6
                                SngPrint_Y = 7.4

                                StrSampleData = "* -------- 規格 ------- *"
                                SngPrint_Width_Count = 25
                            Case 2
                                SngPrint_X = 10
                                ' In styles 2 and 4, 規格 shares its Y with サイズ, 色, 区分, 数量 and the
                                ' uncorrected money columns (11.5 in style 2, 11.75 in style 4).
                                ' The upper line holds 品名 and the counts.
                                SngPrint_Y = 11.5

                                StrSampleData = "*--- 規格---*"
                                SngPrint_Width_Count = 13
                            Case 3
                                SngPrint_X = 13
                                SngPrint_Y = 11.9

                                StrSampleData = "* -------- 規格 ------- *"
                                SngPrint_Width_Count = 25
                            Case 4
                                SngPrint_X = 12
                                SngPrint_Y = 11.75

                                StrSampleData = "*--- 規格---*"
                                SngPrint_Width_Count = 13
                                SngPrint_AddY = 1.89

                            Case 5
                                SngPrint_X = 11
                                ' Style 5 puts 規格 0.9 below 品名 (11.3 and 12.2), the spacing its
                                ' two detail lines use. The other styles use 1.
                                SngPrint_Y = 12.2

                                StrSampleData = "*--- 規格 ---*"
                                SngPrint_Width_Count = 15

                                SngPrint_AddY = 1.89

                            Case 6
                                SngPrint_X = 11
                                SngPrint_Y = 10.8

                                StrSampleData = "* -------- 規格 ------- *"
                                SngPrint_Width_Count = 25
                            Case 7
                                SngPrint_X = 11
                                SngPrint_Y = 13.7

                                StrSampleData = "* -------- 規格 ------- *"
                                SngPrint_Width_Count = 25
                        End Select
#End Region

#Region "商品コード"
                    ' A code that can print on two lines, centred in the row height, in most
                    ' styles. Styles 2 and 4 print one eight-digit code instead.
                    Case 23
                        StrItemName = "商品コード"
                        IntMaxPrintDataCount = IntMaxRow
                        SngPrint_AddY = 2

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngPrint_X = 31
                                SngPrint_Y = 11

                                ' Two 13-digit lines with a width of 13. 明細バーコード takes its value
                                ' through index 23, the index of this item.
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("0123456789000,0123456789001", vbCrLf)

                                ' Two rows centred on this box cover both detail lines of one row.
                                ' In style 0 those are the 品名 line at 11 and the 規格 line at 12.
                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 13
                            Case 1
                                SngPrint_X = 31
                                SngPrint_Y = 6.4

                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("0123456789000,0123456789001", vbCrLf)

                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 13
                            Case 2
                                SngPrint_X = 32
                                SngPrint_Y = 11.5
                                StrSampleData = "01234567"
                                SngPrint_Width_Count = 8
                                SngPrint_Width_Space = 1
                            Case 3
                                ' In style 3, 38 + 13 = 51. The 品名 box ends at 38, where this
                                ' field starts.
                                SngPrint_X = 38
                                SngPrint_Y = 10.9

                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("0123456789000,0123456789001", vbCrLf)

                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 13
                            Case 4
                                SngPrint_X = 32.5
                                SngPrint_Y = 10.75

                                ' Style 4 joins two eight-digit samples but leaves the row count
                                ' at 1, with a spacing of 1.6.
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("01234567,98765432", vbCrLf)
                                SngPrint_Width_Count = 8
                                SngPrint_Width_Space = 1.6
                                SngPrint_AddY = 1.89

                            Case 5
                                SngPrint_X = 26.2
                                SngPrint_Y = 11.3

                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("0123456789000,0123456789001", vbCrLf)

                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center

                                ' Style 5 prints thirteen right-aligned cells at 1.55. The span is
                                ' 13 × 1.55 = 20.15, so the field ends at 46.35, left of 色 at
                                ' 46.5.
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 13
                                SngPrint_Width_Space = 1.55
                                SngPrint_AddY = 1.89

                            Case 6
                                SngPrint_X = 36
                                SngPrint_Y = 9.8

                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("0123456789000,0123456789001", vbCrLf)

                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 13
                            Case 7
                                SngPrint_X = 36
                                SngPrint_Y = 12.7

                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("0123456789000,0123456789001", vbCrLf)

                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 13
                        End Select
#End Region

#Region "色"
                    ' An upper-line detail field sharing the Y of 品名 in most styles, with the
                    ' lower-line 入り数 at the same X below it.
                    Case 24
                        StrItemName = "色"
                        IntMaxPrintDataCount = IntMaxRow
                        SngPrint_AddY = 2

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0 it spans 43 + 7 = 50, exactly where サイズ starts.
                                SngPrint_X = 43
                                SngPrint_Y = 11

                                StrSampleData = "*Color*"
                                SngPrint_Width_Count = 7

                            Case 1
                                SngPrint_X = 43
                                SngPrint_Y = 6.4

                                StrSampleData = "*Color*"
                                SngPrint_Width_Count = 7
                            Case 2
                                ' In style 2, 色 sits on the lower line at 27 with the
                                ' three-character "Iro" sample, directly under ケース at the same X
                                ' on the upper line.
                                SngPrint_X = 27
                                SngPrint_Y = 11.5

                                StrSampleData = "Iro"
                                SngPrint_Width_Count = 3
                            Case 3
                                ' In style 3, 50 + 7 = 57, where サイズ starts on the same upper line
                                ' at 10.9.
                                SngPrint_X = 50
                                SngPrint_Y = 10.9

                                StrSampleData = "*Color*"
                                SngPrint_Width_Count = 7

                            Case 4
                                ' Style 4 repeats the style 2 pattern two columns further right: 色
                                ' at 29 on the lower line under ケース at 29, and サイズ at 26 under 入り数
                                ' at 26.
                                SngPrint_X = 29
                                SngPrint_Y = 11.75

                                StrSampleData = "Iro"
                                SngPrint_Width_Count = 3
                                SngPrint_AddY = 1.89

                            Case 5
                                ' In style 5, the five-column "Color" sample spans 46.5 to 51.5,
                                ' where サイズ begins. 入り数 sits below at the same X.
                                SngPrint_X = 46.5
                                SngPrint_Y = 11.3

                                StrSampleData = "Color"
                                SngPrint_Width_Count = 5
                                SngPrint_AddY = 1.89
                            Case 6
                                ' In styles 6 and 7, 48 + 7 = 55, where サイズ starts on the same
                                ' line.
                                SngPrint_X = 48
                                SngPrint_Y = 9.8

                                StrSampleData = "*Color*"
                                SngPrint_Width_Count = 7
                            Case 7
                                SngPrint_X = 48
                                SngPrint_Y = 12.7

                                StrSampleData = "*Color*"
                                SngPrint_Width_Count = 7

                        End Select
#End Region

#Region "入り数"
                    ' A lower-line field with fixed right-aligned cells. In most styles it takes
                    ' the X of 色 above it.
                    Case 25
                        StrItemName = "入り数"
                        IntMaxPrintDataCount = IntMaxRow
                        SngPrint_AddY = 2
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0

                                ' In style 0, seven cells from 43 reach 50, where ケース starts on
                                ' the same line.
                                SngPrint_X = 43
                                SngPrint_Y = 12
                                StrSampleData = "1234567"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 7
                                SngPrint_Width_Space = 1
                            Case 1

                                SngPrint_X = 43
                                SngPrint_Y = 7.4
                                StrSampleData = "1234567"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 7
                                SngPrint_Width_Space = 1
                            Case 2
                                ' Style 2 puts 入り数 on the upper line at 24, above サイズ at the same
                                ' X. Three cells from 24 reach 27, where ケース starts.
                                SngPrint_X = 24
                                SngPrint_Y = 10.5
                                StrSampleData = "123"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 3
                                SngPrint_Width_Space = 1
                            Case 3
                                ' In style 3, seven cells from 50 reach 57, where ケース starts on
                                ' the same line at 11.9.
                                SngPrint_X = 50
                                SngPrint_Y = 11.9

                                StrSampleData = "1234567"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 7
                                SngPrint_Width_Space = 1
                            Case 4
                                SngPrint_X = 26
                                SngPrint_Y = 10.75

                                ' Styles 2 and 4 allow only three digits here. Style 5 allows
                                ' five, and styles 0, 1, 3, 6 and 7 allow seven.
                                StrSampleData = "999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 3
                                SngPrint_Width_Space = 1
                                SngPrint_AddY = 1.89

                            Case 5
                                ' In style 5, five cells from 46.5 reach 51.5, where ケース starts on
                                ' the same line at 12.2.
                                SngPrint_X = 46.5
                                SngPrint_Y = 12.2

                                StrSampleData = "12345"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 5
                                SngPrint_Width_Space = 1
                                SngPrint_AddY = 1.89

                            Case 6
                                ' In styles 6 and 7, seven cells from 48 reach 55, where ケース
                                ' starts.
                                SngPrint_X = 48
                                SngPrint_Y = 10.8

                                StrSampleData = "1234567"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 7
                                SngPrint_Width_Space = 1
                            Case 7
                                SngPrint_X = 48
                                SngPrint_Y = 13.7

                                StrSampleData = "1234567"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 7
                                SngPrint_Width_Space = 1
                        End Select
#End Region

#Region "サイズ"
                    ' An upper-line field that shares its X with ケース on the lower line, for
                    ' example 50 in style 0.
                    Case 26
                        StrItemName = "サイズ"
                        IntMaxPrintDataCount = IntMaxRow
                        SngPrint_AddY = 2
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngPrint_X = 50
                                SngPrint_Y = 11

                                StrSampleData = "SIZE*"
                                SngPrint_Width_Count = 5
                            Case 1
                                SngPrint_X = 50
                                SngPrint_Y = 6.4

                                StrSampleData = "SIZE*"
                                SngPrint_Width_Count = 5
                            Case 2
                                ' In style 2, サイズ takes the lower line at 24, under 入り数, with the
                                ' three-character "Siz" sample ending at 27, where 色 begins.
                                SngPrint_X = 24
                                SngPrint_Y = 11.5

                                StrSampleData = "Siz"
                                SngPrint_Width_Count = 3

                            Case 3
                                ' In style 3, 57 + 5 = 62, which is where 訂正後数量 starts on the same
                                ' upper line at 10.9.
                                SngPrint_X = 57
                                SngPrint_Y = 10.9

                                StrSampleData = "SIZE*"
                                SngPrint_Width_Count = 5

                            Case 4
                                SngPrint_X = 26
                                SngPrint_Y = 11.75

                                StrSampleData = "Siz"
                                SngPrint_Width_Count = 3
                                SngPrint_AddY = 1.89

                            Case 5
                                ' In style 5, 51.5 + 3 = 54.5, before 訂正後数量 at 55.1 on the same
                                ' upper line at 11.3.
                                SngPrint_X = 51.5
                                SngPrint_Y = 11.3

                                StrSampleData = "Siz"
                                SngPrint_Width_Count = 3
                                SngPrint_AddY = 1.89

                            Case 6
                                SngPrint_X = 55
                                SngPrint_Y = 9.8

                                StrSampleData = "SIZE*"
                                SngPrint_Width_Count = 5
                            Case 7
                                SngPrint_X = 55
                                SngPrint_Y = 12.7

                                StrSampleData = "SIZE*"
                                SngPrint_Width_Count = 5
                        End Select
#End Region

#Region "ケース"
                    ' A lower-line count. Its X equals that of ケース数量合計 in every style: 50, 50, 27,
                    ' 57, 29, 51.5, 55 and 55. Moving one means moving the other.
                    Case 27
                        StrItemName = "ケース"
                        IntMaxPrintDataCount = IntMaxRow
                        SngPrint_AddY = 2
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, five cells from 50 reach 55, where 単位 starts.
                                SngPrint_X = 50
                                SngPrint_Y = 12

                                StrSampleData = "99999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 5
                                SngPrint_Width_Space = 1
                            Case 1
                                SngPrint_X = 50
                                SngPrint_Y = 7.4

                                StrSampleData = "99999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 5
                                SngPrint_Width_Space = 1
                            Case 2
                                ' In style 2, three cells from 27 reach 30, where 単位 starts on the
                                ' same upper line at 10.5.
                                SngPrint_X = 27
                                SngPrint_Y = 10.5

                                StrSampleData = "999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 3
                                SngPrint_Width_Space = 1
                            Case 3
                                ' In style 3, five cells from 57 reach 62, where 数量 starts on the
                                ' same line at 11.9.
                                SngPrint_X = 57
                                SngPrint_Y = 11.9

                                StrSampleData = "99999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 5
                                SngPrint_Width_Space = 1
                            Case 4
                                SngPrint_X = 29
                                SngPrint_Y = 10.75

                                StrSampleData = "999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 3
                                SngPrint_Width_Space = 1
                                SngPrint_AddY = 1.89

                            Case 5
                                ' In style 5, three cells from 51.5 reach 54.5, before 数量 at 55.1.
                                SngPrint_X = 51.5
                                SngPrint_Y = 12.2

                                StrSampleData = "999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 3
                                SngPrint_Width_Space = 1
                                SngPrint_AddY = 1.89

                            Case 6
                                ' In styles 6 and 7, five cells from 55 reach 60, where 単位 starts.
                                SngPrint_X = 55
                                SngPrint_Y = 10.8

                                StrSampleData = "99999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 5
                                SngPrint_Width_Space = 1
                            Case 7
                                SngPrint_X = 55
                                SngPrint_Y = 13.7

                                StrSampleData = "99999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 5
                                SngPrint_Width_Space = 1
                        End Select
#End Region

#Region "単位"
                    ' A unit label on the lower line. Its widths follow the samples: "CAS" takes 3
                    ' columns, and the full-width "箱" takes 2.
                    Case 28
                        StrItemName = "単位"
                        IntMaxPrintDataCount = IntMaxRow
                        SngPrint_AddY = 2
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0 it spans 55 + 3 = 58, where 数量 starts.
                                SngPrint_X = 55
                                SngPrint_Y = 12

                                StrSampleData = "CAS"
                                SngPrint_Width_Count = 3
                            Case 1
                                SngPrint_X = 55
                                SngPrint_Y = 7.4

                                StrSampleData = "CAS"
                                SngPrint_Width_Count = 3
                            Case 2
                                SngPrint_X = 30
                                SngPrint_Y = 10.5

                                StrSampleData = "箱"
                                SngPrint_Width_Count = 3
                            Case 3
                                ' Style 3 moves 単位 to the upper line, at 68 on Y 10.9, right after
                                ' 訂正後数量 ends at 62 + 6 = 68. 引合 takes X 68 on the lower line.
                                SngPrint_X = 68
                                SngPrint_Y = 10.9

                                StrSampleData = "CAS"
                                SngPrint_Width_Count = 3
                            Case 4
                                ' In style 4, 単位 stands on the upper line at 54.5. 54.5 + 2 =
                                ' 56.5, where 引合 starts on the same line.
                                SngPrint_X = 54.5
                                SngPrint_Y = 10.75

                                StrSampleData = "箱"
                                SngPrint_Width_Count = 2
                                SngPrint_AddY = 1.89
                            Case 5
                                SngPrint_X = 64.2
                                SngPrint_Y = 11.3

                                StrSampleData = "箱"
                                SngPrint_Width_Count = 2
                                SngPrint_AddY = 1.89

                            Case 6
                                ' In styles 6 and 7, 60 + 3 = 63, where 数量 starts on the same
                                ' lower line.
                                SngPrint_X = 60
                                SngPrint_Y = 10.8

                                StrSampleData = "CAS"
                                SngPrint_Width_Count = 3
                            Case 7
                                SngPrint_X = 60
                                SngPrint_Y = 13.7

                                StrSampleData = "CAS"
                                SngPrint_Width_Count = 3
                        End Select
#End Region

#Region "数量"
                    ' The X of this quantity equals that of 合計数量 in every style, so the total sits
                    ' under its column.
                    Case 29
                        StrItemName = "数量"
                        IntMaxPrintDataCount = IntMaxRow
                        SngPrint_AddY = 2
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, six cells from 58 end at 64, and 訂正後数量 starts at 67.
                                SngPrint_X = 58
                                SngPrint_Y = 12

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 1
                                SngPrint_X = 58
                                SngPrint_Y = 7.4

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 2
                                ' In style 2, six cells from 42 end at 48. 訂正後数量 sits on the line
                                ' above at the same X, so each corrected value prints over the
                                ' quantity it replaces.
                                SngPrint_X = 42
                                SngPrint_Y = 11.5

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 3
                                ' In style 3, six cells from 62 reach 68, where 引合 starts on the
                                ' same lower line.
                                SngPrint_X = 62
                                SngPrint_Y = 11.9

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 4
                                ' In styles 4 and 5, six cells at 1.6 span 9.6: 45 + 9.6 = 54.6,
                                ' and 55.1 + 9.6 = 64.7.
                                SngPrint_X = 45
                                SngPrint_Y = 11.75

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1.6
                                SngPrint_AddY = 1.89

                            Case 5
                                SngPrint_X = 55.1
                                SngPrint_Y = 12.2

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1.6
                                SngPrint_AddY = 1.89

                            Case 6
                                ' In styles 6 and 7, 63 + 6 = 69. 訂正後数量 starts at 72, the
                                ' three-column gap used in style 0 (64 to 67).
                                SngPrint_X = 63
                                SngPrint_Y = 10.8

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 7
                                SngPrint_X = 63
                                SngPrint_Y = 13.7

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                        End Select
#End Region

#Region "訂正後数量"
                    ' The X equals that of 合計訂正数量 in styles 0 to 3, 6 and 7. Styles 4 and 5 hide
                    ' that total while still printing this column.
                    Case 30
                        StrItemName = "訂正後数量"
                        IntMaxPrintDataCount = IntMaxRow
                        SngPrint_AddY = 2
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, six cells from 67 reach 73, exactly where 引合 starts.
                                SngPrint_X = 67
                                SngPrint_Y = 12

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 1
                                SngPrint_X = 67
                                SngPrint_Y = 7.4

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 2
                                ' Styles 2, 3, 4 and 5 put this column on the upper detail line,
                                ' directly above 数量 at the same X: 42, 62, 45 and 55.1. Styles 0,
                                ' 1, 6 and 7 put it beside 数量 on the same line.
                                SngPrint_X = 42
                                SngPrint_Y = 10.5

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 3
                                SngPrint_X = 62
                                SngPrint_Y = 10.9

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1

                            Case 4
                                SngPrint_X = 45
                                SngPrint_Y = 10.75

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1.6
                                SngPrint_AddY = 1.89

                            Case 5
                                SngPrint_X = 55.1
                                SngPrint_Y = 11.3

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1.6
                                SngPrint_AddY = 1.89

                            Case 6
                                ' In styles 6 and 7, 72 + 6 = 78, where 引合 starts.
                                SngPrint_X = 72
                                SngPrint_Y = 10.8

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 7
                                SngPrint_X = 72
                                SngPrint_Y = 13.7

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                        End Select
#End Region

#Region "引合"
                    ' A two-character code on the lower line.
                    Case 31
                        StrItemName = "引合"
                        IntMaxPrintDataCount = IntMaxRow
                        SngPrint_AddY = 2
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0 it spans 73 + 2 = 75, where 区分 starts.
                                SngPrint_X = 73
                                SngPrint_Y = 12

                                StrSampleData = "01"
                                SngPrint_Width_Count = 2
                            Case 1
                                SngPrint_X = 73
                                SngPrint_Y = 7.4

                                StrSampleData = "01"
                                SngPrint_Width_Count = 2
                            Case 2
                                ' In style 2, 引合 and 区分 share X 52: 引合 on the upper line at 10.5,
                                ' and 区分 on the lower one at 11.5.
                                SngPrint_X = 52
                                SngPrint_Y = 10.5

                                StrSampleData = "01"
                                SngPrint_Width_Count = 2
                            Case 3
                                ' In style 3, 68 + 2 = 70, where 区分 starts.
                                SngPrint_X = 68
                                SngPrint_Y = 11.9

                                StrSampleData = "01"
                                SngPrint_Width_Count = 2
                            Case 4
                                ' Style 4 stacks 引合 over 区分 at 56.5, as style 2 does at 52. 引合
                                ' takes the upper line at 10.75.
                                SngPrint_X = 56.5
                                SngPrint_Y = 10.75

                                StrSampleData = "01"
                                SngPrint_Width_Count = 2
                                SngPrint_AddY = 1.89

                            Case 5
                                SngPrint_X = 64.5
                                SngPrint_Y = 12.2

                                StrSampleData = "01"
                                SngPrint_Width_Count = 2
                                SngPrint_AddY = 1.89

                            Case 6
                                ' In styles 6 and 7, 78 + 2 = 80, where 区分 starts.
                                SngPrint_X = 78
                                SngPrint_Y = 10.8

                                StrSampleData = "01"
                                SngPrint_Width_Count = 2
                            Case 7
                                SngPrint_X = 78
                                SngPrint_Y = 13.7

                                StrSampleData = "01"
                                SngPrint_Width_Count = 2
                        End Select
#End Region

#Region "区分"
                    ' Another two-character code. In style 0 it follows 引合 directly.
                    Case 32
                        StrItemName = "区分"
                        IntMaxPrintDataCount = IntMaxRow
                        SngPrint_AddY = 2
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0 it spans 75 + 2 = 77, where 原単価 starts.
                                SngPrint_X = 75
                                SngPrint_Y = 12

                                StrSampleData = "02"
                                SngPrint_Width_Count = 2
                            Case 1
                                SngPrint_X = 75
                                SngPrint_Y = 7.4

                                StrSampleData = "02"
                                SngPrint_Width_Count = 2
                            Case 2
                                SngPrint_X = 52
                                SngPrint_Y = 11.5

                                StrSampleData = "02"
                                SngPrint_Width_Count = 2
                            Case 3
                                ' In style 3, 70 + 2 = 72, where 原単価 starts.
                                SngPrint_X = 70
                                SngPrint_Y = 11.9

                                StrSampleData = "02"
                                SngPrint_Width_Count = 2
                            Case 4
                                SngPrint_X = 56.5
                                SngPrint_Y = 11.75

                                StrSampleData = "02"
                                SngPrint_Width_Count = 2
                                SngPrint_AddY = 1.89

                            Case 5
                                ' In style 5, 66.4 + 2 = 68.4, just before 原単価 at 68.5.
                                SngPrint_X = 66.4
                                SngPrint_Y = 12.2

                                StrSampleData = "02"
                                SngPrint_Width_Count = 2
                                SngPrint_AddY = 1.89

                            Case 6
                                ' In styles 6 and 7, 80 + 2 = 82, where 原単価 starts.
                                SngPrint_X = 80
                                SngPrint_Y = 10.8

                                StrSampleData = "02"
                                SngPrint_Width_Count = 2
                            Case 7
                                SngPrint_X = 80
                                SngPrint_Y = 13.7

                                StrSampleData = "02"
                                SngPrint_Width_Count = 2
                        End Select
#End Region

#Region "原単価"
                    ' Eight right-aligned cells. The sample "99999901" fills all eight.
                    Case 33
                        StrItemName = "原単価"
                        IntMaxPrintDataCount = IntMaxRow
                        SngPrint_AddY = 2
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, 77 + 8 = 85, which is the X of 原価金額.
                                SngPrint_X = 77
                                SngPrint_Y = 12

                                StrSampleData = "99999901"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 8
                                SngPrint_Width_Space = 1
                            Case 1
                                SngPrint_X = 77
                                SngPrint_Y = 7.4

                                StrSampleData = "99999901"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 8
                                SngPrint_Width_Space = 1
                            Case 2
                                ' In style 2, eight cells from 58 reach 66, two columns before
                                ' 原価金額 at 68.
                                SngPrint_X = 58
                                SngPrint_Y = 11.5

                                StrSampleData = "99999901"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 8
                                SngPrint_Width_Space = 1
                            Case 3
                                ' In style 3, 72 + 8 = 80, where 原価金額 starts.
                                SngPrint_X = 72
                                SngPrint_Y = 11.9

                                StrSampleData = "99999901"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 8
                                SngPrint_Width_Space = 1
                            Case 4
                                ' In style 4, eight cells at 1.6 span 12.8, from 59 to 71.8,
                                ' before 原価金額 at 72.6.
                                SngPrint_X = 59
                                SngPrint_Y = 11.75

                                StrSampleData = "99999901"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 8
                                SngPrint_Width_Space = 1.6
                                SngPrint_AddY = 1.89

                            Case 5
                                ' In style 5, 68.5 + 8 × 1.6 = 81.3, before 原価金額 at 82.1.
                                SngPrint_X = 68.5
                                SngPrint_Y = 12.2

                                StrSampleData = "99999901"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 8
                                SngPrint_Width_Space = 1.6
                                SngPrint_AddY = 1.89

                            Case 6
                                ' In styles 6 and 7, 82 + 8 = 90, where 原価金額 starts.
                                SngPrint_X = 82
                                SngPrint_Y = 10.8

                                StrSampleData = "99999901"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 8
                                SngPrint_Width_Space = 1
                            Case 7
                                SngPrint_X = 82
                                SngPrint_Y = 13.7

                                StrSampleData = "99999901"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 8
                                SngPrint_Width_Space = 1
                        End Select
#End Region

#Region "原価金額"
                    ' The X equals that of 原価金額合計 in styles 0 to 3, 6 and 7. In styles 4 and 5 the
                    ' X differs, but the right edges nearly line up: 72.6 + 7 × 1.45 = 82.75,
                    ' against 68.2 + 9 × 1.6 = 82.6 for the total.
                    Case 34
                        StrItemName = "原価金額"
                        IntMaxPrintDataCount = IntMaxRow
                        SngPrint_AddY = 2
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0

                                ' In style 0, nine cells from 85 reach 94, where 売単価 starts.
                                SngPrint_X = 85
                                SngPrint_Y = 12

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 1
                                SngPrint_X = 85
                                SngPrint_Y = 7.4

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 2
                                ' Style 2 drops to eight cells here. 68 + 8 = 76, two columns
                                ' before 売単価 at 78.
                                SngPrint_X = 68
                                SngPrint_Y = 11.5

                                StrSampleData = "99999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 8
                                SngPrint_Width_Space = 1
                            Case 3
                                ' In style 3, nine cells from 80 reach 89, where 売単価 starts.
                                SngPrint_X = 80
                                SngPrint_Y = 11.9

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 4

                                ' Seven cells at 1.45 span 10.15, so from 72.6 the field reaches
                                ' 82.75, just before 売単価 at 82.8. Styles 4 and 5 reserve seven
                                ' cells, two fewer than the nine used in styles 0, 1, 3, 6 and 7.
                                SngPrint_X = 72.6
                                SngPrint_Y = 11.75

                                StrSampleData = "9999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 7
                                SngPrint_Width_Space = 1.45
                                SngPrint_AddY = 1.89

                            Case 5
                                ' In style 5, the same seven cells at 1.45 start at 82.1 and end
                                ' at 92.25.
                                SngPrint_X = 82.1
                                SngPrint_Y = 12.2

                                StrSampleData = "9999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 7
                                SngPrint_Width_Space = 1.45
                                SngPrint_AddY = 1.89

                            Case 6
                                ' In styles 6 and 7, nine cells from 90 reach 99, where 売単価
                                ' starts.
                                SngPrint_X = 90
                                SngPrint_Y = 10.8

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 7
                                SngPrint_X = 90
                                SngPrint_Y = 13.7

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                        End Select
#End Region

#Region "訂正原価金額"
                    ' Sits one line above 原価金額 at the same X in every style: Y 11 against 12 in
                    ' style 0, but 0.9 apart in style 5 (11.3 against 12.2).
                    Case 35
                        StrItemName = "訂正原価金額"
                        IntMaxPrintDataCount = IntMaxRow
                        SngPrint_AddY = 2
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngPrint_X = 85
                                SngPrint_Y = 11

                                ' The digits differ from the 原価金額 sample, but the length is the
                                ' same nine cells, so both lines of the pair have the same width
                                ' in this style.
                                StrSampleData = "123456789"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 1
                                SngPrint_X = 85
                                SngPrint_Y = 6.4

                                StrSampleData = "123456789"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 2
                                SngPrint_X = 68
                                SngPrint_Y = 10.5

                                ' Style 2 uses eight cells here, as 原価金額 does in this style, so
                                ' the corrected value sits over the uncorrected one at X 68.
                                StrSampleData = "12345678"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 8
                                SngPrint_Width_Space = 1
                            Case 3
                                SngPrint_X = 80
                                SngPrint_Y = 10.9

                                StrSampleData = "123456789"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 4

                                SngPrint_X = 72.6
                                SngPrint_Y = 10.75

                                ' Styles 4 and 5 use seven cells at 1.45, the same layout as 原価金額
                                ' in those styles, one line higher.
                                StrSampleData = "1234567"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 7
                                SngPrint_Width_Space = 1.45
                                SngPrint_AddY = 1.89

                            Case 5
                                SngPrint_X = 82.1
                                SngPrint_Y = 11.3

                                StrSampleData = "1234567"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 7
                                SngPrint_Width_Space = 1.45
                                SngPrint_AddY = 1.89

                            Case 6
                                SngPrint_X = 90
                                ' In style 6 this field sits at 9.8, the Y of 品名, one unit above
                                ' 原価金額 at 10.8.
                                SngPrint_Y = 9.8

                                StrSampleData = "123456789"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 7
                                SngPrint_X = 90
                                SngPrint_Y = 12.7

                                StrSampleData = "123456789"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                        End Select
#End Region

#Region "売単価"
                    ' Six right-aligned cells on the lower line.
                    Case 36
                        StrItemName = "売単価"
                        IntMaxPrintDataCount = IntMaxRow
                        SngPrint_AddY = 2
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, 94 + 6 = 100, which is the X of 売価金額.
                                SngPrint_X = 94
                                SngPrint_Y = 12

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 1
                                SngPrint_X = 94
                                SngPrint_Y = 7.4

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 2
                                ' In style 2, six cells from 78 reach 84, one column before 売価金額
                                ' at 85.
                                SngPrint_X = 78
                                SngPrint_Y = 11.5

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 3
                                ' In style 3, six cells from 89 reach 95, where 売価金額 starts.
                                SngPrint_X = 89
                                SngPrint_Y = 11.9

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 4

                                ' In style 4, six cells at 1.6 span 9.6. 82.8 + 9.6 = 92.4, before
                                ' 売価金額 at 92.9.
                                SngPrint_X = 82.8
                                SngPrint_Y = 11.75

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1.6
                                SngPrint_AddY = 1.89

                            Case 5
                                ' In style 5, 92 + 9.6 = 101.6, before 売価金額 at 102.3.
                                SngPrint_X = 92
                                SngPrint_Y = 12.2

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1.6
                                SngPrint_AddY = 1.89

                            Case 6
                                ' In styles 6 and 7, six cells from 99 reach 105, where 売価金額
                                ' starts.
                                SngPrint_X = 99
                                SngPrint_Y = 10.8

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 7
                                SngPrint_X = 99
                                SngPrint_Y = 13.7

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                        End Select
#End Region

#Region "売価金額"
                    ' The X equals that of 売価金額合計 in styles 0 to 3, 6 and 7. In styles 4 and 5 the
                    ' shorter seven-cell column ends near the nine-cell total: 92.9 + 7 × 1.45 =
                    ' 103.05, against 88.6 + 9 × 1.6 = 103.0.
                    Case 37
                        StrItemName = "売価金額"
                        IntMaxPrintDataCount = IntMaxRow
                        SngPrint_AddY = 2
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, nine cells from 100 reach 109. That right edge is
                                ' also where 訂正後売価金額合計 ends, at 91 + 9 × 2 = 109.
                                SngPrint_X = 100
                                SngPrint_Y = 12

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 1
                                SngPrint_X = 100
                                SngPrint_Y = 7.4

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 2
                                ' In style 2, eight cells from 85 end at 93.
                                SngPrint_X = 85
                                SngPrint_Y = 11.5

                                StrSampleData = "99999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 8
                                SngPrint_Width_Space = 1
                            Case 3
                                ' In style 3, 95 + 9 = 104, the same right edge that 訂正後売価金額合計
                                ' reaches at 86 + 9 × 2.
                                SngPrint_X = 95
                                SngPrint_Y = 11.9

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 4

                                SngPrint_X = 92.9
                                SngPrint_Y = 11.75

                                StrSampleData = "9999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 7
                                SngPrint_Width_Space = 1.45
                                SngPrint_AddY = 1.89

                            Case 5
                                ' In style 5, 102.3 + 7 × 1.45 = 112.45. 売価金額合計 ends at 98.4 + 9 ×
                                ' 1.55 = 112.35, so the two right edges nearly meet.
                                SngPrint_X = 102.3
                                SngPrint_Y = 12.2

                                StrSampleData = "9999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 7
                                SngPrint_Width_Space = 1.45
                                SngPrint_AddY = 1.89

                            Case 6
                                ' In styles 6 and 7, 105 + 9 = 114, which 訂正後売価金額合計 also reaches
                                ' at 96 + 9 × 2.
                                SngPrint_X = 105
                                SngPrint_Y = 10.8

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 7
                                SngPrint_X = 105
                                SngPrint_Y = 13.7

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                        End Select
#End Region

#Region "訂正売価金額"
                    ' Like 訂正原価金額, one line above its uncorrected column at the same X, for
                    ' example 100 at Y 11 against 12 in style 0.
                    Case 38
                        StrItemName = "訂正売価金額"
                        IntMaxPrintDataCount = IntMaxRow
                        SngPrint_AddY = 2
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngPrint_X = 100
                                SngPrint_Y = 11

                                StrSampleData = "123456789"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 1
                                SngPrint_X = 100
                                SngPrint_Y = 6.4

                                StrSampleData = "123456789"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 2
                                SngPrint_X = 85
                                SngPrint_Y = 10.5

                                ' Style 2 uses eight cells, as 売価金額 does in this style.
                                StrSampleData = "12345678"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 8
                                SngPrint_Width_Space = 1
                            Case 3
                                SngPrint_X = 95
                                SngPrint_Y = 10.9

                                StrSampleData = "123456789"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 4

                                SngPrint_X = 92.9
                                SngPrint_Y = 10.75

                                ' Styles 4 and 5 keep seven cells at 1.45 here too, matching 売価金額
                                ' on the line below.
                                StrSampleData = "1234567"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 7
                                SngPrint_Width_Space = 1.45
                                SngPrint_AddY = 1.89
                            Case 5
                                SngPrint_X = 102.3
                                SngPrint_Y = 11.3

                                StrSampleData = "9999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 7
                                SngPrint_Width_Space = 1.45
                                SngPrint_AddY = 1.89

                            Case 6
                                SngPrint_X = 105
                                ' In style 6 the field shares the 品名 line at 9.8, one unit above
                                ' 売価金額.
                                SngPrint_Y = 9.8

                                StrSampleData = "123456789"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 7
                                SngPrint_X = 105
                                SngPrint_Y = 12.7

                                StrSampleData = "123456789"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                        End Select
#End Region

#Region "備考"
                    ' A free-text field using Style_Width. Its widths match the sample lengths,
                    ' for example 9 columns for "*- 備考-*", which is 1 + 1 + 1 + 4 + 1 + 1 = 9.
                    Case 39
                        StrItemName = "備考"
                        IntMaxPrintDataCount = IntMaxRow
                        SngPrint_AddY = 2
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' 備考 stays on Style_Width in every style, with a width count and
                                ' no fixed cells or spacing, unlike the money columns around it.
                                SngPrint_X = 100
                                SngPrint_Y = 11

                                StrSampleData = "*- 備考-*"
                                SngPrint_Width_Count = 9
                            Case 1
                                SngPrint_X = 100
                                SngPrint_Y = 6.4

                                ' From style 1 on, the sample is a digit string whose length
                                ' equals the width count: nine, eight, nine, seven, seven, nine
                                ' and nine columns for styles 1 to 7.
                                StrSampleData = "123456789"
                                SngPrint_Width_Count = 9
                            Case 2
                                SngPrint_X = 85
                                SngPrint_Y = 10.5

                                StrSampleData = "12345678"
                                SngPrint_Width_Count = 8
                            Case 3
                                SngPrint_X = 95
                                SngPrint_Y = 10.9

                                StrSampleData = "123456789"
                                SngPrint_Width_Count = 9
                            Case 4

                                SngPrint_X = 92.9
                                SngPrint_Y = 10.75

                                StrSampleData = "1234567"
                                SngPrint_Width_Count = 7
                                SngPrint_AddY = 1.89

                            Case 5
                                SngPrint_X = 101.7
                                SngPrint_Y = 11.3

                                StrSampleData = "9999999"
                                SngPrint_Width_Count = 7
                                SngPrint_AddY = 1.89

                            Case 6
                                SngPrint_X = 105
                                SngPrint_Y = 9.8

                                StrSampleData = "123456789"
                                ' Setting Style_Width here repeats the default. No other branch of
                                ' this item changes it, so every style of 備考 ends up with
                                ' Style_Width.
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                SngPrint_Width_Count = 9
                            Case 7
                                SngPrint_X = 105
                                SngPrint_Y = 12.7

                                StrSampleData = "123456789"
                                SngPrint_Width_Count = 9
                        End Select
#End Region

#Region "明細バーコード"
                    ' The only detail-level barcode. It has one slot per detail row, and its Y
                    ' values sit between the upper and lower lines of the row, for example 11.3 in
                    ' style 0.
                    Case 40
                        ' Bln_Print False, the barcode style and both barcode numbers are set
                        ' before the style Select, so they hold for every style, including a style
                        ' number outside 0..7.
                        BlnPrint_Flg = False
                        StrItemName = "明細バーコード"
                        PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_PrintBarCode
                        Int_BarcodeStyle = NSDBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_NW7
                        IntBarcodeInfoNo = 1
                        ' 23 is the index this method gives 商品コード (Case 23), and 10 is the one it
                        ' gives 伝票番号 below. If items are renumbered, these barcode value numbers
                        ' must be moved in step with them. The 13-digit sample matches the
                        ' 13-digit 商品コード samples used in most styles.
                        IntBarcodeValueInfoNo = 23
                        IntMaxPrintDataCount = IntMaxRow
                        SngPrint_AddY = 2
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' X 5 sits one column left of 品名 at 6 in style 0. Style 1 keeps
                                ' the same X.
                                SngPrint_X = 5
                                SngPrint_Y = 11.3

                                StrSampleData = "0123456789012"
                            Case 1
                                SngPrint_X = 5
                                ' Y 6.8 lies between the two style 1 detail lines at 6.4 and 7.4.
                                SngPrint_Y = 6.8

                                StrSampleData = "0123456789012"
                            Case 2
                                SngPrint_X = 10
                                ' In style 2, X 10 is the 品名 X, and Y 10.7 falls between the lines
                                ' at 10.5 and 11.5.
                                SngPrint_Y = 10.7

                                StrSampleData = "0123456789012"
                            Case 3
                                SngPrint_X = 12.5
                                SngPrint_Y = 11.2

                                StrSampleData = "0123456789012"
                            Case 4
                                SngPrint_X = 12
                                ' In style 4 the barcode takes the 品名 X of 12. In style 5 it takes
                                ' 11, again the 品名 X. Both styles step it by 1.89, like their
                                ' detail items.
                                SngPrint_Y = 11

                                StrSampleData = "0123456789012"
                                SngPrint_AddY = 1.89
                            Case 5
                                SngPrint_X = 11
                                SngPrint_Y = 11.5
                                StrSampleData = "0123456789012"
                                SngPrint_AddY = 1.89
                            Case 6
                                ' In style 6 the barcode starts one column left of 品名 at 11, and Y
                                ' 10 is 0.2 below the 品名 line at 9.8.
                                SngPrint_X = 10
                                SngPrint_Y = 10

                                StrSampleData = "0123456789012"
                            Case 7
                                ' Style 7 keeps the style 6 X and adds the same 2.9 to Y as its
                                ' detail lines: 10 becomes 12.9.
                                SngPrint_X = 10
                                SngPrint_Y = 12.9

                                StrSampleData = "0123456789012"
                        End Select
#End Region

                    ' A group heading for the footer items 42 to 56: only a name and Style_Name
                    ' are set.
                    Case 41
                        BlnPrint_Flg = False
                        PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_Name
                        StrItemName = "フッター情報"

                    ' A footer box, two lines in most styles. The width of 17 matches
                    ' "*-----F(1)------*", which is 1 + 5 + 4 + 6 + 1 = 17.
                    Case 42
                        StrItemName = "F欄"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, 6 + 17 = 23, exactly where H欄 starts on the same Y
                                ' 24.
                                SngPrint_X = 6
                                SngPrint_Y = 24
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----F(1)------*,*-----F(2)------*", vbCrLf)

                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 17
                            Case 1
                                ' Style 1 keeps the style 0 X of 6 and the width, and places F欄
                                ' 0.4 lower, at 24.4.
                                SngPrint_X = 6
                                SngPrint_Y = 24.4
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----F(1)------*,*-----F(2)------*", vbCrLf)

                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 17
                            Case 2
                                ' Style 2 prints F欄 as one nine-column line from 25, using a
                                ' single-line sample instead of two joined ones. The row count
                                ' stays 1.
                                SngPrint_X = 25
                                SngPrint_Y = 23.4
                                StrSampleData = "*---F---*"

                                SngPrint_Width_Count = 9
                                SngPrint_Width_Space = 1
                            Case 3
                                ' In style 3, 10 + 17 = 27, where H欄 starts on Y 23.9.
                                SngPrint_X = 10
                                SngPrint_Y = 23.9
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----F(1)------*,*-----F(2)------*", vbCrLf)

                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 17
                            Case 4
                                ' Style 4 prints nine fixed cells at 1.55, left-aligned, so a
                                ' shorter value keeps its left edge at 11.8.
                                SngPrint_X = 11.8
                                SngPrint_Y = 23.5
                                StrSampleData = "*---F---*"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Left
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1.55
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16

                            Case 5
                                ' Style 5 joins two 18-column lines but leaves the row count at 1,
                                ' and it is the only multi-line sample in this item set with a
                                ' spacing of 1.
                                SngPrint_X = 10
                                SngPrint_Y = 23.7
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("* ---- F(1) ---- *,* ---- F(2) ---- *", vbCrLf)

                                SngPrint_Width_Count = 18
                                SngPrint_Width_Space = 1
                            Case 6
                                ' In styles 6 and 7, 11 + 17 = 28, where H欄 starts. Style 6 places
                                ' every footer item of style 0 five columns further right, for
                                ' example F欄 from 6 to 11.
                                SngPrint_X = 11
                                SngPrint_Y = 29.8
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----F(1)------*,*-----F(2)------*", vbCrLf)

                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 17
                            ' The style 7 footer sits 24.1 lower than style 6 (53.9 against 29.8),
                            ' which matches its longer detail area.
                            Case 7
                                SngPrint_X = 11
                                SngPrint_Y = 53.9
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----F(1)------*,*-----F(2)------*", vbCrLf)

                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 17
                        End Select

                    ' A three-line footer box placed under F欄 in most styles, for example Y 26
                    ' against 24 in style 0.
                    Case 43
                        StrItemName = "G欄"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' G欄 uses the same X as F欄 in every style except style 2. In style
                                ' 0 it sits two units below F欄 (26 against 24).
                                SngPrint_X = 6
                                SngPrint_Y = 26
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----G(1)------*,*-----G(2)------*,*-----G(3)------*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 17
                            Case 1
                                SngPrint_X = 6
                                SngPrint_Y = 26.4
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----G(1)------*,*-----G(2)------*,*-----G(3)------*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 17
                            Case 2
                                ' Style 2 prints nine left-aligned fixed cells at 1.8 instead of a
                                ' three-line box.
                                SngPrint_X = 18
                                ' Nine cells at 1.8 span 16.2, from 18 to 34.2, on the Y 25.7 line
                                ' that the corrected totals of this style also use.
                                SngPrint_Y = 25.7
                                StrSampleData = "*---G---*"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Left
                                IntPrint_FixCount = 9

                                SngPrint_Width_Space = 1.8
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                            Case 3
                                SngPrint_X = 10
                                SngPrint_Y = 25.9
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----G(1)------*,*-----G(2)------*,*-----G(3)------*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 17
                            Case 4
                                ' Style 4 repeats the F欄 cell layout, nine cells at 1.55 from
                                ' 11.8, three units lower (26.5 against 23.5).
                                SngPrint_X = 11.8
                                SngPrint_Y = 26.5
                                StrSampleData = "*---G---*"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Left
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1.55
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16

                            Case 5
                                SngPrint_X = 10
                                SngPrint_Y = 25.8
                                ' Style 5 widens the sample to 19 columns: 2 + 5 + 4 + 6 + 2 = 19.
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("* -----G(1)------ *,* -----G(2)------ *,* -----G(3)------ *", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 19

                            Case 6
                                SngPrint_X = 11
                                ' In styles 6 and 7, G欄 is two units below F欄: 31.8 against 29.8,
                                ' and 55.9 against 53.9.
                                SngPrint_Y = 31.8
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----G(1)------*,*-----G(2)------*,*-----G(3)------*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 17
                            Case 7
                                SngPrint_X = 11
                                SngPrint_Y = 55.9
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----G(1)------*,*-----G(2)------*,*-----G(3)------*", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 17
                        End Select

                    ' Hidden in styles 2 and 4. Elsewhere it is a two-line box 12 wide, matching
                    ' "*---H(1)---*", which is 1 + 3 + 4 + 3 + 1 = 12.
                    Case 44
                        StrItemName = "H欄"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, H欄 spans 23 to 35. バーコード伝票番号 starts at 35, one unit
                                ' lower at Y 25.
                                SngPrint_X = 23
                                SngPrint_Y = 24
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---H(1)---*,*---H(2)---*", vbCrLf)

                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 12

                            Case 1
                                SngPrint_X = 23
                                SngPrint_Y = 24.4
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---H(1)---*,*---H(2)---*", vbCrLf)

                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 12
                            Case 2
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 3
                                SngPrint_X = 27
                                SngPrint_Y = 23.9
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---H(1)---*,*---H(2)---*", vbCrLf)

                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 12
                            Case 4
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 5
                                ' In style 5, H欄 starts at 29.5, the X of I欄, which sits 2.1 lower
                                ' at 25.8.
                                SngPrint_X = 29.5
                                SngPrint_Y = 23.7
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---H(1)---*,*---H(2)---*", vbCrLf)

                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 12
                            Case 6
                                ' In styles 6 and 7, 28 + 12 = 40, the X of バーコード伝票番号 in those
                                ' styles.
                                SngPrint_X = 28
                                SngPrint_Y = 29.8
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---H(1)---*,*---H(2)---*", vbCrLf)

                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 12
                            Case 7
                                SngPrint_X = 28
                                SngPrint_Y = 53.9
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---H(1)---*,*---H(2)---*", vbCrLf)

                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 12
                        End Select
                    ' I, J and K are narrow three-line boxes placed 4 apart in most styles, for
                    ' example 22, 26 and 30 in style 0. Their width of 4 matches "I(1)".
                    Case 45
                        StrItemName = "I欄"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, I欄 starts at 22 on Y 26, level with G欄 at 6.
                                SngPrint_X = 22
                                SngPrint_Y = 26
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("I(1),I(2),I(3)", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4

                            Case 1
                                SngPrint_X = 22
                                SngPrint_Y = 26.4
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("I(1),I(2),I(3)", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 2
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 3
                                ' Styles 3, 6 and 7 use 27, 31 and 35 for I, J and K. Styles 0 and
                                ' 1 use 22, 26 and 30.
                                SngPrint_X = 27
                                SngPrint_Y = 25.9
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("I(1),I(2),I(3)", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 4
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 5
                                ' Style 5 uses the three-character "I-1" form and a width of 3. J
                                ' and K in style 5 follow at steps of 3.5.
                                SngPrint_X = 29.5
                                SngPrint_Y = 25.8
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("I-1,I-2,I-3", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 3
                            Case 6
                                SngPrint_X = 27
                                SngPrint_Y = 31.8
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("I(1),I(2),I(3)", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 7
                                SngPrint_X = 27
                                SngPrint_Y = 55.9
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("I(1),I(2),I(3)", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                        End Select
                    Case 46
                        StrItemName = "J欄"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' J欄 follows I欄 by 4 in styles 0, 1, 3, 6 and 7. With a width of
                                ' 4, the boxes touch without gaps: 22 + 4 = 26 in style 0.
                                SngPrint_X = 26
                                SngPrint_Y = 26
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("J(1),J(2),J(3)", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4

                            Case 1
                                SngPrint_X = 26
                                SngPrint_Y = 26.4
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("J(1),J(2),J(3)", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 2
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 3
                                SngPrint_X = 31
                                SngPrint_Y = 25.9
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("J(1),J(2),J(3)", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 4
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 5
                                ' In style 5, J欄 at 33 starts 3.5 after I欄 at 29.5. K欄 follows 4
                                ' later, at 37. With width 3 this leaves 0.5 and 1 column between
                                ' the boxes.
                                SngPrint_X = 33
                                SngPrint_Y = 25.8
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("J-1,J-2,J-3", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 3
                            Case 6
                                SngPrint_X = 31
                                SngPrint_Y = 31.8
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("J(1),J(2),J(3)", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 7
                                SngPrint_X = 31
                                SngPrint_Y = 55.9
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("J(1),J(2),J(3)", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                        End Select
                    Case 47
                        StrItemName = "K欄"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, K欄 ends at 30 + 4 = 34, before L欄 at 37.
                                SngPrint_X = 30
                                SngPrint_Y = 26
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("K(1),K(2),K(3)", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 1
                                SngPrint_X = 30
                                SngPrint_Y = 26.4
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("K(1),K(2),K(3)", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 2
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 3
                                SngPrint_X = 35
                                SngPrint_Y = 25.9
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("K(1),K(2),K(3)", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 4
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 5
                                ' In style 5, 37 + 3 = 40, and バーコード伝票番号 starts at 42.
                                SngPrint_X = 37
                                SngPrint_Y = 25.8
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("K-1,K-2,K-3", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 3
                            Case 6
                                SngPrint_X = 35
                                SngPrint_Y = 31.8
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("K(1),K(2),K(3)", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                            Case 7
                                SngPrint_X = 35
                                SngPrint_Y = 55.9
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("K(1),K(2),K(3)", vbCrLf)

                                SngPrint_Row_Count = 3
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 4
                        End Select
                    ' A five-line box, shown only in styles 0, 1, 6 and 7. The width of 22 matches
                    ' "*--------L(1)--------*", which is 1 + 8 + 4 + 8 + 1 = 22.
                    Case 48
                        StrItemName = "L欄"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, the five-line box spans 37 to 59 at Y 24.
                                SngPrint_X = 37
                                SngPrint_Y = 24
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*--------L(1)--------*,*--------L(2)--------*,*--------L(3)--------*,*--------L(4)--------*,*--------L(5)--------*", vbCrLf)

                                SngPrint_Row_Count = 5
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 22
                            Case 1
                                ' Style 1 starts L欄 one column further left than style 0, at 36,
                                ' while F and H keep their style 0 X.
                                SngPrint_X = 36
                                SngPrint_Y = 24.4
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*--------L(1)--------*,*--------L(2)--------*,*--------L(3)--------*,*--------L(4)--------*,*--------L(5)--------*", vbCrLf)

                                SngPrint_Row_Count = 5
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 22
                            Case 2
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 3
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 4
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 5
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 6
                                ' In styles 6 and 7, L欄 starts at 41, one column after H欄 ends at
                                ' 40.
                                SngPrint_X = 41
                                SngPrint_Y = 29.8
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*--------L(1)--------*,*--------L(2)--------*,*--------L(3)--------*,*--------L(4)--------*,*--------L(5)--------*", vbCrLf)

                                SngPrint_Row_Count = 5
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 22
                            Case 7
                                SngPrint_X = 41
                                SngPrint_Y = 53.9
                                StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*--------L(1)--------*,*--------L(2)--------*,*--------L(3)--------*,*--------L(4)--------*,*--------L(5)--------*", vbCrLf)

                                SngPrint_Row_Count = 5
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Center
                                SngPrint_Width_Count = 22
                        End Select

#Region "ケース数量合計"
                    ' Laid out but with Bln_Print False in every style. The X of each style equals
                    ' the ケース column X in that style.
                    Case 49
                        BlnPrint_Flg = False
                        StrItemName = "ケース数量合計"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' Styles 0, 2 and 3 use a Y 1 smaller than the other totals of the
                                ' same style (23 against 24 in style 0).
                                SngPrint_X = 50
                                SngPrint_Y = 23

                                StrSampleData = "99999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 5
                                SngPrint_Width_Space = 1
                            Case 1
                                ' Style 1 uses 24.4, the Y of F, H and L in that style. Its other
                                ' totals sit at 25.
                                SngPrint_X = 50
                                SngPrint_Y = 24.4

                                StrSampleData = "99999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 5
                                SngPrint_Width_Space = 1
                            Case 2
                                ' In style 2 the total uses three cells, the count of the ケース
                                ' column there, and X 27 matches that column.
                                SngPrint_X = 27
                                SngPrint_Y = 22.5

                                StrSampleData = "999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 3
                                SngPrint_Width_Space = 1
                            Case 3
                                SngPrint_X = 57
                                SngPrint_Y = 22.9

                                StrSampleData = "99999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 5
                                SngPrint_Width_Space = 1
                            Case 4
                                ' Style 4 puts this total at 22.2, the same Y as 合計数量 in this
                                ' style.
                                SngPrint_X = 29
                                SngPrint_Y = 22.2

                                StrSampleData = "999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 3
                                SngPrint_Width_Space = 1
                            Case 5
                                ' Style 5 also sets AddY 1.89, although this item has a single
                                ' data slot.
                                SngPrint_X = 51.5
                                SngPrint_Y = 23

                                StrSampleData = "999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 3
                                SngPrint_Width_Space = 1
                                SngPrint_AddY = 1.89
                            Case 6
                                ' In style 6, Y 29.8 is the Y of F, H and L. Style 7 uses 52.8,
                                ' one unit above its other totals at 53.8.
                                SngPrint_X = 55
                                SngPrint_Y = 29.8

                                StrSampleData = "99999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 5
                                SngPrint_Width_Space = 1
                            Case 7
                                SngPrint_X = 55
                                SngPrint_Y = 52.8

                                StrSampleData = "99999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 5
                                SngPrint_Width_Space = 1
                        End Select
#End Region

#Region "合計数量"
                    ' Shares its X with 数量 in every style.
                    Case 50
                        StrItemName = "合計数量"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngPrint_X = 58
                                ' Y 24 equals the lower-line Y 12 plus six steps of 2, matching
                                ' the six rows of style 0. Style 6 gives 10.8 + 10 × 2 = 30.8 in
                                ' the same way. A change to a style's row count or AddY means
                                ' recomputing these Y values.
                                SngPrint_Y = 24

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 1
                                SngPrint_X = 58
                                ' With nine rows, 7.4 + 9 × 2 = 25.4. The style 1 totals use 25.
                                SngPrint_Y = 25

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 2
                                SngPrint_X = 42
                                ' In style 2, 11.5 + 6 × 2 = 23.5, the lower line plus six steps.
                                SngPrint_Y = 23.5

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 3
                                SngPrint_X = 62
                                SngPrint_Y = 23.9

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 4
                                SngPrint_X = 45
                                ' Style 4 uses 22.2 for this total, while 原価金額合計 and 売価金額合計 use
                                ' 23.7 in the same style.
                                SngPrint_Y = 22.2

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1.6
                            Case 5
                                SngPrint_X = 55.1
                                ' Style 5 also sets AddY 1.89 here, as it does for ケース数量合計,
                                ' although this item keeps a single data slot.
                                SngPrint_Y = 24.2

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1.6
                                SngPrint_AddY = 1.89
                            Case 6
                                SngPrint_X = 63
                                SngPrint_Y = 30.8

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 7
                                SngPrint_X = 63
                                ' In style 7, 13.7 + 20 × 2 = 53.7, a tenth above this 53.8.
                                SngPrint_Y = 53.8

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                        End Select
#End Region

#Region "合計訂正数量"
                    ' Hidden in styles 4 and 5. Elsewhere its X equals that of 訂正後数量.
                    Case 51
                        StrItemName = "合計訂正数量"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngPrint_X = 67
                                ' In style 0 this total shares Y 24 with 合計数量 and the two money
                                ' totals, and its X of 67 matches 訂正後数量.
                                SngPrint_Y = 24

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 1
                                SngPrint_X = 67
                                SngPrint_Y = 25

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 2
                                SngPrint_X = 42
                                ' In style 2 it sits one unit above the other totals (22.5 against
                                ' 23.5), over 合計数量 at X 42, the same stacking the detail columns
                                ' use.
                                SngPrint_Y = 22.5

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 3
                                SngPrint_X = 62
                                ' Style 3 stacks it the same way: 22.9 over 合計数量 at 23.9, both at
                                ' X 62.
                                SngPrint_Y = 22.9

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 4
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 5
                                PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible
                            Case 6
                                SngPrint_X = 72
                                SngPrint_Y = 30.8

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                            Case 7
                                SngPrint_X = 72
                                SngPrint_Y = 53.8

                                StrSampleData = "999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 6
                                SngPrint_Width_Space = 1
                        End Select
#End Region

#Region "原価金額合計"
                    ' Nine right-aligned cells under the 原価金額 column.
                    Case 52
                        StrItemName = "原価金額合計"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0

                                ' In style 0, nine cells from 85 end at 94, the same right edge as
                                ' the 原価金額 column.
                                SngPrint_X = 85
                                SngPrint_Y = 24

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 1

                                SngPrint_X = 85
                                SngPrint_Y = 25

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 2
                                ' In style 2 this total starts at 57, while the 原価金額 column starts
                                ' at 68. Nine cells end at 66.
                                SngPrint_X = 57
                                SngPrint_Y = 23.5

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 3
                                SngPrint_X = 80
                                SngPrint_Y = 23.9

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 4

                                ' Style 4 gives this total a font of its own and a spacing of 1.6.
                                ' 68.2 + 9 × 1.6 puts its right edge at 82.6, close to the
                                ' column's 82.75.
                                SngPrint_X = 68.2
                                SngPrint_Y = 23.7

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1.6
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16

                            Case 5
                                ' In style 5, 77.9 + 9 × 1.55 = 91.85. The column edge is 82.1 + 7
                                ' × 1.45 = 92.25.
                                SngPrint_X = 77.9
                                SngPrint_Y = 24

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1.55
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16

                            Case 6
                                ' In styles 6 and 7, nine cells from 90 end at 99, the same right
                                ' edge as the column.
                                SngPrint_X = 90
                                SngPrint_Y = 30.8

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1

                            Case 7
                                SngPrint_X = 90
                                SngPrint_Y = 53.8

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1

                        End Select
#End Region


#Region "売価金額合計"
                    ' Nine right-aligned cells under the 売価金額 column.
                    Case 53
                        StrItemName = "売価金額合計"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0

                                ' In style 0 the total spans 100 to 109, the same right edge as
                                ' 売価金額 and 訂正後売価金額合計.
                                SngPrint_X = 100
                                SngPrint_Y = 24

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 1

                                SngPrint_X = 100
                                SngPrint_Y = 25

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 2
                                ' In style 2 the total starts at 75, ten columns left of the 売価金額
                                ' column at 85, and its nine cells end at 84.
                                SngPrint_X = 75
                                SngPrint_Y = 23.5

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 3
                                SngPrint_X = 95
                                SngPrint_Y = 23.9

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1
                            Case 4

                                ' Style 4 gives this total its own font and a spacing of 1.6, like
                                ' 原価金額合計.
                                SngPrint_X = 88.6
                                SngPrint_Y = 23.7

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1.6
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16

                            Case 5
                                SngPrint_X = 98.4
                                SngPrint_Y = 24

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1.55
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16

                            Case 6
                                SngPrint_X = 105
                                SngPrint_Y = 30.8

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1

                            Case 7
                                SngPrint_X = 105
                                SngPrint_Y = 53.8

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1

                        End Select
#End Region


#Region "訂正後原価金額合計"
                    ' Every style prints this total in ＭＳ ゴシック at size 16, with a spacing between
                    ' 1.55 and 2, on its own line below the other totals.
                    Case 54
                        StrItemName = "訂正後原価金額合計"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngPrint_X = 72
                                ' In style 0, nine cells at 2 span 18, from 72 to 90. 訂正後売価金額合計
                                ' starts at 91.
                                SngPrint_Y = 27.3

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 2
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                            Case 1
                                ' In style 1, 73 + 9 × 2 = 91, exactly where 訂正後売価金額合計 starts.
                                SngPrint_X = 73
                                SngPrint_Y = 28

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 2
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                            Case 2

                                ' In style 2, nine cells at 1.8 span 16.2, from 50 to 66.2, before
                                ' 訂正後売価金額合計 at 68.
                                SngPrint_X = 50
                                SngPrint_Y = 25.7

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1.8
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                            Case 3

                                ' In style 3, 67 + 18 = 85, one column before 訂正後売価金額合計 at 86.
                                SngPrint_X = 67
                                SngPrint_Y = 27.2

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 2
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                            Case 4

                                ' Style 4 reuses the X of 原価金額合計 (68.2) and its spacing of 1.6,
                                ' three units lower (26.7 against 23.7).
                                SngPrint_X = 68.2
                                SngPrint_Y = 26.7

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1.6
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                            Case 5
                                ' Style 5 reuses the X of 原価金額合計 (77.9) and its spacing of 1.55,
                                ' 3.3 lower (27.3 against 24).
                                SngPrint_X = 77.9
                                SngPrint_Y = 27.3

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1.55
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                            Case 6
                                ' In styles 6 and 7, 77 + 18 = 95, one column before 訂正後売価金額合計 at
                                ' 96.
                                SngPrint_X = 77
                                SngPrint_Y = 33.2

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 2
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16

                            Case 7
                                SngPrint_X = 77
                                SngPrint_Y = 57.3

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 2
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                        End Select
#End Region


#Region "訂正後売価金額合計"
                    ' Laid out like 訂正後原価金額合計 and on the same Y in every style, one field further
                    ' right.
                    Case 55
                        StrItemName = "訂正後売価金額合計"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0

                                ' In style 0, 91 + 9 × 2 = 109 is the right edge.
                                SngPrint_X = 91
                                SngPrint_Y = 27.3

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 2
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                            Case 1
                                ' Style 1 keeps the style 0 X of 91 and moves Y to 28.
                                SngPrint_X = 91
                                SngPrint_Y = 28

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 2
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                            Case 2

                                ' In style 2, 68 + 9 × 1.8 = 84.2.
                                SngPrint_X = 68
                                SngPrint_Y = 25.7

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1.8
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                            Case 3

                                SngPrint_X = 86
                                SngPrint_Y = 27.2

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 2
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                            Case 4

                                ' Style 4 reuses the X of 売価金額合計 (88.6) and its spacing of 1.6,
                                ' three units lower.
                                SngPrint_X = 88.6
                                SngPrint_Y = 26.7

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1.6
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16

                            Case 5
                                ' Style 5 reuses the X of 売価金額合計 (98.4) and its spacing of 1.55,
                                ' 3.3 lower.
                                SngPrint_X = 98.4
                                SngPrint_Y = 27.3

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 1.55
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16

                            Case 6
                                SngPrint_X = 96
                                SngPrint_Y = 33.2

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 2
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16

                            Case 7
                                SngPrint_X = 96
                                SngPrint_Y = 57.3

                                StrSampleData = "999999999"
                                Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Alignment_FixCount = NSDClass.NSD_HorizontalAlignment.Right
                                IntPrint_FixCount = 9
                                SngPrint_Width_Space = 2
                                Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Font.FontName = "ＭＳ ゴシック"
                                Font.FontSize = 16
                        End Select
#End Region

#Region "バーコード伝票番号"
                    ' A slip-level barcode with a single data slot. Bln_Print is False in every
                    ' style.
                    Case 56
                        BlnPrint_Flg = False
                        StrItemName = "バーコード伝票番号"
                        PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_PrintBarCode
                        Int_BarcodeStyle = NSDBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_NW7
                        IntBarcodeInfoNo = 0

                        ' 10 is the index this method gives 伝票番号 (Case 10). The per-style samples
                        ' below mostly copy the length of the 伝票番号 sample in the same style, for
                        ' example seven digits in styles 3 and 5, and ten digits in style 4.
                        IntBarcodeValueInfoNo = 10
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0 the barcode starts at 35, where H欄 ends, one unit
                                ' below the footer boxes at Y 24.
                                SngPrint_X = 35
                                SngPrint_Y = 25

                                StrSampleData = "01234567890"

                            Case 1
                                SngPrint_X = 34
                                SngPrint_Y = 25.5

                                StrSampleData = "01234567890"

                            Case 2
                                ' Style 2 puts this barcode in the top row at Y 1.4, next to E欄 at
                                ' X 58.
                                SngPrint_X = 58.5
                                SngPrint_Y = 1.4

                                StrSampleData = "01234567890"

                            Case 3
                                ' In style 3 it starts at 41 on Y 25.2, right of K欄, which ends at
                                ' 35 + 4 = 39.
                                SngPrint_X = 41
                                SngPrint_Y = 25.2

                                StrSampleData = "0123456"

                            Case 4
                                SngPrint_X = 35
                                SngPrint_Y = 24

                                StrSampleData = "0123456789"

                            Case 5
                                ' In style 5, X 42 lies right of K欄, which ends at 37 + 3 = 40.
                                SngPrint_X = 42
                                SngPrint_Y = 25.8

                                StrSampleData = "0123456"

                            Case 6
                                ' In styles 6 and 7 the barcode starts at 40, where H欄 ends. Style
                                ' 7 places it 24 lower.
                                SngPrint_X = 40
                                SngPrint_Y = 31

                                StrSampleData = "01234567890"

                            Case 7
                                SngPrint_X = 40
                                SngPrint_Y = 55

                                StrSampleData = "01234567890"

                        End Select
#End Region

                    ' A group heading for the remaining items 58 and 59: only a name and
                    ' Style_Name are set.
                    Case 57
                        ' Every item in this last group stores Bln_Print False, like this heading.
                        BlnPrint_Flg = False
                        PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_Name
                        StrItemName = "その他情報"

#Region "自社伝票№"
                    ' Two bottom-aligned lines of width 5 near the top left edge. Bln_Print is
                    ' False in every style.
                    Case 58
                        BlnPrint_Flg = False
                        StrItemName = "自社伝票№"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' Each branch assigns the same name that was set before the
                                ' Select, so the stored name is the same in every style.
                                StrItemName = "自社伝票№"
                                ' X 0 is the left edge. Only styles 0 and 1 start here; the other
                                ' styles start at 5 or 6.
                                SngPrint_X = 0
                                SngPrint_Y = 1
                                ' The two lines are joined directly with & and vbCrLf, not through
                                ' NSDJoin as the other multi-line samples are.
                                StrSampleData = "0000" & vbCrLf & "0001"
                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Bottom
                                ' A width of 5 leaves one column beyond the four-character lines.
                                SngPrint_Width_Count = 5
                            Case 1
                                StrItemName = "自社伝票№"
                                SngPrint_X = 0
                                SngPrint_Y = 1
                                StrSampleData = "0000" & vbCrLf & "0001"
                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Bottom
                                SngPrint_Width_Count = 5
                            Case 2
                                StrItemName = "自社伝票№"
                                ' Styles 2 to 5 use X 5, and styles 6 and 7 use 6. Every style
                                ' uses Y 1.
                                SngPrint_X = 5
                                SngPrint_Y = 1
                                StrSampleData = "0000" & vbCrLf & "0001"
                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Bottom
                                SngPrint_Width_Count = 5
                            Case 3
                                StrItemName = "自社伝票№"
                                SngPrint_X = 5
                                SngPrint_Y = 1
                                StrSampleData = "0000" & vbCrLf & "0001"
                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Bottom
                                SngPrint_Width_Count = 5
                            Case 4
                                StrItemName = "自社伝票№"
                                SngPrint_X = 5
                                SngPrint_Y = 1
                                StrSampleData = "0000" & vbCrLf & "0001"
                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Bottom
                                SngPrint_Width_Count = 5
                            Case 5
                                StrItemName = "自社伝票№"
                                SngPrint_X = 5
                                SngPrint_Y = 1
                                StrSampleData = "0000" & vbCrLf & "0001"
                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Bottom
                                SngPrint_Width_Count = 5
                            Case 6
                                StrItemName = "自社伝票№"
                                SngPrint_X = 6
                                SngPrint_Y = 1
                                StrSampleData = "0000" & vbCrLf & "0001"
                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Bottom
                                SngPrint_Width_Count = 5
                            Case 7
                                StrItemName = "自社伝票№"
                                SngPrint_X = 6
                                SngPrint_Y = 1
                                StrSampleData = "0000" & vbCrLf & "0001"
                                SngPrint_Row_Count = 2
                                Alignment_Row = NSDClass.NSD_VerticalAlignment.Bottom
                                SngPrint_Width_Count = 5
                        End Select
#End Region

#Region "請求日"
                    ' The sample, width and format are the same for all styles; only X and Y
                    ' differ. Bln_Print is False.
                    Case 59
                        BlnPrint_Flg = False
                        StrItemName = "請求日"
                        ' "9999/99/99" has ten characters, matching both the width of 10 and the
                        ' ten-character "yyyy/MM/dd" format set after the Select.
                        StrSampleData = "9999/99/99"
                        SngPrint_Width_Count = 10
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0 the date spans 100 to 110 at Y 4.5, between the top
                                ' row at Y 1 and the header code row at Y 7.
                                SngPrint_X = 100
                                SngPrint_Y = 4.5
                            Case 1
                                ' Style 1 moves the date left to 70 and up to 1.5.
                                SngPrint_X = 70
                                SngPrint_Y = 1.5
                            Case 2
                                ' Style 2 is the only style that puts 請求日 in the footer area, at Y
                                ' 27.
                                SngPrint_X = 85
                                SngPrint_Y = 27
                            Case 3
                                SngPrint_X = 95
                                SngPrint_Y = 4
                            Case 4
                                ' Styles 4 and 5 share Y 4.7. Styles 3 and 6 share Y 4.
                                SngPrint_X = 95
                                SngPrint_Y = 4.7
                            Case 5
                                SngPrint_X = 100
                                SngPrint_Y = 4.7
                            Case 6
                                SngPrint_X = 100
                                SngPrint_Y = 4

                            Case 7
                                SngPrint_X = 100
                                SngPrint_Y = 5
                        End Select
                        ' Set after the style Select. Doing it there is harmless, because no
                        ' branch of that Select touches these two values.
                        DayChangeFlg = True
                        DayChangeFormat = "yyyy/MM/dd"


#End Region

                    ' An unknown index (negative, or 60 and above) only turns the return value to
                    ' False. The code after the Select still runs and writes the defaults: no
                    ' name, Style_Data, Bln_Print True, X and Y 0, one data slot.
                    Case Else
                        BlnRtn_Flg = False
                End Select
#End Region

#Region "個別設定"
                ' The item is passed ByRef, so a caller that passes Nothing gets a new
                ' NSDPPI_ItemInfo back through the argument. A caller that passes an existing
                ' object has every field listed below overwritten. Any field of that object not
                ' assigned here keeps its earlier value.
                If ClsRef_Item Is Nothing Then
                    ClsRef_Item = New NSDPrinterPrintInfo.NSDPPI_ItemInfo
                End If
                With ClsRef_Item
                    ' From here on the locals are copied field by field, so a new local added
                    ' above must also be assigned here, or the item keeps whatever value it had
                    ' before.
                    .Str_ItemName = StrItemName
                    .Int_ItemStyle = PrintOutItem_Style

                    .Bln_Print = BlnPrint_Flg
                    .Sng_Print_X = SngPrint_X
                    .Sng_Print_Y = SngPrint_Y
                    .Sng_Print_Hosei_X = SngPrint_HoseiX
                    .Sng_Print_Hosei_Y = SngPrint_HoseiY

                    ' Every branch that picks FixInputCount also sets IntPrint_FixCount above 0,
                    ' and no Style_Width item sets it. So Int_Print_FixCount is 0 exactly when
                    ' this value stays Style_Width. This includes 便 in its NotVisible styles,
                    ' which keeps three cells.
                    .Int_HorizontalSettingStyle = Print_HorizontalSettingStyle
                    ' Style_Width items use this count. FixInputCount items use the two
                    ' fixed-count fields assigned below.
                    .Sng_Print_Width_Count = SngPrint_Width_Count
                    .Int_Print_Width_Align = Alignment_Width
                    .Int_Print_FixCount = IntPrint_FixCount
                    .Int_Print_FixCount_Align = Alignment_FixCount

                    ' Every item with a row count above 1 stores 0 here, except 商品コード in style 5,
                    ' which stores 1.55.
                    .Sng_Print_Width_Space = SngPrint_Width_Space

                    .Int_HorizontalMaxCount = IntHorizontalMaxCount

                    ' The stored row counts are 1, 2, 3 or 5. F欄 in style 5 and 商品コード in style 4
                    ' store 1, although their samples join two lines.
                    .Sng_Print_Row_Count = SngPrint_Row_Count
                    .Int_Print_Row_Align = Alignment_Row
                    .Int_VerticalMaxCount = IntVerticalMaxCount

                    ' Detail items get 2 here, or 1.89 in styles 4 and 5. Every other item gets 0,
                    ' except two footer totals in style 5.
                    .Sng_Print_AddX = SngPrint_AddX
                    .Sng_Print_AddY = SngPrint_AddY

                    .Str_Add_BeforeString = StrAdd_BeforeString
                    .Str_Add_AfterString = StrAdd_AfterString

                    ' The flag is True for 実納品日, 発注日, 納品日 and 請求日 in every style, including styles
                    ' where they are NotVisible or have Bln_Print False.
                    .Bln_DayChange = DayChangeFlg
                    ' Non-date items store Nothing here, with Bln_DayChange False.
                    .Str_DayChangeFormat = DayChangeFormat

                    ' Calling Clone on a Nothing reference would throw, and the Catch below would
                    ' swallow that before the remaining fields were set. So an item without its
                    ' own font stores Nothing explicitly. An item with a font stores the result of
                    ' Font.Clone, not the local variable itself.
                    If Font Is Nothing Then
                        .Cls_Font = Nothing
                    Else
                        .Cls_Font = Font.Clone
                    End If

                    ' Int_MaxPrintDataCount and the three array lengths below all come from the
                    ' same local, so the stored count always equals each array's length.
                    .Int_MaxPrintDataCount = IntMaxPrintDataCount
                    ' ReDim without Preserve throws away any print data, strikethrough styles and
                    ' flags the item held before, so each call starts these three arrays empty.
                    ' Their bounds are 0 To IntMaxPrintDataCount - 1. A non-detail item gets one
                    ' slot (0 To 0). A detail item in style 7 gets twenty slots (0 To 19), because
                    ' IntMaxRow is 20 there. The three arrays always have the same length.
                    ReDim .Str_PrintData(0 To IntMaxPrintDataCount - 1)
                    ReDim .Int_StrikethroughLineStyle(0 To IntMaxPrintDataCount - 1)
                    ReDim .Bln_StrikethroughLine(0 To IntMaxPrintDataCount - 1)
                    ' The sample is stored as given, including any line breaks joined into it for
                    ' multi-line boxes.
                    .Str_SampleData = StrSampleData
                    .Int_SampleDataStyle = PrintOutItem_SampleDataStyle

                    ' Non-barcode items store CODE_UnKnown and -1 in both numbers.
                    .Int_BarcodeStyle = Int_BarcodeStyle
                    .Int_BarcodeInfoNo = IntBarcodeInfoNo
                    .Int_BarcodeValueInfoNo = IntBarcodeValueInfoNo
                End With
#End Region

            Catch ex As Exception
            End Try

            ' The value is True for indexes 0 to 59 and False otherwise.
            Return BlnRtn_Flg
        End Function
#End Region

    End Class
#End Region

#End Region

End Class
