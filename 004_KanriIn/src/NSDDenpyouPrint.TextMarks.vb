' Draws text and simple marks onto a printed page, turning caller grid coordinates into output
' units and handing the actual drawing to ClsPub_NSDPBPS. Each public method works in one of two
' modes, chosen by the RunInfoEntry passed in. In setting-check mode it only tests whether the
' item's extent stays between zero and the paper size, sets Bln_SettingCheckResultErr on failure,
' and draws nothing. In any other mode it draws. PrintData splits text at CRLF and lays it out in
' one of four ways: as one block, in per-row bands, with a first-line indent, or character by
' character at a fixed pitch. It then lays cancel marks over the text, either repeated "=" or "*"
' characters or one or two ruled lines, with GetFixedPitchWidth sizing those lines at a fixed
' pitch. PrintCircle and PrintCheckMark use the same conversion for an ellipse and a three-point
' tick.
Option Explicit On
Option Strict On

Imports KanriIn.NSDPrinterInfo.RunInfoEntry

Partial Public Class NSDDenpyouPrint

    ''' <summary>
    ''' DB項目を印刷する
    ''' </summary>
    ''' <param name="e">EventArgs</param>
    ''' <param name="StrVal_Data">値</param>
    ''' <param name="SngVal_X">印刷開始位置X(mm)</param>
    ''' <param name="SngVal_Y">印刷開始位置Y(mm)</param>
    ''' <param name="SngVal_Width">印刷幅Width(mm)</param>
    ''' <param name="SngVal_Height">印刷幅Height(mm)</param>
    ''' <param name="SngVal_HoseiX">印刷開始位置の補正値X(mm)</param>
    ''' <param name="SngVal_HoseiY">印刷開始位置の補正値Y(mm)</param>
    ''' <param name="SngVal_WidthSpace">漢字１文字の幅　※半角は1なり、全角は2なる、　※0以下は無視なる</param>
    ''' <param name="BlnVal_FontSizeAuto">フォントによって文字の大きさを自動調節するかどうか</param>
    ''' <param name="ClsVal_Color">印刷内容の色</param>
    Public Sub PrintData(ByVal e As System.Drawing.Printing.PrintPageEventArgs,
                         ByVal StrVal_Data As String,
                         ByVal SngVal_X As Single,
                         ByVal SngVal_Y As Single,
                         Optional ByVal SngVal_Width As Single = 0,
                         Optional ByVal SngVal_Height As Single = 0,
                         Optional ByVal SngVal_HoseiX As Single = 0,
                         Optional ByVal SngVal_HoseiY As Single = 0,
                         Optional ByVal SngVal_WidthSpace As Single = 0,
                         Optional ByVal BlnVal_FontSizeAuto As Boolean = True,
                         Optional ByVal ClsVal_Color As System.Drawing.Color = Nothing,
                         Optional ByRef ClsRef_RunInfo As KanriIn.NSDPrinterInfo.RunInfoEntry = Nothing,
                         Optional ByVal IntVal_StrikethroughLineStyle As NSD_Strikethrough_LineStyle = NSD_Strikethrough_LineStyle.Style_Nothing,
                         Optional ByVal SngVal_RowCount As Single = 0,
                         Optional ByVal SngVal_Paragraph As Single = 0)

        ' An exception in check mode sets Bln_SettingCheckResultErr. In other modes it is dropped,
        ' and whatever was drawn before it stays on the page.
        Try
            '空白値の設定なし→黒設定なる
            If ClsVal_Color = Nothing Then ClsVal_Color = System.Drawing.Color.Black

            '最初に印刷位置を決める
            '　---　印刷時のMM単位を実際のポイントに変換し、印刷位置に位置を補正する ---
            Dim SngVal_pX As Single = CSng(SngVal_X / 10 * 25.4 + SngVal_HoseiX)
            ' X is scaled by 25.4/10 and Y by 25.4/6, so 10 X steps or 6 Y steps each equal 25.4
            ' output units. The correction is added after scaling, so it is already in output
            ' units. Example: X=20, Y=12 with no correction gives (50.8, 50.8).
            Dim SngVal_pY As Single = CSng(SngVal_Y / 6 * 25.4 + SngVal_HoseiY)

            ' The first-line indent uses the X scale, so Paragraph=5 shifts the first line by
            ' 12.7.
            Dim sngVal_ParagraphP As Single = CSng(SngVal_Paragraph / 10 * 25.4)

            ' Every measure, split and draw below works on this copy of the input text.
            Dim NotUsed_Str As String = StrVal_Data

            ' Check mode returns from inside this Select and never reaches the drawing code. Every
            ' other mode falls through to drawing.
            Select Case ClsRef_RunInfo.Int_Mode

                '設定なる２値がOKチェックなる場合、OK.
                Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck

                    ' A start point left of or above the page origin fails the check straight
                    ' away.
                    If SngVal_pX < 0 OrElse SngVal_pY < 0 Then
                        ClsRef_RunInfo.Bln_SettingCheckResultErr = True
                        Exit Sub
                    End If

                    Dim SngVal_TextWidth As Single = 0, SngVal_TextHeight As Single = 0
                    ' The extent is the measured size of the whole text. At a fixed pitch the
                    ' width is replaced by character count × WidthSpace × 2.54, which counts every
                    ' character as half-width. For example, 5 characters with WidthSpace=1 give
                    ' 12.7.
                    ClsPub_NSDPBPS.GetPrintDrawTextSize(e, NotUsed_Str, SngVal_TextWidth, SngVal_TextHeight, System.Drawing.Text.TextRenderingHint.ClearTypeGridFit, 1, 1, NSDPrintOut.NSDTextHeightStyle.Style_GetHeight)
                    If SngVal_WidthSpace <> 0 Then SngVal_TextWidth = CSng(NotUsed_Str.Length * (SngVal_WidthSpace * 2.54))

                    SngVal_pX += SngVal_TextWidth
                    SngVal_pY += SngVal_TextHeight

                    ' The far corner is compared with the paper size. The error flag is only ever
                    ' set to True here and is never cleared, so a caller checking several items
                    ' sees the error if any one of them failed.
                    If SngVal_pX > ClsRef_RunInfo.Sng_PaperSize_Width OrElse SngVal_pY > ClsRef_RunInfo.Sng_PaperSize_Height Then
                        ClsRef_RunInfo.Bln_SettingCheckResultErr = True
                        Exit Sub
                    End If

                    ' An item that passes the check still leaves without drawing anything.
                    Exit Sub

                Case Else
            End Select

            '20201126 印刷する内容をチェックする　▼
            Using clsStringCheck As New NSDClass.NSD_StringInfo

                Dim PrintString() As String = Nothing
                ' PrintString receives the CRLF-separated lines, and the returned count drives
                ' every per-line loop and array size below.
                Dim PrintRowCount As Integer = clsStringCheck.GetLineCount(NotUsed_Str, False, PrintString, vbCrLf)

                ' A WidthSpace of zero means the text is measured and drawn by the drawing helper.
                ' Any other value selects the per-character fixed-pitch layout in the Else part.
                If SngVal_WidthSpace = 0 Then
                    ' The band layout is used only when the requested row count is larger than the
                    ' number of lines actually present. With the default RowCount of 0 this branch
                    ' is never taken.
                    If SngVal_RowCount > PrintRowCount Then
                        Dim SngVal_pXBackup As Single = SngVal_pX
                        Dim SngVal_pYBackup As Single = SngVal_pY

                        ' Each line gets an equal share of the box height. Example: Height=12 with
                        ' 3 lines gives bands of 4 at pY, pY+4 and pY+8.
                        Dim SngVal_FontHeight As Single = SngVal_Height / PrintRowCount

                        For intCounter As Integer = 0 To PrintRowCount - 1

                            SngVal_pY = SngVal_pYBackup + (SngVal_FontHeight * intCounter)

                            ' The first band is top-aligned, the last bottom-aligned, and the
                            ' middle ones centred. A single line matches Case 0 first and gets
                            ' TOP. TextVState is not reset after the loop.
                            Select Case intCounter
                                Case 0
                                    ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_TOP

                                Case PrintRowCount - 1
                                    ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_BOTTOM

                                Case Else
                                    ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_CENTER
                            End Select

                            ClsPub_NSDPBPS.PrintDrawText(e, PrintString(intCounter), SngVal_pX, SngVal_pY, SngVal_Width, SngVal_FontHeight, ClsVal_Color, BlnVal_FontSizeAuto)

                            Select Case IntVal_StrikethroughLineStyle

                                ' Ruled strikethrough lines are drawn after all the text, in the
                                ' Select that follows the whole layout block.
                                Case NSD_Strikethrough_LineStyle.Style_OneLine,
                                     NSD_Strikethrough_LineStyle.Style_TwoLine

                                Case NSD_Strikethrough_LineStyle.Style_EqualString,
                                     NSD_Strikethrough_LineStyle.Style_AstaString

                                    Dim StringCancelString As String = Nothing
                                    Select Case IntVal_StrikethroughLineStyle
                                        Case NSD_Strikethrough_LineStyle.Style_EqualString
                                            StringCancelString = "="

                                        Case NSD_Strikethrough_LineStyle.Style_AstaString
                                            StringCancelString = "*"

                                    End Select

                                    'スペースも打消なる
                                    Dim StrPrintData As String = Nothing
                                    Dim charSpace() As Char = {" "c, "　"c}
                                    ' This loop runs exactly once, for the current line only. The
                                    ' leading spaces are kept, so the marks start under the first
                                    ' visible character, and the rest is replaced one for one by
                                    ' the cancel character.
                                    For intIdx = intCounter To intCounter
                                        If String.IsNullOrEmpty(StrPrintData) = False Then StrPrintData &= vbCrLf

                                        Dim StrLeftSpaces As String = clsStringCheck.GetStartSpaceString(PrintString(intIdx))
                                        Dim StrVal_TrimStartData As String = PrintString(intIdx).TrimStart(charSpace)

                                        StrPrintData &= StrLeftSpaces
                                        If String.IsNullOrEmpty(StrVal_TrimStartData) = False Then
                                            StrPrintData &= New String(CChar(StringCancelString), StrVal_TrimStartData.Length)
                                        End If

                                    Next

                                    ' The cancel string is drawn at the same position and band as
                                    ' the line, so it overprints the text character for character.
                                    ClsPub_NSDPBPS.PrintDrawText(e, StrPrintData, SngVal_pX, SngVal_pY, SngVal_Width, SngVal_FontHeight, ClsVal_Color, BlnVal_FontSizeAuto)

                                Case NSD_Strikethrough_LineStyle.Style_Nothing

                            End Select

                        Next

                        ' The origin is restored so the ruled strikethrough below starts from the
                        ' top-left of the block.
                        SngVal_pX = SngVal_pXBackup
                        SngVal_pY = SngVal_pYBackup

                    ElseIf sngVal_ParagraphP <> 0 Then

                        Dim SngVal_pXBackup As Single = SngVal_pX
                        Dim SngVal_pYBackup As Single = SngVal_pY

                        Dim SngVal_FontHeight As Single = SngVal_Height / PrintRowCount

                        ' With no box height the band height would be zero. Instead, the measured
                        ' height of the whole text is split evenly among the lines.
                        If SngVal_FontHeight = 0 Then

                            Dim SngVal_TextWidth As Single = 0

                            ClsPub_NSDPBPS.GetPrintDrawTextSize(e, NotUsed_Str, SngVal_TextWidth, SngVal_FontHeight, System.Drawing.Text.TextRenderingHint.ClearTypeGridFit, 1, 1, NSDPrintOut.NSDTextHeightStyle.Style_GetHeight)
                            SngVal_FontHeight /= PrintRowCount

                        End If

                        For intCounter = 0 To PrintRowCount - 1
                            SngVal_pY = SngVal_pYBackup + (SngVal_FontHeight * intCounter)

                            If intCounter = 0 Then
                                ' Only the first line is indented. Later lines start at the
                                ' original X.
                                SngVal_pX = SngVal_pXBackup + sngVal_ParagraphP
                            Else
                                SngVal_pX = SngVal_pXBackup
                            End If

                            ClsPub_NSDPBPS.PrintDrawText(e, PrintString(intCounter), SngVal_pX, SngVal_pY, SngVal_Width, SngVal_FontHeight, ClsVal_Color, BlnVal_FontSizeAuto)

                            Select Case IntVal_StrikethroughLineStyle

                                Case NSD_Strikethrough_LineStyle.Style_OneLine,
                                     NSD_Strikethrough_LineStyle.Style_TwoLine

                                Case NSD_Strikethrough_LineStyle.Style_EqualString,
                                     NSD_Strikethrough_LineStyle.Style_AstaString

                                    Dim StringCancelString As String = Nothing
                                    Select Case IntVal_StrikethroughLineStyle
                                        Case NSD_Strikethrough_LineStyle.Style_EqualString
                                            StringCancelString = "="

                                        Case NSD_Strikethrough_LineStyle.Style_AstaString
                                            StringCancelString = "*"

                                    End Select

                                    ' The cancel string is built for the current line only,
                                    ' keeping its leading spaces and masking the rest.
                                    Dim StrPrintData As String = Nothing
                                    Dim charSpace() As Char = {" "c, "　"c}

                                    Dim StrLeftSpaces As String = clsStringCheck.GetStartSpaceString(PrintString(intCounter))
                                    Dim StrVal_TrimStartData As String = PrintString(intCounter).TrimStart(charSpace)

                                    StrPrintData &= StrLeftSpaces
                                    If String.IsNullOrEmpty(StrVal_TrimStartData) = False Then
                                        StrPrintData &= New String(CChar(StringCancelString), StrVal_TrimStartData.Length)
                                    End If

                                    ClsPub_NSDPBPS.PrintDrawText(e, StrPrintData, SngVal_pX, SngVal_pY, SngVal_Width, SngVal_Height, ClsVal_Color, BlnVal_FontSizeAuto)

                                Case NSD_Strikethrough_LineStyle.Style_Nothing

                            End Select
                        Next

                        SngVal_pX = SngVal_pXBackup
                        SngVal_pY = SngVal_pYBackup

                    Else
                        ' The whole multi-line text is drawn in a single call inside the box,
                        ' leaving line spacing to the drawing helper.
                        ClsPub_NSDPBPS.PrintDrawText(e, NotUsed_Str, SngVal_pX, SngVal_pY, SngVal_Width, SngVal_Height, ClsVal_Color, BlnVal_FontSizeAuto)

                        Select Case IntVal_StrikethroughLineStyle

                            Case NSD_Strikethrough_LineStyle.Style_OneLine,
                                 NSD_Strikethrough_LineStyle.Style_TwoLine

                            Case NSD_Strikethrough_LineStyle.Style_EqualString,
                                 NSD_Strikethrough_LineStyle.Style_AstaString

                                Dim StringCancelString As String = Nothing
                                Select Case IntVal_StrikethroughLineStyle
                                    Case NSD_Strikethrough_LineStyle.Style_EqualString
                                        StringCancelString = "="

                                    Case NSD_Strikethrough_LineStyle.Style_AstaString
                                        StringCancelString = "*"

                                End Select

                                Dim StrPrintData As String = Nothing

                                Dim charSpace() As Char = {" "c, "　"c}
                                ' A mirror of the full text is built with CRLF between lines, so
                                ' the single overprint call below lines up with the single text
                                ' draw above.
                                For intIdx = 0 To PrintString.Length - 1
                                    If String.IsNullOrEmpty(StrPrintData) = False Then StrPrintData &= vbCrLf

                                    Dim StrLeftSpaces As String = clsStringCheck.GetStartSpaceString(PrintString(intIdx))
                                    Dim StrVal_TrimStartData As String = PrintString(intIdx).TrimStart(charSpace)

                                    StrPrintData &= StrLeftSpaces
                                    If String.IsNullOrEmpty(StrVal_TrimStartData) = False Then
                                        StrPrintData &= New String(CChar(StringCancelString), StrVal_TrimStartData.Length)
                                    End If

                                Next

                                ' The cancel text uses the same origin and box as the text, so
                                ' each mark falls on its character.
                                ClsPub_NSDPBPS.PrintDrawText(e, StrPrintData, SngVal_pX, SngVal_pY, SngVal_Width, SngVal_Height, ClsVal_Color, BlnVal_FontSizeAuto)

                            Case NSD_Strikethrough_LineStyle.Style_Nothing

                        End Select
                    End If

                Else
