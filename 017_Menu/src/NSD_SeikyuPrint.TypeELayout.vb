' Builds the TypeE page layout held in an NSD_Seikyu_LayoutInfo object, and can fill its detail
' area with sample print data. Init_SeikyuLayOut is the entry point: it sets the top margin,
' builds both ruled-line arrays through Init_Keisen and Init_DataConnectedKeisen, then lets a
' private NSD_SeikyuPrint instance and Init_Meisai and Init_PageTotal fill the remaining sections.
' Set_Meisai_Sample acts only when the layout's Meisai_EntryItems array is not Nothing, so it is
' meant for a layout whose detail items already exist. The three helper objects made in the
' constructor are shared by all methods and released in Dispose. Each method wraps its body in a
' Try that discards exceptions, so a failure leaves partial results instead of propagating.
Option Strict Off
Option Explicit On

Imports Menu.NSDClass

Partial Public Class NSD_SeikyuPrint
    Implements IDisposable

    Partial Public Class NSDSeikyu_TypeE
        Implements IDisposable

#Region "定数定義"

        ''' <summary>
        ''' Value returned by MyName to identify this layout variant.
        ''' </summary>
        Private Const StrCstCls_MyName As String = "TypeE"

#End Region

#Region "グローバル変数領域"

        ''' <summary>
        ''' A separate NSD_SeikyuPrint instance that this class creates and disposes. It supplies
        ''' the shared company, customer and amount initialisers, and ChangeColor for the filled
        ''' boxes.
        ''' </summary>
        Private Cls_SPrint As NSD_SeikyuPrint = Nothing
        ''' <summary>
        ''' Formats the current date for the sample Index_Day1 entries.
        ''' </summary>
        Private Cls_OneDate As NSDDate = Nothing
        ''' <summary>
        ''' Provides NSDJoin, which builds the multi-line sample values from a comma-separated
        ''' literal and vbCrLf.
        ''' </summary>
        Private Cls_NSDString As NSD_StringInfo = Nothing

#End Region

#Region "コンストラクタ/デストラクタメソッド"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' If any of the three constructors fails, the exception is discarded and that field
            ' and the ones after it stay Nothing.
            Try

                Cls_SPrint = New NSD_SeikyuPrint
                Cls_OneDate = New NSDDate
                Cls_NSDString = New NSD_StringInfo

            Catch ex As Exception
            End Try


        End Sub

        ''' <summary>
        ''' 明示的にリソースを開放するメソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose

            Try

                ' Each field is checked and reset to Nothing, so a second Dispose call does
                ' nothing.
                If Cls_SPrint IsNot Nothing Then Cls_SPrint.Dispose() : Cls_SPrint = Nothing
                If Cls_OneDate IsNot Nothing Then Cls_OneDate = Nothing

                ' Cls_SPrint and Cls_NSDString are disposed; Cls_OneDate is just set to Nothing.
                If Cls_NSDString IsNot Nothing Then
                    Cls_NSDString.Dispose()
                    Cls_NSDString = Nothing
                End If

            Catch ex As Exception
            End Try

        End Sub


#End Region

#Region "プロパティ設定"

        ''' <summary>
        ''' クラスのマイネーム
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property MyName() As String
            Get
                Return StrCstCls_MyName
            End Get
        End Property

#End Region

#Region "売上伝票 TypeEのレイアウト初期化メソッド"

        ''' <summary>
        ''' 売上伝票 TypeEのレイアウト初期化メソッド
        ''' </summary>
        ''' <param name="ClsRef_Info">[OUT]レイアウト情報</param>
        ''' <remarks></remarks>
        Public Sub Init_SeikyuLayOut(ByRef ClsRef_Info As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo)

            Try

                ' ByRef lets the caller pass Nothing and receive the newly created layout object.
                If ClsRef_Info Is Nothing Then
                    ClsRef_Info = New NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo
                End If

                ClsRef_Info.Sng_Margin_Top = 8.0!
                ' Both line arrays are replaced outright: Init_Keisen builds 25 fixed lines and
                ' boxes, and Init_DataConnectedKeisen builds one box with TekiyouGyou set.
                Init_Keisen(ClsRef_Info.LineEntryItems)
                Init_DataConnectedKeisen(ClsRef_Info.LineEntryDCItems)
                ' The company, customer and amount sections are filled by the outer class's
                ' initialisers on the private Cls_SPrint instance. The detail and page-total
                ' sections follow on this object. All steps share one Try, so a failure in any
                ' step skips every step after it.
                Cls_SPrint.Init_MyCompany(ClsRef_Info)
                Cls_SPrint.Init_Customer(ClsRef_Info)
                Cls_SPrint.Init_SeikyuMoney(ClsRef_Info)

                Init_Meisai(ClsRef_Info)
                Init_PageTotal(ClsRef_Info)

            Catch ex As Exception
            End Try
        End Sub
