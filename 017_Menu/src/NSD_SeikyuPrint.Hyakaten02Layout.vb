' Builds the print layout for one invoice style and can fill it with sample detail rows.
' Init_SeikyuLayOut sets the top margin and builds the fixed ruled lines and the data-connected
' box with the two line methods below. It then passes the layout to a separate NSD_SeikyuPrint
' instance for the company, customer and amount sections, and to this class for the detail and
' page-total sections. Set_Meisai_Sample works on a layout that is already built, writing dummy
' payment and sales rows into its detail items. Every method relies on the helper objects created
' in the constructor, and every method swallows exceptions, so a failure leaves whatever was set
' before it in place.
Option Explicit On
Option Strict On


Imports Menu.NSDClass
Imports NSDDate


Partial Public Class NSD_SeikyuPrint
    Implements IDisposable


    Partial Public Class NSDSeikyu_Hyakaten02
        Implements IDisposable

        ''' <summary>
        ''' Creates the three helpers that the other methods use, including an instance of the outer
        ''' NSD_SeikyuPrint class. An exception here is caught and dropped, so any helper not yet
        ''' created stays Nothing, and later calls that use it fail inside their own Try blocks.
        ''' </summary>
        Public Sub New()


            Try

                Cls_SPrint = New NSD_SeikyuPrint
                Cls_OneDate = New NSDDate
                Cls_NSDString = New NSD_StringInfo

            Catch ex As Exception

            End Try
        End Sub

#Region "プロパティ"

        ''' <summary>
        ''' Each field is set to Nothing after it is handled, so calling Dispose a second time finds
        ''' nothing left and does nothing. Any exception raised by a helper's Dispose is swallowed,
        ''' and the fields after it are then left as they were.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose

            Try

                If Me.Cls_SPrint IsNot Nothing Then

                    Me.Cls_SPrint.Dispose()
                    Me.Cls_SPrint = Nothing

                End If

                If Me.Cls_OneDate IsNot Nothing Then

                    Me.Cls_OneDate = Nothing

                End If

                If Me.Cls_NSDString IsNot Nothing Then

                    ' Cls_SPrint and Cls_NSDString are disposed. Cls_OneDate is just set to
                    ' Nothing.
                    Me.Cls_NSDString.Dispose()
                    Me.Cls_NSDString = Nothing

                End If

            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Returns the StrCstCls_MyName value unchanged.
        ''' </summary>
        ReadOnly Property MyName() As String
            Get
                Return StrCstCls_MyName
            End Get
        End Property
#End Region

