' Draws print items onto a page inside a PrintPageEventArgs callback. PrintItem handles a standard
' item whose entries are text, circles, check marks, X marks or barcodes. PrintSeikyuItem handles
' text items that take their data from one item info and their layout from a second. Both walk the
' item's Str_PrintData array, step the position by per-entry offsets, and shape each text the same
' way (line limit, character limit, right padding, date reformat, prefix and suffix) before
' handing it to PrintData. Font and alignment are written to the shared ClsPub_NSDPBPS object just
' before each PrintData call, and the font there is only replaced when it differs, so it carries
' over between calls.
Partial Public Class NSDDenpyouPrint
    Implements IDisposable

    ''' <summary>
    ''' Draws every entry of one item. Entry n goes at Sng_Print_X/Y plus n times
    ''' Sng_Print_AddX/AddY, and the page margins are added to the item's own Hosei correction.
    ''' Int_ItemStyle chooses what is drawn. ClsVal_BarcodeInfo is only read for barcode items, and
    ''' ClsRef_RunInfo is passed on to every drawing call.
    ''' </summary>
    Public Sub PrintItem(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal ClsVal_PrintItem As NSDPrinterPrintInfo.NSDPPI_ItemInfo,
                         ByVal SngVal_Margin_Left As Single, ByVal SngVal_Margin_Top As Single, ByVal ClsVal_BarcodeInfo() As NSDBarcodeInfo.CYRIBEX_BARCODE_DATAINFO, ByRef ClsRef_RunInfo As NSDPrinterInfo.RunInfoEntry)

        ' An exception in any entry jumps to the empty Catch, and nothing is rethrown. Examples
        ' are a bad index into a per-entry array, or text that CBool cannot convert. The remaining
        ' entries of this item are then not drawn.
        Try
            With ClsVal_PrintItem
                ' With Bln_Print False the item is skipped entirely and no shared printer state is
                ' touched.
                If .Bln_Print = True Then
                    Dim SngPrintX As Single = 0
                    ' The running offsets start at zero horizontally and at the class-wide
                    ' vertical correction IntCls_All_Hosei_Y, so every entry of every item carries
                    ' that correction.
                    Dim SngPrintY As Single = IntCls_All_Hosei_Y

                    ' Str_PrintData must be an array. If it is Nothing, reading Length throws and
                    ' the outer Catch leaves the item unprinted. An empty array draws nothing.
                    For IntLoopCnt As Integer = 0 To .Str_PrintData.Length - 1

                        ' The step is applied before the empty check below, so a skipped entry
                        ' still uses up its slot. Example: with AddY 5 and entries "A", "", "C",
                        ' "A" prints at +0, +5 stays blank and "C" prints at +10.
                        If IntLoopCnt <> 0 Then
                            SngPrintX += .Sng_Print_AddX
                            SngPrintY += .Sng_Print_AddY
                        End If

                        '### 計画マスター データセンターでKEYITEM項目がある場合、項目の中にデータがセットされていない場合は印刷しない ###
                        Select Case .Int_ItemStyle
                            ' Style_Name entries bypass the emptiness check, but the second Select
                            ' has an empty branch for them, so nothing is drawn for a Style_Name
                            ' item.
                            Case NSDClass.NSD_PrintOutItem_Style.Style_Name

                            Case Else
                                ' Every other style, including marks and barcodes, skips an entry
                                ' that NSDIsNullOrEmpty reports as empty. The gap from the step
                                ' above is kept.
                                If NSDIsNullOrEmpty(.Str_PrintData(IntLoopCnt)) = True Then
                                    Continue For
                                End If
                        End Select

                        Select Case .Int_ItemStyle
                            Case NSDClass.NSD_PrintOutItem_Style.Style_Name

                            ' Text entries: pick the font, set alignment on the shared printer
                            ' object, shape the string, then draw it.
                            Case NSDClass.NSD_PrintOutItem_Style.Style_Data

                                Dim ClsLoc_Font As New NSDClass.NSD_FontInfo.NSDFontInfo
                                ' The item's own font wins, and without one the global
                                ' ClsPub_AllFont is used. Either way a Clone is taken, and it
                                ' replaces the New instance made on the line above.
                                If ClsVal_PrintItem.Cls_Font Is Nothing Then
                                    ClsLoc_Font = DirectCast(ClsPub_AllFont.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                Else
                                    ClsLoc_Font = DirectCast(ClsVal_PrintItem.Cls_Font.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                                End If

                                With ClsLoc_Font
                                    ' SetFont is skipped when the wanted font already matches
                                    ' ClsPub_NSDPBPS.UseFont, so runs of entries in one font reuse
                                    ' it. Whatever font is set here stays on the shared object for
                                    ' later items.
                                    If ClsPub_CheckFont.IsEqualFont(ClsLoc_Font, ClsPub_NSDPBPS.UseFont) = False Then
                                        ClsPub_NSDPBPS.SetFont(.FontName, .FontSize, .FontBold, .FontItalic, .FontStrikeout, .FontUnderline)
                                    End If
                                End With
                                Dim SngLoc_PrintWidth As Single = 0.0!
                                ' A box width exists only when the item spans more than one width
                                ' unit: width = 2.54 × Sng_Print_Width_Count, so a count of 10
                                ' gives 25.4. With a count of 1 or less the width stays 0. Left,
                                ' Center and Right are stored in TextHState as the Position_V_TOP,
                                ' Position_V_CENTER and Position_V_BOTTOM values.
                                If ClsVal_PrintItem.Sng_Print_Width_Count > 1 Then
                                    SngLoc_PrintWidth = CType(2.54 * ClsVal_PrintItem.Sng_Print_Width_Count, Single)
                                    Select Case ClsVal_PrintItem.Int_Print_Width_Align
                                        Case NSDClass.NSD_HorizontalAlignment.Left
                                            ClsPub_NSDPBPS.TextHState = NSDPrintOut.NSDTextPositionStyle.Position_V_TOP
                                        Case NSDClass.NSD_HorizontalAlignment.Center
                                            ClsPub_NSDPBPS.TextHState = NSDPrintOut.NSDTextPositionStyle.Position_V_CENTER
                                        Case NSDClass.NSD_HorizontalAlignment.Right
                                            ClsPub_NSDPBPS.TextHState = NSDPrintOut.NSDTextPositionStyle.Position_V_BOTTOM
                                    End Select
                                ElseIf ClsVal_PrintItem.Sng_Print_Row_Count > 1 Then
                                    Select Case ClsVal_PrintItem.Int_Print_Width_Align
                                        Case NSDClass.NSD_HorizontalAlignment.Left
                                            ClsPub_NSDPBPS.TextHState = NSDPrintOut.NSDTextPositionStyle.Position_V_TOP
                                        Case NSDClass.NSD_HorizontalAlignment.Center
                                            ClsPub_NSDPBPS.TextHState = NSDPrintOut.NSDTextPositionStyle.Position_V_CENTER
                                        Case NSDClass.NSD_HorizontalAlignment.Right
                                            ClsPub_NSDPBPS.TextHState = NSDPrintOut.NSDTextPositionStyle.Position_V_BOTTOM
                                    End Select
                                Else
                                    ' A single-cell item is always drawn from the left, whatever
                                    ' Int_Print_Width_Align holds.
                                    ClsPub_NSDPBPS.TextHState = NSDPrintOut.NSDTextPositionStyle.Position_V_TOP
                                End If

                                Dim SngLoc_PrintHeight As Single = 0.0!
                                ' SngLoc_Space stays -1 unless Justification is chosen, and
                                ' PrintData receives it as its spacing argument.
                                Dim SngLoc_Space As Single = -1

                                If ClsVal_PrintItem.Sng_Print_Row_Count > 1 Then
                                    ' Height = 4.233333… × Sng_Print_Row_Count, so 3 rows give
                                    ' about 12.7. With 1 row or fewer the height stays 0.
                                    SngLoc_PrintHeight = CType((4.233333333333333R * ClsVal_PrintItem.Sng_Print_Row_Count), Single)

                                    Select Case ClsVal_PrintItem.Int_Print_Row_Align
                                        Case NSDClass.NSD_VerticalAlignment.Top
                                            ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_TOP
                                        Case NSDClass.NSD_VerticalAlignment.Center
                                            ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_CENTER
                                        Case NSDClass.NSD_VerticalAlignment.Bottom
                                            ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_BOTTOM
                                        ' Justification anchors the text at the top and passes the
                                        ' row count as the spacing value, so 3 rows pass 3 instead
                                        ' of -1.
                                        Case NSDClass.NSD_VerticalAlignment.Justification
                                            ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_TOP
                                            SngLoc_Space = .Sng_Print_Row_Count
                                    End Select
                                Else
                                    ' A single-row, multi-width item still gets its vertical
                                    ' alignment and Justification spacing, but its height stays 0.
                                    If ClsVal_PrintItem.Sng_Print_Width_Count > 1 Then
                                        Select Case ClsVal_PrintItem.Int_Print_Row_Align
                                            Case NSDClass.NSD_VerticalAlignment.Top
                                                ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_TOP
                                            Case NSDClass.NSD_VerticalAlignment.Center
                                                ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_CENTER
                                            Case NSDClass.NSD_VerticalAlignment.Bottom
                                                ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_BOTTOM
                                            Case NSDClass.NSD_VerticalAlignment.Justification
                                                ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_TOP
                                                SngLoc_Space = .Sng_Print_Row_Count
                                        End Select
                                    Else
                                        ' A single-cell item is always top-aligned.
                                        ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_TOP
                                    End If
                                End If

                                Dim strLoc_PrintData As String = .Str_PrintData(IntLoopCnt)
                                ' Exit Select only ends this entry; the For loop goes on to the
                                ' next one.
                                If String.IsNullOrEmpty(strLoc_PrintData) Then
                                    Exit Select
                                End If

                                ' Keeps only the first Int_VerticalMaxCount lines. GetLineCount
                                ' splits on vbCrLf and returns the pieces through
                                ' StrLoc_GrayingText, and they are joined back with vbNewLine.
                                ' Example: four lines "a", "b", "c", "d" with a max of 2 become
                                ' "a" and "b".
                                If .Int_VerticalMaxCount > 0

                                    Using objLoc_StringInfo As New NSDClass.NSD_StringInfo
                                        Dim StrLoc_GrayingText() As String = Nothing
                                        Dim IntLoc_GetLineCount As Integer = objLoc_StringInfo.GetLineCount(strLoc_PrintData, False, StrLoc_GrayingText, vbCrLf)
                                        If IntLoc_GetLineCount > .Int_VerticalMaxCount Then
                                            IntLoc_GetLineCount = .Int_VerticalMaxCount
                                        End If

                                        ' The string is rebuilt from Nothing, and a separator is
                                        ' only added once something has been collected. So leading
                                        ' empty lines are dropped instead of kept as blank lines:
                                        ' "" followed by "x" rebuilds as just "x".
                                        strLoc_PrintData = Nothing
                                        For IntLocCount As Integer = 0 To IntLoc_GetLineCount - 1
                                            If String.IsNullOrEmpty(strLoc_PrintData) = False Then
                                                strLoc_PrintData &= vbNewLine
                                            End If
                                            strLoc_PrintData &= StrLoc_GrayingText(IntLocCount)
                                        Next
                                    End Using
                                    '▲======↑文字列の最大印字数を制限 ここまで======
                                End If
                                ' Cuts every line to at most Int_HorizontalMaxCount characters,
                                ' working on the result of the line limit above. Example: a max of
                                ' 4 turns "ABCDEFG" into "ABCD". Shorter and empty lines are kept
                                ' as they are.
                                If .Int_HorizontalMaxCount > 0
                                    '▲======↓文字列の最大印字数を制限 ここから======
                                    Using objLoc_StringInfo As New NSDClass.NSD_StringInfo
                                        Dim StrLoc_GrayingText() As String = Nothing
                                        ' The lines are split again from the already limited text,
                                        ' so both limits combine. Four long lines with a max of 2
                                        ' lines and 4 characters end as two lines of 4 characters.
                                        Dim IntLoc_GetLineCount As Integer = objLoc_StringInfo.GetLineCount(strLoc_PrintData, False, StrLoc_GrayingText, vbCrLf)

                                        strLoc_PrintData = Nothing
                                        'でーたうえあーはうすでは改行コードは「&CRLF;」と言う文字列に変換されるので、文字チェックは出来ない
                                        For IntLocCount As Integer = 0 To IntLoc_GetLineCount - 1
                                            If String.IsNullOrEmpty(StrLoc_GrayingText(IntLocCount)) = False Then
                                                If StrLoc_GrayingText(IntLocCount).Length > .Int_HorizontalMaxCount Then
                                                    StrLoc_GrayingText(IntLocCount) = StrLoc_GrayingText(IntLocCount).Substring(0, .Int_HorizontalMaxCount)
                                                End If
                                            End If
                                            If String.IsNullOrEmpty(strLoc_PrintData) = False Then
                                                strLoc_PrintData &= vbNewLine
                                            End If
                                            strLoc_PrintData &= StrLoc_GrayingText(IntLocCount)
                                        Next
                                    End Using
                                End If
                                '▲======↑文字列の最大印字数を制限 ここまで======

                                If ClsVal_PrintItem.Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount Then
                                    ' With a fixed character count, Right alignment pads each line
                                    ' on the left with spaces. Left, and any other alignment
                                    ' value, leaves the text unchanged.
                                    Select Case ClsVal_PrintItem.Int_Print_FixCount_Align
                                        Case NSDClass.NSD_HorizontalAlignment.Left
                                            '左づめの場合は、PadRightとかをする必要ないと思いますので

                                        Case NSDClass.NSD_HorizontalAlignment.Right
                                            ' Padding only happens for a fixed count above 1, and
                                            ' PadLeft never shortens. With a count of 6, "123"
                                            ' becomes "   123" while "12345678" stays as it is.
                                            If ClsVal_PrintItem.Int_Print_FixCount > 1 Then
                                                Using objLoc_StringInfo As New NSDClass.NSD_StringInfo
                                                    Dim StrLoc_GrayingText() As String = Nothing
                                                    Dim IntLoc_GetLineCount As Integer = objLoc_StringInfo.GetLineCount(strLoc_PrintData, False, StrLoc_GrayingText, vbCrLf)

                                                    strLoc_PrintData = Nothing
                                                    'でーたうえあーはうすでは改行コードは「&CRLF;」と言う文字列に変換されるので、文字チェックは出来ない
                                                    For IntLocCount As Integer = 0 To IntLoc_GetLineCount - 1

                                                        '右づめの場合は固定文字数に達しない場合に空白を代入する必要が有る
                                                        If String.IsNullOrEmpty(strLoc_PrintData) = False Then
                                                            strLoc_PrintData &= vbNewLine
                                                        End If
                                                        ' Each padded line is joined with vbNewLine, and the
                                                        ' separator is skipped while nothing has been
                                                        ' collected yet.
                                                        strLoc_PrintData &= StrLoc_GrayingText(IntLocCount).PadLeft(ClsVal_PrintItem.Int_Print_FixCount, CChar(Space(1)))
                                                    Next
                                                End Using
                                            End If
                                    End Select

                                End If

                                ' When date conversion is on and a format is given, text that
                                ' NSDDate recognises as a date is rewritten in
                                ' Str_DayChangeFormat. The test sees the text after the trimming
                                ' and padding above. An exception inside is swallowed, and the
                                ' text keeps its previous value because the assignment never
                                ' completes.
                                If .Bln_DayChange = True AndAlso String.IsNullOrEmpty(.Str_DayChangeFormat) = False Then
                                    Dim ClsLoc_Date As New NSDDate
                                    Try
                                        If ClsLoc_Date.IsDateData(strLoc_PrintData) = True Then
                                            strLoc_PrintData = ClsLoc_Date.GetDay_DateFormat(.Str_DayChangeFormat, ClsLoc_Date.GetDateTime(strLoc_PrintData), True)

                                        End If

                                    Catch ex As Exception

                                    Finally
                                        ClsLoc_Date = Nothing
                                    End Try
                                End If

                                ' Prefix and suffix are added only to non-empty text and after the
                                ' limits above, so they never count against the line or character
                                ' maxima.
                                If String.IsNullOrEmpty(strLoc_PrintData) = False Then
                                    If String.IsNullOrEmpty(.Str_Add_BeforeString) = False Then
                                        strLoc_PrintData = .Str_Add_BeforeString & strLoc_PrintData
                                    End If
                                    If String.IsNullOrEmpty(.Str_Add_AfterString) = False Then
                                        strLoc_PrintData = strLoc_PrintData & .Str_Add_AfterString
                                    End If
                                End If


                                '20240913 取消線情報
                                Dim CancelLineStyle As NSDDenpyouPrint.NSD_Strikethrough_LineStyle = NSDDenpyouPrint.NSD_Strikethrough_LineStyle.Style_Nothing
                                ' Bln_StrikethroughLine and Int_StrikethroughLineStyle are read at
                                ' the entry index, so each needs at least as many elements as
                                ' Str_PrintData, or the outer Catch stops the item. PrintData
                                ' below receives this style, the position with the running
                                ' offsets, width, height, Hosei plus margins and SngLoc_Space. The
                                ' argument that PrintSeikyuItem fills with the font colour gets
                                ' Nothing here.
                                If ClsVal_PrintItem.Bln_StrikethroughLine(IntLoopCnt) = True Then
                                    CancelLineStyle = CType(ClsVal_PrintItem.Int_StrikethroughLineStyle(IntLoopCnt), NSDDenpyouPrint.NSD_Strikethrough_LineStyle)
                                End If
                                '########
                                PrintData(e, strLoc_PrintData, .Sng_Print_X + SngPrintX, .Sng_Print_Y + SngPrintY,
                                          SngLoc_PrintWidth, SngLoc_PrintHeight,
                                          .Sng_Print_Hosei_X + SngVal_Margin_Left, .Sng_Print_Hosei_Y + SngVal_Margin_Top, .Sng_Print_Width_Space, True, Nothing, ClsRef_RunInfo, CancelLineStyle, SngLoc_Space, 0.0!)

                            ' Mark styles read the entry text as a Boolean through CBool. "True"
                            ' or a non-zero number draws the mark, and "False" or "0" skips it.
                            ' Any other text throws and ends the item through the outer Catch.
                            Case NSDClass.NSD_PrintOutItem_Style.Style_PrintCircle
                                If CBool(.Str_PrintData(IntLoopCnt)) = False Then
                                    Exit Select
                                End If
                                ' The width and row counts are passed raw here, without the 2.54
                                ' and 4.233… factors used for text.
                                With ClsVal_PrintItem
                                    PrintCircle(e, .Sng_Print_X + SngPrintX, .Sng_Print_Y + SngPrintY,
                                                   .Sng_Print_Width_Count, .Sng_Print_Row_Count, .Sng_Print_Width_Space,
                                                   .Sng_Print_Hosei_X + SngVal_Margin_Left, .Sng_Print_Hosei_Y + SngVal_Margin_Top, ClsRef_RunInfo)
                                End With

                            ' Same Boolean rule as the circle: the text only switches the mark on
                            ' or off.
                            Case NSDClass.NSD_PrintOutItem_Style.Style_PrintCheckMark
                                If CBool(.Str_PrintData(IntLoopCnt)) = False Then
                                    Exit Select
                                End If

                                With ClsVal_PrintItem
                                    PrintCheckMark(e, .Sng_Print_X + SngPrintX, .Sng_Print_Y + SngPrintY,
                                                      .Sng_Print_Width_Count, .Sng_Print_Row_Count, .Sng_Print_Width_Space,
                                                      .Sng_Print_Hosei_X + SngVal_Margin_Left, .Sng_Print_Hosei_Y + SngVal_Margin_Top, ClsRef_RunInfo)
                                End With

                            ' Same Boolean rule; Int_ItemSubStyle is cast to the X-mark style that
                            ' selects the mark's form.
                            Case NSDClass.NSD_PrintOutItem_Style.Style_PrintX_Mark
                                If CBool(.Str_PrintData(IntLoopCnt)) = False Then
                                    Exit Select
                                End If

                                With ClsVal_PrintItem
                                    PrintXMark(e, CType(.Int_ItemSubStyle, NSDClass.NSD_PrintOutItem_XMark_Style), .Sng_Print_X + SngPrintX, .Sng_Print_Y + SngPrintY,
                                                  .Sng_Print_Width_Count, .Sng_Print_Row_Count, .Sng_Print_Width_Space,
                                                  .Sng_Print_Hosei_X + SngVal_Margin_Left, .Sng_Print_Hosei_Y + SngVal_Margin_Top, ClsRef_RunInfo)
                                End With

                            Case NSDClass.NSD_PrintOutItem_Style.Style_PrintBarCode

                                If String.IsNullOrEmpty(.Str_PrintData(IntLoopCnt)) = True Then
                                    Exit Select
                                End If

                                ' The entry text is passed as the data to draw with
                                ' Int_BarcodeStyle. Int_BarcodeInfoNo must be a valid index into
                                ' ClsVal_BarcodeInfo, or the outer Catch ends the item.
                                PrintBarcode(e, .Str_PrintData(IntLoopCnt), .Int_BarcodeStyle, ClsVal_BarcodeInfo(.Int_BarcodeInfoNo),
                                                .Sng_Print_X + SngPrintX, .Sng_Print_Y + SngPrintY,
                                                .Sng_Print_Hosei_X + SngVal_Margin_Left, .Sng_Print_Hosei_Y + SngVal_Margin_Top, ClsRef_RunInfo)



                        End Select

                    Next

                End If
            End With

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Draws one item where ClsVal_PrintItem supplies the data and ClsVal_PrintItem2 supplies the
    ''' layout. The outer item gives Bln_Print, Str_PrintData, Str_FixData, the step offsets and the
    ''' filtering flags. The inner item gives style, font, position, size, alignment, limits and
    ''' formats. Margins come from ClsVal_SeikyuLayoutInfo, and after each drawn entry the layout's
    ''' linked lines are drawn at the same vertical offset.
    ''' </summary>
    Public Sub PrintSeikyuItem(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal ClsVal_SeikyuLayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo, ByVal ClsVal_PrintItem As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo, ByVal ClsVal_PrintItem2 As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo, ByVal IntVal_OneMeisaiCount As Integer, ByRef ClsRef_RunInfo As NSDPrinterInfo.RunInfoEntry)

        ' As in PrintItem, any exception ends the rest of the item with nothing rethrown.
        Try
            With ClsVal_PrintItem
                If .Bln_Print = True Then

                    ' Unlike PrintItem, the margins come from the layout info rather than from
                    ' parameters.
                    Dim SngLoc_PrintMargin_Left As Single = ClsVal_SeikyuLayoutInfo.Sng_Margin_LEFT
                    Dim SngLoc_PrintMargin_Top As Single = ClsVal_SeikyuLayoutInfo.Sng_Margin_Top

                    Dim SngPrintX As Single = 0
                    Dim SngPrintY As Single = IntCls_All_Hosei_Y

                    ' Holds the Int_PrintDataKbn of the last entry that passed the duplicate
                    ' check, starting from Kbn_Unknown. The IntLoopCnt > 0 guard below means entry
                    ' 0 is never dropped as a repeat.
                    Dim Enum_PrintData_DenpyouKbn As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Unknown

                    For IntLoopCnt As Integer = 0 To .Str_PrintData.Length - 1

                        If IntLoopCnt <> 0 Then
                            SngPrintX += .Sng_Print_AddX
                            ' Each later entry moves down by Sng_Print_AddY plus
                            ' IntVal_OneMeisaiCount. Example: AddY 5 and a count of 2 put entry 1
                            ' at +7 and entry 3 at +21, on top of IntCls_All_Hosei_Y.
                            SngPrintY += .Sng_Print_AddY + IntVal_OneMeisaiCount  '請求書の場合は１行の高さを計算
                        End If

                        Dim StrLoc_BaseData As String = Nothing
                        ' The layout item's style decides where the text comes from. Any other
                        ' style leaves StrLoc_BaseData as Nothing, so the entry is skipped below.
                        Select Case ClsVal_PrintItem2.Int_ItemStyle
                            Case NSDClass.NSD_PrintOutItem_Style.Style_TitleName
                                ' A title prints once per call: entry 0 uses the outer item's
                                ' Str_FixData, and the second pass leaves the loop. If
                                ' Str_PrintData is empty the loop never runs, so no title is drawn
                                ' either.
                                If IntLoopCnt <> 0 Then
                                    Exit For
                                End If

                                StrLoc_BaseData = .Str_FixData

                            Case NSDClass.NSD_PrintOutItem_Style.Style_Data

                                ' The entry's own text is what gets printed.
                                StrLoc_BaseData = .Str_PrintData(IntLoopCnt)

                                'データセンター設定の場合データ印刷無効指定があると、タイトル項目のデータがすべてゼロの時項目を印刷しない
                                If .Bln_DataZeroNotOut = True AndAlso _
                                    (String.IsNullOrEmpty(.Str_PrintData(IntLoopCnt)) = True OrElse ConvertSing(.Str_PrintData(IntLoopCnt)) = 0.0! _
                                    ) Then

                                    Continue For
                                End If

                                ' With Bln_CheckDenpyouKbn on, an entry is dropped when its kind
                                ' matches the tracked kind and its text equals the previous
                                ' entry's text. Example: kinds A, A, B with texts "X", "X", "X":
                                ' entry 0 prints and tracks A, entry 1 is dropped, and entry 2
                                ' (kind B) prints. Entries removed by the zero check above never
                                ' update the tracked kind.
                                If .Bln_CheckDenpyouKbn = True Then
                                    If Enum_PrintData_DenpyouKbn = .Int_PrintDataKbn(IntLoopCnt) Then
                                        If IntLoopCnt > 0 Then
                                            ' Compares with the previous array element, whether or
                                            ' not that element was printed.
                                            If .Str_PrintData(IntLoopCnt - 1) = .Str_PrintData(IntLoopCnt) Then
                                                Continue For
                                            End If
                                        End If
                                    End If
                                    Enum_PrintData_DenpyouKbn = .Int_PrintDataKbn(IntLoopCnt)
                                End If

                            ' Here the entry text only decides whether the label prints. The
                            ' duplicate check runs first, then empty text always skips, and a zero
                            ' value skips when Bln_DataZeroNotOut is set.
                            Case NSDClass.NSD_PrintOutItem_Style.Style_TitleNameAndData
                                If .Bln_CheckDenpyouKbn = True Then
                                    If Enum_PrintData_DenpyouKbn = .Int_PrintDataKbn(IntLoopCnt) Then
                                        If IntLoopCnt > 0 Then
                                            If .Str_PrintData(IntLoopCnt - 1) = .Str_PrintData(IntLoopCnt) Then
                                                Continue For
                                            End If
                                        End If
                                    End If
                                    Enum_PrintData_DenpyouKbn = .Int_PrintDataKbn(IntLoopCnt)
                                End If

                                If String.IsNullOrEmpty(.Str_PrintData(IntLoopCnt)) = True OrElse _
                                    (.Bln_DataZeroNotOut = True AndAlso ConvertSing(.Str_PrintData(IntLoopCnt)) = 0.0!) Then
                                    Continue For
                                End If

                                ' The printed text is the layout item's fixed label, not the entry
                                ' data, so each surviving entry prints the same label at its own
                                ' offset.
                                StrLoc_BaseData = ClsVal_PrintItem2.Str_FixData

                        End Select


                        ' Covers an empty title text, an empty data entry when zero suppression is
                        ' off, and styles with no text source.
                        If String.IsNullOrEmpty(StrLoc_BaseData) = True Then
                            Continue For
                        End If

                        ' Inside this block a leading dot refers to ClsVal_PrintItem2. Position,
                        ' font, alignment, limits and formats come from the layout item, while
                        ' SngPrintX/Y still follow the outer item's steps.
                        With ClsVal_PrintItem2


                            ' Same font choice and change-only SetFont rule as PrintItem, taken
                            ' from the layout item.
                            Dim ClsLoc_Font As New NSDClass.NSD_FontInfo.NSDFontInfo
                            If .Cls_Font Is Nothing Then
                                ClsLoc_Font = DirectCast(ClsPub_AllFont.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                            Else
                                ClsLoc_Font = DirectCast(.Cls_Font.Clone, NSDClass.NSD_FontInfo.NSDFontInfo)
                            End If

                            With ClsLoc_Font
                                If ClsPub_CheckFont.IsEqualFont(ClsLoc_Font, ClsPub_NSDPBPS.UseFont) = False Then
                                    ClsPub_NSDPBPS.SetFont(.FontName, .FontSize, .FontBold, .FontItalic, .FontStrikeout, .FontUnderline)
                                End If
                            End With

                            Dim SngLoc_PrintWidth As Single = 0.0!
                            ' Width and horizontal alignment follow PrintItem's rules: 2.54 × a
                            ' width count above 1, otherwise width 0, with left alignment for a
                            ' single cell.
                            If .Sng_Print_Width_Count > 1 Then
                                SngLoc_PrintWidth = CType(2.54 * .Sng_Print_Width_Count, Single)
                                Select Case .Int_Print_Width_Align
                                    Case NSDClass.NSD_HorizontalAlignment.Left
                                        ClsPub_NSDPBPS.TextHState = NSDPrintOut.NSDTextPositionStyle.Position_V_TOP
                                    Case NSDClass.NSD_HorizontalAlignment.Center
                                        ClsPub_NSDPBPS.TextHState = NSDPrintOut.NSDTextPositionStyle.Position_V_CENTER
                                    Case NSDClass.NSD_HorizontalAlignment.Right
                                        ClsPub_NSDPBPS.TextHState = NSDPrintOut.NSDTextPositionStyle.Position_V_BOTTOM
                                End Select
                            ElseIf .Sng_Print_Row_Count > 1 Then

                                Select Case .Int_Print_Width_Align
                                    Case NSDClass.NSD_HorizontalAlignment.Left
                                        ClsPub_NSDPBPS.TextHState = NSDPrintOut.NSDTextPositionStyle.Position_V_TOP
                                    Case NSDClass.NSD_HorizontalAlignment.Center
                                        ClsPub_NSDPBPS.TextHState = NSDPrintOut.NSDTextPositionStyle.Position_V_CENTER
                                    Case NSDClass.NSD_HorizontalAlignment.Right
                                        ClsPub_NSDPBPS.TextHState = NSDPrintOut.NSDTextPositionStyle.Position_V_BOTTOM
                                End Select

                            Else
                                ClsPub_NSDPBPS.TextHState = NSDPrintOut.NSDTextPositionStyle.Position_V_TOP
                            End If

                            Dim SngLoc_PrintHeight As Single = 0.0!
                            Dim SngLoc_Space As Single = -1

                            If .Sng_Print_Row_Count > 1 Then
                                ' Same height rule as PrintItem: 4.233333… × a row count above 1.
                                SngLoc_PrintHeight = CType((4.233333333333333R * .Sng_Print_Row_Count), Single)

                                Select Case .Int_Print_Row_Align
                                    Case NSDClass.NSD_VerticalAlignment.Top
                                        ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_TOP
                                    Case NSDClass.NSD_VerticalAlignment.Center
                                        ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_CENTER
                                    Case NSDClass.NSD_VerticalAlignment.Bottom
                                        ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_BOTTOM
                                    Case NSDClass.NSD_VerticalAlignment.Justification
                                        ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_TOP
                                        SngLoc_Space = .Sng_Print_Row_Count
                                End Select
                            ElseIf .Sng_Print_Width_Count > 1 Then

                                Select Case .Int_Print_Row_Align
                                    Case NSDClass.NSD_VerticalAlignment.Top
                                        ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_TOP
                                    Case NSDClass.NSD_VerticalAlignment.Center
                                        ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_CENTER
                                    Case NSDClass.NSD_VerticalAlignment.Bottom
                                        ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_BOTTOM
                                    Case NSDClass.NSD_VerticalAlignment.Justification
                                        ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_TOP
                                        SngLoc_Space = .Sng_Print_Row_Count
                                    ' Unlike PrintItem, a single-row, multi-width item whose
                                    ' alignment matches none of the four cases falls back to
                                    ' bottom.
                                    Case Else
                                        ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_BOTTOM
                                End Select


                            Else
                                ClsPub_NSDPBPS.TextVState = NSDPrintOut.NSDTextPositionStyle.Position_V_TOP
                            End If

                            Dim strLoc_PrintData As String = StrLoc_BaseData
                            If String.IsNullOrEmpty(strLoc_PrintData) Then
                                Continue For
                            End If

                            ' Same line limit and character limit as in PrintItem, applied to the
                            ' label or data text.
                            If .Int_VerticalMaxCount > 0

                                Using objLoc_StringInfo As New NSDClass.NSD_StringInfo
                                    Dim StrLoc_GrayingText() As String = Nothing
                                    Dim IntLoc_GetLineCount As Integer = objLoc_StringInfo.GetLineCount(strLoc_PrintData, False, StrLoc_GrayingText, vbCrLf)
                                    If IntLoc_GetLineCount > .Int_VerticalMaxCount Then
                                        IntLoc_GetLineCount = .Int_VerticalMaxCount
                                    End If

                                    strLoc_PrintData = Nothing
                                    For IntLocCount As Integer = 0 To IntLoc_GetLineCount - 1
                                        If String.IsNullOrEmpty(strLoc_PrintData) = False Then
                                            strLoc_PrintData &= vbNewLine
                                        End If
                                        strLoc_PrintData &= StrLoc_GrayingText(IntLocCount)
                                    Next
                                End Using
                                '▲======↑文字列の最大印字数を制限 ここまで======
                            End If
                            If .Int_HorizontalMaxCount > 0
                                '▲======↓文字列の最大印字数を制限 ここから======
                                Using objLoc_StringInfo As New NSDClass.NSD_StringInfo
                                    Dim StrLoc_GrayingText() As String = Nothing
                                    Dim IntLoc_GetLineCount As Integer = objLoc_StringInfo.GetLineCount(strLoc_PrintData, False, StrLoc_GrayingText, vbCrLf)

                                    strLoc_PrintData = Nothing
                                    'でーたうえあーはうすでは改行コードは「&CRLF;」と言う文字列に変換されるので、文字チェックは出来ない
                                    For IntLocCount As Integer = 0 To IntLoc_GetLineCount - 1
                                        If String.IsNullOrEmpty(StrLoc_GrayingText(IntLocCount)) = False Then
                                            If StrLoc_GrayingText(IntLocCount).Length > .Int_HorizontalMaxCount Then
                                                StrLoc_GrayingText(IntLocCount) = StrLoc_GrayingText(IntLocCount).Substring(0, .Int_HorizontalMaxCount)
                                            End If
                                        End If
                                        If String.IsNullOrEmpty(strLoc_PrintData) = False Then
                                            strLoc_PrintData &= vbNewLine
                                        End If
                                        strLoc_PrintData &= StrLoc_GrayingText(IntLocCount)
                                    Next
                                End Using
                            End If
                            '▲======↑文字列の最大印字数を制限 ここまで======

                            If .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount Then
                                ' Same fixed-count rule: Right alignment pads each line on the
                                ' left with spaces up to Int_Print_FixCount when that is above 1.
                                Select Case .Int_Print_FixCount_Align
                                    Case NSDClass.NSD_HorizontalAlignment.Left
                                        '左づめの場合は、PadRightとかをする必要ないと思いますので

                                    Case NSDClass.NSD_HorizontalAlignment.Right
                                        If .Int_Print_FixCount > 1 Then
                                            Using objLoc_StringInfo As New NSDClass.NSD_StringInfo
                                                Dim StrLoc_GrayingText() As String = Nothing
                                                Dim IntLoc_GetLineCount As Integer = objLoc_StringInfo.GetLineCount(strLoc_PrintData, False, StrLoc_GrayingText, vbCrLf)

                                                strLoc_PrintData = Nothing
                                                'でーたうえあーはうすでは改行コードは「&CRLF;」と言う文字列に変換されるので、文字チェックは出来ない
                                                For IntLocCount As Integer = 0 To IntLoc_GetLineCount - 1

                                                    '右づめの場合は固定文字数に達しない場合に空白を代入する必要が有る
                                                    If String.IsNullOrEmpty(strLoc_PrintData) = False Then
                                                        strLoc_PrintData &= vbNewLine
                                                    End If
                                                    strLoc_PrintData &= StrLoc_GrayingText(IntLocCount).PadLeft(.Int_Print_FixCount, CChar(Space(1)))
                                                Next
                                            End Using
                                        End If
                                End Select

                            End If

                            ' Same date conversion as PrintItem; a failure keeps the text
                            ' unchanged.
                            If .Bln_DayChange = True AndAlso String.IsNullOrEmpty(.Str_DayChangeFormat) = False Then
                                Dim ClsLoc_Date As New NSDDate
                                Try
                                    If ClsLoc_Date.IsDateData(strLoc_PrintData) = True Then
                                        strLoc_PrintData = ClsLoc_Date.GetDay_DateFormat(.Str_DayChangeFormat, ClsLoc_Date.GetDateTime(strLoc_PrintData), True)

                                    End If

                                Catch ex As Exception

                                Finally
                                    ClsLoc_Date = Nothing
                                End Try
                            End If

                            '帳票属性(フォーマット化)
                            If String.IsNullOrEmpty(.Str_ChangeFormat) = False Then
                                ' Numeric text goes through String.Format with the value as a
                                ' Decimal, so Str_ChangeFormat must be a composite format such as
                                ' "{0:#,0}", which turns "12345" into "12,345". A pattern without
                                ' a placeholder comes out literally. Other text goes to the Visual
                                ' Basic Format function with the same string. The check sees the
                                ' text after padding and date conversion.
                                If IsNumeric(strLoc_PrintData) = True Then
                                    strLoc_PrintData = String.Format(.Str_ChangeFormat, CDec(strLoc_PrintData))
                                Else
                                    strLoc_PrintData = Format(strLoc_PrintData, .Str_ChangeFormat)
                                End If
                            End If

                            If String.IsNullOrEmpty(strLoc_PrintData) = False Then
                                If String.IsNullOrEmpty(.Str_Add_BeforeString) = False Then
                                    strLoc_PrintData = .Str_Add_BeforeString & strLoc_PrintData
                                End If
                                If String.IsNullOrEmpty(.Str_Add_AfterString) = False Then
                                    strLoc_PrintData = strLoc_PrintData & .Str_Add_AfterString
                                End If
                                ' Str_Add_OneAfterString is appended to the first entry that
                                ' reaches here with text, then cleared so later entries in this
                                ' call don't get it again.
                                If String.IsNullOrEmpty(.Str_Add_OneAfterString) = False Then
                                    strLoc_PrintData = strLoc_PrintData & .Str_Add_OneAfterString
                                    .Str_Add_OneAfterString = Nothing
                                End If
                            End If

                            ' Unlike PrintItem, this passes the font colour and the layout item's
                            ' Sng_Print_Paragraph_X, and strikethrough is always off.
                            PrintData(e, strLoc_PrintData, .Sng_Print_X + SngPrintX, .Sng_Print_Y + SngPrintY, SngLoc_PrintWidth, SngLoc_PrintHeight, .Sng_Print_Hosei_X + SngLoc_PrintMargin_Left, .Sng_Print_Hosei_Y + SngLoc_PrintMargin_Top, .Sng_Print_Width_Space, True, ClsLoc_Font.FontColor, ClsRef_RunInfo, NSDDenpyouPrint.NSD_Strikethrough_LineStyle.Style_Nothing, SngLoc_Space, .Sng_Print_Paragraph_X)

                            'データセンター設定の場合、一緒に表示されている線情報を出力する
                            If .Int_DataConnectedKeisenNo <> 0 AndAlso ClsVal_SeikyuLayoutInfo.LineEntryDCItems IsNot Nothing Then
                                ' For each printed entry, draws every printable line entry of the
                                ' layout whose Int_DataConnectedNo equals this item's
                                ' Int_DataConnectedKeisenNo. A number of 0 or a missing list skips
                                ' this. Inside the With below, a leading dot refers to the line
                                ' entry. Only Y is shifted by SngPrintY, so linked lines follow
                                ' the entry down the page while X stays absolute.
                                Dim IntLoc_DataConnectedNo As Integer = .Int_DataConnectedKeisenNo
                                For Int_No As Integer = 0 To ClsVal_SeikyuLayoutInfo.LineEntryDCItems.Length - 1
                                    With ClsVal_SeikyuLayoutInfo.LineEntryDCItems(Int_No)
                                        If .Bln_Print = True AndAlso .Int_DataConnectedNo = IntLoc_DataConnectedNo Then
                                            ' Lines use width, dash and arrow-cap styles; boxes
                                            ' use width and dash style; filled boxes use only a
                                            ' colour. Other kinds draw nothing.
                                            Select Case .Int_Kind
                                                Case NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                                                    PrintLine(e, .Sng_Print_X1, .Sng_Print_Y1 + SngPrintY, .Sng_Print_X2, .Sng_Print_Y2 + SngPrintY, .Cls_Color1, .Sng_Print_Width, .Int_DashStyle, .Int_ArrowCapStyle, .Sng_Print_Hosei_X + SngLoc_PrintMargin_Left, .Sng_Print_Hosei_Y + IntCls_All_Hosei_Y + SngLoc_PrintMargin_Top, ClsRef_RunInfo)
                                                Case NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                                                    PrintBox(e, .Sng_Print_X1, .Sng_Print_Y1 + SngPrintY, .Sng_Print_X2, .Sng_Print_Y2 + SngPrintY, .Cls_Color1, .Sng_Print_Width, .Int_DashStyle, .Sng_Print_Hosei_X + SngLoc_PrintMargin_Left, .Sng_Print_Hosei_Y + IntCls_All_Hosei_Y + SngLoc_PrintMargin_Top, ClsRef_RunInfo)
                                                Case NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                                                    PrintBoxFull(e, .Sng_Print_X1, .Sng_Print_Y1 + SngPrintY, .Sng_Print_X2, .Sng_Print_Y2 + SngPrintY, .Cls_Color1, .Sng_Print_Hosei_X + SngLoc_PrintMargin_Left, .Sng_Print_Hosei_Y + IntCls_All_Hosei_Y + SngLoc_PrintMargin_Top, ClsRef_RunInfo)
                                            End Select
                                        End If
                                    End With
                                Next
                            End If
                        End With

                    Next

                End If
            End With

        Catch ex As Exception

        End Try
    End Sub

End Class
