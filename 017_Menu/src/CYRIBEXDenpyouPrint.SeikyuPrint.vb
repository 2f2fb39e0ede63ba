' Copies one payment slip into an invoice layout that the caller has already built, so the payment
' rows and the payment total print with the invoice. The single method walks every column index of
' the layout's Meisai_EntryItems. For each index it checks two things: which layout number
' (Int_StyleNo 1 to 9) is in use, and whether the slip is set as a detail row or as the total.
' That layout's NSD_Meisai_Index enum then decides which columns receive which slip fields. Each
' value goes into the Str_PrintData slot chosen by the slip's Int_SettingIndex, so one call fills
' one slot in each written column, and several payment rows need one call each with different
' indexes.
Partial Public Class NSDDenpyouPrint '請求書 納品書

#Region " 請求書出力:入金 行追加 "
    '===================================================================================
    '   機能: 請求書請求書レイアウト情報に付け足す (入金Ver)
    '   引数: ByRef ClsRef_SeikyuLayoutInfo As あらかじめ取得した請求書
    '       : ClsVal_Info       入金伝票
    '   戻値: 成功：True  / 失敗：False
    '===================================================================================
    Public Function Set_Print_Seikyuusyo_Nyuukin(ByRef ClsRef_SeikyuLayoutInfo As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo, ByVal ClsVal_Info As NSD_NYUKIN_DENPYOU_INFO) As Boolean
        ' The result stays False unless the loop reaches its end or the layout has no entry items,
        ' so a caught exception is the only way to return False.
        Dim Bln_Ret As Boolean = False
        ' It is declared outside Try so that Finally can see it, and it stays Nothing when the
        ' early exit below is taken, which is why Finally tests it before clearing it.
        Dim ClsLocal_Date As CYRIBEXDate = Nothing
        ' Everything from reading the layout to the last write sits inside this Try, so any
        ' failure becomes a False return and does not reach the caller.
        Try
            ' Arrays are reference types, so this local names the same array the layout holds.
            ' Every write below therefore lands in the caller's layout even though
            ' ClsRef_SeikyuLayoutInfo itself is never reassigned.
            Dim Item_Info(,) As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = ClsRef_SeikyuLayoutInfo.Meisai_EntryItems

            ' An empty layout counts as success: the caller gets True, nothing is written, and the
            ' date helper is never created.
            If Item_Info Is Nothing Then
                Bln_Ret = True              'まだ何も設定してない
                Exit Try                    '何もしない
            End If
            ' One date helper serves the whole loop, and only the Day1 column of the detail style
            ' uses it.
            ClsLocal_Date = New CYRIBEXDate()

            ' UBound with rank 1 gives the upper bound of the first dimension, so nLoopCol takes
            ' every value from 0 to that bound, and each value is compared against the selected
            ' layout's NSD_Meisai_Index members.
            For nLoopCol As Integer = 0 To UBound(Item_Info, 1)
                ' Bln_Chk starts True only for the detail and total set styles, and each Case Else
                ' sets it False. So for a matched layout
                ' and set style, only the named columns are written, and every other column keeps
                ' whatever is already stored at Int_SettingIndex.
                Dim Bln_Chk As Boolean = (ClsVal_Info.Int_SetStyle = NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Meisai OrElse ClsVal_Info.Int_SetStyle = NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Total)
                ' This is reset to Nothing on every pass. If a detail-style Day1 column has an
                ' empty slip date, it keeps Nothing here, and because Bln_Chk is still True that
                ' Nothing is stored, replacing any earlier text in that slot.
                Dim Str_SetData As String = Nothing

                ' The layout number only chooses which index enum gives the column positions. In
                ' all nine branches the detail style fills five columns from Date_Day,
                ' Str_DenpyouNo, Str_KbnName, Int_Money and Str_Bikou, and the total style fills
                ' one column from Int_TotalMoney. A change to this mapping has to be repeated in
                ' every branch to keep the layouts alike.
                Select Case ClsRef_SeikyuLayoutInfo.Int_StyleNo
                    ' Layout 1 takes its column positions from
                    ' NSDSeikyu_Hyakaten01.NSD_Meisai_Index.
                    Case 1  '百貨店
                        ' A set style other than detail or total matches neither inner Case, and
                        ' Bln_Chk already started False for it, so no column is written for such a
                        ' slip.
                        Select Case ClsVal_Info.Int_SetStyle
                            Case NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Meisai  '明細設定
                                Select Case nLoopCol
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_Day1
                                        ' The date is formatted only when the helper reports it as
                                        ' set. The "yyyy/MM/dd" pattern gives a four-digit year,
                                        ' then a two-digit month and day.
                                        If ClsLocal_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then
                                            Str_SetData = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                        End If
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_NDenpyouNo
                                        Str_SetData = ClsVal_Info.Str_DenpyouNo
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_NyuukinKbn
                                        Str_SetData = ClsVal_Info.Str_KbnName
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_NyuukinKin
                                        ' The amount becomes text through ToString with no format
                                        ' string; for an integer value of 12000 the slot receives
                                        ' "12000" with no grouping separators.
                                        Str_SetData = ClsVal_Info.Int_Money.ToString
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_NyuukinBikou
                                        ' The remark is stored as it stands, so a Nothing remark
                                        ' puts Nothing in the slot.
                                        Str_SetData = ClsVal_Info.Str_Bikou
                                    ' For this call, any other column in the detail style keeps
                                    ' its existing slot contents.
                                    Case Else
                                        Bln_Chk = False
                                End Select
                            ' The total style fills the single column Index_NyuukinTotal from
                            ' Int_TotalMoney, and it ignores the slip's detail fields, including
                            ' its date and amount.
                            Case NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Total     '合計設定
                                Select Case nLoopCol
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_NyuukinTotal
                                        ' This uses the same plain ToString conversion as the
                                        ' detail amount, so no separators or currency marks are
                                        ' added.
                                        Str_SetData = ClsVal_Info.Int_TotalMoney.ToString
                                    Case Else
                                        Bln_Chk = False
                                End Select
                        End Select
                    ' Layout 2 has the same mapping as layout 1 but takes its column positions
                    ' from NSDSeikyu_Hyakaten02.NSD_Meisai_Index.
                    Case 2  '百貨店
                        Select Case ClsVal_Info.Int_SetStyle
                            Case NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Meisai  '明細設定
                                Select Case nLoopCol
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Hyakaten02.NSD_Meisai_Index.Index_Day1
                                        ' As in layout 1, an empty date leaves Str_SetData as
                                        ' Nothing, and that Nothing is still written.
                                        If ClsLocal_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then
                                            Str_SetData = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                        End If
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Hyakaten02.NSD_Meisai_Index.Index_NDenpyouNo
                                        Str_SetData = ClsVal_Info.Str_DenpyouNo
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Hyakaten02.NSD_Meisai_Index.Index_NyuukinKbn
                                        Str_SetData = ClsVal_Info.Str_KbnName
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Hyakaten02.NSD_Meisai_Index.Index_NyuukinKin
                                        Str_SetData = ClsVal_Info.Int_Money.ToString
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Hyakaten02.NSD_Meisai_Index.Index_NyuukinBikou
                                        Str_SetData = ClsVal_Info.Str_Bikou
                                    Case Else
                                        Bln_Chk = False
                                End Select
                            Case NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Total     '合計設定
                                Select Case nLoopCol
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Hyakaten02.NSD_Meisai_Index.Index_NyuukinTotal
                                        Str_SetData = ClsVal_Info.Int_TotalMoney.ToString
                                    Case Else
                                        Bln_Chk = False
                                End Select
                        End Select


                    ' Layout 3 takes its column positions from NSDSeikyu_Kagu.NSD_Meisai_Index;
                    ' its field mapping is the same as the layouts above.
                    Case 3  '家具
                        Select Case ClsVal_Info.Int_SetStyle
                            Case NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Meisai  '明細設定
                                Select Case nLoopCol
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Kagu.NSD_Meisai_Index.Index_Day1
                                        If ClsLocal_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then
                                            Str_SetData = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                        End If
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Kagu.NSD_Meisai_Index.Index_NDenpyouNo
                                        Str_SetData = ClsVal_Info.Str_DenpyouNo
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Kagu.NSD_Meisai_Index.Index_NyuukinKbn
                                        Str_SetData = ClsVal_Info.Str_KbnName
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Kagu.NSD_Meisai_Index.Index_NyuukinKin
                                        Str_SetData = ClsVal_Info.Int_Money.ToString
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Kagu.NSD_Meisai_Index.Index_NyuukinBikou
                                        Str_SetData = ClsVal_Info.Str_Bikou
                                    Case Else
                                        Bln_Chk = False
                                End Select
                            Case NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Total     '合計設定
                                Select Case nLoopCol
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Kagu.NSD_Meisai_Index.Index_NyuukinTotal
                                        Str_SetData = ClsVal_Info.Int_TotalMoney.ToString
                                    Case Else
                                        Bln_Chk = False
                                End Select
                        End Select

                    ' Layout 4 takes its column positions from NSDSeikyu_Kashi.NSD_Meisai_Index,
                    ' with the same five detail columns and one total column.
                    Case 4
                        Select Case ClsVal_Info.Int_SetStyle
                            Case NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Meisai  '明細設定
                                Select Case nLoopCol
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_Day1
                                        If ClsLocal_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then
                                            Str_SetData = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                        End If
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_NDenpyouNo
                                        Str_SetData = ClsVal_Info.Str_DenpyouNo
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_NyuukinKbn
                                        Str_SetData = ClsVal_Info.Str_KbnName
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_NyuukinKin
                                        Str_SetData = ClsVal_Info.Int_Money.ToString
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_NyuukinBikou
                                        Str_SetData = ClsVal_Info.Str_Bikou
                                    Case Else
                                        Bln_Chk = False
                                End Select
                            Case NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Total     '合計設定
                                Select Case nLoopCol
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_NyuukinTotal
                                        Str_SetData = ClsVal_Info.Int_TotalMoney.ToString
                                    Case Else
                                        Bln_Chk = False
                                End Select
                        End Select

                    ' Layout 5 takes its column positions from NSDSeikyu_Gyousai.NSD_Meisai_Index.
                    Case 5  '行祭
                        Select Case ClsVal_Info.Int_SetStyle
                            Case NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Meisai  '明細設定
                                Select Case nLoopCol
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Gyousai.NSD_Meisai_Index.Index_Day1
                                        If ClsLocal_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then
                                            Str_SetData = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                        End If
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Gyousai.NSD_Meisai_Index.Index_NDenpyouNo
                                        Str_SetData = ClsVal_Info.Str_DenpyouNo
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Gyousai.NSD_Meisai_Index.Index_NyuukinKbn
                                        Str_SetData = ClsVal_Info.Str_KbnName
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Gyousai.NSD_Meisai_Index.Index_NyuukinKin
                                        Str_SetData = ClsVal_Info.Int_Money.ToString
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Gyousai.NSD_Meisai_Index.Index_NyuukinBikou
                                        Str_SetData = ClsVal_Info.Str_Bikou
                                    Case Else
                                        Bln_Chk = False
                                End Select
                            Case NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Total     '合計設定
                                Select Case nLoopCol
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Gyousai.NSD_Meisai_Index.Index_NyuukinTotal
                                        Str_SetData = ClsVal_Info.Int_TotalMoney.ToString
                                    Case Else
                                        Bln_Chk = False
                                End Select
                        End Select

                    ' Layout 6 takes its column positions from NSDSeikyu_TypeC.NSD_Meisai_Index.
                    Case 6  '業務用C
                        Select Case ClsVal_Info.Int_SetStyle
                            Case NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Meisai  '明細設定
                                Select Case nLoopCol
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_Day1
                                        If ClsLocal_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then
                                            Str_SetData = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                        End If
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_NDenpyouNo
                                        Str_SetData = ClsVal_Info.Str_DenpyouNo
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_NyuukinKbn
                                        Str_SetData = ClsVal_Info.Str_KbnName
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_NyuukinKin
                                        Str_SetData = ClsVal_Info.Int_Money.ToString
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_NyuukinBikou
                                        Str_SetData = ClsVal_Info.Str_Bikou
                                    Case Else
                                        Bln_Chk = False
                                End Select
                            Case NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Total     '合計設定
                                Select Case nLoopCol
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_NyuukinTotal
                                        Str_SetData = ClsVal_Info.Int_TotalMoney.ToString
                                    Case Else
                                        Bln_Chk = False
                                End Select
                        End Select

                    ' Layout 7 takes its column positions from NSDSeikyu_TypeE.NSD_Meisai_Index.
                    Case 7  '業務用E
                        Select Case ClsVal_Info.Int_SetStyle
                            Case NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Meisai  '明細設定
                                Select Case nLoopCol
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_Day1
                                        If ClsLocal_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then
                                            Str_SetData = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                        End If
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_NDenpyouNo
                                        Str_SetData = ClsVal_Info.Str_DenpyouNo
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_NyuukinKbn
                                        Str_SetData = ClsVal_Info.Str_KbnName
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_NyuukinKin
                                        Str_SetData = ClsVal_Info.Int_Money.ToString
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_NyuukinBikou
                                        Str_SetData = ClsVal_Info.Str_Bikou
                                    Case Else
                                        Bln_Chk = False
                                End Select
                            Case NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Total     '合計設定
                                Select Case nLoopCol
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_NyuukinTotal
                                        Str_SetData = ClsVal_Info.Int_TotalMoney.ToString
                                    Case Else
                                        Bln_Chk = False
                                End Select
                        End Select

                    ' Layout 8 takes its column positions from NSDSeikyu_Sports.NSD_Meisai_Index.
                    Case 8  'スポーツ
                        Select Case ClsVal_Info.Int_SetStyle
                            Case NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Meisai  '明細設定
                                Select Case nLoopCol
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Sports.NSD_Meisai_Index.Index_Day1
                                        If ClsLocal_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then
                                            Str_SetData = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                        End If
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Sports.NSD_Meisai_Index.Index_NDenpyouNo
                                        Str_SetData = ClsVal_Info.Str_DenpyouNo
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Sports.NSD_Meisai_Index.Index_NyuukinKbn
                                        Str_SetData = ClsVal_Info.Str_KbnName
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Sports.NSD_Meisai_Index.Index_NyuukinKin
                                        Str_SetData = ClsVal_Info.Int_Money.ToString
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Sports.NSD_Meisai_Index.Index_NyuukinBikou
                                        Str_SetData = ClsVal_Info.Str_Bikou
                                    Case Else
                                        Bln_Chk = False
                                End Select
                            Case NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Total     '合計設定
                                Select Case nLoopCol
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Sports.NSD_Meisai_Index.Index_NyuukinTotal
                                        Str_SetData = ClsVal_Info.Int_TotalMoney.ToString
                                    Case Else
                                        Bln_Chk = False
                                End Select
                        End Select

                    ' Layout 9 takes its column positions from
                    ' NSDSeikyu_Turnaround.NSD_Meisai_Index, the last of the nine handled layouts.
                    Case 9  'ターンアラウンド
                        Select Case ClsVal_Info.Int_SetStyle
                            Case NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Meisai  '明細設定
                                Select Case nLoopCol
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_Day1
                                        If ClsLocal_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then
                                            Str_SetData = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                        End If
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_NDenpyouNo
                                        Str_SetData = ClsVal_Info.Str_DenpyouNo
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_NyuukinKbn
                                        Str_SetData = ClsVal_Info.Str_KbnName
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_NyuukinKin
                                        Str_SetData = ClsVal_Info.Int_Money.ToString
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_NyuukinBikou
                                        Str_SetData = ClsVal_Info.Str_Bikou
                                    Case Else
                                        Bln_Chk = False
                                End Select
                            Case NSD_NYUKIN_DENPYOU_INFO.NSD_SettingStyle.Style_Total     '合計設定
                                Select Case nLoopCol
                                    Case CYRIBEX_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_NyuukinTotal
                                        Str_SetData = ClsVal_Info.Int_TotalMoney.ToString
                                    Case Else
                                        Bln_Chk = False
                                End Select
                        End Select
                    ' An unlisted layout number clears Bln_Chk for every column, so the call
                    ' writes nothing but still returns True, and the caller cannot tell this apart
                    ' from a successful fill.
                    Case Else
                        Bln_Chk = False
                End Select

                ' The write goes to the item at second index 1 of the column, in the Str_PrintData
                ' slot chosen by Int_SettingIndex. For example, with layout 3, the detail style
                ' and Int_SettingIndex 2, the slip number lands in Item_Info(Index_NDenpyouNo,
                ' 1).Str_PrintData(2). An index outside that array, or a Nothing along this access
                ' path, raises an exception that the Catch swallows. Columns already written in
                ' this call stay written while the method returns False.
                If Bln_Chk = True Then
                    '設定する （2つめからはアドレスOK）
                    Item_Info(nLoopCol, 1).Str_PrintData(ClsVal_Info.Int_SettingIndex) = Str_SetData
                End If

            Next nLoopCol
            ' This is reached only after every column index has been handled without an exception.
            Bln_Ret = True

        Catch ex As Exception
        Finally
            ' This only drops the local reference, and the helper is not closed or disposed here.
            ' On the early exit the reference is already Nothing, so the test skips it.
            If ClsLocal_Date IsNot Nothing Then
                ClsLocal_Date = Nothing
            End If

        End Try
        ' True means the loop finished, the layout was empty, or the layout number was unlisted.
        ' False means an exception was caught, possibly after some columns had already been
        ' written.
        Return Bln_Ret
    End Function

#End Region

End Class
