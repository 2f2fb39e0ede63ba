' Fills the sample detail data shown on a layout preview and builds the ruled-line entries drawn
' on the form, inside the nested NSDSeikyu_Turnaround class. Set_Meisai_Sample works on the detail
' items held by the layout object passed in, so Meisai_EntryItems must already be filled before it
' runs. Init_Keisen and Init_DataConnectedKeisen share no state: each gathers entries in a local
' list and then replaces the caller's array through its ByRef parameter. Coordinates are
' hard-coded per entry, so moving a region means editing every entry that touches its edges.
Option Explicit On

Imports System.Drawing.Drawing2D

Partial Public Class NSD_SeikyuPrint
    Implements IDisposable

#Region "回転寿司用プリントアウトクラス"
    Partial Public Class NSDSeikyu_Turnaround
        Implements IDisposable
#Region "データ・イベント部分"

#End Region

#Region "データ設定"

        '-------------------------------------------------------------------------------
        '　機能：明細データのサンプル印字データを作成する関数
        '　引数：ClsRef_LayoutInfo   = 帳票レイアウト設定クラスのｵﾌﾞｼﾞｪｸﾄ
        '　　　：IntVal_MaxMeisaiCount  = 明細の最大行数
        '　戻値：なし
        '-------------------------------------------------------------------------------
        Public Sub Set_Meisai_Sample(ByRef ClsRef_LayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo,
                                             ByVal IntVal_MaxMeisaiCount As Integer)

            Dim ClsRef_MeisaiItems(,) As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing

            Try
                '明細エントリの取り出し
                ClsRef_MeisaiItems = ClsRef_LayoutInfo.Meisai_EntryItems

                ' If the layout has no detail entries, nothing is sized or filled, and the
                ' caller's items stay as they were.
                If (ClsRef_MeisaiItems Is Nothing) Then
                    '■明細部が１つ以上登録されていることが前提
                    Exit Sub
                End If

                '入力データ/サンプルデータの項目数設定
                For inti As Integer = 0 To UBound(ClsRef_MeisaiItems, 1)
                    ' Only the Area_Kari column of the second dimension is sized and filled. Items
                    ' in any other area column are left untouched by this method.
                    With ClsRef_MeisaiItems(inti, NSD_PrintAreaKind.Area_Kari)
                        ' Each row gets one slot per detail line. For example,
                        ' IntVal_MaxMeisaiCount = 5 gives indexes 0 to 4 in both arrays. A count
                        ' of 0 gives empty arrays, so the fill loop below does nothing for that
                        ' row.
                        ReDim .Str_PrintData(IntVal_MaxMeisaiCount - 1) '出力データ
                        ReDim .Int_PrintDataKbn(IntVal_MaxMeisaiCount - 1) '出力データ区分
                    End With
                Next

                '明細を作成
                For intR As Integer = 0 To UBound(ClsRef_MeisaiItems, 1)

                    With ClsRef_MeisaiItems(intR, NSD_PrintAreaKind.Area_Kari)
                        ' The loop runs over the array sized above, so the column count always
                        ' equals IntVal_MaxMeisaiCount.
                        For intC As Integer = 0 To .Str_PrintData.Length - 1

                            ' The first two detail lines are treated as payment slip lines and the
                            ' rest as sales lines. With a count of 5, columns 0 and 1 are
                            ' Kbn_Nyuukin and columns 2, 3 and 4 are Kbn_Uriage.
                            If intC <= 1 Then
                                '入金伝票のデータ
                                .Int_PrintDataKbn(intC) = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Nyuukin
                            Else
                                .Int_PrintDataKbn(intC) = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Uriage
                            End If

                            ' Items whose title and data share one cell get no date here, but they
                            ' still receive the slip-type values below.
                            Select Case .Int_ItemStyle
                                Case NSDClass.NSD_PrintOutItem_Style.Style_TitleNameAndData
                                    'タイトルとデータが一緒になっているスタイル

                                Case Else
                                    ' The row index is compared as an NSD_Meisai_Index value. Only
                                    ' the row whose index is 0 gets today's date in every column.
                                    ' If that row also matches a case further down, the later
                                    ' assignment replaces the date for that column.
                                    Select Case CType(intR, NSDSeikyu_Turnaround.NSD_Meisai_Index)
                                        Case 0
                                            .Str_PrintData(intC) = Cls_OneDate.GetDay_DateFormat("yyyy/MM/dd", Now)

                                        Case Else

                                    End Select
                            End Select

                            ' Sample text depends on both the slip type of the column and the
                            ' row's index. Any row that matches no case keeps whatever was in its
                            ' slot, which is Nothing for a freshly sized array.
                            Select Case .Int_PrintDataKbn(intC)
                                Case NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Nyuukin
                                    ' Payment rows get text only in column 0, except NyuukinTotal,
                                    ' which gets text only in column 1. Every other column of a
                                    ' payment row is left unset.
                                    Select Case intC
                                        Case 0
                                            Select Case CType(intR, NSDSeikyu_Turnaround.NSD_Meisai_Index)
                                                Case NSD_Meisai_Index.Index_NDenpyouNo
                                                    ' Str_SampleCheckData1 is the item's own sample
                                                    ' value, so numeric and code fields show whatever
                                                    ' the layout item supplies rather than a fixed
                                                    ' string.
                                                    .Str_PrintData(intC) = .Str_SampleCheckData1

                                                Case NSD_Meisai_Index.Index_NyuukinKbn
                                                    .Str_PrintData(intC) = "銀行振込"

                                                Case NSD_Meisai_Index.Index_NyuukinKin
                                                    .Str_PrintData(intC) = .Str_SampleCheckData1

                                                Case NSD_Meisai_Index.Index_NyuukinBikou
                                                    .Str_PrintData(intC) = "* - 入金伝票明細の備考 - *"
                                            End Select

                                        Case 1
                                            Select Case CType(intR, NSDSeikyu_Turnaround.NSD_Meisai_Index)
                                                Case NSD_Meisai_Index.Index_NyuukinTotal
                                                    .Str_PrintData(intC) = .Str_SampleCheckData1
                                            End Select

                                        Case Else
                                    End Select

                                ' Sales rows are filled only in columns from 2 upward, because
                                ' columns 0 and 1 always carry Kbn_Nyuukin. With a count of 2, no
                                ' sales sample text appears at all.
                                Case NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Uriage
                                    Select Case CType(intR, NSDSeikyu_Turnaround.NSD_Meisai_Index)
                                        Case NSD_Meisai_Index.Index_DenpyouNo
                                            .Str_PrintData(intC) = .Str_SampleCheckData1

                                        Case NSD_Meisai_Index.Index_HinName
                                            .Str_PrintData(intC) = "* ------  品名  ------- *"

                                        Case NSD_Meisai_Index.Index_Kikaku
                                            .Str_PrintData(intC) = "* ------  規格  ------- *"

                                        Case NSD_Meisai_Index.Index_Color
                                            .Str_PrintData(intC) = "Color**"

                                        Case NSD_Meisai_Index.Index_Irisuu
                                            .Str_PrintData(intC) = .Str_SampleCheckData1

                                        Case NSD_Meisai_Index.Index_Size
                                            .Str_PrintData(intC) = "SIZE*"

                                        Case NSD_Meisai_Index.Index_Case
                                            .Str_PrintData(intC) = .Str_SampleCheckData1

                                        Case NSD_Meisai_Index.Index_Unit
                                            .Str_PrintData(intC) = "個"

                                        Case NSD_Meisai_Index.Index_Suu
                                            .Str_PrintData(intC) = .Str_SampleCheckData1

                                        Case NSD_Meisai_Index.Index_Tanka
                                            .Str_PrintData(intC) = .Str_SampleCheckData1

                                        Case NSD_Meisai_Index.Index_Kin
                                            .Str_PrintData(intC) = .Str_SampleCheckData1

                                        Case NSD_Meisai_Index.Index_Bikou
                                            .Str_PrintData(intC) = "*-Bikou-*"

                                        Case NSD_Meisai_Index.Index_GoodsCode
                                            ' The goods code sample is a single concatenated
                                            ' string passed to Cls_NSDString.NSDJoin together with
                                            ' vbCrLf as the second argument.
                                            .Str_PrintData(intC) = Cls_NSDString.NSDJoin(
                                                                               "0123456789" & _
                                                                               "123,9876543210987", _
                                                                               vbCrLf)
                                    End Select

                                ' Any exception is caught by the surrounding Try and silently ends
                                ' the method. Rows already processed keep their sample data; later
                                ' rows keep only the sized arrays.
                                Case Else
                            End Select
                        Next

                    End With
                Next

            Catch ex As Exception

            End Try

        End Sub