#Region "請求伝票レイアウトの初期化"

        ''' <summary>
        ''' Fills every section of the layout in a fixed order. The two line lists come first,
        ''' followed by the sections handled by Cls_SPrint, then the detail items and the page
        ''' totals. An exception in one step stops all later steps silently, so the caller can get a
        ''' layout that is only partly initialized.
        ''' </summary>
        Public Sub Init_SeikyuLayOut(ByRef ClsRef_Info As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo)

            Try

                If ClsRef_Info Is Nothing Then

                    ' The parameter is ByRef, so when the caller passes Nothing it receives this
                    ' new instance back.
                    ClsRef_Info = New NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo

                End If

                '上マージン
                ClsRef_Info.Sng_Margin_Top = 8.0!

                'ベースとなる罫線の作成
                Me.Init_Keisen(ClsRef_Info.LineEntryItems)
                ' The data-connected lines go into LineEntryDCItems, a separate list from the base
                ' lines in LineEntryItems.
                Me.Init_DataConnectedKeisen(ClsRef_Info.LineEntryDCItems)

                '自社情報の初期化
                Me.Cls_SPrint.Init_MyCompany(ClsRef_Info)

                '得意先情報の初期化
                Me.Cls_SPrint.Init_Customer(ClsRef_Info)

                'お買上額の初期化
                Me.Cls_SPrint.Init_SeikyuMoney(ClsRef_Info)

                '明細項目の初期化
                Me.Init_Meisai(ClsRef_Info)

                '得意先元帳項目の初期化
                Me.Init_PageTotal(ClsRef_Info)


            Catch ex As Exception

            End Try

        End Sub

        '-----------------------------------------------------------------------------------------------------------
        'サンプルデータの作成
        '-----------------------------------------------------------------------------------------------------------
        '   Rreturn :   なし
        '   Arguments:  ClsRef_LayoutInfo           I/O     レイアウト情報クラス
        '               IntVal_MaxMeisaiCount       IN      明細最大行数
        Public Sub Set_Meisai_Sample(ByRef ClsRef_LayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo, _
                                     ByVal IntVal_MaxMeisaiCount As Integer)

            ' Any exception, such as one from a negative row count, is swallowed, and the rows
            ' already filled keep their values.
            Try

                ' Meisai_EntryItems is a two-dimensional array. Only column 1 of each row is
                ' written here; each row index stands for one NSD_Meisai_Index detail item.
                Dim Ary_Info As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo(,) = Nothing

                '明細
                Ary_Info = ClsRef_LayoutInfo.Meisai_EntryItems

                If Ary_Info IsNot Nothing Then

                    ' UBound with no dimension argument returns the upper bound of the first
                    ' dimension, so this loop visits every detail item.
                    For Idx As Integer = 0 To UBound(Ary_Info)

                        With Ary_Info(Idx, 1)

                            ' Both arrays get one slot per detail line. A count of 0 gives ReDim
                            ' (-1), which makes empty arrays, so the fill loop below writes
                            ' nothing.
                            ReDim .Str_PrintData(IntVal_MaxMeisaiCount - 1)
                            ReDim .Int_PrintDataKbn(IntVal_MaxMeisaiCount - 1)

                        End With

                    Next

                    For Idx As Integer = 0 To UBound(Ary_Info)

                        With Ary_Info(Idx, 1)

                            '伝票区分の設定
                            For List_Cnt As Integer = 0 To .Str_PrintData.Length - 1

                                If List_Cnt <= 1 Then

                                    .Int_PrintDataKbn(List_Cnt) = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Nyuukin

                                Else

                                    .Int_PrintDataKbn(List_Cnt) = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Uriage

                                End If

                                ' Items whose style is Style_TitleNameAndData get no date. Every
                                ' other item is checked against Index_Day1 and, if it matches,
                                ' gets today's date on each line.
                                Select Case .Int_ItemStyle

                                    Case NSDClass.NSD_PrintOutItem_Style.Style_TitleNameAndData

                                    Case Else

                                        ' Casting Idx to NSD_Meisai_Index assumes that the row
                                        ' order of Meisai_EntryItems matches the enum values.
                                        Select Case CType(Idx, NSD_Meisai_Index)

                                            Case NSD_Meisai_Index.Index_Day1

                                                ' Formats the current date as yyyy/MM/dd on every
                                                ' line of the Day1 item, whether it is a payment
                                                ' line or a sales line.
                                                .Str_PrintData(List_Cnt) = Me.Cls_OneDate.GetDay_DateFormat("yyyy/MM/dd", Now)

                                        End Select

                                End Select

                                ' The data filled in depends on the line kind chosen above and,
                                ' for payment lines, also on the line position.
                                Select Case .Int_PrintDataKbn(List_Cnt)

                                    Case NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Nyuukin
                                        Select Case List_Cnt
                                            Case 0
                                                '入金
                                                Select Case CType(Idx, NSD_Meisai_Index)
                                                    ' Numeric-looking fields take the item's own
                                                    ' Str_SampleCheckData1, so the sample shows the
                                                    ' width each column is set up for.
                                                    Case NSD_Meisai_Index.Index_NDenpyouNo
                                                        .Str_PrintData(List_Cnt) = .Str_SampleCheckData1

                                                    Case NSD_Meisai_Index.Index_NyuukinKbn
                                                        .Str_PrintData(List_Cnt) = "銀行振込"

                                                    Case NSD_Meisai_Index.Index_NyuukinKin
                                                        .Str_PrintData(List_Cnt) = .Str_SampleCheckData1

                                                    Case NSD_Meisai_Index.Index_NyuukinBikou
                                                        .Str_PrintData(List_Cnt) = "* - 入金伝票明細の備考 - *"

                                                End Select

                                            Case 1
                                                Select Case CType(Idx, NSD_Meisai_Index)
                                                    Case NSD_Meisai_Index.Index_NyuukinTotal
                                                        .Str_PrintData(List_Cnt) = .Str_SampleCheckData1

                                                End Select

                                        End Select

                                    Case NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Uriage
                                        '売上伝票
                                        Select Case CType(Idx, NSD_Meisai_Index)

                                            Case NSD_Meisai_Index.Index_DenpyouNo
                                                .Str_PrintData(List_Cnt) = .Str_SampleCheckData1

                                            Case NSD_Meisai_Index.Index_GoodsCode
                                                ' Texts for multi-line fields are given to NSDJoin
                                                ' as a comma-separated list together with vbCrLf.
                                                ' There are two parts here, and four for the D
                                                ' column.
                                                .Str_PrintData(List_Cnt) = Cls_NSDString.NSDJoin("* ------- 商品1 ------ *,* ------- 商品2 ------ *", vbCrLf)

                                            Case NSD_Meisai_Index.Index_HinName
                                                .Str_PrintData(List_Cnt) = Cls_NSDString.NSDJoin("* -- 品名1 -- *,* -- 品名2 -- *", vbCrLf)

                                            Case NSD_Meisai_Index.Index_Unit
                                                .Str_PrintData(List_Cnt) = "個"

                                            Case NSD_Meisai_Index.Index_Suu
                                                .Str_PrintData(List_Cnt) = .Str_SampleCheckData1

                                            Case NSD_Meisai_Index.Index_Tanka
                                                .Str_PrintData(List_Cnt) = .Str_SampleCheckData1

                                            Case NSD_Meisai_Index.Index_Kin
                                                .Str_PrintData(List_Cnt) = .Str_SampleCheckData1

                                            Case NSD_Meisai_Index.Index_Bikou
                                                .Str_PrintData(List_Cnt) = Cls_NSDString.NSDJoin("M1---1,M2---2", vbCrLf)

                                            Case NSD_Meisai_Index.Index_D
                                                .Str_PrintData(List_Cnt) = Cls_NSDString.NSDJoin("* ------------------- D欄1 ------------------- *,* ------------------- D欄2 ------------------- *,* ------------------- D欄3 ------------------- *,* ------------------- D欄4 ------------------- *", vbCrLf)

                                        End Select

                                End Select

                            Next

                        End With

                    Next

                End If

            Catch ex As Exception

            End Try

        End Sub
