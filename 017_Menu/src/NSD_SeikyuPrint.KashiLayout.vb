' Builds the layout information for one variant of the invoice printout and fills it with sample
' detail data. Init_SeikyuLayOut is the entry point. It creates the layout object when the caller
' passes Nothing, sets the top margin, and fills the two line arrays through Init_Keisen and
' Init_DataConnectedKeisen. It then hands the company, customer and amount sections to the shared
' print helper and sets up the detail and page-total sections. Set_Meisai_Sample works on a layout
' whose detail items already exist: it sizes each item's print-data arrays to the requested row
' count and writes placeholder text into them. The helper objects created in the constructor are
' shared by all methods and must exist before either public routine runs; every method swallows
' its own exceptions, so a failure shows only as a partly filled layout.
Option Explicit On

Imports CYRIBEXClass
Imports System.Drawing.Drawing2D

Partial Public Class NSD_SeikyuPrint
    Implements IDisposable

    Partial Public Class NSDSeikyu_Kashi
        Implements IDisposable


        '---------------------------------------------------------------------
        '   機能      :  定数定義
        '   返り値    :  なし
        '   機能説明  :
        '   備考      :  なし
        '---------------------------------------------------------------------
        Private Const StrCstCls_MyName As String = "Kashi"

        ''' <summary>
        ''' Shared print helper. It supplies ChangeColor for the filled header backgrounds and fills
        ''' the company, customer and billed-amount sections in Init_SeikyuLayOut. Dispose sets it
        ''' to Nothing, so a later call through it throws and the exception is swallowed by the
        ''' caller's Try.
        ''' </summary>
        Private Cls_SPrint As CYRIBEX_SeikyuPrint = Nothing




        'プリント共通処理（クラス）
        Private Cls_OneDate As CYRIBEXDate = Nothing '日付クラス
        ''' <summary>
        ''' String helper used only by Set_Meisai_Sample to build the two-line sample values through
        ''' NSDJoin. Like the print helper, it is disposed in Dispose and not merely dropped.
        ''' </summary>
        Private Cls_CYRIBEXString As CYRIBEXClass.NSD_StringInfo = Nothing '文字列関連クラス

        '---------------------------------------------------------------------
        '   機能      :  初期処理
        '   返り値    :  なし
        '   機能説明  :
        '   備考      :  なし
        '---------------------------------------------------------------------
        Public Sub New()

            ' Any exception here is swallowed and leaves the helper fields not yet assigned as
            ' Nothing. The failure then appears only later, as sections the other methods leave
            ' unfilled when their calls through those fields throw inside their own Try blocks.
            Try
                '印刷クラス初期化
                Cls_SPrint = New CYRIBEX_SeikyuPrint

                '日付クラス初期化
                Cls_OneDate = New CYRIBEXDate
                ' Created last, so a failure in either earlier constructor leaves this field
                ' Nothing as well.
                Cls_CYRIBEXString = New CYRIBEXClass.NSD_StringInfo

            Catch ex As Exception

            End Try

        End Sub

        '---------------------------------------------------------------------
        '   機能      :  終了処理
        '   返り値    :  なし
        '   機能説明  :
        '   備考      :  なし
        '---------------------------------------------------------------------
        Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
            ' The string and print objects are disposed. The date object is only released.
            Try
                '印刷クラス開放
                If Not (Cls_SPrint Is Nothing) Then
                    ' Each field is set to Nothing after release, so a second Dispose call finds
                    ' nothing left to release and does nothing.
                    Cls_SPrint.Dispose()
                    Cls_SPrint = Nothing
                End If
                '日付クラス開放
                If Not (Cls_OneDate Is Nothing) Then
                    Cls_OneDate = Nothing
                End If
                '文字列クラス開放
                If Not (Cls_CYRIBEXString Is Nothing) Then
                    Cls_CYRIBEXString.Dispose()
                    Cls_CYRIBEXString = Nothing
                End If

            Catch ex As Exception

            End Try

        End Sub

        '---------------------------------------------------------------------
        '   プロパティ設定
        '---------------------------------------------------------------------

        '---------------------------------------------------------------------
        '   機能      :   プロパティ
        '   機能説明  :   クラス名を取得するプロパティ
        '                   (デバッグ用)
        '---------------------------------------------------------------------
        Public ReadOnly Property [MyName]() As String
            Get
                ' Returns only the fixed name constant and touches no helper field, so it still
                ' works after Dispose.
                Return StrCstCls_MyName

            End Get
        End Property

        '---------------------------------------------------------------------
        '   機能      :  プリント情報（請求）を初期化する
        '   返り値    :  なし
        '   機能説明  :  ClsRef_Infoを初期化済みのオブジェクトにする
        '   引数      :  ClsRef_Info   :    対象の印刷情報
        '                    (Set設定なのでByrefで渡しているが値は書き換わる)
        '   備考      :  なし
        '---------------------------------------------------------------------
        Public Sub [Init_SeikyuLayOut](ByRef ClsRef_Info As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo)

            ' The layout object is passed ByRef so that a Nothing argument can be replaced by a
            ' new instance the caller then sees. The steps run in a fixed order inside one Try. If
            ' any step throws, for example because Cls_SPrint is Nothing after a failed
            ' constructor, every later section stays unset and no error reaches the caller.
            Try
                '情報がなければ作成する
                If ClsRef_Info Is Nothing Then
                    ClsRef_Info = New CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo
                End If

                '初期座標設定
                ClsRef_Info.Sng_Margin_Top = 8


                '罫線初期設定
                '罫線設定
                Init_Keisen(ClsRef_Info.LineEntryItems)
                ' The two line arrays are filled separately: LineEntryItems gets the 25 fixed
                ' frame entries and LineEntryDCItems the single layer-1 box. Each call replaces
                ' its array rather than adding to it, so calling Init_SeikyuLayOut again does not
                ' duplicate lines.
                Init_DataConnectedKeisen(ClsRef_Info.LineEntryDCItems)


                '自社部分設定
                Cls_SPrint.Init_MyCompany(ClsRef_Info)

                '相手先部分設定
                Cls_SPrint.Init_Customer(ClsRef_Info)

                '請求金額情報
                Cls_SPrint.Init_SeikyuMoney(ClsRef_Info)

                '明細部
                Init_Meisai(ClsRef_Info)

                'ページ計
                Init_PageTotal(ClsRef_Info)

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Fills the detail items with placeholder text so the layout can be checked without real
        ''' data. Meisai_EntryItems must already exist, with its first dimension indexed by
        ''' NSD_Meisai_Index values and the item used here held in column 1. IntVal_MaxMeisaiCount
        ''' is the number of detail rows each item gets. Nothing happens when Meisai_EntryItems is
        ''' Nothing. A Nothing layout or item ends the method through the swallowed exception and
        ''' leaves the remaining items as they were.
        ''' </summary>
        Public Sub [Set_Meisai_Sample](ByRef ClsRef_LayoutInfo As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo,
                                        ByVal [IntVal_MaxMeisaiCount] As Integer)

            Try


                Dim Int_ItemCount1 As Integer = 0
                Dim Int_ItemCount2 As Integer = 0

                Dim Obj_PPIItem As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo

                ' =========================================================
                ' 明細部の場合、項目数を実際に表示できる内容分作成する。
                ' =========================================================

                '一度消したのちに新たに登録する
                Dim Ary_PPIItems(,) As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing
                Ary_PPIItems = ClsRef_LayoutInfo.Meisai_EntryItems
                If (Ary_PPIItems IsNot Nothing) Then

                    '配列の設定をする
                    For Int_ItemCount1 = 0 To UBound(Ary_PPIItems) Step 1

                        ' UBound without a dimension argument returns the upper bound of the first
                        ' dimension. Every row is therefore visited, but only the item in column 1
                        ' is touched.
                        Obj_PPIItem = Ary_PPIItems(Int_ItemCount1, 1)
                        ' ReDim without Preserve discards earlier contents, so both arrays restart
                        ' at exactly IntVal_MaxMeisaiCount elements, all Nothing or zero. A count
                        ' of 5 gives indexes 0 to 4. A count of 0 gives ReDim (-1), an empty
                        ' array, so the filling loop below runs no times for that item.
                        With Obj_PPIItem

                            'Value値で設定しているものは、値（縦）*行数分セットする
                            ReDim .Str_PrintData([IntVal_MaxMeisaiCount] - 1)
                            ReDim .Int_PrintDataKbn([IntVal_MaxMeisaiCount] - 1)

                        End With
                    Next

                    ' Second pass. For item row r and detail slot s, the slot's kind is decided
                    ' first, then the optional date, then the text that fits that kind and row
                    ' index.
                    For Int_ItemCount1 = 0 To UBound(Ary_PPIItems) Step 1
                        Obj_PPIItem = Ary_PPIItems(Int_ItemCount1, 1)
                        ' Slots 0 and 1 are always payment-slip slots and every later slot is a
                        ' sales slot. With a count of 5, slots 0 and 1 become Kbn_Nyuukin and
                        ' slots 2, 3 and 4 become Kbn_Uriage. A count of 1 yields only the payment
                        ' line and no sales rows.
                        With Obj_PPIItem
                            'データ配列分設定する
                            For Int_ItemCount2 = 0 To .Str_PrintData.Length - 1 Step 1

                                '種類分けする
                                If Int_ItemCount2 <= 1 Then

                                    '入金伝票行は[0]と[1]のみ
                                    .Int_PrintDataKbn(Int_ItemCount2) = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Nyuukin

                                Else

                                    '上記以外は売上行
                                    .Int_PrintDataKbn(Int_ItemCount2) = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Uriage

                                End If

                                ' The date is written only for items whose style is not
                                ' Style_TitleNameAndData; the empty first Case is what excludes
                                ' them.
                                Select Case .Int_ItemStyle
                                    Case CYRIBEX_PrintOutItem_Style.Style_TitleNameAndData

                                    Case Else
                                        '日付データの場合は伝票日付を設定する（連番で複数個のため）
                                        Select Case CType(Int_ItemCount1, NSD_Meisai_Index)
                                            ' The row index is cast to NSD_Meisai_Index, so the
                                            ' rows of Meisai_EntryItems must follow that
                                            ' enumeration's order for the right item to get the
                                            ' date. Index_Day1 receives today's date in every
                                            ' slot, payment and sales alike. No later Case names
                                            ' Index_Day1, so the date is never overwritten.
                                            Case NSD_Meisai_Index.Index_Day1

                                                .Str_PrintData(Int_ItemCount2) = Cls_OneDate.GetDay_DateFormat("yyyy/MM/dd", Now)

                                        End Select

                                End Select


                                ' Text depends on both the slot's kind and the row index. A row
                                ' index that the matching Case does not name keeps the Nothing
                                ' left by the ReDim above, apart from the date row.
                                Select Case .Int_PrintDataKbn(Int_ItemCount2)
                                    Case CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Nyuukin

                                        '入金伝票用の内容設定
                                        Select Case Int_ItemCount2
                                            ' Slot 0 is the payment-slip line itself and slot 1 is
                                            ' its total line, which carries only
                                            ' Index_NyuukinTotal. The payment fields therefore
                                            ' stay empty on slot 1, and the total stays empty on
                                            ' slot 0.
                                            Case 0
                                                '入金伝票行
                                                Select Case CType(Int_ItemCount1, NSD_Meisai_Index)

                                                    Case NSD_Meisai_Index.Index_NDenpyouNo
                                                        ' Number and amount fields take the item's own
                                                        ' Str_SampleCheckData1, so their sample text comes
                                                        ' from each item rather than from this method.
                                                        .Str_PrintData(Int_ItemCount2) = .Str_SampleCheckData1

                                                    Case NSD_Meisai_Index.Index_NyuukinKbn
                                                        .Str_PrintData(Int_ItemCount2) = "銀行振込"

                                                    Case NSD_Meisai_Index.Index_NyuukinKin
                                                        .Str_PrintData(Int_ItemCount2) = .Str_SampleCheckData1

                                                    Case NSD_Meisai_Index.Index_NyuukinBikou
                                                        .Str_PrintData(Int_ItemCount2) = "* - 入金伝票明細の備考 - *"

                                                End Select

                                            Case 1
                                                '入金伝票計行
                                                Select Case CType(Int_ItemCount1, NSD_Meisai_Index)
                                                    Case NSD_Meisai_Index.Index_NyuukinTotal
                                                        .Str_PrintData(Int_ItemCount2) = .Str_SampleCheckData1
                                                End Select

                                        End Select

                                    ' Every sales slot receives the same text, so with a count of
                                    ' 5, slots 2 to 4 show three identical sample rows.
                                    Case CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Uriage
                                        '売上伝票用の内容設定

                                        Select Case CType(Int_ItemCount1, NSD_Meisai_Index)
                                            Case NSD_Meisai_Index.Index_DenpyouNo
                                                .Str_PrintData(Int_ItemCount2) = .Str_SampleCheckData1

                                            Case NSD_Meisai_Index.Index_HinName
                                                .Str_PrintData(Int_ItemCount2) = "* ------- 品名1 ------- *"

                                            Case NSD_Meisai_Index.Index_CommonCode
                                                ' The comma-separated pair of sample lines and
                                                ' vbNewLine are both passed to NSDJoin; the two
                                                ' summary fields below use the same call form.
                                                .Str_PrintData(Int_ItemCount2) = Cls_CYRIBEXString.NSDJoin("*  共通1 *,*  共通2 *", vbNewLine)


                                            Case NSD_Meisai_Index.Index_Contents1
                                                .Str_PrintData(Int_ItemCount2) = "* 内容1*"

                                            Case NSD_Meisai_Index.Index_Contents2
                                                .Str_PrintData(Int_ItemCount2) = "* 内容2*"

                                            Case NSD_Meisai_Index.Index_Suu
                                                .Str_PrintData(Int_ItemCount2) = .Str_SampleCheckData1

                                            Case NSD_Meisai_Index.Index_Tanka
                                                .Str_PrintData(Int_ItemCount2) = .Str_SampleCheckData1

                                            Case NSD_Meisai_Index.Index_Kin
                                                .Str_PrintData(Int_ItemCount2) = .Str_SampleCheckData1

                                            Case NSD_Meisai_Index.Index_SiireDenpyouNo
                                                .Str_PrintData(Int_ItemCount2) = .Str_SampleCheckData1

                                            Case NSD_Meisai_Index.Index_OroshiDenpyouNo
                                                .Str_PrintData(Int_ItemCount2) = .Str_SampleCheckData1

                                            Case NSD_Meisai_Index.Index_Bikou
                                                .Str_PrintData(Int_ItemCount2) = "M1--------------1"

                                            Case NSD_Meisai_Index.Index_TorihikiKbn
                                                .Str_PrintData(Int_ItemCount2) = "* - 取引区分 - *"

                                            Case NSD_Meisai_Index.Index_SenyouDenpyouNo
                                                .Str_PrintData(Int_ItemCount2) = .Str_SampleCheckData1

                                            Case NSD_Meisai_Index.Index_TeibanTokubaiKbn
                                                .Str_PrintData(Int_ItemCount2) = "* 定番・特売  *"

                                            Case NSD_Meisai_Index.Index_MakerTeiseiDenpyouNo
                                                .Str_PrintData(Int_ItemCount2) = "* S TEISEI NO *"

                                            Case NSD_Meisai_Index.Index_OroshiTeiseiDenpyouNo
                                                .Str_PrintData(Int_ItemCount2) = "* O TEISEI NO *"

                                            Case NSD_Meisai_Index.Index_Tekiyo1
                                                .Str_PrintData(Int_ItemCount2) = Cls_CYRIBEXString.NSDJoin("* ---------- 摘要1-1 ---------- *,* ---------- 摘要1-2 ---------- *", vbNewLine)


                                            Case NSD_Meisai_Index.Index_Tekiyo2
                                                .Str_PrintData(Int_ItemCount2) = Cls_CYRIBEXString.NSDJoin("* ---------- 摘要2-1 ---------- *,* ---------- 摘要2-2 ---------- *", vbNewLine)


                                            Case NSD_Meisai_Index.Index_TokuisakiName
                                                .Str_PrintData(Int_ItemCount2) = "* ------ 得意先名 ----- *"

                                            Case NSD_Meisai_Index.Index_3JitenName
                                                .Str_PrintData(Int_ItemCount2) = "* ------ 3次店名 ----- *"

                                            Case NSD_Meisai_Index.Index_OtodokesakiName
                                                .Str_PrintData(Int_ItemCount2) = "* ------ お届先名 ----- *"

                                            Case NSD_Meisai_Index.Index_ChainName
                                                .Str_PrintData(Int_ItemCount2) = "* ---- チェーン店名 --- *"

                                        End Select


                                End Select
                            Next
                        End With

                    Next

                End If

            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Builds the fixed frame, header and band entries of the layout and replaces
        ''' ClsRef_LEntryItems with them. Each loop pass starts from default drawing settings, and
        ''' the Case for the current counter overrides only what differs. Cases 0 to 24 give 25
        ''' entries, so the array ends with indexes 0 to 24. A new entry must take the next unused
        ''' number: the first counter value without a Case ends the loop, so a gap would drop every
        ''' later Case.
        ''' </summary>
        Public Sub Init_Keisen(ByRef ClsRef_LEntryItems() As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)

            Dim AryLst_EntryItems As ArrayList = Nothing '作成項目

            Try
                AryLst_EntryItems = New ArrayList

                Dim IntCnt As Integer = 0
                Do

                    '罫線用変数初期化
                    Dim ObjAryTemp() As Object = Nothing
                    ' These locals are declared inside the loop body with explicit initialisers.
                    ' Each pass therefore starts from Kind_Box, layer 0, weight 1, solid, no arrow
                    ' cap and black, never from the previous entry's values.
                    Dim ImgKind As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                    Dim IntLayerNo As Integer = 0
                    Dim Sng_StX As Single = 0
                    Dim Sng_StY As Single = 0
                    Dim Sng_EdX As Single = 0
                    Dim Sng_EdY As Single = 0
                    Dim Sng_LineWeight As Single = 1
                    Dim EntryDashType As DashStyle = DashStyle.Solid
                    Dim EntryArrowCap As CYRIBEXPrintOut.ArrowCapStyle = CYRIBEXPrintOut.ArrowCapStyle.NoStyle
                    Dim EntryColor As Color = Color.Black

                    '罫線の設定
                    Select Case IntCnt
                        ' Each filled background is listed before the weight-5 frame that
                        ' surrounds it: case 1 spans the same X range from Y 16.5 to 21. Cases 5
                        ' and 6 repeat the pair for X 62 to 78.
                        Case 0
                            'ヘッダー背景
                            ImgKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            ' All three filled backgrounds pass the same ChangeColor argument and
                            ' so share one shade; changing one leaves the others unchanged.
                            EntryColor = Cls_SPrint.ChangeColor(13421772)

                            Sng_StX = 9
                            Sng_EdX = 60.5
                            Sng_StY = 16.5
                            Sng_EdY = 18

                        Case 1
                            'ヘッダー1
                            Sng_StX = 9
                            Sng_EdX = 60.5
                            Sng_StY = 16.5
                            Sng_EdY = 21
                            Sng_LineWeight = 5

                        Case 2
                            '注釈用(未定)
                            ImgKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            Sng_StX = 9
                            Sng_EdX = 60.5
                            Sng_StY = 18
                            Sng_EdY = 18

                        Case 3
                            '項目線

                            Sng_StX = 17.5
                            ' This box and the one in case 4 span the frame's full height from
                            ' 16.5 to 21, so their vertical edges act as column dividers inside
                            ' the case 1 frame.
                            Sng_EdX = 26
                            Sng_StY = 16.5
                            Sng_EdY = 21

                        Case 4
                            '項目線

                            Sng_StX = 34.5
                            Sng_EdX = 48.5
                            Sng_StY = 16.5
                            Sng_EdY = 21

                        Case 5
                            'ヘッダー背景
                            ImgKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            EntryColor = Cls_SPrint.ChangeColor(13421772)
                            Sng_StX = 62
                            Sng_EdX = 78
                            Sng_StY = 16.5
                            Sng_EdY = 18

                        Case 6
                            'ヘッダー1
                            Sng_StX = 62
                            Sng_EdX = 78
                            Sng_StY = 16.5
                            Sng_EdY = 21
                            Sng_LineWeight = 5


                        Case 7
                            '注釈用(未定)
                            ImgKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            Sng_StX = 62
                            Sng_EdX = 78
                            Sng_StY = 18
                            Sng_EdY = 18

                        Case 8
                            'ヘッダー2(背景)

                            ImgKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            ' The second header block starts at Y 22 and spans the full width from
                            ' 9 to 78. Its filled title band ends at 23.5, where case 9 draws the
                            ' rule.
                            EntryColor = Cls_SPrint.ChangeColor(13421772)
                            Sng_StX = 9
                            Sng_EdX = 78
                            Sng_StY = 22
                            Sng_EdY = 23.5

                        Case 9
                            '項目線
                            ImgKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            Sng_StX = 9
                            Sng_EdX = 78
                            Sng_StY = 23.5
                            Sng_EdY = 23.5

                        Case 10
                            'ヘッダー2(左Vの残り)
                            Sng_StX = 9
                            Sng_EdX = 78
                            Sng_StY = 22
                            ' This entry frames the whole second block from Y 22 down to 61.5 with
                            ' weight 5. Case 11 then adds a small weight-5 box beneath its right
                            ' part, from X 56 to 78 and Y 61.5 to 63.
                            Sng_EdY = 61.5
                            Sng_LineWeight = 5

                        Case 11
                            'ヘッダー2(右Vの残り)
                            Sng_StX = 56
                            Sng_EdX = 78
                            Sng_StY = 61.5
                            Sng_EdY = 63
                            Sng_LineWeight = 5

                        Case 12
                            'ヘッダー2(消費税率View)
                            Sng_StX = 13.75
                            Sng_EdX = 22.5
                            Sng_StY = 22
                            Sng_EdY = 61.5

                        Case 13
                            'ヘッダー2(請求金額View)
                            Sng_StX = 41.25
                            Sng_EdX = 49.5
                            Sng_StY = 22
                            Sng_EdY = 61.5

                        Case 14
                            'ヘッダー2
                            Sng_StX = 56
                            Sng_EdX = 61.5
                            Sng_StY = 22
                            Sng_EdY = 61.5

                        Case 15
                            'ヘッダー2(商品額)
                            ImgKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            Sng_StX = 69
                            Sng_EdX = 69
                            Sng_StY = 22
                            Sng_EdY = 63

                        Case 16
                            '項目線
                            Sng_StX = 9
                            Sng_EdX = 78
                            ' Cases 16 to 24 are full-width boxes, each 2 high and starting 4
                            ' apart: 25.5 to 27.5, 29.5 to 31.5, and so on up to 57.5 to 59.5.
                            ' This leaves 2-high unframed gaps between them.
                            Sng_StY = 25.5
                            Sng_EdY = 27.5

                        Case 17
                            '項目線
                            Sng_StX = 9
                            Sng_EdX = 78
                            Sng_StY = 29.5
                            Sng_EdY = 31.5

                        Case 18
                            '項目線
                            Sng_StX = 9
                            Sng_EdX = 78
                            Sng_StY = 33.5
                            Sng_EdY = 35.5

                        Case 19
                            '項目線
                            Sng_StX = 9
                            Sng_EdX = 78
                            Sng_StY = 37.5
                            Sng_EdY = 39.5

                        Case 20
                            '項目線
                            Sng_StX = 9
                            Sng_EdX = 78
                            Sng_StY = 41.5
                            Sng_EdY = 43.5

                        Case 21
                            '項目線
                            Sng_StX = 9
                            Sng_EdX = 78
                            Sng_StY = 45.5
                            Sng_EdY = 47.5

                        Case 22
                            '項目線
                            Sng_StX = 9
                            Sng_EdX = 78
                            Sng_StY = 49.5
                            Sng_EdY = 51.5

                        Case 23
                            '項目線
                            Sng_StX = 9
                            Sng_EdX = 78
                            Sng_StY = 53.5
                            Sng_EdY = 55.5

                        Case 24
                            '項目線
                            Sng_StX = 9
                            Sng_EdX = 78
                            Sng_StY = 57.5
                            Sng_EdY = 59.5

                        Case Else
                            ' This is the only exit from the loop. It is reached when the counter
                            ' passes the last Case, at which point IntCnt equals the number of
                            ' entries built.
                            Exit Do

                    End Select

                    '罫線情報設定
                    ObjAryTemp = {ImgKind, IntLayerNo, Sng_StX, Sng_StY, Sng_EdX, Sng_EdY, Sng_LineWeight, EntryDashType, EntryArrowCap, EntryColor}

                    ' The ten values are always given in the same order (kind, layer, start X,
                    ' start Y, end X, end Y, weight, dash style, arrow cap, colour) and passed as
                    ' one Object array to the NSDPPI_Seikyu_LineInfo constructor.
                    AryLst_EntryItems.Add(New CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo(ObjAryTemp))

                    IntCnt += 1
                Loop

                '罫線配列に追加
                ReDim ClsRef_LEntryItems(IntCnt - 1)
                ' ReDim replaces the caller's array with a new one of IntCnt elements (25 here),
                ' and the loop copies the entries in build order. If an exception is thrown before
                ' the ReDim, the caller's array is left as it was.
                For IntCnt = 0 To ClsRef_LEntryItems.Length - 1

                    ClsRef_LEntryItems(IntCnt) = CType(AryLst_EntryItems(IntCnt), CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)

                Next IntCnt

            Catch ex As Exception

            Finally
                ' Runs whether or not building failed. Only the temporary list is cleared; the
                ' entries copied into the array stay referenced there.
                If (AryLst_EntryItems IsNot Nothing) Then
                    AryLst_EntryItems.Clear()
                    AryLst_EntryItems = Nothing
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Builds the line entries kept apart from the fixed frame, using the same loop pattern as
        ''' Init_Keisen: defaults reset on each pass, one Case per entry, and the first missing Case
        ''' ending the loop. Only case 0 exists, so the array is replaced by a single-element one.
        ''' </summary>
        Public Sub Init_DataConnectedKeisen(ByRef ClsRef_LEntryItems() As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)

            Dim AryLst_EntryItems As ArrayList = Nothing '作成項目

            Try
                AryLst_EntryItems = New ArrayList

                Dim IntCnt As Integer = 0
                Do

                    '罫線用変数初期化
                    Dim ObjAryTemp() As Object = Nothing
                    Dim ImgKind As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                    Dim IntLayerNo As Integer = 0
                    Dim Sng_StX As Single = 0
                    Dim Sng_StY As Single = 0
                    Dim Sng_EdX As Single = 0
                    Dim Sng_EdY As Single = 0
                    Dim Sng_LineWeight As Single = 1
                    Dim EntryDashType As DashStyle = DashStyle.Solid
                    Dim EntryArrowCap As CYRIBEXPrintOut.ArrowCapStyle = CYRIBEXPrintOut.ArrowCapStyle.NoStyle
                    Dim EntryColor As Color = Color.Black

                    '罫線の設定
                    Select Case IntCnt
                        Case 0

                            '品名合併
                            ImgKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box

                            ' X 9 to 78 and Y 23.5 to 25.5 fit exactly between the title rule at
                            ' 23.5 from Init_Keisen case 9 and the first band at 25.5 from case
                            ' 16.
                            Sng_StX = 9
                            Sng_EdX = 78
                            Sng_StY = 23.5
                            Sng_EdY = 25.5

                            Sng_LineWeight = 3

                            ' Layer 1, whereas every Init_Keisen entry keeps layer 0. Weight 3
                            ' lies between the weight-1 inner boxes and the weight-5 outer frames.
                            IntLayerNo = 1

                        Case Else
                            Exit Do

                    End Select

                    '罫線情報設定
                    ObjAryTemp = {ImgKind, IntLayerNo, Sng_StX, Sng_StY, Sng_EdX, Sng_EdY, Sng_LineWeight, EntryDashType, EntryArrowCap, EntryColor}

                    AryLst_EntryItems.Add(New CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo(ObjAryTemp))

                    IntCnt += 1
                Loop

                '罫線配列に追加
                ReDim ClsRef_LEntryItems(IntCnt - 1)
                ' With one entry, IntCnt is 1 after the loop, so ReDim gives indexes 0 to 0 and
                ' the loop copies the single box.
                For IntCnt = 0 To ClsRef_LEntryItems.Length - 1

                    ClsRef_LEntryItems(IntCnt) = CType(AryLst_EntryItems(IntCnt), CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)

                Next IntCnt

            Catch ex As Exception

            Finally
                If (AryLst_EntryItems IsNot Nothing) Then
                    AryLst_EntryItems.Clear()
                    AryLst_EntryItems = Nothing
                End If
            End Try
        End Sub

    End Class

End Class