#Region "文字列を順番に整列する。"
                    Dim StrLine As String = Nothing
                    ' The block origin is saved here so it can be restored after the per-character
                    ' layout moves X and Y.
                    Dim intPosX As Single = SngVal_pX, intPosY As Single = SngVal_pY
                    Dim blnContinueFlag As Boolean = False
                    Dim sngHopeFontSizeH As Single = SngVal_Height
                    ' The requested height is split per line only when there is more than one
                    ' line. A single line keeps the full box height.
                    If PrintRowCount > 1 Then sngHopeFontSizeH /= PrintRowCount

                    For intCounter = 0 To PrintRowCount - 1
                        SngVal_pX = intPosX
                        blnContinueFlag = False

                        If intCounter >= 1 Then
                            Dim SngVal_TextWidth As Single = 0
                            Dim SngVal_TextHeight As Single = 0
                            ' Y advances by the measured height of the previous line and
                            ' accumulates across lines. Row spacing therefore follows the actual
                            ' text heights, not the split box height.
                            ClsPub_NSDPBPS.GetPrintDrawTextSize(e, PrintString(intCounter - 1), SngVal_TextWidth, SngVal_TextHeight, System.Drawing.Text.TextRenderingHint.ClearTypeGridFit, 0, 0, NSDPrintOut.NSDTextHeightStyle.Style_GetHeight)
                            SngVal_pY += SngVal_TextHeight
                        End If

                        ' Trailing whitespace is dropped, so no cancel marks are drawn past the
                        ' last visible character of the line.
                        Dim strLineCopy As String = PrintString(intCounter).TrimEnd

                        For intIdx = 0 To strLineCopy.Length - 1

