' Draws the parts of a printed form onto a PrintPageEventArgs page: text with optional letter
' spacing, first-line indent and strike-through, plus circles, check marks and X marks built from
' lines. Each public method converts its X position at 2.54 mm per unit and its Y position at
' 25.4/6 mm per unit, then adds the correction offsets. In setting-check mode, held in
' ClsRef_RunInfo.Int_Mode, a method only tests that the shape stays on the paper and sets
' Bln_SettingCheckResultErr. In any other mode it draws through ClsPub_NSDPBPS. PrintData measures
' text with ClsPub_NSDPBPS.GetPrintDrawTextSize and uses GetFixedPitchWidth so that strike-through
' lines follow the letter-spaced layout.
Imports System.Drawing
Imports System.Drawing.Drawing2D

Partial Public Class NSDDenpyouPrint : Implements IDisposable
    ''' <summary>
    ''' Prints StrVal_Data at the converted position, or in setting-check mode only tests its
    ''' extent. The text is split at CRLF and takes one of four paths. Letter-spaced characters are
    ''' used when SngVal_WidthSpace is nonzero. Evenly divided rows are used when SngVal_RowCount
    ''' exceeds the line count. Otherwise rows with an indented first line are used when
    ''' SngVal_Paragraph is nonzero, and failing all three the whole text is drawn at once. Solid
    ''' and double strike-through lines are added after whichever path ran, measured from the item
    ''' origin.
    ''' </summary>
    Public Sub PrintData(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal StrVal_Data As String,
                     ByVal SngVal_X As Single, ByVal SngVal_Y As Single, Optional ByVal SngVal_Width As Single = 0.0,
                     Optional ByVal SngVal_Height As Single = 0.0, Optional ByVal SngVal_HoseiX As Single = 0.0, Optional ByVal SngVal_HoseiY As Single = 0.0,
                     Optional ByVal SngVal_WidthSpace As Single = 0.0, Optional ByVal BlnVal_FontSizeAuto As Boolean = True, Optional ByVal ClsVal_Color As Color = Nothing,
                     Optional ByRef ClsRef_RunInfo As NSDPrinterInfo.RunInfoEntry = Nothing, Optional ByVal IntVal_StrikethroughLineStyle As NSD_Strikethrough_LineStyle = NSD_Strikethrough_LineStyle.Style_Nothing, Optional ByVal SngVal_RowCount As Single = 0.0, Optional ByVal SngVal_Paragraph As Single = 0.0)

        ' Any exception ends the call. Nothing more is drawn, and in check mode
        ' Bln_SettingCheckResultErr is set.
        Try
            ' Color is a structure, so the Nothing default compares equal to an empty color; an
            ' omitted or empty color therefore prints black.
            If ClsVal_Color = Nothing Then ClsVal_Color = Color.Black

            '印字開始座標の設定
            Dim SngVal_PointX As Single = CType((SngVal_X / 10 * 25.4) + SngVal_HoseiX, Single)
            ' With the X line above, X=20 and Y=12 and no correction give a start point of (50.8,
            ' 50.8) mm.
            Dim SngVal_PointY As Single = CType((SngVal_Y / 6 * 25.4) + SngVal_HoseiY, Single)

            Dim WaribikiSpace As Single = CType(SngVal_Paragraph / 10 * 25.4, Single) '割引の上限設定字下げ

            Dim TmpPrintData As String = StrVal_Data

            ' ClsRef_RunInfo must not be Nothing: reading Int_Mode would then throw, and the catch
            ' below ends the call without drawing or flagging anything.
            Select Case ClsRef_RunInfo.Int_Mode

                ' Check mode draws nothing; it only decides whether the text box starts at a
                ' non-negative point and ends inside the paper.
                Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck
                    '印字範囲および項目サイズの設定チェックを行う
                    If SngVal_PointX < 0 OrElse SngVal_PointY < 0 Then
                        'マイナスの座標はエラーとする
                        ClsRef_RunInfo.Bln_SettingCheckResultErr = True
                    Else
                        '印字終点座標の設定
                        Dim SngVal_EndPointX As Single = 0.0
                        Dim SngVal_EndPointY As Single = 0.0
                        ' The whole text, line breaks included, is measured; the width and height
                        ' written back become the extent added to the start point.
                        ClsPub_NSDPBPS.GetPrintDrawTextSize(e, TmpPrintData, SngVal_EndPointX, SngVal_EndPointY, Drawing.Text.TextRenderingHint.ClearTypeGridFit, 1.0F, 1.0F, NSDPrintOut.NSDTextHeightStyle.Style_GetHeight)
                        ' With letter spacing, every character counts as one step of
                        ' SngVal_WidthSpace * 2.54 mm and the measured width is discarded. For
                        ' example, 5 characters at spacing 2 reach 25.4 mm.
                        If SngVal_WidthSpace <> 0.0F Then
                            '1文字の大きさ(mm)に空白を加える()
                            SngVal_EndPointX = CType(TmpPrintData.Length * (SngVal_WidthSpace * 2.54), Single)
                        End If
                        SngVal_PointX += SngVal_EndPointX
                        SngVal_PointY += SngVal_EndPointY
                        ' Right and bottom edges are compared with the paper size separately; an
                        ' edge exactly on the paper limit still passes.
                        If (SngVal_PointX > ClsRef_RunInfo.Sng_PaperSize_Width) OrElse (SngVal_PointY > ClsRef_RunInfo.Sng_PaperSize_Height) Then
                            '印字可能範囲を超えた場合はエラーとする
                            ClsRef_RunInfo.Bln_SettingCheckResultErr = True
                        End If
                    End If
                Case Else

                    'データを印字する

                    Using ClsNSD_StringInfo As New NSDClass.NSD_StringInfo()
                        Dim SplitData() As String = Nothing '改行コードで区切り
                        ' SplitData receives the lines and SplitDataCnt their number; every path
                        ' below indexes SplitData from 0 to SplitDataCnt - 1.
                        Dim SplitDataCnt As Integer = ClsNSD_StringInfo.GetLineCount(TmpPrintData, False, SplitData, vbCrLf)

                        If SngVal_WidthSpace = 0 Then
                            ' When more rows are asked for than the text has lines, the item
                            ' height is shared equally between the lines. Height 12 with 3 lines
                            ' gives cells of 4 at offsets 0, 4 and 8.
                            If SngVal_RowCount > SplitDataCnt Then

                                ' The origin is saved so it can be put back for the strike-through
                                ' block after the branches.
                                Dim ItemX As Single = SngVal_PointX
                                Dim ItemY As Single = SngVal_PointY
                                Dim CellHeight As Single = SngVal_Height / SplitDataCnt '高さを行数で分割した大きさ(px)

                                For PtCnt As Integer = 0 To SplitDataCnt - 1
                                    SngVal_PointY = ItemY + (CellHeight * PtCnt)
                                    ' The first line sits at the top of its cell, the last at the
                                    ' bottom, and middle lines are centred. A single line gets top
                                    ' alignment because case 0 is tested first. TextVState is left
                                    ' at the last value set; this method does not restore it.
                                    Select Case PtCnt
                                        Case 0
                                            ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_TOP
                                        Case SplitDataCnt - 1
                                            ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_BOTTOM
                                        Case Else
                                            ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_CENTER
                                    End Select

                                    '指定の項目を印字する
                                    ClsPub_NSDPBPS.PrintDrawText(e, SplitData(PtCnt), SngVal_PointX, SngVal_PointY, SngVal_Width,
                                        CellHeight, ClsVal_Color, BlnVal_FontSizeAuto)

                                    '取消線を印字する

                                    Dim TmpLineString As String
                                    ' Only the '=' and '*' styles are drawn inside this loop;
                                    ' solid and double lines are drawn after the branches, below.
                                    Select Case IntVal_StrikethroughLineStyle
                                        Case NSD_Strikethrough_LineStyle.Style_Nothing '取り消し線なし
                                        Case NSD_Strikethrough_LineStyle.Style_OneLine, NSD_Strikethrough_LineStyle.Style_TwoLine '実線または2重線。
                                        Case NSD_Strikethrough_LineStyle.Style_EqualString, NSD_Strikethrough_LineStyle.Style_AstaString '任意の文字。
                                            ' TmpLineString is set to the mark character by the
                                            ' inner Select; both styles handled in this case
                                            ' assign it before it is used.
                                            TmpLineString = Nothing

                                            '罫線に使用する文字を指定
                                            Select Case IntVal_StrikethroughLineStyle
                                                Case NSD_Strikethrough_LineStyle.Style_EqualString
                                                    TmpLineString = "="
                                                Case NSD_Strikethrough_LineStyle.Style_AstaString
                                                    TmpLineString = "*"
                                            End Select
                                            Dim tmpString As String = Nothing
                                            Dim TrimStr() As Char = {" "c, "　"c}
                                            ' This loop runs once, for the current line only, so
                                            ' tmpString is still Nothing at the check and no CRLF
                                            ' is added.
                                            For strCnt As Integer = PtCnt To PtCnt
                                                'スペース
                                                If Not String.IsNullOrEmpty(tmpString) Then tmpString &= vbCrLf
                                                ' The overlay keeps what GetStartSpaceString returns
                                                ' for the line and then adds one mark for each
                                                ' character left after trimming leading half-width
                                                ' and full-width spaces. For example, '  AB C' gives
                                                ' four marks.
                                                Dim StartSpace As String = ClsNSD_StringInfo.GetStartSpaceString(SplitData(strCnt))
                                                Dim NoSpaceStr As String = SplitData(strCnt).TrimStart(TrimStr)

                                                tmpString &= StartSpace
                                                ' A line of only blanks gets no marks, just its
                                                ' leading part.
                                                If Not String.IsNullOrEmpty(NoSpaceStr) Then
                                                    '罫線に使用する文字を指定数分セットする
                                                    tmpString &= New String(CChar(TmpLineString), NoSpaceStr.Length)
                                                End If
                                            Next
                                            ' Drawn at the same point and cell as the line text,
                                            ' so the marks overprint the characters.
                                            ClsPub_NSDPBPS.PrintDrawText(e, tmpString, SngVal_PointX, SngVal_PointY, SngVal_Width, CellHeight, ClsVal_Color, BlnVal_FontSizeAuto)
                                    End Select
                                Next

                                ' The origin is restored because the solid and double
                                ' strike-through block below measures from SngVal_PointX and
                                ' SngVal_PointY.
                                SngVal_PointX = ItemX
                                SngVal_PointY = ItemY

                            ElseIf WaribikiSpace <> 0 Then

                                ' This path runs only when SngVal_RowCount does not exceed the
                                ' line count and the indent is nonzero.
                                Dim ItemX As Single = SngVal_PointX
                                Dim ItemY As Single = SngVal_PointY
                                Dim CellHeight As Single = SngVal_Height / SplitDataCnt '高さを行数で分割した大きさ(px)
                                ' A zero item height would give zero-height cells, so the measured
                                ' height of the whole text is divided among the lines instead. For
                                ' example, a measured height of 15 over 3 lines gives 5.
                                If CellHeight = 0 Then
                                    '印字可能エリアの高さを行数単位に分割

                                    Dim SngVal_EndPointX As Single = 0.0
                                    ClsPub_NSDPBPS.GetPrintDrawTextSize(e, TmpPrintData, SngVal_EndPointX, CellHeight, Drawing.Text.TextRenderingHint.ClearTypeGridFit, 1.0F, 1.0F, NSDPrintOut.NSDTextHeightStyle.Style_GetHeight)
                                    CellHeight /= SplitDataCnt

                                End If

                                ' Rows here use no vertical alignment setting; TextVState keeps
                                ' whatever value it already had.
                                For PtCnt As Integer = 0 To SplitDataCnt - 1
                                    SngVal_PointY = ItemY + (CellHeight * PtCnt)
                                    ' Only the first line is shifted by the indent; later lines
                                    ' start at the item's own X.
                                    If PtCnt = 0 Then
                                        SngVal_PointX = ItemX + WaribikiSpace
                                    Else
                                        SngVal_PointX = ItemX
                                    End If

                                    '指定の項目を印字する
                                    ClsPub_NSDPBPS.PrintDrawText(e, SplitData(PtCnt), SngVal_PointX, SngVal_PointY, SngVal_Width,
                                        CellHeight, ClsVal_Color, BlnVal_FontSizeAuto)

                                    '取消線を印字する
                                    Dim TmpLineString As String
                                    ' Same mark rule as in the row path: leading part kept, then
                                    ' one '=' or '*' per remaining character of this line.
                                    Select Case IntVal_StrikethroughLineStyle
                                        Case NSD_Strikethrough_LineStyle.Style_Nothing '取り消し線なし
                                        Case NSD_Strikethrough_LineStyle.Style_OneLine, NSD_Strikethrough_LineStyle.Style_TwoLine '実線または2重線。
                                        Case NSD_Strikethrough_LineStyle.Style_EqualString, NSD_Strikethrough_LineStyle.Style_AstaString '任意の文字。
                                            TmpLineString = Nothing

                                            '罫線に使用する文字を指定
                                            Select Case IntVal_StrikethroughLineStyle
                                                Case NSD_Strikethrough_LineStyle.Style_EqualString
                                                    TmpLineString = "="
                                                Case NSD_Strikethrough_LineStyle.Style_AstaString
                                                    TmpLineString = "*"
                                            End Select
                                            Dim tmpString As String = Nothing
                                            Dim TrimStr() As Char = {" "c, "　"c}
                                            'スペース
                                            Dim StartSpace As String = ClsNSD_StringInfo.GetStartSpaceString(SplitData(PtCnt))
                                            Dim NoSpaceStr As String = SplitData(PtCnt).TrimStart(TrimStr)

                                            tmpString &= StartSpace
                                            If Not String.IsNullOrEmpty(NoSpaceStr) Then
                                                '罫線に使用する文字を指定数分セットする
                                                tmpString &= New String(CChar(TmpLineString), NoSpaceStr.Length)
                                            End If
                                            ClsPub_NSDPBPS.PrintDrawText(e, tmpString, SngVal_PointX, SngVal_PointY, SngVal_Width, SngVal_Height, ClsVal_Color, BlnVal_FontSizeAuto)

                                    End Select
                                Next

                                ' The indent is not carried into the origin, so the strike-through
                                ' lines below start from the unindented X.
                                SngVal_PointX = ItemX
                                SngVal_PointY = ItemY
                            Else

                                ' Without rows or indent, the whole multi-line text is drawn in
                                ' one call within the item box.
                                ClsPub_NSDPBPS.PrintDrawText(e, TmpPrintData, SngVal_PointX, SngVal_PointY, SngVal_Width,
                                        SngVal_Height, ClsVal_Color, BlnVal_FontSizeAuto)

                                '取消線を印字する
                                Dim TmpLineString As String
                                Select Case IntVal_StrikethroughLineStyle
                                    Case NSD_Strikethrough_LineStyle.Style_Nothing '取り消し線なし
                                    Case NSD_Strikethrough_LineStyle.Style_OneLine, NSD_Strikethrough_LineStyle.Style_TwoLine '実線または2重線。
                                    Case NSD_Strikethrough_LineStyle.Style_EqualString, NSD_Strikethrough_LineStyle.Style_AstaString '任意の文字。
                                        TmpLineString = Nothing

                                        '罫線に使用する文字を指定
                                        Select Case IntVal_StrikethroughLineStyle
                                            Case NSD_Strikethrough_LineStyle.Style_EqualString
                                                TmpLineString = "="
                                            Case NSD_Strikethrough_LineStyle.Style_AstaString
                                                TmpLineString = "*"
                                        End Select
                                        Dim tmpString As String = Nothing
                                        Dim TrimStr() As Char = {" "c, "　"c}
                                        ' The overlay is built line by line and joined with CRLF,
                                        ' so its line breaks match the text drawn above and each
                                        ' run of marks lands on the line it covers.
                                        For strCnt As Integer = 0 To SplitData.Length - 1
                                            'スペース
                                            If Not String.IsNullOrEmpty(tmpString) Then tmpString &= vbCrLf
                                            Dim StartSpace As String = ClsNSD_StringInfo.GetStartSpaceString(SplitData(strCnt))
                                            Dim NoSpaceStr As String = SplitData(strCnt).TrimStart(TrimStr)

                                            tmpString &= StartSpace
                                            If Not String.IsNullOrEmpty(NoSpaceStr) Then
                                                '罫線に使用する文字を指定数分セットする
                                                tmpString &= New String(CChar(TmpLineString), NoSpaceStr.Length)
                                            End If
                                        Next
                                        ' Drawn over the text with the same point, box, color and
                                        ' sizing flag.
                                        ClsPub_NSDPBPS.PrintDrawText(e, tmpString, SngVal_PointX, SngVal_PointY, SngVal_Width, SngVal_Height, ClsVal_Color, BlnVal_FontSizeAuto)
                                End Select
                            End If
                        Else
                            '文字印字間隔を開ける場合

                            Dim TmpStr As String = Nothing
                            ' In the letter-spaced path, each character is drawn on its own and
                            ' the pen advances by a fixed step rather than by the glyph width.
                            Dim ItemX As Single = SngVal_PointX
                            Dim ItemY As Single = SngVal_PointY
                            Dim FirstLine As Boolean = False
                            Dim TmpCellHeight As Single = SngVal_Height
                            ' Rows share the item height only when there is more than one line; a
                            ' single line keeps the full height.
                            If SplitDataCnt > 1 Then
                                TmpCellHeight = TmpCellHeight / SplitDataCnt '高さを行数で分割した大きさ(px)

                            End If
                            For SplitCnt As Integer = 0 To SplitDataCnt - 1

                                SngVal_PointX = ItemX
                                FirstLine = False
                                ' Each line after the first moves down by the measured height of
                                ' the previous line, not by the cell height, so rows stack by text
                                ' height.
                                If SplitCnt >= 1 Then
                                    '前の行の改行分を計算値に足す
                                    Dim BufSngVal_EndPointX As Single = 0.0
                                    Dim BufSngVal_EndPointY As Single = 0.0
                                    ClsPub_NSDPBPS.GetPrintDrawTextSize(e, SplitData(SplitCnt - 1), BufSngVal_EndPointX, BufSngVal_EndPointY, Drawing.Text.TextRenderingHint.ClearTypeGridFit, 0.0F, 0.0F, NSDPrintOut.NSDTextHeightStyle.Style_GetHeight)
                                    SngVal_PointY += BufSngVal_EndPointY '段落(行)の加算
                                End If

                                ' TrimEnd with an empty array removes trailing white space, so no
                                ' steps are spent on trailing blanks.
                                Dim PrintItem As String = SplitData(SplitCnt).TrimEnd(New Char() {})
                                '最後尾にスペースが含まれている
                                '文字の印字を行う為に、後尾の空白を取り除く


                                For PrintCnt As Integer = 0 To PrintItem.Length - 1
                                    ' Each character, blanks included, is drawn and then followed
                                    ' by a step, so inner blanks still take up space.
                                    TmpStr = PrintItem.Substring(PrintCnt, 1)
                                    ClsPub_NSDPBPS.PrintDrawText(e, TmpStr, SngVal_PointX, SngVal_PointY, SngVal_Width, TmpCellHeight, ClsVal_Color, BlnVal_FontSizeAuto)
                                    Dim LineLoop As Boolean = True
                                    If TmpStr = " " OrElse TmpStr = "　" Then
                                        ' FirstLine is set at the first non-space character and is
                                        ' reset at the start of each line, so the blank run before
                                        ' each line's first visible character goes without a
                                        ' strike-through mark.
                                        If FirstLine = False Then LineLoop = False
                                    Else
                                        FirstLine = True
                                    End If

                                    ' Only '=' and '*' marks are drawn here, one over the
                                    ' character just drawn at the same point.
                                    If LineLoop = True Then
                                        '取消線を印字する
                                        Select Case IntVal_StrikethroughLineStyle
                                            Case NSD_Strikethrough_LineStyle.Style_Nothing '取り消し線なし
                                            Case NSD_Strikethrough_LineStyle.Style_OneLine, NSD_Strikethrough_LineStyle.Style_TwoLine '実線または2重線。
                                            Case NSD_Strikethrough_LineStyle.Style_EqualString, NSD_Strikethrough_LineStyle.Style_AstaString '任意の文字。

                                                '罫線に使用する文字を指定
                                                Select Case IntVal_StrikethroughLineStyle
                                                    Case NSD_Strikethrough_LineStyle.Style_EqualString
                                                        ClsPub_NSDPBPS.PrintDrawText(e, "=", SngVal_PointX, SngVal_PointY, SngVal_Width, TmpCellHeight, ClsVal_Color, BlnVal_FontSizeAuto)
                                                    Case NSD_Strikethrough_LineStyle.Style_AstaString
                                                        ClsPub_NSDPBPS.PrintDrawText(e, "*", SngVal_PointX, SngVal_PointY, SngVal_Width, TmpCellHeight, ClsVal_Color, BlnVal_FontSizeAuto)

                                                End Select

                                        End Select
                                    End If

                                    ' After each character, the step is SngVal_WidthSpace * 2.54
                                    ' mm for normal and symbol characters and twice that for any
                                    ' other style. For example, spacing 2 gives 5.08 mm or 10.16
                                    ' mm.
                                    Select Case Mdl_LowLevelFunction.GetStringStyle(TmpStr)
                                        Case Mdl_LowLevelFunction.NSD_STRING_STYLE.STRING_STYLE_NOMAL, Mdl_LowLevelFunction.NSD_STRING_STYLE.STRING_STYLE_SYMBOL
                                            SngVal_PointX = CType(SngVal_PointX + (SngVal_WidthSpace * 2.54), Single)

                                        Case Else
                                            SngVal_PointX = CType(SngVal_PointX + (SngVal_WidthSpace * 2.54 * 2), Single)

                                    End Select
                                    '次の文字を出力する為に間隔文足す
                                Next
                            Next

                            ' The origin is put back so the strike-through lines below start at
                            ' the item's start point.
                            SngVal_PointX = ItemX
                            SngVal_PointY = ItemY
                        End If
                        ' Solid and double strike-through lines are drawn after every path above
                        ' as straight lines, one per text line, always in black with a 0.3 pen
                        ' whatever ClsVal_Color is.
                        Select Case IntVal_StrikethroughLineStyle
                            Case NSD_Strikethrough_LineStyle.Style_OneLine, NSD_Strikethrough_LineStyle.Style_TwoLine
                                '取消線を印字する
                                Dim PrintItemWidth() As Single = New Single(SplitDataCnt - 1) {}
                                Dim PrintItemHeigth() As Single = New Single(SplitDataCnt - 1) {}
                                Dim PrintTrimItemWidth() As Single = New Single(SplitDataCnt - 1) {}
                                Dim PrintTrimItemHeigth() As Single = New Single(SplitDataCnt - 1) {}
                                Dim TrimStr() As Char = {" "c, "　"c}
                                'スペース対応の為の印字幅を取得

                                'スペース対応の為の印字幅を取得
                                Dim PrintItemWidth2 As Single = 0.0
                                Dim PrintItemHeigth2 As Single = 0.0

                                '罫線の前にスペースがある場合
                                'スペースの部分を余白として外す

                                '印字サイズの計測
                                For Cnt As Integer = 0 To SplitDataCnt - 1
                                    ' Trailing blanks are removed first so the line does not run
                                    ' past the last visible character.
                                    Dim tmpSplitData As String = SplitData(Cnt).TrimEnd(TrimStr)

                                    ' Two widths are taken per line, with and without leading
                                    ' blanks; their difference is where the strike-through starts.
                                    ClsPub_NSDPBPS.GetPrintDrawTextSize(e, tmpSplitData, PrintItemWidth(Cnt), PrintItemHeigth(Cnt), Drawing.Text.TextRenderingHint.ClearTypeGridFit, 0.0F, 0.0F, NSDPrintOut.NSDTextHeightStyle.Style_GetHeight)

                                    ClsPub_NSDPBPS.GetPrintDrawTextSize(e, tmpSplitData.TrimStart(TrimStr), PrintTrimItemWidth(Cnt), PrintTrimItemHeigth(Cnt), Drawing.Text.TextRenderingHint.ClearTypeGridFit, 0.0F, 0.0F, NSDPrintOut.NSDTextHeightStyle.Style_GetHeight)

                                    ' With letter spacing, each character counts the steps the
                                    ' drawing above advances for it: one, or two for full-width.
                                    If SngVal_WidthSpace <> 0.0F Then
                                        '1文字の大きさ(mm)に空白を加える
                                        PrintItemWidth(Cnt) = GetFixedPitchWidth(tmpSplitData, SngVal_WidthSpace)
                                        PrintTrimItemWidth(Cnt) = GetFixedPitchWidth(tmpSplitData.TrimStart(TrimStr), SngVal_WidthSpace)
                                    End If
                                Next

                                ClsPub_NSDPBPS.GetPrintDrawTextSize(e, TmpPrintData, PrintItemWidth2, PrintItemHeigth2, Drawing.Text.TextRenderingHint.ClearTypeGridFit, 0.0F, 0.0F, NSDPrintOut.NSDTextHeightStyle.Style_GetHeight)
                                If SngVal_WidthSpace <> 0.0F Then
                                    '1文字の大きさ(mm)に空白を加える
                                    PrintItemWidth2 = CType(TmpPrintData.Length * (SngVal_WidthSpace * 2.54), Single)
                                End If

                                '全体の高さに比例して垂直位置を設定
                                Dim PrintTrimTop2 As Single = 0.0
                                Dim PrintTrimMeasureStringHeight2 As Single = 0.0
                                Dim PrintTrimMeasureStringWidth2 As Single = 0.0
                                ' The height measured in the MeasureStringHeight style is used
                                ' only to centre the lines vertically within the item box.
                                ClsPub_NSDPBPS.GetPrintDrawTextSize(e, TmpPrintData, PrintTrimMeasureStringWidth2, PrintTrimMeasureStringHeight2, Drawing.Text.TextRenderingHint.ClearTypeGridFit, 0.0F, 0.0F, NSDPrintOut.NSDTextHeightStyle.Style_MeasureStringHeight)
                                If SngVal_Height <> 0 Then
                                    ' The offset centres the measured text height within the item
                                    ' height: height 10 and measured 6 give 2. With zero item
                                    ' height no offset is applied.
                                    PrintTrimTop2 = (SngVal_Height - PrintTrimMeasureStringHeight2) / 2
                                End If

                                ' Each line's band is the whole text height divided by the line
                                ' count; the strike-through sits at the middle of each band.
                                Dim TmpCellHeight As Single = PrintItemHeigth2 / SplitDataCnt '高さを行数で分割した大きさ(px)

                                For SplitCnt As Integer = 0 To SplitDataCnt - 1

                                    'PrintHeightの部分をトリムして計算。取り消し線はトリムした後ろに続く

                                    'トリムされた部分の大きさを計算する
                                    Dim TrimPosHoseiDiff As Single = PrintItemWidth(SplitCnt) - PrintTrimItemWidth(SplitCnt)

                                    '取消線を印字する
                                    Select Case IntVal_StrikethroughLineStyle
                                        Case NSD_Strikethrough_LineStyle.Style_OneLine '実線の場合は、1本の直線を引く
                                            Dim LinePoint(1) As PointF
                                            ' The line starts after the leading blanks and ends at
                                            ' the right end of the trimmed line. Width 30 with a
                                            ' trimmed width of 24 gives a line from X+6 to X+30.
                                            LinePoint(0).X = SngVal_PointX + TrimPosHoseiDiff
                                            LinePoint(0).Y = SngVal_PointY + (TmpCellHeight / 2) + PrintTrimTop2
                                            LinePoint(1).X = LinePoint(0).X + (PrintItemWidth(SplitCnt) - TrimPosHoseiDiff)
                                            LinePoint(1).Y = LinePoint(0).Y
                                            ClsPub_NSDPBPS.PrintLines(e, LinePoint, Color.Black, 0.3F, DashStyle.Solid, NSDPrintOut.ArrowCapStyle.NoStyle)
                                        Case NSD_Strikethrough_LineStyle.Style_TwoLine '2重線の場合は、2本の直線を描く
                                            Dim LinePoint(1) As PointF
                                            LinePoint(0).X = SngVal_PointX + TrimPosHoseiDiff
                                            ' The two lines sit 0.35 above and below the band
                                            ' middle, 0.7 apart, and share the same X span.
                                            LinePoint(0).Y = SngVal_PointY + (TmpCellHeight / 2) - 0.35 + PrintTrimTop2
                                            LinePoint(1).X = LinePoint(0).X + (PrintItemWidth(SplitCnt) - TrimPosHoseiDiff)
                                            LinePoint(1).Y = LinePoint(0).Y

                                            ClsPub_NSDPBPS.PrintLines(e, LinePoint, Color.Black, 0.3F, DashStyle.Solid, NSDPrintOut.ArrowCapStyle.NoStyle)

                                            LinePoint(0).Y = SngVal_PointY + (TmpCellHeight / 2) + 0.35 + PrintTrimTop2
                                            LinePoint(1).Y = LinePoint(0).Y

                                            ClsPub_NSDPBPS.PrintLines(e, LinePoint, Color.Black, 0.3F, DashStyle.Solid, NSDPrintOut.ArrowCapStyle.NoStyle)

                                    End Select

                                    '次の印字位置を設定
                                    SngVal_PointY = CType(SngVal_PointY + TmpCellHeight, Single)

                                Next
                        End Select

                    End Using
            End Select

        Catch ex As Exception
            ' An error counts as a setting-check failure only when RunInfo is present and in check
            ' mode; in other modes the failure leaves no trace.
            If ClsRef_RunInfo IsNot Nothing AndAlso ClsRef_RunInfo.Int_Mode = NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck Then
                ClsRef_RunInfo.Bln_SettingCheckResultErr = True
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Returns the width a string takes in the letter-spaced path by summing the same per-character
    ''' steps. An empty string gives 0. Three normal characters and one of another style at spacing
    ''' 1 give 3 × 2.54 + 5.08 = 12.7.
    ''' </summary>
    Private Function GetFixedPitchWidth(ByVal StrVal As String, ByVal SngVal_WidthSpace As Single) As Single
        Dim SngVal_Result As Single = 0.0
        For Each ChrVal As Char In StrVal
            Select Case Mdl_LowLevelFunction.GetStringStyle(ChrVal.ToString())
                Case Mdl_LowLevelFunction.NSD_STRING_STYLE.STRING_STYLE_NOMAL, Mdl_LowLevelFunction.NSD_STRING_STYLE.STRING_STYLE_SYMBOL
                    SngVal_Result = CType(SngVal_Result + (SngVal_WidthSpace * 2.54), Single)
                Case Else
                    SngVal_Result = CType(SngVal_Result + (SngVal_WidthSpace * 2.54 * 2), Single)
            End Select
        Next
        Return SngVal_Result
    End Function

    ''' <summary>
    ''' 指定の大きさで円を印字する
    ''' </summary>
    ''' <param name="e">PrintPageEventArgs</param>
    ''' <param name="SngVal_X">印字開始座標(単位:mm)</param>
    ''' <param name="SngVal_Y">印字開始座標(単位:mm)</param>
    ''' <param name="SngVal_LineWidth">線の幅</param>
    ''' <param name="SngVal_HoseiX">座標の補正値(単位:mm)</param>
    ''' <param name="ClsRef_RunInfo">プレビューや印字実行の状態</param>
    Public Sub PrintCircle(ByVal e As System.Drawing.Printing.PrintPageEventArgs,
                           ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal SngVal_Width As Single, ByVal SngVal_Height As Single, ByVal SngVal_LineWidth As Single,
                           Optional ByVal SngVal_HoseiX As Single = 0.0, Optional ByVal SngVal_HoseiY As Single = 0.0,
                           Optional ByRef ClsRef_RunInfo As NSDPrinterInfo.RunInfoEntry = Nothing)

        ' An exception from a Nothing RunInfo or from drawing ends the call; only check mode with
        ' RunInfo present sets the error flag.
        Try

            '印字開始座標の設定
            Dim SngVal_PointX As Single = CType((SngVal_X / 10 * 25.4) + SngVal_HoseiX, Single)
            Dim SngVal_PointY As Single = CType((SngVal_Y / 6 * 25.4) + SngVal_HoseiY, Single)

            '円の幅(mm)
            Dim SngVal_DrawWidth As Single = CType(SngVal_Width * 2.54, Single)

            '円の長さ(mm)
            Dim SngVal_DrawHeight As Single = CType(SngVal_Height * (25.4 / 6), Single)

            ' The box width uses the X scale and its height the Y scale, so Width=4 and Height=3
            ' give a 10.16 by 12.7 mm box.
            Select Case ClsRef_RunInfo.Int_Mode

                Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck
                    '印字範囲および項目サイズの設定チェックを行う
                    If SngVal_PointX < 0 OrElse SngVal_PointY < 0 Then
                        'マイナスの座標はエラーとする
                        ClsRef_RunInfo.Bln_SettingCheckResultErr = True
                    Else
                        '印字終点座標の設定
                        SngVal_PointX += SngVal_DrawWidth
                        ' The check tests the box's far corner against the paper; the start corner
                        ' was already checked for negatives.
                        SngVal_PointY += SngVal_DrawHeight
                        If SngVal_PointX > ClsRef_RunInfo.Sng_PaperSize_Width OrElse SngVal_PointY > ClsRef_RunInfo.Sng_PaperSize_Height Then
                            '印字可能範囲を超えた場合はエラーとする
                            ClsRef_RunInfo.Bln_SettingCheckResultErr = True
                        End If
                    End If
                Case Else
                    ' The ellipse fills the box from the start point, in black with the given line
                    ' width and a solid pen.
                    ClsPub_NSDPBPS.PrintCircle(e, SngVal_PointX, SngVal_PointY, SngVal_DrawWidth, SngVal_DrawHeight, Color.Black, SngVal_LineWidth, DashStyle.Solid)
            End Select

        Catch ex As Exception
            If ClsRef_RunInfo IsNot Nothing AndAlso ClsRef_RunInfo.Int_Mode = NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck Then
                ClsRef_RunInfo.Bln_SettingCheckResultErr = True
            End If
        End Try

    End Sub

    ''' <summary>
    ''' 指定の大きさでレ点を印字する
    ''' </summary>
    ''' <param name="e">PrintPageEventArgs</param>
    ''' <param name="SngVal_X">印字開始座標(単位:mm)</param>
    ''' <param name="SngVal_Y">印字開始座標(単位:mm)</param>
    ''' <param name="SngVal_Width">レ点の幅(単位:mm)</param>
    ''' <param name="SngVal_Height">レ点の長さ(単位:mm)</param>
    ''' <param name="SngVal_LineWidth">線の幅</param>
    ''' <param name="SngVal_HoseiX">座標の補正値(単位:mm)</param>
    ''' <param name="ClsRef_RunInfo">プレビューや印字実行の状態</param>
    Public Sub PrintCheckMark(ByVal e As System.Drawing.Printing.PrintPageEventArgs,
                           ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal SngVal_Width As Single, ByVal SngVal_Height As Single, ByVal SngVal_LineWidth As Single,
                           Optional ByVal SngVal_HoseiX As Single = 0.0, Optional ByVal SngVal_HoseiY As Single = 0.0,
                           Optional ByRef ClsRef_RunInfo As NSDPrinterInfo.RunInfoEntry = Nothing)

        ' Any exception is caught and dropped here, so unlike PrintData and PrintCircle a failure
        ' in check mode does not set the error flag.
        Try

            ' Three points make the tick: the left point halfway down the box, the middle point at
            ' the bottom and half the width in, and the right point at the top.
            Dim LinePoint(2) As PointF

            '印字開始座標の設定
            Dim SngVal_PointY As Single = CType((SngVal_Y / 6 * 25.4) + SngVal_HoseiY, Single)

            'レ点の長さの半分(mm)
            Dim SngVal_HalfDrawHeight As Single = CType((SngVal_Height * (25.4 / 6)) / 2, Single)

            ' For X=10, Y=6, Width=4, Height=3 and no correction, the points are (25.4, 31.75),
            ' (30.48, 38.1) and (35.56, 25.4).
            LinePoint(0).X = CType((SngVal_X / 10 * 25.4) + SngVal_HoseiX, Single)
            LinePoint(0).Y = SngVal_PointY + SngVal_HalfDrawHeight

            LinePoint(1).X = CType(LinePoint(0).X + ((SngVal_Width * 2.54) / 2), Single)
            LinePoint(1).Y = SngVal_PointY + (SngVal_HalfDrawHeight * 2)

            LinePoint(2).X = CType(LinePoint(0).X + (SngVal_Width * 2.54), Single)
            LinePoint(2).Y = SngVal_PointY

            Select Case ClsRef_RunInfo.Int_Mode

                Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck
                    '印字範囲および項目サイズの設定チェックを行う
                    For CheckCnt As Integer = 0 To LinePoint.Length - 1
                        With LinePoint(CheckCnt)
                            If .X < 0 OrElse .Y < 0 Then
                                'マイナスの座標はエラーとする
                                ClsRef_RunInfo.Bln_SettingCheckResultErr = True
                                Exit For
                            ElseIf .X > ClsRef_RunInfo.Sng_PaperSize_Width OrElse .Y > ClsRef_RunInfo.Sng_PaperSize_Height Then
                                '印字可能範囲を超えた場合はエラーとする
                                ClsRef_RunInfo.Bln_SettingCheckResultErr = True
                                Exit For
                            End If
                        End With
                    Next
                Case Else
                    ' The three points are drawn as one connected polyline.
                    ClsPub_NSDPBPS.PrintLines(e, LinePoint, Color.Black, SngVal_LineWidth, DashStyle.Solid, NSDPrintOut.ArrowCapStyle.NoStyle)
            End Select

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Draws an X from two lines across the box. LinePoint1 runs from top-left to bottom-right and
    ''' LinePoint2 from bottom-left to top-right. Style_UpRight draws only LinePoint2 and
    ''' Style_DownRight only LinePoint1. The Half and Quarter styles shorten one line symmetrically
    ''' about the box centre while still drawing both. Exceptions are dropped without setting the
    ''' check flag.
    ''' </summary>
    Public Sub PrintXMark(ByVal e As System.Drawing.Printing.PrintPageEventArgs,
                          ByVal IntVal_X_Style As NSDClass.NSD_PrintOutItem_XMark_Style,
                          ByVal SngVal_X As Single, ByVal SngVal_Y As Single, ByVal SngVal_Width As Single, ByVal SngVal_Height As Single, ByVal SngVal_LineWidth As Single,
                          Optional ByVal SngVal_HoseiX As Single = 0.0, Optional ByVal SngVal_HoseiY As Single = 0.0,
                          Optional ByRef ClsRef_RunInfo As NSDPrinterInfo.RunInfoEntry = Nothing)

        Try

            Dim LinePoint1(1) As PointF
            Dim LinePoint2(1) As PointF
            Dim SngVal_HalfDrawHeight As Single

            '印字開始座標の設定
            Dim SngVal_PointY As Single = CType((SngVal_Y / 6 * 25.4) + SngVal_HoseiY, Single)
            'レ点の長さの半分(mm)
            SngVal_HalfDrawHeight = CType((SngVal_Height * (25.4 / 6)) / 2, Single)

            Dim SngVal_DrawWidth As Single
            Dim SngVal_DrawHeight As Single

            Select Case IntVal_X_Style
                Case NSDClass.NSD_PrintOutItem_XMark_Style.Style_UpRight_HalfDownRight
                    ' Insetting each end by a quarter of the width and height leaves the middle
                    ' half; with Width=4 and no correction the line spans X+2.54 to X+7.62 mm.
                    SngVal_DrawWidth = (CType((2.54 * (SngVal_Width / 4)), Single))
                    SngVal_DrawHeight = CType(((SngVal_Height * (25.4 / 6)) / 4), Single)

                    LinePoint1(0).X = CType((SngVal_X / 10 * 25.4) + SngVal_HoseiX + SngVal_DrawWidth, Single)
                    LinePoint1(0).Y = SngVal_PointY + SngVal_DrawHeight

                    LinePoint1(1).X = CType(((SngVal_X / 10 * 25.4) + SngVal_HoseiX) + (2.54 * SngVal_Width) - SngVal_DrawWidth, Single)
                    LinePoint1(1).Y = CType(SngVal_PointY + (SngVal_Height * (25.4 / 6)) - SngVal_DrawHeight, Single)
                Case NSDClass.NSD_PrintOutItem_XMark_Style.Style_UpRight_QuarterDownRight
                    SngVal_DrawWidth = CType((2.54 * (SngVal_Width / 4)), Single)
                    SngVal_DrawHeight = CType(((SngVal_Height * (25.4 / 6)) / 4), Single)
                    ' Adding half again makes the inset three eighths per end, leaving the middle
                    ' quarter; with Width=4, X+3.81 to X+6.35 mm.
                    SngVal_DrawWidth += SngVal_DrawWidth / 2
                    SngVal_DrawHeight += SngVal_DrawHeight / 2

                    LinePoint1(0).X = CType((SngVal_X / 10 * 25.4) + SngVal_HoseiX + SngVal_DrawWidth, Single)
                    LinePoint1(0).Y = SngVal_PointY + SngVal_DrawHeight

                    LinePoint1(1).X = CType(((SngVal_X / 10 * 25.4) + SngVal_HoseiX) + (2.54 * SngVal_Width) - SngVal_DrawWidth, Single)
                    LinePoint1(1).Y = CType(SngVal_PointY + (SngVal_Height * (25.4 / 6)) - SngVal_DrawHeight, Single)
                Case Else
                    ' Any other style, including both single-line styles, takes the full
                    ' corner-to-corner diagonal for this line.
                    LinePoint1(0).X = CType((SngVal_X / 10 * 25.4) + SngVal_HoseiX, Single)
                    LinePoint1(0).Y = SngVal_PointY

                    LinePoint1(1).X = CType(LinePoint1(0).X + (2.54 * SngVal_Width), Single)
                    LinePoint1(1).Y = CType(SngVal_PointY + (SngVal_Height * (25.4 / 6)), Single)
            End Select

            ' The second line is chosen separately, so the styles that shorten LinePoint1 leave
            ' LinePoint2 full length and the reverse.
            Select Case IntVal_X_Style
                Case NSDClass.NSD_PrintOutItem_XMark_Style.Style_DownRight_HalfUpRight
                    SngVal_DrawWidth = CType((2.54 * (SngVal_Width / 4)), Single)
                    SngVal_DrawHeight = CType(((SngVal_Height * (25.4 / 6)) / 4), Single)

                    LinePoint2(0).X = CType((SngVal_X / 10 * 25.4) + SngVal_HoseiX + SngVal_DrawWidth, Single)
                    LinePoint2(0).Y = CType(SngVal_PointY + (SngVal_Height * (25.4 / 6)) - SngVal_DrawHeight, Single)

                    LinePoint2(1).X = CType(((SngVal_X / 10 * 25.4) + SngVal_HoseiX) + (2.54 * SngVal_Width) - SngVal_DrawWidth, Single)
                    LinePoint2(1).Y = SngVal_PointY + SngVal_DrawHeight
                Case NSDClass.NSD_PrintOutItem_XMark_Style.Style_DownRight_QuarterUpRight
                    SngVal_DrawWidth = CType((2.54 * (SngVal_Width / 4)), Single)
                    SngVal_DrawHeight = CType(((SngVal_Height * (25.4 / 6)) / 4), Single)
                    SngVal_DrawWidth += SngVal_DrawWidth / 2
                    SngVal_DrawHeight += SngVal_DrawHeight / 2

                    LinePoint2(0).X = CType((SngVal_X / 10 * 25.4) + SngVal_HoseiX + SngVal_DrawWidth, Single)
                    LinePoint2(0).Y = CType(SngVal_PointY + (SngVal_Height * (25.4 / 6)) - SngVal_DrawHeight, Single)

                    LinePoint2(1).X = CType(((SngVal_X / 10 * 25.4) + SngVal_HoseiX) + (2.54 * SngVal_Width) - SngVal_DrawWidth, Single)
                    LinePoint2(1).Y = SngVal_PointY + SngVal_DrawHeight
                Case Else
                    LinePoint2(0).X = CType((SngVal_X / 10 * 25.4) + SngVal_HoseiX, Single)
                    LinePoint2(0).Y = CType(SngVal_PointY + (SngVal_Height * (25.4 / 6)), Single)

                    LinePoint2(1).X = CType(LinePoint2(0).X + (2.54 * SngVal_Width), Single)
                    LinePoint2(1).Y = SngVal_PointY
            End Select

            Select Case ClsRef_RunInfo.Int_Mode

                Case NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_SettingCheck
                    '印字範囲および項目サイズの設定チェックを行う
                    For LoopCnt As Integer = 0 To 1
                        Dim BufLinePoint() As PointF = Nothing
                        Select Case LoopCnt
                            Case 0
                                '右上が線を掛ける
                                If IntVal_X_Style = NSDClass.NSD_PrintOutItem_XMark_Style.Style_UpRight Then Continue For
                                BufLinePoint = LinePoint1
                            Case 1
                                If IntVal_X_Style = NSDClass.NSD_PrintOutItem_XMark_Style.Style_DownRight Then Continue For
                                BufLinePoint = LinePoint2
                        End Select
                        For CheckCnt As Integer = 0 To BufLinePoint.Length - 1
                            With BufLinePoint(CheckCnt)
                                If .X < 0 OrElse .Y < 0 Then
                                    'マイナスの座標はエラーとする
                                    ClsRef_RunInfo.Bln_SettingCheckResultErr = True
                                    Exit For
                                ElseIf .X > ClsRef_RunInfo.Sng_PaperSize_Width OrElse .Y > ClsRef_RunInfo.Sng_PaperSize_Height Then
                                    '印字可能範囲を超えた場合はエラーとする
                                    ClsRef_RunInfo.Bln_SettingCheckResultErr = True
                                    Exit For
                                End If
                            End With
                        Next
                    Next LoopCnt
                Case Else
                    ' Style_UpRight omits the top-left to bottom-right line; every other style
                    ' draws it.
                    If IntVal_X_Style <> NSDClass.NSD_PrintOutItem_XMark_Style.Style_UpRight Then
                        ClsPub_NSDPBPS.PrintLines(e, LinePoint1, Color.Black, SngVal_LineWidth, DashStyle.Solid, NSDPrintOut.ArrowCapStyle.NoStyle)
                    End If

                    ' Style_DownRight omits the bottom-left to top-right line; every other style
                    ' draws it.
                    If IntVal_X_Style <> NSDClass.NSD_PrintOutItem_XMark_Style.Style_DownRight Then
                        ClsPub_NSDPBPS.PrintLines(e, LinePoint2, Color.Black, SngVal_LineWidth, DashStyle.Solid, NSDPrintOut.ArrowCapStyle.NoStyle)
                    End If

            End Select

        Catch ex As Exception

        End Try

    End Sub

End Class