#End Region

#Region "売上伝票 TypeEの明細エリアのサンプルデータセットメソッド"

        ''' <summary>
        ''' 売上伝票 TypeEの明細エリアのサンプルデータセットメソッド
        ''' </summary>
        ''' <param name="ClsRef_LayoutInfo">[OUT]レイアウト情報</param>
        ''' <param name="IntVal_MaxMeisaiCount">明細の印字行数</param>
        ''' <remarks></remarks>
        Public Sub Set_Meisai_Sample(ByRef ClsRef_LayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo, ByVal IntVal_MaxMeisaiCount As Integer)

            Dim ObjEntryItemArray(,) As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing
            Dim ObjEntryItem As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing

            Dim IntRow As Integer = 0
            Dim IntCol As Integer = 0

            Try

                ' The array is two-dimensional and only column 1 of each row is used. UBound with
                ' no dimension argument gives the first dimension's upper bound, so both loops run
                ' over item rows.
                ObjEntryItemArray = ClsRef_LayoutInfo.Meisai_EntryItems

                '二次元配列の初期化
                If ObjEntryItemArray Is Nothing = False Then

                    ' First pass: give every item fresh arrays with one slot per print row. An
                    ' IntVal_MaxMeisaiCount of 0 yields empty arrays, and the second pass then
                    ' writes nothing.
                    For IntRow = 0 To UBound(ObjEntryItemArray)

                        ObjEntryItem = ObjEntryItemArray(IntRow, 1)
                        With ObjEntryItem
                            'データエリアの初期化
                            .Str_PrintData = New String(IntVal_MaxMeisaiCount - 1) {}
                            ' The kind array matches Str_PrintData slot for slot. The second pass
                            ' takes its bound from Str_PrintData.Length, so both arrays must have
                            ' the same length.
                            .Int_PrintDataKbn = New NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn(IntVal_MaxMeisaiCount - 1) {}
                        End With
                    Next
                    ' Second pass: for each item, walk its print rows, assign each row's kind,
                    ' then write its sample text.
                    For IntRow = 0 To UBound(ObjEntryItemArray)

                        ObjEntryItem = ObjEntryItemArray(IntRow, 1)
                        ' IntCol indexes the print rows of one item, not the columns of the item
                        ' array.
                        For IntCol = 0 To ObjEntryItem.Str_PrintData.Length - 1
                            ' The first two print rows are payment (Kbn_Nyuukin) rows and the rest
                            ' are sales (Kbn_Uriage) rows. For example, with IntVal_MaxMeisaiCount
                            ' = 5, rows 0–1 are payment and rows 2–4 are sales. With a count of 1,
                            ' only row 0 exists and the Case 1 branch below is never reached.
                            If IntCol <= 1 Then
                                ObjEntryItem.Int_PrintDataKbn(IntCol) = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Nyuukin
                            Else
                                ObjEntryItem.Int_PrintDataKbn(IntCol) = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Uriage
                            End If

                            'タイトルと金額セットで少し違うデータを表示
                            Select Case ObjEntryItem.Int_ItemStyle
                                Case NSD_PrintOutItem_Style.Style_TitleNameAndData
                                Case Else
                                    ' The date is written to every print row, payment or sales.
                                    ' The kind-specific selects below have no case for
                                    ' Index_Day1, so they never overwrite it. Items with
                                    ' Style_TitleNameAndData get no date.
                                    Select Case CType(IntRow, NSD_Meisai_Index)
                                        Case NSD_Meisai_Index.Index_Day1
                                            ObjEntryItem.Str_PrintData(IntCol) = Cls_OneDate.GetDay_DateFormat("yyyy/MM/dd", Now)
                                    End Select
                            End Select

                            ' Sample text depends on both the row kind and the item being filled
                            ' (IntRow cast to NSD_Meisai_Index). An item named in no case keeps
                            ' Nothing in that row, or the date written above.
                            Select Case ObjEntryItem.Int_PrintDataKbn(IntCol)
                                Case NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Nyuukin
                                    ' Payment row 0 carries the slip number, payment kind, amount
                                    ' and remark. Payment row 1 carries only the total, so the
                                    ' payment sample is split across the two rows.
                                    Select Case IntCol
                                        Case 0
                                            Select Case CType(IntRow, NSD_Meisai_Index)
                                                Case NSD_Meisai_Index.Index_NDenpyouNo
                                                    ObjEntryItem.Str_PrintData(IntCol) = ObjEntryItem.Str_SampleCheckData1
                                                Case NSD_Meisai_Index.Index_NyuukinKbn
                                                    ObjEntryItem.Str_PrintData(IntCol) = "銀行振込"
                                                Case NSD_Meisai_Index.Index_NyuukinKin
                                                    ObjEntryItem.Str_PrintData(IntCol) = ObjEntryItem.Str_SampleCheckData1
                                                Case NSD_Meisai_Index.Index_NyuukinBikou
                                                    ObjEntryItem.Str_PrintData(IntCol) = "* - 入金伝票明細の備考 - *"
                                            End Select
                                        Case 1
                                            Select Case CType(IntRow, NSD_Meisai_Index)
                                                Case NSD_Meisai_Index.Index_NyuukinTotal
                                                    ObjEntryItem.Str_PrintData(IntCol) = ObjEntryItem.Str_SampleCheckData1
                                            End Select
                                    End Select
                                ' Every sales row gets the same sample set, whatever its position.
                                ' Several numeric items reuse Str_SampleCheckData1 from the item
                                ' itself.
                                Case NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Uriage
                                    Select Case CType(IntRow, NSD_Meisai_Index)
                                        Case NSD_Meisai_Index.Index_DenpyouNo
                                            ObjEntryItem.Str_PrintData(IntCol) = ObjEntryItem.Str_SampleCheckData1
                                        Case NSD_Meisai_Index.Index_OderNo
                                            ObjEntryItem.Str_PrintData(IntCol) = Cls_NSDString.NSDJoin("*発注№1,*発注№2", vbCrLf)
                                        Case NSD_Meisai_Index.Index_GoodsCode
                                            ObjEntryItem.Str_PrintData(IntCol) = Cls_NSDString.NSDJoin("*商品コード1*,*商品コード2*", vbCrLf)
                                        Case NSD_Meisai_Index.Index_HinName
                                            ObjEntryItem.Str_PrintData(IntCol) = "* ------ 商品名 ------- *"
                                        Case NSD_Meisai_Index.Index_KataBan
                                            ObjEntryItem.Str_PrintData(IntCol) = "* ------- 型番 -------- *"
                                        Case NSD_Meisai_Index.Index_Suu
                                            ObjEntryItem.Str_PrintData(IntCol) = ObjEntryItem.Str_SampleCheckData1
                                        Case NSD_Meisai_Index.Index_Tanka
                                            ObjEntryItem.Str_PrintData(IntCol) = ObjEntryItem.Str_SampleCheckData1
                                        Case NSD_Meisai_Index.Index_Kin
                                            ObjEntryItem.Str_PrintData(IntCol) = ObjEntryItem.Str_SampleCheckData1
                                        Case NSD_Meisai_Index.Index_Tekiyo
                                            ObjEntryItem.Str_PrintData(IntCol) = Cls_NSDString.NSDJoin("M1------1,M2------2", vbCrLf)
                                        Case NSD_Meisai_Index.Index_HaderOder
                                            ObjEntryItem.Str_PrintData(IntCol) = "*発注者 *"
                                        Case NSD_Meisai_Index.Index_HaderOderNo
                                            ObjEntryItem.Str_PrintData(IntCol) = "* H No. *"
                                        Case NSD_Meisai_Index.Index_HaderOderShopCode
                                            ObjEntryItem.Str_PrintData(IntCol) = "H CODE*"
                                        Case NSD_Meisai_Index.Index_HaderOderShopName
                                            ObjEntryItem.Str_PrintData(IntCol) = "* --- 発注店名 -- *"
                                        Case NSD_Meisai_Index.Index_HaderTekiyo
                                            ObjEntryItem.Str_PrintData(IntCol) = Cls_NSDString.NSDJoin("* ---------------- 摘要1 ----------------- *,* ---------------- 摘要2 ----------------- *,* ---------------- 摘要3 ----------------- *,* ---------------- 摘要4 ----------------- *,* ---------------- 摘要5 ----------------- *", vbCrLf)
                                    End Select
                            End Select
                        Next
                        ObjEntryItem = Nothing

                    Next
                End If


            Catch ex As Exception
            End Try
        End Sub
