' Adjusts the invoice's billed-amount print entries before printing, and decides whether the
' payment list needs a grand-total line. The first function copies each entry's zero-suppression
' flag and trailing string from the layout's template entries into the caller's array. It then
' zeroes tax amounts in Cls_New_Tbl_Saiken where the matching sales amount is zero and suppression
' is on. Finally it reassigns print coordinates so that later slots move up into earlier positions
' when sales amounts are zero. The second function sets IntCls_Nyuukin_TotalLineCount to 0 or 1
' from the detail layout. Both functions swallow exceptions and signal failure only through a
' False return.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Partial Public Class NSDDenpyouPrint

    Implements IDisposable		'破棄可能にするためInterface（データを破棄するデストラクタのような機能をになう、IFのメソッド）

    '　データの再宣言を避けるため同じ項目の宣言部を収集

    '　データの再宣言を避けるため同じ項目の宣言部を収集

    ''' <summary>
    ''' 請求書の【請求金額】表示個所の集約・分散処理
    ''' </summary>
    ''' <param name="ClsRef_SeikyuLayoutInfo">請求書LayoutInfoクラスの参照（パラメータにて渡される）</param>
    ''' <param name="EntryItems">請求金額出力エントリーのポインター（パラメータにて渡される）</param>
    ''' <returns>TRUE（実行成功）・FALSE（実行失敗）</returns>
    ''' <remarks>請求金額集約・分散及び出力回避処理</remarks>
    Public Function Set_Print_Seikyuusyo_SeikyuMoney_State(ByRef ClsRef_SeikyuLayoutInfo As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo, ByRef EntryItems(,) As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo) As Boolean
        ' Ret stays False unless the end of the Try block is reached, so an exception returns
        ' False and may leave EntryItems and Cls_New_Tbl_Saiken partly updated.
        Dim Ret As Boolean = False

        Try

            ' A missing array is not treated as a failure: the function returns True with nothing
            ' changed, and no tax amount is zeroed.
            If EntryItems Is Nothing Then Return True

            Dim cnt As Integer
            Dim IntLineCnt As Integer

            Dim Sng_Print_X1 As Single, Sng_Print_Y1 As Single, Sng_Print_X1_Tmp As Single, Sng_Print_Y1_Tmp As Single
            Dim Sng_Print_X2 As Single, Sng_Print_Y2 As Single, Sng_Print_X2_Tmp As Single, Sng_Print_Y2_Tmp As Single
            Dim Sng_Print_X3 As Single, Sng_Print_Y3 As Single
            Dim Sng_Print_X4 As Single, Sng_Print_Y4 As Single

            ' Only column 1 of the second dimension is touched by the copy and position logic
            ' below; column 0 keeps whatever the caller put there.
            IntLineCnt = 1
            cnt = 3  '【前回請求残高】
            ' Coordinates are read from the template entries, not from EntryItems, so each call
            ' starts from the layout's own positions rather than from ones already shifted by an
            ' earlier call. X1..X4 hold the positions of entries 3, 4, 6 and 7, and the two _Tmp
            ' pairs hold those of entries 8 and 9.
            Sng_Print_X1 = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Sng_Print_X
            Sng_Print_Y1 = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Sng_Print_Y
            EntryItems(cnt, IntLineCnt).Bln_DataZeroNotOut = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Bln_DataZeroNotOut
            EntryItems(cnt, IntLineCnt).Str_Add_AfterString = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Str_Add_AfterString

            cnt = 4  '【今回御入金額】
            Sng_Print_X2 = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Sng_Print_X
            Sng_Print_Y2 = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Sng_Print_Y
            EntryItems(cnt, IntLineCnt).Bln_DataZeroNotOut = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Bln_DataZeroNotOut
            EntryItems(cnt, IntLineCnt).Str_Add_AfterString = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Str_Add_AfterString

            cnt = 6  '【今回売上額①】
            Sng_Print_X3 = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Sng_Print_X
            Sng_Print_Y3 = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Sng_Print_Y
            EntryItems(cnt, IntLineCnt).Bln_DataZeroNotOut = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Bln_DataZeroNotOut
            EntryItems(cnt, IntLineCnt).Str_Add_AfterString = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Str_Add_AfterString

            cnt = 7  '今回消費税①
            Sng_Print_X4 = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Sng_Print_X
            Sng_Print_Y4 = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Sng_Print_Y
            EntryItems(cnt, IntLineCnt).Bln_DataZeroNotOut = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Bln_DataZeroNotOut
            EntryItems(cnt, IntLineCnt).Str_Add_AfterString = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Str_Add_AfterString

            cnt = 8  '【今回売上額②】
            Sng_Print_X1_Tmp = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Sng_Print_X
            Sng_Print_Y1_Tmp = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Sng_Print_Y
            EntryItems(cnt, IntLineCnt).Bln_DataZeroNotOut = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Bln_DataZeroNotOut
            EntryItems(cnt, IntLineCnt).Str_Add_AfterString = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Str_Add_AfterString

            cnt = 9  '今回消費税②
            Sng_Print_X2_Tmp = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Sng_Print_X
            Sng_Print_Y2_Tmp = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Sng_Print_Y
            EntryItems(cnt, IntLineCnt).Bln_DataZeroNotOut = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Bln_DataZeroNotOut
            EntryItems(cnt, IntLineCnt).Str_Add_AfterString = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(cnt, IntLineCnt).Str_Add_AfterString


            '① 税抜（消費税無し）の場合（1行の場合）
            For cnt = 0 To UBound(EntryItems)

                ' Each index is matched against enum members; any index not named here falls
                ' through to Case Else and is left unchanged.
                Select Case cnt

                    '※今回売上額最大４つ（8.9）まで

                    Case CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_BeforeSeikyuMoney
                        '繰越売上のため、無視（印字位置には無いため）
                    Case CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_NyuukinMoney, CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_KurikosiMoney
                        '繰越売上のため、無視（印字位置には無いため）
                    Case CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_TaxMoney3

                    Case CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_UriageMoney
                        ' The tax is zeroed only when suppression is on and the sales amount is
                        ' zero. For example, with sales1 = 0 and suppression on, Int_UriageTax1
                        ' becomes 0, so both values print as zero and are suppressed. With
                        ' suppression off, a nonzero tax beside zero sales is kept.
                        If EntryItems(cnt, 1).Bln_DataZeroNotOut = True Then
                            If Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 0 Then
                                Cls_New_Tbl_Saiken.Int_UriageTax1 = 0
                            End If
                        End If
                    Case CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_UriageMoney2
                        If EntryItems(cnt, 1).Bln_DataZeroNotOut = True Then
                            If Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 0 Then
                                Cls_New_Tbl_Saiken.Int_UriageTax2 = 0
                            End If
                        End If
                    Case CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_UriageMoney3
                        ' Unlike the two cases above, this case also rewrites the flag of entry 9.
                        ' The flag is cleared first and set again only when sales3 is zero, so
                        ' entry 9 hides zeros only in that case. When this entry's own flag is
                        ' off, entry 9 keeps the flag copied from the template.
                        If EntryItems(cnt, 1).Bln_DataZeroNotOut = True Then
                            '（売上の場合は今回売上・消費税が無い場合）
                            With EntryItems(9, 1)
                                .Bln_DataZeroNotOut = False
                                If Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = 0 Then
                                    Cls_New_Tbl_Saiken.Int_UriageTax3 = 0
                                    .Bln_DataZeroNotOut = True
                                End If
                            End With
                        Else
                            '再値引きの場合は必ず印字
                        End If
                    Case Else
                        '	何もしない

                End Select

            Next cnt

            ' The branch depends only on the three sales amounts, because the loop above changes
            ' tax fields and never sales fields.
            If Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 0 AndAlso Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 0 _
                    AndAlso Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = 0 Then
                '②

                cnt = 3  '【前回請求残高】
                With EntryItems(cnt, IntLineCnt)
                    ' With no sales at all, entries 3 and 4 are forced to print even when zero, at
                    ' their template positions and with no trailing string. Entries 6 to 9 keep
                    ' whatever positions EntryItems already held, since this branch does not
                    ' assign them.
                    .Bln_DataZeroNotOut = False
                    .Sng_Print_X = Sng_Print_X1
                    .Sng_Print_Y = Sng_Print_Y1
                    .Str_Add_AfterString = ""
                End With

                cnt = 4  '【今回御入金額】
                With EntryItems(cnt, IntLineCnt)
                    .Bln_DataZeroNotOut = False
                    .Sng_Print_X = Sng_Print_X2
                    .Sng_Print_Y = Sng_Print_Y2
                    .Str_Add_AfterString = ""
                End With

            Else

                '③
                '①②の場合
                If Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 0 Then
                    '前回残、今回入金がない場合
                    Sng_Print_X1_Tmp = Sng_Print_X3
                    Sng_Print_Y1_Tmp = Sng_Print_Y3
                    Sng_Print_X2_Tmp = Sng_Print_X4
                    Sng_Print_Y2_Tmp = Sng_Print_Y4

                    ' The order matters here. The template positions of entries 6 and 7 are saved
                    ' into the _Tmp pairs before X3/X4 are overwritten with the positions of
                    ' entries 3 and 4, so entries 8 and 9 take over the slots that 6 and 7 vacate.
                    Sng_Print_X3 = Sng_Print_X1
                    Sng_Print_Y3 = Sng_Print_Y1
                    Sng_Print_X4 = Sng_Print_X2
                    Sng_Print_Y4 = Sng_Print_Y2

                End If

                ' This check runs after the previous block, so it copies X3/X4 as they may already
                ' have been shifted. With sales1 = 0 and sales2 = 0, entries 8 and 9 end up at the
                ' template positions of 3 and 4. With sales1 ≠ 0 and sales2 = 0, they end up at
                ' the template positions of 6 and 7.
                If Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 0 Then
                    '今回売上１消費税、今回売上２消費税がない場合
                    Sng_Print_X1_Tmp = Sng_Print_X3
                    Sng_Print_Y1_Tmp = Sng_Print_Y3
                    Sng_Print_X2_Tmp = Sng_Print_X4
                    Sng_Print_Y2_Tmp = Sng_Print_Y4

                End If

                '前回残、今回入金
                cnt = 3  '【前回請求残高】
                ' Entries 3 and 4 always get their template positions in this branch, and their
                ' flags and trailing strings stay as copied at the top.
                With EntryItems(cnt, IntLineCnt)
                    .Sng_Print_X = Sng_Print_X1
                    .Sng_Print_Y = Sng_Print_Y1
                End With

                cnt = 4  '【今回御入金額】
                With EntryItems(cnt, IntLineCnt)
                    .Sng_Print_X = Sng_Print_X2
                    .Sng_Print_Y = Sng_Print_Y2
                End With

                '今回売上１、消費税１
                cnt = 6  '【今回売上額①】
                ' Worked case: with sales1 = 0 and sales2 ≠ 0, entries 6 and 7 land on the
                ' template positions of 3 and 4, and entries 8 and 9 land on the original
                ' positions of 6 and 7.
                With EntryItems(cnt, IntLineCnt)
                    .Sng_Print_X = Sng_Print_X3
                    .Sng_Print_Y = Sng_Print_Y3
                End With

                cnt = 7  '今回消費税①
                With EntryItems(cnt, IntLineCnt)
                    .Sng_Print_X = Sng_Print_X4
                    .Sng_Print_Y = Sng_Print_Y4
                End With

                cnt = 8  '【今回売上額②】
                With EntryItems(cnt, IntLineCnt)
                    .Sng_Print_X = Sng_Print_X1_Tmp
                    .Sng_Print_Y = Sng_Print_Y1_Tmp
                End With

                cnt = 9  '今回消費税②
                With EntryItems(cnt, IntLineCnt)
                    .Sng_Print_X = Sng_Print_X2_Tmp
                    .Sng_Print_Y = Sng_Print_Y2_Tmp
                End With
            End If


            Ret = True

        Catch ex As Exception

        End Try

        Return Ret

    End Function


    ''' <summary>
    ''' 御入金一覧表　総合計表示の行を使用するかチェック
    ''' </summary>
    ''' <param name="ClsRef_SeikyuLayoutInfo">請求書LayoutInfoクラスの参照（パラメータにて渡される）</param>
    ''' <returns>TRUE（実行成功）・FALSE（実行失敗）</returns>
    ''' <remarks>Meisai_EntryItemsに設定されている「総合計」位置が「出力項目タイプ＝２：タイトル＋データ」の場合は
    '''          IntCls_Nyuukin_TotalLineCount に「１」を加算する
    ''' </remarks>
    Public Function Check_Print_Seikyuusyo_NyuukinTotalLine(ByRef ClsRef_SeikyuLayoutInfo As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo) As Boolean
        Dim Ret As Boolean = False

        Try
            ' The count is reset before anything else, so a missing detail array or a layout with
            ' no qualifying row leaves it at 0.
            IntCls_Nyuukin_TotalLineCount = 0
            Dim EntryItems(,) As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = ClsRef_SeikyuLayoutInfo.Meisai_EntryItems

            If EntryItems Is Nothing Then Return True

            ' A row qualifies if either column is marked for printing, but the style is read from
            ' column 0 only.
            For EntCnt As Integer = 0 To UBound(EntryItems)
                If EntryItems(EntCnt, 0).Bln_Print = True OrElse _
                        EntryItems(EntCnt, 1).Bln_Print = True Then
                    If EntryItems(EntCnt, 0).Int_ItemStyle = CYRIBEXClass.NSD_PrintOutItem_Style.Style_TitleNameAndData Then
                        IntCls_Nyuukin_TotalLineCount += 1
                        ' Stopping at the first match keeps the count at no more than 1, even when
                        ' several rows qualify.
                        Exit For	'総合計項目は一つ
                    End If
                End If
            Next EntCnt


            Ret = True
        Catch ex As Exception

        End Try

        ' The result is False only when an exception was caught; an empty layout still returns
        ' True.
        Return Ret
    End Function

End Class