#Region "一行の文字列"
                            StrLine = strLineCopy.Substring(intIdx, 1)
#End Region

                            ' Each character is drawn on its own at the current pitch position,
                            ' one call per character.
                            ClsPub_NSDPBPS.PrintDrawText(e, StrLine, SngVal_pX, SngVal_pY, SngVal_Width, sngHopeFontSizeH, ClsVal_Color, BlnVal_FontSizeAuto)

                            ' Spaces before the first visible character get no cancel mark; spaces
                            ' after it do. blnContinueFlag is reset at the start of each line, so
                            ' leading spaces of every line stay unmarked.
                            Dim blnLineCreateFlag As Boolean = True
                            Select Case StrLine
                                Case " ", "　"
                                    If blnContinueFlag = False Then blnLineCreateFlag = False

                                Case Else
                                    blnContinueFlag = True
                            End Select

                            ' The cancel character is drawn on the same cell as the character it
                            ' covers.
                            If blnLineCreateFlag = True Then
                                Select Case IntVal_StrikethroughLineStyle

                                    Case NSD_Strikethrough_LineStyle.Style_OneLine,
                                         NSD_Strikethrough_LineStyle.Style_TwoLine

                                    Case NSD_Strikethrough_LineStyle.Style_EqualString
                                        ClsPub_NSDPBPS.PrintDrawText(e, "=", SngVal_pX, SngVal_pY, SngVal_Width, sngHopeFontSizeH, ClsVal_Color, BlnVal_FontSizeAuto)

                                    Case NSD_Strikethrough_LineStyle.Style_AstaString
                                        ClsPub_NSDPBPS.PrintDrawText(e, "*", SngVal_pX, SngVal_pY, SngVal_Width, sngHopeFontSizeH, ClsVal_Color, BlnVal_FontSizeAuto)

                                    Case NSD_Strikethrough_LineStyle.Style_Nothing
                                End Select
                            End If

                            ' The pitch advance depends on character width. Example: with
                            ' WidthSpace=1, "Aあ" puts A at x and あ at x+2.54, and the next
                            ' character at x+7.62.
                            Select Case GetStringStyle(StrLine)
                                Case NSD_STRING_STYLE.STYLE_UNKNOWN,
                                     NSD_STRING_STYLE.STYLE_HANKAKU
                                    SngVal_pX = CSng(SngVal_pX + SngVal_WidthSpace * 2.54)
                                Case Else
                                    SngVal_pX = CSng(SngVal_pX + SngVal_WidthSpace * 2.54 * 2)
                            End Select
                        Next

                    Next

                    ' The origin is restored for the ruled strikethrough pass below.
                    SngVal_pX = intPosX
                    SngVal_pY = intPosY