#End Region

#Region "罫線初期化メソッド"

        ''' <summary>
        ''' 罫線初期化メソッド
        ''' </summary>
        ''' <param name="ClsRef_LEntryItems">[OUT]罫線配列</param>
        ''' <remarks></remarks>
        Public Sub Init_Keisen(ByRef ClsRef_LEntryItems() As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)


            ' ColArray collects the definitions because their count is known only when the Select
            ' reaches Case Else.
            Dim ColArray As System.Collections.ArrayList = Nothing
            Dim ObjKeisenInfo As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo = Nothing
            Dim ObjKeisenAttrAry() As Object = Nothing
            Dim i As Integer = 0

            Dim KeisenKind As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
            Dim TekiyouGyou As Integer = 0
            Dim TopLeftX As Single = 0.0!
            Dim TopLeftY As Single = 0.0!
            Dim BottomRightX As Single = 0.0!
            Dim BottomRightY As Single = 0.0!
            Dim PenW As Single = 1.0!
            Dim DashStyle As System.Drawing.Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
            Dim ArrowCap As NSDPrintOut.ArrowCapStyle = NSDPrintOut.ArrowCapStyle.NoStyle
            Dim RGBColor As Color = Color.Black

            Try

                ColArray = New System.Collections.ArrayList

                ' Each pass produces one line definition. The attribute variables are reset to a
                ' solid black Kind_Box with pen width 1, so each case sets only what differs.
                Do
                    ObjKeisenAttrAry = Nothing

                    KeisenKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                    TekiyouGyou = 0
                    TopLeftX = 0.0!
                    TopLeftY = 0.0!
                    BottomRightX = 0.0!
                    BottomRightY = 0.0!
                    PenW = 1.0!
                    DashStyle = Drawing2D.DashStyle.Solid
                    ArrowCap = NSDPrintOut.ArrowCapStyle.NoStyle
                    RGBColor = Color.Black

                    ' i selects the definition. Cases 0–24 exist, so the final array has 25
                    ' entries.
                    Select Case i
                        ' Cases 0–2 form the first header block: a filled box from Y 16.5 to 18, a
                        ' 5-wide outline from 16.5 to 21, and a line at Y 18 along the filled
                        ' box's lower edge.
                        Case 0
                            KeisenKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            ' Cases 0, 5 and 8 are the only Kind_BoxFull entries, and all three
                            ' use this same ChangeColor value.
                            RGBColor = Cls_SPrint.ChangeColor(13421772)

                            TopLeftX = 9.0!
                            BottomRightX = 60.5!
                            TopLeftY = 16.5!
                            BottomRightY = 18.0!
                        ' Same width as case 0 but deeper and drawn with pen width 5, so it
                        ' outlines the whole block.
                        Case 1
                            TopLeftX = 9.0!
                            BottomRightX = 60.5!
                            TopLeftY = 16.5!
                            BottomRightY = 21.0!
                            PenW = 5.0!
                        Case 2
                            KeisenKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            TopLeftX = 9.0!
                            BottomRightX = 60.5!
                            TopLeftY = 18.0!
                            BottomRightY = 18.0!
                        ' Cases 3 and 4 are thin boxes over the full block height, whose vertical
                        ' edges split X 9–60.5 into columns.
                        Case 3
                            TopLeftX = 17.5!
                            BottomRightX = 26.0!
                            TopLeftY = 16.5!
                            BottomRightY = 21.0!
                        Case 4
                            TopLeftX = 34.5!
                            BottomRightX = 48.5!
                            TopLeftY = 16.5!
                            BottomRightY = 21.0!
                        ' Cases 5–7 repeat the filled box, thick outline and dividing line for a
                        ' second block at X 62–78.
                        Case 5
                            KeisenKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            RGBColor = Cls_SPrint.ChangeColor(13421772)

                            TopLeftX = 62.0!
                            BottomRightX = 78.0!
                            TopLeftY = 16.5!
                            BottomRightY = 18.0!
                        Case 6
                            TopLeftX = 62.0!
                            BottomRightX = 78.0!
                            TopLeftY = 16.5!
                            BottomRightY = 21.0!
                            PenW = 5.0!
                        Case 7
                            KeisenKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            TopLeftX = 62.0!
                            BottomRightX = 78.0!
                            TopLeftY = 18.0!
                            BottomRightY = 18.0!

                        ' Cases 8–10 set up the detail area: a filled heading band from Y 22 to
                        ' 23.5, a line under it, and a 5-wide outline from Y 22 down to 61.5.
                        Case 8
                            KeisenKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            RGBColor = Cls_SPrint.ChangeColor(13421772)

                            TopLeftX = 9.0!
                            BottomRightX = 78.0!
                            TopLeftY = 22.0!
                            BottomRightY = 23.5!
                        Case 9
                            KeisenKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            TopLeftX = 9.0!
                            BottomRightX = 78.0!
                            TopLeftY = 23.5!
                            BottomRightY = 23.5!
                        Case 10
                            TopLeftX = 9.0!
                            BottomRightX = 78.0!
                            TopLeftY = 22.0!
                            BottomRightY = 61.5!
                            PenW = 5.0!
                        ' A thick box hanging below the detail outline, from Y 61.5 to 63 across X
                        ' 56–78.
                        Case 11
                            TopLeftX = 56.0!
                            BottomRightX = 78.0!
                            TopLeftY = 61.5!
                            BottomRightY = 63.0!
                            PenW = 5.0!
                        ' Cases 12–14 add full-height boxes whose edges divide the detail area
                        ' into columns.
                        Case 12
                            TopLeftX = 13.75!
                            BottomRightX = 22.5!
                            TopLeftY = 22.0!
                            BottomRightY = 61.5!
                        Case 13
                            TopLeftX = 28.5!
                            BottomRightX = 38.0!
                            TopLeftY = 22.0!
                            BottomRightY = 61.5!
                        Case 14
                            TopLeftX = 56.0!
                            BottomRightX = 60.5!
                            TopLeftY = 22.0!
                            BottomRightY = 61.5!

                        ' This is the only vertical line. It runs on to Y 63, so it also splits
                        ' the box from case 11 at X 69.25.
                        Case 15
                            KeisenKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            TopLeftX = 69.25!
                            BottomRightX = 69.25!
                            TopLeftY = 22.0!
                            BottomRightY = 63.0!
                        ' Cases 16–24 are nine bands, each 2 high and spaced every 4: 25.5–27.5,
                        ' 29.5–31.5, and so on up to 57.5–59.5.
                        Case 16
                            TopLeftX = 9.0!
                            BottomRightX = 78.0!
                            TopLeftY = 25.5!
                            BottomRightY = 27.5!
                        Case 17
                            TopLeftX = 9.0!
                            BottomRightX = 78.0!
                            TopLeftY = 29.5!
                            BottomRightY = 31.5!
                        Case 18
                            TopLeftX = 9.0!
                            BottomRightX = 78.0!
                            TopLeftY = 33.5!
                            BottomRightY = 35.5!
                        Case 19
                            TopLeftX = 9.0!
                            BottomRightX = 78.0!
                            TopLeftY = 37.5!
                            BottomRightY = 39.5!
                        Case 20
                            TopLeftX = 9.0!
                            BottomRightX = 78.0!
                            TopLeftY = 41.5!
                            BottomRightY = 43.5!
                        Case 21
                            TopLeftX = 9.0!
                            BottomRightX = 78.0!
                            TopLeftY = 45.5!
                            BottomRightY = 47.5!
                        Case 22
                            TopLeftX = 9.0!
                            BottomRightX = 78.0!
                            TopLeftY = 49.5!
                            BottomRightY = 51.5!
                        Case 23
                            TopLeftX = 9.0!
                            BottomRightX = 78.0!
                            TopLeftY = 53.5!
                            BottomRightY = 55.5!
                        Case 24
                            TopLeftX = 9.0!
                            BottomRightX = 78.0!
                            TopLeftY = 57.5!
                            BottomRightY = 59.5!

                        ' Any i past the last case ends the loop before anything is added, so i
                        ' equals the number of definitions collected.
                        Case Else
                            Exit Do
                    End Select

                    ' The NSDPPI_Seikyu_LineInfo constructor receives the attributes in this
                    ' positional order: kind, TekiyouGyou, top-left X and Y, bottom-right X and Y,
                    ' pen width, dash style, arrow cap, colour. Init_DataConnectedKeisen uses the
                    ' same order.
                    ObjKeisenAttrAry = New Object() {KeisenKind, TekiyouGyou, _
                                              TopLeftX, TopLeftY, BottomRightX, BottomRightY, _
                                              PenW, DashStyle, ArrowCap, RGBColor}

                    ObjKeisenInfo = New NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo(ObjKeisenAttrAry)

                    ColArray.Add(ObjKeisenInfo)

                    i += 1
                Loop

                ' With i = 25 this gives indices 0–24. Assigning the ArrayList's Object items to
                ' the typed array relies on Option Strict Off. If an exception is raised before
                ' this point, the caller's array is left unchanged.
                ReDim ClsRef_LEntryItems(i - 1)
                For i = 0 To ClsRef_LEntryItems.Length - 1
                    ClsRef_LEntryItems(i) = ColArray.Item(i)
                Next

            Catch ex As Exception
            Finally
                ' Runs on both success and failure. The definitions themselves stay referenced by
                ' the output array.
                If ColArray Is Nothing = False Then
                    ColArray.Clear()
                    ColArray = Nothing
                End If

            End Try
        End Sub
#End Region

#Region "データを繋ぐ罫線初期化メソッド"

        ''' <summary>
        ''' データを繋ぐ罫線初期化メソッド
        ''' </summary>
        ''' <param name="ClsRef_LEntryItems">[OUT]罫線配列</param>
        ''' <remarks></remarks>
        Public Sub Init_DataConnectedKeisen(ByRef ClsRef_LEntryItems() As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)


            ' Same builder pattern as Init_Keisen, but it yields a single definition.
            Dim ColArray As System.Collections.ArrayList = Nothing
            Dim ObjKeisenInfo As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo = Nothing
            Dim ObjKeisenAttrAry() As Object = Nothing
            Dim i As Integer = 0

            Dim KeisenKind As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
            Dim TekiyouGyou As Integer = 0
            Dim TopLeftX As Single = 0.0!
            Dim TopLeftY As Single = 0.0!
            Dim BottomRightX As Single = 0.0!
            Dim BottomRightY As Single = 0.0!
            Dim PenW As Single = 1.0!
            Dim DashStyle As System.Drawing.Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
            Dim ArrowCap As NSDPrintOut.ArrowCapStyle = NSDPrintOut.ArrowCapStyle.NoStyle
            Dim RGBColor As Color = Color.Black

            Try

                ColArray = New System.Collections.ArrayList

                Do

                    ObjKeisenAttrAry = Nothing

                    KeisenKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                    TekiyouGyou = 0
                    TopLeftX = 0.0!
                    TopLeftY = 0.0!
                    BottomRightX = 0.0!
                    BottomRightY = 0.0!
                    PenW = 1.0!
                    DashStyle = Drawing2D.DashStyle.Solid
                    ArrowCap = NSDPrintOut.ArrowCapStyle.NoStyle
                    RGBColor = Color.Black

                    Select Case i
                        ' One box filling the strip between the detail heading line at Y 23.5 and
                        ' the first band at 25.5, drawn with pen width 3.
                        Case 0
                            KeisenKind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                            TopLeftX = 9.0!
                            BottomRightX = 78.0!
                            TopLeftY = 23.5!
                            BottomRightY = 25.5!
                            PenW = 3
                            ' This is the only definition in either builder that sets TekiyouGyou
                            ' to a value other than 0.
                            TekiyouGyou = 1
                        Case Else
                            Exit Do
                    End Select

                    ObjKeisenAttrAry = New Object() {KeisenKind, TekiyouGyou, _
                                              TopLeftX, TopLeftY, BottomRightX, BottomRightY, _
                                              PenW, DashStyle, ArrowCap, RGBColor}

                    ObjKeisenInfo = New NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo(ObjKeisenAttrAry)

                    ColArray.Add(ObjKeisenInfo)

                    i += 1
                Loop

                ' i is 1 here, so the result holds exactly one element.
                ReDim ClsRef_LEntryItems(i - 1)
                For i = 0 To ClsRef_LEntryItems.Length - 1
                    ClsRef_LEntryItems(i) = ColArray.Item(i)
                Next

            Catch ex As Exception
            Finally
                If ColArray Is Nothing = False Then
                    ColArray.Clear()
                    ColArray = Nothing
                End If

            End Try
        End Sub
#End Region

    End Class
End Class
