Option Strict On
Option Explicit On

Partial Public Class NSDUriageDenpyou
    Implements ICloneable

    Partial Public Class NSDUriage_Turnaround
        Implements IDisposable

        ''' <summary>
        ''' Fills ClsRef_Item with the layout of one slip field. IntVal_Index selects the field, 0
        ''' to 59, and Cls_Item.IntCls_DenpyouStyleNo selects which of the eight form styles, 0 to
        ''' 7, supplies its position, spacing, font and sample text. A style number outside 0 to 7
        ''' matches no inner case, so the field keeps the defaults below, with X and Y both 0.
        ''' </summary>
        Public Function Set_Item(ByVal IntVal_Index As Integer, ByRef ClsRef_Item As NSDPrinterPrintInfo.NSDPPI_ItemInfo) As Boolean

            ' Every matched index keeps this True; only Case Else turns it False. An exception
            ' inside the Try is dropped by the empty Catch, so the function still returns True,
            ' and ClsRef_Item may be left unassigned or only partly written.
            Set_Item = True

            ' Only the copy at the end touches ClsRef_Item. Before it come the defaults, the line
            ' count and the per-index Select, in that order. An exception in any of those earlier
            ' steps therefore leaves the caller's item exactly as it was passed in.
            Try

                ' The values below apply to every field unless its case overrides them. Bln_Print
                ' starts True. The group headings, both barcodes and a few fields switch it off,
                ' yet most of those still receive full coordinates and samples, so enabling them
                ' needs no further change.
                Dim Bln_Print As Boolean = True
                ' Only the four date fields turn this on: 実納品日, 発注日, 納品日 and 請求日. Each of them
                ' also sets a format string in DayChange_Day_Type.
                Dim Bln_Day_Change As Boolean = False

                ' This stays Nothing only when the index falls to Case Else.
                Dim Str_ItemName As String = Nothing
                ' Style_Data is the kind for ordinary text fields. Cases switch it to Style_Name
                ' for the four group headings, to Style_PrintBarCode for the two barcodes, and to
                ' Style_NotVisible where a style has no box for the field.
                Dim Int_ItemStyle As NSDClass.NSD_PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_Data
                ' X and Y stay at 0 for the four group headings, which get no coordinates at all.
                ' They also stay at 0 for any field whose style branch sets only NotVisible, such
                ' as 訂正区分 in styles 2 to 5 or H欄 to K欄 in styles 2 and 4.
                Dim Sng_Print_X As Single = 0
                ' Y grows down the form. Header rows lie between about 0.3 and 8.2, the first
                ' detail rows between 6.4 and 13.7, and the footer blocks between about 22 and 58,
                ' depending on the style's line count.
                Dim Sng_Print_Y As Single = 0
                ' Style_Width lays text out over Sng_Print_Width_Count. Fields that switch to
                ' Style_FixInputCount use Int_Print_FixCount and Int_Print_FixCount_Align instead,
                ' and in most of them the width count stays 0.
                Dim Int_HorizontalSettingStyle As NSDClass.NSD_Print_Horizontal_Setting_Style = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                ' The two barcode items never assign this, so both keep a width of 0 in every
                ' style. Their size is left to the barcode settings and the sample digits.
                Dim Sng_Print_Width_Count As Single = 0
                ' No case assigns Int_Print_Width_Align, Int_HorizontalMaxCount, Sng_Print_AddX,
                ' the Hosei offsets, Add_Before, Add_After or Int_SampleDataStyle. Every field
                ' therefore carries these same initial values, and any per-field adjustment has to
                ' be assigned inside that field's case.
                Dim Int_Print_Width_Align As NSDClass.NSD_HorizontalAlignment = NSDClass.NSD_HorizontalAlignment.Left
                ' With Style_FixInputCount this is the number of character cells. The arithmetic
                ' in the cases below takes the printed span as count × Sng_Print_Width_Space. For
                ' example, 原価金額 in style 0 runs 9 × 1 = 9 units from X 85 to 94, where 売単価 begins.
                Dim Int_Print_FixCount As Integer = 0
                ' Codes and amounts set Right. The boxed dates 発注日 and 納品日 in styles 4 and 5, 伝票番号
                ' in style 5, F欄 in style 4 and G欄 in styles 2 and 4 set Left instead.
                Dim Int_Print_FixCount_Align As NSDClass.NSD_HorizontalAlignment = NSDClass.NSD_HorizontalAlignment.Left
                Dim Int_HorizontalMaxCount As Integer = 0
                ' The spacings used across the cases are 1, 1.45, 1.5, 1.55, 1.6, 1.8 and 2. Most
                ' plain width fields in styles 0, 1, 3, 6 and 7 never set one and keep 0.
                Dim Sng_Print_Width_Space As Single = 0
                ' A field prints a single text row unless its case asks for more. Multi-row fields
                ' set this together with a sample that holds the same number of lines.
                Dim Sng_Print_Row_Count As Single = 1
                ' Every multi-row block sets Center, and 自社伝票№ alone sets Bottom. Single-row
                ' fields never assign this, so they pass Top.
                Dim Int_Print_Row_Align As NSDClass.NSD_VerticalAlignment = NSDClass.NSD_VerticalAlignment.Top
                ' Only A欄 in style 2 sets this, to 1, where A prints one row instead of three.
                Dim Int_VerticalMaxCount As Integer = 0
                Dim Sng_Print_AddX As Single = 0
                ' Detail fields set this to the per-line step, 2 or 1.89. Header fields keep 0,
                ' which is harmless because they have a single print slot. A few footer totals in
                ' style 5 also set 1.89, although they keep one slot.
                Dim Sng_Print_AddY As Single = 0
                ' Nothing means the item carries no font of its own. Each case that needs one
                ' builds a fresh NSDFontInfo, and the copy at the end stores a clone of it rather
                ' than this instance.
                Dim Cls_Font As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing
                ' Header and footer fields keep one print slot. The detail-line fields raise this
                ' to the style's line count, and the three arrays at the end are sized from it.
                Dim Int_MaxPrintDataCount As Integer = 1
                ' Samples are either plain literals or strings that NSDJoin builds from a
                ' comma-separated list and vbNewLine. 自社伝票№ instead joins its two rows with vbCrLf
                ' directly. Headings and most NotVisible-only branches leave this Nothing.
                Dim Str_SampleData As String = Nothing
                Dim Int_SampleDataStyle As NSDClass.NSD_PrintOutItem_SampleDataStyle = NSDClass.NSD_PrintOutItem_SampleDataStyle.Style_Normal
                Dim Sng_Print_Hosei_X As Single = 0
                Dim Sng_Print_Hosei_Y As Single = 0

                ' These keep CODE_UnKnown and -1 for every field except the two barcode items, 40
                ' and 56.
                Dim Int_BARCODE_Style As NSDBarcodeInfo.NSD_BARCODE_KIND = NSDBarcodeInfo.NSD_BARCODE_KIND.CODE_UnKnown
                ' The two barcodes use different info numbers, 1 for the detail barcode and 0 for
                ' the slip-number barcode, even though both are NW7.
                Dim Int_BARCODE_Info_No As Integer = -1
                Dim Int_BARCODE_Value_Info_No As Integer = -1

                ' This holds a format String for the date fields only; every other field leaves it
                ' Nothing.
                Dim DayChange_Day_Type As Object = Nothing

                Dim Add_Before As String = Nothing
                Dim Add_After As String = Nothing

                ' The count stored on Cls_Item is only a starting value. The Select below replaces
                ' it for styles 0 to 7, so the stored count only takes effect for a style number
                ' outside that range.
                Dim IntVal_MeisaiGyouMax As Integer = Cls_Item.IntCls_MaxMeisaiCount

                ' Line counts per form are 6 for styles 0, 2, 3, 4 and 5, 9 for style 1, 10 for
                ' style 6 and 20 for style 7. They must agree with each style's first detail Y and
                ' line step, because the footer Y values sit just below the last line. For style
                ' 1, 規格 starts at 7.4 and steps by 2, so its ninth line lands at 7.4 + 8 × 2 =
                ' 23.4, and the footer fields begin at 24.4.
                Select Case Cls_Item.IntCls_DenpyouStyleNo
                    ' In style 0 the sixth 規格 lands at 22, and ケース数量合計 sits one unit lower at Y
                    ' 23, above the F, H, L and total row at 24.
                    Case 0
                        IntVal_MeisaiGyouMax = 6
                    Case 1
                        IntVal_MeisaiGyouMax = 9
                    ' In style 2, 規格 starts at 11.5 and steps by 2, so the sixth line is at 11.5 +
                    ' 5 × 2 = 21.5. The first footer items, ケース数量合計 and 合計訂正数量, start at 22.5.
                    Case 2
                        IntVal_MeisaiGyouMax = 6
                    ' In style 3 the sixth 規格 is at 11.9 + 5 × 2 = 21.9, and ケース数量合計 and 合計訂正数量
                    ' follow at 22.9.
                    Case 3
                        IntVal_MeisaiGyouMax = 6
                    ' In style 4 the step is 1.89, so the sixth 規格 is at 11.75 + 5 × 1.89 = 21.2.
                    ' ケース数量合計 and 合計数量 follow at 22.2.
                    Case 4
                        IntVal_MeisaiGyouMax = 6
                    ' Style 5 also steps by 1.89. Its sixth 規格 is at 12.2 + 5 × 1.89 = 21.65, and
                    ' ケース数量合計 follows at 23.
                    Case 5
                        IntVal_MeisaiGyouMax = 6
                    ' Style 6 has ten lines. 規格 starts at 10.8, so the tenth line is at 10.8 + 9 ×
                    ' 2 = 28.8, and the footer blocks F and H start at 29.8.
                    Case 6
                        IntVal_MeisaiGyouMax = 10
                    Case 7
                        IntVal_MeisaiGyouMax = 20
                End Select

                ' Each index is a fixed slot in one ordered list. Slots 0, 20, 41 and 57 are group
                ' headings that open the header, detail, footer and other sections. The two
                ' barcode items quote slot numbers 23 and 10 directly, so a new field belongs at
                ' the end, or every quoted number must be recounted.
                Select Case IntVal_Index

                    Case 0  'ヘッダー情報
                        ' This entry is a group heading only. It has the Style_Name kind, no
                        ' position, size or sample, and is never printed.
                        Bln_Print = False

                        Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Name
                        Str_ItemName = "ヘッダー情報"

                    ' A, B, C and D make up the header band at the top of the form, with E at its
                    ' right in most styles. Each is a block of up to three stacked rows, except A
                    ' in style 2.
                    Case 1  'A欄
                        Str_ItemName = "A欄"
                        ' In styles 0, 1, 3, 6 and 7, A is a three-row block four units wide.
                        ' "*A1*" is four characters, and the sample holds three comma-separated
                        ' rows to match Sng_Print_Row_Count 3.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            ' In style 0 the header band is at Y 1, and E uses the same Y at X 94.
                            Case 0
                                Sng_Print_X = 5
                                Sng_Print_Y = 1

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                ' In style 0, A's 4 units from X 5 end at 9, which is B's X, and B
                                ' ends at 13, which is C's X. The three blocks abut, and D starts
                                ' at 19, two units after C ends at 17.
                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*A1*,*A2*,*A3*", vbNewLine)

                            Case 1
                                ' Style 1 puts the header higher than style 0 (Y 0.3 instead of
                                ' 1). Its details can then start at 6.4 and still fit nine lines
                                ' above the footer.
                                Sng_Print_X = 5
                                Sng_Print_Y = 0.3

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*A1*,*A2*,*A3*", vbNewLine)

                            ' In style 2, A leaves the band and sits alone at Y 3. B, C and D line
                            ' up at Y 1.4 from X 32 in steps of 4 (32, 36 and 40), and E takes the
                            ' wide 25-unit block at 58.
                            Case 2
                                Sng_Print_X = 10
                                Sng_Print_Y = 3

                                ' Style 2 shows a single A row: one line of sample, no row count,
                                ' and Int_VerticalMaxCount 1.
                                Int_VerticalMaxCount = 1

                                Sng_Print_Width_Count = 4

                                Str_SampleData = "*A1*"

                            ' Style 3 starts the group at X 10 and lowers it to Y 0.9. A, B and C
                            ' still step by 4 (10, 14 and 18), and D starts at 25, three units
                            ' after C ends at 22.
                            Case 3
                                Sng_Print_X = 10
                                Sng_Print_Y = 0.9

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*A1*,*A2*,*A3*", vbNewLine)

                            ' In style 4, A ends at 12 + 21 = 33. B follows at 34, C at 38.5 and D
                            ' at 43.5, so the three 4-unit blocks leave gaps of 1, 0.5 and 1.
                            Case 4
                                Sng_Print_X = 12
                                Sng_Print_Y = 1.8

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                ' Width 21 matches each sample row "*------- A(1)-------*", which
                                ' is 1 + 7 + 1 + 4 + 7 + 1 characters. Style 4 gives A the wide
                                ' area that the other styles give D.
                                Sng_Print_Width_Count = 21

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*------- A(1)-------*,*------- A(2)-------*,*------- A(3)-------*", vbNewLine)

                            Case 5
                                ' In style 5, A ends at 9 + 3 = 12. B, C and D follow at 13, 17
                                ' and 22, leaving gaps of 1, 1 and 2, and D's 30 units then run to
                                ' 52.
                                Sng_Print_X = 9
                                Sng_Print_Y = 2

                                ' Style 5 uses two rows of three characters for A, B and C. Their
                                ' samples therefore drop to two entries such as "*A1,*A2", three
                                ' characters each.
                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 3

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*A1,*A2", vbNewLine)

                            ' Style 6 keeps style 3's X for A, B and C (10, 14 and 18), starts D
                            ' one unit earlier at 24, and lifts the band to Y 0.8.
                            Case 6
                                Sng_Print_X = 10
                                Sng_Print_Y = 0.8

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*A1*,*A2*,*A3*", vbNewLine)

                            ' Style 7 repeats style 6's header columns with Y moved down about one
                            ' unit (0.8 to 1.7). Its details start lower and run to 20 lines.
                            Case 7
                                Sng_Print_X = 10
                                Sng_Print_Y = 1.7

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*A1*,*A2*,*A3*", vbNewLine)

                        End Select


                    Case 2  'B欄
                        Str_ItemName = "B欄"

                        ' B sits to the right of A by A's width plus a small gap. Style 0 puts the
                        ' 4-wide A at 5 and B at 9, and style 4 puts the 21-wide A at 12 and B at
                        ' 34. Widening or moving A means moving B, C and D as well.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 9
                                Sng_Print_Y = 1

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*B1*,*B2*,*B3*", vbNewLine)

                            Case 1
                                Sng_Print_X = 9
                                Sng_Print_Y = 0.3

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*B1*,*B2*,*B3*", vbNewLine)

                            Case 2
                                Sng_Print_X = 32
                                Sng_Print_Y = 1.4

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*B1*,*B2*,*B3*", vbNewLine)

                            Case 3
                                Sng_Print_X = 14
                                Sng_Print_Y = 0.9

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*B1*,*B2*,*B3*", vbNewLine)

                            Case 4
                                Sng_Print_X = 34
                                Sng_Print_Y = 1.8

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*B1*,*B2*,*B3*", vbNewLine)

                            Case 5
                                Sng_Print_X = 13
                                Sng_Print_Y = 2

                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 3

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*B1,*B2", vbNewLine)

                            Case 6
                                Sng_Print_X = 14
                                Sng_Print_Y = 0.8

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*B1*,*B2*,*B3*", vbNewLine)

                            Case 7
                                Sng_Print_X = 14
                                Sng_Print_Y = 1.7

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*B1*,*B2*,*B3*", vbNewLine)

                        End Select


                    Case 3  'C欄
                        Str_ItemName = "C欄"

                        ' In every style except 4, C repeats B's position four units further
                        ' right: 9 to 13 in styles 0 and 1, 32 to 36 in style 2, 13 to 17 in style
                        ' 5, and 14 to 18 in styles 3, 6 and 7. Style 4 moves it from 34 to 38.5.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 13
                                Sng_Print_Y = 1

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*C1*,*C2*,*C3*", vbNewLine)

                            Case 1
                                Sng_Print_X = 13
                                Sng_Print_Y = 0.3

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*C1*,*C2*,*C3*", vbNewLine)

                            Case 2
                                Sng_Print_X = 36
                                Sng_Print_Y = 1.4

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*C1*,*C2*,*C3*", vbNewLine)

                            Case 3
                                Sng_Print_X = 18
                                Sng_Print_Y = 0.9

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*C1*,*C2*,*C3*", vbNewLine)

                            Case 4
                                Sng_Print_X = 38.5
                                Sng_Print_Y = 1.8

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*C1*,*C2*,*C3*", vbNewLine)

                            Case 5
                                Sng_Print_X = 17
                                Sng_Print_Y = 2

                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 3

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*C1,*C2", vbNewLine)

                            Case 6
                                Sng_Print_X = 18
                                Sng_Print_Y = 0.8

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*C1*,*C2*,*C3*", vbNewLine)

                            Case 7
                                Sng_Print_X = 18
                                Sng_Print_Y = 1.7

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*C1*,*C2*,*C3*", vbNewLine)

                        End Select


                    Case 4  'D欄
                        Str_ItemName = "D欄"

                        ' D is 30 units wide in styles 0, 1, 3, 5, 6 and 7. Styles 2 and 4 narrow
                        ' it to 4 units; there the wide area goes to E (style 2) or to A (style
                        ' 4).
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 19
                                Sng_Print_Y = 1

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                ' Width 30 matches "*---------- D(1) ------------*", which counts
                                ' as 1 + 10 + 1 + 4 + 1 + 12 + 1.
                                Sng_Print_Width_Count = 30

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*---------- D(1) ------------*,*---------- D(2) ------------*,*---------- D(3) ------------*", vbNewLine)

                            ' Style 1 puts D at Y 0.4, a tenth below A, B and C at 0.3. In the
                            ' other styles all four blocks share one Y.
                            Case 1
                                Sng_Print_X = 19
                                Sng_Print_Y = 0.4

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 30

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*---------- D(1) ------------*,*---------- D(2) ------------*,*---------- D(3) ------------*", vbNewLine)

                            Case 2
                                Sng_Print_X = 40
                                Sng_Print_Y = 1.4

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*D1*,*D2*,*D3*", vbNewLine)

                            Case 3
                                Sng_Print_X = 25
                                Sng_Print_Y = 0.9

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 30

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*---------- D(1) ------------*,*---------- D(2) ------------*,*---------- D(3) ------------*", vbNewLine)

                            Case 4
                                Sng_Print_X = 43.5
                                Sng_Print_Y = 1.8

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*D1*,*D2*,*D3*", vbNewLine)

                            ' Style 5 keeps D 30 units wide but gives it the same two rows as A, B
                            ' and C there, so its sample has only D(1) and D(2).
                            Case 5
                                Sng_Print_X = 22
                                Sng_Print_Y = 2

                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 30

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*---------- D(1) ------------*,*---------- D(2) ------------*", vbNewLine)

                            Case 6
                                Sng_Print_X = 24
                                Sng_Print_Y = 0.8

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 30

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*---------- D(1) ------------*,*---------- D(2) ------------*,*---------- D(3) ------------*", vbNewLine)

                            Case 7
                                Sng_Print_X = 24
                                Sng_Print_Y = 1.7

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 30

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*---------- D(1) ------------*,*---------- D(2) ------------*,*---------- D(3) ------------*", vbNewLine)

                        End Select


                    Case 5  '社名
                        Str_ItemName = "社名"

                        ' Widths are counted in half-width units, with each kanji taking two.
                        ' "*------社名欄------*" is 1 + 6 + 6 + 6 + 1 = 20, the width used by styles
                        ' 0, 1, 3, 6 and 7. Styles 2 and 4 drop two dashes to fit 18.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            ' The vertical gap between 社名 and 店名 differs by style: 2 in styles 0,
                            ' 2, 3 and 5, 1 in style 1, 1.5 in style 4, 1.8 in style 6 and 1.7 in
                            ' style 7.
                            Case 0
                                Sng_Print_X = 8
                                Sng_Print_Y = 5

                                Sng_Print_Width_Count = 20

                                Str_SampleData = "*------社名欄------*"

                            Case 1
                                Sng_Print_X = 8
                                Sng_Print_Y = 3.4

                                Sng_Print_Width_Count = 20

                                Str_SampleData = "*------社名欄------*"

                            Case 2
                                Sng_Print_X = 12
                                Sng_Print_Y = 5.4

                                Sng_Print_Width_Count = 18

                                Str_SampleData = "*-----社名欄-----*"

                            Case 3
                                Sng_Print_X = 13
                                Sng_Print_Y = 5

                                Sng_Print_Width_Count = 20

                                Str_SampleData = "*------社名欄------*"

                            Case 4
                                Sng_Print_X = 12
                                Sng_Print_Y = 6

                                Sng_Print_Width_Count = 18

                                Str_SampleData = "*-----社名欄-----*"

                            ' Style 5 narrows to 15. Its sample "*---社名欄---*" measures 1 + 3 + 6 +
                            ' 3 + 1 = 14.
                            Case 5
                                Sng_Print_X = 10.5
                                Sng_Print_Y = 5.5

                                Sng_Print_Width_Count = 15

                                Str_SampleData = "*---社名欄---*"

                            Case 6
                                Sng_Print_X = 12
                                Sng_Print_Y = 4.8

                                Sng_Print_Width_Count = 20

                                Str_SampleData = "*------社名欄------*"

                            Case 7
                                Sng_Print_X = 12
                                Sng_Print_Y = 6.5

                                Sng_Print_Width_Count = 20

                                Str_SampleData = "*------社名欄------*"

                        End Select

                    Case 6  '店名
                        Str_ItemName = "店名"

                        ' In each style 店名 takes 社名's X and width one row lower (Y 5 and 7 in
                        ' style 0), so the two read as one column. Keep their X values equal.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 8
                                Sng_Print_Y = 7

                                Sng_Print_Width_Count = 20

                                Str_SampleData = "*------店名欄------*"

                            Case 1
                                Sng_Print_X = 8
                                Sng_Print_Y = 4.4

                                Sng_Print_Width_Count = 20

                                Str_SampleData = "*------店名欄------*"

                            Case 2
                                Sng_Print_X = 12
                                Sng_Print_Y = 7.4

                                Sng_Print_Width_Count = 18

                                Str_SampleData = "*-----店名欄-----*"

                            Case 3
                                Sng_Print_X = 13
                                Sng_Print_Y = 7

                                Sng_Print_Width_Count = 20

                                Str_SampleData = "*------店名欄------*"

                            Case 4
                                Sng_Print_X = 12
                                Sng_Print_Y = 7.5

                                Sng_Print_Width_Count = 18

                                Str_SampleData = "*-----店名欄-----*"

                            Case 5
                                Sng_Print_X = 10.5
                                Sng_Print_Y = 7.5

                                Sng_Print_Width_Count = 15

                                Str_SampleData = "*---店名欄---*"

                            Case 6
                                Sng_Print_X = 12
                                Sng_Print_Y = 6.6

                                Sng_Print_Width_Count = 20

                                Str_SampleData = "*------店名欄------*"

                            Case 7
                                Sng_Print_X = 12
                                Sng_Print_Y = 8.2

                                Sng_Print_Width_Count = 20

                                Str_SampleData = "*------店名欄------*"

                        End Select

                    Case 7  '社・店コード
                        Str_ItemName = "社・店コード"

                        ' The sample uses a half-width middle dot and half-width katakana, so "*
                        ' 社･店ｺｰﾄﾞ*" measures 1 + 1 + 2 + 1 + 2 + 4 + 1 = 12 and fits width 12.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' Style 0's code row is at Y 7. 社・店コード runs from 29 to 41, then
                                ' come 分類コード at 41, 伝票区分 at 46, 伝票番号 at 49.2 and 取引先コード at 61.3,
                                ' followed by 発注日 at 92, 納品日 at 99 and 便 at 106.
                                Sng_Print_X = 29
                                Sng_Print_Y = 7

                                Sng_Print_Width_Count = 12

                                Str_SampleData = "* 社･店ｺｰﾄﾞ*"

                            Case 1
                                ' In style 1 the codes sit at Y 4.3, while 発注日, 納品日 and 便 sit
                                ' slightly lower at 4.5.
                                Sng_Print_X = 30
                                Sng_Print_Y = 4.3

                                Sng_Print_Width_Count = 12

                                Str_SampleData = "* 社･店ｺｰﾄﾞ*"

                            ' Style 2 prints six digits at spacing 1 on the Y 7.4 row, together
                            ' with 分類コード, 伝票区分, 発注日 and 取引先コード.
                            Case 2
                                Sng_Print_X = 32
                                Sng_Print_Y = 7.4

                                Sng_Print_Width_Count = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 3
                                Sng_Print_X = 35
                                Sng_Print_Y = 7

                                Sng_Print_Width_Count = 12

                                Str_SampleData = "* 社･店ｺｰﾄﾞ*"

                            ' Styles 4 and 5 print their boxed header numbers with a fixed digit
                            ' count in the 16-point font and a spacing of about 1.5. The boxed
                            ' fields are 社・店コード, 分類コード, 伝票区分, 取引先コード and 発注日. Numeric codes are
                            ' right-aligned, and the dates are left-aligned.
                            Case 4
                                Sng_Print_X = 32.4
                                Sng_Print_Y = 7.1

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                ' The face name uses full-width ＭＳ, as the Japanese name of the
                                ' Windows font does. A half-width spelling would be a different
                                ' string.
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Sng_Print_Width_Space = 1.5

                                Str_SampleData = "999999"

                            ' Style 5 holds twelve digits, twice style 4's six. Taking 1.55 per
                            ' digit, 12 × 1.55 = 18.6 runs from X 26.9 to about 45.5, just short
                            ' of 分類コード at 46.5.
                            Case 5
                                Sng_Print_X = 26.9
                                Sng_Print_Y = 7.3

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 12

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Sng_Print_Width_Space = 1.55

                                Str_SampleData = "999999999999"

                            ' Styles 6 and 7 share every X on the code row: 34, 46, 51, 54 and 66
                            ' for the codes, then 97, 104 and 111.1 for 発注日, 納品日 and 便. Only Y
                            ' differs, 6.6 against 8.2.
                            Case 6
                                Sng_Print_X = 34
                                Sng_Print_Y = 6.6

                                Sng_Print_Width_Count = 12

                                Str_SampleData = "* 社･店ｺｰﾄﾞ*"

                            Case 7
                                Sng_Print_X = 34
                                Sng_Print_Y = 8.2

                                Sng_Print_Width_Count = 12

                                Str_SampleData = "* 社･店ｺｰﾄﾞ*"

                        End Select

                    Case 8  '分類コード
                        Str_ItemName = "分類コード"

                        ' 分類コード has four digits in every style. Only styles 4 and 5 switch to the
                        ' fixed count, right-aligned, in the 16-point font.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 41
                                Sng_Print_Y = 7

                                Sng_Print_Width_Count = 4

                                Str_SampleData = "1234"

                            Case 1
                                Sng_Print_X = 42
                                Sng_Print_Y = 4.3

                                Sng_Print_Width_Count = 4

                                Str_SampleData = "1234"

                            ' Style 2's row at Y 7.4 counts one unit per cell. 社・店コード spans 32 to
                            ' 38, 分類コード 40 to 44, 伝票区分 49 to 51, 発注日 53 to 59 and 取引先コード 61 to 67.
                            Case 2
                                Sng_Print_X = 40
                                Sng_Print_Y = 7.4

                                Sng_Print_Width_Count = 4

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "1234"

                            Case 3
                                Sng_Print_X = 47
                                Sng_Print_Y = 7

                                Sng_Print_Width_Count = 4

                                Str_SampleData = "1234"

                            Case 4
                                Sng_Print_X = 43.5
                                Sng_Print_Y = 7.1

                                ' Style 4's boxed row at Y 7.1 runs left to right at 1.5 per
                                ' digit. 社・店コード ends at 32.4 + 6 × 1.5 = 41.4, 分類コード at 43.5 + 4 ×
                                ' 1.5 = 49.5, 伝票区分 at 55.9 + 2 × 1.5 = 58.9, 発注日 at 60.6 + 6 × 1.5
                                ' = 69.6, and 取引先コード at 71.5 + 6 × 1.5 = 80.5. Moving one box
                                ' means checking its neighbours in that order.
                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 4

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Sng_Print_Width_Space = 1.5

                                Str_SampleData = "1234"

                            Case 5
                                ' Style 5's boxed row at Y 7.3 takes 1.5 per cell after 社・店コード.
                                ' 分類コード runs 46.5 + 4 × 1.5 = 52.5, before 伝票区分 at 53.4. 伝票区分 runs
                                ' 53.4 + 2 × 1.5 = 56.4, before 伝票番号 at 57.5. 伝票番号 runs 57.5 + 7 ×
                                ' 1.5 = 68, before 取引先コード at 69.2.
                                Sng_Print_X = 46.5
                                Sng_Print_Y = 7.3

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 4

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Sng_Print_Width_Space = 1.5

                                Str_SampleData = "1234"

                            Case 6
                                Sng_Print_X = 46
                                Sng_Print_Y = 6.6

                                Sng_Print_Width_Count = 4

                                Str_SampleData = "1234"

                            Case 7
                                Sng_Print_X = 46
                                Sng_Print_Y = 8.2

                                Sng_Print_Width_Count = 4

                                Str_SampleData = "1234"

                        End Select

                    Case 9  '伝票区分
                        Str_ItemName = "伝票区分"

                        ' 伝票区分 is a two-digit code in every style, boxed in the 16-point font for
                        ' styles 4 and 5.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 46
                                Sng_Print_Y = 7

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "99"

                            Case 1
                                Sng_Print_X = 47
                                Sng_Print_Y = 4.3

                                Sng_Print_Width_Count = 3

                                Str_SampleData = "99"

                            Case 2
                                Sng_Print_X = 49
                                Sng_Print_Y = 7.4

                                Sng_Print_Width_Count = 2

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "99"

                            Case 3
                                Sng_Print_X = 52
                                Sng_Print_Y = 7

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "99"

                            Case 4
                                Sng_Print_X = 55.9
                                Sng_Print_Y = 7.1

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 2

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Sng_Print_Width_Space = 1.5

                                Str_SampleData = "99"

                            Case 5
                                Sng_Print_X = 53.4
                                Sng_Print_Y = 7.3

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 2

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Sng_Print_Width_Space = 1.5

                                Str_SampleData = "99"

                            Case 6
                                Sng_Print_X = 51
                                Sng_Print_Y = 6.6

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "99"

                            Case 7
                                Sng_Print_X = 51
                                Sng_Print_Y = 8.2

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "99"

                        End Select

                    Case 10 '伝票番号
                        Str_ItemName = "伝票番号"

                        ' The slip number's digit count differs by style: 11 in styles 0, 1, 6 and
                        ' 7, 10 in styles 2 and 4, and 7 in style 3. Each sample shows that many
                        ' digits. バーコード伝票番号 quotes this slot number, 10.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 49.2
                                Sng_Print_Y = 7

                                Sng_Print_Width_Count = 11

                                Str_SampleData = "01234567890"

                            Case 1
                                Sng_Print_X = 51
                                Sng_Print_Y = 4.3

                                Sng_Print_Width_Count = 11

                                Str_SampleData = "01234567890"

                            ' In style 2 the slip number leaves the code row. It sits at Y 5.4,
                            ' level with 社名 and 取引先名, at X 57.
                            Case 2
                                Sng_Print_X = 57
                                Sng_Print_Y = 5.4

                                Sng_Print_Width_Count = 10

                                Str_SampleData = "0123456789"

                            Case 3
                                Sng_Print_X = 55
                                Sng_Print_Y = 7

                                Sng_Print_Width_Count = 7

                                Str_SampleData = "0123456"

                            ' Style 4 places the slip number at the top right (X 81, Y 3.2), not
                            ' on the Y 7 row with the other codes.
                            Case 4
                                Sng_Print_X = 81
                                Sng_Print_Y = 3.2

                                Sng_Print_Width_Count = 10

                                Str_SampleData = "0123456789"

                            ' Style 5 is the only style that boxes the slip number. It holds seven
                            ' cells, left-aligned, in the same 16-point font as the other boxed
                            ' codes on its row.
                            Case 5
                                Sng_Print_X = 57.5
                                Sng_Print_Y = 7.3

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Left
                                Int_Print_FixCount = 7

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Sng_Print_Width_Space = 1.5

                                Str_SampleData = "0123456"

                            Case 6
                                Sng_Print_X = 54
                                Sng_Print_Y = 6.6

                                Sng_Print_Width_Count = 11

                                Str_SampleData = "01234567890"

                            Case 7
                                Sng_Print_X = 54
                                Sng_Print_Y = 8.2

                                Sng_Print_Width_Count = 11

                                Str_SampleData = "01234567890"

                        End Select

                    Case 11 '取引先コード
                        Str_ItemName = "取引先コード"

                        ' 取引先コード has six digits in each style. Style 4 boxes it with a fixed count
                        ' of 6, right-aligned, at spacing 1.5, ending near 71.5 + 9 = 80.5.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 61.3
                                Sng_Print_Y = 7

                                Sng_Print_Width_Count = 6

                                Str_SampleData = "012345"

                            Case 1
                                Sng_Print_X = 63
                                Sng_Print_Y = 4.3

                                Sng_Print_Width_Count = 6

                                Str_SampleData = "012345"

                            Case 2
                                Sng_Print_X = 61
                                Sng_Print_Y = 7.4

                                Sng_Print_Width_Count = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "012345"

                            Case 3
                                Sng_Print_X = 63
                                Sng_Print_Y = 7

                                Sng_Print_Width_Count = 6

                                Str_SampleData = "012345"

                            Case 4
                                Sng_Print_X = 71.5
                                Sng_Print_Y = 7.1

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Sng_Print_Width_Space = 1.5

                                Str_SampleData = "012345"


                            ' Style 5's six boxed digits end at 69.2 + 6 × 1.5 = 78.2, leaving the
                            ' space up to 発注日 at 97.4 free on that row.
                            Case 5
                                Sng_Print_X = 69.2
                                Sng_Print_Y = 7.3
                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6
                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16
                                Sng_Print_Width_Space = 1.5
                                Str_SampleData = "012345"

                            Case 6
                                Sng_Print_X = 66
                                Sng_Print_Y = 6.6

                                Sng_Print_Width_Count = 6

                                Str_SampleData = "012345"

                            Case 7
                                Sng_Print_X = 66
                                Sng_Print_Y = 8.2

                                Sng_Print_Width_Count = 6

                                Str_SampleData = "012345"

                        End Select

                    Case 12 '訂正区分(有)
                        Str_ItemName = "訂正区分(有)"

                        ' The two ○ marks sit side by side, (有) then (無), for example at X 79.5
                        ' and 81.8 in style 0. The width is 2 because ○ is full-width. Styles 2 to
                        ' 5 mark both fields NotVisible.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 79.5
                                Sng_Print_Y = 2.3

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "○"

                            ' Style 1 keeps the same 2.3-unit step between the two marks as style
                            ' 0 (81.5 and 83.8), and raises them to Y 1.5.
                            Case 1
                                Sng_Print_X = 81.5
                                Sng_Print_Y = 1.5

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "○"

                            Case 2
                                ' NotVisible is the only setting for this style. Position, width
                                ' and sample stay at their defaults.
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 3
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 4
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 5
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            ' Styles 6 and 7 widen the step between the marks to 2.5 (84.3 and
                            ' 86.8). They differ only in Y, 1.8 against 2.7.
                            Case 6
                                Sng_Print_X = 84.3
                                Sng_Print_Y = 1.8

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "○"

                            Case 7
                                Sng_Print_X = 84.3
                                Sng_Print_Y = 2.7

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "○"

                        End Select

                    Case 13 '訂正区分(無)
                        Str_ItemName = "訂正区分(無)"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 81.8
                                Sng_Print_Y = 2.3

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "○"

                            Case 1
                                Sng_Print_X = 83.8
                                Sng_Print_Y = 1.5

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "○"

                            Case 2
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 3
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 4
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 5
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 6
                                Sng_Print_X = 86.8
                                Sng_Print_Y = 1.8

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "○"

                            Case 7
                                Sng_Print_X = 86.8
                                Sng_Print_Y = 2.7

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "○"

                        End Select

                    Case 14 '実納品日
                        Str_ItemName = "実納品日"

                        ' Sample, width, spacing and the yyMMdd conversion are shared by all
                        ' styles, so the style Select below only positions the field. yyMMdd
                        ' yields six characters, which matches width 6 and the six-digit sample.
                        Str_SampleData = "999999"

                        Sng_Print_Width_Count = 6

                        Sng_Print_Width_Space = 1

                        Bln_Day_Change = True
                        DayChange_Day_Type = "yyMMdd"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            ' In styles 0, 1, 6 and 7 the delivery date follows the two ○ marks.
                            ' In style 0 the second mark ends at 81.8 + 2 = 83.8, and the date
                            ' starts at 85, half a unit lower at Y 2.8.
                            Case 0
                                Sng_Print_X = 85
                                Sng_Print_Y = 2.8

                            Case 1
                                Sng_Print_X = 86
                                Sng_Print_Y = 1.5

                            Case 2
                                ' Styles 2 to 5 have no 実納品日 box. The shared sample and date
                                ' settings above still go into the item.
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 3
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 4
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 5
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 6
                                Sng_Print_X = 90
                                Sng_Print_Y = 2.5

                            Case 7
                                Sng_Print_X = 90
                                Sng_Print_Y = 3.3

                        End Select

                    Case 15 '取引先名
                        Str_ItemName = "取引先名"

                        ' 取引先名 is three rows wide 20 in most styles. "*----取引先名(1)---*" counts as
                        ' 1 + 4 + 8 + 3 + 3 + 1 = 20, since 取引先名 is four kanji at two units each.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 71.5
                                Sng_Print_Y = 5

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 20

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*----取引先名(1)---*,*----取引先名(2)---*,*----取引先名(3)---*", vbNewLine)

                            Case 1
                                Sng_Print_X = 72.5
                                Sng_Print_Y = 2.4

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 20

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*----取引先名(1)---*,*----取引先名(2)---*,*----取引先名(3)---*", vbNewLine)

                            Case 2
                                Sng_Print_X = 71
                                Sng_Print_Y = 5.4

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 20

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*----取引先名(1)---*,*----取引先名(2)---*,*----取引先名(3)---*", vbNewLine)

                            Case 3
                                Sng_Print_X = 73.5
                                Sng_Print_Y = 5

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 20

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*----取引先名(1)---*,*----取引先名(2)---*,*----取引先名(3)---*", vbNewLine)

                            Case 4
                                Sng_Print_X = 85
                                Sng_Print_Y = 5.8

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 18

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*----取引先名(1)---*,*----取引先名(2)---*,*----取引先名(3)---*", vbNewLine)

                            ' Style 5 narrows 取引先名 to 14 units. Its shorter sample "*取引先名(1)*"
                            ' measures 1 + 8 + 3 + 1 = 13.
                            Case 5
                                Sng_Print_X = 82
                                Sng_Print_Y = 5.2

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 14

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*取引先名(1)*,*取引先名(2)*,*取引先名(3)*", vbNewLine)

                            Case 6
                                Sng_Print_X = 76.5
                                Sng_Print_Y = 4.8

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 20

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*----取引先名(1)---*,*----取引先名(2)---*,*----取引先名(3)---*", vbNewLine)

                            Case 7
                                Sng_Print_X = 76.5
                                Sng_Print_Y = 6.7

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 20

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*----取引先名(1)---*,*----取引先名(2)---*,*----取引先名(3)---*", vbNewLine)

                        End Select

                    Case 16 'E欄
                        Str_ItemName = "E欄"

                        ' E is three rows of 17 units in most styles. "*---- E(1) -----*" counts
                        ' as 1 + 4 + 1 + 4 + 1 + 5 + 1.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            ' In style 0, E's 17 units from X 94 end at 111, the right-most point
                            ' of the header band.
                            Case 0
                                Sng_Print_X = 94
                                Sng_Print_Y = 1

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 17

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*---- E(1) -----*,*---- E(2) -----*,*---- E(3) -----*", vbNewLine)

                            Case 1
                                Sng_Print_X = 94
                                Sng_Print_Y = 0.4

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 17

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*---- E(1) -----*,*---- E(2) -----*,*---- E(3) -----*", vbNewLine)

                            ' Style 2 widens E to 25 units. Its sample "*--------- E(1) --------*"
                            ' counts as 1 + 9 + 1 + 4 + 1 + 8 + 1 = 25.
                            Case 2
                                Sng_Print_X = 58
                                Sng_Print_Y = 1.4

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 25

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*--------- E(1) --------*,*--------- E(2) --------*,*--------- E(3) --------*", vbNewLine)

                            Case 3
                                Sng_Print_X = 89
                                Sng_Print_Y = 0.9

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 17

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*---- E(1) -----*,*---- E(2) -----*,*---- E(3) -----*", vbNewLine)

                            ' Style 4 places E in the footer area (X 34, Y 24), 30 units wide. The
                            ' other styles keep E in the header rows.
                            Case 4
                                Sng_Print_X = 34
                                Sng_Print_Y = 24

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                ' The 30-unit sample "*----------- E(1) -----------*" counts as 1
                                ' + 11 + 1 + 4 + 1 + 11 + 1.
                                Sng_Print_Width_Count = 30

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*----------- E(1) -----------*,*----------- E(2) -----------*,*----------- E(3) -----------*", vbNewLine)

                            Case 5
                                Sng_Print_X = 94
                                Sng_Print_Y = 1

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 17

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*---- E(1) -----*,*---- E(2) -----*,*---- E(3) -----*", vbNewLine)

                            Case 6
                                Sng_Print_X = 99
                                Sng_Print_Y = 0.8

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 17

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*---- E(1) -----*,*---- E(2) -----*,*---- E(3) -----*", vbNewLine)

                            Case 7
                                Sng_Print_X = 99
                                Sng_Print_Y = 1.7

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 17

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*---- E(1) -----*,*---- E(2) -----*,*---- E(3) -----*", vbNewLine)

                        End Select


                    Case 17 '発注日
                        Str_ItemName = "発注日"

                        ' 発注日 uses the same shared date settings as 実納品日. Styles 4 and 5 replace
                        ' the width layout with a fixed count of 6, left-aligned, in the 16-point
                        ' font of their other boxed header numbers.
                        Str_SampleData = "999999"

                        Sng_Print_Width_Count = 6

                        Sng_Print_Width_Space = 1

                        Bln_Day_Change = True
                        DayChange_Day_Type = "yyMMdd"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 92
                                Sng_Print_Y = 7

                            Case 1
                                Sng_Print_X = 94
                                Sng_Print_Y = 4.5

                            Case 2
                                ' Style 2 places 発注日 on the Y 7.4 row between 伝票区分 at 49 and
                                ' 取引先コード at 61. Six digits at spacing 1 from 53 end at 59.
                                Sng_Print_X = 53
                                Sng_Print_Y = 7.4

                            Case 3
                                Sng_Print_X = 94
                                Sng_Print_Y = 7

                            Case 4
                                Sng_Print_X = 60.6
                                Sng_Print_Y = 7.1

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Left
                                Int_Print_FixCount = 6

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Sng_Print_Width_Space = 1.5

                            Case 5
                                Sng_Print_X = 97.4
                                Sng_Print_Y = 7.3

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Left
                                Int_Print_FixCount = 6

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Sng_Print_Width_Space = 1.5

                            Case 6
                                Sng_Print_X = 97
                                Sng_Print_Y = 6.6

                            Case 7
                                Sng_Print_X = 97
                                Sng_Print_Y = 8.2

                        End Select


                    Case 18 '納品日
                        Str_ItemName = "納品日"

                        ' 納品日 shares its settings with the other dates. In styles 2 and 3 it takes
                        ' the same X and Y as 発注日 (53, 7.4 and 94, 7).
                        Str_SampleData = "999999"

                        Sng_Print_Width_Count = 6

                        Sng_Print_Width_Space = 1

                        Bln_Day_Change = True
                        DayChange_Day_Type = "yyMMdd"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 99
                                Sng_Print_Y = 7

                            Case 1
                                Sng_Print_X = 100
                                Sng_Print_Y = 4.5

                            Case 2
                                Sng_Print_X = 53
                                Sng_Print_Y = 7.4

                            Case 3
                                Sng_Print_X = 94
                                Sng_Print_Y = 7

                            Case 4
                                ' Style 4 gives 納品日 exactly the coordinates, fixed count and
                                ' spacing of 発注日 (60.6, 7.1). Bln_Print False keeps the two from
                                ' printing over each other, so printing 納品日 in this style needs a
                                ' position of its own first.
                                Bln_Print = False
                                Sng_Print_X = 60.6
                                Sng_Print_Y = 7.1

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Left
                                Int_Print_FixCount = 6

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Sng_Print_Width_Space = 1.5

                            Case 5
                                ' Style 5 has the same arrangement: the coordinates equal 発注日's
                                ' (97.4, 7.3), so the field stays unprinted.
                                Bln_Print = False
                                Sng_Print_X = 97.4
                                Sng_Print_Y = 7.3

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Left
                                Int_Print_FixCount = 6

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Sng_Print_Width_Space = 1.5

                            Case 6
                                Sng_Print_X = 104
                                Sng_Print_Y = 6.6

                            Case 7
                                Sng_Print_X = 104
                                Sng_Print_Y = 8.2

                        End Select

                    Case 19 '便
                        Str_ItemName = "便"

                        ' 便 is a fixed count of 3, right-aligned, at spacing 1 for every style
                        ' that shows it. These values are set before the style Select, so style
                        ' branches only override them.
                        Str_SampleData = "001"

                        Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 3

                        Sng_Print_Width_Space = 1

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            ' In style 0, 便's three cells from X 106 end at 109. Styles 6 and 7
                            ' move it to 111.1, ending at 114.1.
                            Case 0
                                Sng_Print_X = 106
                                Sng_Print_Y = 7

                            Case 1
                                Sng_Print_X = 106
                                Sng_Print_Y = 4.5

                            ' Styles 2 and 4 have no 便 box. The fixed count and sample set above
                            ' still go into the item, but no position is set.
                            Case 2
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 3
                                Sng_Print_X = 101
                                Sng_Print_Y = 7

                            Case 4
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            ' Style 5 alone swaps in the 16-point font and widens spacing to 1.5,
                            ' matching its other boxes at Y 7.3.
                            Case 5
                                Sng_Print_X = 107.7
                                Sng_Print_Y = 7.3

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Sng_Print_Width_Space = 1.5

                            Case 6
                                Sng_Print_X = 111.1
                                Sng_Print_Y = 6.6

                            Case 7
                                Sng_Print_X = 111.1
                                Sng_Print_Y = 8.2

                        End Select

                    Case 20   '明細情報
                        ' This is the heading for the detail section, slots 21 to 40.
                        Bln_Print = False

                        Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Name
                        Str_ItemName = "明細情報"

                    Case 21 '品名
                        Str_ItemName = "品名"

                        ' From here to index 40, every detail field takes one slot per slip line,
                        ' using the line count chosen at the top. Each also gets a per-line
                        ' vertical step in AddY. Styles 4 and 5 replace the step of 2 with 1.89
                        ' inside their own branch.
                        Int_MaxPrintDataCount = IntVal_MeisaiGyouMax
                        Sng_Print_AddY = 2

                        ' 品名 and 規格 share X and width in each style, with 規格 one unit lower (Y 11
                        ' and 12 in style 0), so every slip line is two text rows. Both use the
                        ' same step, so the nth 品名 and the nth 規格 stay one unit apart; change
                        ' their Y values together.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            ' 品名's width reaches the next column on the same row. In styles 0 and
                            ' 1, 6 + 25 = 31 is 商品コード's X. In style 3, 13 + 25 = 38, and in styles
                            ' 6 and 7, 11 + 25 = 36, both again 商品コード's X. Style 2 ends at 10 + 13
                            ' = 23 before 入り数 at 24, and style 4 ends at 12 + 13 = 25 before 入り数
                            ' at 26.
                            Case 0
                                Sng_Print_X = 6
                                Sng_Print_Y = 11

                                Sng_Print_Width_Count = 25

                                ' The sample "* -------- 品名 ------- *" counts as 1 + 1 + 8 + 1 + 4
                                ' + 1 + 7 + 1 + 1 = 25, the width of styles 0, 1, 3, 6 and 7.
                                Str_SampleData = "* -------- 品名 ------- *"

                            Case 1
                                Sng_Print_X = 6
                                Sng_Print_Y = 6.4

                                Sng_Print_Width_Count = 25

                                Str_SampleData = "* -------- 品名 ------- *"

                            Case 2
                                Sng_Print_X = 10
                                Sng_Print_Y = 10.5

                                Sng_Print_Width_Count = 13

                                ' Style 2's shorter sample "*--- 品名---*" counts as 1 + 3 + 1 + 4 +
                                ' 3 + 1 = 13.
                                Str_SampleData = "*--- 品名---*"

                            Case 3
                                Sng_Print_X = 13
                                Sng_Print_Y = 10.9

                                Sng_Print_Width_Count = 25

                                Str_SampleData = "* -------- 品名 ------- *"

                            Case 4
                                Sng_Print_X = 12
                                Sng_Print_Y = 10.75

                                ' Style 4, like style 5, uses the tighter step of 1.89. Every
                                ' detail field of these two styles, the barcode included, repeats
                                ' this override. A field left at 2 drifts 0.11 per line, which is
                                ' 5 × 0.11 = 0.55 by the sixth line.
                                Sng_Print_AddY = 1.89

                                Sng_Print_Width_Count = 13

                                Str_SampleData = "*--- 品名---*"

                            Case 5
                                Sng_Print_X = 11
                                Sng_Print_Y = 11.3

                                Sng_Print_AddY = 1.89

                                Sng_Print_Width_Count = 15

                                ' Style 5's sample "*--- 品名 ---*" measures 1 + 3 + 1 + 4 + 1 + 3 +
                                ' 1 = 14, inside its width of 15. The field then ends at 11 + 15 =
                                ' 26, just before 商品コード at 26.2.
                                Str_SampleData = "*--- 品名 ---*"

                            Case 6
                                Sng_Print_X = 11
                                Sng_Print_Y = 9.8

                                Sng_Print_Width_Count = 25

                                Str_SampleData = "* -------- 品名 ------- *"

                            Case 7
                                Sng_Print_X = 11
                                Sng_Print_Y = 12.7

                                Sng_Print_Width_Count = 25

                                Str_SampleData = "* -------- 品名 ------- *"

                        End Select


                    Case 22 '規格
                        Str_ItemName = "規格"

                        Int_MaxPrintDataCount = IntVal_MeisaiGyouMax
                        Sng_Print_AddY = 2

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 6
                                Sng_Print_Y = 12

                                Sng_Print_Width_Count = 25

                                Str_SampleData = "* -------- 規格 ------- *"

                            Case 1
                                Sng_Print_X = 6
                                Sng_Print_Y = 7.4

                                Sng_Print_Width_Count = 25

                                Str_SampleData = "* -------- 規格 ------- *"

                            Case 2
                                Sng_Print_X = 10
                                Sng_Print_Y = 11.5

                                Sng_Print_Width_Count = 13

                                Str_SampleData = "*--- 規格---*"

                            Case 3
                                Sng_Print_X = 13
                                Sng_Print_Y = 11.9

                                Sng_Print_Width_Count = 25

                                Str_SampleData = "* -------- 規格 ------- *"

                            Case 4
                                Sng_Print_X = 12
                                Sng_Print_Y = 11.75

                                Sng_Print_AddY = 1.89

                                Sng_Print_Width_Count = 13

                                Str_SampleData = "*--- 規格---*"

                            Case 5
                                Sng_Print_X = 11
                                Sng_Print_Y = 12.2

                                Sng_Print_AddY = 1.89

                                Sng_Print_Width_Count = 15

                                Str_SampleData = "*--- 規格 ---*"

                            Case 6
                                Sng_Print_X = 11
                                Sng_Print_Y = 10.8

                                Sng_Print_Width_Count = 25

                                Str_SampleData = "* -------- 規格 ------- *"

                            Case 7
                                Sng_Print_X = 11
                                Sng_Print_Y = 13.7

                                Sng_Print_Width_Count = 25

                                Str_SampleData = "* -------- 規格 ------- *"

                        End Select


                    Case 23 '商品コード
                        Str_ItemName = "商品コード"

                        Int_MaxPrintDataCount = IntVal_MeisaiGyouMax
                        Sng_Print_AddY = 2

                        ' Styles 0, 1, 3, 5, 6 and 7 show two 13-digit codes stacked in each line,
                        ' with Sng_Print_Row_Count 2. Styles 2 and 4 use eight digits instead.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 31
                                Sng_Print_Y = 11

                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 13

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("0123456789000,0123456789001", vbNewLine)


                            Case 1
                                Sng_Print_X = 31
                                Sng_Print_Y = 6.4

                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 13

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("0123456789000,0123456789001", vbNewLine)


                            ' Style 2 prints one eight-digit code at spacing 1 on the second row
                            ' of each line.
                            Case 2
                                Sng_Print_X = 32
                                Sng_Print_Y = 11.5

                                ' Eight cells at spacing 1 run from X 32 to 40, two units before
                                ' 数量 at 42 on the same row.
                                Sng_Print_Width_Count = 8

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "01234567"

                            Case 3
                                Sng_Print_X = 38
                                Sng_Print_Y = 10.9

                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 13

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("0123456789000,0123456789001", vbNewLine)


                            Case 4
                                Sng_Print_X = 32.5
                                Sng_Print_Y = 10.75

                                Sng_Print_Width_Count = 8

                                Sng_Print_Width_Space = 1.6

                                Sng_Print_AddY = 1.89

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("01234567,98765432", vbNewLine)

                            ' Style 5 right-aligns thirteen digits at 1.55. That is 13 × 1.55 =
                            ' 20.15, running from X 26.2 to about 46.35, just short of 色 at 46.5.
                            Case 5
                                Sng_Print_X = 26.2
                                Sng_Print_Y = 11.3

                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 13

                                Sng_Print_Width_Space = 1.55

                                Sng_Print_AddY = 1.89

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("0123456789000,0123456789001", vbNewLine)

                            Case 6
                                Sng_Print_X = 36
                                Sng_Print_Y = 9.8

                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 13

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("0123456789000,0123456789001", vbNewLine)

                            Case 7
                                Sng_Print_X = 36
                                Sng_Print_Y = 12.7

                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 13

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("0123456789000,0123456789001", vbNewLine)

                        End Select

                    Case 24 '色
                        Str_ItemName = "色"

                        Int_MaxPrintDataCount = IntVal_MeisaiGyouMax
                        Sng_Print_AddY = 2

                        ' 色 shares X with 入り数 in styles 0, 1, 3, 5, 6 and 7: 色 on a line's first
                        ' row, 入り数 on the second. In styles 2 and 4 色 sits under ケース instead, at X
                        ' 27 and 29.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            ' 色's 7 units end where サイズ begins: 43 + 7 = 50 in styles 0 and 1, 50
                            ' + 7 = 57 in style 3, and 48 + 7 = 55 in styles 6 and 7. Style 5 does
                            ' the same with 46.5 + 5 = 51.5.
                            Case 0
                                Sng_Print_X = 43
                                Sng_Print_Y = 11

                                Sng_Print_Width_Count = 7

                                Str_SampleData = "*Color*"

                            Case 1
                                Sng_Print_X = 43
                                Sng_Print_Y = 6.4

                                Sng_Print_Width_Count = 7

                                Str_SampleData = "*Color*"

                            Case 2
                                Sng_Print_X = 27
                                Sng_Print_Y = 11.5

                                Sng_Print_Width_Count = 3

                                Str_SampleData = "Iro"

                            Case 3
                                Sng_Print_X = 50
                                Sng_Print_Y = 10.9

                                Sng_Print_Width_Count = 7

                                Str_SampleData = "*Color*"

                            Case 4
                                Sng_Print_X = 29
                                Sng_Print_Y = 11.75

                                Sng_Print_AddY = 1.89

                                Sng_Print_Width_Count = 3

                                Str_SampleData = "Iro"

                            Case 5
                                Sng_Print_X = 46.5
                                Sng_Print_Y = 11.3

                                Sng_Print_AddY = 1.89

                                Sng_Print_Width_Count = 5

                                Str_SampleData = "Color"

                            Case 6
                                Sng_Print_X = 48
                                Sng_Print_Y = 9.8

                                Sng_Print_Width_Count = 7

                                Str_SampleData = "*Color*"

                            Case 7
                                Sng_Print_X = 48
                                Sng_Print_Y = 12.7

                                Sng_Print_Width_Count = 7

                                Str_SampleData = "*Color*"

                        End Select


                    Case 25 '入り数
                        Str_ItemName = "入り数"

                        Int_MaxPrintDataCount = IntVal_MeisaiGyouMax
                        Sng_Print_AddY = 2

                        ' 入り数 is a right-aligned fixed count in every style: 7 digits in most, 5
                        ' in style 5, and 3 in styles 2 and 4.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0 the second row of each detail line packs its columns
                                ' edge to edge at spacing 1. The chain runs 入り数 43 + 7 = 50 (ケース),
                                ' 50 + 5 = 55 (単位), 55 + 3 = 58 (数量), 引合 73 + 2 = 75 (区分), 75 + 2
                                ' = 77 (原単価), 77 + 8 = 85 (原価金額), 85 + 9 = 94 (売単価) and 94 + 6 =
                                ' 100 (売価金額). Widening one column means shifting every column to
                                ' its right.
                                Sng_Print_X = 43
                                Sng_Print_Y = 12

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 7

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "1234567"

                            Case 1
                                Sng_Print_X = 43
                                Sng_Print_Y = 7.4

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 7

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "1234567"

                            Case 2
                                ' Style 2's first detail row, at Y 10.5, packs three-cell columns.
                                ' 入り数 runs 24 + 3 = 27, where ケース starts, and ケース runs 27 + 3 =
                                ' 30, where 単位 starts. 訂正後数量 at 42, 引合 at 52, 訂正原価金額 at 68 and
                                ' 訂正売価金額 at 85 complete the row.
                                Sng_Print_X = 24
                                Sng_Print_Y = 10.5

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 3

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "123"

                            Case 3
                                ' Style 3's second detail row, at Y 11.9, abuts at spacing 1. 入り数
                                ' runs 50 + 7 = 57 (ケース), then 57 + 5 = 62 (数量), 62 + 6 = 68 (引合),
                                ' 68 + 2 = 70 (区分), 70 + 2 = 72 (原単価), 72 + 8 = 80 (原価金額), 80 + 9
                                ' = 89 (売単価) and 89 + 6 = 95 (売価金額), which ends at 104.
                                Sng_Print_X = 50
                                Sng_Print_Y = 11.9

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 7

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "1234567"

                            Case 4
                                ' Style 4's first detail row, at Y 10.75, runs 入り数 26 + 3 = 29 to
                                ' ケース, and ケース 29 + 3 = 32, just before 商品コード at 32.5. Further
                                ' right, 単位 ends at 54.5 + 2 = 56.5, where 引合 starts.
                                Sng_Print_X = 26
                                Sng_Print_Y = 10.75

                                Sng_Print_AddY = 1.89

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 3

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999"

                            Case 5
                                ' Style 5's second row, at Y 12.2, runs 入り数 46.5 + 5 = 51.5 to
                                ' ケース, and ケース 51.5 + 3 = 54.5, before 数量 at 55.1. Further right,
                                ' 原単価's 8 × 1.6 = 12.8 runs from 68.5 to 81.3, before 原価金額 at
                                ' 82.1.
                                Sng_Print_X = 46.5
                                Sng_Print_Y = 12.2

                                Sng_Print_AddY = 1.89

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 5

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "12345"

                            Case 6
                                ' Style 6's second row, at Y 10.8, abuts like style 3's. 入り数 ends
                                ' at 48 + 7 = 55 (ケース), then 55 + 5 = 60 (単位) and 60 + 3 = 63
                                ' (数量). From 訂正後数量 at 72 the chain runs 72 + 6 = 78 (引合), 80 (区分),
                                ' 82 (原単価), 82 + 8 = 90 (原価金額), 90 + 9 = 99 (売単価) and 99 + 6 = 105
                                ' (売価金額). Style 7 repeats these X values at Y 13.7.
                                Sng_Print_X = 48
                                Sng_Print_Y = 10.8

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 7

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "1234567"

                            Case 7
                                Sng_Print_X = 48
                                Sng_Print_Y = 13.7

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 7

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "1234567"

                        End Select


                    Case 26 'サイズ
                        Str_ItemName = "サイズ"

                        Int_MaxPrintDataCount = IntVal_MeisaiGyouMax
                        Sng_Print_AddY = 2

                        ' サイズ pairs with ケース in styles 0, 1, 3, 5, 6 and 7, taking the first row
                        ' at the same X. In styles 2 and 4 it sits under 入り数. Width 5 fits
                        ' "SIZE*"; the three-unit styles show "Siz".
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 50
                                Sng_Print_Y = 11

                                Sng_Print_Width_Count = 5

                                Str_SampleData = "SIZE*"

                            Case 1
                                Sng_Print_X = 50
                                Sng_Print_Y = 6.4

                                Sng_Print_Width_Count = 5

                                Str_SampleData = "SIZE*"

                            Case 2
                                Sng_Print_X = 24
                                Sng_Print_Y = 11.5

                                Sng_Print_Width_Count = 3

                                Str_SampleData = "Siz"

                            Case 3
                                Sng_Print_X = 57
                                Sng_Print_Y = 10.9

                                Sng_Print_Width_Count = 5

                                Str_SampleData = "SIZE*"

                            Case 4
                                Sng_Print_X = 26
                                Sng_Print_Y = 11.75

                                Sng_Print_AddY = 1.89

                                Sng_Print_Width_Count = 3

                                Str_SampleData = "Siz"

                            Case 5
                                Sng_Print_X = 51.5
                                Sng_Print_Y = 11.3

                                Sng_Print_AddY = 1.89

                                Sng_Print_Width_Count = 3

                                Str_SampleData = "Siz"

                            Case 6
                                Sng_Print_X = 55
                                Sng_Print_Y = 9.8

                                Sng_Print_Width_Count = 5

                                Str_SampleData = "SIZE*"

                            Case 7
                                Sng_Print_X = 55
                                Sng_Print_Y = 12.7

                                Sng_Print_Width_Count = 5

                                Str_SampleData = "SIZE*"

                        End Select


                    Case 27 'ケース
                        Str_ItemName = "ケース"

                        Int_MaxPrintDataCount = IntVal_MeisaiGyouMax
                        Sng_Print_AddY = 2

                        ' ケース is a right-aligned fixed count: five digits in the styles with wider
                        ' columns and three in styles 2, 4 and 5.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 50
                                Sng_Print_Y = 12

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 5

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "99999"

                            Case 1
                                Sng_Print_X = 50
                                Sng_Print_Y = 7.4

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 5

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "99999"

                            Case 2
                                Sng_Print_X = 27
                                Sng_Print_Y = 10.5

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 3

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999"

                            Case 3
                                Sng_Print_X = 57
                                Sng_Print_Y = 11.9

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 5

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "99999"

                            Case 4
                                Sng_Print_X = 29
                                Sng_Print_Y = 10.75

                                Sng_Print_AddY = 1.89

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 3

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999"

                            Case 5
                                Sng_Print_X = 51.5
                                Sng_Print_Y = 12.2

                                Sng_Print_AddY = 1.89

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 3

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999"

                            Case 6
                                Sng_Print_X = 55
                                Sng_Print_Y = 10.8

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 5

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "99999"

                            Case 7
                                Sng_Print_X = 55
                                Sng_Print_Y = 13.7

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 5

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "99999"

                        End Select

                    Case 28 '単位
                        Str_ItemName = "単位"

                        Int_MaxPrintDataCount = IntVal_MeisaiGyouMax
                        Sng_Print_AddY = 2

                        ' In styles 2, 4 and 5 the unit sample is the full-width 箱, two units
                        ' wide. Styles 4 and 5 use width 2, while style 2 keeps 3.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 55
                                Sng_Print_Y = 12

                                Sng_Print_Width_Count = 3

                                Str_SampleData = "CAS"

                            Case 1
                                Sng_Print_X = 55
                                Sng_Print_Y = 7.4

                                Sng_Print_Width_Count = 3

                                Str_SampleData = "CAS"

                            Case 2
                                Sng_Print_X = 30
                                Sng_Print_Y = 10.5

                                Sng_Print_Width_Count = 3

                                Str_SampleData = "箱"

                            Case 3
                                Sng_Print_X = 68
                                ' Style 3 moves 単位 to the first row, at X 68 and Y 10.9, directly
                                ' above 引合 at X 68 and Y 11.9.
                                Sng_Print_Y = 10.9

                                Sng_Print_Width_Count = 3

                                Str_SampleData = "CAS"

                            Case 4
                                Sng_Print_X = 54.5
                                Sng_Print_Y = 10.75

                                Sng_Print_AddY = 1.89

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "箱"

                            Case 5
                                Sng_Print_X = 64.2
                                Sng_Print_Y = 11.3

                                Sng_Print_AddY = 1.89

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "箱"

                            Case 6
                                Sng_Print_X = 60
                                Sng_Print_Y = 10.8

                                Sng_Print_Width_Count = 3

                                Str_SampleData = "CAS"

                            Case 7
                                Sng_Print_X = 60
                                Sng_Print_Y = 13.7

                                Sng_Print_Width_Count = 3

                                Str_SampleData = "CAS"

                        End Select


                    Case 29 '数量
                        Str_ItemName = "数量"

                        Int_MaxPrintDataCount = IntVal_MeisaiGyouMax
                        Sng_Print_AddY = 2

                        ' 数量 has six digits, right-aligned, in every style. Styles 4 and 5 widen
                        ' the spacing to 1.6 alongside their 1.89 line step.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 58
                                Sng_Print_Y = 12

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 1
                                Sng_Print_X = 58
                                Sng_Print_Y = 7.4

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 2
                                Sng_Print_X = 42
                                Sng_Print_Y = 11.5

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 3
                                Sng_Print_X = 62
                                Sng_Print_Y = 11.9

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 4
                                Sng_Print_X = 45
                                Sng_Print_Y = 11.75

                                Sng_Print_AddY = 1.89

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1.6

                                Str_SampleData = "999999"

                            Case 5
                                Sng_Print_X = 55.1
                                Sng_Print_Y = 12.2

                                Sng_Print_AddY = 1.89

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1.6

                                Str_SampleData = "999999"

                            Case 6
                                Sng_Print_X = 63
                                Sng_Print_Y = 10.8

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 7
                                Sng_Print_X = 63
                                Sng_Print_Y = 13.7

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                        End Select

                    ' SetReadDataToPrintData reads the sample of entry item 30 for every
                    ' corrected-quantity row in sample mode, the same index this case handles.
                    ' Changing the sample below therefore changes what that conversion shows for
                    ' each line.
                    Case 30 '訂正後数量
                        Str_ItemName = "訂正後数量"

                        Int_MaxPrintDataCount = IntVal_MeisaiGyouMax
                        Sng_Print_AddY = 2

                        ' In styles 2 to 5 the corrected quantity sits one row above 数量 at the
                        ' same X; in style 3, for example, it is 62 at Y 10.9 over 62 at Y 11.9.
                        ' Styles 0, 1, 6 and 7 give it its own column to the right instead: 67
                        ' beside 58 in style 0.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0 the corrected quantity fills the gap on the second
                                ' row between 数量, which ends at 58 + 6 = 64, and 引合 at 73. It runs
                                ' 67 + 6 = 73.
                                Sng_Print_X = 67
                                Sng_Print_Y = 12

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 1
                                Sng_Print_X = 67
                                Sng_Print_Y = 7.4

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 2
                                Sng_Print_X = 42
                                Sng_Print_Y = 10.5

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 3
                                Sng_Print_X = 62
                                Sng_Print_Y = 10.9

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 4
                                Sng_Print_X = 45
                                Sng_Print_Y = 10.75

                                Sng_Print_AddY = 1.89

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1.6

                                Str_SampleData = "999999"

                            Case 5
                                Sng_Print_X = 55.1
                                Sng_Print_Y = 11.3

                                Sng_Print_AddY = 1.89

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1.6

                                Str_SampleData = "999999"

                            Case 6
                                Sng_Print_X = 72
                                Sng_Print_Y = 10.8

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 7
                                Sng_Print_X = 72
                                Sng_Print_Y = 13.7

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                        End Select


                    Case 31 '引合
                        Str_ItemName = "引合"

                        Int_MaxPrintDataCount = IntVal_MeisaiGyouMax
                        Sng_Print_AddY = 2

                        ' 引合 and 区分 are two-character codes. In styles 0, 1, 3, 5, 6 and 7 区分
                        ' follows 引合 on the same row, two units on (73 and 75 in style 0). In
                        ' styles 2 and 4 区分 sits one row under 引合 at the same X.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 73
                                Sng_Print_Y = 12

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "01"

                            Case 1
                                Sng_Print_X = 73
                                Sng_Print_Y = 7.4

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "01"

                            Case 2
                                Sng_Print_X = 52
                                Sng_Print_Y = 10.5

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "01"

                            Case 3
                                Sng_Print_X = 68
                                Sng_Print_Y = 11.9

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "01"

                            Case 4
                                Sng_Print_X = 56.5
                                Sng_Print_Y = 10.75

                                Sng_Print_AddY = 1.89

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "01"

                            Case 5
                                Sng_Print_X = 64.5
                                Sng_Print_Y = 12.2

                                Sng_Print_AddY = 1.89

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "01"

                            Case 6
                                Sng_Print_X = 78
                                Sng_Print_Y = 10.8

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "01"

                            Case 7
                                Sng_Print_X = 78
                                Sng_Print_Y = 13.7

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "01"

                        End Select


                    Case 32 '区分
                        Str_ItemName = "区分"

                        Int_MaxPrintDataCount = IntVal_MeisaiGyouMax
                        Sng_Print_AddY = 2

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 75
                                Sng_Print_Y = 12

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "02"

                            Case 1
                                Sng_Print_X = 75
                                Sng_Print_Y = 7.4

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "02"

                            Case 2
                                Sng_Print_X = 52
                                Sng_Print_Y = 11.5

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "02"

                            Case 3
                                Sng_Print_X = 70
                                Sng_Print_Y = 11.9

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "02"

                            Case 4
                                Sng_Print_X = 56.5
                                Sng_Print_Y = 11.75

                                Sng_Print_AddY = 1.89

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "02"

                            Case 5
                                Sng_Print_X = 66.4
                                Sng_Print_Y = 12.2

                                Sng_Print_AddY = 1.89

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "02"

                            Case 6
                                Sng_Print_X = 80
                                Sng_Print_Y = 10.8

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "02"

                            Case 7
                                Sng_Print_X = 80
                                Sng_Print_Y = 13.7

                                Sng_Print_Width_Count = 2

                                Str_SampleData = "02"

                        End Select


                    Case 33 '原単価
                        Str_ItemName = "原単価"

                        Int_MaxPrintDataCount = IntVal_MeisaiGyouMax
                        Sng_Print_AddY = 2

                        ' 原単価 has eight digits, right-aligned, in every style. Styles 4 and 5 use
                        ' spacing 1.6.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 77
                                Sng_Print_Y = 12

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 8

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "99999901"

                            Case 1
                                Sng_Print_X = 77
                                Sng_Print_Y = 7.4

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 8

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "99999901"

                            Case 2
                                ' Style 2's second detail row, at Y 11.5, runs 原単価 58 + 8 = 66,
                                ' then 原価金額 68 + 8 = 76, 売単価 78 + 6 = 84 and 売価金額 85 + 8 = 93.
                                Sng_Print_X = 58
                                Sng_Print_Y = 11.5

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 8

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "99999901"

                            Case 3
                                Sng_Print_X = 72
                                Sng_Print_Y = 11.9

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 8

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "99999901"

                            Case 4
                                ' Style 4's second row, at Y 11.75, starts each column just past
                                ' the previous end. 数量 ends at 45 + 6 × 1.6 = 54.6 (区分 at 56.5),
                                ' 原単価 at 59 + 8 × 1.6 = 71.8 (原価金額 at 72.6), 原価金額 at 72.6 + 7 ×
                                ' 1.45 = 82.75 (売単価 at 82.8), and 売単価 at 82.8 + 6 × 1.6 = 92.4
                                ' (売価金額 at 92.9).
                                Sng_Print_X = 59
                                Sng_Print_Y = 11.75

                                Sng_Print_AddY = 1.89

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 8

                                Sng_Print_Width_Space = 1.6

                                Str_SampleData = "99999901"

                            Case 5
                                Sng_Print_X = 68.5
                                Sng_Print_Y = 12.2

                                Sng_Print_AddY = 1.89

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 8

                                Sng_Print_Width_Space = 1.6

                                Str_SampleData = "99999901"

                            Case 6
                                Sng_Print_X = 82
                                Sng_Print_Y = 10.8

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 8

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "99999901"

                            Case 7
                                Sng_Print_X = 82
                                Sng_Print_Y = 13.7

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 8

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "99999901"

                        End Select


                    Case 34 '原価金額
                        Str_ItemName = "原価金額"

                        Int_MaxPrintDataCount = IntVal_MeisaiGyouMax
                        Sng_Print_AddY = 2

                        ' 原価金額 has nine digits in styles 0, 1, 3, 6 and 7, eight in style 2, and
                        ' seven in styles 4 and 5, where spacing narrows to 1.45. Each sample has
                        ' the same length as its count.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 85
                                Sng_Print_Y = 12

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                            Case 1
                                Sng_Print_X = 85
                                Sng_Print_Y = 7.4

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                            Case 2
                                Sng_Print_X = 68
                                Sng_Print_Y = 11.5

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 8

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "99999999"

                            Case 3
                                Sng_Print_X = 80
                                Sng_Print_Y = 11.9

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                            Case 4
                                Sng_Print_X = 72.6
                                Sng_Print_Y = 11.75

                                Sng_Print_AddY = 1.89

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 7

                                Sng_Print_Width_Space = 1.45

                                Str_SampleData = "9999999"

                            Case 5
                                Sng_Print_X = 82.1
                                Sng_Print_Y = 12.2

                                Sng_Print_AddY = 1.89

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 7

                                Sng_Print_Width_Space = 1.45

                                Str_SampleData = "9999999"

                            Case 6
                                Sng_Print_X = 90
                                Sng_Print_Y = 10.8

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                            Case 7
                                Sng_Print_X = 90
                                Sng_Print_Y = 13.7

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                        End Select


                    Case 35 '訂正原価金額
                        Str_ItemName = "訂正原価金額"

                        Int_MaxPrintDataCount = IntVal_MeisaiGyouMax
                        Sng_Print_AddY = 2

                        ' In every style this field shares X and digit count with 原価金額 and sits
                        ' one row higher. Style 0 has 85 at Y 11 above 85 at Y 12, so the
                        ' corrected amount appears directly over the original one.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 85
                                Sng_Print_Y = 11

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "123456789"

                            Case 1
                                Sng_Print_X = 85
                                Sng_Print_Y = 6.4

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "123456789"

                            Case 2
                                Sng_Print_X = 68
                                Sng_Print_Y = 10.5

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 8

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "12345678"

                            Case 3
                                Sng_Print_X = 80
                                Sng_Print_Y = 10.9

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "123456789"

                            Case 4
                                Sng_Print_X = 72.6
                                Sng_Print_Y = 10.75

                                Sng_Print_AddY = 1.89

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 7

                                Sng_Print_Width_Space = 1.45

                                Str_SampleData = "1234567"

                            Case 5
                                Sng_Print_X = 82.1
                                Sng_Print_Y = 11.3

                                Sng_Print_AddY = 1.89

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 7

                                Sng_Print_Width_Space = 1.45

                                Str_SampleData = "1234567"

                            Case 6
                                Sng_Print_X = 90
                                Sng_Print_Y = 9.8

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "123456789"

                            Case 7
                                Sng_Print_X = 90
                                Sng_Print_Y = 12.7

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "123456789"

                        End Select


                    Case 36 '売単価
                        Str_ItemName = "売単価"

                        Int_MaxPrintDataCount = IntVal_MeisaiGyouMax
                        Sng_Print_AddY = 2

                        ' 売単価 has six digits, right-aligned, in every style. Its spacing follows
                        ' 数量: 1 in most styles and 1.6 in styles 4 and 5.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 94
                                Sng_Print_Y = 12

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 1
                                Sng_Print_X = 94
                                Sng_Print_Y = 7.4

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 2
                                Sng_Print_X = 78
                                Sng_Print_Y = 11.5

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 3
                                Sng_Print_X = 89
                                Sng_Print_Y = 11.9

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 4
                                Sng_Print_X = 82.8
                                Sng_Print_Y = 11.75

                                Sng_Print_AddY = 1.89

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1.6

                                Str_SampleData = "999999"

                            Case 5
                                Sng_Print_X = 92
                                Sng_Print_Y = 12.2

                                Sng_Print_AddY = 1.89

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1.6

                                Str_SampleData = "999999"

                            Case 6
                                Sng_Print_X = 99
                                Sng_Print_Y = 10.8

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 7
                                Sng_Print_X = 99
                                Sng_Print_Y = 13.7

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                        End Select


                    Case 37 '売価金額
                        Str_ItemName = "売価金額"

                        Int_MaxPrintDataCount = IntVal_MeisaiGyouMax
                        Sng_Print_AddY = 2

                        ' 売価金額 follows 原価金額's pattern: nine, eight or seven digits by style, with
                        ' 1.45 spacing in styles 4 and 5.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 100
                                Sng_Print_Y = 12

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                            Case 1
                                Sng_Print_X = 100
                                Sng_Print_Y = 7.4

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                            Case 2
                                Sng_Print_X = 85
                                Sng_Print_Y = 11.5

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 8

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "99999999"

                            Case 3
                                Sng_Print_X = 95
                                Sng_Print_Y = 11.9

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                            Case 4
                                Sng_Print_X = 92.9
                                Sng_Print_Y = 11.75

                                Sng_Print_AddY = 1.89

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 7

                                Sng_Print_Width_Space = 1.45

                                Str_SampleData = "9999999"

                            Case 5
                                Sng_Print_X = 102.3
                                Sng_Print_Y = 12.2

                                Sng_Print_AddY = 1.89

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 7

                                Sng_Print_Width_Space = 1.45

                                Str_SampleData = "9999999"

                            Case 6
                                Sng_Print_X = 105
                                Sng_Print_Y = 10.8

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                            Case 7
                                Sng_Print_X = 105
                                Sng_Print_Y = 13.7

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                        End Select

                    Case 38 '訂正売価金額
                        Str_ItemName = "訂正売価金額"

                        Int_MaxPrintDataCount = IntVal_MeisaiGyouMax
                        Sng_Print_AddY = 2

                        ' Like 訂正原価金額, this sits one row above its original column, 売価金額, with the
                        ' same X and digit count. Style 0 has 100 at Y 11 over 100 at Y 12; style
                        ' 2 has 85 at Y 10.5 over 85 at Y 11.5.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 100
                                Sng_Print_Y = 11

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "123456789"

                            Case 1
                                Sng_Print_X = 100
                                Sng_Print_Y = 6.4

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "123456789"

                            Case 2
                                Sng_Print_X = 85
                                Sng_Print_Y = 10.5

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 8

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "12345678"

                            Case 3
                                Sng_Print_X = 95
                                Sng_Print_Y = 10.9

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "123456789"

                            Case 4
                                Sng_Print_X = 92.9
                                Sng_Print_Y = 10.75

                                Sng_Print_AddY = 1.89

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 7

                                Sng_Print_Width_Space = 1.45

                                Str_SampleData = "1234567"

                            Case 5
                                Sng_Print_X = 102.3
                                Sng_Print_Y = 11.3

                                Sng_Print_AddY = 1.89

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 7

                                Sng_Print_Width_Space = 1.45

                                Str_SampleData = "9999999"

                            Case 6
                                Sng_Print_X = 105
                                Sng_Print_Y = 9.8

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "123456789"

                            Case 7
                                Sng_Print_X = 105
                                Sng_Print_Y = 12.7

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "123456789"

                        End Select


                    Case 39 '備考
                        Str_ItemName = "備考"

                        Int_MaxPrintDataCount = IntVal_MeisaiGyouMax
                        Sng_Print_AddY = 2

                        ' 備考 is a plain width field on the first row of each line in every style,
                        ' using the same per-line step as the other detail columns.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' Style 0's sample "*- 備考-*" measures 1 + 1 + 1 + 4 + 1 + 1 = 9,
                                ' the same length as the nine digits the other styles with width 9
                                ' show.
                                Sng_Print_X = 100
                                Sng_Print_Y = 11

                                Sng_Print_Width_Count = 9

                                Str_SampleData = "*- 備考-*"

                            Case 1
                                Sng_Print_X = 100
                                Sng_Print_Y = 6.4

                                Sng_Print_Width_Count = 9

                                Str_SampleData = "123456789"

                            Case 2
                                Sng_Print_X = 85
                                Sng_Print_Y = 10.5

                                Sng_Print_Width_Count = 8

                                Str_SampleData = "12345678"

                            Case 3
                                Sng_Print_X = 95
                                Sng_Print_Y = 10.9

                                Sng_Print_Width_Count = 9

                                Str_SampleData = "123456789"

                            Case 4
                                Sng_Print_X = 92.9
                                Sng_Print_Y = 10.75

                                Sng_Print_Width_Count = 7

                                Sng_Print_AddY = 1.89

                                Str_SampleData = "1234567"

                            Case 5
                                Sng_Print_X = 101.7
                                Sng_Print_Y = 11.3

                                Sng_Print_Width_Count = 7

                                Sng_Print_AddY = 1.89

                                Str_SampleData = "9999999"

                            Case 6
                                Sng_Print_X = 105
                                Sng_Print_Y = 9.8

                                ' Style_Width is the same value the field started with, so style 6
                                ' lays out exactly like style 7 apart from Y.
                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width

                                Sng_Print_Width_Count = 9

                                Str_SampleData = "123456789"

                            Case 7
                                Sng_Print_X = 105
                                Sng_Print_Y = 12.7

                                Sng_Print_Width_Count = 9

                                Str_SampleData = "123456789"

                        End Select

                    Case 40 '明細バーコード
                        ' The detail barcode is NW7, one per line, and is not printed by default.
                        ' It still carries positions for all eight styles.
                        Bln_Print = False
                        Str_ItemName = "明細バーコード"

                        Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_PrintBarCode
                        Int_BARCODE_Style = NSDBarcodeInfo.NSD_BARCODE_KIND.CODE_NW7
                        Int_BARCODE_Info_No = 1
                        ' 23 is the Case index of 商品コード in this same Select. The samples below are
                        ' the same 13-digit values that field shows. If cases are renumbered, or a
                        ' field is inserted before 23, this number has to follow 商品コード or it names
                        ' a different slot.
                        Int_BARCODE_Value_Info_No = 23

                        ' The barcode takes the same slot count and line step as the text fields.
                        ' Each slot therefore moves down with its line.
                        Int_MaxPrintDataCount = IntVal_MeisaiGyouMax
                        Sng_Print_AddY = 2

                        ' In every style the barcode's first Y falls between 品名 and 規格 of the
                        ' first line: 11.3 between 11 and 12 in style 0, 6.8 between 6.4 and 7.4
                        ' in style 1, 11 between 10.75 and 11.75 in style 4, and 12.9 between 12.7
                        ' and 13.7 in style 7. Because it uses the same step, it stays in that gap
                        ' on every line.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 5
                                Sng_Print_Y = 11.3

                                Str_SampleData = "0123456789012"

                            Case 1
                                Sng_Print_X = 5
                                Sng_Print_Y = 6.8

                                Str_SampleData = "0123456789012"

                            Case 2
                                Sng_Print_X = 10
                                Sng_Print_Y = 10.7

                                Str_SampleData = "0123456789012"

                            Case 3
                                Sng_Print_X = 12.5
                                Sng_Print_Y = 11.2

                                Str_SampleData = "0123456789012"

                            Case 4
                                Sng_Print_X = 12
                                Sng_Print_Y = 11

                                ' Styles 4 and 5 use the 1.89 step here too. Otherwise the barcode
                                ' would drift from its line by 0.11 per line.
                                Sng_Print_AddY = 1.89

                                Str_SampleData = "0123456789012"

                            Case 5
                                Sng_Print_X = 11
                                Sng_Print_Y = 11.5

                                Sng_Print_AddY = 1.89

                                Str_SampleData = "0123456789012"

                            Case 6
                                Sng_Print_X = 10
                                Sng_Print_Y = 10

                                Str_SampleData = "0123456789012"

                            Case 7
                                Sng_Print_X = 10
                                Sng_Print_Y = 12.9

                                Str_SampleData = "0123456789012"

                        End Select


                    Case 41 'フッター情報
                        ' This is the heading for the footer section, slots 42 to 56.
                        Bln_Print = False

                        Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Name
                        Str_ItemName = "フッター情報"


                    Case 42 'F欄
                        Str_ItemName = "F欄"

                        ' Footer blocks begin just below the last detail line. Style 0's sixth 規格
                        ' lands at 12 + 5 × 2 = 22, and F starts at 24. Style 7's twentieth 規格
                        ' lands at 13.7 + 19 × 2 = 51.7, and F starts at 53.9.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 6
                                Sng_Print_Y = 24

                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                ' The sample "*-----F(1)------*" counts as 1 + 5 + 4 + 6 + 1 = 17.
                                Sng_Print_Width_Count = 17

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----F(1)------*,*-----F(2)------*", vbNewLine)

                            Case 1
                                Sng_Print_X = 6
                                Sng_Print_Y = 24.4

                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 17

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----F(1)------*,*-----F(2)------*", vbNewLine)

                            Case 2
                                Sng_Print_X = 25
                                Sng_Print_Y = 23.4

                                ' Style 2 prints F as one nine-character row at spacing 1, from X
                                ' 25 to 34.
                                Sng_Print_Width_Count = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "*---F---*"

                            Case 3
                                Sng_Print_X = 10
                                Sng_Print_Y = 23.9

                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 17

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----F(1)------*,*-----F(2)------*", vbNewLine)


                            Case 4
                                Sng_Print_X = 11.8
                                Sng_Print_Y = 23.5

                                ' Style 4's nine left-aligned cells at 1.55 run 11.8 + 9 × 1.55 =
                                ' 25.75.
                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Left
                                Int_Print_FixCount = 9

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Sng_Print_Width_Space = 1.55

                                Str_SampleData = "*---F---*"

                            Case 5
                                Sng_Print_X = 10
                                Sng_Print_Y = 23.7

                                ' Style 5's sample "* ---- F(1) ---- *" measures 1 + 1 + 4 + 1 + 4
                                ' + 1 + 4 + 1 + 1 = 18, matching the width.
                                Sng_Print_Width_Count = 18

                                Sng_Print_Width_Space = 1

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* ---- F(1) ---- *,* ---- F(2) ---- *", vbNewLine)


                            Case 6
                                Sng_Print_X = 11
                                Sng_Print_Y = 29.8

                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 17

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----F(1)------*,*-----F(2)------*", vbNewLine)


                            Case 7
                                Sng_Print_X = 11
                                Sng_Print_Y = 53.9

                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 17

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----F(1)------*,*-----F(2)------*", vbNewLine)


                        End Select


                    Case 43 'G欄
                        Str_ItemName = "G欄"

                        ' G sits under F at the same X, about two units lower (Y 24 and 26 in
                        ' style 0), with three rows instead of two.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 6
                                Sng_Print_Y = 26

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 17

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----G(1)------*,*-----G(2)------*,*-----G(3)------*", vbNewLine)

                            Case 1
                                Sng_Print_X = 6
                                Sng_Print_Y = 26.4

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 17

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----G(1)------*,*-----G(2)------*,*-----G(3)------*", vbNewLine)

                            ' Style 2 prints G as one left-aligned line of nine characters in the
                            ' 16-point font at spacing 1.8.
                            Case 2
                                ' Nine cells at 1.8 run 18 + 9 × 1.8 = 34.2 on Y 25.7.
                                Sng_Print_X = 18
                                Sng_Print_Y = 25.7

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Left
                                Int_Print_FixCount = 9


                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Sng_Print_Width_Space = 1.8

                                Str_SampleData = "*---G---*"

                            Case 3
                                Sng_Print_X = 10
                                Sng_Print_Y = 25.9

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 17

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----G(1)------*,*-----G(2)------*,*-----G(3)------*", vbNewLine)


                            Case 4
                                Sng_Print_X = 11.8
                                Sng_Print_Y = 26.5

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Left
                                Int_Print_FixCount = 9

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Sng_Print_Width_Space = 1.55

                                Str_SampleData = "*---G---*"

                            Case 5
                                Sng_Print_X = 10
                                Sng_Print_Y = 25.8

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                ' Style 5 widens G to 19 units. Its sample "* -----G(1)------ *"
                                ' counts as 1 + 1 + 5 + 4 + 6 + 1 + 1 = 19.
                                Sng_Print_Width_Count = 19

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* -----G(1)------ *,* -----G(2)------ *,* -----G(3)------ *", vbNewLine)


                            Case 6
                                Sng_Print_X = 11
                                Sng_Print_Y = 31.8

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 17

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----G(1)------*,*-----G(2)------*,*-----G(3)------*", vbNewLine)


                            Case 7
                                Sng_Print_X = 11
                                Sng_Print_Y = 55.9

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 17

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----G(1)------*,*-----G(2)------*,*-----G(3)------*", vbNewLine)


                        End Select

                    Case 44 'H欄
                        Str_ItemName = "H欄"

                        ' H, I, J and K are NotVisible in styles 2 and 4. In style 5 I, J and K
                        ' narrow to three units with samples such as "I-1".
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, H's 12 units from X 23 end at 35. L starts at 37,
                                ' and I, J and K sit two units lower, at Y 26, under H.
                                Sng_Print_X = 23
                                Sng_Print_Y = 24

                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                ' The sample "*---H(1)---*" counts as 1 + 3 + 4 + 3 + 1 = 12.
                                Sng_Print_Width_Count = 12

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*---H(1)---*,*---H(2)---*", vbNewLine)

                            Case 1
                                Sng_Print_X = 23
                                Sng_Print_Y = 24.4

                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 12

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*---H(1)---*,*---H(2)---*", vbNewLine)

                            Case 2
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 3
                                Sng_Print_X = 27
                                Sng_Print_Y = 23.9

                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 12

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*---H(1)---*,*---H(2)---*", vbNewLine)

                            Case 4
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 5
                                Sng_Print_X = 29.5
                                Sng_Print_Y = 23.7

                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 12

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*---H(1)---*,*---H(2)---*", vbNewLine)


                            Case 6
                                ' Styles 6 and 7 keep the same 2-unit vertical gap from H to I, J
                                ' and K as style 0 (29.8 to 31.8 in style 6). H ends at 28 + 12 =
                                ' 40, one unit before L at 41.
                                Sng_Print_X = 28
                                Sng_Print_Y = 29.8

                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 12

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*---H(1)---*,*---H(2)---*", vbNewLine)


                            Case 7
                                Sng_Print_X = 28
                                Sng_Print_Y = 53.9

                                Sng_Print_Row_Count = 2

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 12

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*---H(1)---*,*---H(2)---*", vbNewLine)


                        End Select

                    Case 45 'I欄
                        Str_ItemName = "I欄"

                        ' I, J and K step four units apart, matching their width of 4: X 22, 26
                        ' and 30 in style 0.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 22
                                Sng_Print_Y = 26

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("I(1),I(2),I(3)", vbNewLine)

                            Case 1
                                Sng_Print_X = 22
                                Sng_Print_Y = 26.4

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("I(1),I(2),I(3)", vbNewLine)

                            Case 2
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 3
                                Sng_Print_X = 27
                                Sng_Print_Y = 25.9

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("I(1),I(2),I(3)", vbNewLine)

                            Case 4
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 5
                                ' Style 5's three-unit blocks run I 29.5 to 32.5, J 33 to 36 and K
                                ' 37 to 40.
                                Sng_Print_X = 29.5
                                Sng_Print_Y = 25.8

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 3

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("I-1,I-2,I-3", vbNewLine)

                            Case 6
                                Sng_Print_X = 27
                                Sng_Print_Y = 31.8

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("I(1),I(2),I(3)", vbNewLine)

                            Case 7
                                Sng_Print_X = 27
                                Sng_Print_Y = 55.9

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("I(1),I(2),I(3)", vbNewLine)

                        End Select

                    Case 46 'J欄
                        Str_ItemName = "J欄"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 26
                                Sng_Print_Y = 26

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("J(1),J(2),J(3)", vbNewLine)

                            Case 1
                                Sng_Print_X = 26
                                Sng_Print_Y = 26.4

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("J(1),J(2),J(3)", vbNewLine)

                            Case 2
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 3
                                Sng_Print_X = 31
                                Sng_Print_Y = 25.9

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("J(1),J(2),J(3)", vbNewLine)

                            Case 4
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 5
                                Sng_Print_X = 33
                                Sng_Print_Y = 25.8

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 3

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("J-1,J-2,J-3", vbNewLine)

                            Case 6
                                Sng_Print_X = 31
                                Sng_Print_Y = 31.8

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("J(1),J(2),J(3)", vbNewLine)

                            Case 7
                                Sng_Print_X = 31
                                Sng_Print_Y = 55.9

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("J(1),J(2),J(3)", vbNewLine)

                        End Select

                    Case 47 'K欄
                        Str_ItemName = "K欄"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, K ends at 30 + 4 = 34.
                                Sng_Print_X = 30
                                Sng_Print_Y = 26

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("K(1),K(2),K(3)", vbNewLine)

                            Case 1
                                Sng_Print_X = 30
                                Sng_Print_Y = 26.4

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("K(1),K(2),K(3)", vbNewLine)

                            Case 2
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 3
                                Sng_Print_X = 35
                                Sng_Print_Y = 25.9

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("K(1),K(2),K(3)", vbNewLine)

                            Case 4
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 5
                                Sng_Print_X = 37
                                Sng_Print_Y = 25.8

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 3

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("K-1,K-2,K-3", vbNewLine)

                            Case 6
                                Sng_Print_X = 35
                                Sng_Print_Y = 31.8

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("K(1),K(2),K(3)", vbNewLine)

                            Case 7
                                Sng_Print_X = 35
                                Sng_Print_Y = 55.9

                                Sng_Print_Row_Count = 3

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 4

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("K(1),K(2),K(3)", vbNewLine)

                        End Select


                    Case 48 'L欄
                        Str_ItemName = "L欄"

                        ' L has five rows of 22 units. "*--------L(1)--------*" counts as 1 + 8 +
                        ' 4 + 8 + 1. Only styles 0, 1, 6 and 7 show it.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' L's 22 units from X 37 end at 59 in style 0. Its five rows are
                                ' the most any field asks for.
                                Sng_Print_X = 37
                                Sng_Print_Y = 24

                                Sng_Print_Row_Count = 5

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 22

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*--------L(1)--------*,*--------L(2)--------*,*--------L(3)--------*,*--------L(4)--------*,*--------L(5)--------*", vbNewLine)
                            Case 1
                                Sng_Print_X = 36
                                Sng_Print_Y = 24.4

                                Sng_Print_Row_Count = 5

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 22

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*--------L(1)--------*,*--------L(2)--------*,*--------L(3)--------*,*--------L(4)--------*,*--------L(5)--------*", vbNewLine)

                            Case 2
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 3
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 4
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 5
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 6
                                Sng_Print_X = 41
                                Sng_Print_Y = 29.8

                                Sng_Print_Row_Count = 5

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 22

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*--------L(1)--------*,*--------L(2)--------*,*--------L(3)--------*,*--------L(4)--------*,*--------L(5)--------*", vbNewLine)

                            Case 7
                                Sng_Print_X = 41
                                Sng_Print_Y = 53.9

                                Sng_Print_Row_Count = 5

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center

                                Sng_Print_Width_Count = 22

                                Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*--------L(1)--------*,*--------L(2)--------*,*--------L(3)--------*,*--------L(4)--------*,*--------L(5)--------*", vbNewLine)

                        End Select


                    Case 49 'ケース数量合計
                        ' This total is never printed. Each style still keeps a position and digit
                        ' count matching ケース (style 0: X 50, five digits).
                        Bln_Print = False
                        Str_ItemName = "ケース数量合計"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' Style 0 puts this total at Y 23, between the last detail line at
                                ' 22 and the footer row at 24.
                                Sng_Print_X = 50
                                Sng_Print_Y = 23

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 5

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "99999"

                            Case 1
                                Sng_Print_X = 50
                                Sng_Print_Y = 24.4

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 5

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "99999"

                            Case 2
                                Sng_Print_X = 27
                                Sng_Print_Y = 22.5

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 3

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999"

                            Case 3
                                Sng_Print_X = 57
                                Sng_Print_Y = 22.9

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 5

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "99999"

                            Case 4
                                Sng_Print_X = 29
                                Sng_Print_Y = 22.2

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 3

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999"

                            Case 5
                                Sng_Print_X = 51.5
                                Sng_Print_Y = 23

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 3

                                Sng_Print_Width_Space = 1

                                Sng_Print_AddY = 1.89

                                Str_SampleData = "999"

                            Case 6
                                Sng_Print_X = 55
                                Sng_Print_Y = 29.8

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 5

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "99999"

                            Case 7
                                Sng_Print_X = 55
                                Sng_Print_Y = 52.8

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 5

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "99999"

                        End Select


                    ' In most styles a total shares X and digit count with its detail column, so
                    ' the figures stand under each other. Style 0 puts 合計数量 and 数量 at X 58 with
                    ' six digits, 原価金額合計 and 原価金額 at 85 with nine, and 売価金額合計 and 売価金額 at 100 with
                    ' nine.
                    Case 50 '合計数量
                        Str_ItemName = "合計数量"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' In style 0, 合計数量 shares Y 24 with F, H, L and the other plain
                                ' totals.
                                Sng_Print_X = 58
                                Sng_Print_Y = 24

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 1
                                Sng_Print_X = 58
                                Sng_Print_Y = 25

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 2
                                Sng_Print_X = 42
                                Sng_Print_Y = 23.5

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 3
                                Sng_Print_X = 62
                                Sng_Print_Y = 23.9

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 4
                                Sng_Print_X = 45
                                Sng_Print_Y = 22.2

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1.6

                                Str_SampleData = "999999"

                            Case 5
                                Sng_Print_X = 55.1
                                Sng_Print_Y = 24.2

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1.6

                                Sng_Print_AddY = 1.89

                                Str_SampleData = "999999"

                            Case 6
                                Sng_Print_X = 63
                                Sng_Print_Y = 30.8

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 7
                                Sng_Print_X = 63
                                Sng_Print_Y = 53.8

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                        End Select


                    Case 51 '合計訂正数量
                        Str_ItemName = "合計訂正数量"

                        ' 合計訂正数量 has no box in styles 4 and 5. Elsewhere it shares X with 訂正後数量:
                        ' 67 in styles 0 and 1, 42 in style 2, 62 in style 3, and 72 in styles 6
                        ' and 7.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 67
                                Sng_Print_Y = 24

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 1
                                Sng_Print_X = 67
                                Sng_Print_Y = 25

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 2
                                Sng_Print_X = 42
                                Sng_Print_Y = 22.5

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 3
                                Sng_Print_X = 62
                                Sng_Print_Y = 22.9

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 4
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 5
                                Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_NotVisible

                            Case 6
                                Sng_Print_X = 72
                                Sng_Print_Y = 30.8

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                            Case 7
                                Sng_Print_X = 72
                                Sng_Print_Y = 53.8

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 6

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999"

                        End Select


                    Case 52 '原価金額合計
                        Str_ItemName = "原価金額合計"

                        ' Styles 4 and 5 print this total with nine digits in the 16-point font,
                        ' while the detail column has seven. See 売価金額合計 for how their right ends
                        ' meet.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 85
                                Sng_Print_Y = 24

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                            Case 1
                                Sng_Print_X = 85
                                Sng_Print_Y = 25

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                            Case 2
                                Sng_Print_X = 57
                                Sng_Print_Y = 23.5

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                            Case 3
                                Sng_Print_X = 80
                                Sng_Print_Y = 23.9

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                            Case 4
                                Sng_Print_X = 68.2
                                Sng_Print_Y = 23.7

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1.6

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Str_SampleData = "999999999"

                            ' Style 5's nine 16-point cells at 1.55 end at 77.9 + 9 × 1.55 =
                            ' 91.85, against the detail 原価金額's 82.1 + 7 × 1.45 = 92.25.
                            Case 5
                                Sng_Print_X = 77.9
                                Sng_Print_Y = 24

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1.55

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Str_SampleData = "999999999"

                            Case 6
                                Sng_Print_X = 90
                                Sng_Print_Y = 30.8

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                            Case 7
                                Sng_Print_X = 90
                                Sng_Print_Y = 53.8

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                        End Select


                    Case 53 '売価金額合計
                        Str_ItemName = "売価金額合計"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 100
                                Sng_Print_Y = 24

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                            Case 1
                                Sng_Print_X = 100
                                Sng_Print_Y = 25

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                            Case 2
                                Sng_Print_X = 75
                                Sng_Print_Y = 23.5

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                            Case 3
                                Sng_Print_X = 95
                                Sng_Print_Y = 23.9

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                            Case 4
                                ' Style 4 totals are nine 16-point digits at spacing 1.6, while
                                ' 売価金額 on each line has seven digits at 1.45. The starting X
                                ' values line up their right ends: 88.6 + 9 × 1.6 = 103.0 against
                                ' 92.9 + 7 × 1.45 ≈ 103.05. 原価金額合計 works the same way, at 68.2 +
                                ' 14.4 = 82.6 against 原価金額's 72.6 + 10.15 = 82.75.
                                Sng_Print_X = 88.6
                                Sng_Print_Y = 23.7

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1.6

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Str_SampleData = "999999999"

                            ' Style 5's total ends at 98.4 + 9 × 1.55 = 112.35, against the detail
                            ' 売価金額's 102.3 + 7 × 1.45 = 112.45.
                            Case 5
                                Sng_Print_X = 98.4
                                Sng_Print_Y = 24

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1.55

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Str_SampleData = "999999999"

                            Case 6
                                Sng_Print_X = 105
                                Sng_Print_Y = 30.8

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                            Case 7
                                Sng_Print_X = 105
                                Sng_Print_Y = 53.8

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1

                                Str_SampleData = "999999999"

                        End Select


                    Case 54 '訂正後原価金額合計
                        Str_ItemName = "訂正後原価金額合計"

                        ' The corrected totals sit below the plain totals (style 0: Y 27.3 against
                        ' 24). All use the 16-point font, with spacing 2 in styles 0, 1, 3, 6 and
                        ' 7.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 72
                                Sng_Print_Y = 27.3

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 2

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Str_SampleData = "999999999"

                            ' In style 1, nine cells at 2 end at 73 + 18 = 91, exactly where
                            ' 訂正後売価金額合計 begins.
                            Case 1
                                Sng_Print_X = 73
                                Sng_Print_Y = 28

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 2

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Str_SampleData = "999999999"

                            ' Style 2 uses spacing 1.8, so 50 + 9 × 1.8 = 66.2, leaving 1.8 units
                            ' before 訂正後売価金額合計 at 68.
                            Case 2
                                Sng_Print_X = 50
                                Sng_Print_Y = 25.7

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1.8

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Str_SampleData = "999999999"

                            ' Style 3's field ends at 67 + 18 = 85, one unit before 訂正後売価金額合計 at
                            ' 86.
                            Case 3
                                Sng_Print_X = 67
                                Sng_Print_Y = 27.2

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 2

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Str_SampleData = "999999999"

                            ' Style 4 keeps 原価金額合計's X of 68.2 three units lower (23.7 to 26.7).
                            ' Its 68.2 + 9 × 1.6 = 82.6 leaves room before 訂正後売価金額合計 at 88.6.
                            Case 4
                                Sng_Print_X = 68.2
                                Sng_Print_Y = 26.7

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1.6

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Str_SampleData = "999999999"

                            ' Style 5 ends at 77.9 + 9 × 1.55 = 91.85, before 訂正後売価金額合計 at 98.4.
                            Case 5
                                Sng_Print_X = 77.9
                                Sng_Print_Y = 27.3

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1.55

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Str_SampleData = "999999999"

                            ' Styles 6 and 7 end at 77 + 18 = 95, one unit before 訂正後売価金額合計 at 96.
                            Case 6
                                Sng_Print_X = 77
                                Sng_Print_Y = 33.2

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 2

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Str_SampleData = "999999999"

                            Case 7
                                Sng_Print_X = 77
                                Sng_Print_Y = 57.3

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 2

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Str_SampleData = "999999999"

                        End Select


                    Case 55 '訂正後売価金額合計
                        Str_ItemName = "訂正後売価金額合計"

                        ' This field has the same font, count and spacing as 訂正後原価金額合計 in each
                        ' style, at the same Y to its right. In style 0, 72 + 9 × 2 = 90 ends one
                        ' unit before 91.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 91
                                Sng_Print_Y = 27.3

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 2

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Str_SampleData = "999999999"

                            Case 1
                                Sng_Print_X = 91
                                Sng_Print_Y = 28

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 2

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Str_SampleData = "999999999"

                            Case 2
                                Sng_Print_X = 68
                                Sng_Print_Y = 25.7

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1.8

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Str_SampleData = "999999999"

                            Case 3
                                Sng_Print_X = 86
                                Sng_Print_Y = 27.2

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 2

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Str_SampleData = "999999999"

                            Case 4
                                Sng_Print_X = 88.6
                                Sng_Print_Y = 26.7

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1.6

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Str_SampleData = "999999999"

                            Case 5
                                Sng_Print_X = 98.4
                                Sng_Print_Y = 27.3

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 1.55

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Str_SampleData = "999999999"

                            Case 6
                                Sng_Print_X = 96
                                Sng_Print_Y = 33.2

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 2

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Str_SampleData = "999999999"

                            Case 7
                                Sng_Print_X = 96
                                Sng_Print_Y = 57.3

                                Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                                Int_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right
                                Int_Print_FixCount = 9

                                Sng_Print_Width_Space = 2

                                Cls_Font = New NSDClass.NSD_FontInfo.NSDFontInfo
                                Cls_Font.FontName = "ＭＳ ゴシック"
                                Cls_Font.FontSize = 16

                                Str_SampleData = "999999999"

                        End Select

                    Case 56 'バーコード伝票番号
                        ' This NW7 barcode is not printed by default. Style 2 places it at the top
                        ' of the form (Y 1.4); the other styles place it in the footer.
                        Bln_Print = False
                        Str_ItemName = "バーコード伝票番号"

                        Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_PrintBarCode
                        Int_BARCODE_Style = NSDBarcodeInfo.NSD_BARCODE_KIND.CODE_NW7
                        Int_BARCODE_Info_No = 0
                        ' 10 is the Case index of 伝票番号, and like the detail barcode it has to move
                        ' with that case if the list is renumbered. In most styles the samples
                        ' below repeat 伝票番号's digit count: 11 in styles 0, 1, 6 and 7, 10 in style
                        ' 4, and 7 in styles 3 and 5.
                        Int_BARCODE_Value_Info_No = 10

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Sng_Print_X = 35
                                Sng_Print_Y = 25

                                Str_SampleData = "01234567890"

                            Case 1
                                Sng_Print_X = 34
                                Sng_Print_Y = 25.5

                                Str_SampleData = "01234567890"

                            Case 2
                                Sng_Print_X = 58.5
                                Sng_Print_Y = 1.4

                                Str_SampleData = "01234567890"

                            Case 3
                                Sng_Print_X = 41
                                Sng_Print_Y = 25.2

                                Str_SampleData = "0123456"

                            Case 4
                                Sng_Print_X = 35
                                Sng_Print_Y = 24

                                Str_SampleData = "0123456789"

                            Case 5
                                Sng_Print_X = 42
                                Sng_Print_Y = 25.8

                                Str_SampleData = "0123456"

                            Case 6
                                Sng_Print_X = 40
                                Sng_Print_Y = 31

                                Str_SampleData = "01234567890"

                            Case 7
                                Sng_Print_X = 40
                                Sng_Print_Y = 55

                                Str_SampleData = "01234567890"

                        End Select

                    Case 57 'その他情報
                        ' This is the heading for slots 58 and 59, which carry positions but are
                        ' never printed.
                        Bln_Print = False

                        Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Name
                        Str_ItemName = "その他情報"

                    Case 58 '自社伝票№
                        ' Two four-digit rows, built with vbCrLf instead of NSDJoin, are
                        ' bottom-aligned in a width of 5. Styles 0 and 1 start at X 0; the others
                        ' start at 5 or 6.
                        Bln_Print = False

                        Str_ItemName = "自社伝票№"

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                ' Each branch reassigns the same name that was set before the
                                ' Select, so the name does not vary by style.
                                Str_ItemName = "自社伝票№"
                                Sng_Print_X = 0
                                Sng_Print_Y = 1

                                Sng_Print_Row_Count = 2

                                Sng_Print_Width_Count = 5

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Bottom

                                Str_SampleData = "0000" & vbCrLf & "0001"

                            Case 1
                                Str_ItemName = "自社伝票№"
                                Sng_Print_X = 0
                                Sng_Print_Y = 1

                                Sng_Print_Row_Count = 2

                                Sng_Print_Width_Count = 5

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Bottom

                                Str_SampleData = "0000" & vbCrLf & "0001"

                            Case 2
                                Str_ItemName = "自社伝票№"
                                Sng_Print_X = 5
                                Sng_Print_Y = 1

                                Sng_Print_Row_Count = 2

                                Sng_Print_Width_Count = 5

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Bottom

                                Str_SampleData = "0000" & vbCrLf & "0001"

                            Case 3
                                Str_ItemName = "自社伝票№"
                                Sng_Print_X = 5
                                Sng_Print_Y = 1

                                Sng_Print_Row_Count = 2

                                Sng_Print_Width_Count = 5

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Bottom

                                Str_SampleData = "0000" & vbCrLf & "0001"

                            Case 4
                                Str_ItemName = "自社伝票№"
                                Sng_Print_X = 5
                                Sng_Print_Y = 1

                                Sng_Print_Row_Count = 2

                                Sng_Print_Width_Count = 5

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Bottom

                                Str_SampleData = "0000" & vbCrLf & "0001"

                            Case 5
                                Str_ItemName = "自社伝票№"
                                Sng_Print_X = 5
                                Sng_Print_Y = 1

                                Sng_Print_Row_Count = 2

                                Sng_Print_Width_Count = 5

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Bottom

                                Str_SampleData = "0000" & vbCrLf & "0001"

                            Case 6
                                Str_ItemName = "自社伝票№"
                                Sng_Print_X = 6
                                Sng_Print_Y = 1

                                Sng_Print_Row_Count = 2

                                Sng_Print_Width_Count = 5

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Bottom

                                Str_SampleData = "0000" & vbCrLf & "0001"

                            Case 7
                                Str_ItemName = "自社伝票№"
                                Sng_Print_X = 6
                                Sng_Print_Y = 1

                                Sng_Print_Row_Count = 2

                                Sng_Print_Width_Count = 5

                                Int_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Bottom

                                Str_SampleData = "0000" & vbCrLf & "0001"

                        End Select

                    Case 59 '請求日
                        Bln_Print = False
                        Str_ItemName = "請求日"

                        ' The sample and width describe the converted text. yyyy/MM/dd gives 4 + 1
                        ' + 2 + 1 + 2 = 10 characters, so the width is 10, not the 6 used by the
                        ' yyMMdd dates.
                        Str_SampleData = "9999/99/99"

                        Sng_Print_Width_Count = 10

                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            ' In styles 0 and 3 to 7 the billing date sits in the header area at Y
                            ' 4 to 5, from X 95 or 100.
                            Case 0
                                Sng_Print_X = 100
                                Sng_Print_Y = 4.5

                            Case 1
                                Sng_Print_X = 70
                                Sng_Print_Y = 1.5

                            ' Style 2 alone places it in the footer area, at Y 27.
                            Case 2
                                Sng_Print_X = 85
                                Sng_Print_Y = 27

                            Case 3
                                Sng_Print_X = 95
                                Sng_Print_Y = 4

                            Case 4
                                Sng_Print_X = 95
                                Sng_Print_Y = 4.7

                            Case 5
                                Sng_Print_X = 100
                                Sng_Print_Y = 4.7

                            Case 6
                                Sng_Print_X = 100
                                Sng_Print_Y = 4

                            Case 7
                                Sng_Print_X = 100
                                Sng_Print_Y = 5

                        End Select

                        ' These are set after the style Select. That works because no style branch
                        ' reads or changes them.
                        Bln_Day_Change = True
                        DayChange_Day_Type = "yyyy/MM/dd"


                    Case Else
                        ' An unknown index is recorded only in the return value. Execution still
                        ' reaches the With block, so ClsRef_Item is created if needed and
                        ' overwritten with the declared defaults: a Nothing name, Bln_Print True,
                        ' position 0 and one print slot.
                        Set_Item = False

                End Select

                ' ClsRef_Item is ByRef, so a caller that passes Nothing gets the new instance
                ' back. An existing instance is reused and each listed field is overwritten. Any
                ' field of the item not assigned below keeps whatever it held before.
                If ClsRef_Item Is Nothing Then ClsRef_Item = New NSDPrinterPrintInfo.NSDPPI_ItemInfo

                ' Every local is copied into the item, including the untouched defaults. None of
                ' these fields keeps a value from an earlier call on the same item.
                With ClsRef_Item
                    .Str_ItemName = Str_ItemName 'アイテム名称
                    .Int_ItemStyle = Int_ItemStyle 'アイテムの種類
                    ' SetReadDataToPrintData in this class walks entry items 0 to 59, the same
                    ' range of indexes this function handles.
                    .Bln_Print = Bln_Print '印刷するか否か
                    .Sng_Print_X = Sng_Print_X 'X座標
                    .Sng_Print_Y = Sng_Print_Y 'Y座標
                    .Sng_Print_Hosei_X = Sng_Print_Hosei_X 'X座標補正値
                    .Sng_Print_Hosei_Y = Sng_Print_Hosei_Y 'Y座標補正値
                    .Int_HorizontalSettingStyle = Int_HorizontalSettingStyle '横位置設定種類
                    .Sng_Print_Width_Count = Sng_Print_Width_Count '横個数
                    .Int_Print_Width_Align = Int_Print_Width_Align '横位置揃え
                    .Int_Print_FixCount = Int_Print_FixCount '横固定数
                    .Int_Print_FixCount_Align = Int_Print_FixCount_Align '横固定数位置揃え
                    .Sng_Print_Width_Space = Sng_Print_Width_Space '横間隔
                    .Int_HorizontalMaxCount = Int_HorizontalMaxCount '横とび数
                    .Sng_Print_Row_Count = Sng_Print_Row_Count '縦行数
                    .Int_Print_Row_Align = Int_Print_Row_Align '縦位置揃え
                    .Int_VerticalMaxCount = Int_VerticalMaxCount 'たて個数
                    .Sng_Print_AddX = Sng_Print_AddX '横間隔(印字データのみ)
                    .Sng_Print_AddY = Sng_Print_AddY '縦間隔(印字データのみ)
                    .Str_Add_BeforeString = Add_Before '接頭語
                    .Str_Add_AfterString = Add_After '接尾語
                    .Bln_DayChange = Bln_Day_Change '日付変換可否
                    ' This only ever holds a String or Nothing, so CStr performs no number or date
                    ' conversion here.
                    .Str_DayChangeFormat = CStr(DayChange_Day_Type) '日付変換フォーマット
                    ' Fields without an explicit font pass Nothing. Only the 16-point ＭＳ ゴシック
                    ' cases reach Clone.
                    If Cls_Font Is Nothing Then
                        .Cls_Font = Nothing 'フォント情報
                    Else
                        .Cls_Font = CType(Cls_Font.Clone, NSDClass.NSD_FontInfo.NSDFontInfo) 'フォント情報
                    End If
                    .Int_MaxPrintDataCount = Int_MaxPrintDataCount '最大印刷データ数
                    ' One array entry per print slot. The upper bound is the count minus one, so a
                    ' six-line style gives indexes 0 to 5, and single fields get index 0 only.
                    ' ReDim without Preserve discards earlier contents, so a reused item loses its
                    ' old print data and strike-through settings here. A count of 0 yields empty
                    ' arrays.
                    ReDim .Str_PrintData(Int_MaxPrintDataCount - 1)
                    ReDim .Int_StrikethroughLineStyle(Int_MaxPrintDataCount - 1)
                    ReDim .Bln_StrikethroughLine(Int_MaxPrintDataCount - 1)
                    ' This stays Nothing for the headings and for fields whose style branch only
                    ' sets NotVisible, such as 訂正区分, H欄 to L欄 or 合計訂正数量. 実納品日 and 便 in their
                    ' NotVisible styles still get the sample they set before the style Select.
                    .Str_SampleData = Str_SampleData '見本データ
                    .Int_SampleDataStyle = Int_SampleDataStyle '見本データ種類

                    ' Fields other than the two barcodes pass CODE_UnKnown and -1 for both
                    ' numbers.
                    .Int_BarcodeStyle = Int_BARCODE_Style
                    .Int_BarcodeInfoNo = Int_BARCODE_Info_No
                    .Int_BarcodeValueInfoNo = Int_BARCODE_Value_Info_No
                End With

            Catch ex As Exception

            End Try

        End Function

    End Class

End Class
