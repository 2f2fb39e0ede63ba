' Builds the print layout for one invoice sheet by filling a shared layout-info object that the
' caller passes ByRef. Init_SeikyuLayOut is the entry point: it creates the object if needed and
' sets the top margin. It fills the fixed ruled-line table and the data-linked line table, hands
' the company, customer and amount blocks to the print helper, and then sets up the detail area
' and the page total. After the layout exists, Set_Meisai_Sample sizes each detail row and fills
' it with sample values so a test print can be checked, using payment lines first and sales lines
' after. The line tables are built by a counter-driven Select Case that ends at the first
' unhandled number, and each method swallows its own exceptions, so a failure leaves the layout
' partly filled without any error reaching the caller.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Imports System.Drawing.Font
Imports System.Drawing.Drawing2D
Imports Menu.CYRIBEXClass

Partial Public Class NSD_SeikyuPrint
    Implements IDisposable


    '////////////////////////////////////////////////////////////////////
    '//請求書システム。(Seikyu=SK)
    '////////////////////////////////////////////////////////////////////


    Partial Public Class NSDSeikyu_TypeE
        Implements IDisposable

        '//明細欄のインデックス列挙体
        '//必要に応じ拡張(Max値のみ)
        Public Enum NSD_Meisai_Index
            ''' <summary>
            ''' Index_Day1 is pinned at 0 and each later member counts up by one, so every name is a
            ''' row position in the detail entry array. Set_Meisai_Sample casts its row counter to
            ''' this enum, so the member order must match the order of rows in the layout. Members 0
            ''' to 5 are the payment-side columns.
            ''' </summary>
            Index_Day1 = 0
            Index_NDenpyouNo
            Index_NyuukinKbn
            Index_NyuukinKin
            Index_NyuukinBikou
            Index_NyuukinTotal

            ''' <summary>
            ''' Members 6 (DenpyouNo) to 14 (Tekiyo) are the sales-line columns that
            ''' Set_Meisai_Sample fills on lines of the sales kind.
            ''' </summary>
            Index_DenpyouNo
            Index_OderNo
            Index_GoodsCode
            Index_HinName
            Index_KataBan
            Index_Suu
            Index_Tanka
            Index_Kin
            Index_Tekiyo

            ''' <summary>
            ''' Members 15 to 19 are the order-header columns; the sample filler writes no values
            ''' into them.
            ''' </summary>
            Index_HaderOder
            Index_HaderOderNo
            Index_HaderOderShopCode
            Index_HaderOderShopName
            Index_HaderTekiyo


            ''' <summary>
            ''' MaxIndex is an alias of the last member (19) rather than a new position, so the enum
            ''' spans 20 rows, 0 to 19. When a member is appended, MaxIndex has to be pointed at it,
            ''' as the note above says.
            ''' </summary>
            MaxIndex = Index_HaderTekiyo

        End Enum

        '******************************************************************
        '機能: ページ計の初期設定をする。


        '返り値:  (ByRef)なし

        '機能説明:
        '
        '備考      :
        '
        '******************************************************************
        Private Sub Init_PageTotal(ByRef ClsRef_Info As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
            ' Builds the page-total block as a grid of one row by two columns: column 0 is the
            ' title cell and column 1 is the data cell. Both arrays are ReDimmed without Preserve
            ' first, so anything already stored in PageTotal_EntryItems or Int_PageTotalItemsStyle
            ' is discarded each time.
            Try
                '//エントリクラスの格納要素数(可変)を設定

                '//要素数はオリジナルトータルレイアウト項目群 ENUM数−定数(1)
                '//インデックスORサイズの商品ENUMは最大値をとっているので(+1)は自動になっている
                ReDim ClsRef_Info.PageTotal_EntryItems(0, 1)

                '項目枠の後
                ReDim ClsRef_Info.Int_PageTotalItemsStyle(0)


                ' The loops stop at the upper bounds read back from the array (0 for the row, 1
                ' for the column), so enlarging the ReDim above is enough to make them cover more
                ' cells.
                With ClsRef_Info
                    '//総項目数分の要素数をとる
                    '//要素数はオリジナルトータルレイアウト項目群 ENUM数(0を含めて)

                    '//明細行要素ごとのスタイル(列数は項目スタイル数
                    '//要素数はオリジナルトータルレイアウト項目群 ENUM数(0を含めて)
                    For Index_PageTotal As NSD_PageTotal_Index = NSD_PageTotal_Index.Index_PageTotal To UBound(.PageTotal_EntryItems, 1)
                        '//縦(行スタイル(列数は項目スタイル数)
                        '//要素数はオリジナルトータルレイアウト項目群 ENUM数(0を含めて)
                        For Index_Item As NSD_Item_Index2Style = NSD_Item_Index2Style.Style_Title To UBound(.PageTotal_EntryItems, 2)

                            ' Each cell gets a fresh item object with Bln_Print set to False, so a
                            ' cell stays unprinted unless a later branch sets it to True.
                            .PageTotal_EntryItems(Index_PageTotal, Index_Item) = New CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo()

                            With .PageTotal_EntryItems(Index_PageTotal, Index_Item)

                                .Bln_Print = False

                                '//見出し行と項目行の印字スタイル設定

                                Select Case Index_Item
                                    Case NSD_Item_Index2Style.Style_Title   '//項目行のスタイル
                                        ' The title column gets the title-name style and the data
                                        ' column the data style; the row's style entry is set to
                                        ' title-and-data on each pass.
                                        .Int_ItemStyle = CYRIBEX_PrintOutItem_Style.Style_TitleName
                                    Case NSD_Item_Index2Style.Style_Data    '//見出し行のスタイル
                                        .Int_ItemStyle = CYRIBEX_PrintOutItem_Style.Style_Data
                                End Select

                                '//Ｙ軸タイトル行にあわせた印字フラグセット
                                ClsRef_Info.Int_PageTotalItemsStyle(Index_PageTotal) = CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData

                                '//ここから各項目の初期値セット

                                If Index_PageTotal = 0 Then  '//総行数の0行目定数にて判定
                                    '//単体項目は一つづつ判定(例→ItemID=1が請求額)

                                    .Bln_Print = True

                                    '//ここから各項目の初期値セット
                                    .Str_ItemName = "頁計"

                                    ' Only row 0 gets real content. Both cells share Y 61.75, so
                                    ' they print on one line: the title at X 58 and the value at X
                                    ' 66.75 to its right. This puts both inside the box that case
                                    ' 11 of Init_Keisen draws (X 22.5 to 78, Y 61.5 to 63).
                                    Select Case Index_Item
                                        Case NSD_Item_Index2Style.Style_Title   '//項目行のスタイル
                                            .Str_FixData = "頁計(御買上額)"

                                            .Sng_Print_X = 58.0!
                                            .Sng_Print_Y = 61.75!


                                            ' The title uses a Clone of the standard gothic 10
                                            ' font, while the value cell below uses a Clone of the
                                            ' mincho 10 font.
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)

                                        Case NSD_Item_Index2Style.Style_Data    '//見出し行のスタイル
                                            .Sng_Print_X = 66.75!
                                            .Sng_Print_Y = 61.75!

                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)

                                            ' The format groups thousands with no decimals, so
                                            ' 1234567 prints as "1,234,567" and 0 prints as "0".
                                            .Str_ChangeFormat = "{0:#,##0}"

                                            ' With the width style, the value is laid out in a
                                            ' field sized by Sng_Print_Width_Count (11) and
                                            ' right-aligned, so amounts of different lengths end
                                            ' at the same edge.
                                            .Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_Width

                                            .Sng_Print_Width_Count = 11

                                            .Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right  '//右寄せ

                                    End Select


                                End If

                                '//とりあえずデフォルトフォントセット
                                If .Cls_Font Is Nothing Then

                                    ' This is a fallback for any cell whose font was not set
                                    ' above. In the current one-row grid both cells already have
                                    ' fonts, so it only takes effect if the ReDim is enlarged to
                                    ' add rows.
                                    Select Case Index_Item
                                        Case NSD_Item_Index2Style.Style_Title   '//項目行のスタイル
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                                        Case NSD_Item_Index2Style.Style_Data    '//見出し行のスタイル
                                            .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                                    End Select
                                End If

                            End With

                        Next
                    Next

                End With

            Catch ex As Exception
                'ここに例外発生時の処理を記述
            End Try
        End Sub
    End Class

    '************************************************************************************************
    '機能          :CYRIBEXSeikyuクラスのインスタンスを生成する(Seikyu_Sports)

    '返り値        :なし

    '機能説明      :
    '
    '
    '備考          :
    '
    '
    '************************************************************************************************
    Public Partial Class NSDSeikyu_Sports
        Implements IDisposable

        ''' <summary>
        ''' Constant name returned by MyName.
        ''' </summary>
        Private Const StrCstCls_MyName As String = "Sport"


        ''' <summary>
        ''' Print helper that supplies the colour conversion, the standard fonts, and the company,
        ''' customer and amount setup that Init_SeikyuLayOut calls.
        ''' </summary>
        Private Cls_SPrint As CYRIBEX_SeikyuPrint
        ''' <summary>
        ''' Date helper; Set_Meisai_Sample uses it to format today's date for the sample rows.
        ''' </summary>
        Private Cls_OneDate As CYRIBEXDate
        ''' <summary>
        ''' String helper; it is created in the constructor and disposed in Dispose.
        ''' </summary>
        Private Cls_CYRIBEXString As CYRIBEX_StringInfo

        ''' <summary>
        ''' The fields are cleared first and then created in order inside one Try. If a constructor
        ''' throws, that helper and every helper after it stay Nothing. Later methods that use them
        ''' then raise errors that their own Try blocks swallow.
        ''' </summary>
        Public Sub New()
            Cls_SPrint = Nothing
            Cls_OneDate = Nothing
            Cls_CYRIBEXString = Nothing

            Try
                Cls_SPrint = New CYRIBEX_SeikyuPrint
                Cls_OneDate = New CYRIBEXDate
                Cls_CYRIBEXString = New CYRIBEX_StringInfo

            Catch ex As Exception
                'ここに例外発生時の処理を記述
            End Try
        End Sub

        '************************************************************************************************
        '機能          :CYRIBEXSeikyuクラスのインスタンスを破棄  (Seikyu_Sports)

        '返り値        :なし


        '機能説明      :

        '備考          :
        '

        '************************************************************************************************
        Public Overridable Overloads Sub Dispose() Implements IDisposable.Dispose
            ' Each field is checked for Nothing before use and set to Nothing afterwards, so a
            ' second call finds all three fields empty and does nothing. If Cls_SPrint.Dispose
            ' throws, the remaining fields are left as they are, because the Catch ends the
            ' method.
            Try

                ' The print and string helpers get Dispose called; the date object is just
                ' released.
                If Cls_SPrint Is Nothing = False Then
                    Cls_SPrint.Dispose()
                    Cls_SPrint = Nothing
                End If

                If Cls_OneDate Is Nothing = False Then
                    Cls_OneDate = Nothing
                End If

                If Cls_CYRIBEXString Is Nothing = False Then
                    Cls_CYRIBEXString.Dispose()
                    Cls_CYRIBEXString = Nothing
                End If


            Catch ex As Exception
                'ここに例外発生時の処理を記述。(アンロード時はエラーでもすすめる)
            End Try
        End Sub

        '************************************************************************************************
        '機能          :レイアウト情報を構成するクラスマイネーム (Seikyu_Sports)

        '説明          :
        '               
        '
        '               
        '返り値        :クラス名
        '************************************************************************************************
        Public ReadOnly Property [MyName]() As String
            Get
                ' Always returns the constant "Sport".
                Return StrCstCls_MyName
            End Get
        End Property

        ''' <summary>
        ''' Entry point for the whole layout. The order is: margin, fixed lines, data-linked lines,
        ''' company, customer, amount, detail area, then page total. All steps share one Try, so an
        ''' exception in any step silently skips every step after it.
        ''' </summary>
        Public Sub Init_SeikyuLayOut(ByRef ClsRef_Info As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
            '//請求書レイアウト構造定義
            Try

                ' The parameter is ByRef, so when the caller passes Nothing, the new instance
                ' created here replaces the caller's variable.
                If ClsRef_Info Is Nothing = True Then
                    ClsRef_Info = New CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo()
                End If

                '●上下左右の印字余白位置指定
                ClsRef_Info.Sng_Margin_Top = 8.0!    '8ミリ

                '//罫線ラインの編集(Edit_Keisen)指定(Line)
                '//常に用紙に対しての絶体座標指定なのに注意!!
                Init_Keisen(ClsRef_Info.LineEntryItems)

                'データ連結用
                Init_DataConnectedKeisen(ClsRef_Info.LineEntryDCItems)

                '//自社情報の編集(Edit_MyCompany)指定(Custom)
                Cls_SPrint.Init_MyCompany(ClsRef_Info)

                '//得意先情報の編集(Edit_Customer)指定(Custom)
                Cls_SPrint.Init_Customer(ClsRef_Info)

                '//請求金額の編集(Edit_CstSeikyu)指定(Custom)
                Cls_SPrint.Init_SeikyuMoney(ClsRef_Info)

                '//明細データ欄の編集(Edit_Meisai)指定(Custom)
                Init_Meisai(ClsRef_Info)

                '//頁計の編集(Edit_TotalBox)指定(Custom)
                '//頁計１項目。(御買上額)
                Init_PageTotal(ClsRef_Info)

            Catch ex As Exception
                'ここに例外発生時の処理を記述
            End Try

        End Sub

        '************************************************************************************************
        '機能          :明細欄のサンプル印字のためのデータを編集する。(DebugSampleで使用)  (Seikyu_Sports)

        '説明          :   ClsRef_LayoutInfo - ユーザは発行する明細が入っているクラスを設定
        '                    する。

        '                    IntVal_MaxMeisaiCount - 明細の作成行数(要は１ページの1/N)
        '                    精密な印刷レイアウト時に使用

        '返り値        :なし
        '************************************************************************************************
        Public Sub Set_Meisai_Sample(ByRef ClsRef_LayoutInfo As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo _
                   , ByVal IntVal_MaxMeisaiCount As Integer)

            ' Fills the detail area with sample data for a test print. It needs Meisai_EntryItems
            ' to exist already, so it must run after the layout has been initialised. Only column
            ' 1 of each row is touched. The first loop sizes every row's data arrays; the second
            ' decides each line's kind and writes the values.
            Try

                Dim cntIndex_Item As Integer
                Dim cntModelData As Integer

                Dim ClsRef_MeisaiItems(,) As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing
                Dim ClsRef_ItemInfo As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo


                '//メソッド共通ならばローカルで!
                ClsRef_MeisaiItems = ClsRef_LayoutInfo.Meisai_EntryItems

                ' ClsRef_MeisaiItems refers to the layout's own array, not a copy, so writes
                ' through it land in the layout. If the layout has no detail array, the method
                ' does nothing.
                If ClsRef_MeisaiItems Is Nothing = False Then


                    '//明細1行目で行データの数決定と必要分爆発
                    For cntIndex_Item = 0 To UBound(ClsRef_MeisaiItems, 1)
                        '//印字データの要素数を必要分爆発
                        ClsRef_ItemInfo = ClsRef_MeisaiItems(cntIndex_Item, 1)

                        With ClsRef_ItemInfo
                            ' ReDim without Preserve throws away earlier data. A count of 5 gives
                            ' indices 0 to 4, and a count of 0 gives empty arrays, so the second
                            ' loop writes nothing for that row.
                            ReDim .Str_PrintData(IntVal_MaxMeisaiCount - 1)

                            ReDim .Int_PrintDataKbn(IntVal_MaxMeisaiCount - 1)

                        End With
                    Next


                    '//明細欄ならば
                    '//伝票区分ごとの印字値金額データ判定(それぞれ格納要素分数ループ)
                    For cntIndex_Item = 0 To UBound(ClsRef_MeisaiItems, 1)

                        '//テンポラリに格納
                        ClsRef_ItemInfo = ClsRef_MeisaiItems(cntIndex_Item, 1)

                        For cntModelData = 0 To ClsRef_ItemInfo.Str_PrintData.Length - 1
                            '//ここでは、ある要素(明細行)がどの伝票区分か決定
                            '//必要な品名等の要素にアサイン
                            If cntModelData <= 1 Then

                                ClsRef_ItemInfo.Int_PrintDataKbn(cntModelData) = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Nyuukin

                            Else
                                ClsRef_ItemInfo.Int_PrintDataKbn(cntModelData) = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Uriage

                            End If

                            ' Unless the row has the title-name-and-data style, row 0 (Index_Day1)
                            ' gets today's date as "yyyy/MM/dd" on every line, whatever that
                            ' line's kind is.
                            Select Case ClsRef_ItemInfo.Int_ItemStyle
                                Case CYRIBEXClass.NSD_PrintOutItem_Style.Style_TitleNameAndData
                                    'データがない
                                Case Else
                                    '//明細欄の1〜N行目
                                    Select Case CType(cntIndex_Item, NSD_Meisai_Index)
                                        Case 0  '//日付
                                            ClsRef_ItemInfo.Str_PrintData(cntModelData) _
                                                    = Cls_OneDate.GetDay_DateFormat("yyyy/MM/dd", [Now])


                                    End Select
                            End Select


                            '//下級優先で行種類別の格納データ判定
                            Select Case ClsRef_ItemInfo.Int_PrintDataKbn(cntModelData)
                                Case CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Nyuukin


                                    '//入金行の格納データ
                                    Select Case cntModelData
                                        Case 0

                                            Select Case CType(cntIndex_Item, NSD_Meisai_Index)
                                                Case NSD_Meisai_Index.Index_NDenpyouNo
                                                    ClsRef_ItemInfo.Str_PrintData(cntModelData) _
                                                    = ClsRef_ItemInfo.Str_SampleCheckData1

                                                Case NSD_Meisai_Index.Index_NyuukinKbn
                                                    ' The payment method is a fixed sample text rather
                                                    ' than a value taken from the item.
                                                    ClsRef_ItemInfo.Str_PrintData(cntModelData) = "銀行振込"
                                                Case NSD_Meisai_Index.Index_NyuukinKin
                                                    ClsRef_ItemInfo.Str_PrintData(cntModelData) _
                                                       = ClsRef_ItemInfo.Str_SampleCheckData1

                                                Case NSD_Meisai_Index.Index_NyuukinBikou
                                                    ClsRef_ItemInfo.Str_PrintData(cntModelData) = "* - 入金伝票明細の備考 - *"


                                            End Select

                                        Case 1  '/入金計のラインにフォーカス
                                            Select Case CType(cntIndex_Item, NSD_Meisai_Index)
                                                Case NSD_Meisai_Index.Index_NyuukinTotal
                                                    ClsRef_ItemInfo.Str_PrintData(cntModelData) _
                                                    = ClsRef_ItemInfo.Str_SampleCheckData1


                                            End Select

                                    End Select


                                ' Every sales line receives the same sample string from
                                ' Str_SampleCheckData1 for each listed column, while the note
                                ' column is set to an empty string.
                                Case CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Uriage

                                    '//売上行の格納データ
                                    Select Case CType(cntIndex_Item, NSD_Meisai_Index)
                                        Case NSD_Meisai_Index.Index_DenpyouNo
                                            ClsRef_ItemInfo.Str_PrintData(cntModelData) _
                                            = ClsRef_ItemInfo.Str_SampleCheckData1

                                        Case NSD_Meisai_Index.Index_NoTaxMoney
                                            ClsRef_ItemInfo.Str_PrintData(cntModelData) _
                                               = ClsRef_ItemInfo.Str_SampleCheckData1
                                        Case NSD_Meisai_Index.Index_TaxMoney
                                            ClsRef_ItemInfo.Str_PrintData(cntModelData) _
                                               = ClsRef_ItemInfo.Str_SampleCheckData1

                                        Case NSD_Meisai_Index.Index_TotalMoney
                                            ClsRef_ItemInfo.Str_PrintData(cntModelData) _
                                            = ClsRef_ItemInfo.Str_SampleCheckData1

                                        Case NSD_Meisai_Index.Index_Bikou
                                            ClsRef_ItemInfo.Str_PrintData(cntModelData) = ""

                                    End Select


                                ' No line reaches this branch, because the kind assigned above is
                                ' always payment or sales.
                                Case Else

                                    '//これ以外の欄(入金時は得意先額(月初額))


                            End Select

                        Next

                        ' Drops the local reference to this row's item before the next row is
                        ' read.
                        ClsRef_ItemInfo = Nothing

                    Next


                End If



            Catch ex As Exception
                'ここに例外発生時の処理を記述。


            End Try

        End Sub

        '************************************************************************************************
        '機能          :各種罫線を編集する(Keisen)  (Seikyu_Sports)

        '説明          :項目情報配列を編集してユーザ指定のレイアウトをを作成する
        '
        '返り値        :なし
        '               
        '************************************************************************************************
        Public Sub Init_Keisen(ByRef ClsRef_LEntryItems() As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)

            ' Builds the fixed ruled lines of the sheet, with coordinates taken as absolute
            ' positions on the paper. Each loop pass handles the Case whose number equals cnt and
            ' adds one line entry. The first number with no Case leaves the loop, and the list is
            ' then copied into the caller's array.
            Dim ClsRef_LEntryItemsAL As ArrayList = Nothing

            Try
                '●罫線グループリストの作成
                ClsRef_LEntryItemsAL = New ArrayList

                Dim cnt As Integer

                cnt = 0

                Do

                    '//用紙の設定1ー1-6
                    Dim obj_TempArray() As Object = Nothing
                    ' These defaults apply unless a Case overrides them: an outline box, FlagLine
                    ' 0, thickness 1, solid black line and no arrow cap.
                    Dim Kind As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                    Dim FlagLine As Integer = 0
                    Dim Start_X As Single = 0.0!
                    Dim Start_Y As Single = 0.0!
                    Dim End_X As Single = 0.0!
                    Dim End_Y As Single = 0.0!

                    Dim LineThick As Single = 1.0!
                    Dim Dashstyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
                    Dim CapStyle As CYRIBEXPrintOut.ArrowCapStyle = CYRIBEXPrintOut.ArrowCapStyle.NoStyle

                    Dim LineColor As System.Drawing.Color = System.Drawing.Color.Black

                    '//処理番地
                    Select Case cnt
                        ' A filled grey band at Y 16.5 to 18 behind the title row of the left
                        ' block.
                        Case 0  '//ヨコ罫線(タイトル行上部
                            Kind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            LineColor = Cls_SPrint.ChangeColor(&HCCCCCC)

                            Start_X = 9.0!
                            End_X = 60.5!
                            Start_Y = 16.5!
                            End_Y = 18.0!


                        ' A thick (5) frame from Y 16.5 to 21 that encloses the grey band above
                        ' and the data line under it.
                        Case 1  '//タイトル行
                            '//ヨコ罫線
                            Start_X = 9.0!
                            End_X = 60.5
                            Start_Y = 16.5!
                            End_Y = 21.0!

                            LineThick = 5.0!

                        ' A single line at Y 18 that separates the title row from the data row.
                        Case 2  '//項目枠横罫線(線だけでいいので・・・・)
                            Kind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            '//ヨコ罫線
                            Start_X = 9.0!
                            End_X = 60.5!
                            Start_Y = 18.0!
                            End_Y = 18.0!


                        ' A box from X 17.5 to 26 over the full block height, whose left and right
                        ' sides act as the column dividers; case 4 does the same at X 34.5 and
                        ' 48.5.
                        Case 3  '//左列タテ罫線

                            Start_X = 17.5!
                            End_X = 26.0!
                            Start_Y = 16.5!
                            End_Y = 21.0


                        Case 4  '//右列タテ罫線
                            Start_X = 34.5!
                            End_X = 48.5!
                            Start_Y = 16.5!
                            End_Y = 21.0

                        ' Cases 5 to 7 repeat the band, thick frame and dividing line of cases 0
                        ' to 2 for the right block at X 62 to 78.
                        Case 5 '//項目枠

                            Kind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            LineColor = Cls_SPrint.ChangeColor(&HCCCCCC)

                            Start_X = 62.0!
                            End_X = 78.0!
                            Start_Y = 16.5!
                            End_Y = 18.0!


                        Case 6
                            Start_X = 62.0!
                            End_X = 78.0!
                            Start_Y = 16.5!
                            End_Y = 21.0!

                            LineThick = 5.0!

                        Case 7 '//項目枠横罫線(線だけでいいので・・・・)
                            Kind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line

                            Start_X = 62.0!
                            End_X = 78.0!
                            Start_Y = 18.0!
                            End_Y = 18.0!


                            '↓ここから請求書データ
                        Case 8 '//明細部ヘッダー欄 (振込指定&備考)
                            ' A grey header band across the full width (X 9 to 78) at Y 22 to
                            ' 23.5, above the detail area.
                            Kind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            LineColor = Cls_SPrint.ChangeColor(&HCCCCCC)

                            Start_X = 9.0!
                            End_X = 78.0!
                            Start_Y = 22.0!
                            End_Y = 23.5!


                        Case 9 '//枠
                            ' The line at Y 23.5 closes the header band.
                            Kind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            Start_X = 9.0!
                            End_X = 78.0!
                            Start_Y = 23.5!
                            End_Y = 23.5!


                        ' A thick frame around the whole detail body, from Y 22 to 61.5.
                        Case 10 '//本体最下枠罫線
                            Start_X = 9.0!
                            End_X = 78.0!
                            Start_Y = 22.0
                            End_Y = 61.5
                            LineThick = 5.0!

                        ' A thick box under the body at Y 61.5 to 63, starting at X 22.5. The
                        ' page-total title and value, both at Y 61.75, print inside it.
                        Case 11 '//書留枠
                            Start_X = 22.5!
                            End_X = 78.0!
                            Start_Y = 61.5
                            End_Y = 63.0
                            LineThick = 5.0!

                        ' Cases 12 to 14 are tall boxes whose sides form the detail column
                        ' dividers. Case 14 runs down to 63, so its sides also divide the lower
                        ' box.
                        Case 12 '//合計枠

                            Start_X = 13.75
                            End_X = 22.5
                            Start_Y = 22.0
                            End_Y = 61.5


                        Case 13

                            Start_X = 31.5
                            End_X = 40.5
                            Start_Y = 22.0
                            End_Y = 61.5

                        Case 14
                            Start_X = 40.5
                            End_X = 50
                            Start_Y = 22
                            End_Y = 63.0


                        ' Cases 15 to 23 are nine boxes 2 units tall, placed every 4 units from Y
                        ' 25.5 (25.5 to 27.5, then 29.5 to 31.5, and so on up to 57.5 to 59.5).
                        Case 15
                            Start_X = 9.0!
                            End_X = 78.0!
                            Start_Y = 25.5!
                            End_Y = 27.5!

                        Case 16
                            Start_X = 9.0!
                            End_X = 78.0!
                            Start_Y = 29.5!
                            End_Y = 31.5!

                        Case 17
                            Start_X = 9.0!
                            End_X = 78.0!
                            Start_Y = 33.5!
                            End_Y = 35.5!

                        Case 18
                            Start_X = 9.0!
                            End_X = 78.0!
                            Start_Y = 37.5!
                            End_Y = 39.5!

                        Case 19
                            Start_X = 9.0!
                            End_X = 78.0!
                            Start_Y = 41.5!
                            End_Y = 43.5!
                        Case 20
                            Start_X = 9.0!
                            End_X = 78.0!
                            Start_Y = 45.5!
                            End_Y = 47.5!

                        Case 21
                            Start_X = 9.0!
                            End_X = 78.0!
                            Start_Y = 49.5!
                            End_Y = 51.5!

                        Case 22
                            Start_X = 9.0!
                            End_X = 78.0!
                            Start_Y = 53.5!
                            End_Y = 55.5!

                        Case 23
                            Start_X = 9.0!
                            End_X = 78.0!
                            Start_Y = 57.5!
                            End_Y = 59.5!

                        ' The first unhandled number (24 here) leaves the loop, so cnt equals the
                        ' number of entries added. A new line needs the next consecutive Case
                        ' number, because any gap ends the list early.
                        Case Else
                            Exit Do

                    End Select

                    ' The ten values go into one Object array in a fixed order; reordering them
                    ' changes which value lands in which slot of the array passed to the
                    ' constructor.
                    obj_TempArray = New Object() _
                    {Kind, FlagLine, Start_X, Start_Y, End_X, End_Y, _
                    LineThick, Dashstyle, CapStyle, LineColor}

                    ClsRef_LEntryItemsAL.Add(New CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo(obj_TempArray))


                    cnt = cnt + 1
                Loop

                '//オブジェクトのＭＡＸ値で配列を作成する
                ReDim ClsRef_LEntryItems(cnt - 1)

                ' The typed array is sized to cnt, so 24 entries give indices 0 to 23. Because the
                ' parameter is ByRef, the caller's array is replaced rather than filled in place.
                For cnt = 0 To ClsRef_LEntryItems.Length - 1
                    ClsRef_LEntryItems(cnt) = CType(ClsRef_LEntryItemsAL(cnt), CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)
                Next

            Catch ex As Exception
            Finally
                ' The Finally clears the temporary list on both success and failure. If an
                ' exception occurs before the ReDim, the caller's array is left as it was.
                If ClsRef_LEntryItemsAL Is Nothing = False Then
                    ClsRef_LEntryItemsAL.Clear()

                    ClsRef_LEntryItemsAL = Nothing
                End If
            End Try

        End Sub


        ''' <summary>
        ''' Builds the lines tied to the data rows by the same counter-driven loop and copy as
        ''' Init_Keisen; it currently produces a single entry.
        ''' </summary>
        Public Sub Init_DataConnectedKeisen(ByRef ClsRef_LEntryItems() As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)

            Dim ClsRef_LEntryItemsAL As ArrayList = Nothing

            Try
                '●罫線グループリストの作成
                ClsRef_LEntryItemsAL = New ArrayList

                Dim cnt As Integer

                cnt = 0

                Do

                    '//用紙の設定1ー1-6
                    Dim obj_TempArray() As Object = Nothing
                    Dim Kind As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                    Dim FlagLine As Integer = 0
                    Dim Start_X As Single = 0.0!
                    Dim Start_Y As Single = 0.0!
                    Dim End_X As Single = 0.0!
                    Dim End_Y As Single = 0.0!

                    Dim LineThick As Single = 1.0!
                    Dim Dashstyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
                    Dim CapStyle As CYRIBEXPrintOut.ArrowCapStyle = CYRIBEXPrintOut.ArrowCapStyle.NoStyle

                    Dim LineColor As System.Drawing.Color = System.Drawing.Color.Black

                    '//処理番地
                    Select Case cnt

                        ' A full-width box from Y 23.5 to 25.5, sitting right under the header
                        ' line at Y 23.5 (Init_Keisen case 9) and directly above the first row box
                        ' at Y 25.5 (case 15).
                        Case 0

                            Kind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                            Start_X = 9.0!
                            End_X = 78.0!
                            Start_Y = 23.5!
                            End_Y = 25.5!
                            LineThick = 3.0!


                            ' This is the only entry in this file with FlagLine set to 1; every
                            ' line from Init_Keisen keeps the default 0.
                            FlagLine = 1


                        Case Else
                            Exit Do

                    End Select

                    obj_TempArray = New Object() _
                    {Kind, FlagLine, Start_X, Start_Y, End_X, End_Y, _
                    LineThick, Dashstyle, CapStyle, LineColor}

                    ClsRef_LEntryItemsAL.Add(New CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo(obj_TempArray))


                    cnt = cnt + 1
                Loop

                '//オブジェクトのＭＡＸ値で配列を作成する
                ReDim ClsRef_LEntryItems(cnt - 1)

                ' With one entry, cnt ends at 1, so the caller receives an array of length 1.
                For cnt = 0 To ClsRef_LEntryItems.Length - 1
                    ClsRef_LEntryItems(cnt) = CType(ClsRef_LEntryItemsAL(cnt), CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)
                Next

            Catch ex As Exception
            Finally
                If ClsRef_LEntryItemsAL Is Nothing = False Then
                    ClsRef_LEntryItemsAL.Clear()

                    ClsRef_LEntryItemsAL = Nothing
                End If
            End Try

        End Sub

    End Class

End Class
