Imports System.Drawing.Printing
Imports CYRIBEXClass
Imports CYRIBEXPrinterPrintInfo
Imports CYRIBEXPrintOut

Partial Public Class CYRIBEXDenpyouPrint
    Implements IDisposable

#Region "変数・構造体"
    ''' <summary>
    ''' This is a vertical correction for the whole form. It seeds the row offset for text and is
    ''' also added to the correction of connected lines.
    ''' </summary>
    Private IntCls_All_Hosei_Y As Integer
#End Region
#Region "請求書"
#Region "PrintItem"
    ''' <summary>
    ''' 請求書の項目印刷
    ''' </summary>
    Public Sub PrintSeikyuItem(e As PrintPageEventArgs,
                             ByVal ClsVal_SeikyuLayoutInfo As CYRIBEX_Seikyu_LayoutInfo,
                             ByVal ClsVal_PrintItem As NSDPPI_Seikyu_ItemInfo,
                             ByVal ClsVal_PrintItem2 As NSDPPI_Seikyu_ItemInfo,
                             ByVal IntVal_OneMeisaiCount As Integer,
                             ByRef ClsRef_RunInfo As CYRIBEXPrinterInfo.RunInfoEntry)
        ' Any exception ends this item without a report. Rows already drawn stay on the page.
        Try
#Region "印刷"
            ' Each entry of Str_PrintData is one row of this item. If Str_PrintData is Nothing,
            ' reading its length throws and the outer Catch ends the item with nothing drawn.
            With ClsVal_PrintItem
                ' An item switched off returns before any font or alignment state on
                ' ClsPub_NSDPBPS is touched.
                If .Bln_Print = False Then Exit Sub

                ' The layout margins are passed to the drawing calls only as part of the
                ' correction arguments, never added to the row positions.
                Dim Sing_X As Single = ClsVal_SeikyuLayoutInfo.Sng_Margin_LEFT
                Dim Sing_Y As Single = ClsVal_SeikyuLayoutInfo.Sng_Margin_Top
                Dim Sng_Print_AddX As Single = 0
                ' Because the Y offset starts at the form correction, even the first row is moved
                ' by it. With a correction of 3, Sng_Print_AddY 5 and IntVal_OneMeisaiCount 2,
                ' rows land at 3, 10 and 17.
                Dim Sng_Print_AddY As Single = IntCls_All_Hosei_Y
                ' Starting at Kbn_Unknown means the first row is never treated as a repeat.
                Dim BeforeDenpyouKbn As NSDPPI_Seikyu_ItemInfo.CYRIBEX_PrintDataDenpyouKbn = NSDPPI_Seikyu_ItemInfo.CYRIBEX_PrintDataDenpyouKbn.Kbn_Unknown
                ' An empty array means the loop body never runs, so nothing prints, not even the
                ' title of a title-only item.
                For i As Integer = 0 To .Str_PrintData.Length - 1
                    If i <> 0 Then
                        ' The sideways step per row is Sng_Print_AddX alone, with no row count
                        ' added.
                        Sng_Print_AddX += .Sng_Print_AddX
                        ' Each row after the first moves down by Sng_Print_AddY plus
                        ' IntVal_OneMeisaiCount. For example, with Sng_Print_AddY 5,
                        ' IntVal_OneMeisaiCount 2 and no overall correction, rows land at offsets
                        ' 0, 7 and 14.
                        Sng_Print_AddY += .Sng_Print_AddY + IntVal_OneMeisaiCount
                    End If

                    ' PrintStr stays Nothing for any style not listed below, and such rows are
                    ' skipped further down.
                    Dim PrintStr As String = Nothing
                    ' The style is read from ClsVal_PrintItem2, while the rows, flags and kinds
                    ' are read from ClsVal_PrintItem.
                    Select Case ClsVal_PrintItem2.Int_ItemStyle
                        Case CYRIBEX_PrintOutItem_Style.Style_TitleName
                            '項目名だけの人
                            If i <> 0 Then Exit For
                            ' Str_FixData here is read from ClsVal_PrintItem, because this line is
                            ' inside the outer With block. Only row 0 prints it, at the unshifted
                            ' position.
                            PrintStr = .Str_FixData
                        Case CYRIBEX_PrintOutItem_Style.Style_Data
                            'データだけの人
                            PrintStr = .Str_PrintData(i)

                            ' When zero output is off, empty and zero rows are dropped here,
                            ' before the repeat check sees them.
                            If .Bln_DataZeroNotOut Then
                                If String.IsNullOrEmpty(.Str_PrintData(i)) Then Continue For
                                ' Text that ConvertSing turns into 0 counts as zero here. For
                                ' example, with the flag on, a row holding a zero value is
                                ' skipped.
                                If ConvertSing(.Str_PrintData(i)) = 0 Then Continue For
                            End If

                            ' When this flag is on, Int_PrintDataKbn must have an entry for every
                            ' row index reached. A shorter array throws, and the outer Catch ends
                            ' the item at that row.
                            If .Bln_CheckDenpyouKbn Then
                                '同じ区分で直前と同じデータなら印刷しない
                                If BeforeDenpyouKbn = .Int_PrintDataKbn(i) AndAlso i > 0 Then
                                    ' The comparison is with the entry just before in the array,
                                    ' whether or not that entry was printed. With kinds A, A and
                                    ' data "x", "x", the second row is dropped.
                                    If .Str_PrintData(i - 1) = .Str_PrintData(i) Then
                                        Continue For
                                    End If
                                End If
                                ' Rows skipped above as empty or zero never reach this line, so
                                ' the stored kind belongs to the last row that passed those
                                ' checks.
                                BeforeDenpyouKbn = .Int_PrintDataKbn(i)
                            End If
                        ' In this style, empty rows are always dropped. Zero rows are dropped only
                        ' when Bln_DataZeroNotOut is set.
                        Case CYRIBEX_PrintOutItem_Style.Style_TitleNameAndData
                            '項目名とデータ
                            If .Bln_CheckDenpyouKbn Then
                                '同じ区分で直前と同じデータなら印刷しない
                                If BeforeDenpyouKbn = .Int_PrintDataKbn(i) AndAlso i > 0 Then
                                    If .Str_PrintData(i - 1) = .Str_PrintData(i) Then
                                        Continue For
                                    End If
                                End If
                                ' Here the kind is stored before the empty check, so a row that is
                                ' later dropped as empty still sets the kind that the next row is
                                ' compared against.
                                BeforeDenpyouKbn = .Int_PrintDataKbn(i)
                            End If

                            ' Unlike the data-only style, the repeat check above has already run
                            ' on this row before it is dropped as empty.
                            If String.IsNullOrEmpty(.Str_PrintData(i)) Then Continue For
                            If .Bln_DataZeroNotOut AndAlso ConvertSing(.Str_PrintData(i)) = 0 Then Continue For
                            ' Only the fixed title text of ClsVal_PrintItem2 is printed. The row's
                            ' data just decides whether the title appears for that row.
                            PrintStr = ClsVal_PrintItem2.Str_FixData
                    End Select
                    ' The offsets above have already grown for this row, so a skipped row still
                    ' leaves its gap. Later rows do not move up into it.
                    If String.IsNullOrEmpty(PrintStr) Then Continue For
#Region "印刷"
                    ' From here on, font, size, limits and formats come from ClsVal_PrintItem2,
                    ' while the rows and offsets come from ClsVal_PrintItem.
                    With ClsVal_PrintItem2
                        ' The font chosen here also supplies the text colour passed to PrintData
                        ' below.
                        Dim ClsType_FontInfo As New CYRIBEX_FontInfo.NSDFontInfo
                        If .Cls_Font Is Nothing Then
                            ' When the item has no font of its own, the shared form font is used.
                            ClsType_FontInfo = ClsPub_AllFont.Clone()
                        Else
                            ClsType_FontInfo = .Cls_Font.Clone()
                        End If
                        ' The font is only reset when it differs from the one already in use.
                        If ClsPub_CheckFont.IsEqualFont(ClsType_FontInfo, ClsPub_NSDPBPS.UseFont) = False Then
                            ' SetFont changes the shared printing object, so the font stays set
                            ' for later rows and items until another item needs a different one.
                            With ClsType_FontInfo
                                ClsPub_NSDPBPS.SetFont(.FontName, .FontSize, .FontBold, .FontItalic, .FontStrikeout, .FontUnderline)
                            End With
                        End If

#Region "データの移動"
                        ' A width of 0 is what reaches PrintData when the item has no fixed width.
                        Dim Sng_Print_Width As Single = 0 '//幅を指定したデータか？
                        ' A count of 1 or less means no fixed width, and Sng_Print_Width stays 0.
                        ' Example: a count of 4 gives 10.16.
                        If .Sng_Print_Width_Count > 1 Then
                            '幅を指定したデータだ。
                            Sng_Print_Width = .Sng_Print_Width_Count * 2.54 'cm変換

                            '幅配置に寄せる印刷設定なら上にずらしておく
                            Select Case .Int_Print_Width_Align
                                ' The horizontal alignment is stored in TextHState using the
                                ' vertical position values: Left maps to TOP, Center to CENTER and
                                ' Right to BOTTOM. Any other alignment value leaves TextHState as
                                ' an earlier item set it.
                                Case CYRIBEX_HorizontalAlignment.Left
                                    ClsPub_NSDPBPS.TextHState = CYRIBEXTextPositionStyle.Position_V_TOP
                                Case CYRIBEX_HorizontalAlignment.Center
                                    ClsPub_NSDPBPS.TextHState = CYRIBEXTextPositionStyle.Position_V_CENTER
                                Case CYRIBEX_HorizontalAlignment.Right
                                    ClsPub_NSDPBPS.TextHState = CYRIBEXTextPositionStyle.Position_V_BOTTOM
                            End Select
                        Else
                            ' Without a fixed width, the horizontal alignment is still applied
                            ' when the item spans several rows. Otherwise TextHState is forced to
                            ' TOP.
                            If .Sng_Print_Row_Count > 1 Then
                                Select Case .Int_Print_Width_Align
                                    Case CYRIBEX_HorizontalAlignment.Left
                                        ClsPub_NSDPBPS.TextHState = CYRIBEXTextPositionStyle.Position_V_TOP
                                    Case CYRIBEX_HorizontalAlignment.Center
                                        ClsPub_NSDPBPS.TextHState = CYRIBEXTextPositionStyle.Position_V_CENTER
                                    Case CYRIBEX_HorizontalAlignment.Right
                                        ClsPub_NSDPBPS.TextHState = CYRIBEXTextPositionStyle.Position_V_BOTTOM
                                End Select
                            Else
                                'その他ならば上部に移動しておく
                                ClsPub_NSDPBPS.TextHState = CYRIBEXTextPositionStyle.Position_V_TOP
                            End If
                        End If

                        ' A height of 0 is what reaches PrintData when the item has no row count
                        ' above 1.
                        Dim Sng_Print_Hight As Single = 0 '//高さを指定している項目かのチェック
                        ' -1 means no justification. The row count is only passed on for
                        ' Justification.
                        Dim Sng_Print_Paragraph_X As Single = -1
                        If .Sng_Print_Row_Count > 1 Then
                            ' Example: a row count of 3 gives a height of 12.7.
                            Sng_Print_Hight = .Sng_Print_Row_Count * 4.233333333333333
                            ' This Select has no Case Else, so an alignment value outside the four
                            ' cases keeps the TextVState left by an earlier item.
                            Select Case .Int_Print_Row_Align
                                Case CYRIBEX_VerticalAlignment.Top
                                    ClsPub_NSDPBPS.TextVState = CYRIBEXTextPositionStyle.Position_V_TOP
                                Case CYRIBEX_VerticalAlignment.Center
                                    ClsPub_NSDPBPS.TextVState = CYRIBEXTextPositionStyle.Position_V_CENTER
                                Case CYRIBEX_VerticalAlignment.Bottom
                                    ClsPub_NSDPBPS.TextVState = CYRIBEXTextPositionStyle.Position_V_BOTTOM
                                ' For justification, the text is placed at the top, and the row
                                ' count is handed to PrintData. A row count of 3 passes 3 instead
                                ' of -1.
                                Case CYRIBEX_VerticalAlignment.Justification
                                    ClsPub_NSDPBPS.TextVState = CYRIBEXTextPositionStyle.Position_V_TOP
                                    Sng_Print_Paragraph_X = .Sng_Print_Row_Count
                            End Select
                        Else
                            ' When only a width is set, the same vertical mapping applies, except
                            ' that any unlisted alignment falls to BOTTOM.
                            If .Sng_Print_Width_Count > 1 Then
                                Select Case .Int_Print_Row_Align
                                    Case CYRIBEX_VerticalAlignment.Top
                                        ClsPub_NSDPBPS.TextVState = CYRIBEXTextPositionStyle.Position_V_TOP
                                    Case CYRIBEX_VerticalAlignment.Center
                                        ClsPub_NSDPBPS.TextVState = CYRIBEXTextPositionStyle.Position_V_CENTER
                                    Case CYRIBEX_VerticalAlignment.Bottom
                                        ClsPub_NSDPBPS.TextVState = CYRIBEXTextPositionStyle.Position_V_BOTTOM
                                    Case CYRIBEX_VerticalAlignment.Justification
                                        ClsPub_NSDPBPS.TextVState = CYRIBEXTextPositionStyle.Position_V_TOP
                                        Sng_Print_Paragraph_X = .Sng_Print_Row_Count
                                    Case Else
                                        ClsPub_NSDPBPS.TextVState = CYRIBEXTextPositionStyle.Position_V_BOTTOM
                                End Select
                            Else
                                ' With neither a row count nor a width count above 1, the text is
                                ' always placed at the top.
                                ClsPub_NSDPBPS.TextVState = CYRIBEXTextPositionStyle.Position_V_TOP
                            End If
                        End If
#End Region
                        '印刷
                        Dim ClsVal_PData As String = PrintStr
                        ' After the With switch to ClsVal_PrintItem2, every later limit, format
                        ' and suffix in this block comes from that item.
                        If String.IsNullOrEmpty(ClsVal_PData) Then Continue For
                        '行の制御
                        If .Int_VerticalMaxCount > 0 Then
                            '行の制御が有り
                            Using ClsVal_String As New CYRIBEX_StringInfo
                                Dim ClsVal_Str() As String = Nothing
                                ' The split lines arrive in ClsVal_Str. The loops below read
                                ' entries 0 through count minus 1 and rely on the array holding at
                                ' least that many.
                                Dim IntVal_Count As Integer = ClsVal_String.GetLineCount(ClsVal_PData, False, ClsVal_Str, vbNewLine)
                                If IntVal_Count > .Int_VerticalMaxCount Then
                                    ' Lines beyond Int_VerticalMaxCount are dropped. For example,
                                    ' 5 lines with a maximum of 3 keep the first 3.
                                    IntVal_Count = .Int_VerticalMaxCount
                                End If
                                ' The text is rebuilt from the kept lines. The join only adds a
                                ' line break once some text has been collected, so leading empty
                                ' lines vanish: the lines "" and "A" rebuild as "A". If every kept
                                ' line is empty, the text ends up Nothing.
                                ClsVal_PData = Nothing
                                For I2 As Integer = 0 To IntVal_Count - 1
                                    If String.IsNullOrEmpty(ClsVal_PData) = False Then
                                        ClsVal_PData &= vbNewLine
                                    End If
                                    ClsVal_PData &= ClsVal_Str(I2)
                                Next
                            End Using
                        End If

                        ' This limit runs on the text left by the line limit above, so both limits
                        ' apply together.
                        If .Int_HorizontalMaxCount > 0 Then
                            '列の制御が有り
                            Using ClsVal_String As New CYRIBEX_StringInfo
                                Dim ClsVal_Str() As String = Nothing
                                Dim IntVal_Count As Integer = ClsVal_String.GetLineCount(ClsVal_PData, False, ClsVal_Str, vbNewLine)
                                ClsVal_PData = Nothing
                                For I2 As Integer = 0 To IntVal_Count - 1
                                    If String.IsNullOrEmpty(ClsVal_Str(I2)) = False Then
                                        ' Each line longer than the limit is cut from its start.
                                        ' With a limit of 4, "ABCDEF" becomes "ABCD". Shorter
                                        ' lines are kept whole.
                                        If ClsVal_Str(I2).Length > .Int_HorizontalMaxCount Then
                                            '文字が存在し切取りが必要
                                            ClsVal_Str(I2) = ClsVal_Str(I2).Substring(0, .Int_HorizontalMaxCount)
                                        End If
                                    End If
                                    If String.IsNullOrEmpty(ClsVal_PData) = False Then
                                        ClsVal_PData &= vbNewLine
                                    End If
                                    ClsVal_PData &= ClsVal_Str(I2)
                                Next
                            End Using
                        End If

                        '文字数の固定が有るか？
                        If .Int_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount Then
                            '寄せ指定
                            Select Case .Int_Print_FixCount_Align
                                ' Left alignment leaves the text as it is.
                                Case CYRIBEX_HorizontalAlignment.Left
                                    '左な場合そのまま
                                Case CYRIBEX_HorizontalAlignment.Right
                                    '右寄せの場合
                                    If .Int_Print_FixCount > 1 Then
                                        ' Only right alignment changes the text. Center and other
                                        ' alignments leave it as it is.
                                        Using ClsVal_String As New CYRIBEX_StringInfo
                                            Dim ClsVal_Str() As String = Nothing
                                            Dim IntVal_Count As Integer = ClsVal_String.GetLineCount(ClsVal_PData, False, ClsVal_Str, vbNewLine)
                                            ClsVal_PData = Nothing
                                            For I2 As Integer = 0 To IntVal_Count - 1
                                                If String.IsNullOrEmpty(ClsVal_PData) = False Then
                                                    ClsVal_PData &= vbNewLine
                                                End If
                                                ' Each line is padded on the left with spaces up to
                                                ' Int_Print_FixCount. With a count of 5, "12"
                                                ' becomes "   12". Lines already that long or longer
                                                ' are left unchanged, because PadLeft does not cut.
                                                ClsVal_PData &= ClsVal_Str(I2).PadLeft(.Int_Print_FixCount, Space(1))
                                            Next
                                        End Using
                                    End If
                            End Select
                        End If

#Region "日付印刷か"
                        If .Bln_DayChange Then
                            ' With the flag set but no format, the text passes through unchanged.
                            If String.IsNullOrEmpty(.Str_DayChangeFormat) = False Then
                                Dim ClsVal As New CYRIBEXDate
                                Try
                                    ' The value reaching this point has already been limited and
                                    ' padded. If the date conversion throws, the text stays
                                    ' unchanged.
                                    If ClsVal.IsDateData(ClsVal_PData) Then
                                        ' The whole text, including any line breaks and padding
                                        ' added above, is what IsDateData and GetDateTime receive.
                                        ClsVal_PData = ClsVal.GetDay_DateFormat(.Str_DayChangeFormat, ClsVal.GetDateTime(ClsVal_PData), True)
                                    End If
                                Catch ex As Exception

                                Finally
                                    ' A new CYRIBEXDate is created for every printed row and
                                    ' released here, whether or not the conversion succeeded.
                                    ClsVal = Nothing
                                End Try
                            End If
                        End If
#End Region
                        If Not String.IsNullOrEmpty(.Str_ChangeFormat) Then
                            ' IsNumeric decides the path. Text such as "1234567" goes through CDec
                            ' and String.Format. Text such as "ABC" goes through Format.
                            If IsNumeric(ClsVal_PData) Then
                                ' Numeric text is formatted with String.Format, so the format must
                                ' be a composite one. For example, "{0:#,0}" turns "1234567" into
                                ' "1,234,567".
                                ClsVal_PData = String.Format(.Str_ChangeFormat, CDec(ClsVal_PData))
                            Else
                                ' Text that is not numeric goes through the Visual Basic Format
                                ' function instead.
                                ClsVal_PData = Format(ClsVal_PData, .Str_ChangeFormat)
                            End If
                        End If

                        ' The prefix and suffixes are only added when formatting left some text.
                        ' An empty value stays empty.
                        If Not String.IsNullOrEmpty(ClsVal_PData) Then
                            ' The order is prefix, then suffix, then one-time suffix. With "¥",
                            ' "-" and "*", the value "100" becomes "¥100-*".
                            If Not String.IsNullOrEmpty(.Str_Add_BeforeString) Then
                                ClsVal_PData = .Str_Add_BeforeString & ClsVal_PData
                            End If
                            If Not String.IsNullOrEmpty(.Str_Add_AfterString) Then
                                ClsVal_PData = ClsVal_PData & .Str_Add_AfterString
                            End If
                            If Not String.IsNullOrEmpty(.Str_Add_OneAfterString) Then
                                ClsVal_PData = ClsVal_PData & .Str_Add_OneAfterString
                                ' The one-time suffix is cleared on the item object after its
                                ' first use. Later rows, and later calls with the same object,
                                ' print without it.
                                .Str_Add_OneAfterString = Nothing
                            End If
                        End If

                        ' Position is the item's X and Y plus the offsets accumulated for this
                        ' row. Correction is the item's own correction plus the layout margins.
                        ' The form correction is not added again here, because it already sits in
                        ' Sng_Print_AddY. Sng_Print_Paragraph_X is -1 unless justification was
                        ' chosen above.
                        PrintData(e, ClsVal_PData,
                                  .Sng_Print_X + Sng_Print_AddX, .Sng_Print_Y + Sng_Print_AddY, Sng_Print_Width, Sng_Print_Hight,
                                  .Sng_Print_Hosei_X + Sing_X, .Sng_Print_Hosei_Y + Sing_Y, .Sng_Print_Width_Space, True,
                                    ClsType_FontInfo.FontColor, ClsRef_RunInfo, CYRIBEX_Strikethrough_LineStyle.Style_Nothing, Sng_Print_Paragraph_X, .Sng_Print_Paragraph_X)
                        'データに関する罫線が有れば印刷する
                        If .Int_DataConnectedKeisenNo <> 0 Then
                            ' Connected lines are drawn once for each row whose text reached
                            ' PrintData. Rows skipped earlier draw no lines, and a connected
                            ' number of 0 means there are none.
                            If ClsVal_SeikyuLayoutInfo.LineEntryDCItems IsNot Nothing Then
                                Dim IntVal_N As Integer = .Int_DataConnectedKeisenNo
                                ' Every entry whose connected number matches is drawn, so several
                                ' lines or boxes can follow one row.
                                For C As Integer = 0 To ClsVal_SeikyuLayoutInfo.LineEntryDCItems.Length - 1
                                    With ClsVal_SeikyuLayoutInfo.LineEntryDCItems(C)
                                        ' Entries that are switched off are ignored even when
                                        ' their number matches.
                                        If .Bln_Print AndAlso .Int_DataConnectedNo = IntVal_N Then
#Region "印刷"
                                            ' Kinds other than line, box and filled box are not
                                            ' drawn.
                                            Select Case .Int_Kind
                                                Case NSDPPI_Seikyu_LineInfo.CYRIBEX_ImageKind.Kind_Line
                                                    ' Connected lines and boxes move down with the row
                                                    ' through Sng_Print_AddY. They do not take
                                                    ' Sng_Print_AddX, so they never shift sideways.
                                                    PrintLine(e, .Sng_Print_X1, .Sng_Print_Y1 + Sng_Print_AddY,
                                                                                   .Sng_Print_X2, .Sng_Print_Y2 + Sng_Print_AddY,
                                                                                   .Cls_Color1, .Sng_Print_Width, .Int_DashStyle, .Int_ArrowCapStyle,
                                                                                    .Sng_Print_Hosei_X + Sing_X, .Sng_Print_Hosei_Y + IntCls_All_Hosei_Y + Sing_Y, ClsRef_RunInfo)
                                                ' A box takes the same width and dash style as a
                                                ' line, but no arrow cap.
                                                Case NSDPPI_Seikyu_LineInfo.CYRIBEX_ImageKind.Kind_Box
                                                    PrintBox(e, .Sng_Print_X1, .Sng_Print_Y1 + Sng_Print_AddY,
                                                                                   .Sng_Print_X2, .Sng_Print_Y2 + Sng_Print_AddY,
                                                                                   .Cls_Color1, .Sng_Print_Width, .Int_DashStyle,
                                                                                    .Sng_Print_Hosei_X + Sing_X, .Sng_Print_Hosei_Y + IntCls_All_Hosei_Y + Sing_Y, ClsRef_RunInfo)
                                                ' A filled box is given only its corners, colour and
                                                ' corrections, with no line width or dash style.
                                                Case NSDPPI_Seikyu_LineInfo.CYRIBEX_ImageKind.Kind_BoxFull
                                                    PrintBoxFull(e, .Sng_Print_X1, .Sng_Print_Y1 + Sng_Print_AddY,
                                                                                   .Sng_Print_X2, .Sng_Print_Y2 + Sng_Print_AddY,
                                                                                   .Cls_Color1,
                                                                                    .Sng_Print_Hosei_X + Sing_X, .Sng_Print_Hosei_Y + IntCls_All_Hosei_Y + Sing_Y, ClsRef_RunInfo)
                                            End Select
#End Region
                                        End If
                                    End With
                                Next
                            End If
                        End If
                    End With
#End Region
                Next
            End With
#End Region
        Catch ex As Exception

        End Try
    End Sub
#End Region
#End Region
End Class
