' Draws one configured print item onto a page during a PrintPageEventArgs callback, handling each
' entry of the item's data array in turn. Each entry is placed at the item's base position plus a
' running offset that grows by a fixed step per entry, so later entries form a row or column. Text
' entries have their font chosen, are aligned, trimmed, padded, date-formatted and given a prefix
' and suffix before going to PrintData. Check-style entries go to the circle, check-mark or X-mark
' drawers, and barcode entries go to PrintBarcode. Font and alignment are set on the shared
' ClsPub_NSDPBPS object, so they carry over from one entry and one call to the next. Any exception
' outside the date conversion abandons the rest of the item without being reported.
Option Strict On
Option Explicit On

Imports NSDBarcodeInfo
Imports NSDClass
Imports NSDPrintOut
Imports NSDPrinterInfo
Imports System.Drawing.Printing


Partial Public Class NSDDenpyouPrint
    Implements IDisposable

    '結果出力全体の補正値(Y)

    Public Sub PrintItem(e As PrintPageEventArgs, ClsVal_PrintItem As NSDPrinterPrintInfo.NSDPPI_ItemInfo, SngVal_Margin_Left As Single, SngVal_Margin_Top As Single, ClsVal_BarcodeInfo() As NSD_BARCODE_DATAINFO, ByRef ClsRef_RunInfo As RunInfoEntry)
        Try
            ' A missing item, or one whose Bln_Print flag is False, prints nothing; both checks
            ' run before any shared printer state is touched.
            If ClsVal_PrintItem Is Nothing Then
                Exit Sub

            End If

            With ClsVal_PrintItem
                If Not .Bln_Print Then
                    'まだ印刷していない or 印刷なし
                    Exit Sub

                End If

                '印字位置の加算値
                Dim type_px As Single = 0
                ' The vertical offset starts from the class-wide Y correction IntCls_All_Hosei_Y
                ' rather than zero, so every entry of every item shifts by that amount; the
                ' horizontal offset starts at zero.
                Dim type_py As Single = IntCls_All_Hosei_Y

                Dim int_id As Integer

                For int_id = 0 To .Str_PrintData.Length - 1
                    ' Offsets advance before the blank check below, so a skipped entry still
                    ' reserves its slot. Example: with Sng_Print_AddX 10 and three entries, they
                    ' land at X+0, X+10 and X+20 even when the second entry is empty.
                    If int_id <> 0 Then
                        type_px += .Sng_Print_AddX
                        type_py += .Sng_Print_AddY

                    End If

                    'データがない場合は印字しない判定
                    Select Case .Int_ItemStyle
                        ' Style_Name entries bypass the blank check, but the second Select does
                        ' nothing for them, so they are never drawn here.
                        Case NSD_PrintOutItem_Style.Style_Name
                            'タイトルはブランクも許可

                        Case Else
                            If NSDIsNullOrEmpty(.Str_PrintData(int_id)) Then
                                GoTo CONTINUE_PRINTDATA_LOOP

                            End If
                    End Select

                    Select Case .Int_ItemStyle
                        Case NSD_PrintOutItem_Style.Style_Name
                            'タイトルは一旦無視

                        Case NSD_PrintOutItem_Style.Style_Data
                            ' The font is cloned from the item's own font when one is set, or else
                            ' from the shared default ClsPub_AllFont. It is pushed to
                            ' ClsPub_NSDPBPS through SetFont only when it differs from the font
                            ' already in use, so consecutive entries that share a font skip the
                            ' reset.
                            Dim NewFontInfo As New NSD_FontInfo.NSDFontInfo
                            '使用するフォントを決める
                            If (ClsVal_PrintItem.Cls_Font Is Nothing) Then
                                NewFontInfo = CType(ClsPub_AllFont.Clone(), NSD_FontInfo.NSDFontInfo)

                            Else
                                NewFontInfo = CType(ClsVal_PrintItem.Cls_Font.Clone(), NSD_FontInfo.NSDFontInfo)

                            End If

                            If ClsPub_CheckFont.IsEqualFont(NewFontInfo, ClsPub_NSDPBPS.UseFont) = False Then
                                With NewFontInfo
                                    ClsPub_NSDPBPS.SetFont(.FontName, .FontSize, .FontBold, .FontItalic, .FontStrikeout, .FontUnderline)

                                End With

                            End If

                            ' print_width and print_row stay 0 unless the matching count exceeds
                            ' 1, and a zero box size is passed on to PrintData unchanged.
                            Dim print_row As Single = 0
                            Dim print_width As Single = 0

                            'スペースで項目が分裂しない場合の文字の位置
                            If .Sng_Print_Width_Count > 1 Then
                                '横の文字数は１文字以上ある場合
                                print_width = CSng(2.54 * .Sng_Print_Width_Count)

                                ' The box width is 2.54 per character count; for example, a count
                                ' of 10 gives 25.4. Left, Center and Right map to the TOP, CENTER
                                ' and BOTTOM members of the position enum for the horizontal
                                ' state. An alignment value outside these three leaves TextHState
                                ' as an earlier entry or item set it.
                                Select Case ClsVal_PrintItem.Int_Print_Width_Align
                                    Case NSDClass.NSD_HorizontalAlignment.Left
                                        ClsPub_NSDPBPS.TextHState = NSDTextPositionStyle.Position_V_TOP

                                    Case NSDClass.NSD_HorizontalAlignment.Center
                                        ClsPub_NSDPBPS.TextHState = NSDTextPositionStyle.Position_V_CENTER

                                    Case NSDClass.NSD_HorizontalAlignment.Right
                                        ClsPub_NSDPBPS.TextHState = NSDTextPositionStyle.Position_V_BOTTOM

                                End Select

                            ' When only the row count exceeds 1, the horizontal alignment is still
                            ' applied but print_width stays 0; with neither count above 1 the text
                            ' is anchored at the start.
                            ElseIf .Sng_Print_Row_Count > 1 Then
                                '縦の文字数は１文字以上ある場合
                                Select Case ClsVal_PrintItem.Int_Print_Width_Align
                                    Case NSDClass.NSD_HorizontalAlignment.Left
                                        ClsPub_NSDPBPS.TextHState = NSDTextPositionStyle.Position_V_TOP

                                    Case NSDClass.NSD_HorizontalAlignment.Center
                                        ClsPub_NSDPBPS.TextHState = NSDTextPositionStyle.Position_V_CENTER

                                    Case NSDClass.NSD_HorizontalAlignment.Right
                                        ClsPub_NSDPBPS.TextHState = NSDTextPositionStyle.Position_V_BOTTOM

                                End Select

                            Else
                                '開始位置
                                ClsPub_NSDPBPS.TextHState = NSDTextPositionStyle.Position_V_TOP

                            End If

                            'スペースで項目が分裂しない場合の文字の位置
                            Dim type_just As Single = -1
                            ' The box height is 4.233333333333333 per row count; for example, a
                            ' count of 6 gives about 25.4. These vertical branches mirror the
                            ' horizontal ones, and an unmatched alignment value again keeps the
                            ' prior TextVState.
                            If .Sng_Print_Row_Count > 1 Then
                                '縦の文字数は１文字以上ある場合
                                print_row = CSng(4.233333333333333 * .Sng_Print_Row_Count)
                                Select Case ClsVal_PrintItem.Int_Print_Row_Align
                                    Case NSDClass.NSD_VerticalAlignment.Top
                                        ClsPub_NSDPBPS.TextVState = NSDTextPositionStyle.Position_V_TOP

                                    Case NSDClass.NSD_VerticalAlignment.Center
                                        ClsPub_NSDPBPS.TextVState = NSDTextPositionStyle.Position_V_CENTER

                                    Case NSDClass.NSD_VerticalAlignment.Bottom
                                        ClsPub_NSDPBPS.TextVState = NSDTextPositionStyle.Position_V_BOTTOM

                                    Case NSDClass.NSD_VerticalAlignment.Justification
                                        '行間幅自動設定開始位置
                                        ClsPub_NSDPBPS.TextVState = NSDTextPositionStyle.Position_V_TOP
                                        ' Justification anchors the text at the top and passes the
                                        ' row count to PrintData as type_just; for every other
                                        ' alignment, type_just stays -1.
                                        type_just = .Sng_Print_Row_Count

                                End Select

                            ' When only the width count exceeds 1, print_row stays 0, yet
                            ' Justification still copies Sng_Print_Row_Count, which is 1 or less
                            ' here, into type_just.
                            ElseIf .Sng_Print_Width_Count > 1 Then
                                '横の文字数は１文字以上ある場合
                                Select Case ClsVal_PrintItem.Int_Print_Row_Align
                                    Case NSDClass.NSD_VerticalAlignment.Top
                                        ClsPub_NSDPBPS.TextVState = NSDTextPositionStyle.Position_V_TOP

                                    Case NSDClass.NSD_VerticalAlignment.Center
                                        ClsPub_NSDPBPS.TextVState = NSDTextPositionStyle.Position_V_CENTER

                                    Case NSDClass.NSD_VerticalAlignment.Bottom
                                        ClsPub_NSDPBPS.TextVState = NSDTextPositionStyle.Position_V_BOTTOM

                                    Case NSDClass.NSD_VerticalAlignment.Justification
                                        '行間幅自動設定開始位置
                                        ClsPub_NSDPBPS.TextVState = NSDTextPositionStyle.Position_V_TOP
                                        type_just = .Sng_Print_Row_Count

                                End Select

                            Else
                                '開始位置
                                ClsPub_NSDPBPS.TextVState = NSDTextPositionStyle.Position_V_TOP

                            End If

                            Dim type_str As String = .Str_PrintData(int_id)
                            If String.IsNullOrEmpty(type_str) Then
                                'ブランク値であれば、なにもしない
                                GoTo CONTINUE_PRINTDATA_LOOP

                            End If

                            ' Line limit: the text is split on vbCrLf and only the first
                            ' Int_VerticalMaxCount lines are rejoined. For example, a limit of 2
                            ' turns the three lines A, B and C into A and B. A limit of zero or
                            ' less disables the cut.
                            If ClsVal_PrintItem.Int_VerticalMaxCount > 0 Then
                                Using nds As New NSDClass.NSD_StringInfo
                                    Dim type_lineText() As String = Nothing
                                    Dim type_cnt As Integer = nds.GetLineCount(type_str, False, type_lineText, vbCrLf)
                                    If type_cnt > ClsVal_PrintItem.Int_VerticalMaxCount Then
                                        type_cnt = ClsVal_PrintItem.Int_VerticalMaxCount

                                    End If

                                    ' A separator is added only once type_str already holds text,
                                    ' so the rejoined lines never start with vbCrLf.
                                    type_str = Nothing
                                    For type_id As Integer = 0 To type_cnt - 1 Step 1
                                        If Not String.IsNullOrEmpty(type_str) Then
                                            type_str += CStr(vbCrLf)

                                        End If
                                        type_str += CStr(type_lineText(type_id))

                                    Next

                                End Using
                            End If

                            ' Column limit: each line longer than Int_HorizontalMaxCount is cut to
                            ' that many characters, so a limit of 5 turns ABCDEFG into ABCDE. This
                            ' runs after the line limit and therefore sees the already shortened
                            ' text.
                            If ClsVal_PrintItem.Int_HorizontalMaxCount > 0 Then
                                Using nds As New NSDClass.NSD_StringInfo
                                    Dim type_lineText() As String = Nothing
                                    Dim type_cnt As Integer = nds.GetLineCount(type_str, False, type_lineText, vbCrLf)

                                    type_str = Nothing
                                    For type_id As Integer = 0 To type_cnt - 1 Step 1
                                        If Not String.IsNullOrEmpty(type_lineText(type_id)) Then
                                            If type_lineText(type_id).Length > ClsVal_PrintItem.Int_HorizontalMaxCount Then
                                                type_lineText(type_id) = type_lineText(type_id).Substring(0, ClsVal_PrintItem.Int_HorizontalMaxCount)

                                            End If

                                        End If

                                        If Not String.IsNullOrEmpty(type_str) Then
                                            type_str += CStr(vbCrLf)

                                        End If
                                        type_str += type_lineText(type_id)

                                    Next

                                End Using

                            End If

                            '編集文字数指定のときは、補正値を行う
                            If ClsVal_PrintItem.Int_HorizontalSettingStyle = NSD_Print_Horizontal_Setting_Style.Style_FixInputCount Then
                                ' Right-aligned fixed counts pad each line on the left with spaces
                                ' to Int_Print_FixCount characters, so 12 with a count of 5
                                ' becomes three spaces followed by 12. Longer lines are not cut,
                                ' and Left alignment leaves the text as it is.
                                Select Case ClsVal_PrintItem.Int_Print_FixCount_Align
                                    Case NSD_HorizontalAlignment.Right
                                        If ClsVal_PrintItem.Int_Print_FixCount > 1 Then
                                            Using nds As New NSDClass.NSD_StringInfo
                                                Dim type_lineText() As String = Nothing
                                                Dim type_cnt As Integer = nds.GetLineCount(type_str, False, type_lineText, vbCrLf)

                                                type_str = Nothing
                                                For type_id As Integer = 0 To type_cnt - 1 Step 1
                                                    If Not String.IsNullOrEmpty(type_str) Then
                                                        type_str += CStr(vbCrLf)

                                                    End If
                                                    type_str += type_lineText(type_id).PadLeft(ClsVal_PrintItem.Int_Print_FixCount, CChar(Space(1)))

                                                Next

                                            End Using
                                        End If

                                    Case NSD_HorizontalAlignment.Left

                                End Select

                            End If

                            ' Date conversion runs after trimming and padding, so IsDateData sees
                            ' the padded text. Any text that fails to parse or convert stays
                            ' unchanged, because the inner Catch discards the error.
                            If .Bln_DayChange AndAlso Not String.IsNullOrEmpty(.Str_DayChangeFormat) Then
                                Dim nsdate As New NSDDate
                                '日付タイプかどうか
                                Try
                                    If nsdate.IsDateData(type_str) Then
                                        type_str = nsdate.GetDay_DateFormat(.Str_DayChangeFormat, nsdate.GetDateTime(type_str), True)

                                    End If

                                Catch ex As Exception

                                Finally
                                    nsdate = Nothing

                                End Try

                            End If

                            ' The prefix and suffix are added only to non-empty text and only
                            ' after the date conversion, so they never take part in the date check
                            ' or the character limits.
                            If Not String.IsNullOrEmpty(type_str) AndAlso Not String.IsNullOrEmpty(.Str_Add_BeforeString) Then
                                type_str = CStr(.Str_Add_BeforeString) + type_str

                            End If
                            If Not String.IsNullOrEmpty(type_str) AndAlso Not String.IsNullOrEmpty(.Str_Add_AfterString) Then
                                type_str += CStr(.Str_Add_AfterString)

                            End If

                            ' PrintData receives the item's base position plus the running offset,
                            ' while the page margins are added to Sng_Print_Hosei_X and
                            ' Sng_Print_Hosei_Y and passed as separate correction arguments.
                            Dim type_line As NSD_Strikethrough_LineStyle = NSD_Strikethrough_LineStyle.Style_Nothing
                            ' Strikethrough flags and styles are read with the same index as
                            ' Str_PrintData, so both arrays need at least as many elements. A
                            ' shorter array throws, and the outer Catch then drops the remaining
                            ' entries.
                            If ClsVal_PrintItem.Bln_StrikethroughLine(int_id) = True Then
                                '取り消し線を行う場合
                                type_line = CType(ClsVal_PrintItem.Int_StrikethroughLineStyle(int_id), NSD_Strikethrough_LineStyle)

                            End If

                            '印字
                            PrintData(e, type_str, .Sng_Print_X + type_px, .Sng_Print_Y + type_py, print_width, print_row, .Sng_Print_Hosei_X + SngVal_Margin_Left, .Sng_Print_Hosei_Y + SngVal_Margin_Top, .Sng_Print_Width_Space, True, Nothing, ClsRef_RunInfo, type_line, type_just, 0)

                        ' The mark styles convert the entry with CBool, so it must read True,
                        ' False or a number; any other text throws, and the outer Catch abandons
                        ' the rest of the item. Marks are sized from the raw width and row counts,
                        ' not from print_width and print_row.
                        Case NSD_PrintOutItem_Style.Style_PrintCircle
                            'チェックがある場合のみ、○印を印字
                            If CBool(.Str_PrintData(int_id)) Then
                                '○印を印字
                                PrintCircle(e, .Sng_Print_X + type_px, .Sng_Print_Y + type_py, .Sng_Print_Width_Count, .Sng_Print_Row_Count, .Sng_Print_Width_Space, .Sng_Print_Hosei_X + SngVal_Margin_Left, .Sng_Print_Hosei_Y + SngVal_Margin_Top, ClsRef_RunInfo)

                            End If

                        Case NSD_PrintOutItem_Style.Style_PrintCheckMark
                            'チェックがある場合のみ、|／ 印を印字
                            If CBool(.Str_PrintData(int_id)) Then
                                '|／ 印を印字
                                PrintCheckMark(e, .Sng_Print_X + type_px, .Sng_Print_Y + type_py, .Sng_Print_Width_Count, .Sng_Print_Row_Count, .Sng_Print_Width_Space, .Sng_Print_Hosei_X + SngVal_Margin_Left, .Sng_Print_Hosei_Y + SngVal_Margin_Top, ClsRef_RunInfo)

                            End If

                        ' Int_ItemSubStyle selects the X-mark variant that is drawn.
                        Case NSD_PrintOutItem_Style.Style_PrintX_Mark
                            'チェックがある場合のみ、X印を印字
                            If CBool(.Str_PrintData(int_id)) Then
                                'X印を印字
                                PrintXMark(e, CType(.Int_ItemSubStyle, NSD_PrintOutItem_XMark_Style), .Sng_Print_X + type_px, .Sng_Print_Y + type_py, .Sng_Print_Width_Count, .Sng_Print_Row_Count, .Sng_Print_Width_Space, .Sng_Print_Hosei_X + SngVal_Margin_Left, .Sng_Print_Hosei_Y + SngVal_Margin_Top, ClsRef_RunInfo)

                            End If

                        ' A barcode takes its settings from ClsVal_BarcodeInfo at index
                        ' Int_BarcodeInfoNo, so that array must be present and cover the index. It
                        ' skips the font and alignment setup and prints the raw entry without any
                        ' of the text edits above.
                        Case NSD_PrintOutItem_Style.Style_PrintBarCode
                            'バーコードを印字
                            If Not String.IsNullOrEmpty(.Str_PrintData(int_id)) Then
                                PrintBarcode(e, .Str_PrintData(int_id), .Int_BarcodeStyle, ClsVal_BarcodeInfo(.Int_BarcodeInfoNo), .Sng_Print_X + type_px, .Sng_Print_Y + type_py, .Sng_Print_Hosei_X + SngVal_Margin_Left, .Sng_Print_Hosei_Y + SngVal_Margin_Top, ClsRef_RunInfo)

                            End If

                    End Select

' This label works as a loop continue: jumping here skips drawing for the current entry but keeps
' the offset accumulation at the top of the next pass.
CONTINUE_PRINTDATA_LOOP:
                Next int_id

            End With

        Catch ex As Exception

        End Try

    End Sub

End Class