#End Region

                End If

                ' Only the ruled styles do further work here. The character-mark styles were
                ' already drawn during layout.
                Select Case IntVal_StrikethroughLineStyle

                    Case NSD_Strikethrough_LineStyle.Style_OneLine,
                         NSD_Strikethrough_LineStyle.Style_TwoLine
                        ' For each line, these arrays hold its width and height measured with and
                        ' without leading spaces.
                        Dim sngVal_LastString(PrintRowCount - 1) As Single
                        Dim sngVal_LastStringH(PrintRowCount - 1) As Single
                        Dim sngVal_LastTrimStartString(PrintRowCount - 1) As Single
                        Dim sngVal_LastTrimStartStringH(PrintRowCount - 1) As Single

                        Dim charSpace() As Char = {" "c, "　"c}

                        For intCounter = 0 To PrintRowCount - 1

                            ' Trailing half-width and full-width spaces are removed so the struck
                            ' line ends at the last visible character.
                            Dim StrLineData As String = PrintString(intCounter).TrimEnd(charSpace)

                            ClsPub_NSDPBPS.GetPrintDrawTextSize(e, StrLineData, sngVal_LastString(intCounter), sngVal_LastStringH(intCounter), System.Drawing.Text.TextRenderingHint.ClearTypeGridFit, 0, 0, NSDPrintOut.NSDTextHeightStyle.Style_GetHeight)
                            ' Also trimming the leading spaces gives the width of the visible part
                            ' of the line alone.
                            ClsPub_NSDPBPS.GetPrintDrawTextSize(e, StrLineData.TrimStart(charSpace), sngVal_LastTrimStartString(intCounter), sngVal_LastTrimStartStringH(intCounter), System.Drawing.Text.TextRenderingHint.ClearTypeGridFit, 0, 0, NSDPrintOut.NSDTextHeightStyle.Style_GetHeight)

                            ' At a fixed pitch, both widths are summed per character at the
                            ' drawing pitch instead of measured sizes.
                            If SngVal_WidthSpace <> 0 Then
                                sngVal_LastString(intCounter) = GetFixedPitchWidth(StrLineData, SngVal_WidthSpace)
                                sngVal_LastTrimStartString(intCounter) = GetFixedPitchWidth(StrLineData.TrimStart(charSpace), SngVal_WidthSpace)

                            End If
                        Next

                        'テキストの字数範囲
                        Dim SngVal_TextWidth As Single = 0, SngVal_TextHeight As Single = 0
                        ' This whole-text height, divided by the line count, becomes the row pitch
                        ' used for the struck lines.
                        ClsPub_NSDPBPS.GetPrintDrawTextSize(e, NotUsed_Str, SngVal_TextWidth, SngVal_TextHeight, System.Drawing.Text.TextRenderingHint.ClearTypeGridFit, 0, 0, NSDPrintOut.NSDTextHeightStyle.Style_GetHeight)
                        If SngVal_WidthSpace <> 0 Then SngVal_TextWidth = CSng(NotUsed_Str.Length * (SngVal_WidthSpace * 2.54))

                        Dim SngVal_YAdd As Single = 0
                        'テキストの字数高さ
                        Dim SngVal_TextHeightDefault As Single = 0, SngVal_TextHeightDefaultH As Single = 0
                        ' A second height, measured with the MeasureString style, is used only to
                        ' centre the lines vertically within the box.
                        ClsPub_NSDPBPS.GetPrintDrawTextSize(e, NotUsed_Str, SngVal_TextHeightDefault, SngVal_TextHeightDefaultH, System.Drawing.Text.TextRenderingHint.ClearTypeGridFit, 0, 0, NSDPrintOut.NSDTextHeightStyle.Style_MeasureStringHeight)

                        ' The lines are centred in the box. Example: Height=10 with a measured
                        ' height of 6 shifts them down by 2. With no height there is no shift.
                        If SngVal_Height <> 0 Then SngVal_YAdd = CSng((SngVal_Height - SngVal_TextHeightDefaultH) / 2)

                        Dim SngVal_TextHeight_Row As Single = SngVal_TextHeight / PrintRowCount

                        For intCounter = 0 To PrintRowCount - 1
                            ' The difference is the width taken by leading spaces. Example: a line
                            ' width of 30 with a visible width of 24 gives an offset of 6.
                            Dim SngVal_j As Single = sngVal_LastString(intCounter) - sngVal_LastTrimStartString(intCounter)

                            Select Case IntVal_StrikethroughLineStyle

                                Case NSD_Strikethrough_LineStyle.Style_OneLine
                                    Dim SngVal_StrikethroughLinePoint(1) As System.Drawing.PointF
                                    SngVal_StrikethroughLinePoint(0).X = SngVal_pX + (SngVal_j)
                                    SngVal_StrikethroughLinePoint(0).Y = SngVal_pY + (SngVal_TextHeight_Row / 2) + SngVal_YAdd
                                    ' The line runs from the first visible character to the end of
                                    ' the trimmed line, so its length is the visible width.
                                    SngVal_StrikethroughLinePoint(1).X = SngVal_StrikethroughLinePoint(0).X + (sngVal_LastString(intCounter) - SngVal_j)
                                    SngVal_StrikethroughLinePoint(1).Y = SngVal_StrikethroughLinePoint(0).Y

                                    ' Struck lines are always black at width 0.3, whatever colour
                                    ' the text uses.
                                    ClsPub_NSDPBPS.PrintLines(e, SngVal_StrikethroughLinePoint, Color.Black, 0.3!, Drawing2D.DashStyle.Solid, NSDPrintOut.ArrowCapStyle.NoStyle)

                                Case NSD_Strikethrough_LineStyle.Style_TwoLine
                                    Dim SngVal_StrikethroughLinePoint(1) As System.Drawing.PointF
                                    SngVal_StrikethroughLinePoint(0).X = SngVal_pX + (SngVal_j)
                                    SngVal_StrikethroughLinePoint(0).Y = CSng(SngVal_pY + (SngVal_TextHeight_Row / 2) - 0.35 + SngVal_YAdd)
                                    SngVal_StrikethroughLinePoint(1).X = SngVal_StrikethroughLinePoint(0).X + (sngVal_LastString(intCounter) - SngVal_j)
                                    SngVal_StrikethroughLinePoint(1).Y = SngVal_StrikethroughLinePoint(0).Y
                                    ClsPub_NSDPBPS.PrintLines(e, SngVal_StrikethroughLinePoint, Color.Black, 0.3!, Drawing2D.DashStyle.Solid, NSDPrintOut.ArrowCapStyle.NoStyle)

                                    SngVal_StrikethroughLinePoint(0).Y = CSng(SngVal_pY + (SngVal_TextHeight_Row / 2) + 0.35 + SngVal_YAdd)
                                    SngVal_StrikethroughLinePoint(1).Y = SngVal_StrikethroughLinePoint(0).Y
                                    ClsPub_NSDPBPS.PrintLines(e, SngVal_StrikethroughLinePoint, Color.Black, 0.3!, Drawing2D.DashStyle.Solid, NSDPrintOut.ArrowCapStyle.NoStyle)

                                Case Else
                            End Select

                            ' Each row's lines are placed one row pitch below the previous one.
                            SngVal_pY += SngVal_TextHeight_Row
                        Next
                    Case NSD_Strikethrough_LineStyle.Style_EqualString,
                         NSD_Strikethrough_LineStyle.Style_AstaString,
                         NSD_Strikethrough_LineStyle.Style_Nothing
                    Case Else
                End Select

            End Using

            '20201126 印刷する内容をチェックする　▲
        Catch ex As Exception
            ' Only check mode records a failure. In other modes the exception is dropped and
            ' anything already drawn stays on the page.
            If ClsRef_RunInfo IsNot Nothing AndAlso ClsRef_RunInfo.Int_Mode = NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck Then
                ClsRef_RunInfo.Bln_SettingCheckResultErr = True
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Sums fixed-pitch widths per character: half-width or unknown characters add WidthSpace ×
    ''' 2.54, and any other character adds double that. With WidthSpace=1, "Aあ" gives 2.54 + 5.08 =
    ''' 7.62, and an empty string gives 0.
    ''' </summary>
    Private Function GetFixedPitchWidth(ByVal StrVal As String, ByVal SngVal_WidthSpace As Single) As Single
        Dim SngVal_Result As Single = 0
        For Each ChrVal As Char In StrVal
            Select Case GetStringStyle(ChrVal.ToString())
                Case NSD_STRING_STYLE.STYLE_UNKNOWN,
                     NSD_STRING_STYLE.STYLE_HANKAKU
                    SngVal_Result = CSng(SngVal_Result + SngVal_WidthSpace * 2.54)
                Case Else
                    SngVal_Result = CSng(SngVal_Result + SngVal_WidthSpace * 2.54 * 2)
            End Select
        Next
        Return SngVal_Result
    End Function

#Region "印刷圓"
    ''' <summary>
    ''' 印刷圓
    ''' </summary>
    ''' <param name="e">EventArgs</param>
    ''' <param name="SngVal_X">印刷開始位置X(mm)</param>
    ''' <param name="SngVal_Y">印刷開始位置Y(mm)</param>
    ''' <param name="SngVal_Width">大きさW(mm)</param>
    ''' <param name="SngVal_Height">大きだH(mm)</param>
    ''' <param name="SngVal_LineWidth">線の幅</param>
    ''' <param name="SngVal_HoseiX">印刷開始位置の補正値X(mm)</param>
    ''' <param name="SngVal_HoseiY">印刷開始位置の補正値Y(mm)</param>
    Public Sub PrintCircle(ByVal e As System.Drawing.Printing.PrintPageEventArgs,
                            ByVal SngVal_X As Single,
                            ByVal SngVal_Y As Single,
                            ByVal SngVal_Width As Single,
                            ByVal SngVal_Height As Single,
                            ByVal SngVal_LineWidth As Single,
                            Optional ByVal SngVal_HoseiX As Single = 0,
                            Optional ByVal SngVal_HoseiY As Single = 0,
                            Optional ByRef ClsRef_RunInfo As KanriIn.NSDPrinterInfo.RunInfoEntry = Nothing)
        Try

            '最初に印刷位置を決める
            '　---　印刷時のMM単位を実際のポイントに変換し、印刷位置に位置を補正する ---
            Dim SngVal_pX As Single = CSng(SngVal_X / 10 * 25.4 + SngVal_HoseiX)
            Dim SngVal_pY As Single = CSng(SngVal_Y / 6 * 25.4 + SngVal_HoseiY)
            ' The width uses the X scale (2.54 per unit) and the height uses the Y scale (25.4/6
            ' per unit), the same as the position conversion.
            Dim SngVal_pW As Single = CSng(2.54 * SngVal_Width)
            Dim SngVal_pH As Single = CSng(4.233333333333333 * SngVal_Height)

            ' As in PrintData, check mode only tests the extent and returns without drawing.
            Select Case ClsRef_RunInfo.Int_Mode

                '設定なる２値がOKチェックなる場合、OK.
                Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck

                    If SngVal_pX < 0 OrElse SngVal_pY < 0 Then
                        ClsRef_RunInfo.Bln_SettingCheckResultErr = True
                        Exit Sub
                    End If


                    ' The far corner of the bounding box is what gets compared with the paper
                    ' size.
                    SngVal_pX += SngVal_pW
                    SngVal_pY += SngVal_pH

                    If SngVal_pX > ClsRef_RunInfo.Sng_PaperSize_Width OrElse SngVal_pY > ClsRef_RunInfo.Sng_PaperSize_Height Then
                        ClsRef_RunInfo.Bln_SettingCheckResultErr = True
                        Exit Sub
                    End If

                    Exit Sub

                Case Else
            End Select

            ' The ellipse fills the converted bounding box with a solid black outline of the given
            ' line width.
            ClsPub_NSDPBPS.PrintCircle(e, SngVal_pX, SngVal_pY, SngVal_pW, SngVal_pH, Color.Black, SngVal_LineWidth, Drawing2D.DashStyle.Solid)

        Catch ex As Exception
            ' Failures are reported only in check mode. In other modes the exception is dropped.
            If ClsRef_RunInfo IsNot Nothing AndAlso ClsRef_RunInfo.Int_Mode = NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck Then
                ClsRef_RunInfo.Bln_SettingCheckResultErr = True
            End If

        End Try
    End Sub
