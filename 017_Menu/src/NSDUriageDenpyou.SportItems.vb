' Defines the default print layout for each item of a sales slip, and fills a layout with data
' taken from a header record and its detail records. Set_Item picks one item by its enum index and
' sets its name, position, width or fixed digit count, row count and repeat count. Most detail
' positions depend on Cls_Item.IntCls_DenpyouStyleNo, with separate settings for styles 0 and 1.
' It then writes these into an NSDPPI_ItemInfo and sizes that object's per-repeat arrays.
' SetReadDataToPrintData steps through the item indexes up to Other_SeikyuDay, skipping items
' whose layout entry has Bln_Print off, fetches each value through GetDataValue and passes it to
' Cls_UriageDenpyou.SetPrintData. A single CYRIBEX_DATA_VALUE_INFO carries the input data, the
' current index and the Bln_NotDataSet and Bln_Exit flags between this loop and GetDataValue.
Imports Menu.NSDClass.NSD_FontInfo
Imports Menu.NSDClass

Partial Public Class NSDUriageDenpyou
    Implements System.ICloneable

    Partial Public Class NSDUriage_Sport
        Implements IDisposable

        ''' <summary>
        ''' Builds the default layout for the item at IntVal_Index and writes it into ClsRef_Item,
        ''' creating that object if it is Nothing. Each case changes only the locals it needs, and
        ''' everything else keeps the defaults declared below. Returns True for a recognised index.
        ''' An unrecognised index still fills ClsRef_Item with the plain defaults (no name, print
        ''' on, position 0,0) but returns False. An exception also returns False, and in that case
        ''' ClsRef_Item may be left partly written.
        ''' </summary>
        Public Function Set_Item(ByVal IntVal_Index As Integer, ByRef ClsRef_Item As NSDPrinterPrintInfo.NSDPPI_ItemInfo) As Boolean
            ' Only the Case Else branch and the Catch block turn the result False, so reaching the
            ' end of the With block for a known index always returns True.
            Set_Item = True

            Try
                ' Copied to Bln_Print. It starts True, so an item prints unless its case clears
                ' it. The four group-heading entries, Header_TokuisakiNo, Other_JisyaDenpyouNo and
                ' Other_SeikyuDay start switched off, although the last three still get a full
                ' position and sample.
                Dim BlnLoc_Info As Boolean = True
                Dim StrLoc_Name As String = Nothing
                ' Style_Data is the default. Group headings switch to Style_Name, and detail
                ' columns that one slip style does not use switch to Style_NotVisible.
                Dim IntLoc_ItemStyle As NSD_PrintOutItem_Style = NSD_PrintOutItem_Style.Style_Data
                Dim SngLoc_X As Single = 0
                Dim SngLoc_Y As Single = 0

                ' Width-based items use SngLoc_WidthCount. Numeric items change this to
                ' Style_FixInputCount and set IntLoc_FixCount with right alignment, and leave the
                ' width count at 0.
                Dim IntLoc_HorizontalSettingStyle As NSD_Print_Horizontal_Setting_Style = NSD_Print_Horizontal_Setting_Style.Style_Width
                Dim SngLoc_WidthCount As Single = 0
                Dim IntLoc_Align As NSD_HorizontalAlignment = NSD_HorizontalAlignment.Left
                Dim IntLoc_FixCount As Integer = 0
                Dim IntLoc_FixCount_Align As NSD_HorizontalAlignment = NSD_HorizontalAlignment.Left
                Dim IntLoc_MaxCount As Integer = 0
                Dim SngLoc_HorizontalSpace As Single = 0

                ' A single printed row by default. Multi-line items raise this to the number of
                ' sample lines, for example 6 for the two six-line name blocks and 2 for
                ' Meisai_Space and Meisai_MeisaiBikou.
                Dim SngLoc_PrintRowCount As Single = 1
                Dim IntLoc_Print_Row_Align As NSD_VerticalAlignment = NSD_VerticalAlignment.Top
                Dim IntLoc_VerticalMaxCount As Integer = 0

                ' No case assigns the correction offsets, IntLoc_Align, IntLoc_MaxCount,
                ' IntLoc_VerticalMaxCount, SngLoc_AddX, the before/after strings or the sample
                ' data style. Every item therefore receives these initial values.
                Dim SngLoc_HoseiX As Single = 0
                Dim SngLoc_HoseiY As Single = 0

                ' No case assigns a font, so the check on ClsLoc_Font further down always takes
                ' the branch that sets Cls_Font to Nothing.
                Dim ClsLoc_Font As NSDFontInfo = Nothing

                ' Number of values one item holds. Header and footer items keep 1, and every
                ' detail case sets it to CountHi so that one item carries a value for each detail
                ' line.
                Dim IntLoc_MaxPrintDataCount As Integer = 1

                Dim StrLoc_SampleData As String = Nothing
                Dim IntLoc_SampleDataStyle As NSD_PrintOutItem_SampleDataStyle = NSD_PrintOutItem_SampleDataStyle.Style_Normal

                ' Each detail case sets SngLoc_AddY to 2, and the detail fields themselves sit on
                ' Y 9 and Y 10. Header, footer and other items keep 0.
                Dim SngLoc_AddX As Single = 0
                Dim SngLoc_AddY As Single = 0

                Dim StrLoc_Add_BeforeString As String = Nothing
                Dim StrLoc_Add_AfterString As String = Nothing

                ' Only Header_YMD and Other_SeikyuDay turn this on and give the "yyyy/MM/dd"
                ' format. For every other item the Nothing object converts to a Nothing string
                ' when copied.
                Dim BlnLoc_DayChange As Boolean = False
                Dim Obj_DayChangeFormat As Object = Nothing


                ' Starts from the configured maximum detail count. Styles 0 and 1 override it with
                ' 8. For example, style 1 with IntCls_MaxMeisaiCount of 12 still gets 8 repeats,
                ' while style 2 would keep 12.
                Dim CountHi As Integer = Cls_Item.IntCls_MaxMeisaiCount

                ' Only styles 0 and 1 have settings here and in the detail cases. For any other
                ' style number the inner Select blocks match nothing, so detail items keep
                ' position 0,0, no sample and width 0, but still receive CountHi repeats, AddY 2
                ' and any fixed-count style set after the inner Select.
                Select Case Cls_Item.IntCls_DenpyouStyleNo
                    Case 0,
                        1
                        CountHi = 8
                End Select

                ' Header, footer and other items have one placement for every style. Detail items
                ' choose their placement through a second Select on the slip style.
                Select Case IntVal_Index
                    ' HeaderInfo, MeisaiInfo, FooterInfo and OtherInfo are name-only group
                    ' headings: print off, Style_Name, and no position or sample.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.HeaderInfo
                        BlnLoc_Info = False
                        IntLoc_ItemStyle = NSD_PrintOutItem_Style.Style_Name

                        StrLoc_Name = "ヘッダー情報"


                    ' Has a full placement and sample yet starts with printing off, so it appears
                    ' only once the layout turns it on.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo
                        BlnLoc_Info = False

                        StrLoc_Name = "得意先№"
                        SngLoc_X = 45
                        SngLoc_Y = 2
                        StrLoc_SampleData = "99999"
                        SngLoc_WidthCount = 10
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiName
                        StrLoc_Name = "お得意先"
                        SngLoc_X = 11
                        SngLoc_Y = 1
                        ' Six comma-separated sample entries are joined with vbNewLine, matching
                        ' SngLoc_PrintRowCount of 6 below, and they are centred vertically in that
                        ' block.
                        StrLoc_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* -------- 得意先(1) -------- *,* -------- 得意先(2) -------- *,* -------- 得意先(3) -------- *,* -------- 得意先(4) -------- *,* -------- 得意先(5) -------- *,* -------- 得意先(6) -------- *", vbNewLine)
                        SngLoc_PrintRowCount = 6
                        IntLoc_Print_Row_Align = NSD_VerticalAlignment.Center
                        SngLoc_WidthCount = 31

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_Field_A_Titol
                        StrLoc_Name = "a欄のタイトル"
                        SngLoc_X = 44
                        SngLoc_Y = 4
                        StrLoc_SampleData = "a欄タイトル"
                        SngLoc_WidthCount = 11

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_Field_A
                        StrLoc_Name = "a欄の内容"
                        SngLoc_X = 44
                        ' Positions are Single, so half steps such as 5.5 place this field between
                        ' whole rows. The other header fields on the same line
                        ' (Header_TorihikisakiCode, Header_YMD, Header_DenpyouNo) share Y 5.5.
                        SngLoc_Y = 5.5
                        StrLoc_SampleData = "* a欄内容 *"
                        SngLoc_WidthCount = 11


                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode
                        StrLoc_Name = "取引先コード"
                        SngLoc_X = 77
                        SngLoc_Y = 5.5
                        StrLoc_SampleData = "9999999999"
                        SngLoc_WidthCount = 10

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName
                        StrLoc_Name = "取引先"
                        SngLoc_X = 90
                        SngLoc_Y = 1
                        ' Same six-line layout as the customer name, at X 90 with width 26 instead
                        ' of 31.
                        StrLoc_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* ------ 取引先(1) ----- *,* ------ 取引先(2) ----- *,* ------ 取引先(3) ----- *,* ------ 取引先(4) ----- *,* ------ 取引先(5) ----- *,* ------ 取引先(6) ----- *", vbNewLine)
                        SngLoc_PrintRowCount = 6
                        IntLoc_Print_Row_Align = NSD_VerticalAlignment.Center
                        SngLoc_WidthCount = 26

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_YMD
                        StrLoc_Name = "年月日"
                        SngLoc_X = 56
                        SngLoc_Y = 5.5
                        StrLoc_SampleData = "9999/99/99"
                        SngLoc_WidthCount = 10
                        ' Marks the value as a date to be reformatted with the format below. The
                        ' sample "9999/99/99" has the same 10-character width as the format's
                        ' output.
                        BlnLoc_DayChange = True
                        Obj_DayChangeFormat = "yyyy/MM/dd"
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo
                        StrLoc_Name = "伝票番号"
                        SngLoc_X = 66.5
                        SngLoc_Y = 5.5
                        StrLoc_SampleData = "9999999999"
                        SngLoc_WidthCount = 10

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.MeisaiInfo
                        BlnLoc_Info = False
                        IntLoc_ItemStyle = NSD_PrintOutItem_Style.Style_Name

                        StrLoc_Name = "明細情報"

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo
                        StrLoc_Name = "商品№"
                        ' Both styles place the goods number identically. The inner Select exists
                        ' so the two styles can diverge, as they do for the later detail columns.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngLoc_X = 11
                                SngLoc_Y = 9
                                StrLoc_SampleData = "99999"
                                SngLoc_WidthCount = 9

                            Case 1
                                SngLoc_X = 11
                                SngLoc_Y = 9
                                StrLoc_SampleData = "99999"
                                SngLoc_WidthCount = 9

                        End Select
                        ' One slot per detail line. Every detail case from Meisai_GoodsNo through
                        ' Meisai_MeisaiBikou ends with this pair of assignments, so the arrays
                        ' sized at the end of Set_Item have CountHi elements.
                        IntLoc_MaxPrintDataCount = CountHi
                        SngLoc_AddY = 2

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsName
                        StrLoc_Name = "品名"
                        ' Style 1 halves the name width from 40 to 20 to make room for the extra
                        ' size and quantity columns, which begin at X 40 in that style.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngLoc_X = 21
                                SngLoc_Y = 9
                                StrLoc_SampleData = "* --------------- 品名 --------------- *"
                                SngLoc_WidthCount = 40

                            Case 1
                                SngLoc_X = 20
                                SngLoc_Y = 9
                                StrLoc_SampleData = "* ----- 品名 ----- *"
                                SngLoc_WidthCount = 20

                        End Select
                        IntLoc_MaxPrintDataCount = CountHi
                        SngLoc_AddY = 2

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Hinban
                        StrLoc_Name = "品番"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngLoc_X = 11
                                SngLoc_Y = 10
                                StrLoc_SampleData = "* -------------------- 品番 -------------------- *"
                                SngLoc_WidthCount = 50

                            Case 1
                                SngLoc_X = 11
                                SngLoc_Y = 10
                                StrLoc_SampleData = "* ---------- 品番 ---------- *"
                                SngLoc_WidthCount = 30

                        End Select
                        IntLoc_MaxPrintDataCount = CountHi
                        SngLoc_AddY = 2

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Size1
                        ' Style 0 has one size column at X 61. Style 1 has four size columns at X
                        ' 40, 47, 54 and 61, each 7 wide, so 40+7=47, 47+7=54 and 54+7=61 place
                        ' them edge to edge.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                StrLoc_Name = "サイズ"
                                SngLoc_X = 61
                                SngLoc_Y = 9
                                StrLoc_SampleData = "*SIZE *"
                                SngLoc_WidthCount = 7

                            Case 1
                                StrLoc_Name = "サイズ①"
                                SngLoc_X = 40
                                SngLoc_Y = 9
                                StrLoc_SampleData = "*SIZE1*"
                                SngLoc_WidthCount = 7

                        End Select
                        IntLoc_MaxPrintDataCount = CountHi
                        SngLoc_AddY = 2
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Kikaku
                        StrLoc_Name = "規格"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngLoc_X = 61
                                SngLoc_Y = 10
                                StrLoc_SampleData = "*規格 *"
                                SngLoc_WidthCount = 7
                            Case 1
                                ' Hidden in style 1. The spot it uses in style 0, X 61 and Y 10,
                                ' is taken in style 1 by Meisai_Suu4.
                                IntLoc_ItemStyle = NSD_PrintOutItem_Style.Style_NotVisible
                        End Select
                        IntLoc_MaxPrintDataCount = CountHi
                        SngLoc_AddY = 2

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Suu1
                        ' Hidden in style 0, where this case leaves X, Y, sample and fixed count
                        ' at 0. The assignments after the inner Select still apply in both styles.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                IntLoc_ItemStyle = NSD_PrintOutItem_Style.Style_NotVisible
                            Case 1
                                StrLoc_Name = "数量①"
                                SngLoc_X = 40
                                SngLoc_Y = 10
                                StrLoc_SampleData = "9999999"
                                ' The fixed digit count equals the sample length, here 7 for
                                ' "9999999". The same rule holds for the other fixed-count items:
                                ' 6, 9, 8 and 10 digits each match their samples.
                                IntLoc_FixCount = 7
                        End Select
                        ' Set after the inner Select so the fixed-count style, right alignment and
                        ' spacing of 1 apply to both styles, even where style 0 hides the item.
                        IntLoc_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLoc_FixCount_Align = NSD_HorizontalAlignment.Right
                        SngLoc_HorizontalSpace = 1
                        IntLoc_MaxPrintDataCount = CountHi
                        SngLoc_AddY = 2

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Size2
                        ' The second to fourth size and quantity columns exist only in style 1 and
                        ' are hidden in style 0.
                        StrLoc_Name = "サイズ②"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                IntLoc_ItemStyle = NSD_PrintOutItem_Style.Style_NotVisible
                            Case 1
                                SngLoc_X = 47
                                SngLoc_Y = 9
                                StrLoc_SampleData = "*SIZE2*"
                                SngLoc_WidthCount = 7
                        End Select
                        IntLoc_MaxPrintDataCount = CountHi
                        SngLoc_AddY = 2

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Suu2
                        StrLoc_Name = "数量②"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                IntLoc_ItemStyle = NSD_PrintOutItem_Style.Style_NotVisible
                            Case 1
                                SngLoc_X = 47
                                SngLoc_Y = 10
                                StrLoc_SampleData = "9999999"
                                IntLoc_FixCount = 7
                        End Select
                        IntLoc_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLoc_FixCount_Align = NSD_HorizontalAlignment.Right
                        SngLoc_HorizontalSpace = 1
                        IntLoc_MaxPrintDataCount = CountHi
                        SngLoc_AddY = 2

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Size3
                        StrLoc_Name = "サイズ③"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                IntLoc_ItemStyle = NSD_PrintOutItem_Style.Style_NotVisible
                            Case 1
                                SngLoc_X = 54
                                SngLoc_Y = 9
                                StrLoc_SampleData = "*SIZE3*"
                                SngLoc_WidthCount = 7
                        End Select
                        IntLoc_MaxPrintDataCount = CountHi
                        SngLoc_AddY = 2

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Suu3
                        StrLoc_Name = "数量③"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                IntLoc_ItemStyle = NSD_PrintOutItem_Style.Style_NotVisible
                            Case 1
                                SngLoc_X = 54
                                SngLoc_Y = 10
                                StrLoc_SampleData = "9999999"
                                IntLoc_FixCount = 7
                        End Select
                        IntLoc_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLoc_FixCount_Align = NSD_HorizontalAlignment.Right
                        SngLoc_HorizontalSpace = 1
                        IntLoc_MaxPrintDataCount = CountHi
                        SngLoc_AddY = 2

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Size4
                        StrLoc_Name = "サイズ④"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                IntLoc_ItemStyle = NSD_PrintOutItem_Style.Style_NotVisible
                            Case 1
                                SngLoc_X = 61
                                SngLoc_Y = 9
                                StrLoc_SampleData = "*SIZE4*"
                                SngLoc_WidthCount = 7
                        End Select
                        IntLoc_MaxPrintDataCount = CountHi
                        SngLoc_AddY = 2

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Suu4
                        StrLoc_Name = "数量④"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                IntLoc_ItemStyle = NSD_PrintOutItem_Style.Style_NotVisible
                            Case 1
                                SngLoc_X = 61
                                SngLoc_Y = 10
                                StrLoc_SampleData = "9999999"
                                IntLoc_FixCount = 7
                        End Select
                        IntLoc_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLoc_FixCount_Align = NSD_HorizontalAlignment.Right
                        SngLoc_HorizontalSpace = 1
                        IntLoc_MaxPrintDataCount = CountHi
                        SngLoc_AddY = 2

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_TotalSuu
                        ' The name set here is replaced in style 0 by the Case 0 assignment just
                        ' below. The order matters: moving this line after the inner Select would
                        ' give both styles the same name.
                        StrLoc_Name = "数量計"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                StrLoc_Name = "数量"
                                SngLoc_X = 68
                                SngLoc_Y = 10
                                StrLoc_SampleData = "999999"
                                IntLoc_FixCount = 6

                            Case 1
                                SngLoc_X = 68
                                SngLoc_Y = 10
                                StrLoc_SampleData = "999999"
                                IntLoc_FixCount = 6

                        End Select
                        IntLoc_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLoc_FixCount_Align = NSD_HorizontalAlignment.Right
                        SngLoc_HorizontalSpace = 1
                        IntLoc_MaxPrintDataCount = CountHi
                        SngLoc_AddY = 2


                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Unit
                        ' Placement is the same in both styles, 3 wide at X 74, just after the
                        ' quantity total at X 68 with its 6 digits.
                        StrLoc_Name = "単位"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngLoc_X = 74
                                SngLoc_Y = 10
                                StrLoc_SampleData = "*-*"
                                SngLoc_WidthCount = 3

                            Case 1
                                SngLoc_X = 74
                                SngLoc_Y = 10
                                StrLoc_SampleData = "*-*"
                                SngLoc_WidthCount = 3

                        End Select
                        IntLoc_MaxPrintDataCount = CountHi
                        SngLoc_AddY = 2


                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Space
                        ' Two-line field centred vertically. The two sample entries match
                        ' SngLoc_PrintRowCount of 2.
                        StrLoc_Name = "空欄"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngLoc_X = 77
                                SngLoc_Y = 9
                                StrLoc_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*1*,*2*", vbNewLine)
                                SngLoc_PrintRowCount = 2
                                IntLoc_Print_Row_Align = NSD_VerticalAlignment.Center
                                SngLoc_WidthCount = 3

                            Case 1
                                SngLoc_X = 77
                                SngLoc_Y = 9
                                StrLoc_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*1*,*2*", vbNewLine)
                                SngLoc_PrintRowCount = 2
                                IntLoc_Print_Row_Align = NSD_VerticalAlignment.Center
                                SngLoc_WidthCount = 3

                        End Select
                        IntLoc_MaxPrintDataCount = CountHi
                        SngLoc_AddY = 2


                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_NonyuTanka
                        ' Unit price uses a 7-digit right-aligned field at X 80 in both styles.
                        ' Footer_Untin uses the same X.
                        StrLoc_Name = "納入単価"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngLoc_X = 80
                                SngLoc_Y = 10
                                StrLoc_SampleData = "9999999"
                                IntLoc_FixCount = 7


                            Case 1
                                SngLoc_X = 80
                                SngLoc_Y = 10
                                StrLoc_SampleData = "9999999"
                                IntLoc_FixCount = 7

                        End Select
                        IntLoc_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLoc_FixCount_Align = NSD_HorizontalAlignment.Right
                        SngLoc_HorizontalSpace = 1
                        IntLoc_MaxPrintDataCount = CountHi
                        SngLoc_AddY = 2

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Kin
                        ' Amount column at X 87 with 9 digits. Footer_TotalGoodsKin uses the same
                        ' X and digit count, so the goods total lines up under the detail amounts.
                        StrLoc_Name = "金額"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngLoc_X = 87
                                SngLoc_Y = 10
                                StrLoc_SampleData = "999999999"
                                IntLoc_FixCount = 9

                            Case 1
                                SngLoc_X = 87
                                SngLoc_Y = 10
                                StrLoc_SampleData = "999999999"
                                IntLoc_FixCount = 9

                        End Select
                        IntLoc_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLoc_FixCount_Align = NSD_HorizontalAlignment.Right
                        SngLoc_HorizontalSpace = 1
                        IntLoc_MaxPrintDataCount = CountHi
                        SngLoc_AddY = 2

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiBikou
                        StrLoc_Name = "明細備考"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                SngLoc_X = 96
                                SngLoc_Y = 9
                                ' Two-line remark at X 96, 18 wide. Footer_Tax also sits at X 96.
                                StrLoc_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* - 明細備考(1) -*,* - 明細備考(2) -*", vbNewLine)
                                SngLoc_PrintRowCount = 2
                                IntLoc_Print_Row_Align = NSD_VerticalAlignment.Center
                                SngLoc_WidthCount = 18


                            Case 1
                                SngLoc_X = 96
                                SngLoc_Y = 9
                                StrLoc_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* - 明細備考(1) -*,* - 明細備考(2) -*", vbNewLine)
                                SngLoc_PrintRowCount = 2
                                IntLoc_Print_Row_Align = NSD_VerticalAlignment.Center
                                SngLoc_WidthCount = 18

                        End Select
                        IntLoc_MaxPrintDataCount = CountHi
                        SngLoc_AddY = 2

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.FooterInfo
                        BlnLoc_Info = False
                        IntLoc_ItemStyle = NSD_PrintOutItem_Style.Style_Name

                        StrLoc_Name = "フッター情報"

                    ' Footer and other items have no style-specific settings and keep
                    ' IntLoc_MaxPrintDataCount at 1, so each holds a single value.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_OkuriaskiBikou
                        StrLoc_Name = "送り先・備考"

                        SngLoc_X = 11
                        SngLoc_Y = 25
                        ' Four sample entries match the row count of 4, starting at Y 25 just
                        ' below the detail area.
                        StrLoc_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* --- 送り先・備考(1) --- *,* --- 送り先・備考(2) --- *,* --- 送り先・備考(3) --- *,* --- 送り先・備考(4) --- *", vbNewLine)
                        SngLoc_PrintRowCount = 4
                        IntLoc_Print_Row_Align = NSD_VerticalAlignment.Center
                        SngLoc_WidthCount = 27

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_UnsouHouhou
                        StrLoc_Name = "運送方法"
                        SngLoc_X = 62
                        ' The footer fields come in two rows, Y 25.8 and Y 27.8, and each column
                        ' pairs an upper item with a lower one: 62 with Footer_Field_D, 74 with
                        ' Footer_Kosuu, 80 with Footer_UntinKbn.
                        SngLoc_Y = 25.8
                        StrLoc_SampleData = "* -運送方法-*"
                        SngLoc_WidthCount = 13
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Field_D
                        StrLoc_Name = "d欄"
                        SngLoc_X = 62
                        SngLoc_Y = 27.8
                        StrLoc_SampleData = "* -- d欄 ---*"
                        SngLoc_WidthCount = 13

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Syogakari
                        StrLoc_Name = "諸掛"
                        SngLoc_X = 74
                        SngLoc_Y = 25.8
                        StrLoc_SampleData = "999999"
                        ' Numeric footer items set the fixed-count style themselves because they
                        ' are outside the detail cases that share those trailing assignments.
                        IntLoc_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLoc_FixCount_Align = NSD_HorizontalAlignment.Right
                        IntLoc_FixCount = 6

                        SngLoc_HorizontalSpace = 1
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Kosuu
                        StrLoc_Name = "個数"
                        SngLoc_X = 74
                        SngLoc_Y = 27.8
                        StrLoc_SampleData = "999999"
                        IntLoc_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLoc_FixCount_Align = NSD_HorizontalAlignment.Right
                        IntLoc_FixCount = 6

                        SngLoc_HorizontalSpace = 1
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Untin
                        StrLoc_Name = "運賃"
                        SngLoc_X = 80
                        SngLoc_Y = 25.8
                        StrLoc_SampleData = "9999999"
                        IntLoc_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLoc_FixCount_Align = NSD_HorizontalAlignment.Right
                        IntLoc_FixCount = 7
                        SngLoc_HorizontalSpace = 1
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_UntinKbn
                        StrLoc_Name = "運賃区分"
                        SngLoc_X = 80
                        SngLoc_Y = 27.8
                        ' Text field in the lower row under the freight amount, using a width of 7
                        ' rather than a fixed digit count.
                        StrLoc_SampleData = "*-----*"
                        SngLoc_WidthCount = 7

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalGoodsKin
                        StrLoc_Name = "品代合計"
                        SngLoc_X = 87
                        SngLoc_Y = 25.8
                        StrLoc_SampleData = "999999999"
                        IntLoc_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLoc_FixCount_Align = NSD_HorizontalAlignment.Right
                        IntLoc_FixCount = 9

                        SngLoc_HorizontalSpace = 1
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Tax
                        StrLoc_Name = "消費税等"
                        SngLoc_X = 96
                        SngLoc_Y = 25.8
                        StrLoc_SampleData = "99999999"
                        IntLoc_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLoc_FixCount_Align = NSD_HorizontalAlignment.Right
                        IntLoc_FixCount = 8

                        SngLoc_HorizontalSpace = 1
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalKin
                        StrLoc_Name = "総合計"
                        ' Rightmost footer column, 10 digits wide, the widest fixed count in the
                        ' layout.
                        SngLoc_X = 104
                        SngLoc_Y = 25.8
                        StrLoc_SampleData = "9999999999"
                        IntLoc_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLoc_FixCount_Align = NSD_HorizontalAlignment.Right
                        IntLoc_FixCount = 10

                        SngLoc_HorizontalSpace = 1

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.OtherInfo
                        BlnLoc_Info = False
                        IntLoc_ItemStyle = NSD_PrintOutItem_Style.Style_Name

                        StrLoc_Name = "その他情報"

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                        BlnLoc_Info = False
                        StrLoc_Name = "自社伝票№"
                        SngLoc_X = 5
                        SngLoc_Y = 1
                        ' Built with & vbNewLine rather than NSDJoin. The two lines are
                        ' bottom-aligned in a 2-row block.
                        StrLoc_SampleData = "0000" & vbNewLine & "0001"
                        SngLoc_PrintRowCount = 2
                        IntLoc_Print_Row_Align = NSD_VerticalAlignment.Bottom
                        SngLoc_WidthCount = 5

                    ' Last index in the enumeration range that SetReadDataToPrintData walks, so it
                    ' is the final item that method processes.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
                        BlnLoc_Info = False

                        StrLoc_Name = "請求日"
                        SngLoc_X = 76
                        SngLoc_Y = 2
                        StrLoc_SampleData = "9999/99/99"
                        SngLoc_WidthCount = 10
                        BlnLoc_DayChange = True
                        Obj_DayChangeFormat = "yyyy/MM/dd"
                    Case Else
                        ' The result becomes False but execution continues, so the defaults are
                        ' still written into ClsRef_Item below.
                        Set_Item = False

                End Select

                '取得済みの初期設定に依存する値を取得
                If (ClsRef_Item Is Nothing) = True Then
                    ' ClsRef_Item is ByRef, so a newly created object reaches the caller. An
                    ' existing object is reused and every listed field is overwritten.
                    ClsRef_Item = New NSDPrinterPrintInfo.NSDPPI_ItemInfo
                End If
                With ClsRef_Item
                    .Str_ItemName = StrLoc_Name
                    .Int_ItemStyle = IntLoc_ItemStyle
                    .Bln_Print = BlnLoc_Info
                    .Sng_Print_X = SngLoc_X
                    .Sng_Print_Y = SngLoc_Y
                    .Sng_Print_Hosei_X = SngLoc_HoseiX
                    .Sng_Print_Hosei_Y = SngLoc_HoseiY

                    .Int_HorizontalSettingStyle = IntLoc_HorizontalSettingStyle
                    .Sng_Print_Width_Count = SngLoc_WidthCount
                    .Int_Print_Width_Align = IntLoc_Align
                    .Int_Print_FixCount = IntLoc_FixCount
                    .Int_Print_FixCount_Align = IntLoc_FixCount_Align
                    .Sng_Print_Width_Space = SngLoc_HorizontalSpace
                    .Int_HorizontalMaxCount = IntLoc_MaxCount

                    .Sng_Print_Row_Count = SngLoc_PrintRowCount
                    .Int_Print_Row_Align = IntLoc_Print_Row_Align
                    .Int_VerticalMaxCount = IntLoc_VerticalMaxCount

                    .Sng_Print_AddX = SngLoc_AddX
                    .Sng_Print_AddY = SngLoc_AddY

                    .Str_Add_BeforeString = StrLoc_Add_BeforeString
                    .Str_Add_AfterString = StrLoc_Add_AfterString

                    .Bln_DayChange = BlnLoc_DayChange
                    ' A Nothing object converts to a Nothing string, so items without a date
                    ' format get no format string.
                    .Str_DayChangeFormat = CType(Obj_DayChangeFormat, String)

                    If (ClsLoc_Font Is Nothing) = True Then
                        .Cls_Font = Nothing
                    Else
                        .Cls_Font = CType(ClsLoc_Font.Clone, NSDFontInfo)
                    End If

                    .Int_MaxPrintDataCount = IntLoc_MaxPrintDataCount

                    ' ReDim with upper bound n-1 gives n elements and drops earlier contents. For
                    ' a detail item with CountHi 8 the three arrays get indexes 0 to 7, and for
                    ' single items only index 0.
                    ReDim .Str_PrintData(IntLoc_MaxPrintDataCount - 1)
                    ReDim .Int_StrikethroughLineStyle(IntLoc_MaxPrintDataCount - 1)
                    ReDim .Bln_StrikethroughLine(IntLoc_MaxPrintDataCount - 1)
                    .Str_SampleData = StrLoc_SampleData
                    .Int_SampleDataStyle = IntLoc_SampleDataStyle
                End With
            Catch ex As Exception
                ' Returns False without rethrowing. Fields assigned before the failure stay in
                ' ClsRef_Item.
                Set_Item = False
            End Try
        End Function

        ''' <summary>
        ''' Fills the layout ClsRef_PPI with values from one header record and its detail records.
        ''' Items are visited in index order up to Other_SeikyuDay. For each printable item a fresh
        ''' NSDOneItemPrintInfo is created, its strikethrough settings reset, and the value from
        ''' GetDataValue stored before SetPrintData copies it into the layout entry. Processing
        ''' stops early when GetDataValue sets Bln_Exit. Exceptions are rethrown after the current
        ''' print info is disposed.
        ''' </summary>
        Public Sub SetReadDataToPrintData(
            ByVal ClsVal_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info,
            ByVal ClsVal_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_Sports_Info,
            ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo,
            Optional ByVal BlnVal_SampleDataSet As Boolean = False,
            Optional ByVal BlnVal_Preview As Boolean = False,
            Optional ByVal IntVal_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE =
                NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown
        )
            ' Declared outside the Try so the Finally block can still dispose its print info when
            ' the loop exits early or throws.
            Dim ClsLoc_Value As CYRIBEX_DATA_VALUE_INFO = Nothing
            Try
                ClsLoc_Value = New CYRIBEX_DATA_VALUE_INFO
                ' Gathers all inputs, the style index, the calculation settings and a date helper
                ' into one object, which GetDataValue reads and whose flags it sets.
                With ClsLoc_Value
                    .Cls_HeaderData = ClsVal_HeaderData
                    .Cls_MeisaiData = ClsVal_MeisaiData
                    .Cls_PPI = ClsRef_PPI

                    .Bln_SampleDataSet = BlnVal_SampleDataSet

                    .Bln_Preview = BlnVal_Preview

                    .Int_CustomerNameStyle = IntVal_CustomerNameStyle

                    '伝票種別毎の区分を求める
                    .Int_MyIndex = Me.Cls_UriageDenpyou.GetExclusiveDenpyouStyleNo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports, CType(.Cls_PPI.Int_LayoutNo, NSD_DenpyoDataInfo.NSD_DENPYOU_KIND))

                    ' Calculation settings are looked up by the header's customer link number for
                    ' the sports slip kind, so ClsVal_HeaderData must not be Nothing here.
                    .Cls_CalcInfo = Cls_UriageDenpyou.GetCalcInfo(.Cls_HeaderData.Str_CustomerLinkNo, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports)

                    .OneDate = New NSDDate
                End With

                ' This method does not set the starting index, so the loop begins from the value a
                ' new CYRIBEX_DATA_VALUE_INFO holds. Every pass must either advance Int_ItemIndex
                ' or leave the loop, or the same item would repeat forever.
                While CInt(ClsLoc_Value.Int_ItemIndex) <= CYRIBEX_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay

                    '印刷周りデータの初期化
                    If (ClsLoc_Value.Cls_PPI.EntryItems(CInt(ClsLoc_Value.Int_ItemIndex)).Bln_Print = False) Then

                        'データが存在しないんじゃけん無視じゃ
                        If (Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False) AndAlso
                            (ClsLoc_Value.Int_ItemIndex = CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName) Then
                            ' When BlnPub_SampleProgram is False, Header_TorihikisakiName is
                            ' processed even though its entry has printing off, and its Bln_Print
                            ' is switched on in the layout entry. Every other switched-off item is
                            ' skipped.
                            ClsLoc_Value.Cls_PPI.EntryItems(CInt(ClsLoc_Value.Int_ItemIndex)).Bln_Print = True
                        Else
                            ' The skip path advances the index itself because Continue While
                            ' bypasses the increment at the end of the loop.
                            ClsLoc_Value.Int_ItemIndex += 1
                            Continue While
                        End If
                    End If

                    ' Normally Nothing at this point, because the end of each pass disposes the
                    ' print info. Its slot count comes from the entry's Int_MaxPrintDataCount, so
                    ' detail items get one slot per detail line.
                    If (ClsLoc_Value.Cls_PrintInfo Is Nothing) = True Then
                        ClsLoc_Value.Cls_PrintInfo = New NSDOneItemPrintInfo(
                                ClsLoc_Value.Cls_PPI.EntryItems(CInt(ClsLoc_Value.Int_ItemIndex)).Int_MaxPrintDataCount)    '印字基本情報の作成
                    End If
                    ' Copied on every pass, since each item gets a new print info object.
                    ClsLoc_Value.Cls_PrintInfo.BlnCls_SampleDataSet = ClsLoc_Value.Bln_SampleDataSet

                    ' Clears the strikethrough flag in every slot and sets each slot's line style
                    ' from the group's strikethrough setting, so one item's marks cannot carry
                    ' over to the next.
                    If (ClsLoc_Value.Cls_PrintInfo.IntCls_StrikethroughLineStyle Is Nothing) = False Then
                        For IntLoc_Count As Integer = 0 To ClsLoc_Value.Cls_PrintInfo.IntCls_StrikethroughLineStyle.Length - 1
                            ClsLoc_Value.Cls_PrintInfo.BlnCls_StrikethroughLine(IntLoc_Count) = False
                            ClsLoc_Value.Cls_PrintInfo.IntCls_StrikethroughLineStyle(IntLoc_Count) =
                                Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Int_LineStyle
                        Next
                    End If

                    ' GetDataValue returns the value for the current index and reports through
                    ' Bln_NotDataSet and Bln_Exit whether to store it and whether to stop.
                    Dim StrLoc_DataValue As String = GetDataValue(ClsLoc_Value)
                    ' Only slot 0 is written here. When Bln_NotDataSet is True the slot keeps
                    ' whatever it already holds.
                    If (ClsLoc_Value.Bln_NotDataSet = False) Then
                        'データが設定できた場合のみ
                        ClsLoc_Value.Cls_PrintInfo.StrCls_Data(0) = StrLoc_DataValue
                    End If