#End Region

#Region "罫線設定"


        '-------------------------------------------------------------------------------
        '　機能：罫線エントリの情報を初期化する関数
        '　引数：ClsRef_LEntryItems()    = 登録する罫線ｸﾗｽの配列
        '-------------------------------------------------------------------------------
        Public Sub Init_Keisen(ByRef ClsRef_LEntryItems() As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)

            ' Entries go into a list first because the number produced is only known when the
            ' Select reaches Case Else.
            Dim LstTbl As ArrayList = Nothing
            Dim LEntry As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo = Nothing

            Dim LKind As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind
            Dim LLineKind As Integer            '0:線なし
            '0以外:1.細線
            '     :2.太線
            '     :3.破線
            Dim LSutaX As Single                '始点X座標
            Dim LSutaY As Single                '始点Ｙ座標
            Dim LEndX As Single                 '終点Ｘ座標
            Dim LEndY As Single                 '終点Y座標
            Dim LHaba As Single                 '罫線の幅（太さ）

            ' Assigning Nothing to this DashStyle variable gives the enum's zero value,
            ' DashStyle.Solid.
            Dim LLineStyle As DashStyle
            Dim LCapStyle As NSDPrintOut.ArrowCapStyle
            Dim LColor As Color

            ' Holds one entry's ten values in the fixed order the line-info constructor receives
            ' them.
            Dim LArgs() As Object = Nothing          'パラメーター格納用

            Dim LC As Integer

            Try
                LstTbl = New ArrayList

                ' 100 is only a ceiling. Case Else stops the loop at LC = 26, so 26 entries (0 to
                ' 25) are produced.
                For LC = 0 To 100
                    '罫線エントリー項目のデフォルト値設定
                    LKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                    ' Every value is reset on each pass so that a setting made for one entry, such
                    ' as a width of 5 or a filled kind, does not carry into the next entry.
                    ' LLineKind stays 0 for every entry in this method.
                    LLineKind = 0

                    LSutaX = 0
                    LSutaY = 0
                    LEndX = 0
                    LEndY = 0

                    LHaba = 1

                    LLineStyle = Nothing
                    LCapStyle = NSDPrintOut.ArrowCapStyle.NoStyle
                    LColor = Color.Black

                    Select Case LC
                        ' Entries 0 to 2 form one block from X 9 to 60.5. A filled band runs from
                        ' Y 16.5 to 18, an outline box runs down to Y 21, and a line at Y 18
                        ' closes the band.
                        Case 0
                            LKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            ' The filled bands in this method all take their color from
                            ' Cls_SPrint.ChangeColor called with the same constant.
                            LColor = Cls_SPrint.ChangeColor(13421772)

                            LSutaX = 9
                            LEndX = 60.5
                            LSutaY = 16.5
                            LEndY = 18

                        Case 1
                            LSutaX = 9
                            LEndX = 60.5
                            LSutaY = 16.5
                            LEndY = 21
                            ' A width of 5 instead of the default 1 draws this outer outline
                            ' heavier than the inner boxes.
                            LHaba = 5

                        Case 2
                            LKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            LSutaX = 9
                            LEndX = 60.5
                            LSutaY = 18
                            LEndY = 18

                        ' Entries 3 and 4 are narrower boxes inside the first block, spanning its
                        ' full height from Y 16.5 to 21.
                        Case 3
                            LSutaX = 17.5
                            LEndX = 26
                            LSutaY = 16.5
                            LEndY = 21

                        Case 4
                            LSutaX = 34.5
                            LEndX = 48.5
                            LSutaY = 16.5
                            LEndY = 21

                        ' Entries 5 to 7 repeat the band, outline and divider pattern for a second
                        ' block from X 62 to 78, at the same Y positions as the first.
                        Case 5
                            LKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            LColor = Cls_SPrint.ChangeColor(13421772)

                            LSutaX = 62
                            LEndX = 78
                            LSutaY = 16.5
                            LEndY = 18

                        Case 6
                            LSutaX = 62
                            LEndX = 78
                            LSutaY = 16.5
                            LEndY = 21
                            LHaba = 5

                        Case 7
                            LKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            LSutaX = 62
                            LEndX = 78
                            LSutaY = 18
                            LEndY = 18

                        ' Entries 8 and 9 form a full-width header band from X 9 to 78, filled
                        ' from Y 22 to 23.5 and closed by a line at Y 23.5.
                        Case 8
                            LKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            LColor = Cls_SPrint.ChangeColor(13421772)

                            LSutaX = 9
                            LEndX = 78
                            LSutaY = 22
                            LEndY = 23.5

                        Case 9
                            LKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            LSutaX = 9
                            LEndX = 78
                            LSutaY = 23.5
                            LEndY = 23.5

                        ' The heavy outer box of the detail area runs from Y 22 to 61.5. Entry 11
                        ' adds a heavy box below it, from Y 61.5 to 63, covering only X 55.5 to
                        ' 78.
                        Case 10
                            LSutaX = 9
                            LEndX = 78
                            LSutaY = 22
                            LEndY = 61.5
                            LHaba = 5

                        Case 11
                            LSutaX = 55.5
                            LEndX = 78
                            LSutaY = 61.5
                            LEndY = 63
                            LHaba = 5

                        ' Entries 12, 13 and 15 are column boxes spanning the detail area's full
                        ' height. Entries 14 and 16 are single vertical lines at X 52 and X 69.
                        Case 12
                            LSutaX = 13.75
                            LEndX = 22.5
                            LSutaY = 22
                            LEndY = 61.5

                        Case 13
                            LSutaX = 41.25
                            LEndX = 47.5
                            LSutaY = 22
                            LEndY = 61.5

                        Case 14
                            LKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            LSutaX = 52
                            LEndX = 52
                            LSutaY = 22
                            LEndY = 61.5

                        Case 15
                            LSutaX = 55.5
                            LEndX = 61.5
                            LSutaY = 22
                            LEndY = 61.5

                        Case 16
                            LKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            ' This line runs to Y 63, past the bottom of the detail area, so it
                            ' also divides the heavy box added as entry 11.
                            LSutaX = 69
                            LEndX = 69
                            LSutaY = 22
                            LEndY = 63

                        ' Entries 17 to 25 are nine bands 2 units tall, spaced 4 units apart. Each
                        ' top is 25.5 plus 4 times its position, so the last one starts at 25.5 +
                        ' 4 × 8 = 57.5 and ends at 59.5.
                        Case 17
                            LSutaX = 9
                            LEndX = 78
                            LSutaY = 25.5
                            LEndY = 27.5

                        Case 18
                            LSutaX = 9
                            LEndX = 78
                            LSutaY = 29.5
                            LEndY = 31.5

                        Case 19
                            LSutaX = 9
                            LEndX = 78
                            LSutaY = 33.5
                            LEndY = 35.5

                        Case 20
                            LSutaX = 9
                            LEndX = 78
                            LSutaY = 37.5
                            LEndY = 39.5

                        Case 21
                            LSutaX = 9
                            LEndX = 78
                            LSutaY = 41.5
                            LEndY = 43.5

                        Case 22
                            LSutaX = 9
                            LEndX = 78
                            LSutaY = 45.5
                            LEndY = 47.5

                        Case 23
                            LSutaX = 9
                            LEndX = 78
                            LSutaY = 49.5
                            LEndY = 51.5

                        Case 24
                            LSutaX = 9
                            LEndX = 78
                            LSutaY = 53.5
                            LEndY = 55.5

                        Case 25
                            LSutaX = 9
                            LEndX = 78
                            LSutaY = 57.5
                            LEndY = 59.5

                        Case Else
                            ' Leaving here keeps LC at 26, which the array sizing after the loop
                            ' relies on.
                            Exit For

                    End Select

                    ' Order matters: kind, line kind, start X, start Y, end X, end Y, width, dash
                    ' style, cap style, color. Swapping two positions passes those values into
                    ' each other's slots.
                    LArgs = {LKind, LLineKind, LSutaX, LSutaY, LEndX, LEndY, _
             LHaba, LLineStyle, LCapStyle, LColor}

                    LEntry = New NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo(LArgs)

                    LstTbl.Add(LEntry)

                Next

                '登録したエントリ数分の配列を用意する
                ReDim ClsRef_LEntryItems(LC - 1)

                ' The array was sized to LC - 1 = 25, giving 26 elements. Entries are copied in
                ' creation order, so array index matches the case number above.
                For LC = 0 To ClsRef_LEntryItems.Length - 1
                    '登録した罫線エントリをコピー
                    ClsRef_LEntryItems(LC) = CType(LstTbl(LC), NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)
                Next

            Catch ex As Exception

            Finally
                ' Clearing the list drops only its references; the entries copied into the
                ' caller's array stay reachable through that array. On an exception before the
                ' sizing step, the caller's array is left as it was.
                If (LstTbl IsNot Nothing) Then
                    LstTbl.Clear()
                    LstTbl = Nothing
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Builds the single ruled-line entry drawn over the detail area when data is connected,
        ''' replacing the caller's array with a one-element array.
        ''' </summary>
        Public Sub Init_DataConnectedKeisen(ByRef ClsRef_LEntryItems() As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)

            Dim LstTbl As ArrayList = Nothing
            Dim LEntry As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo = Nothing

            Dim LKind As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind
            Dim LLineKind As Integer            '0:線なし
            '0以外:1.細線
            '     :2.太線
            '     :3.破線
            Dim LSutaX As Single                '始点X座標
            Dim LSutaY As Single                '始点Ｙ座標
            Dim LEndX As Single                 '終点Ｘ座標
            Dim LEndY As Single                 '終点Y座標
            Dim LHaba As Single                 '罫線の幅（太さ）

            Dim LLineStyle As DashStyle
            Dim LCapStyle As NSDPrintOut.ArrowCapStyle
            Dim LColor As Color

            Dim LArgs() As Object = Nothing          'パラメーター格納用

            Dim LC As Integer

            Try
                LstTbl = New ArrayList

                ' With a range of 0 To 0, Case Else is never reached. The loop ends normally,
                ' leaving LC at 1, so the array below is sized to one element.
                For LC = 0 To 0
                    '罫線エントリー項目のデフォルト値設定
                    LKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                    LLineKind = 0

                    LSutaX = 0
                    LSutaY = 0
                    LEndX = 0
                    LEndY = 0

                    LHaba = 1

                    LLineStyle = Nothing
                    LCapStyle = NSDPrintOut.ArrowCapStyle.NoStyle
                    LColor = Color.Black

                    Select Case LC
                        Case 0
                            LKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box

                            ' This box spans Y 23.5 to 25.5, exactly the gap between the header
                            ' line of Init_Keisen entry 9 and the top of its first detail band,
                            ' entry 17.
                            LSutaX = 9
                            LEndX = 78
                            LSutaY = 23.5
                            LEndY = 25.5

                            ' Unlike the entries in Init_Keisen, this box uses width 3 and line
                            ' kind 1.
                            LHaba = 3
                            LLineKind = 1

                        Case Else
                            Exit For

                    End Select

                    LArgs = {LKind, LLineKind, LSutaX, LSutaY, LEndX, LEndY, _
             LHaba, LLineStyle, LCapStyle, LColor}

                    LEntry = New NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo(LArgs)

                    LstTbl.Add(LEntry)

                Next

                '登録したエントリ数分の配列を用意する
                ReDim ClsRef_LEntryItems(LC - 1)

                ' LC - 1 = 0 gave a single-element array, so only the one entry built above is
                ' copied.
                For LC = 0 To ClsRef_LEntryItems.Length - 1
                    '登録した罫線エントリをコピー
                    ClsRef_LEntryItems(LC) = CType(LstTbl(LC), NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)
                Next

            Catch ex As Exception

            Finally
                ' As in Init_Keisen, only the list is emptied here. The entry already placed in
                ' the caller's array is kept.
                If (LstTbl IsNot Nothing) Then
                    LstTbl.Clear()
                    LstTbl = Nothing
                End If
            End Try
        End Sub

#End Region

    End Class

#End Region

End Class