#End Region


#Region "印刷チェックマーク"
    ''' <summary>
    ''' 印刷チェックマーク
    ''' </summary>
    ''' <param name="e">EventArgs</param>
    ''' <param name="SngVal_X">印刷開始位置X(mm)</param>
    ''' <param name="SngVal_Y">印刷開始位置Y(mm)</param>
    ''' <param name="SngVal_Width">大きさW(mm)</param>
    ''' <param name="SngVal_Height">大きだH(mm)</param>
    ''' <param name="SngVal_LineWidth">線の幅　※0以下は無視なる</param>
    ''' <param name="SngVal_HoseiX">印刷開始位置の補正値X(mm)</param>
    ''' <param name="SngVal_HoseiY">印刷開始位置の補正値Y(mm)</param>
    Public Sub PrintCheckMark(ByVal e As System.Drawing.Printing.PrintPageEventArgs,
                              ByVal SngVal_X As Single,
                              ByVal SngVal_Y As Single,
                              ByVal SngVal_Width As Single,
                              ByVal SngVal_Height As Single,
                              ByVal SngVal_LineWidth As Single,
                              Optional ByVal SngVal_HoseiX As Single = 0,
                              Optional ByVal SngVal_HoseiY As Single = 0,
                              Optional ByRef ClsRef_RunInfo As KanriIn.NSDPrinterInfo.RunInfoEntry = Nothing)
        Try

            Dim PrintPoint(2) As System.Drawing.PointF
            Dim SngVal_pY As Single = CSng(SngVal_Y / 6 * 25.4 + SngVal_HoseiY)

            ' AW is half of the scaled height, so the tick's left end sits at mid-height and its
            ' lowest point at the full height.
            Dim SngVal_AW As Single = CSng(4.233333333333333 * SngVal_Height / 2)

            ' The three points trace a tick with Y growing downward. Example: Width=2 and Height=3
            ' give (x, y+6.35), (x+2.54, y+12.7) and (x+5.08, y).
            PrintPoint(0).X = CSng(SngVal_X / 10 * 25.4 + SngVal_HoseiX)
            PrintPoint(0).Y = SngVal_pY + SngVal_AW
            PrintPoint(1).X = CSng(PrintPoint(0).X + (2.54 * SngVal_Width / 2))
            PrintPoint(1).Y = SngVal_pY + SngVal_AW * 2
            PrintPoint(2).X = CSng((PrintPoint(0).X) + ((2.54 * SngVal_Width)))
            PrintPoint(2).Y = SngVal_pY

            Select Case ClsRef_RunInfo.Int_Mode

                '設定なる２値がOKチェックなる場合、OK.
                Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck

                    ' Every vertex must lie between zero and the paper size. The first one outside
                    ' sets the error flag and ends the check.
                    For intGetHiddenT = 0 To PrintPoint.Length - 1
                        With PrintPoint(intGetHiddenT)
                            If .X < 0 OrElse .Y < 0 Then
                                ClsRef_RunInfo.Bln_SettingCheckResultErr = True
                                Exit Sub
                            End If
                            If .X > ClsRef_RunInfo.Sng_PaperSize_Width OrElse .Y > ClsRef_RunInfo.Sng_PaperSize_Height Then
                                ClsRef_RunInfo.Bln_SettingCheckResultErr = True
                                Exit Sub
                            End If
                        End With
                    Next

                    Exit Sub

                Case Else
            End Select

            ' One solid black polyline is drawn through the three points, at the caller's line
            ' width. Exceptions are dropped in every mode, so a failure here never sets the
            ' check-mode error flag.
            ClsPub_NSDPBPS.PrintLines(e, PrintPoint, Color.Black, SngVal_LineWidth, Drawing2D.DashStyle.Solid, NSDPrintOut.ArrowCapStyle.NoStyle)
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