#Region "印字情報の設定処理処理"
                    '印字情報構造体に印字データをコピーする
                    If (ClsLoc_Value.Bln_Exit = False) Then
                        ' Copies the print info into the layout entry for the current index, using
                        ' the settings in Cls_Item.
                        Me.Cls_UriageDenpyou.SetPrintData(ClsLoc_Value.Cls_PPI.EntryItems(CInt(ClsLoc_Value.Int_ItemIndex)), ClsLoc_Value.Cls_PrintInfo, Me.Cls_Item)
                    Else
                        ' Leaves without advancing the index or disposing the print info. The
                        ' Finally block disposes it, and the remaining items are not processed.
                        Exit While
                    End If
#End Region
                    ' Advances before disposal, so the next pass builds a new print info sized for
                    ' the next entry.
                    ClsLoc_Value.Int_ItemIndex += 1

                    If (ClsLoc_Value.Cls_PrintInfo Is Nothing) = False Then
                        ClsLoc_Value.Cls_PrintInfo.Dispose()
                        ClsLoc_Value.Cls_PrintInfo = Nothing
                    End If
                End While

            Catch ex As Exception
                ' Rethrows with the original stack. The Finally block still runs and disposes any
                ' print info left from the failed pass.
                Throw
            Finally
                ' Catches the print info left by Exit While or by an exception. After a normal
                ' finish it is already Nothing.
                If ClsLoc_Value IsNot Nothing AndAlso ClsLoc_Value.Cls_PrintInfo IsNot Nothing Then
                    ClsLoc_Value.Cls_PrintInfo.Dispose()
                    ClsLoc_Value.Cls_PrintInfo = Nothing
                End If
                ClsLoc_Value = Nothing
            End Try
        End Sub

    End Class

End Class
