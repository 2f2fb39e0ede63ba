' Builds the print layout for each numbered item of a department-store unified slip and copies it
' into a caller-supplied NSDPPI_ItemInfo. Set_Item is the only member here. It reads the slip
' style number from Cls_Item and the line classification that GetLineNo returns for that style.
' Nested Select Case blocks then pick the coordinates, widths, row counts, alignment and sample
' text for the requested index, and one With block writes all of it onto the item. Indices 0 to 53
' are recognised, and any other index returns False and leaves the item untouched. The values
' reflect IntCls_DenpyouStyleNo at the moment of the call, so the style number must be set before
' items are requested.
Option Strict Off
Option Explicit On

Imports CYRIBEXDllCommon.CYRIBEXClass

Partial Public Class NSDUriageDenpyou
    Implements System.ICloneable

#Region " 百貨店統一伝票"

    ''' <summary>
    ''' 百貨店統一伝票OBJ
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class NSDUriage_Hyakaten01
        Implements IDisposable

#Region " 項目プロパティ・設定 "
        ''' <summary>
        ''' 指定された番号の項目情報を設定します
        ''' </summary>
        ''' <param name="IntVal_Index">項目番号</param>
        ''' <param name="ClsRef_Item">設定先の項目情報</param>
        ''' <returns>項目が存在すればTrue</returns>
        ''' <remarks></remarks>
        Public Function Set_Item(ByVal IntVal_Index As Integer, ByRef ClsRef_Item As CYRIBEXPrinterPrintInfo.NSDPPI_ItemInfo) As Boolean
            ' Starts True so that every recognised index reports success; only the Case Else
            ' branch below clears it. An exception inside the Try is swallowed, and the function
            ' still returns whatever this variable holds at that moment.
            Dim blnResult As Boolean = True
            ' Every local below is a default that the Select Case overrides only where an item
            ' needs something different. Whatever a branch does not touch is written to the item
            ' unchanged. To change a field for one item, assign it inside that case rather than
            ' relying on the default.
            Try
                ' False marks entries that are not printed as data. The group headings 0, 25, 41
                ' and 51 set it, and so do items 1, 17, 26, 52 and 53.
                Dim blnPrint As Boolean = True
                ' Every recognised index assigns a name here, and it is stored on the item as
                ' Str_ItemName.
                Dim strItemName As String = Nothing
                ' Style_Data is the default kind. Group headings switch to Style_Name, and items
                ' that do not apply to the current slip style switch to Style_NotVisible, often
                ' without any coordinates being set.
                Dim intItemStyle As CYRIBEX_PrintOutItem_Style = CYRIBEX_PrintOutItem_Style.Style_Data
                ' Coordinates stay 0 unless a branch matches. An item whose Select Case has no
                ' branch for the current style or line classification is placed at X 0 plus the
                ' 5.0 margin added at the end, and at Y 0.
                Dim sngX As Single = 0
                Dim sngY As Single = 0
                ' Style_Width means the item's width is given by sngWidthCount. The quantity,
                ' price and total columns switch to Style_FixInputCount and give their width
                ' through intFixCount instead.
                Dim intHorizontalStyle As CYRIBEX_Print_Horizontal_Setting_Style = CYRIBEX_Print_Horizontal_Setting_Style.Style_Width
                ' Width in characters for Style_Width items. The FixInputCount columns never
                ' assign it, so they pass 0.
                Dim sngWidthCount As Single = 0
                Dim intWidthAlign As CYRIBEX_HorizontalAlignment = CYRIBEX_HorizontalAlignment.Left
                ' Used only with Style_FixInputCount. Each branch keeps it equal to the digit
                ' count of its sample, e.g. sample "123456" with intFixCount 6, so the two must be
                ' changed together.
                Dim intFixCount As Integer = 0
                Dim intFixCountAlign As CYRIBEX_HorizontalAlignment = CYRIBEX_HorizontalAlignment.Left
                ' intHorizontalMaxCount, intVerticalMaxCount, sngHoseiX, sngHoseiY, sngAddX,
                ' strBeforeString, strAfterString and clsFont are not assigned by any case, so
                ' every item receives these defaults.
                Dim intHorizontalMaxCount As Integer = 0
                ' Most amount columns set this to 1.0, and most style 8 branches set it to 1.5.
                ' Items that never set it pass 0.
                Dim sngWidthSpace As Single = 0
                ' Number of printed rows. Branches that use two or more rows also give a sample
                ' with the same number of comma-separated parts, e.g. 2.0 with "*--1--*,*--2--*".
                Dim sngRowCount As Single = 1
                ' Only matters when sngRowCount is above 1. Multi-row items choose Center, or
                ' Bottom for the 取引先名, 引合 and 自社伝票№ items.
                Dim intRowAlign As CYRIBEX_VerticalAlignment = CYRIBEX_VerticalAlignment.Top
                Dim intVerticalMaxCount As Integer = 0
                Dim sngHoseiX As Single = 0
                Dim sngHoseiY As Single = 0
                Dim clsFont As CYRIBEX_FontInfo.NSDFontInfo = Nothing
                ' 1 for header, footer and other single-value items. Item 25 and the detail
                ' columns 26 to 40 replace it with intLineCount, which sizes the per-line arrays
                ' at the end.
                Dim intMaxPrintDataCount As Integer = 1
                ' Multi-row samples are built by passing a comma-separated list and vbCrLf to
                ' NSDJoin. Item 52 is the exception and concatenates its parts with vbCrLf
                ' directly.
                Dim strSampleData As String = Nothing
                Dim intSampleDataStyle As CYRIBEX_PrintOutItem_SampleDataStyle = CYRIBEX_PrintOutItem_SampleDataStyle.Style_Normal
                ' sngAddX stays 0 everywhere. sngAddY becomes 2.0 for every detail column from 26
                ' to 40 and stays 0 for all other items, so a new detail column should use the
                ' same value.
                Dim sngAddX As Single = 0
                Dim sngAddY As Single = 0
                Dim strBeforeString As String = Nothing
                Dim strAfterString As String = Nothing
                ' True only for items 19, 22 and 53, each with the format "yyMMdd". The month and
                ' day items 20, 21, 23 and 24 keep False.
                Dim blnDayChange As Boolean = False
                ' Declared as Object and converted with CStr when written out. It stays Nothing
                ' for every item without date conversion.
                Dim objDayChangeFormat As Object = Nothing
                ' Computed once before the Select Case, even for unknown indices. If this line
                ' throws, the Catch returns True with ClsRef_Item untouched. The value becomes the
                ' number of data slots for the detail columns.
                Dim intLineCount As Integer = CInt(GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo)))

                ' Valid indices are 0 to 53. The Style_Name entries 0, 25, 41 and 51 split them
                ' into four runs: 1–24, 26–40, 42–50 and 52–53. An index past 53 returns False,
                ' which gives a stopping point when items are read in order.
                Select Case IntVal_Index
                    ' A heading entry with no position, sample or width. It carries only its name
                    ' and the Style_Name kind.
                    Case 0
                        blnPrint = False
                        intItemStyle = CYRIBEX_PrintOutItem_Style.Style_Name
                        strItemName = "ヘッダー情報"
                    Case 1
                        strItemName = "得意先№"
                        blnPrint = False
                        strSampleData = "99999"
                        ' Most positioned items follow this pattern: GetLineNo's result chooses
                        ' between Line_5 and Line_6, and inside Line_6, styles 7 and 8 get their
                        ' own coordinates while every other style falls to Case Else. Inside
                        ' Line_5 no style is distinguished. A result that matches neither value
                        ' leaves X and Y at 0.
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 6.0F
                                sngY = 4.3F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                ' Example: on a style 8 slip classified Line_6, this gives X 5.0
                                ' and Y 2.0, which is written out as Sng_Print_X 10.0 after the
                                ' 5.0 margin.
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 6.0F
                                        sngY = 3.3F
                                    Case 8
                                        sngX = 5.0F
                                        sngY = 2.0F
                                    Case Else
                                        sngX = 7.0F
                                        sngY = 2.2F
                                End Select
                        End Select
                        ' Set after the Select, so the width is 10.0 for every style.
                        sngWidthCount = 10.0F
                    ' The two-row sample and width 4.0 set here are defaults for all styles. Only
                    ' the style 8 branch replaces the sample, narrows the width to 3.0 and adds
                    ' 1.5 width spacing.
                    Case 2
                        strItemName = "百貨店コード"
                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("* 1*,* 2*", vbCrLf)
                        sngRowCount = 2.0F
                        intRowAlign = CYRIBEX_VerticalAlignment.Center
                        sngWidthCount = 4.0F
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 5.0F
                                sngY = 6.35F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 5.0F
                                        sngY = 5.35F
                                    Case 8
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*1*,*2*", vbCrLf)
                                        sngX = 5.2F
                                        sngY = 4.2F
                                        sngWidthCount = 3.0F
                                        sngWidthSpace = 1.5F
                                    Case Else
                                        sngX = 6.2F
                                        sngY = 4.4F
                                End Select
                        End Select
                    ' Unlike item 2, the sample and width differ by branch: 7.0 for Line_5 and
                    ' style 7, 2.2 with 1.5 spacing for style 8, and 3.0 otherwise. The row count
                    ' and Center alignment after the Select apply to all styles.
                    Case 3
                        strItemName = "店別"
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 9.5F
                                sngY = 6.35F
                                strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*--1--*,*--2--*", vbCrLf)
                                sngWidthCount = 7.0F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 9.5F
                                        sngY = 5.35F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*--1--*,*--2--*", vbCrLf)
                                        sngWidthCount = 7.0F
                                    Case 8
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*1,*2", vbCrLf)
                                        sngX = 11.0F
                                        sngY = 4.2F
                                        sngWidthCount = 2.2F
                                        sngWidthSpace = 1.5F
                                    Case Else
                                        sngX = 12.2F
                                        sngY = 4.4F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*1*,*2*", vbCrLf)
                                        sngWidthCount = 3.0F
                                End Select
                        End Select
                        ' Applied after the Select, so every style prints this item on two
                        ' centered rows.
                        sngRowCount = 2.0F
                        intRowAlign = CYRIBEX_VerticalAlignment.Center
                    ' Line_5 and style 7 share X 17.0 and width 18.0 and differ only in Y (6.35 vs
                    ' 5.35). Style 8 and the other Line_6 styles share X 16.0 and width 19.0 and
                    ' differ only in Y (4.2 vs 4.4).
                    Case 4
                        strItemName = "百貨店名"
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 17.0F
                                sngY = 6.35F
                                strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*- 百貨店名(1) -*,*- 百貨店名(2) -*", vbCrLf)
                                sngWidthCount = 18.0F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 17.0F
                                        sngY = 5.35F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*- 百貨店名(1) -*,*- 百貨店名(2) -*", vbCrLf)
                                        sngWidthCount = 18.0F
                                    Case 8
                                        sngX = 16.0F
                                        sngY = 4.2F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*- 百貨店名(1) --*,*- 百貨店名(2) --*", vbCrLf)
                                        sngWidthCount = 19.0F
                                    Case Else
                                        sngX = 16.0F
                                        sngY = 4.4F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*- 百貨店名(1) --*,*- 百貨店名(2) --*", vbCrLf)
                                        sngWidthCount = 19.0F
                                End Select
                        End Select
                        sngRowCount = 2.0F
                        intRowAlign = CYRIBEX_VerticalAlignment.Center
                    ' Style 8 is the only branch here with 1.5 width spacing, and it shortens the
                    ' width to 7.0 against 13.0 or 10.0 elsewhere.
                    Case 5
                        strItemName = "品別番号"
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 35.0F
                                sngY = 6.35F
                                strSampleData = Cls_Item.Cls_NSDString.NSDJoin("* -- (1) -- *,* -- (2) -- *", vbCrLf)
                                sngWidthCount = 13.0F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 35.0F
                                        sngY = 5.35F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("* -- (1) -- *,* -- (2) -- *", vbCrLf)
                                        sngWidthCount = 13.0F
                                    Case 8
                                        sngX = 33.45F
                                        sngY = 4.2F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("* -1- *,* -2- *", vbCrLf)
                                        sngWidthCount = 7.0F
                                        sngWidthSpace = 1.5F
                                    Case Else
                                        sngX = 36.0F
                                        sngY = 4.4F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("* -(1) - *,* -(2) - *", vbCrLf)
                                        sngWidthCount = 10.0F
                                End Select
                        End Select
                        ' As for items 3 and 4, the two centered rows are set after the Select and
                        ' apply to every branch.
                        sngRowCount = 2.0F
                        intRowAlign = CYRIBEX_VerticalAlignment.Center
                    ' Visibility is decided in two places: style 7 hides the item inside the
                    ' Line_6 branch, and the Select after it hides style 5 whichever branch it
                    ' took. Width 7.0 is still assigned to hidden items.
                    Case 6
                        strItemName = "税種"
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 54.0F
                                sngY = 6.35F
                                strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*--1--*,*--2--*", vbCrLf)
                                sngRowCount = 2.0F
                                intRowAlign = CYRIBEX_VerticalAlignment.Center
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        ' No coordinates are set for this hidden case, but the row
                                        ' count and alignment below still apply.
                                        intItemStyle = CYRIBEX_PrintOutItem_Style.Style_NotVisible
                                    Case 8
                                        sngX = 55.0F
                                        sngY = 4.2F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*--1--*,*--2--*", vbCrLf)
                                    Case Else
                                        sngX = 57.0F
                                        sngY = 4.4F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*--1--*,*--2--*", vbCrLf)
                                End Select
                                ' Runs for every Line_6 style, including the hidden style 7.
                                ' Line_5 sets its rows inside its own branch.
                                sngRowCount = 2.0F
                                intRowAlign = CYRIBEX_VerticalAlignment.Center
                        End Select
                        sngWidthCount = 7.0F
                        ' This check runs after the line-classification branch, so style 5 ends up
                        ' Style_NotVisible even when a branch above already gave it coordinates
                        ' and a sample.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 5
                                intItemStyle = CYRIBEX_PrintOutItem_Style.Style_NotVisible
                        End Select
                    ' Items 7 and 8 switch on the style number directly, without GetLineNo. Only
                    ' style 7 gives them a position, and every other style hides them.
                    Case 7
                        strItemName = "種別(左)"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 7
                                sngX = 58.0F
                                sngY = 5.35F
                                sngRowCount = 2.0F
                                strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*-1-*,*-2-*", vbCrLf)
                                sngWidthCount = 5.0F
                            Case Else
                                intItemStyle = CYRIBEX_PrintOutItem_Style.Style_NotVisible
                        End Select
                    Case 8
                        strItemName = "種別(右)"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 7
                                sngX = 64.0F
                                sngY = 5.35F
                                sngRowCount = 2.0F
                                ' Two two-digit values, matching sngRowCount 2.0 and width 2.0.
                                strSampleData = Cls_Item.Cls_NSDString.NSDJoin("01,02", vbCrLf)
                                sngWidthCount = 2.0F
                            Case Else
                                intItemStyle = CYRIBEX_PrintOutItem_Style.Style_NotVisible
                        End Select
                    ' The sample, two rows, Center alignment and width 8.0 are set before the
                    ' branch and apply to all styles. Only style 8 overrides the sample and width
                    ' and adds 1.5 spacing.
                    Case 9
                        strItemName = "取引先コード"
                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*--(1)-*,*--(2)-*", vbCrLf)
                        sngRowCount = 2.0F
                        intRowAlign = CYRIBEX_VerticalAlignment.Center
                        sngWidthCount = 8.0F
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 68.0F
                                sngY = 6.35F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 68.0F
                                        sngY = 5.35F
                                    Case 8
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*- 1-*,*- 2-*", vbCrLf)
                                        sngX = 63.2F
                                        sngY = 4.2F
                                        sngWidthCount = 6.0F
                                        sngWidthSpace = 1.5F
                                    Case Else
                                        sngX = 66.0F
                                        sngY = 4.4F
                                End Select
                        End Select
                    ' Three rows for Line_5 and style 7, and two rows with a wider 26.0 width for
                    ' the other Line_6 styles. All branches align to Bottom. The Y values here
                    ' (1.0 to 4.4) sit above most other header items.
                    Case 10
                        strItemName = "取引先名"
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 64.0F
                                sngY = 1.8F
                                strSampleData = Cls_Item.Cls_NSDString.NSDJoin("* --- 取引先名(1) --- *,* --- 取引先名(2) --- *,* --- 取引先名(3) --- *", vbCrLf)
                                sngRowCount = 3.0F
                                intRowAlign = CYRIBEX_VerticalAlignment.Bottom
                                sngWidthCount = 23.0F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 64.0F
                                        sngY = 1.0F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("* --- 取引先名(1) --- *,* --- 取引先名(2) --- *,* --- 取引先名(3) --- *", vbCrLf)
                                        sngRowCount = 3.0F
                                        intRowAlign = CYRIBEX_VerticalAlignment.Bottom
                                        sngWidthCount = 23.0F
                                    Case 8
                                        sngX = 75.0F
                                        sngY = 4.2F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("* ---- 取引先名(1) ----- *,* ---- 取引先名(2) ----- *", vbCrLf)
                                        sngRowCount = 2.0F
                                        intRowAlign = CYRIBEX_VerticalAlignment.Bottom
                                        sngWidthCount = 26.0F
                                    Case Else
                                        sngX = 75.0F
                                        sngY = 4.4F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("* ---- 取引先名(1) ----- *,* ---- 取引先名(2) ----- *", vbCrLf)
                                        sngRowCount = 2.0F
                                        intRowAlign = CYRIBEX_VerticalAlignment.Bottom
                                        sngWidthCount = 26.0F
                                End Select
                        End Select
                    ' The sample length tracks the width: eleven digits with width 11.0 for Line_5
                    ' and style 7, and eight digits with width 8.0 for style 8 and the other
                    ' Line_6 styles.
                    Case 11
                        strItemName = "伝票番号"
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 76.2F
                                sngY = 7.0F
                                strSampleData = "99999999999"
                                sngWidthCount = 11.0F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 76.2F
                                        sngY = 6.0F
                                        strSampleData = "99999999999"
                                        sngWidthCount = 11.0F
                                    Case 8
                                        sngX = 91.0F
                                        sngY = 1.5F
                                        strSampleData = "99999999"
                                        sngWidthCount = 8.0F
                                    Case Else
                                        sngX = 92.0F
                                        sngY = 1.7F
                                        strSampleData = "99999999"
                                        sngWidthCount = 8.0F
                                End Select
                        End Select
                    ' Items 12 to 16, 19 to 24 and 53 switch on the style number directly, in the
                    ' groups {0,1}, {3,4,5}, {2,6}, 7 and 8. The values set before the Select are
                    ' defaults for X, sample and width. Y has no default, so a style number
                    ' outside 0 to 8 leaves it at 0.
                    Case 12
                        strItemName = "納品場所"
                        sngX = 9.0F
                        strSampleData = "* -  納品場所 - *"
                        sngWidthCount = 17.0F
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                sngY = 22.9F
                            Case 3, 4, 5
                                sngY = 22.4F
                            ' Styles 2 and 6 print this item on two rows, so they also replace the
                            ' single-line sample with a two-part joined one and widen it to 20.0.
                            Case 2, 6
                                sngX = 11.0F
                                sngY = 20.8F
                                strSampleData = Cls_Item.Cls_NSDString.NSDJoin("* -  納品場所(1) - *,* -  納品場所(2) - *", vbCrLf)
                                sngWidthCount = 20.0F
                                sngRowCount = 2.0F
                                intRowAlign = CYRIBEX_VerticalAlignment.Center
                            Case 7
                                sngX = 9.0F
                                sngY = 23.8F
                                strSampleData = "* -  納品場所 -- *"
                                sngWidthCount = 18.0F
                            Case 8
                                sngX = 8.5F
                                sngY = 21.4F
                                strSampleData = "* --- 納品場所 --- *"
                                sngWidthCount = 20.0F
                        End Select
                    ' Laid out like item 12, with each Y one step lower for the same style group,
                    ' e.g. styles 0 and 1 use 22.9 there and 23.9 here.
                    Case 13
                        strItemName = "店出場所"
                        sngX = 9.0F
                        strSampleData = "* -  店出場所 - *"
                        sngWidthCount = 17.0F
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                sngY = 23.9F
                            Case 3, 4, 5
                                sngY = 23.4F
                            Case 2, 6
                                sngX = 11.0F
                                sngY = 22.8F
                                strSampleData = Cls_Item.Cls_NSDString.NSDJoin("* -  店出場所(1) - *,* -  店出場所(2) - *", vbCrLf)
                                sngWidthCount = 20.0F
                                sngRowCount = 2.0F
                                intRowAlign = CYRIBEX_VerticalAlignment.Center
                            Case 7
                                sngX = 9.0F
                                sngY = 24.9F
                                strSampleData = "* -  店出場所 -- *"
                                sngWidthCount = 18.0F
                            Case 8
                                sngX = 8.5F
                                sngY = 23.2F
                                strSampleData = "* --- 店出場所 --- *"
                                sngWidthCount = 20.0F
                        End Select
                    ' Items 14, 15 and 16 stack in one column at X 43.0. For styles 0 and 1, Y
                    ' rises by 1.0 per item (24.9, 25.9, 26.9). Style 8 moves the column to X 41.0
                    ' and widens it to 8.0.
                    Case 14
                        strItemName = "売場名"
                        sngX = 43.0F
                        strSampleData = "売場名*"
                        sngWidthCount = 7.0F
                        ' Styles 2 and 6 nudge the column to X 43.2. Style 7 keeps X 43.0 but
                        ' moves lower, to Y 25.6.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                sngY = 24.9F
                            Case 3, 4, 5
                                sngY = 24.4F
                            Case 2, 6
                                sngX = 43.2F
                                sngY = 25.0F
                            Case 7
                                sngX = 43.0F
                                sngY = 25.6F
                            Case 8
                                strSampleData = "*売場名*"
                                sngWidthCount = 8.0F
                                sngX = 41.0F
                                sngY = 25.0F
                        End Select
                    Case 15
                        strItemName = "内線電話"
                        sngX = 43.0F
                        strSampleData = "内線電話"
                        sngWidthCount = 7.0F
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                sngY = 25.9F
                            Case 3, 4, 5
                                sngY = 25.4F
                            Case 2, 6
                                sngX = 43.2F
                                sngY = 26.0F
                            Case 7
                                sngX = 43.0F
                                sngY = 26.7F
                            Case 8
                                strSampleData = "内線電話"
                                sngWidthCount = 8.0F
                                sngX = 41.0F
                                sngY = 26.1F
                        End Select
                    Case 16
                        strItemName = "担当者"
                        sngX = 43.0F
                        strSampleData = "担当者*"
                        sngWidthCount = 7.0F
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                sngY = 26.9F
                            Case 3, 4, 5
                                sngY = 26.4F
                            Case 2, 6
                                sngX = 43.2F
                                sngY = 27.2F
                            Case 7
                                sngX = 43.0F
                                sngY = 27.8F
                            Case 8
                                strSampleData = "*担当者*"
                                sngWidthCount = 8.0F
                                sngX = 41.0F
                                sngY = 27.2F
                        End Select
                    ' A non-printed label whose sample names the slip variant for each style
                    ' number from 0 to 8. A style outside that range leaves the sample Nothing.
                    ' Width 50.0 after the Select applies to all styles.
                    Case 17
                        strItemName = "伝票種類"
                        blnPrint = False
                        sngX = 5.0F
                        sngY = 28.5F
                        ' Styles 2 and 6 shift the label to X 20.0, and style 7 moves it down to Y
                        ' 29.0. The others keep X 5.0, Y 28.5.
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                strSampleData = "百貨店統一伝票仕入伝票買取5行 (H-01)"
                            Case 1
                                strSampleData = "百貨店統一伝票仕入伝票委託5行 (H -02)"
                            Case 2
                                sngX = 20.0F
                                strSampleData = "百貨店統一伝票仕入伝票委託6行 (H -04)"
                            Case 3
                                strSampleData = "百貨店統一伝票仕入伝票買取5行外税文字なし (H -05)"
                            Case 4
                                strSampleData = "百貨店統一伝票仕入伝票委託5行外税文字なし (H -06)"
                            Case 5
                                strSampleData = "百貨店統一伝票仕入伝票買取5行外税文字あり (H -07)"
                            Case 6
                                sngX = 20.0F
                                strSampleData = "百貨店統一伝票仕入伝票買取6行"
                            Case 7
                                sngX = 5.0F
                                sngY = 29.0F
                                strSampleData = "百貨店統一伝票仕入伝票6行"
                            Case 8
                                strSampleData = "百貨店統一伝票仕入伝票手書用買取"
                        End Select
                        sngWidthCount = 50.0F
                    ' Line_5 and style 7 share X 12.0 and width 10.0, with Y 9.3 vs 8.0. Every
                    ' other Line_6 style, style 8 included, uses the wider 13.0 layout at X 8.2.
                    Case 18
                        strItemName = "明細A欄"
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 12.0F
                                sngY = 9.3F
                                strSampleData = "*----A---*"
                                sngWidthCount = 10.0F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 12.0F
                                        sngY = 8.0F
                                        strSampleData = "*----A---*"
                                        sngWidthCount = 10.0F
                                    Case Else
                                        sngX = 8.2F
                                        sngY = 7.2F
                                        strSampleData = "*-----A-----*"
                                        sngWidthCount = 13.0F
                                End Select
                        End Select
                    ' The year, month and day of this date are three items placed side by side (X
                    ' near 9, 14 and 18), and all three share the same Y for a given style group.
                    ' Only this year item enables date conversion, and it is one character wider
                    ' (3.0) than month and day (2.0).
                    Case 19
                        strItemName = "日付(年)"
                        sngX = 9.0F
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            ' Styles 0 and 1 shift the year to X 10.0 instead of the 9.0 default
                            ' that styles 3, 4 and 5 keep.
                            Case 0, 1
                                sngY = 24.9F
                                sngX = 10.0F
                            Case 3, 4, 5
                                sngY = 24.4F
                            Case 2, 6
                                sngX = 9.7F
                                sngY = 25.2F
                            Case 7
                                sngX = 9.0F
                                sngY = 25.9F
                            Case 8
                                sngX = 9.0F
                                sngY = 25.0F
                        End Select
                        strSampleData = "99"
                        sngWidthCount = 3.0F
                        blnDayChange = True
                        objDayChangeFormat = "yyMMdd"
                    ' No date conversion flag is set here. The item only reserves a two-character
                    ' slot next to the year.
                    Case 20
                        strItemName = "日付(月)"
                        sngX = 14.0F
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                sngY = 24.9F
                            Case 3, 4, 5
                                sngY = 24.4F
                            Case 2, 6
                                sngX = 14.7F
                                sngY = 25.2F
                            Case 7
                                sngX = 14.0F
                                sngY = 25.9F
                            Case 8
                                sngX = 14.0F
                                sngY = 25.0F
                        End Select
                        strSampleData = "99"
                        sngWidthCount = 2.0F
                    Case 21
                        strItemName = "日付(日)"
                        sngX = 18.0F
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                sngY = 24.9F
                            Case 3, 4, 5
                                sngY = 24.4F
                            Case 2, 6
                                sngX = 18.7F
                                sngY = 25.2F
                            Case 7
                                sngX = 18.0F
                                sngY = 25.9F
                            Case 8
                                sngX = 18.0F
                                sngY = 25.0F
                        End Select
                        strSampleData = "99"
                        sngWidthCount = 2.0F
                    ' Same structure as items 19 to 21, one row lower: styles 0 and 1 use Y 24.9
                    ' for that date and 25.9 here, and styles 2 and 6 drop further, from 25.2 to
                    ' 27.0.
                    Case 22
                        strItemName = "納期(年)"
                        sngX = 9.0F
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                sngY = 25.9F
                                sngX = 10.0F
                            Case 3, 4, 5
                                sngY = 25.4F
                            Case 2, 6
                                sngX = 9.7F
                                sngY = 27.0F
                            Case 7
                                sngX = 9.0F
                                sngY = 26.9F
                            Case 8
                                sngX = 9.0F
                                sngY = 26.8F
                        End Select
                        strSampleData = "99"
                        sngWidthCount = 3.0F
                        ' As with item 19, only the year part of this date triple sets the
                        ' conversion flag and format.
                        blnDayChange = True
                        objDayChangeFormat = "yyMMdd"
                    Case 23
                        strItemName = "納期(月)"
                        sngX = 14.0F
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                sngY = 25.9F
                            Case 3, 4, 5
                                sngY = 25.4F
                            Case 2, 6
                                sngX = 14.7F
                                sngY = 27.0F
                            Case 7
                                sngX = 14.0F
                                sngY = 26.9F
                            Case 8
                                sngX = 14.0F
                                sngY = 26.8F
                        End Select
                        strSampleData = "99"
                        sngWidthCount = 2.0F
                    Case 24
                        strItemName = "納期(日)"
                        sngX = 18.0F
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                sngY = 25.9F
                            Case 3, 4, 5
                                sngY = 25.4F
                            Case 2, 6
                                sngX = 18.7F
                                sngY = 27.0F
                            Case 7
                                sngX = 18.0F
                                sngY = 26.9F
                            Case 8
                                sngX = 18.0F
                                sngY = 26.8F
                        End Select
                        strSampleData = "99"
                        sngWidthCount = 2.0F
                    ' Heading for the detail section. It also sets intMaxPrintDataCount to
                    ' intLineCount, so its per-line arrays are sized like those of the detail
                    ' columns that follow.
                    Case 25
                        blnPrint = False
                        intItemStyle = CYRIBEX_PrintOutItem_Style.Style_Name
                        strItemName = "明細情報"
                        intMaxPrintDataCount = intLineCount
                    ' First detail column. Every item from 26 to 40 sets intMaxPrintDataCount to
                    ' intLineCount and sngAddY to 2.0, so a slip with a larger line count gets
                    ' more data slots per column.
                    Case 26
                        strItemName = "商品№"
                        blnPrint = False
                        strSampleData = "*商品№*"
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 10.0F
                                sngY = 10.4F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 10.0F
                                        sngY = 9.4F
                                    Case 8
                                        sngX = 5.3F
                                        sngY = 8.4F
                                        ' Style 8 shifts the column left to X 5.3 and adds 1.5
                                        ' width spacing. The other Line_6 styles use X 7.0.
                                        sngWidthSpace = 1.5F
                                    Case Else
                                        sngX = 7.0F
                                        sngY = 8.4F
                                End Select
                        End Select
                        sngWidthCount = 8.0F
                        intMaxPrintDataCount = intLineCount
                        sngAddY = 2.0F
                    ' Shares its start position with item 26 in every branch (e.g. X 10.0, Y 10.4
                    ' for Line_5). It prints two centered rows, where item 26 prints one.
                    Case 27
                        strItemName = "A欄の内容"
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 10.0F
                                sngY = 10.4F
                                strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*----(A1)---*,*----(A2)---*", vbCrLf)
                                sngWidthCount = 13.0F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 10.0F
                                        sngY = 9.4F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*----(A1)---*,*----(A2)---*", vbCrLf)
                                        sngWidthCount = 13.0F
                                    Case 8
                                        sngX = 5.3F
                                        sngY = 8.4F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*--(A1)--*,*--(A2)--*", vbCrLf)
                                        sngWidthCount = 10.0F
                                        sngWidthSpace = 1.5F
                                    Case Else
                                        sngX = 7.0F
                                        sngY = 8.4F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*-----(A1)----*,*-----(A2)----*", vbCrLf)
                                        sngWidthCount = 15.0F
                                End Select
                        End Select
                        sngRowCount = 2.0F
                        intRowAlign = CYRIBEX_VerticalAlignment.Center
                        intMaxPrintDataCount = intLineCount
                        sngAddY = 2.0F
                    ' Two centered rows per line. Style 8 widens the column to 14.0 and the
                    ' remaining Line_6 styles to 12.0, against 11.0 for Line_5 and style 7.
                    Case 28
                        strItemName = "品名"
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 24.0F
                                sngY = 10.4F
                                strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---(1)---*,*---(2)---*", vbCrLf)
                                sngWidthCount = 11.0F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 24.0F
                                        sngY = 9.4F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---(1)---*,*---(2)---*", vbCrLf)
                                        sngWidthCount = 11.0F
                                    Case 8
                                        sngX = 21.0F
                                        sngY = 8.4F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*----(1)----*,*----(2)----*", vbCrLf)
                                        sngWidthCount = 14.0F
                                    Case Else
                                        sngX = 23.0F
                                        sngY = 8.4F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---(1)----*,*---(2)----*", vbCrLf)
                                        sngWidthCount = 12.0F
                                End Select
                        End Select
                        sngRowCount = 2.0F
                        intRowAlign = CYRIBEX_VerticalAlignment.Center
                        intMaxPrintDataCount = intLineCount
                        sngAddY = 2.0F
                    ' Unlike the other amount columns, intFixCount is fixed at 5 before the
                    ' branch. The two-row sample holds five digits in each part, so only the
                    ' position depends on the style.
                    Case 29
                        strItemName = "発注数量"
                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("99999,99999", vbCrLf)
                        intHorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        intFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        intFixCount = 5
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 3.5F
                                sngY = 10.4F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 3.5F
                                        sngY = 9.4F
                                    Case 8
                                        sngX = 0.2F
                                        sngY = 8.4F
                                    Case Else
                                        sngX = 1.2F
                                        sngY = 8.4F
                                End Select
                        End Select
                        sngRowCount = 2.0F
                        intRowAlign = CYRIBEX_VerticalAlignment.Center
                        intMaxPrintDataCount = intLineCount
                        sngAddY = 2.0F
                    ' Items 30 and 31 share an X in each branch and differ in Y by 1.0 (e.g. 10.4
                    ' and 11.4 for Line_5), so the corrected quantity prints directly above the
                    ' quantity. Their digit counts are 6, 6, 5 and 7 across the branches.
                    Case 30
                        strItemName = "訂正納品数量"
                        intHorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        intFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        ' Default spacing for this column. Style 8 overrides it to 1.5 inside its
                        ' branch.
                        sngWidthSpace = 1.0F
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 35.0F
                                sngY = 10.4F
                                strSampleData = "123456"
                                intFixCount = 6
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 35.0F
                                        sngY = 9.4F
                                        strSampleData = "123456"
                                        intFixCount = 6
                                    Case 8
                                        sngX = 33.4F
                                        sngY = 8.4F
                                        strSampleData = "12345"
                                        intFixCount = 5
                                        sngWidthSpace = 1.5F
                                    Case Else
                                        sngX = 34.9F
                                        sngY = 8.4F
                                        strSampleData = "1234567"
                                        intFixCount = 7
                                End Select
                        End Select
                        intMaxPrintDataCount = intLineCount
                        sngAddY = 2.0F
                    Case 31
                        strItemName = "納品数量"
                        intHorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        intFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        sngWidthSpace = 1.0F
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 35.0F
                                sngY = 11.4F
                                strSampleData = "999999"
                                intFixCount = 6
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 35.0F
                                        sngY = 10.4F
                                        strSampleData = "999999"
                                        intFixCount = 6
                                    Case 8
                                        sngX = 33.4F
                                        sngY = 9.4F
                                        strSampleData = "99999"
                                        intFixCount = 5
                                        sngWidthSpace = 1.5F
                                    Case Else
                                        sngX = 34.9F
                                        sngY = 9.4F
                                        strSampleData = "9999999"
                                        intFixCount = 7
                                End Select
                        End Select
                        intMaxPrintDataCount = intLineCount
                        sngAddY = 2.0F
                    ' A one-character column with width 1.0 and a fixed one-character sample. Only
                    ' X and Y change by branch.
                    Case 32
                        strItemName = "単位"
                        strSampleData = "ｺ"
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 42.3F
                                sngY = 10.4F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 42.3F
                                        sngY = 9.4F
                                    Case 8
                                        sngX = 40.8F
                                        sngY = 9.4F
                                    Case Else
                                        sngX = 42.3F
                                        sngY = 9.4F
                                End Select
                        End Select
                        sngWidthCount = 1.0F
                        intMaxPrintDataCount = intLineCount
                        sngAddY = 2.0F
                    ' Eight digits for Line_5 and style 7, seven digits with 1.5 spacing for style
                    ' 8, and nine for the other Line_6 styles. In each branch, intFixCount follows
                    ' the sample length.
                    Case 33
                        strItemName = "原価単価"
                        intHorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        intFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        sngWidthSpace = 1.0F
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 42.0F
                                sngY = 11.4F
                                strSampleData = "99999999"
                                intFixCount = 8
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 42.0F
                                        sngY = 10.4F
                                        strSampleData = "99999999"
                                        intFixCount = 8
                                    Case 8
                                        sngX = 42.3F
                                        sngY = 9.4F
                                        strSampleData = "9999999"
                                        intFixCount = 7
                                        sngWidthSpace = 1.5F
                                    Case Else
                                        sngX = 43.9F
                                        sngY = 9.4F
                                        strSampleData = "999999999"
                                        intFixCount = 9
                                End Select
                        End Select
                        intMaxPrintDataCount = intLineCount
                        sngAddY = 2.0F
                    ' Items 34 and 35 share X in each branch and differ in Y by 1.0, with the
                    ' corrected amount printing above the amount. The widest variant, ten digits,
                    ' is used by the Line_6 styles other than 7 and 8.
                    Case 34
                        strItemName = "訂正原価金額"
                        intHorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        intFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        sngWidthSpace = 1.0F
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 51.0F
                                sngY = 10.4F
                                strSampleData = "99999999"
                                intFixCount = 8
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 51.0F
                                        sngY = 9.4F
                                        strSampleData = "99999999"
                                        intFixCount = 8
                                    Case 8
                                        sngX = 52.6F
                                        sngY = 8.4F
                                        strSampleData = "99999999"
                                        intFixCount = 8
                                        sngWidthSpace = 1.5F
                                    Case Else
                                        sngX = 54.9F
                                        sngY = 8.4F
                                        strSampleData = "9999999999"
                                        intFixCount = 10
                                End Select
                        End Select
                        intMaxPrintDataCount = intLineCount
                        sngAddY = 2.0F
                    Case 35
                        strItemName = "原価金額"
                        intHorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        intFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        sngWidthSpace = 1.0F
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 51.0F
                                sngY = 11.4F
                                strSampleData = "99999999"
                                intFixCount = 8
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 51.0F
                                        sngY = 10.4F
                                        strSampleData = "99999999"
                                        intFixCount = 8
                                    Case 8
                                        sngX = 52.6F
                                        sngY = 9.4F
                                        strSampleData = "99999999"
                                        intFixCount = 8
                                        sngWidthSpace = 1.5F
                                    Case Else
                                        sngX = 54.9F
                                        sngY = 9.4F
                                        strSampleData = "9999999999"
                                        intFixCount = 10
                                End Select
                        End Select
                        intMaxPrintDataCount = intLineCount
                        sngAddY = 2.0F
                    ' Two rows aligned to Bottom, whereas most multi-row detail columns center.
                    ' The width is 5.0 for Line_5 and style 7 and 6.0 for the other Line_6 styles.
                    Case 36
                        strItemName = "引合"
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 78.3F
                                sngY = 10.4F
                                strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*H1-*,*H2-*", vbCrLf)
                                sngWidthCount = 5.0F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 78.3F
                                        sngY = 9.4F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*H1-*,*H2-*", vbCrLf)
                                        sngWidthCount = 5.0F
                                    Case 8
                                        sngX = 65.0F
                                        sngY = 8.4F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*H1--*,*H2--*", vbCrLf)
                                        sngWidthCount = 6.0F
                                    Case Else
                                        sngX = 66.2F
                                        sngY = 8.4F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*H1--*,*H2--*", vbCrLf)
                                        sngWidthCount = 6.0F
                                End Select
                        End Select
                        sngRowCount = 2.0F
                        ' Bottom alignment is applied after the branch, so it holds for every
                        ' style.
                        intRowAlign = CYRIBEX_VerticalAlignment.Bottom
                        intMaxPrintDataCount = intLineCount
                        sngAddY = 2.0F
                    ' A single-row column; its X does not match any other amount column in the
                    ' same branch. The digit counts are 8, 8, 7 and 10 across the branches.
                    Case 37
                        strItemName = "売価単価"
                        intHorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        intFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        sngWidthSpace = 1.0F
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 60.0F
                                sngY = 11.4F
                                strSampleData = "99999999"
                                intFixCount = 8
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 60.0F
                                        sngY = 10.4F
                                        strSampleData = "99999999"
                                        intFixCount = 8
                                    Case 8
                                        sngX = 70.5F
                                        sngY = 9.4F
                                        strSampleData = "9999999"
                                        intFixCount = 7
                                        sngWidthSpace = 1.5F
                                    Case Else
                                        sngX = 71.9F
                                        sngY = 9.4F
                                        strSampleData = "9999999999"
                                        intFixCount = 10
                                End Select
                        End Select
                        intMaxPrintDataCount = intLineCount
                        sngAddY = 2.0F
                    ' Items 38 and 39 pair like 34 and 35: the same X, Y values 1.0 apart, and the
                    ' corrected amount on top. The Line_6 styles other than 7 and 8 use eleven
                    ' digits.
                    Case 38
                        strItemName = "訂正売価金額"
                        intHorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        intFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        sngWidthSpace = 1.0F
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 69.0F
                                sngY = 10.4F
                                strSampleData = "99999999"
                                intFixCount = 8
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 69.0F
                                        sngY = 9.4F
                                        strSampleData = "99999999"
                                        intFixCount = 8
                                    Case 8
                                        sngX = 81.0F
                                        sngY = 8.4F
                                        strSampleData = "99999999"
                                        intFixCount = 8
                                        sngWidthSpace = 1.5F
                                    Case Else
                                        sngX = 82.9F
                                        sngY = 8.4F
                                        strSampleData = "99999999999"
                                        intFixCount = 11
                                End Select
                        End Select
                        intMaxPrintDataCount = intLineCount
                        sngAddY = 2.0F
                    Case 39
                        strItemName = "売価金額"
                        intHorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        intFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        sngWidthSpace = 1.0F
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 69.0F
                                sngY = 11.4F
                                strSampleData = "99999999"
                                intFixCount = 8
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 69.0F
                                        sngY = 10.4F
                                        strSampleData = "99999999"
                                        intFixCount = 8
                                    Case 8
                                        sngX = 81.0F
                                        sngY = 9.4F
                                        strSampleData = "99999999"
                                        intFixCount = 8
                                        sngWidthSpace = 1.5F
                                    Case Else
                                        sngX = 82.9F
                                        sngY = 9.4F
                                        strSampleData = "99999999999"
                                        intFixCount = 11
                                End Select
                        End Select
                        intMaxPrintDataCount = intLineCount
                        sngAddY = 2.0F
                    ' Width 5.0, two rows and Center alignment after the Select apply to every
                    ' style. The branches vary only the position and, for style 7, the sample
                    ' text.
                    Case 40
                        strItemName = "D欄"
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 83.3F
                                sngY = 10.4F
                                strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*-1-*,*-2-*", vbCrLf)
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 83.3F
                                        sngY = 9.4F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*D1-*,*D2-*", vbCrLf)
                                    Case 8
                                        sngX = 93.2F
                                        sngY = 8.4F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*-1-*,*-2-*", vbCrLf)
                                    Case Else
                                        sngX = 95.2F
                                        sngY = 8.4F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*-1-*,*-2-*", vbCrLf)
                                End Select
                        End Select
                        sngRowCount = 2.0F
                        intRowAlign = CYRIBEX_VerticalAlignment.Center
                        sngWidthCount = 5.0F
                        intMaxPrintDataCount = intLineCount
                        sngAddY = 2.0F
                    ' Heading for the footer section. Like item 0, it keeps intMaxPrintDataCount
                    ' at 1.
                    Case 41
                        blnPrint = False
                        intItemStyle = CYRIBEX_PrintOutItem_Style.Style_Name
                        strItemName = "フッター情報"
                    ' Line_5 and style 7 print two rows of width 13.0 near X 14.0. Style 8 and the
                    ' other Line_6 styles print four narrower rows of width 7.0 near X 42.
                    Case 42
                        strItemName = "B欄"
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 14.0F
                                sngY = 20.4F
                                strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---B(1)----*,*---B(2)----*", vbCrLf)
                                sngRowCount = 2.0F
                                intRowAlign = CYRIBEX_VerticalAlignment.Center
                                sngWidthCount = 13.0F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 14.0F
                                        sngY = 21.4F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*---B(1)----*,*---B(2)----*", vbCrLf)
                                        sngRowCount = 2.0F
                                        intRowAlign = CYRIBEX_VerticalAlignment.Center
                                        sngWidthCount = 13.0F
                                    Case 8
                                        sngX = 41.7F
                                        sngY = 20.3F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*B(1)-*,*B(2)-*,*B(3)-*,*B(4)-*", vbCrLf)
                                        sngRowCount = 4.0F
                                        intRowAlign = CYRIBEX_VerticalAlignment.Center
                                        sngWidthCount = 7.0F
                                    Case Else
                                        sngX = 42.7F
                                        sngY = 20.3F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*B(1)-*,*B(2)-*,*B(3)-*,*B(4)-*", vbCrLf)
                                        sngRowCount = 4.0F
                                        intRowAlign = CYRIBEX_VerticalAlignment.Center
                                        sngWidthCount = 7.0F
                                End Select
                        End Select
                    ' The row count follows the sample parts: three for Line_5 and style 7, and
                    ' four for the remaining Line_6 styles, which also widen to 12.0. Center
                    ' alignment after the Select applies to every branch.
                    Case 43
                        strItemName = "C欄"
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 78.3F
                                sngY = 25.5F
                                strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*C1 *,*C2 *,*C3 *", vbCrLf)
                                sngRowCount = 3.0F
                                sngWidthCount = 5.0F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 78.3F
                                        sngY = 26.0F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("*C1 *,*C2 *,*C3 *", vbCrLf)
                                        sngRowCount = 3.0F
                                        sngWidthCount = 5.0F
                                    Case 8
                                        sngX = 66.0F
                                        sngY = 20.3F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("* - C(1) - *,* - C(2) - *,* - C(3) - *,* - C(4) - *", vbCrLf)
                                        sngRowCount = 4.0F
                                        sngWidthCount = 12.0F
                                    Case Else
                                        sngX = 67.0F
                                        sngY = 20.3F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("* - C(1) - *,* - C(2) - *,* - C(3) - *,* - C(4) - *", vbCrLf)
                                        sngRowCount = 4.0F
                                        sngWidthCount = 12.0F
                                End Select
                        End Select
                        intRowAlign = CYRIBEX_VerticalAlignment.Center
                    Case 44
                        strItemName = "摘要"
                        ' X 53.0 and Y 25.2 are kept only by the Line_5 branch, which assigns no
                        ' coordinates of its own. The Line_6 branches overwrite both, and the
                        ' non-7 styles widen the item to 40.0.
                        sngX = 53.0F
                        sngY = 25.2F
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                strSampleData = Cls_Item.Cls_NSDString.NSDJoin("* ------ 摘要(1) ------- *,* ------ 摘要(2) ------- *,* ------ 摘要(3) ------- *", vbCrLf)
                                sngRowCount = 3.0F
                                sngWidthCount = 25.0F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 53.0F
                                        sngY = 26.0F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("* ------ 摘要(1) ------- *,* ------ 摘要(2) ------- *,* ------ 摘要(3) ------- *", vbCrLf)
                                        sngRowCount = 3.0F
                                        sngWidthCount = 25.0F
                                    Case Else
                                        sngX = 54.2F
                                        sngY = 25.2F
                                        strSampleData = Cls_Item.Cls_NSDString.NSDJoin("* ------------- 摘要(1) -------------- *,* ------------- 摘要(2) -------------- *,* ------------- 摘要(3) -------------- *", vbCrLf)
                                        sngRowCount = 3.0F
                                        sngWidthCount = 40.0F
                                End Select
                        End Select
                        intRowAlign = CYRIBEX_VerticalAlignment.Center
                    ' Footer totals 45 to 50 form pairs with equal X in each branch, with the
                    ' corrected total 2.0 below the total (e.g. 21.4 and 23.4 for Line_5).
                    Case 45
                        strItemName = "納品合計数"
                        intHorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        intFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        sngWidthSpace = 1.0F
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 35.0F
                                sngY = 21.4F
                                strSampleData = "999999"
                                intFixCount = 6
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 35.0F
                                        sngY = 22.3F
                                        strSampleData = "999999"
                                        intFixCount = 6
                                    Case 8
                                        sngX = 32.0F
                                        sngY = 21.3F
                                        strSampleData = "999999"
                                        intFixCount = 6
                                        sngWidthSpace = 1.5F
                                    Case Else
                                        sngX = 32.9F
                                        sngY = 21.3F
                                        strSampleData = "999999999"
                                        intFixCount = 9
                                End Select
                        End Select
                    ' Unlike item 45, spacing is assigned only inside the branches, so a line
                    ' classification that matches neither Line_5 nor Line_6 leaves it at 0. The
                    ' same holds for items 48 and 50.
                    Case 46
                        strItemName = "納品訂正合計数"
                        intHorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        intFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 35.0F
                                sngY = 23.4F
                                strSampleData = "999999"
                                intFixCount = 6
                                sngWidthSpace = 1.0F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 35.0F
                                        sngY = 24.3F
                                        strSampleData = "999999"
                                        intFixCount = 6
                                        sngWidthSpace = 1.0F
                                    Case 8
                                        sngX = 32.0F
                                        sngY = 23.3F
                                        strSampleData = "999999"
                                        intFixCount = 6
                                        sngWidthSpace = 1.5F
                                    Case Else
                                        sngX = 33.1F
                                        sngY = 23.3F
                                        strSampleData = "999999"
                                        intFixCount = 6
                                        sngWidthSpace = 1.5F
                                End Select
                        End Select
                    ' Nine digits in every branch except the Line_6 styles other than 7 and 8,
                    ' which use twelve with intFixCount 12.
                    Case 47
                        strItemName = "合計原価金額"
                        intHorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        intFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        sngWidthSpace = 1.0F
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 50.0F
                                sngY = 21.4F
                                strSampleData = "999999999"
                                intFixCount = 9
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 50.0F
                                        sngY = 22.3F
                                        strSampleData = "999999999"
                                        intFixCount = 9
                                    Case 8
                                        sngX = 51.2F
                                        sngY = 21.3F
                                        strSampleData = "999999999"
                                        intFixCount = 9
                                        sngWidthSpace = 1.5F
                                    Case Else
                                        sngX = 52.9F
                                        sngY = 21.3F
                                        strSampleData = "999999999999"
                                        intFixCount = 12
                                End Select
                        End Select
                    ' Nine digits in every branch, including the Line_6 Case Else that item 47
                    ' widens to twelve.
                    Case 48
                        strItemName = "合計訂正原価金額"
                        intHorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        intFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 50.0F
                                sngY = 23.4F
                                strSampleData = "999999999"
                                intFixCount = 9
                                sngWidthSpace = 1.0F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 50.0F
                                        sngY = 24.3F
                                        strSampleData = "999999999"
                                        intFixCount = 9
                                        sngWidthSpace = 1.0F
                                    Case 8
                                        sngX = 51.2F
                                        sngY = 23.3F
                                        strSampleData = "999999999"
                                        intFixCount = 9
                                        sngWidthSpace = 1.5F
                                    Case Else
                                        sngX = 52.9F
                                        sngY = 23.3F
                                        strSampleData = "999999999"
                                        intFixCount = 9
                                        sngWidthSpace = 1.5F
                                End Select
                        End Select
                    ' Same digit pattern as item 47: nine digits, or twelve for the remaining
                    ' Line_6 styles.
                    Case 49
                        strItemName = "合計売価金額"
                        intHorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        intFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        sngWidthSpace = 1.0F
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 68.0F
                                sngY = 21.4F
                                strSampleData = "999999999"
                                intFixCount = 9
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 68.0F
                                        sngY = 22.3F
                                        strSampleData = "999999999"
                                        intFixCount = 9
                                    Case 8
                                        sngX = 79.5F
                                        sngY = 21.3F
                                        strSampleData = "999999999"
                                        intFixCount = 9
                                        sngWidthSpace = 1.5F
                                    Case Else
                                        sngX = 81.9F
                                        sngY = 21.3F
                                        strSampleData = "999999999999"
                                        intFixCount = 12
                                End Select
                        End Select
                    ' Nine digits in every branch. Spacing is 1.0 for Line_5 and style 7 and 1.5
                    ' for the other Line_6 styles.
                    Case 50
                        strItemName = "合計訂正売価金額"
                        intHorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        intFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        Select Case GetLineNo(CType(Cls_Item.IntCls_DenpyouStyleNo, CYRIBEX_DenpyouStyleNo))
                            Case CYRIBEX_DenpyouLineNo.Line_5
                                sngX = 68.0F
                                sngY = 23.4F
                                strSampleData = "999999999"
                                intFixCount = 9
                                sngWidthSpace = 1.0F
                            Case CYRIBEX_DenpyouLineNo.Line_6
                                Select Case Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        sngX = 68.0F
                                        sngY = 24.3F
                                        strSampleData = "999999999"
                                        intFixCount = 9
                                        sngWidthSpace = 1.0F
                                    Case 8
                                        sngX = 79.5F
                                        sngY = 23.3F
                                        strSampleData = "999999999"
                                        intFixCount = 9
                                        sngWidthSpace = 1.5F
                                    Case Else
                                        sngX = 81.1F
                                        sngY = 23.3F
                                        strSampleData = "999999999"
                                        intFixCount = 9
                                        sngWidthSpace = 1.5F
                                End Select
                        End Select
                    ' Heading for the last run of items, 52 and 53. Like the other headings, it
                    ' has no position.
                    Case 51
                        blnPrint = False
                        intItemStyle = CYRIBEX_PrintOutItem_Style.Style_Name
                        strItemName = "その他情報"
                    ' Same position, two Bottom-aligned rows and width 5.0 for every style. It is
                    ' not printed as data.
                    Case 52
                        blnPrint = False
                        strItemName = "自社伝票№"
                        sngX = 1.0F
                        sngY = 1.0F
                        ' Built by direct concatenation with vbCrLf, giving the two parts that
                        ' sngRowCount 2.0 expects.
                        strSampleData = "0000" & vbCrLf & "0001"
                        sngRowCount = 2.0F
                        intRowAlign = CYRIBEX_VerticalAlignment.Bottom
                        sngWidthCount = 5.0F
                    ' Not printed, but it still carries the "yyMMdd" date format and is positioned
                    ' per style group like items 12 to 16. Style 8 moves it to X 0.2, which
                    ' becomes 5.2 after the margin.
                    Case 53
                        strItemName = "請求日"
                        blnPrint = False
                        sngX = 9.0F
                        strSampleData = "9999/99/99"
                        blnDayChange = True
                        objDayChangeFormat = "yyMMdd"
                        Select Case Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                sngY = 27.2F
                            Case 3, 4, 5
                                sngY = 26.7F
                            Case 2, 6
                                sngX = 9.7F
                                sngY = 28.5F
                            Case 7
                                sngX = 9.7F
                                sngY = 28.0F
                            Case 8
                                sngX = 0.2F
                                sngY = 28.0F
                        End Select
                        sngWidthCount = 10.0F
                    ' Any index outside 0 to 53 lands here.
                    Case Else
                        blnResult = False
                        ' Leaves the Try before ClsRef_Item is touched, so an unknown index
                        ' returns False and the caller's item, even Nothing, stays as it was.
                        Exit Try
                End Select

                ' ClsRef_Item is passed ByRef, so an item created here reaches the caller. An
                ' existing item is written field by field instead.
                If ClsRef_Item Is Nothing Then
                    ClsRef_Item = New CYRIBEXPrinterPrintInfo.NSDPPI_ItemInfo()
                End If
                ' Every field is assigned on each call, so values from an earlier call with
                ' another index or style do not carry over.
                With ClsRef_Item
                    .Str_ItemName = strItemName
                    .Int_ItemStyle = intItemStyle
                    .Bln_Print = blnPrint
                    ' A fixed 5.0 horizontal offset is added to every item, so all X values above
                    ' are relative to it. For example, item 11 on a Line_6 style 8 slip stores
                    ' 91.0 + 5.0 = 96.0. Y gets no offset.
                    Dim sngMarginX As Single = 5.0F
                    .Sng_Print_X = sngX + sngMarginX
                    .Sng_Print_Y = sngY
                    ' Always 0 from this method, because sngHoseiX and sngHoseiY are never
                    ' reassigned.
                    .Sng_Print_Hosei_X = sngHoseiX
                    .Sng_Print_Hosei_Y = sngHoseiY
                    .Int_HorizontalSettingStyle = intHorizontalStyle
                    .Sng_Print_Width_Count = sngWidthCount
                    .Int_Print_Width_Align = intWidthAlign
                    .Int_Print_FixCount = intFixCount
                    .Int_Print_FixCount_Align = intFixCountAlign
                    .Sng_Print_Width_Space = sngWidthSpace
                    ' These max counts are always 0 from this method.
                    .Int_HorizontalMaxCount = intHorizontalMaxCount
                    .Sng_Print_Row_Count = sngRowCount
                    .Int_Print_Row_Align = intRowAlign
                    .Int_VerticalMaxCount = intVerticalMaxCount
                    ' sngAddX is always 0 here. sngAddY is 2.0 for items 26 to 40 and 0 otherwise.
                    .Sng_Print_AddX = sngAddX
                    .Sng_Print_AddY = sngAddY
                    .Str_Add_BeforeString = strBeforeString
                    .Str_Add_AfterString = strAfterString
                    .Bln_DayChange = blnDayChange
                    ' CStr of the Object format. For items without date conversion, it converts
                    ' Nothing.
                    .Str_DayChangeFormat = CStr(objDayChangeFormat)
                    ' clsFont is never assigned above, so this path always writes Nothing.
                    If clsFont Is Nothing Then
                        .Cls_Font = Nothing
                    Else
                        .Cls_Font = CType(clsFont.Clone(), CYRIBEX_FontInfo.NSDFontInfo)
                    End If
                    ' The three arrays below use upper bound count − 1. A count of 1 gives one
                    ' slot at index 0, and a detail column with an intLineCount of n gets n slots,
                    ' indices 0 to n − 1.
                    .Int_MaxPrintDataCount = intMaxPrintDataCount
                    ' New, empty data slots are created on each call; this method puts no data
                    ' into them.
                    .Str_PrintData = New String(intMaxPrintDataCount - 1) {}
                    ' One strikethrough style and one flag per data slot, the same length as
                    ' Str_PrintData.
                    .Int_StrikethroughLineStyle = New CYRIBEXPrinterPrintInfo.NSDPPI_ItemInfo.NSD_Strikethrough_LineStyle(intMaxPrintDataCount - 1) {}
                    .Bln_StrikethroughLine = New Boolean(intMaxPrintDataCount - 1) {}
                    ' The sample text and its style are written last, together with the layout,
                    ' for items of every kind, including hidden ones.
                    .Str_SampleData = strSampleData
                    .Int_SampleDataStyle = intSampleDataStyle
                End With
            Catch ex As Exception
            End Try
            ' Returns True for indices 0 to 53 and False otherwise. An exception anywhere in the
            ' Try is caught silently, so True can come back with ClsRef_Item only partly filled or
            ' still Nothing.
            Return blnResult
        End Function
#End Region

    End Class
#End Region

End Class
