' Draws text onto a print page or a bitmap and measures how large text will be, using the class
' font Cls_Font that SetFont stores. PrintDrawText does the layout in several steps. It places the
' text in a box, can shrink the font to fit that box, and aligns it using the class's horizontal
' and vertical position states. It then paints the text with a solid colour, a gradient or an
' image, and can outline the glyphs or draw a stroke rectangle whose colour cycles across calls.
' PrintDrawClippingText shows an image through the glyph shapes, optionally recoloured, and the
' GetPrintDrawTextSize overloads return width and height through ByRef parameters after
' normalising CR, LF and CRLF line breaks. Each method obtains its Graphics from SetGraphics and
' disposes it when no print event is given; every method catches its own exceptions and reports
' failure as False or, for CleateFont, Nothing.
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Drawing.Text

Partial Public Class NSDPrintOut : Implements IDisposable


    ''' <summary>
    ''' Draws StrVal_Text into a box at (SngVal_X, SngVal_Y) rotated by SngVal_Angle degrees. A
    ''' width or height of zero or less is derived from Cls_Font and the text. BlnVal_Border selects
    ''' glyph paths that are filled and outlined separately; otherwise DrawString paints the text.
    ''' StrVal_FileName1 and StrVal_FileName2, when not empty, name image files that replace the
    ''' fill and the outline brush.
    ''' </summary>
    Private Function PrintDrawText(ByRef e As PrintPageEventArgs, ByVal StrVal_Text As String, ByVal SngVal_X As Single, ByVal SngVal_Y As Single _
                                 , ByVal SngVal_Width As Single, ByVal SngVal_Height As Single, ByVal Val_Color As Color _
                                 , ByVal BlnVal_Vertical As Boolean, ByVal SngVal_Angle As Single, ByVal Val_TextRenderingHint As TextRenderingHint _
                                 , ByRef Ref_Bmp As Bitmap, ByVal BlnVal_Border As Boolean, ByVal Val_BorderColor As Color, ByVal SngVal_LineWidth As Single _
                                 , ByVal StrVal_FileName1 As String, ByVal StrVal_FileName2 As String, Optional ByVal BlnVal_BackgraundPicFile As Boolean = False _
                                 , Optional ByVal BlnVal_FontSizeAuto As Boolean = False) As Boolean
        'キャプション描画
        Dim BlnRtnVal As Boolean = False
        Dim Clg As Graphics = Nothing

        Try
            ' SetGraphics receives both the bitmap and the print event; if it leaves Clg as
            ' Nothing, all drawing is skipped and the method returns False.
            SetGraphics(Clg, Ref_Bmp, e)

            If Clg IsNot Nothing Then

                '行列オブジェクトをリセット
                Clg.ResetTransform()

                ' Without picture mode the origin moves to (X, Y), so the rotation pivots on the
                ' box corner and the layout box starts at 0,0. In picture mode the origin stays
                ' put and the box itself is placed at (X, Y) further down, so the rotation pivots
                ' on the page origin.
                If BlnVal_BackgraundPicFile = False Then
                    '文字の原点を設定（その後、回転の軸となる）
                    Clg.TranslateTransform(SngVal_X, SngVal_Y)
                End If

                'ab軸中心に図形を時計方向にθ回転するよう座標変換
                Clg.RotateTransform(SngVal_Angle)

                '文字列描画方法を設定
                Clg.TextRenderingHint = Val_TextRenderingHint

                '描画する文字列の幅
                Dim Width As Single = SngVal_Width
                ' Zero or less means automatic: the measured text width plus one unit of slack.
                ' Example: text measuring 58.3 gives a width of 59.3.
                If Width <= 0 Then
                    Width = MeasurePageString(Clg, StrVal_Text, Cls_Font).Width + 1
                End If

                '描画する文字列の高さ
                Dim Height As Single = SngVal_Height
                ' Zero or less means automatic: one font line height per text line, plus one.
                ' Example: line height 20 and "A" CRLF "B" give 2 × 20 + 1 = 41; empty or Nothing
                ' text counts as one line and gives 21.
                If Height <= 0 Then

                    '２：文字列描画系取得処理(GraphicsPathを使用)
                    Dim StrMojiretsu As String = StrVal_Text
                    If Not String.IsNullOrEmpty(StrMojiretsu) Then
                        ' CRLF is collapsed before lone CR is converted; in the opposite order
                        ' each CRLF would become two LFs and be counted as two line breaks.
                        StrMojiretsu = StrMojiretsu.Replace(ControlChars.CrLf, vbLf)
                        StrMojiretsu = StrMojiretsu.Replace(ControlChars.Cr, ControlChars.Lf)
                        Dim Val_ArrStr() As String = StrMojiretsu.Split(ControlChars.Lf)
                        Height = Cls_Font.GetHeight(Clg) * Val_ArrStr.Length
                    Else
                        Height = Cls_Font.GetHeight(Clg)
                    End If

                    Height = Height + 1
                End If

                ' Font1 is the font actually drawn with; it starts as a clone so the Finally block
                ' can dispose it without touching Cls_Font.
                Dim Font1 As Font = Nothing
                Dim BlnFontSizeAuto1 As Boolean = False
                Dim BlnFontSizeAuto2 As Boolean = False

                Try
                    If Cls_Font IsNot Nothing Then
                        Font1 = DirectCast(Cls_Font.Clone, Font)
                    End If

                    '１行分の文字列高さオートフォントの自動設定前
                    Dim FontHeight1 As Single = Cls_Font.GetHeight(Clg)
                    'フォントの行間係数取得
                    Dim Ritsu As Single = Cls_Font.FontFamily.GetCellAscent(Cls_Font.Style) / Cls_Font.FontFamily.GetLineSpacing(Cls_Font.Style)
                    '１行分の文字列高さオートフォント自動調節前の行間を考慮に入れた実高さ
                    Dim FontHeightJikkou1 As Single = FontHeight1 * Ritsu

                    '行数取得
                    Dim Gyosu As Integer = 1
                    '２：文字列描画系取得処理(GraphicsPathを使用)
                    Dim StrMojiretsu As String = StrVal_Text
                    ' The line count uses the same break normalisation as the height above and
                    ' stays 1 for empty text.
                    If Not String.IsNullOrEmpty(StrMojiretsu) Then
                        StrMojiretsu = StrMojiretsu.Replace(ControlChars.CrLf, vbLf)
                        StrMojiretsu = StrMojiretsu.Replace(ControlChars.Cr, ControlChars.Lf)
                        Dim Val_ArrStr() As String = StrMojiretsu.Split(ControlChars.Lf)
                        Gyosu = Val_ArrStr.Length
                    End If

                    ' Auto sizing runs only on request and changes the font only when the text is
                    ' wider than the box or a line is taller than its share of the box height;
                    ' otherwise Font1 keeps the clone of Cls_Font.
                    If BlnVal_FontSizeAuto Then

                        '出力サイズより１行分のフォントの幅を計測しオートフォントの自動設定
                        '描画する文字列の幅
                        Dim Width3 As Single = MeasurePageString(Clg, StrVal_Text, Cls_Font).Width + 1
                        Dim FontSizeAutoFontSize1 As Single = 0
                        ' Example: a box 80 wide and text measuring 120 trigger width fitting;
                        ' text measuring 70 does not.
                        If Width < Width3 Then
                            FontSizeAutoFontSize1 = GetFontSizeStdWidth(Clg, Cls_Font.Name, Width, False, StrVal_Text, 15, 7.7F)
                            BlnFontSizeAuto1 = True
                        End If

                        '出力サイズよりフォントの高さを計測しオートフォントの自動設定
                        Dim FontSizeAutoFontSize2 As Single = 0
                        ' The height available per line is the box height divided by the line
                        ' count. Example: 41 over 2 lines gives 20.5, so a font with line height
                        ' 24 is fitted, and CInt then passes 20 because it rounds halves to even.
                        Dim Height2 As Single = Height
                        If Gyosu > 1 Then
                            '既存仕様
                            Height2 = Height / Gyosu
                        End If
                        If Cls_Font.GetHeight(Clg) > Height2 Then
                            FontSizeAutoFontSize2 = GetFontSizeStdHeight(Clg, Cls_Font.Name, CInt(Height2), False, StrVal_Text, 0, 9.0F, 7.7F)
                            BlnFontSizeAuto2 = True
                        End If

                        If BlnFontSizeAuto1 OrElse BlnFontSizeAuto2 Then
                            '自動調節されたフォントサイズ取得(幅と高さが同時に調節される大きい方に合わせる)
                            Dim FontSize As Single = 0
                            If BlnFontSizeAuto1 Then
                                If BlnFontSizeAuto2 Then
                                    ' When both limits apply, the smaller size is kept so the text
                                    ' fits both ways. Example: 12 from the width and 10 from the
                                    ' height yield 10.
                                    If FontSizeAutoFontSize1 > FontSizeAutoFontSize2 Then
                                        '1行分の幅からの倍率より高さからの倍率が大きい場合
                                        FontSize = FontSizeAutoFontSize2
                                    Else
                                        '1行分の高さからの倍率より幅からの倍率が大きい場合
                                        FontSize = FontSizeAutoFontSize1
                                    End If
                                Else
                                    FontSize = FontSizeAutoFontSize1
                                End If
                            Else
                                FontSize = FontSizeAutoFontSize2
                            End If

                            ' The clone is disposed before replacement, so Font1 never holds two
                            ' fonts that both need disposing.
                            If Font1 IsNot Nothing Then
                                Font1.Dispose()
                                Font1 = Nothing
                            End If

                            ' False as the last argument skips CleateFont's Font_Dispose call,
                            ' keeping Cls_Font usable for the measurements below and for later
                            ' calls. If CleateFont returns Nothing, the use of Font1 that follows
                            ' throws (at Font1.GetHeight at the latest), the inner Catch takes
                            ' over, and nothing is drawn.
                            Font1 = CleateFont(Cls_Font.Name, FontSize, Cls_Font.Bold, Cls_Font.Italic, Cls_Font.Strikeout, Cls_Font.Underline, False)
                        End If

                    End If

                    '自動調節１行分の文字列幅
                    Dim AutoFontStrWidth1 As Single = MeasurePageString(Clg, StrVal_Text, Font1).Width
                    '自動調節１行分の文字列の高さ
                    Dim AutoFontStrHeight1 As Single = MeasurePageString(Clg, StrVal_Text, Font1).Height

                    '１行分の文字列高さオートフォントの自動設定後
                    Dim FontHeight2 As Single = Font1.GetHeight(Clg)
                    'フォントの行間係数取得
                    Dim Ritsu2 As Single = Font1.FontFamily.GetCellAscent(Font1.Style) / Font1.FontFamily.GetLineSpacing(Font1.Style)
                    '１行分の文字列高さオートフォント自動調節後の行間を考慮に入れた実高さ
                    Dim FontHeightJikkou2 As Single = FontHeight2 * Ritsu2

                    ' AutoFontStrWidth1 and AutoFontStrHeight1 are the text's measured size in the
                    ' final font and drive the alignment below; FontHeightJikkou2 is that font's
                    ' ascent, compared with FontHeightJikkou1 for bottom alignment. The
                    ' StringFormat lives until every draw call that uses it has run.
                    Using Format1 As New StringFormat

                        ' NoWrap keeps each line unbroken so the height stays line height × line
                        ' count. FitBlackBox lets glyph overhangs extend past the box. NoClip: on a
                        ' printer's page libgdiplus draws text a third larger than it measures.
                        Format1.FormatFlags = StringFormatFlags.FitBlackBox Or StringFormatFlags.NoWrap Or StringFormatFlags.NoClip

                        ' Vertical mode only adds DirectionVertical; Width and Height are not
                        ' swapped, so they keep their horizontal meaning.
                        If BlnVal_Vertical Then
                            '縦書き
                            Format1.FormatFlags = Format1.FormatFlags Or StringFormatFlags.DirectionVertical
                        Else
                            '横書き
                        End If

                        ' Because the origin was already translated, the layout box starts at 0,0
                        ' in the rotated coordinate system.
                        Dim RecF As New RectangleF(0, 0, Width, Height) '描画区域

                        If BlnVal_BackgraundPicFile Then
                            RecF.X = SngVal_X
                            RecF.Y = SngVal_Y
                        End If

                        ' RecF2 keeps the unaligned box, since RecF is shifted by alignment and
                        ' may be replaced by a gradation area; the stroke rectangle at the end is
                        ' drawn from RecF2.
                        Dim RecF2 As New RectangleF(RecF.X, RecF.Y, RecF.Width, RecF.Height) '描画区域

                        Select Case IntCls_Text_V_State
                            Case NSDTextPositionStyle.Position_V_CENTER
                                ' Centering applies only when the box is taller than the text; a
                                ' shorter box leaves Y at the top instead of moving it upward.
                                ' Example: box 50 and text 20 move Y down by 15.
                                If RecF.Height > AutoFontStrHeight1 Then
                                    RecF.Y += CSng((RecF.Height - AutoFontStrHeight1) / 2)
                                End If
                            Case NSDTextPositionStyle.Position_V_BOTTOM
                                If RecF.Height > AutoFontStrHeight1 Then
                                    ' Y is offset by the box height less the text height, then
                                    ' shifted by the ascent difference between the original and
                                    ' the fitted font. For example, box 50, text 20 and ascents 15
                                    ' and 12 move Y down by 50 - 20 - 3 = 27.
                                    RecF.Y += CSng(RecF.Height - AutoFontStrHeight1 - (FontHeightJikkou1 - FontHeightJikkou2))
                                End If
                            Case NSDTextPositionStyle.Position_V_TOP

                        End Select

                        ' Horizontal alignment is chosen with the same enumeration members as the
                        ' vertical one: the centre member centres across the width and the bottom
                        ' member pushes the text to the right edge. Example: width 100 and text 60
                        ' centre with X moved by 20.
                        Select Case IntCls_Text_H_State
                            Case NSDTextPositionStyle.Position_V_CENTER
                                If RecF.Width > AutoFontStrWidth1 Then
                                    RecF.X += CSng((RecF.Width - AutoFontStrWidth1) / 2)
                                End If
                            Case NSDTextPositionStyle.Position_V_BOTTOM
                                If RecF.Width > AutoFontStrWidth1 Then
                                    ' X is offset from the box width. For example, width 100 and
                                    ' text 60 move X right by 40.
                                    RecF.X += CSng(RecF.Width - AutoFontStrWidth1)
                                End If
                            Case NSDTextPositionStyle.Position_V_TOP

                        End Select

                        '指定されたGraphicsPathオブジェクトに文字列を追加する
                        If BlnVal_Border Then

                            ' In border mode the text becomes a GraphicsPath so it can be filled
                            ' and outlined separately. AddString takes Font1's line height in the
                            ' Graphics' unit as the em size and lays the path out in the aligned
                            ' RecF.
                            Using GP As New GraphicsPath

                                GP.AddString(StrVal_Text _
                                            , Font1.FontFamily _
                                            , CInt(Font1.Style) _
                                            , Font1.GetHeight(Clg) _
                                            , RecF _
                                            , Format1 _
                                            )

                                '背景の描画
                                If String.IsNullOrEmpty(StrVal_FileName1) Then
                                    '背景の描画オプションの設定が通常の場合

                                    Select Case IntCls_BackgroundStyle(0)
                                        ' The path is filled with the plain colour Val_Color.
                                        Case NSDBackgroundStyle.Normal
                                            Using Brush As New SolidBrush(Val_Color)
                                                '前景色の描画
                                                Clg.FillPath(Brush, GP)
                                            End Using
                                        ' SetGradationBrush prepares the Cls_LinearGB entry for
                                        ' RecF, and the fill uses element 0 of that array.
                                        Case NSDBackgroundStyle.Gradation
                                            SetGradationBrush(NSDBorderKind.Origin, RecF)
                                            '前景色の描画
                                            Clg.FillPath(Cls_LinearGB(0), GP)
                                        Case NSDBackgroundStyle.Gradation_SelectArea
                                            ' The select-area case replaces RecF with the
                                            ' rectangle between the two stored Origin corners, so
                                            ' the gradient spans that area rather than the text
                                            ' box. Example: X corners 10 and 110 give width 100.
                                            ' The path was built before this, so the text keeps
                                            ' its aligned position.
                                            RecF.X = SngCls_GradationAreaX(0, NSDBorderKind.Origin)
                                            RecF.Y = SngCls_GradationAreaY(0, NSDBorderKind.Origin)
                                            RecF.Width = SngCls_GradationAreaX(1, NSDBorderKind.Origin) - SngCls_GradationAreaX(0, NSDBorderKind.Origin)
                                            RecF.Height = SngCls_GradationAreaY(1, NSDBorderKind.Origin) - SngCls_GradationAreaY(0, NSDBorderKind.Origin)
                                            SetSelectAreaGradationBrush(NSDBorderKind.Origin, RecF)
                                            '前景色の描画
                                            Clg.FillPath(Cls_SelectLinearGB(0), GP)
                                    End Select

                                Else

                                    ' An image fill shows the picture through the glyph shapes.
                                    ' The path becomes the clip, the rotation is undone so the
                                    ' picture stays upright with only any translation to (X, Y)
                                    ' left, and the picture is drawn at its own pixel size from
                                    ' the origin. Image.FromFile throws on a missing or unreadable
                                    ' file, and the inner Catch swallows that.
                                    Using SrcImage1 As Image = Image.FromFile(StrVal_FileName1)
                                    Using TextureBrush1 As Bitmap = New Bitmap(SrcImage1)
                                        ' OldClip holds the clip in force before the text clip, so
                                        ' the Finally can put it back even if DrawImage throws.
                                        Using Reg As New Region(GP), OldClip As Region = Clg.Clip
                                            Try
                                            Clg.Clip = Reg
                                            Clg.RotateTransform(SngVal_Angle * -1)
                                            Clg.DrawImage(TextureBrush1, New Rectangle(0, 0, TextureBrush1.Width, TextureBrush1.Height))
                                            Finally
                                                Clg.Clip = OldClip
                                            End Try
                                        End Using
                                    End Using
                                    End Using

                                End If

                                '枠線の描画
                                Dim PenLineWith As Single = GetPenLineWith(Clg, SngVal_LineWidth)

                                ' PenLineWith comes from GetPenLineWith for this Graphics. The
                                ' outline source is chosen the same way as the fill: from
                                ' IntCls_BackgroundStyle(1), or from StrVal_FileName2 when it is
                                ' not empty.
                                If String.IsNullOrEmpty(StrVal_FileName2) Then

                                    Select Case IntCls_BackgroundStyle(1)
                                        Case NSDBackgroundStyle.Normal
                                            Using Pen As New Pen(Val_BorderColor, PenLineWith)
                                                '枠線の描画
                                                Clg.DrawPath(Pen, GP)
                                            End Using
                                        Case NSDBackgroundStyle.Gradation
                                            ' Border gradients use the NSDBorderKind.Border
                                            ' entries of the brush arrays, which keeps fill and
                                            ' outline gradients apart.
                                            SetGradationBrush(NSDBorderKind.Border, RecF)
                                            Using Pen As New Pen(Cls_LinearGB(NSDBorderKind.Border), PenLineWith)
                                                '枠線の描画
                                                Clg.DrawPath(Pen, GP)
                                            End Using
                                        Case NSDBackgroundStyle.Gradation_SelectArea
                                            ' As with the fill, RecF is overwritten with the
                                            ' stored Border area; nothing later in the border
                                            ' branch reads RecF again.
                                            RecF.X = SngCls_GradationAreaX(0, NSDBorderKind.Border)
                                            RecF.Y = SngCls_GradationAreaY(0, NSDBorderKind.Border)
                                            RecF.Width = SngCls_GradationAreaX(1, NSDBorderKind.Border) - SngCls_GradationAreaX(0, NSDBorderKind.Border)
                                            RecF.Height = SngCls_GradationAreaY(1, NSDBorderKind.Border) - SngCls_GradationAreaY(0, NSDBorderKind.Border)
                                            SetSelectAreaGradationBrush(NSDBorderKind.Border, RecF)
                                            Using Pen As New Pen(Cls_SelectLinearGB(NSDBorderKind.Border), PenLineWith)
                                                '枠線の描画
                                                Clg.DrawPath(Pen, GP)
                                            End Using
                                    End Select

                                Else

                                    ' The outline image becomes a TextureBrush tiled under the
                                    ' pen, unlike the fill image, which is drawn once through a
                                    ' clip.
                                    Using SrcImage2 As Image = Image.FromFile(StrVal_FileName2)
                                    Using TextureBrush2 As New TextureBrush(SrcImage2)
                                        Using Pen As New Pen(TextureBrush2, PenLineWith)
                                            '枠線の描画
                                            Clg.DrawPath(Pen, GP)
                                        End Using
                                    End Using
                                    End Using

                                End If

                            End Using

                        Else

                            '背景の描画
                            If String.IsNullOrEmpty(StrVal_FileName1) Then

                                ' Without border mode the glyphs are painted directly by
                                ' DrawString in Font1, so underline and strikeout come from Font1
                                ' itself.
                                Select Case IntCls_BackgroundStyle(0)
                                    Case NSDBackgroundStyle.Normal
                                        '通常の描画オプションの設定が通常の場合
                                        Using Brush As New SolidBrush(Val_Color)
                                            ' libgdiplus places the rectangle in device units on a mm page; the
                                            ' transform follows the page unit, so the box's place goes there.
                                            Clg.TranslateTransform(RecF.X, RecF.Y)
                                            Clg.DrawString(StrVal_Text, Font1, Brush, New RectangleF(0, 0, RecF.Width, RecF.Height), Format1) '文字の描画
                                            ' Translating back restores the transform, so the
                                            ' stroke rectangle below is drawn in the same
                                            ' coordinates as in the other cases.
                                            Clg.TranslateTransform(-RecF.X, -RecF.Y)
                                        End Using
                                    Case NSDBackgroundStyle.Gradation
                                        ' The gradient case draws at RecF directly, without the
                                        ' translate-and-restore used for the solid brush.
                                        SetGradationBrush(NSDBorderKind.Origin, RecF)
                                        Clg.DrawString(StrVal_Text, Font1, Cls_LinearGB(NSDBorderKind.Origin), RecF, Format1) '文字の描画
                                    Case NSDBackgroundStyle.Gradation_SelectArea
                                        ' Here the replaced RecF is also the DrawString layout
                                        ' box, so the text is laid out in the gradation area and
                                        ' the earlier alignment offsets are discarded.
                                        RecF.X = SngCls_GradationAreaX(0, NSDBorderKind.Origin)
                                        RecF.Y = SngCls_GradationAreaY(0, NSDBorderKind.Origin)
                                        RecF.Width = SngCls_GradationAreaX(1, NSDBorderKind.Origin) - SngCls_GradationAreaX(0, NSDBorderKind.Origin)
                                        RecF.Height = SngCls_GradationAreaY(1, NSDBorderKind.Origin) - SngCls_GradationAreaY(0, NSDBorderKind.Origin)
                                        SetSelectAreaGradationBrush(NSDBorderKind.Origin, RecF)
                                        Clg.DrawString(StrVal_Text, Font1, Cls_SelectLinearGB(NSDBorderKind.Origin), RecF, Format1) '文字の描画
                                End Select

                            Else

                                ' The image becomes a tiling TextureBrush that paints the glyphs;
                                ' both the image and the brush are disposed once drawing ends.
                                Using SrcImage1 As Image = Image.FromFile(StrVal_FileName1)
                                Using Brush As New TextureBrush(SrcImage1)
                                    Clg.DrawString(StrVal_Text, Font1, Brush, RecF, Format1) '文字の描画
                                End Using
                                End Using

                            End If

                            ' The stroke rectangle is drawn only in non-border mode, and it
                            ' outlines RecF2, the unaligned layout box.
                            If BlnCls_DrawStroke Then

                                Dim DrawStrokeColor As Color
                                ' IntCls_DrawStrokeColorNo is class state that advances on each
                                ' stroked call, so successive texts cycle through ten colours.
                                ' Values 0 to 8 pick their own colour and step on; any other value
                                ' picks Cls_DrawStrokeColor9 and wraps to 0. Example: after 8, the
                                ' next call uses colour 9 and resets the counter.
                                Select Case IntCls_DrawStrokeColorNo
                                    Case 0
                                        DrawStrokeColor = Cls_DrawStrokeColor
                                        IntCls_DrawStrokeColorNo = IntCls_DrawStrokeColorNo + 1
                                    Case 1
                                        DrawStrokeColor = Cls_DrawStrokeColor1
                                        IntCls_DrawStrokeColorNo = IntCls_DrawStrokeColorNo + 1
                                    Case 2
                                        DrawStrokeColor = Cls_DrawStrokeColor2
                                        IntCls_DrawStrokeColorNo = IntCls_DrawStrokeColorNo + 1
                                    Case 3
                                        DrawStrokeColor = Cls_DrawStrokeColor3
                                        IntCls_DrawStrokeColorNo = IntCls_DrawStrokeColorNo + 1
                                    Case 4
                                        DrawStrokeColor = Cls_DrawStrokeColor4
                                        IntCls_DrawStrokeColorNo = IntCls_DrawStrokeColorNo + 1
                                    Case 5
                                        DrawStrokeColor = Cls_DrawStrokeColor5
                                        IntCls_DrawStrokeColorNo = IntCls_DrawStrokeColorNo + 1
                                    Case 6
                                        DrawStrokeColor = Cls_DrawStrokeColor6
                                        IntCls_DrawStrokeColorNo = IntCls_DrawStrokeColorNo + 1
                                    Case 7
                                        DrawStrokeColor = Cls_DrawStrokeColor7
                                        IntCls_DrawStrokeColorNo = IntCls_DrawStrokeColorNo + 1
                                    Case 8
                                        DrawStrokeColor = Cls_DrawStrokeColor8
                                        IntCls_DrawStrokeColorNo = IntCls_DrawStrokeColorNo + 1
                                    Case Else
                                        DrawStrokeColor = Cls_DrawStrokeColor9
                                        IntCls_DrawStrokeColorNo = 0
                                End Select
                                Using Brush2 As New SolidBrush(DrawStrokeColor)
                                    Using Pen3 As New Pen(Brush2, SngCls_DrawStrokeWidth)
                                        ' CInt rounds each edge to the nearest integer, with
                                        ' halves going to even, because this DrawRectangle call
                                        ' takes a Rectangle. Example: 12.5 becomes 12 and 13.5
                                        ' becomes 14.
                                        Clg.DrawRectangle(Pen3, New Rectangle(CInt(RecF2.X), CInt(RecF2.Y), CInt(RecF2.Width), CInt(RecF2.Height)))
                                    End Using
                                End Using
                            End If

                        End If

                    End Using

                Catch ex As Exception
                    '例外は無視
                Finally
                    ' Font1 is always a font this method created, either the clone or the
                    ' CleateFont result, so disposing it never affects Cls_Font.
                    If Font1 IsNot Nothing Then
                        Font1.Dispose()
                        Font1 = Nothing
                    End If
                End Try

                ' Execution also reaches here after the inner Catch has swallowed a drawing error,
                ' so True means only that a Graphics was available.
                RefreshPicBox()
                BlnRtnVal = True
            End If

        Catch ex As Exception
            '何もしない
        Finally

            ' With no print event Clg is disposed here. With an event it is only dereferenced and
            ' left undisposed.
            If e Is Nothing Then
                If Clg IsNot Nothing Then
                    Clg.Dispose()
                    Clg = Nothing
                End If
            Else
                Clg = Nothing
            End If

        End Try

        Return BlnRtnVal

    End Function

    ''' <summary>
    ''' 文字列の出力幅と高さを取得
    ''' </summary>
    Public Function GetPrintDrawTextSize(ByVal StrVal_Text As String, ByRef SngRef_Width As Single, ByRef SngRef_Height As Single _
                                         , ByVal Val_TextRenderingHint As TextRenderingHint _
                                         , ByRef Ref_Bmp As Bitmap) As Boolean
        '文字列の出力幅と高さを取得
        Dim BlnRtnVal As Boolean = False
        ' Measures with Cls_Font on the Graphics that SetGraphics gives for Ref_Bmp. The width
        ' comes from MeasureString and the height is line height times line count, each padded by
        ' one unit. Example: width 58.3 and two lines of height 20 give 59.3 by 41.
        Dim Clg As Graphics = Nothing

        Try
            SetGraphics(Clg, Ref_Bmp)

            If Clg IsNot Nothing Then

                '行列オブジェクトをリセット
                Clg.ResetTransform()

                '文字列描画方法を設定
                Clg.TextRenderingHint = Val_TextRenderingHint

                ' Unlike PrintDrawText, this overload calls Graphics.MeasureString directly rather
                ' than MeasurePageString.
                SngRef_Width = Clg.MeasureString(StrVal_Text, Cls_Font).Width
                '幅に余裕を持たせるため１ポイント伸ばしておく
                SngRef_Width = SngRef_Width + 1

                ' A Nothing text throws at Replace after the width has already been written; the
                ' height is left unwritten and the method returns False.
                Dim Gyosu As Integer = StrVal_Text.Replace(ControlChars.CrLf, vbLf).Replace(ControlChars.Cr, ControlChars.Lf).Split(ControlChars.Lf).Length
                Dim FontHeight As Single = Cls_Font.GetHeight(Clg)
                SngRef_Height = FontHeight * Gyosu
                '高さに余裕を持たせるため１ポイント伸ばしておく
                SngRef_Height = SngRef_Height + 1

                BlnRtnVal = True

            End If

        Catch ex As Exception
            '空実行
        Finally

            If Clg IsNot Nothing Then
                Clg.Dispose()
                Clg = Nothing
            End If

        End Try

        Return BlnRtnVal
    End Function

    ''' <summary>
    ''' 文字列の出力幅と高さを取得
    ''' </summary>
    Public Function GetPrintDrawTextSize(ByVal StrVal_Text As String, _
                                         ByRef SngRef_Width As Single, _
                                         ByRef SngRef_Height As Single, _
                                         ByVal Val_TextRenderingHint As TextRenderingHint, _
                                         ByVal Val_Unit As GraphicsUnit, _
                                         ByRef Ref_Bmp As Bitmap) As Boolean

        '文字列の出力幅と高さを取得
        Dim BlnRtnVal As Boolean = False
        ' This overload switches PageUnit to Val_Unit, so MeasureString and GetHeight report in
        ' that unit, adds no padding, and restores the previous unit afterwards. Example: with
        ' GraphicsUnit.Point, the line height of a font comes back in points rather than pixels.
        Dim Clg As Graphics = Nothing

        Try
            SetGraphics(Clg, Ref_Bmp)

            If Clg IsNot Nothing Then

                '行列オブジェクトをリセット
                Clg.ResetTransform()

                '文字列描画方法を設定
                Clg.TextRenderingHint = Val_TextRenderingHint
                '座標系の単位を変更
                Dim BaseUnit As GraphicsUnit = Clg.PageUnit
                Clg.PageUnit = Val_Unit

                SngRef_Width = Clg.MeasureString(StrVal_Text, Cls_Font).Width

                Dim Gyosu As Integer = StrVal_Text.Replace(ControlChars.CrLf, vbLf).Replace(ControlChars.Cr, ControlChars.Lf).Split(ControlChars.Lf).Length
                ' GetHeight(Clg) follows the PageUnit just set, which is why the unit switch has
                ' to come first.
                Dim FontHeight As Single = Cls_Font.GetHeight(Clg)
                SngRef_Height = FontHeight * Gyosu

                '座標系をページ単位に戻す
                Clg.PageUnit = BaseUnit

                BlnRtnVal = True

            End If

        Catch ex As Exception
            '空実行
        Finally

            If Clg IsNot Nothing Then
                Clg.Dispose()
                Clg = Nothing
            End If

        End Try

        Return BlnRtnVal
    End Function

    ''' <summary>
    ''' 文字列の出力幅と高さを取得
    ''' </summary>
    Public Function GetPrintDrawTextSize(ByRef e As PrintPageEventArgs _
                                         , ByVal StrVal_Text As String, ByRef SngRef_Width As Single, ByRef SngRef_Height As Single _
                                         , ByVal Val_TextRenderingHint As TextRenderingHint _
                                         , Optional ByVal SngVal_AddHoseiValue_Width As Single = 1 _
                                         , Optional ByVal SngVal_AddHoseiValue_Height As Single = 1 _
                                         , Optional ByVal IntVal_HeightStyle As NSDTextHeightStyle = NSDTextHeightStyle.Style_GetHeight _
                                         ) As Boolean
        '文字列の出力幅と高さを取得
        Dim BlnRtnVal As Boolean = False
        ' Measures on the print event's Graphics through MeasurePageString. The padding for each
        ' dimension is set by the caller and defaults to one unit, and IntVal_HeightStyle chooses
        ' between line-count height and measured height.
        Dim Clg As Graphics = Nothing

        Try

            ' Passing a Nothing bitmap leaves SetGraphics only the print event to work from.
            Dim Ref_Bmp As Bitmap = Nothing
            SetGraphics(Clg, Ref_Bmp, e)

            If Clg IsNot Nothing Then

                '行列オブジェクトをリセット
                Clg.ResetTransform()

                '文字列描画方法を設定
                Clg.TextRenderingHint = Val_TextRenderingHint

                SngRef_Width = MeasurePageString(Clg, StrVal_Text, Cls_Font).Width
                '幅に余裕を持たせるため１ポイント伸ばしておく
                SngRef_Width = SngRef_Width + SngVal_AddHoseiValue_Width

                ' A style value matching neither case leaves SngRef_Height as the caller supplied
                ' it, and the padding is then added to that value. Example: a caller value of 30
                ' with the default padding returns 31.
                Select Case IntVal_HeightStyle
                    Case NSDTextHeightStyle.Style_GetHeight
                        Dim Gyosu As Integer = StrVal_Text.Replace(ControlChars.CrLf, vbLf).Replace(ControlChars.Cr, ControlChars.Lf).Split(ControlChars.Lf).Length
                        Dim FontHeight As Single = Cls_Font.GetHeight(Clg)
                        SngRef_Height = FontHeight * Gyosu
                    ' The measured height can differ from line height times line count because it
                    ' comes from measuring the whole text at once.
                    Case NSDTextHeightStyle.Style_MeasureStringHeight
                        SngRef_Height = MeasurePageString(Clg, StrVal_Text, Cls_Font).Height
                End Select
                '高さに余裕を持たせるため１ポイント伸ばしておく
                SngRef_Height = SngRef_Height + SngVal_AddHoseiValue_Height

                BlnRtnVal = True

            End If

        Catch ex As Exception
            '空実行
        Finally

            ' Same ownership rule as PrintDrawText: only a Graphics obtained without a print event
            ' is disposed.
            If e Is Nothing Then
                If Clg IsNot Nothing Then
                    Clg.Dispose()
                    Clg = Nothing
                End If
            Else
                Clg = Nothing
            End If

        End Try

        Return BlnRtnVal
    End Function

    ''' <summary>
    ''' Event-based twin of the unit overload: it measures with Graphics.MeasureString and GetHeight
    ''' in Val_Unit, adds no padding, and restores PageUnit. Restoring matters here because with an
    ''' event the Graphics is not disposed and would otherwise keep the changed unit.
    ''' </summary>
    Public Function GetPrintDrawTextSize(ByRef e As PrintPageEventArgs _
                                         , ByVal StrVal_Text As String, ByRef SngRef_Width As Single, ByRef SngRef_Height As Single _
                                         , ByVal Val_TextRenderingHint As TextRenderingHint _
                                         , ByVal Val_Unit As GraphicsUnit) As Boolean
        '文字列の出力幅と高さを取得
        Dim BlnRtnVal As Boolean = False
        Dim Clg As Graphics = Nothing

        Try

            Dim Ref_Bmp As Bitmap = Nothing
            SetGraphics(Clg, Ref_Bmp, e)

            If Clg IsNot Nothing Then

                '行列オブジェクトをリセット
                Clg.ResetTransform()

                '文字列描画方法を設定
                Clg.TextRenderingHint = Val_TextRenderingHint
                '座標系の単位を変更
                Dim BaseUnit As GraphicsUnit = Clg.PageUnit
                Clg.PageUnit = Val_Unit

                SngRef_Width = Clg.MeasureString(StrVal_Text, Cls_Font).Width

                Dim Gyosu As Integer = StrVal_Text.Replace(ControlChars.CrLf, vbLf).Replace(ControlChars.Cr, ControlChars.Lf).Split(ControlChars.Lf).Length
                Dim FontHeight As Single = Cls_Font.GetHeight(Clg)
                SngRef_Height = FontHeight * Gyosu

                '座標系をページ単位に戻す
                Clg.PageUnit = BaseUnit

                BlnRtnVal = True

            End If

        Catch ex As Exception
            '空実行
        Finally

            If e Is Nothing Then
                If Clg IsNot Nothing Then
                    Clg.Dispose()
                    Clg = Nothing
                End If
            Else
                Clg = Nothing
            End If

        End Try

        Return BlnRtnVal
    End Function

    ''' <summary>
    ''' Draws the image in StrVal_FileName1 so that it shows only through the shapes of StrVal_Text,
    ''' laid out in Cls_Font at (SngVal_X, SngVal_Y); sides of zero or less are derived from the
    ''' text. The glyph path is built under the SngVal_Angle rotation and the picture is drawn after
    ''' that rotation is undone, so the letters tilt while the picture stays upright at the page
    ''' origin.
    ''' </summary>
    Public Function PrintDrawClippingText(ByVal StrVal_Text As String _
                                        , ByVal SngVal_X As Single _
                                        , ByVal SngVal_Y As Single _
                                        , ByVal SngVal_Width As Single _
                                        , ByVal SngVal_Height As Single _
                                        , ByVal BlnVal_Vertical As Boolean _
                                        , ByVal SngVal_Angle As Single _
                                        , ByVal Val_TextRenderingHint As TextRenderingHint _
                                        , ByRef Ref_Bmp As Bitmap _
                                        , ByVal StrVal_FileName1 As String _
                                        , Optional ByVal IntVal_ColorToneStyle As NSDColorTone = NSDColorTone.Normal _
                                        , Optional ByVal Val_Ia As ImageAttributes = Nothing _
                                        ) As Boolean
        'クリッピングされた文字を描画
        Dim BlnRtnVal As Boolean = False
        Dim Clg As Graphics = Nothing

        Try
            ' Only the bitmap is passed, so this method works without a print event and always
            ' disposes its Graphics in the Finally.
            SetGraphics(Clg, Ref_Bmp)

            If Clg IsNot Nothing Then

                '行列オブジェクトをリセット
                Clg.ResetTransform()

                'ab軸中心に図形を時計方向にθ回転するよう座標変換
                Clg.RotateTransform(SngVal_Angle)

                '文字列描画方法を設定
                Clg.TextRenderingHint = Val_TextRenderingHint

                '描画する文字列の幅
                Dim Width As Single = SngVal_Width
                If Width <= 0 Then
                    Width = Clg.MeasureString(StrVal_Text, Cls_Font).Width + 1
                End If

                '描画する文字列の高さ
                Dim Height As Single = SngVal_Height
                ' No empty check guards this derivation, so a Nothing text throws at Replace and
                ' the outer Catch returns False.
                If Height <= 0 Then
                    '２：文字列描画系取得処理(GraphicsPathを使用)
                    Dim Val_ArrStr() As String = StrVal_Text.Replace(ControlChars.CrLf, vbLf).Replace(ControlChars.Cr, ControlChars.Lf).Split(ControlChars.Lf)
                    Height = Cls_Font.GetHeight(Clg) * Val_ArrStr.Length
                    Height = Height + 1
                End If

                Using Format1 As New StringFormat

                    ' NoClip is not set here, unlike in PrintDrawText; the text only serves as a
                    ' clip shape.
                    Format1.FormatFlags = StringFormatFlags.FitBlackBox Or StringFormatFlags.NoWrap

                    If BlnVal_Vertical Then
                        '縦書き
                        Format1.FormatFlags = Format1.FormatFlags Or StringFormatFlags.DirectionVertical
                    Else
                        '横書き
                    End If

                    ' The box starts at (X, Y) directly because this method applies no origin
                    ' translation.
                    Dim RecF As New RectangleF(SngVal_X, SngVal_Y, Width, Height) '描画区域

                    Using GP As New GraphicsPath

                        GP.AddString(StrVal_Text _
                                    , Cls_Font.FontFamily _
                                    , CInt(Cls_Font.Style) _
                                    , Cls_Font.GetHeight(Clg) _
                                    , RecF _
                                    , Format1 _
                                    )

                        ' Image.FromFile sits outside the inner Try, so a missing or unreadable
                        ' file reaches the outer Catch and the method returns False; the copy in a
                        ' new Bitmap is what gets drawn.
                        Using SrcImage1 As Image = Image.FromFile(StrVal_FileName1)
                        Using TextureBrush1 As Bitmap = New Bitmap(SrcImage1)

                            ' Failures while clipping or drawing are swallowed here, so the method
                            ' still refreshes and returns True.
                            Try

                                Using Reg As New Region(GP)

                                    ' The clip stays on Clg rather than being restored; the
                                    ' Finally disposes Clg, so the clip has no effect beyond this
                                    ' call.
                                    Clg.Clip = Reg

                                    Clg.RotateTransform(SngVal_Angle * -1)


                                    Select Case IntVal_ColorToneStyle
                                        Case NSDColorTone.Normal
                                            ' The Normal tone draws the picture at its pixel size;
                                            ' a supplied ImageAttributes is applied with the full
                                            ' source rectangle in pixels.
                                            If Val_Ia Is Nothing Then
                                                Clg.DrawImage(TextureBrush1, New Rectangle(0, 0, TextureBrush1.Width, TextureBrush1.Height))
                                            Else
                                                Clg.DrawImage(TextureBrush1, New Rectangle(0, 0, TextureBrush1.Width, TextureBrush1.Height) _
                                                                , 0, 0, TextureBrush1.Width, TextureBrush1.Height, GraphicsUnit.Pixel, Val_Ia)

                                            End If
                                        Case Else
                                            ' Other tones take a ColorMatrix from GetMatrixInfo
                                            ' and scale the destination by the ratio of
                                            ' Cls_PicBmp's resolution to the image's, so the
                                            ' picture keeps its physical size. Example: a
                                            ' 300-pixel-wide image at 72 dpi on a 96 dpi bitmap is
                                            ' drawn 400 pixels wide.
                                            Dim Val_ColorMatrix As ColorMatrix = GetMatrixInfo(IntVal_ColorToneStyle)
                                            Using Ia As New ImageAttributes
                                                Ia.SetColorMatrix(Val_ColorMatrix)
                                                Dim SngUnit1 As Single = Cls_PicBmp.HorizontalResolution / TextureBrush1.HorizontalResolution
                                                Dim SngUnit2 As Single = Cls_PicBmp.VerticalResolution / TextureBrush1.VerticalResolution
                                                Clg.DrawImage(TextureBrush1 _
                                                                , New Rectangle(0, 0, CInt(TextureBrush1.Width * SngUnit1), CInt(TextureBrush1.Height * SngUnit2)) _
                                                                , 0, 0, TextureBrush1.Width, TextureBrush1.Height, GraphicsUnit.Pixel, Ia)
                                            End Using
                                    End Select

                                End Using
                            Catch ex As Exception
                                '無処理（変な位置に書かれるのを防ぐため）
                            End Try

                        End Using
                        End Using

                    End Using

                End Using

                RefreshPicBox()
                BlnRtnVal = True
            End If

        Catch ex As Exception
            '空実行
        Finally

            If Clg IsNot Nothing Then
                Clg.Dispose()
                Clg = Nothing
            End If

        End Try

        Return BlnRtnVal
    End Function

    ''' <summary>
    ''' Returns a new Font that the caller owns and must dispose, with a FontStyle built by OR-ing
    ''' the requested flags onto Regular. With BlnVal_SourceFontDispose True, the default,
    ''' Font_Dispose runs first. Any failure, such as a size of zero or less that the Font
    ''' constructor rejects, returns Nothing.
    ''' </summary>
    Public Function CleateFont(ByVal StrVal_FontName As String, ByVal SngVal_FontSize As Single _
                             , Optional ByVal BlnVal_Bold As Boolean = False _
                             , Optional ByVal BlnVal_Italic As Boolean = False _
                             , Optional ByVal BlnVal_Strikeout As Boolean = False _
                             , Optional ByVal BlnVal_Underline As Boolean = False _
                             , Optional ByVal BlnVal_SourceFontDispose As Boolean = True _
                             ) As Font

        Dim Font1 As Font = Nothing

        Try
            ' Example: Bold and Underline set to True give Bold Or Underline; all flags False
            ' leave Regular.
            Dim FS As FontStyle = FontStyle.Regular

            If BlnVal_Bold Then
                FS = FS Or FontStyle.Bold
            End If

            If BlnVal_Italic Then
                FS = FS Or FontStyle.Italic
            End If

            If BlnVal_Strikeout Then
                FS = FS Or FontStyle.Strikeout
            End If

            If BlnVal_Underline Then
                FS = FS Or FontStyle.Underline
            End If

            ' Font_Dispose runs before the new Font is constructed, so it has already run even
            ' when construction then fails.
            If BlnVal_SourceFontDispose Then
                Font_Dispose()
            End If

            Font1 = New Font(StrVal_FontName, SngVal_FontSize, FS)

        Catch ex As Exception
            '空実行
        End Try

        Return Font1

    End Function

    ''' <summary>
    ''' Replaces Cls_Font, the font every measuring and drawing method here reads, with style flags
    ''' combined as in CleateFont. A failing constructor returns False after Font_Dispose has
    ''' already run.
    ''' </summary>
    Public Function SetFont(ByVal StrVal_FontName As String, ByVal SngVal_FontSize As Single _
                             , Optional ByVal BlnVal_Bold As Boolean = False _
                             , Optional ByVal BlnVal_Italic As Boolean = False _
                             , Optional ByVal BlnVal_Strikeout As Boolean = False _
                             , Optional ByVal BlnVal_Underline As Boolean = False _
                             ) As Boolean

        Dim BlnRtnVal As Boolean = False

        '文字の描画に使用されるフォントを設定
        Try
            Dim FS As FontStyle = FontStyle.Regular

            If BlnVal_Bold Then
                FS = FS Or FontStyle.Bold
            End If

            If BlnVal_Italic Then
                FS = FS Or FontStyle.Italic
            End If

            If BlnVal_Strikeout Then
                FS = FS Or FontStyle.Strikeout
            End If

            If BlnVal_Underline Then
                FS = FS Or FontStyle.Underline
            End If

            Font_Dispose()

            Cls_Font = New Font(StrVal_FontName, SngVal_FontSize, FS)

            BlnRtnVal = True

        Catch ex As Exception
            '空実行
        End Try

        Return BlnRtnVal

    End Function

    ''' <summary>
    ''' Stores a clone, so the caller keeps ownership of the passed Font and may dispose it. A
    ''' Nothing argument throws at Clone and returns False after Font_Dispose has run.
    ''' </summary>
    Public Function SetFont(ByVal Font As Font) As Boolean

        Dim BlnRtnVal As Boolean = False

        '文字の描画に使用されるフォントを設定
        Try
            Font_Dispose()
            Cls_Font = DirectCast(Font.Clone, Font)
            BlnRtnVal = True

        Catch ex As Exception
            '空実行
        End Try

        Return BlnRtnVal

    End Function

    ''' <summary>
    ''' Bitmap-only entry to the six-argument PrintDrawImage: it passes a Nothing print event and
    ''' zero as the last argument, and returns that call's result, or False if the call throws.
    ''' </summary>
    Public Function PrintDrawImageBmp(ByRef ClsRef_Image As Image, ByVal StrcVal_DestinationRect As Rectangle, ByVal StrcVal_SourceRect As Rectangle _
                                       , ByRef Ref_Bmp As Bitmap) As Boolean

        Dim BlnRtnVal As Boolean = False

        Try

            Dim Page_Ps As PrintPageEventArgs = Nothing
            BlnRtnVal = PrintDrawImage(Page_Ps, ClsRef_Image, StrcVal_DestinationRect, StrcVal_SourceRect, Ref_Bmp, 0.0!)

        Catch ex As Exception
            '空実行
        Finally

        End Try

        Return BlnRtnVal

    End Function

    ''' <summary>
    ''' Print-event entry to the same six-argument PrintDrawImage, passing a local Nothing bitmap
    ''' and zero as the last argument.
    ''' </summary>
    Public Function PrintDrawImage(ByRef e As PrintPageEventArgs, ByRef ClsRef_Image As Image, ByVal StrcVal_DestinationRect As Rectangle, ByVal StrcVal_SourceRect As Rectangle) As Boolean

        Dim BlnRtnVal As Boolean = False

        Try

            Dim Ref_Bmp As Bitmap = Nothing
            BlnRtnVal = PrintDrawImage(e, ClsRef_Image, StrcVal_DestinationRect, StrcVal_SourceRect, Ref_Bmp, 0.0!)

        Catch ex As Exception
            '空実行
        Finally

        End Try

        Return BlnRtnVal

    End Function

End Class
