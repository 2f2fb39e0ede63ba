Option Explicit On
Option Strict On
Imports NSDClass

Partial Public Class NSDUriageDenpyou
    Implements ICloneable


    Partial Public Class NSDUriage_Hyakaten01
        Implements System.IDisposable


        ''' <summary>
        ''' Fills ClsRef_Item with the print layout of one slip field, chosen by IntVal_Index, for
        ''' the slip style in Me.Cls_Item.IntCls_DenpyouStyleNo. Indices 0 to 53 are all handled and
        ''' return True; any other index returns False and leaves ClsRef_Item untouched.
        ''' </summary>
        Public Function Set_Item(ByVal IntVal_Index As Integer, ByRef ClsRef_Item As NSDPrinterPrintInfo.NSDPPI_ItemInfo) As Boolean

            ' Only the Case Else branch sets this to False.
            Dim Bln_RtnVal As Boolean = True

            ' Every step from the defaults to the copy into ClsRef_Item runs inside this one Try.
            ' Suppose anything throws, for example Me.Cls_Item is Nothing when the style number is
            ' read. The empty Catch then takes over, and control reaches ExitHandler with
            ' Bln_RtnVal still True. Init_Item treats that index as filled and moves on.
            ' ClsRef_Item stays as it was, or is only partly updated, depending on where the
            ' exception happened.
            Try


                ' The values below are the defaults for every field. A case changes only what
                ' differs, so the field is printed, one row high, top-aligned, sized by width,
                ' with one data slot and no date conversion unless its case says otherwise.
                Dim Bln_Print As Boolean = True
                ' Every handled index from 0 to 53 assigns its own caption, so no stored entry
                ' keeps Nothing here. The caption is copied unchanged into .Str_ItemName and plays
                ' no part in choosing positions in this method.
                Dim Str_ItemName As String = Nothing
                ' Style_Data marks an ordinary field. The four headings at 0, 25, 41 and 51 switch
                ' to Style_Name. Only 税種 (index 6) and the two 種別 halves (7 and 8) can switch to
                ' Style_NotVisible, depending on the style number. Every other index keeps
                ' Style_Data for all styles.
                Dim Int_ItemStyle As NSD_PrintOutItem_Style = NSD_PrintOutItem_Style.Style_Data

                ' X and Y are layout coordinates set per case. Y is stored unchanged, while X gets
                ' the fixed 5.0 shift in the With block. A field whose case never assigns them is
                ' stored at X 5.0 and Y 0. Examples are a heading, or 種別(左) on a style other than
                ' 7.
                Dim Sng_Print_X As Single = 0
                Dim Sng_Print_Y As Single = 0

                ' Style_Width sizes the field by Sng_Print_Width_Count. The numeric fields,
                ' indices 29–31, 33–35, 37–39 and 45–50, switch to Style_FixInputCount and are
                ' sized by Int_Print_FixCount instead. 単位 (32), 引合 (36) and D欄 (40) sit among them
                ' in the detail block but stay on Style_Width.
                Dim Int_HorizontalSettingStyle As NSD_Print_Horizontal_Setting_Style = NSD_Print_Horizontal_Setting_Style.Style_Width
                ' This stays 0 for the four headings and for every Style_FixInputCount field,
                ' because none of those cases assigns it. Where a width field has a plain ASCII
                ' sample, the width often equals the length of one sample row. For example, 品別番号
                ' on 5-line styles has the 13-character row "* -- (1) -- *" and width 13.
                Dim Sng_Print_Width_Count As Single = 0
                ' No case changes this, so every entry is stored with left alignment for the width
                ' setting. Right alignment of numbers is carried only by Int_Print_FixCount_Align,
                ' which each Style_FixInputCount case sets to Right.
                Dim Int_Print_Width_Align As NSD_HorizontalAlignment = NSD_HorizontalAlignment.Left

                ' This is the character count for Style_FixInputCount fields, and width fields
                ' leave it 0. For example, 合計原価金額 on styles 2 and 6 uses FixCount 12 with the
                ' 12-digit sample "999999999999". Styles 0, 1, 3, 4, 5, 7 and 8 use 9 with a
                ' 9-digit sample.
                Dim Int_Print_FixCount As Integer = 0
                ' Left is only a starting value here. Each case that switches to
                ' Style_FixInputCount also sets Right, so no numeric field is stored left-aligned.
                Dim Int_Print_FixCount_Align As NSD_HorizontalAlignment = NSD_HorizontalAlignment.Left

                ' No case assigns Int_HorizontalMaxCount or Int_VerticalMaxCount, so both are
                ' stored as 0 for every entry.
                Dim Int_HorizontalMaxCount As Integer = 0
                ' This is the spacing between characters, stored as set. Width fields leave it 0,
                ' except style 8 on several header and detail fields, which use 1.5. Most numeric
                ' fields preset 1.0 and raise it to 1.5 for style 8. The corrected totals 46, 48
                ' and 50 also use 1.5 for styles 2 and 6.
                Dim Sng_Print_Width_Space As Single = 0

                ' One row unless a case sets more. Multi-row samples below always come with a
                ' matching row count.
                Dim Sng_Print_Row_Count As Single = 1

                ' Single-row fields keep Top. Multi-row fields set Center, except 取引先名 (10), 引合
                ' (36) and 自社伝票№ (52), which use Bottom. 種別(左) and 種別(右) set two rows but never
                ' set an alignment. For style 7 their two rows are therefore stored top-aligned,
                ' while 税種 rows on the other styles are centred.
                Dim Int_Print_Row_Align As NSD_VerticalAlignment = NSD_VerticalAlignment.Top
                Dim Int_VerticalMaxCount As Integer = 0


                ' Sng_Print_AddX is never assigned and is stored as 0. Sng_Print_AddY is set to
                ' 2.0 only in the detail cases 26–40. The heading 明細情報 (25) also takes Int_DataRow
                ' slots but keeps AddY 0, as do all header and footer fields.
                Dim Sng_Print_AddX As Single = 0
                Dim Sng_Print_AddY As Single = 0

                ' No case assigns a font, so the check after the Select stores Nothing in
                ' .Cls_Font for every entry this method fills.
                Dim Cls_Font As NSD_FontInfo.NSDFontInfo = Nothing
                ' One data slot for header and footer fields. Detail-row fields raise this to
                ' Int_DataRow so there is one slot per slip line.
                Dim Int_MaxPrintDataCount As Integer = 1


                ' A case that never assigns a sample stores Nothing here. This covers the four
                ' headings, 税種 for style 7, both 種別 halves for every style other than 7, and 伝票種類
                ' for a style number outside 0–8.
                Dim Str_SampleData As String = Nothing
                ' No case changes the sample style, so every entry is stored with Style_Normal.
                Dim Int_SampleDataStyle As NSD_PrintOutItem_SampleDataStyle = NSD_PrintOutItem_SampleDataStyle.Style_Normal

                ' No case sets the prefix or the suffix text. Both are stored as Nothing for every
                ' entry.
                Dim Str_Add_BeforeString As String = Nothing
                Dim Str_Add_AfterString As String = Nothing


                ' Only the year fields (19, 22) and 請求日 (53) turn this on and set a format.
                Dim Bln_DayChange As Boolean = False
                Dim Str_DayChangeFormat As Object = Nothing

                ' Number of detail lines for the current style. It is read once here and reused by
                ' every detail-row field and by the 明細情報 heading, so all of them get the same slot
                ' count.
                Dim Int_DataRow As Integer = GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))

                ' The index order is the order in which fields are handed out. Indices 0, 25, 41
                ' and 51 are group headings (header, details, footer, other), not printable
                ' fields.
                Select Case IntVal_Index
                    ' Heading entry only: Style_Name and not printed, so it has no position or
                    ' sample.
                    Case 0
                        ' Each case number equals the matching
                        ' NSD_UriageDenpyou_Data_PrintState_Index value. For example, 0 is
                        ' HeaderInfo, 26 is Meisai_GoodsNo and 53 is Other_SeikyuDay, so the enum
                        ' names the EntryItems slot that Init_Item fills with each case.
                        Bln_Print = False
                        Str_ItemName = "ヘッダー情報"
                        Int_ItemStyle = NSD_PrintOutItem_Style.Style_Name
#Region "1.得意先№"
                    ' Not printed, but it still gets a position and a 5-digit sample with width
                    ' 10.
                    Case 1
                        Str_ItemName = "得意先№"
                        Bln_Print = False
                        Str_SampleData = "99999"

                        ' Layout pattern used by most fields: 5-line styles share one position,
                        ' while among 6-line styles, 7 and 8 each have their own and all other
                        ' 6-line styles take the inner Case Else.
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            ' GetLineNo depends only on its argument, so each call here gives the
                            ' same line count as Int_DataRow. Line_5 covers styles 0, 1, 3, 4 and
                            ' 5. It also covers any number outside 0–8, because GetLineNo falls
                            ' back to Line_5, so such a style gets the 5-line position here.
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 6.0!
                                Sng_Print_Y = 4.3!
                            ' Line_6 comes back only for styles 2, 6, 7 and 8, so the inner Case
                            ' Else covers exactly styles 2 and 6. In the header and detail fields,
                            ' style 7 mostly reuses the 5-line X with a Y 1.0 smaller, as here:
                            ' 4.3 on 5-line styles against 3.3 for style 7.
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 6.0!
                                        Sng_Print_Y = 3.3!
                                    ' Style 8 sits furthest left and at the smallest Y of all
                                    ' styles for this field, so it is stored at X 10.0, Y 2.0.
                                    Case 8
                                        Sng_Print_X = 5.0!
                                        Sng_Print_Y = 2.0!
                                    Case Else
                                        Sng_Print_X = 7.0!
                                        Sng_Print_Y = 2.2!
                                End Select
                        End Select
                        ' Set after the Select, so width 10 holds for every style.
                        Sng_Print_Width_Count = 10
#End Region
#Region "2.百貨店コード"
                    ' With the 5.0 shift, the 5-line entry is stored at X 10.0, Y 6.35. For each
                    ' style, 百貨店コード shares its Y (6.35, 5.35, 4.2 or 4.4) with 店別, 百貨店名, 品別番号 and
                    ' 取引先コード, and with 税種 except for style 7. These fields therefore form one
                    ' header row.
                    Case 2

                        Str_ItemName = "百貨店コード"

                        ' One comma-separated entry per printed row: two entries here to match
                        ' Sng_Print_Row_Count = 2.
                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* 1*,* 2*", vbCrLf)
                        ' Each sample row here, "* 1*" and "* 2*", is four characters long and
                        ' fills the width of 4 exactly. Style 8's "*1*" rows are three characters
                        ' long, for its width of 3.
                        Sng_Print_Row_Count = 2.0!
                        Int_Print_Row_Align = NSD_VerticalAlignment.Center
                        ' Default width for all styles. Only style 8 narrows it below.
                        Sng_Print_Width_Count = 4
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 5.0!
                                Sng_Print_Y = 6.35!
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 5.0!
                                        Sng_Print_Y = 5.35!
                                    Case 8
                                        ' Style 8 replaces the sample, the width and the spacing
                                        ' set above, so these lines must stay after the defaults.
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*1*,*2*", vbCrLf)
                                        Sng_Print_X = 5.2!
                                        Sng_Print_Y = 4.2!
                                        Sng_Print_Width_Count = 3
                                        Sng_Print_Width_Space = 1.5!
                                    Case Else
                                        Sng_Print_X = 6.2!
                                        Sng_Print_Y = 4.4!
                                End Select
                        End Select
#End Region

#Region "3.店別"
                    ' 店別 sets no default before the Select, so each branch supplies its own sample
                    ' and width. Every style still reaches one of them, because GetLineNo returns
                    ' only Line_5 or Line_6 and the inner Select ends in Case Else.
                    Case 3
                        Str_ItemName = "店別"
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 9.5!
                                Sng_Print_Y = 6.35!
                                ' Each row of "*--1--*" is seven characters, matching width 7. The
                                ' inner Case Else for styles 2 and 6 uses three-character rows
                                ' with width 3, placed further right at X 12.2.
                                Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*--1--*,*--2--*", vbCrLf)
                                Sng_Print_Width_Count = 7
                            Case NSD_DenpyouLineNo.Line_6

                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 9.5!
                                        Sng_Print_Y = 5.35!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*--1--*,*--2--*", vbCrLf)
                                        Sng_Print_Width_Count = 7
                                    Case 8
                                        ' Style 8 uses a narrower sample with a fractional width
                                        ' of 2.2 and a spacing of 1.5, unlike the other styles.
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*1,*2", vbCrLf)
                                        Sng_Print_X = 11.0!
                                        Sng_Print_Y = 4.2!
                                        Sng_Print_Width_Count = 2.2
                                        Sng_Print_Width_Space = 1.5
                                    Case Else
                                        Sng_Print_X = 12.2!
                                        Sng_Print_Y = 4.4!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*1*,*2*", vbCrLf)
                                        Sng_Print_Width_Count = 3
                                End Select

                        End Select

                        ' Applied after the Select, so every style prints this field as two
                        ' vertically centred rows.
                        Sng_Print_Row_Count = 2.0!
                        Int_Print_Row_Align = NSD_VerticalAlignment.Center

#End Region

#Region "4.百貨店名"
                    ' The 5-line styles and style 7 share X 17.0 and width 18. Styles 8, 2 and 6
                    ' move one unit left to X 16.0, add one dash to each sample row and use width
                    ' 19.
                    Case 4
                        Str_ItemName = "百貨店名"
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 17.0!
                                Sng_Print_Y = 6.35!
                                Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*- 百貨店名(1) -*,*- 百貨店名(2) -*", vbCrLf)
                                Sng_Print_Width_Count = 18
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 17.0!
                                        Sng_Print_Y = 5.35!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*- 百貨店名(1) -*,*- 百貨店名(2) -*", vbCrLf)
                                        Sng_Print_Width_Count = 18
                                    Case 8
                                        Sng_Print_X = 16.0!
                                        Sng_Print_Y = 4.2!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*- 百貨店名(1) --*,*- 百貨店名(2) --*", vbCrLf)
                                        Sng_Print_Width_Count = 19
                                    Case Else
                                        Sng_Print_X = 16.0!
                                        Sng_Print_Y = 4.4!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*- 百貨店名(1) --*,*- 百貨店名(2) --*", vbCrLf)
                                        Sng_Print_Width_Count = 19
                                End Select
                        End Select
                        ' Two centred rows for every style, matching the two-entry samples above.
                        Sng_Print_Row_Count = 2.0!
                        Int_Print_Row_Align = NSD_VerticalAlignment.Center

#End Region

#Region "5.品別番号"
                    ' Sample rows match the width in each branch. "* -- (1) -- *" is 13 characters
                    ' for width 13, style 8's "* -1- *" is 7 for width 7, and the rows for styles
                    ' 2 and 6, "* -(1) - *", are 10 for width 10.
                    Case 5
                        Str_ItemName = "品別番号"

                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 35.0!
                                Sng_Print_Y = 6.35!
                                Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* -- (1) -- *,* -- (2) -- *", vbCrLf)
                                Sng_Print_Width_Count = 13
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 35.0!
                                        Sng_Print_Y = 5.35!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* -- (1) -- *,* -- (2) -- *", vbCrLf)
                                        Sng_Print_Width_Count = 13
                                    Case 8
                                        Sng_Print_X = 33.45!
                                        Sng_Print_Y = 4.2!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* -1- *,* -2- *", vbCrLf)
                                        Sng_Print_Width_Count = 7
                                        Sng_Print_Width_Space = 1.5
                                    Case Else
                                        Sng_Print_X = 36.0!
                                        Sng_Print_Y = 4.4!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* -(1) - *,* -(2) - *", vbCrLf)
                                        Sng_Print_Width_Count = 10
                                End Select
                        End Select
                        ' Two centred rows for every style.
                        Sng_Print_Row_Count = 2.0!
                        Int_Print_Row_Align = NSD_VerticalAlignment.Center

#End Region
#Region "6.税種"
                    ' 税種 is hidden for style 5 and style 7, even though both still pass through
                    ' the position code.
                    Case 6
                        ' Visibility of 税種 is decided in two places. Style 7 is hidden inside the
                        ' 6-line branch, and style 5 is hidden by the Select that follows. The
                        ' styles that print it are therefore 0, 1, 2, 3, 4, 6 and 8.
                        Str_ItemName = "税種"

                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                ' Each row of "*--1--*" is seven characters, the same as the width
                                ' of 7 set after the Select.
                                Sng_Print_X = 54.0!
                                Sng_Print_Y = 6.35!
                                Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*--1--*,*--2--*", vbCrLf)
                                Sng_Print_Row_Count = 2
                                Int_Print_Row_Align = NSD_VerticalAlignment.Center
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    ' Style 7 gets no position here and is hidden instead. Its tax
                                    ' kind is split into 種別(左) and 種別(右) (indices 7 and 8), which
                                    ' are visible only for style 7.
                                    Case 7
                                        ' Style 7 gets no X, Y or sample here, so its stored entry
                                        ' is at X 5.0, Y 0 with a Nothing sample. It still picks
                                        ' up the two centred rows set at the end of this branch
                                        ' and the width of 7 set after the Select.
                                        Int_ItemStyle = NSD_PrintOutItem_Style.Style_NotVisible
                                    Case 8
                                        Sng_Print_X = 55.0!
                                        Sng_Print_Y = 4.2!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*--1--*,*--2--*", vbCrLf)
                                    Case Else
                                        Sng_Print_X = 57.0!
                                        Sng_Print_Y = 4.4!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*--1--*,*--2--*", vbCrLf)
                                End Select
                                ' Only the 6-line branch sets the two rows here. The 5-line branch
                                ' sets its own above.
                                Sng_Print_Row_Count = 2.0!
                                Int_Print_Row_Align = NSD_VerticalAlignment.Center
                        End Select
                        ' Width 7 for every style, including the hidden ones.
                        Sng_Print_Width_Count = 7

                        ' Runs after the line-count Select, so style 5 stays hidden even though
                        ' the 5-line branch gave it a position and sample.
                        Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                            ' Styles 0, 1, 3 and 4 pass through this Select untouched and keep the
                            ' visible 5-line layout.
                            Case 5

                                Int_ItemStyle = NSD_PrintOutItem_Style.Style_NotVisible

                        End Select

#End Region

#Region "6-18.種別(左)"
                    ' Visible only for style 7. Every other style keeps position 0,0 and is
                    ' hidden.
                    Case 7

                        ' For style 7 the stored entry is at X 63.0, Y 5.35. Its sample rows
                        ' "*-1-*" are five characters long, matching width 5.
                        Str_ItemName = "種別(左)"

                        Select Case Me.Cls_Item.IntCls_DenpyouStyleNo

                            Case 7
                                Sng_Print_X = 58.0!
                                Sng_Print_Y = 5.35!
                                Sng_Print_Row_Count = 2.0!
                                Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*-1-*,*-2-*", vbCrLf)
                                Sng_Print_Width_Count = 5

                            Case Else
                                Int_ItemStyle = NSD_PrintOutItem_Style.Style_NotVisible

                        End Select
#End Region
#Region "6-19.種別(右)"
                    ' Partner of index 7: visible only for style 7, six units to the right on the
                    ' same row.
                    Case 8

                        Str_ItemName = "種別(右)"

                        Select Case Me.Cls_Item.IntCls_DenpyouStyleNo

                            ' For style 7, 種別(右) is stored at X 69.0. Its two-digit rows "01" and
                            ' "02" fill width 2 exactly.
                            Case 7
                                Sng_Print_X = 64.0!
                                Sng_Print_Y = 5.35!
                                Sng_Print_Row_Count = 2.0!
                                Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("01,02", vbCrLf)
                                Sng_Print_Width_Count = 2

                            Case Else
                                Int_ItemStyle = NSD_PrintOutItem_Style.Style_NotVisible

                        End Select
#End Region

#Region "7.取引先コード"
                    ' Rows of "*--(1)-*" are eight characters, for width 8. Style 8's "*- 1-*"
                    ' rows are six characters, for width 6.
                    Case 9
                        Str_ItemName = "取引先コード"

                        ' These defaults cover every style. Style 8 replaces the sample, width and
                        ' spacing in its own branch below.
                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*--(1)-*,*--(2)-*", vbCrLf)
                        Sng_Print_Row_Count = 2.0!
                        Int_Print_Row_Align = NSD_VerticalAlignment.Center
                        Sng_Print_Width_Count = 8
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 68.0!
                                Sng_Print_Y = 6.35!
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 68.0!
                                        Sng_Print_Y = 5.35!
                                    Case 8
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*- 1-*,*- 2-*", vbCrLf)
                                        Sng_Print_X = 63.2!
                                        Sng_Print_Y = 4.2!
                                        Sng_Print_Width_Count = 6
                                        Sng_Print_Width_Space = 1.5!
                                    Case Else
                                        Sng_Print_X = 66.0!
                                        Sng_Print_Y = 4.4!
                                End Select
                        End Select

#End Region
#Region "8.取引先名"
                    ' On 5-line styles and style 7, 取引先名 sits at Y 1.8 or 1.0, a smaller Y than
                    ' the header row. Styles 2, 6 and 8 put it on the header row itself, at Y 4.4
                    ' or 4.2 and X 75.0, a larger X than 取引先コード has on those styles.
                    Case 10

                        Str_ItemName = "取引先名"
                        ' 5-line styles and style 7 print three bottom-aligned rows, width 23.
                        ' Other 6-line styles print two rows, width 26. The bottom alignment keeps
                        ' short names on the lowest row.
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 64.0!
                                Sng_Print_Y = 1.8!
                                Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* --- 取引先名(1) --- *,* --- 取引先名(2) --- *,* --- 取引先名(3) --- *", vbCrLf)
                                Sng_Print_Row_Count = 3
                                Int_Print_Row_Align = NSD_VerticalAlignment.Bottom
                                Sng_Print_Width_Count = 23
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 64.0!
                                        Sng_Print_Y = 1.0!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* --- 取引先名(1) --- *,* --- 取引先名(2) --- *,* --- 取引先名(3) --- *", vbCrLf)
                                        Sng_Print_Row_Count = 3
                                        Int_Print_Row_Align = NSD_VerticalAlignment.Bottom
                                        Sng_Print_Width_Count = 23
                                    Case 8
                                        Sng_Print_X = 75.0!
                                        Sng_Print_Y = 4.2!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* ---- 取引先名(1) ----- *,* ---- 取引先名(2) ----- *", vbCrLf)
                                        Sng_Print_Row_Count = 2
                                        Int_Print_Row_Align = NSD_VerticalAlignment.Bottom
                                        Sng_Print_Width_Count = 26
                                    Case Else
                                        Sng_Print_X = 75.0!
                                        Sng_Print_Y = 4.4!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* ---- 取引先名(1) ----- *,* ---- 取引先名(2) ----- *", vbCrLf)
                                        Sng_Print_Row_Count = 2
                                        Int_Print_Row_Align = NSD_VerticalAlignment.Bottom
                                        Sng_Print_Width_Count = 26
                                End Select
                        End Select
#End Region
#Region "9.伝票番号"
                    ' Styles 8 and the other 6-line styles use an 8-digit number near the top edge
                    ' (Y 1.5 / 1.7). 5-line styles and style 7 use 11 digits lower down.
                    Case 11

                        ' The sample length equals the width in every branch: eleven 9s for width
                        ' 11 and eight 9s for width 8. Styles 2, 6 and 8 also move the number to X
                        ' 92.0 or 91.0 before the 5.0 shift.
                        Str_ItemName = "伝票番号"
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 76.2!
                                Sng_Print_Y = 7.0!
                                Str_SampleData = "99999999999" '著作者の伝票では11文字
                                Sng_Print_Width_Count = 11
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 76.2!
                                        Sng_Print_Y = 6.0!
                                        Str_SampleData = "99999999999" '著作者の伝票では11文字
                                        Sng_Print_Width_Count = 11
                                    Case 8
                                        Sng_Print_X = 91.0!
                                        Sng_Print_Y = 1.5!
                                        Str_SampleData = "99999999"
                                        Sng_Print_Width_Count = 8
                                    Case Else
                                        Sng_Print_X = 92.0!
                                        Sng_Print_Y = 1.7!
                                        Str_SampleData = "99999999"
                                        Sng_Print_Width_Count = 8
                                End Select
                        End Select
#End Region
#Region "10.納品場所"
                    ' This field and indices 13–16, 19–24 and 53 pick their position from the
                    ' style number itself, not from GetLineNo. A style number outside 0–8 matches
                    ' no case and keeps Y at 0.
                    Case 12

                        ' Worked case: style number 9 matches no branch below. It keeps X 9.0, the
                        ' single-row sample, width 17 and Y 0, and is stored at X 14.0, Y 0.
                        ' Styles 0, 1, 3, 4 and 5 also keep the default X, sample and width and
                        ' receive only a Y.
                        Str_ItemName = "納品場所"
                        ' Default X, sample and width. Only the style cases that reassign them
                        ' override these values.
                        Sng_Print_X = 9.0!
                        Str_SampleData = "* -  納品場所 - *"
                        Sng_Print_Width_Count = 17
                        Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                            ' Styles 0 and 1 share one Y, styles 3, 4 and 5 sit 0.5 higher, and
                            ' styles 2 and 6 use a two-row layout.
                            Case 0, 1
                                Sng_Print_Y = 22.9!
                            Case 3, 4, 5
                                Sng_Print_Y = 22.4!
                            ' Styles 2 and 6 print two centred rows, width 20, at X 11.0. All
                            ' other styles print a single row.
                            Case 2, 6
                                ' For styles 2 and 6 this field takes two rows from Y 20.8, and
                                ' 店出場所 for those styles starts 2.0 further on, at 22.8. Between
                                ' the two fields, the Y step is 1.0 for styles 0, 1, 3, 4 and 5,
                                ' 1.1 for style 7 and 1.8 for style 8.
                                Sng_Print_X = 11.0!
                                Sng_Print_Y = 20.8!
                                Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* -  納品場所(1) - *,* -  納品場所(2) - *", vbCrLf)
                                Sng_Print_Width_Count = 20
                                Sng_Print_Row_Count = 2.0!
                                Int_Print_Row_Align = NSD_VerticalAlignment.Center
                            Case 7
                                Sng_Print_X = 9.0!
                                Sng_Print_Y = 23.8!
                                Str_SampleData = "* -  納品場所 -- *"
                                Sng_Print_Width_Count = 18
                            Case 8
                                ' Style 8 starts half a unit left of the default, at X 8.5, so it
                                ' is stored at X 13.5.
                                Sng_Print_X = 8.5!
                                Sng_Print_Y = 21.4!
                                Str_SampleData = "* --- 納品場所 --- *"
                                Sng_Print_Width_Count = 20


                        End Select

#End Region
#Region "11.店出場所"
                    ' Same style grouping as 納品場所. Each Y is one unit below 納品場所 for the same
                    ' style (for example 22.9 → 23.9 for styles 0 and 1).
                    Case 13


                        Str_ItemName = "店出場所"
                        Sng_Print_X = 9.0!
                        Str_SampleData = "* -  店出場所 - *"
                        Sng_Print_Width_Count = 17
                        Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                Sng_Print_Y = 23.9!
                            Case 3, 4, 5
                                Sng_Print_Y = 23.4!
                            Case 2, 6
                                Sng_Print_X = 11.0!
                                Sng_Print_Y = 22.8!
                                Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* -  店出場所(1) - *,* -  店出場所(2) - *", vbCrLf)
                                Sng_Print_Width_Count = 20
                                Sng_Print_Row_Count = 2.0!
                                Int_Print_Row_Align = NSD_VerticalAlignment.Center
                            Case 7
                                Sng_Print_X = 9.0!
                                Sng_Print_Y = 24.9!
                                Str_SampleData = "* -  店出場所 -- *"
                                Sng_Print_Width_Count = 18
                            Case 8
                                Sng_Print_X = 8.5!
                                Sng_Print_Y = 23.2!
                                Str_SampleData = "* --- 店出場所 --- *"
                                Sng_Print_Width_Count = 20

                        End Select
#End Region
#Region "12.売場名"
                    ' 売場名, 内線電話 and 担当者 form a column at X 43.0 (41.0 for style 8), spaced about
                    ' one unit apart in Y.
                    Case 14

                        ' For styles 0 and 1, 売場名 shares Y 24.9 with the 日付 fields, and for styles
                        ' 3, 4 and 5 it shares Y 24.4 with them. On those styles the date parts at
                        ' X 9.0–18.0 and 売場名 at X 43.0 therefore lie on the same row.
                        Str_ItemName = "売場名"
                        Sng_Print_X = 43.0!
                        Str_SampleData = "売場名*"
                        Sng_Print_Width_Count = 7
                        Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                Sng_Print_Y = 24.9!
                            Case 3, 4, 5
                                Sng_Print_Y = 24.4!
                            Case 2, 6
                                Sng_Print_X = 43.2!
                                Sng_Print_Y = 25.0!
                            Case 7
                                Sng_Print_X = 43.0!
                                Sng_Print_Y = 25.6!
                            Case 8
                                ' Style 8 pads the sample to "*売場名*", widens the field to 8 and
                                ' moves it two units left, to X 41.0.
                                Str_SampleData = "*売場名*"
                                Sng_Print_Width_Count = 8
                                Sng_Print_X = 41.0!
                                Sng_Print_Y = 25.0!

                        End Select
#End Region
#Region "13.内線電話"
                    Case 15
                        ' 内線電話 is placed 1.0 after 売場名 in Y for styles 0 to 6, for example 24.9 →
                        ' 25.9. The step is 1.1 for style 7 (25.6 → 26.7) and also 1.1 for style 8
                        ' (25.0 → 26.1).
                        Str_ItemName = "内線電話"
                        Sng_Print_X = 43.0!
                        Str_SampleData = "内線電話"
                        Sng_Print_Width_Count = 7
                        Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                Sng_Print_Y = 25.9!
                            Case 3, 4, 5
                                Sng_Print_Y = 25.4!
                            Case 2, 6
                                Sng_Print_X = 43.2!
                                Sng_Print_Y = 26.0!
                            Case 7
                                Sng_Print_X = 43.0!
                                Sng_Print_Y = 26.7!
                            Case 8
                                ' Style 8 keeps the same four-character sample as the default but
                                ' gets width 8, like 売場名 and 担当者 for that style.
                                Str_SampleData = "内線電話"
                                Sng_Print_Width_Count = 8
                                Sng_Print_X = 41.0!
                                Sng_Print_Y = 26.1!

                        End Select
#End Region
#Region "14.担当者"
                    Case 16
                        ' 担当者 is placed 1.0 after 内線電話 in Y for styles 0, 1, 3, 4 and 5. The step
                        ' is 1.2 for styles 2 and 6 (26.0 → 27.2) and 1.1 for styles 7 and 8.
                        Str_ItemName = "担当者"
                        Sng_Print_X = 43.0!
                        Str_SampleData = "担当者*"
                        Sng_Print_Width_Count = 7
                        Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                Sng_Print_Y = 26.9!
                            Case 3, 4, 5
                                Sng_Print_Y = 26.4!
                            Case 2, 6
                                Sng_Print_X = 43.2!
                                Sng_Print_Y = 27.2!
                            Case 7
                                Sng_Print_X = 43.0!
                                Sng_Print_Y = 27.8!
                            Case 8
                                Str_SampleData = "*担当者*"
                                Sng_Print_Width_Count = 8
                                Sng_Print_X = 41.0!
                                Sng_Print_Y = 27.2!
                        End Select

#End Region
#Region "15.伝票種類"
                    ' Not printed. The sample names the slip form for each style. A style outside
                    ' 0–8 leaves the sample Nothing.
                    Case 17

                        ' The default position X 5.0, Y 28.5 holds for styles 0, 1, 3, 4, 5 and 8,
                        ' and style 7 moves to Y 29.0. For styles 2 and 6 this Y equals that of
                        ' 請求日 (index 53). The two are kept apart in X: 20.0 here against 9.7
                        ' there.
                        Str_ItemName = "伝票種類"
                        Bln_Print = False
                        Sng_Print_X = 5.0!
                        Sng_Print_Y = 28.5!

                        Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                            Case 0
                                Str_SampleData = "百貨店統一伝票仕入伝票買取5行 (H-01)"
                            Case 1
                                Str_SampleData = "百貨店統一伝票仕入伝票委託5行 (H -02)"
                            Case 2
                                ' Styles 2 and 6 start the label at X 20.0. All other styles keep
                                ' 5.0.
                                Sng_Print_X = 20.0!
                                Str_SampleData = "百貨店統一伝票仕入伝票委託6行 (H -04)"
                            Case 3
                                Str_SampleData = "百貨店統一伝票仕入伝票買取5行外税文字なし (H -05)"
                            Case 4
                                Str_SampleData = "百貨店統一伝票仕入伝票委託5行外税文字なし (H -06)"
                            Case 5
                                Str_SampleData = "百貨店統一伝票仕入伝票買取5行外税文字あり (H -07)"
                            Case 6
                                Sng_Print_X = 20.0!
                                Str_SampleData = "百貨店統一伝票仕入伝票買取6行"
                            Case 7
                                Sng_Print_X = 5.0!
                                Sng_Print_Y = 29.0!
                                Str_SampleData = "百貨店統一伝票仕入伝票6行"
                            Case 8
                                Str_SampleData = "百貨店統一伝票仕入伝票手書用買取"
                        End Select

                        ' Width 50 for every style, enough for the longest label.
                        Sng_Print_Width_Count = 50
#End Region
#Region "16.明細A欄"
                    ' 明細A欄: 5-line styles and style 7 use width 10. All other 6-line styles,
                    ' including style 8, use width 13 further left.
                    Case 18
                        ' 明細A欄 is a single row, at a Y just below the first detail line. The pairs
                        ' are 9.3 against 10.4 on 5-line styles, 8.0 against 9.4 for style 7, and
                        ' 7.2 against 8.4 for styles 2, 6 and 8. Each sample is as long as its
                        ' width, 10 or 13 characters.
                        Str_ItemName = "明細A欄"
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 12.0!
                                Sng_Print_Y = 9.3!
                                Str_SampleData = "*----A---*"
                                Sng_Print_Width_Count = 10

                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo

                                    Case 7
                                        Sng_Print_X = 12.0!
                                        Sng_Print_Y = 8.0!
                                        Str_SampleData = "*----A---*"
                                        Sng_Print_Width_Count = 10
                                    Case Else
                                        Sng_Print_X = 8.2!
                                        Sng_Print_Y = 7.2!
                                        Str_SampleData = "*-----A-----*"
                                        Sng_Print_Width_Count = 13

                                End Select

                        End Select
#End Region

#Region "17.日付(年)"
                    ' The date is split into year, month and day fields on one row. Only this year
                    ' field carries the date conversion and format.
                    Case 19

                        ' Worked case: style 0 sets X 10.0 and Y 24.9, so the year is stored at X
                        ' 15.0. Styles 3, 4 and 5 keep the default X 9.0 and are stored at X 14.0,
                        ' Y 24.4.
                        Str_ItemName = "日付(年)"
                        Sng_Print_X = 9.0!
                        Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                Sng_Print_Y = 24.9!
                                Sng_Print_X = 10.0!
                            Case 3, 4, 5
                                Sng_Print_Y = 24.4!
                            Case 2, 6
                                Sng_Print_X = 9.7!
                                Sng_Print_Y = 25.2!
                            Case 7
                                Sng_Print_X = 9.0!
                                Sng_Print_Y = 25.9!
                            Case 8
                                Sng_Print_X = 9.0!
                                Sng_Print_Y = 25.0!
                        End Select
                        Str_SampleData = "99"
                        ' Width 3 with a 2-character sample gives the year one extra column.
                        Sng_Print_Width_Count = 3

                        ' Date conversion is on with format yyMMdd for this field only. The month
                        ' and day fields (20, 21) do not set it.
                        Bln_DayChange = True
                        Str_DayChangeFormat = "yyMMdd"
#End Region
#Region "18.日付(月)"
                    ' Same style grouping as the year. X steps 9.0 → 14.0 → 18.0 for year, month
                    ' and day, shifted +0.7 for styles 2 and 6.
                    Case 20
                        ' The year moves to X 10.0 for styles 0 and 1, but the month keeps X 14.0
                        ' for those styles. The gap from year to month there is therefore 4.0
                        ' instead of 5.0.
                        Str_ItemName = "日付(月)"
                        Sng_Print_X = 14.0!
                        Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                Sng_Print_Y = 24.9!
                            Case 3, 4, 5
                                Sng_Print_Y = 24.4!
                            Case 2, 6
                                Sng_Print_X = 14.7!
                                Sng_Print_Y = 25.2!
                            Case 7
                                Sng_Print_X = 14.0!
                                Sng_Print_Y = 25.9!
                            Case 8
                                Sng_Print_X = 14.0!
                                Sng_Print_Y = 25.0!
                        End Select

                        Str_SampleData = "99"

                        Sng_Print_Width_Count = 2
#End Region
#Region "19.日付(日)"
                    ' The day X of 18.0 is 4.0 after the month for every style. Styles 2 and 6
                    ' shift both by the same 0.7, giving 14.7 and 18.7.
                    Case 21
                        Str_ItemName = "日付(日)"
                        Sng_Print_X = 18.0!
                        Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                Sng_Print_Y = 24.9!
                            Case 3, 4, 5
                                Sng_Print_Y = 24.4!
                            Case 2, 6
                                Sng_Print_X = 18.7!
                                Sng_Print_Y = 25.2!
                            Case 7
                                Sng_Print_X = 18.0!
                                Sng_Print_Y = 25.9!
                            Case 8
                                Sng_Print_X = 18.0!
                                Sng_Print_Y = 25.0!
                        End Select
                        Str_SampleData = "99"

                        Sng_Print_Width_Count = 2
#End Region
#Region "20.納期(年)"
                    ' 納期 repeats the 日付 layout one row lower. For styles 0 and 1, Y goes 24.9 →
                    ' 25.9.
                    Case 22

                        ' The 納期 row is 1.8 after the 日付 row in Y for styles 2 and 6 (25.2 → 27.0)
                        ' and for style 8 (25.0 → 26.8). Styles 3, 4, 5 and 7 step 1.0 instead.
                        Str_ItemName = "納期(年)"
                        Sng_Print_X = 9.0!
                        Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                Sng_Print_Y = 25.9!
                                Sng_Print_X = 10.0!
                            Case 3, 4, 5
                                Sng_Print_Y = 25.4!
                            Case 2, 6
                                Sng_Print_X = 9.7!
                                Sng_Print_Y = 27.0!
                            Case 7
                                Sng_Print_X = 9.0!
                                Sng_Print_Y = 26.9!
                            Case 8
                                Sng_Print_X = 9.0!
                                Sng_Print_Y = 26.8!
                        End Select
                        Str_SampleData = "99"
                        Sng_Print_Width_Count = 3
                        ' As with 日付(年), only the year part of 納期 turns on date conversion.
                        Bln_DayChange = True
                        Str_DayChangeFormat = "yyMMdd"
#End Region
#Region "21.納期(月)"
                    ' 納期(月) mirrors 日付(月): X 14.0 for every style except 14.7 for styles 2 and 6,
                    ' with the 納期 Y of each style.
                    Case 23
                        Str_ItemName = "納期(月)"
                        Sng_Print_X = 14.0!
                        Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                Sng_Print_Y = 25.9!
                            Case 3, 4, 5
                                Sng_Print_Y = 25.4!
                            Case 2, 6
                                Sng_Print_X = 14.7!
                                Sng_Print_Y = 27.0!
                            Case 7
                                Sng_Print_X = 14.0!
                                Sng_Print_Y = 26.9!
                            Case 8
                                Sng_Print_X = 14.0!
                                Sng_Print_Y = 26.8!
                        End Select

                        Str_SampleData = "99"

                        Sng_Print_Width_Count = 2

#End Region
#Region "22.納期(日)"
                    ' 納期(日) repeats the 日付(日) X values and takes the 納期 Y for each style, so the
                    ' three 納期 parts share one row.
                    Case 24
                        Str_ItemName = "納期(日)"
                        Sng_Print_X = 18.0!

                        Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                            Case 0, 1
                                Sng_Print_Y = 25.9!
                            Case 3, 4, 5
                                Sng_Print_Y = 25.4!
                            Case 2, 6
                                Sng_Print_X = 18.7!
                                Sng_Print_Y = 27.0!
                            Case 7
                                Sng_Print_X = 18.0!
                                Sng_Print_Y = 26.9!
                            Case 8
                                Sng_Print_X = 18.0!
                                Sng_Print_Y = 26.8!
                        End Select

                        Str_SampleData = "99"

                        Sng_Print_Width_Count = 2


#End Region
#Region "23.明細情報"
                    ' Heading for the detail block. It is not printed but reserves Int_DataRow
                    ' slots like the detail fields.
                    Case 25
                        ' Although it is not printed, the heading receives Int_DataRow slots. Its
                        ' three per-row arrays therefore get five or six entries after the ReDim
                        ' in the With block, the same as each detail field.
                        Bln_Print = False
                        Str_ItemName = "明細情報"
                        Int_MaxPrintDataCount = Int_DataRow
                        Int_ItemStyle = NSD_PrintOutItem_Style.Style_Name
#End Region
#Region "23.商品№"
                    ' Not printed. It shares its position with A欄の内容 (index 27) for every style.
                    Case 26
                        ' On styles 2 and 6 this is stored at X 12.0, Y 8.4. For those styles and
                        ' for style 8 the detail lines start at Y 8.4, against 9.4 for style 7 and
                        ' 10.4 on 5-line styles.
                        Str_ItemName = "商品№"
                        Bln_Print = False
                        Str_SampleData = "*商品№*"
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 10.0!
                                Sng_Print_Y = 10.4!
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 10.0!
                                        Sng_Print_Y = 9.4!
                                    Case 8
                                        Sng_Print_X = 5.3!
                                        Sng_Print_Y = 8.4!
                                        Sng_Print_Width_Space = 1.5!
                                    Case Else
                                        Sng_Print_X = 7.0!
                                        Sng_Print_Y = 8.4!
                                End Select
                        End Select
                        ' Width 8 applies to every style, although the sample "*商品№*" is only five
                        ' characters long. For style 8 it combines with the 1.5 spacing set in
                        ' that branch.
                        Sng_Print_Width_Count = 8

                        ' Every detail-row field sets Int_MaxPrintDataCount to Int_DataRow and
                        ' Sng_Print_AddY to 2.0. For style 7, 9.4 + 6 × 2.0 = 21.4, which is the Y
                        ' of B欄 for style 7.
                        Int_MaxPrintDataCount = Int_DataRow
                        Sng_Print_AddY = 2.0!
#End Region
#Region "24.A欄の内容"
                    ' Sample rows match the widths. "*----(A1)---*" is 13 characters for width 13,
                    ' style 8's "*--(A1)--*" is 10 for width 10, and the rows for styles 2 and 6
                    ' are 15 for width 15.
                    Case 27
                        Str_ItemName = "A欄の内容"
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 10.0!
                                Sng_Print_Y = 10.4!
                                Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*----(A1)---*,*----(A2)---*", vbCrLf)
                                Sng_Print_Width_Count = 13

                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo

                                    Case 7
                                        Sng_Print_X = 10.0!
                                        Sng_Print_Y = 9.4!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*----(A1)---*,*----(A2)---*", vbCrLf)
                                        Sng_Print_Width_Count = 13
                                    Case 8
                                        Sng_Print_X = 5.3!
                                        Sng_Print_Y = 8.4!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*--(A1)--*,*--(A2)--*", vbCrLf)
                                        Sng_Print_Width_Count = 10
                                        Sng_Print_Width_Space = 1.5!
                                    Case Else
                                        Sng_Print_X = 7.0!
                                        Sng_Print_Y = 8.4!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*-----(A1)----*,*-----(A2)----*", vbCrLf)
                                        ' Widest A column, used by the 6-line styles other than 7
                                        ' and 8.
                                        Sng_Print_Width_Count = 15
                                End Select

                        End Select
                        Sng_Print_Row_Count = 2.0!
                        Int_Print_Row_Align = NSD_VerticalAlignment.Center


                        Int_MaxPrintDataCount = Int_DataRow
                        Sng_Print_AddY = 2.0!
#End Region
#Region "24.品名"
                    Case 28

                        ' On 5-line styles and style 7, 品名 uses 11-character rows "*---(1)---*"
                        ' for width 11. Styles 2 and 6 add a dash and use width 12. Style 8 moves
                        ' left to X 21.0 with width 14.
                        Str_ItemName = "品名"
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 24.0!
                                Sng_Print_Y = 10.4!
                                Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*---(1)---*,*---(2)---*", vbCrLf)
                                Sng_Print_Width_Count = 11
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo

                                    Case 7
                                        Sng_Print_X = 24.0!
                                        Sng_Print_Y = 9.4!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*---(1)---*,*---(2)---*", vbCrLf)
                                        Sng_Print_Width_Count = 11
                                    Case 8
                                        Sng_Print_X = 21.0!
                                        Sng_Print_Y = 8.4!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*----(1)----*,*----(2)----*", vbCrLf)
                                        Sng_Print_Width_Count = 14
                                    Case Else
                                        Sng_Print_X = 23.0!
                                        Sng_Print_Y = 8.4!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*---(1)----*,*---(2)----*", vbCrLf)
                                        Sng_Print_Width_Count = 12
                                End Select

                        End Select
                        Sng_Print_Row_Count = 2.0!
                        Int_Print_Row_Align = NSD_VerticalAlignment.Center

                        Int_MaxPrintDataCount = Int_DataRow
                        Sng_Print_AddY = 2.0!
#End Region

#Region "26.発注数量"
                    ' Right-aligned in a fixed count of 5 characters. Each sample row has 5 digits
                    ' to match Int_Print_FixCount.
                    Case 29
                        ' 発注数量 prints one five-digit value per row in two centred rows within each
                        ' detail line. The quantities at 30 and 31 instead take one row each, at
                        ' two different Y values.
                        Str_ItemName = "発注数量"
                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("99999,99999", vbCrLf)
                        ' With Style_FixInputCount, Int_Print_FixCount and
                        ' Int_Print_FixCount_Align set the field width, so Sng_Print_Width_Count
                        ' stays 0 here.
                        Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 5
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 3.5!
                                Sng_Print_Y = 10.4!
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 3.5!
                                        Sng_Print_Y = 9.4!
                                    Case 8
                                        ' Style 8 starts at X 0.2, which is stored as 5.2 after
                                        ' the shift.
                                        Sng_Print_X = 0.2!
                                        Sng_Print_Y = 8.4!
                                    Case Else
                                        Sng_Print_X = 1.2!
                                        Sng_Print_Y = 8.4!

                                End Select
                        End Select
                        Sng_Print_Row_Count = 2.0!
                        Int_Print_Row_Align = NSD_VerticalAlignment.Center

                        Int_MaxPrintDataCount = Int_DataRow
                        Sng_Print_AddY = 2.0!
#End Region
#Region "27.訂正納品数量"
                    ' The corrected quantity sits one unit above 納品数量 inside the same 2.0 detail
                    ' row (10.4 vs 11.4 on 5-line styles). The same pairing applies to 訂正原価金額/原価金額
                    ' and 訂正売価金額/売価金額.
                    Case 30
                        ' For style 8 the quantity pair uses five digits at X 33.4. Styles 2 and 6
                        ' use seven digits at X 34.9, one more than the six used by the 5-line
                        ' styles and style 7.
                        Str_ItemName = "訂正納品数量"
                        Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        ' Spacing is 1.0 by default. Style 8 widens it to 1.5 in its branch.
                        Sng_Print_Width_Space = 1.0!
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 35.0!
                                Sng_Print_Y = 10.4!
                                ' The sample length always equals Int_Print_FixCount ("123456"
                                ' with 6), so the preview fills the field exactly.
                                Str_SampleData = "123456"
                                Int_Print_FixCount = 6
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 35.0!
                                        Sng_Print_Y = 9.4!
                                        Str_SampleData = "123456"
                                        Int_Print_FixCount = 6
                                    Case 8
                                        Sng_Print_X = 33.4!
                                        Sng_Print_Y = 8.4!
                                        Str_SampleData = "12345"
                                        Int_Print_FixCount = 5
                                        Sng_Print_Width_Space = 1.5!
                                    Case Else
                                        Sng_Print_X = 34.9!
                                        Sng_Print_Y = 8.4!
                                        Str_SampleData = "1234567"
                                        Int_Print_FixCount = 7

                                End Select
                        End Select
                        Int_MaxPrintDataCount = Int_DataRow

                        Sng_Print_AddY = 2.0!
#End Region
#Region "28.納品数量"
                    Case 31
                        ' This is the second row of the quantity pair. The sample changes from the
                        ' digits "123456" used in 訂正納品数量 to nines, but the digit counts per style
                        ' are the same: six, five for style 8, and seven for styles 2 and 6.
                        Str_ItemName = "納品数量"

                        Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Space = 1.0!
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 35.0!
                                Sng_Print_Y = 11.4!
                                Str_SampleData = "999999"
                                Int_Print_FixCount = 6
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 35.0!
                                        Sng_Print_Y = 10.4!
                                        Str_SampleData = "999999"
                                        Int_Print_FixCount = 6
                                    Case 8
                                        Sng_Print_X = 33.4!
                                        Sng_Print_Y = 9.4!
                                        Str_SampleData = "99999"
                                        Int_Print_FixCount = 5
                                        Sng_Print_Width_Space = 1.5!
                                    Case Else
                                        Sng_Print_X = 34.9!
                                        Sng_Print_Y = 9.4!
                                        Str_SampleData = "9999999"
                                        Int_Print_FixCount = 7
                                End Select
                        End Select
                        Int_MaxPrintDataCount = Int_DataRow

                        Sng_Print_AddY = 2.0!
#End Region

#Region "29.単位"
                    ' One-character unit column, width 1, repeated on every detail line.
                    Case 32
                        ' For styles 2, 6 and 8 the unit sits at Y 9.4, the same Y as 納品数量. On
                        ' 5-line styles and style 7 it sits at the Y of 訂正納品数量 instead, 10.4 and
                        ' 9.4. The sample is a single half-width character, for width 1.
                        Str_ItemName = "単位"
                        Str_SampleData = "ｺ"
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 42.3!
                                Sng_Print_Y = 10.4!
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 42.3!
                                        Sng_Print_Y = 9.4!
                                    Case 8
                                        Sng_Print_X = 40.8!
                                        Sng_Print_Y = 9.4!
                                    Case Else
                                        Sng_Print_X = 42.3!
                                        Sng_Print_Y = 9.4!

                                End Select
                        End Select

                        Sng_Print_Width_Count = 1

                        Int_MaxPrintDataCount = Int_DataRow
                        Sng_Print_AddY = 2.0!
#End Region
#Region "30.原価単価"
                    ' The digit count depends on the style: 8 for 5-line and style 7, 7 for style
                    ' 8, and 9 for the other 6-line styles.
                    Case 33
                        ' 原価単価 is placed only at the second Y of each detail line: 11.4 on 5-line
                        ' styles, 10.4 for style 7 and 9.4 for styles 2, 6 and 8. These are the
                        ' same Y values as 納品数量 for each style.
                        Str_ItemName = "原価単価"
                        Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Space = 1.0!
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 42.0!
                                Sng_Print_Y = 11.4!
                                Str_SampleData = "99999999"
                                Int_Print_FixCount = 8
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 42.0!
                                        Sng_Print_Y = 10.4!
                                        Str_SampleData = "99999999"
                                        Int_Print_FixCount = 8
                                    Case 8
                                        Sng_Print_X = 42.3!
                                        Sng_Print_Y = 9.4!
                                        Str_SampleData = "9999999"
                                        Int_Print_FixCount = 7
                                        Sng_Print_Width_Space = 1.5!
                                    Case Else
                                        Sng_Print_X = 43.9!
                                        Sng_Print_Y = 9.4!
                                        Str_SampleData = "999999999"
                                        Int_Print_FixCount = 9
                                End Select

                        End Select

                        Int_MaxPrintDataCount = Int_DataRow
                        Sng_Print_AddY = 2.0!
#End Region
#Region "31.訂正原価金額"
                    ' Upper row of the 原価金額 pair. Digit counts and X match index 35; only Y is one
                    ' unit higher.
                    Case 34
                        ' Stored X is 56.0 on 5-line styles and style 7, 57.6 for style 8, and
                        ' 59.9 for styles 2 and 6. Style 8 keeps the eight digits of the 5-line
                        ' styles, while styles 2 and 6 use ten.
                        Str_ItemName = "訂正原価金額"

                        Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Space = 1.0!

                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 51.0!
                                Sng_Print_Y = 10.4!
                                Str_SampleData = "99999999"
                                Int_Print_FixCount = 8
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 51.0!
                                        Sng_Print_Y = 9.4!
                                        Str_SampleData = "99999999"
                                        Int_Print_FixCount = 8
                                    Case 8
                                        Sng_Print_X = 52.6!
                                        Sng_Print_Y = 8.4!
                                        Str_SampleData = "99999999"
                                        Int_Print_FixCount = 8
                                        Sng_Print_Width_Space = 1.5!
                                    Case Else
                                        Sng_Print_X = 54.9!
                                        Sng_Print_Y = 8.4!
                                        Str_SampleData = "9999999999"
                                        Int_Print_FixCount = 10
                                End Select
                        End Select
                        Int_MaxPrintDataCount = Int_DataRow
                        Sng_Print_AddY = 2.0!
#End Region
#Region "32.原価金額"
                    ' Lower row of the 原価金額 pair. It must keep the same X and FixCount as index 34
                    ' so the two values line up.
                    Case 35
                        ' The Y of this second row is 11.4 on 5-line styles, 10.4 for style 7 and
                        ' 9.4 for styles 2, 6 and 8. These are the same Y values as 原価単価 and 納品数量
                        ' for each style.
                        Str_ItemName = "原価金額"

                        Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Space = 1.0!
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 51.0!
                                Sng_Print_Y = 11.4!
                                Str_SampleData = "99999999"
                                Int_Print_FixCount = 8
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 51.0!
                                        Sng_Print_Y = 10.4!
                                        Str_SampleData = "99999999"
                                        Int_Print_FixCount = 8
                                    Case 8
                                        Sng_Print_X = 52.6!
                                        Sng_Print_Y = 9.4!
                                        Str_SampleData = "99999999"
                                        Int_Print_FixCount = 8
                                        Sng_Print_Width_Space = 1.5!
                                    Case Else
                                        Sng_Print_X = 54.9!
                                        Sng_Print_Y = 9.4!
                                        Str_SampleData = "9999999999"
                                        Int_Print_FixCount = 10
                                End Select
                        End Select
                        Int_MaxPrintDataCount = Int_DataRow
                        Sng_Print_AddY = 2.0!

#End Region
#Region "33.引合"
                    ' Two bottom-aligned rows per detail line. Style 7 and the 5-line styles use
                    ' width 5; the others use width 6.
                    Case 36
                        ' Rows of "*H1-*" are five characters for width 5, and rows of "*H1--*"
                        ' are six for width 6. On 5-line styles and style 7, 引合 sits at X 78.3,
                        ' the same X as C欄 in the footer. Styles 2, 6 and 8 move it left, to 65.0
                        ' or 66.2.
                        Str_ItemName = "引合"
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 78.3!
                                Sng_Print_Y = 10.4!
                                Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*H1-*,*H2-*", vbCrLf)
                                Sng_Print_Width_Count = 5
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 78.3!
                                        Sng_Print_Y = 9.4!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*H1-*,*H2-*", vbCrLf)
                                        Sng_Print_Width_Count = 5
                                    Case 8
                                        Sng_Print_X = 65.0!
                                        Sng_Print_Y = 8.4!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*H1--*,*H2--*", vbCrLf)
                                        Sng_Print_Width_Count = 6
                                    Case Else
                                        Sng_Print_X = 66.2!
                                        Sng_Print_Y = 8.4!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*H1--*,*H2--*", vbCrLf)
                                        Sng_Print_Width_Count = 6

                                End Select
                        End Select


                        Sng_Print_Row_Count = 2.0!
                        Int_Print_Row_Align = NSD_VerticalAlignment.Bottom
                        Int_MaxPrintDataCount = Int_DataRow
                        Sng_Print_AddY = 2.0!

#End Region
#Region "33.売価単価"
                    ' Digit counts: 8 for 5-line and style 7, 7 for style 8, and 10 for the other
                    ' 6-line styles.
                    Case 37
                        ' 売価単価 uses the second Y of the detail line like 原価単価, at X 60.0 on 5-line
                        ' styles and style 7. For styles 2 and 6 it has ten digits, against nine
                        ' for 原価単価.
                        Str_ItemName = "売価単価"
                        Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Space = 1.0!
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 60.0!
                                Sng_Print_Y = 11.4!
                                Str_SampleData = "99999999"
                                Int_Print_FixCount = 8
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 60.0!
                                        Sng_Print_Y = 10.4!
                                        Str_SampleData = "99999999"
                                        Int_Print_FixCount = 8
                                    Case 8
                                        Sng_Print_X = 70.5!
                                        Sng_Print_Y = 9.4!
                                        Str_SampleData = "9999999"
                                        Int_Print_FixCount = 7
                                        Sng_Print_Width_Space = 1.5!
                                    Case Else
                                        Sng_Print_X = 71.9!
                                        Sng_Print_Y = 9.4!
                                        Str_SampleData = "9999999999"
                                        Int_Print_FixCount = 10
                                End Select
                        End Select
                        Int_MaxPrintDataCount = Int_DataRow
                        Sng_Print_AddY = 2.0!
#End Region
#Region "33.訂正売価金額"
                    ' Upper row of the 売価金額 pair. X and FixCount match index 39.
                    Case 38

                        ' Stored X is 74.0 on 5-line styles and style 7, 86.0 for style 8, and
                        ' 87.9 for styles 2 and 6. The eleven-digit field for styles 2 and 6 is
                        ' the widest detail amount.
                        Str_ItemName = "訂正売価金額"

                        Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Space = 1.0!

                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 69.0!
                                Sng_Print_Y = 10.4!
                                Str_SampleData = "99999999"
                                Int_Print_FixCount = 8
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 69.0!
                                        Sng_Print_Y = 9.4!
                                        Str_SampleData = "99999999"
                                        Int_Print_FixCount = 8
                                    Case 8
                                        Sng_Print_X = 81.0!
                                        Sng_Print_Y = 8.4!
                                        Str_SampleData = "99999999"
                                        Int_Print_FixCount = 8
                                        Sng_Print_Width_Space = 1.5!
                                    Case Else
                                        Sng_Print_X = 82.9!
                                        Sng_Print_Y = 8.4!
                                        Str_SampleData = "99999999999"
                                        Int_Print_FixCount = 11
                                End Select
                        End Select

                        Int_MaxPrintDataCount = Int_DataRow
                        Sng_Print_AddY = 2.0!
#End Region

#Region "33.売価金額"
                    ' Lower row of the 売価金額 pair. It must stay aligned with index 38.
                    Case 39

                        ' The Y of this second row follows the other second-row amounts: 11.4,
                        ' 10.4 for style 7, and 9.4 for styles 2, 6 and 8.
                        Str_ItemName = "売価金額"

                        Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Space = 1.0!

                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 69.0!
                                Sng_Print_Y = 11.4!
                                Str_SampleData = "99999999"
                                Int_Print_FixCount = 8
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 69.0!
                                        Sng_Print_Y = 10.4!
                                        Str_SampleData = "99999999"
                                        Int_Print_FixCount = 8
                                    Case 8
                                        Sng_Print_X = 81.0!
                                        Sng_Print_Y = 9.4!
                                        Str_SampleData = "99999999"
                                        Int_Print_FixCount = 8
                                        Sng_Print_Width_Space = 1.5!
                                    Case Else
                                        Sng_Print_X = 82.9!
                                        Sng_Print_Y = 9.4!
                                        Str_SampleData = "99999999999"
                                        Int_Print_FixCount = 11
                                End Select
                        End Select

                        Int_MaxPrintDataCount = Int_DataRow
                        Sng_Print_AddY = 2.0!
#End Region
#Region "33.D欄"
                    ' Only style 7 uses the D-prefixed sample. Width 5 and two centred rows apply
                    ' to every style.
                    Case 40
                        ' D欄 sets no spacing, so it keeps 0, while the amount columns before it
                        ' use 1.0 or 1.5. Each sample row here, including "*D1-*", is five
                        ' characters, matching width 5.
                        Str_ItemName = "D欄"
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 83.3!
                                Sng_Print_Y = 10.4!
                                Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*-1-*,*-2-*", vbCrLf)
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 83.3!
                                        Sng_Print_Y = 9.4!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*D1-*,*D2-*", vbCrLf)
                                    Case 8
                                        Sng_Print_X = 93.2!
                                        Sng_Print_Y = 8.4!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*-1-*,*-2-*", vbCrLf)
                                    Case Else
                                        Sng_Print_X = 95.2!
                                        Sng_Print_Y = 8.4!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*-1-*,*-2-*", vbCrLf)
                                End Select
                        End Select

                        Sng_Print_Row_Count = 2.0!
                        Int_Print_Row_Align = NSD_VerticalAlignment.Center

                        Sng_Print_Width_Count = 5
                        Int_MaxPrintDataCount = Int_DataRow
                        Sng_Print_AddY = 2.0!
#End Region
#Region "33.フッター情報"
                    ' Heading for the footer block. It is not printed and has no position.
                    Case 41
                        ' Entries from here up to index 50 have a single data slot and AddY 0,
                        ' unlike the detail entries that come before this heading.
                        Bln_Print = False
                        Str_ItemName = "フッター情報"
                        Int_ItemStyle = NSD_PrintOutItem_Style.Style_Name
#End Region
#Region "34.B欄"
                    ' On 5-line styles B欄 starts at Y 20.4, which is 10.4 + 5 × 2.0, right below
                    ' the last detail row. Styles 8 and the other 6-line styles use four rows at X
                    ' 41.7 / 42.7 instead of two.
                    Case 42
                        ' For styles 2, 6 and 8, B欄 starts at Y 20.3, the same Y as C欄 for those
                        ' styles. Its four sample rows, "*B(1)-*" to "*B(4)-*", are seven
                        ' characters each, for width 7.
                        Str_ItemName = "B欄"
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 14.0!
                                Sng_Print_Y = 20.4!
                                Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*---B(1)----*,*---B(2)----*", vbCrLf)
                                Sng_Print_Row_Count = 2.0!
                                Int_Print_Row_Align = NSD_VerticalAlignment.Center
                                Sng_Print_Width_Count = 13
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 14.0!
                                        Sng_Print_Y = 21.4!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*---B(1)----*,*---B(2)----*", vbCrLf)
                                        Sng_Print_Row_Count = 2.0!
                                        Int_Print_Row_Align = NSD_VerticalAlignment.Center
                                        Sng_Print_Width_Count = 13
                                    Case 8
                                        Sng_Print_X = 41.7!
                                        Sng_Print_Y = 20.3!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*B(1)-*,*B(2)-*,*B(3)-*,*B(4)-*", vbCrLf)
                                        Sng_Print_Row_Count = 4
                                        Int_Print_Row_Align = NSD_VerticalAlignment.Center
                                        Sng_Print_Width_Count = 7
                                    Case Else
                                        Sng_Print_X = 42.7!
                                        Sng_Print_Y = 20.3!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*B(1)-*,*B(2)-*,*B(3)-*,*B(4)-*", vbCrLf)
                                        Sng_Print_Row_Count = 4
                                        Int_Print_Row_Align = NSD_VerticalAlignment.Center
                                        Sng_Print_Width_Count = 7
                                End Select
                        End Select

#End Region
#Region "35.C欄"
                    ' Three rows for 5-line styles and style 7, four rows for the others. The
                    ' vertical alignment set after the Select is Center for all of them.
                    Case 43
                        ' The rows "*C1 *" for 5-line styles and style 7 are five characters, for
                        ' width 5. The four-row samples for styles 2, 6 and 8 are twelve
                        ' characters, for width 12. On 5-line styles C欄 starts at Y 25.5, close to
                        ' 摘要 at 25.2.
                        Str_ItemName = "C欄"
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 78.3!
                                Sng_Print_Y = 25.5!
                                Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*C1 *,*C2 *,*C3 *", vbCrLf)
                                Sng_Print_Row_Count = 3
                                Sng_Print_Width_Count = 5
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 78.3!
                                        Sng_Print_Y = 26.0!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("*C1 *,*C2 *,*C3 *", vbCrLf)
                                        Sng_Print_Row_Count = 3
                                        Sng_Print_Width_Count = 5
                                    Case 8
                                        Sng_Print_X = 66.0!
                                        Sng_Print_Y = 20.3!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* - C(1) - *,* - C(2) - *,* - C(3) - *,* - C(4) - *", vbCrLf)
                                        Sng_Print_Row_Count = 4
                                        Sng_Print_Width_Count = 12
                                    Case Else
                                        Sng_Print_X = 67.0!
                                        Sng_Print_Y = 20.3!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* - C(1) - *,* - C(2) - *,* - C(3) - *,* - C(4) - *", vbCrLf)
                                        Sng_Print_Row_Count = 4
                                        Sng_Print_Width_Count = 12
                                End Select
                        End Select
                        Int_Print_Row_Align = NSD_VerticalAlignment.Center
#End Region
#Region "36.摘要"
                    ' Default position used by 5-line styles. Every 6-line style overrides it in
                    ' the branch below.
                    Case 44

                        ' Style 7 sets the same X 53.0 again and moves Y to 26.0. Styles 2, 6 and
                        ' 8 share the inner Case Else, so all three are stored at X 59.2, Y 25.2.
                        Str_ItemName = "摘要"
                        Sng_Print_X = 53.0!
                        Sng_Print_Y = 25.2!

                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* ------ 摘要(1) ------- *,* ------ 摘要(2) ------- *,* ------ 摘要(3) ------- *", vbCrLf)
                                Sng_Print_Row_Count = 3
                                Sng_Print_Width_Count = 25
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 53.0!
                                        Sng_Print_Y = 26.0!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* ------ 摘要(1) ------- *,* ------ 摘要(2) ------- *,* ------ 摘要(3) ------- *", vbCrLf)
                                        Sng_Print_Row_Count = 3
                                        Sng_Print_Width_Count = 25
                                    ' Styles 8 and the other 6-line styles print a wider field
                                    ' (width 40) than the 5-line styles and style 7 (width 25).
                                    Case Else
                                        Sng_Print_X = 54.2!
                                        Sng_Print_Y = 25.2!
                                        Str_SampleData = Me.Cls_Item.Cls_NSDString.NSDJoin("* ------------- 摘要(1) -------------- *,* ------------- 摘要(2) -------------- *,* ------------- 摘要(3) -------------- *", vbCrLf)
                                        Sng_Print_Row_Count = 3
                                        Sng_Print_Width_Count = 40
                                End Select
                        End Select
                        Int_Print_Row_Align = NSD_VerticalAlignment.Center
#End Region
#Region "37.納品合計数"
                    ' 納品合計数 and 納品訂正合計数 mirror the detail quantity pair in the footer, two units
                    ' apart in Y (21.4 vs 23.4 on 5-line styles).
                    Case 45
                        ' For styles 2 and 6, 納品合計数 uses nine digits, while 納品訂正合計数 (46) keeps six
                        ' for every style. Style 8 uses six in both.
                        Str_ItemName = "納品合計数"
                        Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Space = 1.0!

                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 35.0!
                                Sng_Print_Y = 21.4!
                                Str_SampleData = "999999"
                                Int_Print_FixCount = 6
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 35.0!
                                        Sng_Print_Y = 22.3!
                                        Str_SampleData = "999999"
                                        Int_Print_FixCount = 6
                                    Case 8
                                        ' Style 8 puts both quantity totals at X 32.0, with six
                                        ' digits and 1.5 spacing.
                                        Sng_Print_X = 32.0!
                                        Sng_Print_Y = 21.3!
                                        Str_SampleData = "999999"
                                        Int_Print_FixCount = 6
                                        Sng_Print_Width_Space = 1.5!
                                    Case Else
                                        Sng_Print_X = 32.9!
                                        Sng_Print_Y = 21.3!
                                        Str_SampleData = "999999999"
                                        Int_Print_FixCount = 9
                                End Select
                        End Select

#End Region
#Region "38.納品訂正合計数"
                    ' Spacing is set inside each branch rather than up front. Every branch sets
                    ' it, so no style is left at 0.
                    Case 46

                        ' For styles 2 and 6 the corrected total starts at X 33.1, 0.2 more than
                        ' the 32.9 used by 納品合計数 on those styles.
                        Str_ItemName = "納品訂正合計数"

                        Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 35.0!
                                Sng_Print_Y = 23.4!
                                Str_SampleData = "999999"
                                Int_Print_FixCount = 6
                                Sng_Print_Width_Space = 1.0!
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 35.0!
                                        Sng_Print_Y = 24.3!
                                        Str_SampleData = "999999"
                                        Int_Print_FixCount = 6
                                        Sng_Print_Width_Space = 1.0!
                                    Case 8
                                        Sng_Print_X = 32.0!
                                        Sng_Print_Y = 23.3!
                                        Str_SampleData = "999999"
                                        Int_Print_FixCount = 6
                                        Sng_Print_Width_Space = 1.5!
                                    Case Else
                                        Sng_Print_X = 33.1!
                                        Sng_Print_Y = 23.3!
                                        Str_SampleData = "999999"
                                        Int_Print_FixCount = 6
                                        Sng_Print_Width_Space = 1.5!
                                End Select

                        End Select


#End Region
#Region "39.合計原価金額" '(売上A1)
                    ' Footer total of 原価金額. It uses 9 digits, or 12 for the 6-line styles other
                    ' than 7 and 8.
                    Case 47

                        ' In the footer the plain total comes first in Y and the corrected total
                        ' second: 21.4 against 23.4 on 5-line styles, 22.3 against 24.3 for style
                        ' 7, and 21.3 against 23.3 for styles 2, 6 and 8. In the detail block the
                        ' order is the other way round: the corrected value has the smaller Y.
                        Str_ItemName = "合計原価金額"

                        Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Space = 1.0!
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 50.0!
                                Sng_Print_Y = 21.4!
                                Str_SampleData = "999999999"
                                Int_Print_FixCount = 9
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 50.0!
                                        Sng_Print_Y = 22.3!
                                        Str_SampleData = "999999999"
                                        Int_Print_FixCount = 9
                                    Case 8
                                        ' Style 8 places both cost totals at X 51.2 (stored 56.2)
                                        ' and both selling totals at 79.5 (stored 84.5), with 1.5
                                        ' spacing for all four.
                                        Sng_Print_X = 51.2!
                                        Sng_Print_Y = 21.3!
                                        Str_SampleData = "999999999"
                                        Int_Print_FixCount = 9
                                        Sng_Print_Width_Space = 1.5!
                                    Case Else
                                        Sng_Print_X = 52.9!
                                        Sng_Print_Y = 21.3!
                                        Str_SampleData = "999999999999"
                                        Int_Print_FixCount = 12
                                End Select

                        End Select
#End Region
#Region "40.合計訂正原価金額"    '(売上A2)

                    ' Corrected cost total. Unlike index 47, its FixCount is 9 for every style.
                    Case 48


                        ' 合計訂正原価金額 shares its X with 合計原価金額 for every style (50.0, 51.2, 52.9).
                        ' Only the digit count differs, on styles 2 and 6.
                        Str_ItemName = "合計訂正原価金額"

                        Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 50.0!
                                Sng_Print_Y = 23.4!
                                Str_SampleData = "999999999"
                                Int_Print_FixCount = 9
                                Sng_Print_Width_Space = 1.0!
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 50.0!
                                        Sng_Print_Y = 24.3!
                                        Str_SampleData = "999999999"
                                        Int_Print_FixCount = 9
                                        Sng_Print_Width_Space = 1.0!
                                    Case 8
                                        Sng_Print_X = 51.2!
                                        Sng_Print_Y = 23.3!
                                        Str_SampleData = "999999999"
                                        Int_Print_FixCount = 9
                                        Sng_Print_Width_Space = 1.5!
                                    Case Else
                                        Sng_Print_X = 52.9!
                                        Sng_Print_Y = 23.3!
                                        Str_SampleData = "999999999"
                                        Int_Print_FixCount = 9
                                        Sng_Print_Width_Space = 1.5!
                                End Select
                        End Select
#End Region
#Region "41.合計売価金額" '(売上B1)

                    ' Footer total of 売価金額. It uses 9 digits, or 12 for the 6-line styles other
                    ' than 7 and 8.
                    Case 49

                        ' Stored X is 73.0 on 5-line styles and style 7, 84.5 for style 8, and
                        ' 86.9 for styles 2 and 6.
                        Str_ItemName = "合計売価金額"

                        Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Space = 1.0!
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 68.0!
                                Sng_Print_Y = 21.4!
                                Str_SampleData = "999999999"
                                Int_Print_FixCount = 9
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 68.0!
                                        Sng_Print_Y = 22.3!
                                        Str_SampleData = "999999999"
                                        Int_Print_FixCount = 9
                                    Case 8
                                        Sng_Print_X = 79.5!
                                        Sng_Print_Y = 21.3!
                                        Str_SampleData = "999999999"
                                        Int_Print_FixCount = 9
                                        Sng_Print_Width_Space = 1.5!
                                    Case Else
                                        Sng_Print_X = 81.9!
                                        Sng_Print_Y = 21.3!
                                        Str_SampleData = "999999999999"
                                        Int_Print_FixCount = 12
                                End Select
                        End Select
#End Region
#Region "42.合計訂正売価金額" '(売上B2)

                    ' Corrected selling total. It keeps 9 digits for every style, at X 81.1 rather
                    ' than the 81.9 of index 49 for the other 6-line styles.
                    Case 50

                        Str_ItemName = "合計訂正売価金額"

                        Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = NSD_HorizontalAlignment.Right
                        Select Case GetLineNo(CType(Me.Cls_Item.IntCls_DenpyouStyleNo, NSD_DenpyouStyleNo))
                            Case NSD_DenpyouLineNo.Line_5
                                Sng_Print_X = 68.0!
                                Sng_Print_Y = 23.4!
                                Str_SampleData = "999999999"
                                Int_Print_FixCount = 9
                                Sng_Print_Width_Space = 1.0!
                            Case NSD_DenpyouLineNo.Line_6
                                Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                                    Case 7
                                        Sng_Print_X = 68.0!
                                        Sng_Print_Y = 24.3!
                                        Str_SampleData = "999999999"
                                        Int_Print_FixCount = 9
                                        Sng_Print_Width_Space = 1.0!
                                    Case 8
                                        Sng_Print_X = 79.5!
                                        Sng_Print_Y = 23.3!
                                        Str_SampleData = "999999999"
                                        Int_Print_FixCount = 9
                                        Sng_Print_Width_Space = 1.5!
                                    Case Else
                                        Sng_Print_X = 81.1!
                                        Sng_Print_Y = 23.3!
                                        Str_SampleData = "999999999"
                                        Int_Print_FixCount = 9
                                        Sng_Print_Width_Space = 1.5!
                                End Select
                        End Select
#End Region
#Region "その他情報"
                    ' Heading for the other-information block. It is not printed and has no
                    ' position.
                    Case 51
                        ' Indices 52 and 53 after this heading both set Bln_Print False, so no
                        ' entry in this block is printed for any style.
                        Str_ItemName = "その他情報"
                        Bln_Print = False
                        Int_ItemStyle = NSD_PrintOutItem_Style.Style_Name
#End Region
#Region "1.請求№"
                    ' The caption here is 自社伝票№, which differs from the region title. It is not
                    ' printed and shows two bottom-aligned rows at 1,1.
                    Case 52
                        ' The stored position is X 6.0, Y 1.0. The four-character rows "0000" and
                        ' "0001" sit in width 5.
                        Str_ItemName = "自社伝票№"
                        Bln_Print = False
                        Sng_Print_X = 1.0!
                        Sng_Print_Y = 1.0!
                        ' Built with & and vbCrLf directly instead of NSDJoin. It still gives two
                        ' rows, matching Sng_Print_Row_Count = 2.
                        Str_SampleData = "0000" & vbCrLf & "0001"
                        Sng_Print_Row_Count = 2.0!
                        Int_Print_Row_Align = NSD_VerticalAlignment.Bottom

                        Sng_Print_Width_Count = 5
#End Region
#Region "36.請求日"
                    ' Not printed. It uses the same style grouping as the other date fields, and
                    ' date conversion is on with format yyMMdd.
                    Case 53
                        ' The sample "9999/99/99" is ten characters, matching width 10, while the
                        ' stored format yyMMdd has six.
                        Str_ItemName = "請求日"
                        Bln_Print = False

                        Sng_Print_X = 9.0!
                        Str_SampleData = "9999/99/99"

                        Bln_DayChange = True
                        Str_DayChangeFormat = "yyMMdd"

                        ' A style outside 0–8 keeps Y at 0 and X at 9.0.
                        Select Case Me.Cls_Item.IntCls_DenpyouStyleNo
                            ' Worked case: style 8 uses X 0.2 and Y 28.0 and is stored at X 5.2.
                            ' Styles 0, 1, 3, 4 and 5 keep X 9.0 and are stored at X 14.0.
                            Case 0, 1
                                Sng_Print_Y = 27.2!

                            Case 3, 4, 5
                                Sng_Print_Y = 26.7!
                            Case 2, 6
                                Sng_Print_X = 9.7!
                                Sng_Print_Y = 28.5!
                            Case 7
                                Sng_Print_X = 9.7!
                                Sng_Print_Y = 28.0!
                            Case 8
                                Sng_Print_X = 0.2!
                                Sng_Print_Y = 28.0!
                        End Select

                        ' This is set after the style Select, so width 10 holds even for a style
                        ' number outside 0–8.
                        Sng_Print_Width_Count = 10


#End Region

                    ' Any index outside 0–53 ends here before ClsRef_Item is created or changed.
                    Case Else
                        ' Init_Item never reaches this branch, because its loop asks only for 0 to
                        ' 53. A caller that passes, say, 54 or −1 gets False and an untouched
                        ' ClsRef_Item. If that item was Nothing, it stays Nothing.
                        Bln_RtnVal = False
                        GoTo ExitHandler
                End Select

                ' ByRef lets a caller pass Nothing and receive a new item. An existing item is
                ' reused, and every field listed below is overwritten.
                If ClsRef_Item Is Nothing Then ClsRef_Item = New NSDPrinterPrintInfo.NSDPPI_ItemInfo

                ' When Init_Item is the caller, ClsRef_Item is a slot of the newly created
                ' EntryItems array, which starts as Nothing. Each call therefore creates a new
                ' item here, and ByRef stores it back into that array slot.
                With ClsRef_Item
                    .Str_ItemName = Str_ItemName
                    .Int_ItemStyle = Int_ItemStyle


                    .Bln_Print = Bln_Print
                    ' Every X gets a fixed shift of 5.0, while Y is stored as set. For example,
                    ' 得意先№ on a 5-line style is set at X 6.0 and stored as 11.0. The X values in
                    ' the cases above are therefore relative to this shift.
                    Const sngX As Single = 5.0!
                    ' Worked cases: 請求日 for style 8 is set at X 0.2 and stored at 5.2. 取引先名 for
                    ' styles 2 and 6 is set at 75.0 and stored at 80.0.
                    .Sng_Print_X = Sng_Print_X + sngX
                    .Sng_Print_Y = Sng_Print_Y


                    ' The correction offsets are reset to 0 on every call, so a reused item loses
                    ' any earlier correction.
                    .Sng_Print_Hosei_X = 0.0!
                    .Sng_Print_Hosei_Y = 0.0!

                    ' The width settings are copied as prepared. A Style_FixInputCount entry
                    ' arrives with Sng_Print_Width_Count 0 and a positive Int_Print_FixCount, and
                    ' a Style_Width entry arrives with Int_Print_FixCount 0.
                    .Int_HorizontalSettingStyle = Int_HorizontalSettingStyle
                    .Sng_Print_Width_Count = Sng_Print_Width_Count
                    .Int_Print_Width_Align = Int_Print_Width_Align
                    .Int_Print_FixCount = Int_Print_FixCount
                    .Int_Print_FixCount_Align = Int_Print_FixCount_Align
                    .Sng_Print_Width_Space = Sng_Print_Width_Space
                    .Int_HorizontalMaxCount = Int_HorizontalMaxCount

                    ' The row count is 1 unless the case set 2, 3 or 4. The alignment is whatever
                    ' the case chose, or Top by default.
                    .Sng_Print_Row_Count = Sng_Print_Row_Count
                    .Int_Print_Row_Align = Int_Print_Row_Align
                    .Int_VerticalMaxCount = Int_VerticalMaxCount

                    .Sng_Print_AddX = Sng_Print_AddX
                    .Sng_Print_AddY = Sng_Print_AddY

                    .Str_Add_BeforeString = Str_Add_BeforeString
                    .Str_Add_AfterString = Str_Add_AfterString
                    .Bln_DayChange = Bln_DayChange

                    ' Str_DayChangeFormat is held as Object and converted here. Fields without a
                    ' date format pass it on unset.
                    .Str_DayChangeFormat = CStr(Str_DayChangeFormat)


                    ' A font is stored only when one was set above.
                    If Cls_Font Is Nothing Then
                        .Cls_Font = Nothing
                    Else
                        ' No case sets Cls_Font, so this branch is not taken today. If a case does
                        ' set one, the entry receives the object returned by Clone, cast back to
                        ' NSDFontInfo, not the local variable itself.
                        .Cls_Font = CType(Cls_Font.Clone, NSD_FontInfo.NSDFontInfo)
                    End If

                    ' The three per-row arrays are redimensioned without Preserve, so any data
                    ' already held by a reused item is discarded. Each array gets exactly
                    ' Int_MaxPrintDataCount entries (upper bound count − 1). For example, 1 gives
                    ' one entry and Int_DataRow = 6 gives six.
                    .Int_MaxPrintDataCount = Int_MaxPrintDataCount
                    ReDim .Str_PrintData(Int_MaxPrintDataCount - 1)
                    ReDim .Int_StrikethroughLineStyle(Int_MaxPrintDataCount - 1)
                    ReDim .Bln_StrikethroughLine(Int_MaxPrintDataCount - 1)

                    ' The sample is what a preview shows in place of real data. Multi-row samples
                    ' are separated by vbCrLf.
                    .Str_SampleData = Str_SampleData
                    .Int_SampleDataStyle = Int_SampleDataStyle


                End With

            Catch ex As Exception
            End Try

' Reached directly from Case Else with False, or after the With block.
ExitHandler:

            ' Init_Item checks this result to decide whether to keep filling. A False here makes
            ' it leave the remaining EntryItems slots as Nothing.
            Return Bln_RtnVal

        End Function

    End Class

End Class