#End Region

#Region "罫線情報"

        '-----------------------------------------------------------------------------------------------------------
        'ベース罫線の設定
        '-----------------------------------------------------------------------------------------------------------
        '   Return :    なし
        '   Arguments:  ClsRef_LEntryItems      I/O     線情報（ベース罫線）
        Public Sub Init_Keisen(ByRef ClsRef_LEntryItems As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo())

            ' Collects the line entries in order before they are copied into the typed array. It
            ' is cleared in Finally whether or not an exception occurred.
            Dim LineArray As ArrayList = Nothing

            Try

                LineArray = New ArrayList


                '-----------------------------------------------------------------------------------------------------------
                '各罫線情報の設定
                '   Kind                    '種類（罫線／枠）
                '   Intval_Index = Idx
                '   Sgl_LineLeft = dLeft    ' 開始ポイント
                '   Sgl_LineRight = dRight  ' 終点ポイント
                '   Sgl_LineTop = dTop      ' 開始ポイント
                '   Sgl_LineBottom = dBottom' 終点ポイント
                '   LineColor               '線の色
                '-----------------------------------------------------------------------------------------------------------

                For Idx As Integer = 0 To Integer.MaxValue - 1

                    ' The variables are declared inside the loop, so each pass starts from the
                    ' defaults below and each case only sets the values that differ from them.
                    Dim LineItemInfo() As Object = Nothing

                    ' Defaults are an outlined box, width 1, solid, no arrow caps, black, and
                    ' Idx_No 0. No base line changes Idx_No.
                    Dim Kind As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                    Dim Idx_No As Integer = 0
                    Dim dLeft As Single = 0.0#
                    Dim dTop As Single = 0.0#
                    Dim dRight As Single = 0.0#
                    Dim dBottom As Single = 0.0#
                    Dim W As Single = 1.0#
                    Dim Style As System.Drawing.Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
                    Dim ArrowStyle As NSDPrintOut.ArrowCapStyle = NSDPrintOut.ArrowCapStyle.NoStyle
                    Dim LineColor As System.Drawing.Color = System.Drawing.Color.Black

                    ' Indexes 0 to 24 each describe one shape, and the first index with no case
                    ' ends the loop. To add a shape, add the next consecutive case; a gap would
                    ' cut the list off at the gap.
                    Select Case Idx

                        ' Each header block (cases 0 to 2 and 5 to 7) is drawn as three shapes.
                        ' First comes a filled band in the ChangeColor colour from top 16.5 to 18,
                        ' then a width-5 outline from 16.5 to 21, then a line at 18 that separates
                        ' the title band from the value area.
                        Case 0  '会社名
                            Kind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            LineColor = Me.Cls_SPrint.ChangeColor(13421772)
                            dLeft = 9.0#
                            dRight = 60.5#
                            dTop = 16.5#
                            dBottom = 18.0#

                        Case 1
                            dLeft = 9.0#
                            dRight = 60.5#
                            dTop = 16.5#
                            dBottom = 21.0#
                            W = 5.0#

                        Case 2
                            ' A horizontal line is a Kind_Line whose top and bottom are equal.
                            Kind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            dLeft = 9.0#
                            dRight = 60.5#
                            dTop = 18.0#
                            dBottom = 18.0#


                        ' Cases 3 and 4 are width-1 boxes over the same 16.5 to 21 height. They
                        ' divide the first header block into column cells.
                        Case 3  '伝票
                            dLeft = 17.5#
                            dRight = 26.0#
                            dTop = 16.5#
                            dBottom = 21.0#

                        Case 4  '得意先名
                            dLeft = 34.5#
                            dRight = 48.5#
                            dTop = 16.5#
                            dBottom = 21.0#

                        Case 5  '住所１
                            ' The second header block repeats cases 0 to 2 with left 62 and right
                            ' 78.
                            Kind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            LineColor = Me.Cls_SPrint.ChangeColor(13421772)
                            dLeft = 62.0#
                            dRight = 78.0#
                            dTop = 16.5#
                            dBottom = 18.0#

                        Case 6
                            dLeft = 62.0#
                            dRight = 78.0#
                            dTop = 16.5#
                            dBottom = 21.0#
                            W = 5.0#

                        Case 7
                            Kind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            dLeft = 62.0#
                            dRight = 78.0#
                            dTop = 18.0#
                            dBottom = 18.0#

                        Case 8  '請求金額行
                            ' The title band of the main table runs across the full table width, 9
                            ' to 78. Case 9 draws a line under it at 23.5.
                            Kind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            LineColor = Me.Cls_SPrint.ChangeColor(13421772)
                            dLeft = 9.0#
                            dRight = 78.0#
                            dTop = 22.0#
                            dBottom = 23.5#

                        Case 9
                            Kind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            dLeft = 9.0#
                            dRight = 78.0#
                            dTop = 23.5#
                            dBottom = 23.5#

                        ' Outer frame of the main table, width 5, spanning 22 to 61.5. The bands
                        ' and column boxes that follow all lie inside it.
                        Case 10  '請求額
                            dLeft = 9.0#
                            dRight = 78.0#
                            dTop = 22.0#
                            dBottom = 61.5#
                            W = 5.0#

                        ' A width-5 box just below the frame on the right, from 61.5 to 63, for
                        ' the total row.
                        Case 11
                            dLeft = 52.5#
                            dRight = 78.0#
                            dTop = 61.5#
                            dBottom = 63.0#
                            W = 5.0#

                        ' Cases 12 to 14 are tall width-1 boxes spanning the full table height.
                        ' Their left and right edges form the column borders.
                        Case 12
                            dLeft = 13.75#
                            dRight = 22.5#
                            dTop = 22.0#
                            dBottom = 61.5#


                        Case 13
                            dLeft = 40.5#
                            dRight = 52.5#
                            dTop = 22.0#
                            dBottom = 61.5#

                        Case 14
                            dLeft = 58.0#
                            dRight = 68.0#
                            dTop = 22.0#
                            dBottom = 61.5#

                        Case 15
                            ' A vertical line is a Kind_Line whose left and right are equal. This
                            ' one splits the total box at 68.
                            Kind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            dLeft = 68.0#
                            dRight = 68.0#
                            dTop = 61.5#
                            dBottom = 63.0#

                        ' Cases 16 to 24 are nine bands across the full width, each 2 high, with a
                        ' new one starting every 4. For example, case 16 runs from 25.5 to 27.5,
                        ' case 17 from 29.5 to 31.5, and case 24 from 57.5 to 59.5.
                        Case 16  '入金
                            dLeft = 9.0#
                            dRight = 78.0#
                            dTop = 25.5#
                            dBottom = 27.5#

                        Case 17
                            dLeft = 9.0#
                            dRight = 78.0#
                            dTop = 29.5#
                            dBottom = 31.5#

                        Case 18
                            dLeft = 9.0#
                            dRight = 78.0#
                            dTop = 33.5#
                            dBottom = 35.5#

                        Case 19
                            dLeft = 9.0#
                            dRight = 78.0#
                            dTop = 37.5#
                            dBottom = 39.5#

                        Case 20
                            dLeft = 9.0#
                            dRight = 78.0#
                            dTop = 41.5#
                            dBottom = 43.5#

                        Case 21
                            dLeft = 9.0#
                            dRight = 78.0#
                            dTop = 45.5#
                            dBottom = 47.5#

                        Case 22
                            dLeft = 9.0#
                            dRight = 78.0#
                            dTop = 49.5#
                            dBottom = 51.5#

                        Case 23
                            dLeft = 9.0#
                            dRight = 78.0#
                            dTop = 53.5#
                            dBottom = 55.5#

                        Case 24
                            dLeft = 9.0#
                            dRight = 78.0#
                            dTop = 57.5#
                            dBottom = 59.5#


                        ' Exit For skips the Add below, so no empty entry is stored for the ending
                        ' index.
                        Case Else   'There isn't any index no

                            Exit For

                    End Select


                    'データの設定
                    LineItemInfo = New Object() {Kind, Idx_No, dLeft, dTop, dRight, dBottom, W, Style, ArrowStyle, LineColor}


                    '罫線情報クラスの作成と設定
                    LineArray.Add(New NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo(LineItemInfo))

                Next


                ' Sizes the output to exactly the collected count, replacing whatever array the
                ' caller passed in. If an exception happens earlier, the caller's array is left
                ' unchanged.
                ReDim ClsRef_LEntryItems(LineArray.Count - 1)

                For Idx As Integer = 0 To ClsRef_LEntryItems.Length - 1

                    '項目情報の設定
                    ClsRef_LEntryItems(Idx) = DirectCast(LineArray(Idx), NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)

                Next

            Catch ex As Exception

            Finally

                ' The list is cleared even after a failure. The entries already copied stay
                ' referenced by the output array.
                If LineArray IsNot Nothing Then

                    LineArray.Clear()
                    LineArray = Nothing

                End If

            End Try

        End Sub

        '-----------------------------------------------------------------------------------------------------------
        'データ連結罫線の設定
        '-----------------------------------------------------------------------------------------------------------
        '   Return :    なし
        '   Arguments:  ClsRef_LEntryItems      I/O     線情報（データ連結罫線）
        Public Sub Init_DataConnectedKeisen(ByRef ClsRef_LEntryItems As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo())

            ' Same build-and-copy pattern as Init_Keisen, but the result goes to the
            ' data-connected line list.
            Dim LineArray As ArrayList = Nothing

            Try

                LineArray = New ArrayList


                '-----------------------------------------------------------------------------------------------------------
                '各罫線情報の設定
                '   Kind                    '種類（罫線／枠）
                '   Intval_Index = Idx
                '   Sgl_LineLeft = dLeft    ' 開始ポイント
                '   Sgl_LineRight = dRight  ' 終点ポイント
                '   Sgl_LineTop = dTop      ' 開始ポイント
                '   Sgl_LineBottom = dBottom' 終点ポイント
                '   LineColor               '線の色
                '-----------------------------------------------------------------------------------------------------------

                For Idx As Integer = 0 To Integer.MaxValue - 1

                    Dim LineItemInfo() As Object = Nothing

                    Dim Kind As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                    Dim Idx_No As Integer = 0
                    Dim dLeft As Single = 0.0#
                    Dim dTop As Single = 0.0#
                    Dim dRight As Single = 0.0#
                    Dim dBottom As Single = 0.0#
                    Dim W As Single = 1.0#
                    Dim Style As System.Drawing.Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
                    Dim ArrowStyle As NSDPrintOut.ArrowCapStyle = NSDPrintOut.ArrowCapStyle.NoStyle
                    Dim LineColor As System.Drawing.Color = System.Drawing.Color.Black

                    ' There is only one entry, so the loop adds index 0 and ends at index 1.
                    Select Case Idx

                        ' A width-3 box from 23.5 to 25.5 across the full table width. It fills
                        ' the gap between the title-band line at 23.5 and the first base band at
                        ' 25.5.
                        Case 0

                            Kind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                            dLeft = 9.0#
                            dRight = 78.0#
                            dTop = 23.5#
                            dBottom = 25.5#
                            W = 3.0#
                            ' Idx_No is 1 here. This is the only line in the document with a
                            ' non-zero Idx_No.
                            Idx_No = 1
                        Case Else   'There isn't any index no

                            Exit For

                    End Select


                    'データの設定
                    LineItemInfo = New Object() {Kind, Idx_No, dLeft, dTop, dRight, dBottom, W, Style, ArrowStyle, LineColor}


                    '罫線情報クラスの作成と設定
                    LineArray.Add(New NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo(LineItemInfo))

                Next


                ' With the single entry above, this makes a one-element array.
                ReDim ClsRef_LEntryItems(LineArray.Count - 1)

                For Idx As Integer = 0 To ClsRef_LEntryItems.Length - 1

                    '項目情報の設定
                    ClsRef_LEntryItems(Idx) = DirectCast(LineArray(Idx), NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)

                Next

            Catch ex As Exception

            Finally

                ' Frees the temporary list the same way as in Init_Keisen, whether or not the copy
                ' succeeded.
                If LineArray IsNot Nothing Then

                    LineArray.Clear()
                    LineArray = Nothing

                End If

            End Try

        End Sub

#End Region

    End Class

End Class
