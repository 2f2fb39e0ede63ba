' Fills the printable cells of one detail row of an invoice layout from a sales slip. Which slip
' field goes into each cell depends on the layout's style number and the cell's position. The
' caller passes the layout info by reference, the slip's header and detail data, the detail row to
' read, and a flag that says whether slip-level fields (date, slip number, header notes and codes)
' are written on this pass. Each printable cell gets its text in the slot chosen by the slip's
' Int_SettingIndex, amounts are added to the caller's running total, and a caller flag is raised
' when detail data was written. It returns True after visiting every cell, or at once when the
' layout has no detail cells, and False if anything throws.
Imports SyneLin
Imports KanriIn.Mdl_LowLevelFunction

Partial Public Class CYRIBEXDenpyouPrint
    Implements IDisposable

    ''' <summary>
    ''' Customer settings read by the invoice fill. For styles 1, 2, 3, 4, 6 and 9, its
    ''' Int_SeikyuMoneyKbn picks the fields to print: 0 picks the Genka-named price and amount
    ''' fields (the NoTax-named ones in style 4) and 1 picks the Baika-named ones. This method reads
    ''' it but never assigns it, so it must be set on the instance before
    ''' Set_Print_Seikyuusyo_Uriage fills such a cell; otherwise the read throws and the method
    ''' returns False.
    ''' </summary>
    Private Cls_CustomerCommonInfo As CYRIBEXSystemTable.CYRIBEXTbl_CustomerCommonInfo

#Region "請求書レイアウト情報の設定（売上系）"
    ''' <summary>
    ''' 請求書レイアウト情報の設定（売上系）
    ''' </summary>
    ''' <param name="ClsRef_SeikyuLayoutInfo">Cls_Layout_Info</param>
    ''' <param name="ClsVal_Info">CYRIBEX_URIAGE_DENPYOU_INFO</param>
    ''' <param name="ClsVal_DenpyouDataInfo"></param>
    ''' <param name="IntVal_SetMeisaiGyouNo">この値が明細のインデックスとなる</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Set_Print_Seikyuusyo_Uriage(ByRef ClsRef_SeikyuLayoutInfo As CYRIBEXPrinterPrintInfo.CYRIBEX_Seikyu_LayoutInfo,
                                                ByVal ClsVal_Info As CYRIBEX_URIAGE_DENPYOU_INFO,
                                                ByVal ClsVal_DenpyouDataInfo As CYRIBEXDataFile.NSD_DENPYOU_DATA_STYLE_INFO,
                                                ByVal IntVal_SetMeisaiGyouNo As Integer,
                                                ByRef IntRef_TotalKin As Long,
                                                ByVal BlnVal_SetHeaderInfo As Boolean,
                                                ByRef BlnRef_MeisaiData As Boolean) As Boolean

        ' The result starts as False, so leaving through the Catch, which exits without assigning,
        ' reports failure; only the two explicit True assignments report success.
        Set_Print_Seikyuusyo_Uriage = False
        Dim IntLoopCnt As Integer
        ' Date helper used to test the slip dates for emptiness and to format them as yyyy/MM/dd;
        ' it is created only after the early exit and is released in Finally.
        Dim ClsLocal_Date As CYRIBEXDate = Nothing
        '明細データ
        IntLoopCnt = 0

        ' Every failure inside ends in the Catch and makes the function return False. This
        ' includes a detail or header record cast to a type the style does not expect, an index
        ' outside Cls_MeisaiData or Str_PrintData, and a member read on a Nothing object; cells
        ' already filled before the failure keep their new text.
        Try
            '初期ループでアイテムに値を設定していく
            Dim LngGoodsNo As Long
            Dim Cls_GoodsInfo As CYRIBEXSystemTable.CYRIBEXTbl_GoodsCommonInfo
            Dim Cls_CusInfo As CYRIBEXSystemTable.CYRIBEXTbl_CustomerCommonInfo

            ' A layout without detail cells counts as nothing to do: the function returns True
            ' without touching the total, the detail flag or any print slot.
            If ClsRef_SeikyuLayoutInfo.Meisai_EntryItems Is Nothing Then
                Set_Print_Seikyuusyo_Uriage = True
                Exit Function
            End If
            ClsLocal_Date = New CYRIBEXDate

            ' LngGoodsNo and the two lookup holders are shared by all cells in the loop, but every
            ' case that uses them assigns them first, so a value left from an earlier cell never
            ' reaches a later one. In style 4, LngGoodsNo also carries customer codes.
            LngGoodsNo = 0
            Cls_GoodsInfo = Nothing
            Cls_CusInfo = Nothing

            ' Meisai_EntryItems is a two-dimensional array, and UBound without a dimension
            ' argument gives the upper bound of the first dimension. K therefore walks every row
            ' while the column read is always 1. For example, an array declared with bounds (15,
            ' 1) gives K from 0 to 15, sixteen cells.
            For K As Integer = 0 To UBound(ClsRef_SeikyuLayoutInfo.Meisai_EntryItems)
                ' The row index doubles as the field selector inside each style. In every style,
                ' cell 0 is the slip date and cell 6 the slip number, while the meaning of higher
                ' positions differs per style. Positions with no Case in a style fall to Case
                ' Else, and their slot is left untouched.
                Dim IntPrintSubNo As Integer = K
                Dim StrSetData As String
                ' Starts True, so a recognised cell always writes, even when it produced no text;
                ' only Case Else turns it off. A style number outside 1 to 9 matches no Case, so
                ' the flag stays True and every printable cell gets Nothing written into its slot.
                Dim BlnSetValue As Boolean = True

                ' Reset for each cell so the previous cell's text never leaks in. A case that
                ' finds no data leaves Nothing here: an empty date, a link code of 0, the header
                ' pass off, or an Int_SeikyuMoneyKbn other than 0 or 1. That Nothing is then
                ' written to the slot.
                StrSetData = Nothing
                '印字対象じゃなかったら飛ばす
                If ClsRef_SeikyuLayoutInfo.Meisai_EntryItems(K, 1).Bln_Print = False Then Continue For

                ' Int_StyleNo chooses the typed detail and header records that the slip's data
                ' lists are cast to. The cast is repeated for every printable cell. A record of a
                ' different type than the style expects throws InvalidCastException, which ends in
                ' a False result.
                Select Case ClsRef_SeikyuLayoutInfo.Int_StyleNo
                    ' Style 1 reads a Hyakaten01 detail record. Its quantity and unit price cells
                    ' also raise BlnRef_MeisaiData inside their own cases, which no other style
                    ' does.
                    Case 1
                        '百貨店レイアウト01
                        Dim ClsLocal_HyakatenInfo As CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_Hyakaten01_Info =
                            CType(ClsVal_DenpyouDataInfo.Cls_MeisaiData(IntVal_SetMeisaiGyouNo),
                                    CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_Hyakaten01_Info)

                        Select Case IntPrintSubNo
                            Case 0
                                ' Header-level cells get data only on a pass where
                                ' BlnVal_SetHeaderInfo is True. On other passes StrSetData stays
                                ' Nothing and, because BlnSetValue is still True, Nothing is
                                ' written over the cell's slot. An empty slip date, detected by
                                ' IsDateNothing, has the same result.
                                If BlnVal_SetHeaderInfo = True Then
                                    If ClsLocal_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then StrSetData = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                End If
                            Case 6
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = ClsVal_Info.Str_DenpyouNo
                                End If
                            Case 7
                                StrSetData = ClsLocal_HyakatenInfo.Str_Field_A
                            Case 8
                                StrSetData = ClsLocal_HyakatenInfo.Str_HinName
                            Case 9
                                StrSetData = ClsLocal_HyakatenInfo.Str_Unit
                            Case 10
                                ' A corrected quantity, when present, wins over the original one.
                                ' Str_TeiseiNouhinSuu "8" with Str_NouhinSuu "10" prints "8"; an
                                ' empty or Nothing corrected value falls back to "10".
                                If String.IsNullOrEmpty(ClsLocal_HyakatenInfo.Str_TeiseiNouhinSuu) = False Then
                                    StrSetData = ClsLocal_HyakatenInfo.Str_TeiseiNouhinSuu
                                Else
                                    StrSetData = ClsLocal_HyakatenInfo.Str_NouhinSuu
                                End If
                                ' Raised even when the printed value is Nothing, because it marks
                                ' that this row reached a detail cell. The method only ever sets
                                ' this flag to True, never False, so whatever value it had before
                                ' the call carries through.
                                BlnRef_MeisaiData = True
                            Case 11
                                ' Int_SeikyuMoneyKbn 0 prints Str_GenkaTanka and 1 prints
                                ' Str_BaikaTanka; any other value leaves the cell Nothing.
                                Select Case Me.Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn
                                    Case 0
                                        StrSetData = ClsLocal_HyakatenInfo.Str_GenkaTanka
                                    Case 1
                                        StrSetData = ClsLocal_HyakatenInfo.Str_BaikaTanka
                                End Select
                                BlnRef_MeisaiData = True
                            Case 12
                                Select Case Me.Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn
                                    Case 0
                                        If String.IsNullOrEmpty(ClsLocal_HyakatenInfo.Str_TeiseiGenkaKin) = False Then
                                            StrSetData = ClsLocal_HyakatenInfo.Str_TeiseiGenkaKin
                                        Else
                                            StrSetData = ClsLocal_HyakatenInfo.Str_GenkaKin
                                        End If
                                    Case 1
                                        If String.IsNullOrEmpty(ClsLocal_HyakatenInfo.Str_TeiseiBaikaKin) = False Then
                                            StrSetData = ClsLocal_HyakatenInfo.Str_TeiseiBaikaKin
                                        Else
                                            StrSetData = ClsLocal_HyakatenInfo.Str_BaikaKin
                                        End If
                                End Select
                                ' The chosen amount string goes through ConvertInt64 and is added
                                ' to the caller's total, which accumulates across calls for
                                ' successive rows. For example, with Int_SeikyuMoneyKbn 0,
                                ' Str_TeiseiGenkaKin empty and Str_GenkaKin "1200", a total of
                                ' 3000 becomes 4200 if ConvertInt64 reads "1200" as 1200. The sum
                                ' is taken whether or not the header pass is on.
                                IntRef_TotalKin += ConvertInt64(StrSetData)
                            Case 13
                                ' The goods link code is turned into a Long. A value of 0 means no
                                ' linked goods, so no lookup runs and the cell stays Nothing;
                                ' otherwise the goods record from GetGoodsData supplies Str_No.
                                LngGoodsNo = ConvertInt64(ClsLocal_HyakatenInfo.Str_Goods_LinkNo)
                                If LngGoodsNo <> 0 Then
                                    Cls_GoodsInfo = Nothing
                                    Cls_GoodsInfo = Me.GetGoodsData(LngGoodsNo)
                                    StrSetData = Cls_GoodsInfo.Str_No
                                End If
                            Case 14
                                StrSetData = ClsLocal_HyakatenInfo.Str_Field_D
                            Case 15
                                If BlnVal_SetHeaderInfo = True Then
                                    ' Header notes come from the first element of Cls_HeaerData,
                                    ' cast to the Hyakaten01 header type. Every style reads header
                                    ' cells from element 0 alone.
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Hyakaten01_Info).Str_Tekiyo
                                End If
                            ' Positions without a field in this style, including 1 to 5, keep
                            ' their existing print slot, because BlnSetValue becomes False and the
                            ' write below is skipped.
                            Case Else
                                BlnSetValue = False
                        End Select
                        ClsLocal_HyakatenInfo = Nothing

                    ' Style 2 follows style 1's positions. It reads Str_GoodsCode at 7, Str_Bikou
                    ' at 14 and the header's Str_Field_D at 15, and its own cases do not set
                    ' BlnRef_MeisaiData.
                    Case 2
                        '百貨店レイアウト02
                        Dim ClsLocal_HyakatenInfo As CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_Hyakaten02_Info =
                            CType(ClsVal_DenpyouDataInfo.Cls_MeisaiData(IntVal_SetMeisaiGyouNo),
                                    CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_Hyakaten02_Info)

                        Select Case IntPrintSubNo
                            Case 0
                                If BlnVal_SetHeaderInfo = True Then
                                    If ClsLocal_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then StrSetData = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                End If
                            Case 6
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = ClsVal_Info.Str_DenpyouNo
                                End If
                            Case 7
                                StrSetData = ClsLocal_HyakatenInfo.Str_GoodsCode
                            Case 8
                                StrSetData = ClsLocal_HyakatenInfo.Str_HinName
                            Case 9
                                StrSetData = ClsLocal_HyakatenInfo.Str_Unit
                            Case 10
                                ' Str_TeiseiSuu, when non-empty, is printed instead of
                                ' Str_OderSuu.
                                If String.IsNullOrEmpty(ClsLocal_HyakatenInfo.Str_TeiseiSuu) = False Then
                                    StrSetData = ClsLocal_HyakatenInfo.Str_TeiseiSuu
                                Else
                                    StrSetData = ClsLocal_HyakatenInfo.Str_OderSuu
                                End If
                            Case 11
                                Select Case Me.Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn
                                    Case 0
                                        StrSetData = ClsLocal_HyakatenInfo.Str_GenkaTanka
                                    Case 1
                                        StrSetData = ClsLocal_HyakatenInfo.Str_BaikaTanka
                                End Select
                            Case 12
                                Select Case Me.Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn
                                    Case 0
                                        If String.IsNullOrEmpty(ClsLocal_HyakatenInfo.Str_TeiseiGenkaKin) = False Then
                                            StrSetData = ClsLocal_HyakatenInfo.Str_TeiseiGenkaKin
                                        Else
                                            StrSetData = ClsLocal_HyakatenInfo.Str_GenkaKin
                                        End If
                                    Case 1
                                        If String.IsNullOrEmpty(ClsLocal_HyakatenInfo.Str_TeiseiBaikaKin) = False Then
                                            StrSetData = ClsLocal_HyakatenInfo.Str_TeiseiBaikaKin
                                        Else
                                            StrSetData = ClsLocal_HyakatenInfo.Str_BaikaKin
                                        End If
                                End Select
                                ' Same rule as style 1: for the selected money division, the
                                ' corrected amount is used if non-empty, else the uncorrected one,
                                ' and it is added to the total.
                                IntRef_TotalKin += ConvertInt64(StrSetData)
                            Case 13
                                LngGoodsNo = ConvertInt64(ClsLocal_HyakatenInfo.Str_Goods_LinkNo)
                                If LngGoodsNo <> 0 Then
                                    Cls_GoodsInfo = Nothing
                                    Cls_GoodsInfo = Me.GetGoodsData(LngGoodsNo)
                                    StrSetData = Cls_GoodsInfo.Str_No
                                End If
                            Case 14
                                StrSetData = ClsLocal_HyakatenInfo.Str_Bikou
                            Case 15
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Hyakaten02_Info).Str_Field_D
                                End If
                            Case Else
                                BlnSetValue = False
                        End Select
                        ClsLocal_HyakatenInfo = Nothing

                    ' Style 3, the furniture store layout, moves the goods lookup to position 7,
                    ' prints Str_Kikaku at 9 and Str_Bikou at 13, and takes two header notes,
                    ' Str_Tekiyo1 and Str_Tekiyo2, at 14 and 15.
                    Case 3
                        '家具専門店レイアウト
                        Dim ClsLocal_KaguInfo As CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_Kagu_Info =
                            CType(ClsVal_DenpyouDataInfo.Cls_MeisaiData(IntVal_SetMeisaiGyouNo),
                                    CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_Kagu_Info)

                        Select Case IntPrintSubNo
                            Case 0
                                If BlnVal_SetHeaderInfo = True Then
                                    If ClsLocal_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then StrSetData = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                End If
                            Case 6
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = ClsVal_Info.Str_DenpyouNo
                                End If
                            ' As in styles 5 and 6, the goods number at position 7 comes from the
                            ' linked goods record rather than from the detail row.
                            Case 7
                                LngGoodsNo = ConvertInt64(ClsLocal_KaguInfo.Str_Goods_LinkNo)
                                If LngGoodsNo <> 0 Then
                                    Cls_GoodsInfo = Nothing
                                    Cls_GoodsInfo = Me.GetGoodsData(LngGoodsNo)
                                    StrSetData = Cls_GoodsInfo.Str_No
                                End If
                            Case 8
                                StrSetData = ClsLocal_KaguInfo.Str_HinName
                            Case 9
                                StrSetData = ClsLocal_KaguInfo.Str_Kikaku
                            Case 10
                                If String.IsNullOrEmpty(ClsLocal_KaguInfo.Str_TeiseiSuu) = False Then
                                    StrSetData = ClsLocal_KaguInfo.Str_TeiseiSuu
                                Else
                                    StrSetData = ClsLocal_KaguInfo.Str_Suu
                                End If
                            Case 11
                                Select Case Me.Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn
                                    Case 0
                                        StrSetData = ClsLocal_KaguInfo.Str_GenkaTanka
                                    Case 1
                                        StrSetData = ClsLocal_KaguInfo.Str_BaikaTanka
                                End Select
                            Case 12
                                Select Case Me.Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn
                                    Case 0
                                        If String.IsNullOrEmpty(ClsLocal_KaguInfo.Str_TeiseiGenkaKin) = False Then
                                            StrSetData = ClsLocal_KaguInfo.Str_TeiseiGenkaKin
                                        Else
                                            StrSetData = ClsLocal_KaguInfo.Str_GenkaKin
                                        End If
                                    Case 1
                                        If String.IsNullOrEmpty(ClsLocal_KaguInfo.Str_TeiseiBaikaKin) = False Then
                                            StrSetData = ClsLocal_KaguInfo.Str_TeiseiBaikaKin
                                        Else
                                            StrSetData = ClsLocal_KaguInfo.Str_BaikaKin
                                        End If
                                End Select
                                ' The amount chosen at position 12 is summed; the quantity and
                                ' unit price cells are printed as text only.
                                IntRef_TotalKin += ConvertInt64(StrSetData)
                            Case 13
                                StrSetData = ClsLocal_KaguInfo.Str_Bikou
                            Case 14
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Kagu_Info).Str_Tekiyo1
                                End If
                            Case 15
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Kagu_Info).Str_Tekiyo2
                                End If
                            Case Else
                                BlnSetValue = False
                        End Select
                        ClsLocal_KaguInfo = Nothing

                    ' Style 4, the lending layout, recognises positions up to 27, many of them
                    ' header fields. Quantity sits at 11, unit price at 12 and amount at 13, one
                    ' position later than in styles 1 to 3.
                    Case 4
                        '貸出レイアウト
                        Dim ClsLocal_KashiInfo As CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_Kashi_Info =
                            CType(ClsVal_DenpyouDataInfo.Cls_MeisaiData(IntVal_SetMeisaiGyouNo),
                                    CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_Kashi_Info)

                        Select Case IntPrintSubNo
                            Case 0
                                If BlnVal_SetHeaderInfo = True Then
                                    If ClsLocal_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then StrSetData = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                End If
                            Case 6
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = ClsVal_Info.Str_DenpyouNo
                                End If
                            Case 7
                                StrSetData = ClsLocal_KashiInfo.Str_HinName
                            Case 8
                                StrSetData = ClsLocal_KashiInfo.Str_CommonCode
                            Case 9
                                StrSetData = ClsLocal_KashiInfo.Str_Contents1
                            Case 10
                                StrSetData = ClsLocal_KashiInfo.Str_Contents2
                            Case 11
                                ' The quantity printed depends on the header's Int_CalcStyle. With
                                ' 0, the first non-empty value of Str_CaseSuu, Str_BallSuu and
                                ' Str_BaraSuu is used, in that order: case "", ball "3", bara "36"
                                ' prints "3". With 1, Str_BaraSuu is always used, and any other
                                ' value leaves Nothing. This header read happens even on passes
                                ' where header cells are off.
                                Select Case (CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Kashi_Info)).Int_CalcStyle
                                    Case 0
                                        If String.IsNullOrEmpty(ClsLocal_KashiInfo.Str_CaseSuu) = False Then
                                            StrSetData = ClsLocal_KashiInfo.Str_CaseSuu
                                        ElseIf String.IsNullOrEmpty(ClsLocal_KashiInfo.Str_BallSuu) = False Then
                                            StrSetData = ClsLocal_KashiInfo.Str_BallSuu
                                        Else
                                            StrSetData = ClsLocal_KashiInfo.Str_BaraSuu
                                        End If
                                    Case 1
                                        StrSetData = ClsLocal_KashiInfo.Str_BaraSuu
                                End Select
                            Case 12
                                ' With Int_SeikyuMoneyKbn 0 this style prints Str_NoTaxTanka, not
                                ' a Genka field; with 1 it prints Str_BaikaTanka.
                                Select Case Me.Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn
                                    Case 0
                                        StrSetData = ClsLocal_KashiInfo.Str_NoTaxTanka
                                    Case 1
                                        StrSetData = ClsLocal_KashiInfo.Str_BaikaTanka
                                End Select
                            Case 13
                                Select Case Me.Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn
                                    Case 0
                                        StrSetData = ClsLocal_KashiInfo.Str_NoTaxKin
                                    Case 1
                                        StrSetData = ClsLocal_KashiInfo.Str_BaikaKin
                                End Select
                                ' The amount, Str_NoTaxKin or Str_BaikaKin by money division, is
                                ' added to the running total. This style has no corrected-amount
                                ' fallback.
                                IntRef_TotalKin += ConvertInt64(StrSetData)
                            Case 14
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Kashi_Info).Str_ShiireDenpyouNo
                                End If
                            Case 15
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Kashi_Info).Str_OroshiDenpyouNo
                                End If
                            Case 16
                                StrSetData = ClsLocal_KashiInfo.Str_Bikou
                            Case 17
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Kashi_Info).Str_TorihikiKbn
                                End If
                            Case 18
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Kashi_Info).Str_SenyouDenpyoNo
                                End If
                            Case 19
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Kashi_Info).Str_TeibanTokubaiKbn
                                End If
                            Case 20
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Kashi_Info).Str_MakerTeiseiDNo
                                End If
                            Case 21
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Kashi_Info).Str_OroshiTeiseiDNo
                                End If
                            Case 22
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Kashi_Info).Str_Tekiyou1
                                End If
                            Case 23
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Kashi_Info).Str_Tekiyou2
                                End If
                            Case 24
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Kashi_Info).Str_TokuisakiName
                                End If
                            Case 25
                                If BlnVal_SetHeaderInfo = True Then
                                    ' Positions 25 to 27 turn a header code into a customer name.
                                    ' The code is parsed into LngGoodsNo; 0 skips the lookup and
                                    ' leaves Nothing, and otherwise the record from
                                    ' GetCustomerData supplies Str_Name. Position 25 uses
                                    ' Str_3Code, 26 Str_OtodokeCode and 27 Str_ChainCode.
                                    LngGoodsNo = ConvertInt64(CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Kashi_Info).Str_3Code)
                                    If LngGoodsNo <> 0 Then
                                        Cls_CusInfo = Nothing
                                        Cls_CusInfo = Me.GetCustomerData(LngGoodsNo)
                                        StrSetData = Cls_CusInfo.Str_Name
                                    End If
                                End If
                            Case 26
                                If BlnVal_SetHeaderInfo = True Then
                                    LngGoodsNo = ConvertInt64(CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Kashi_Info).Str_OtodokeCode)
                                    If LngGoodsNo <> 0 Then
                                        Cls_CusInfo = Nothing
                                        Cls_CusInfo = Me.GetCustomerData(LngGoodsNo)
                                        StrSetData = Cls_CusInfo.Str_Name
                                    End If
                                End If
                            Case 27
                                If BlnVal_SetHeaderInfo = True Then
                                    LngGoodsNo = ConvertInt64(CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Kashi_Info).Str_ChainCode)
                                    If LngGoodsNo <> 0 Then
                                        Cls_CusInfo = Nothing
                                        Cls_CusInfo = Me.GetCustomerData(LngGoodsNo)
                                        StrSetData = Cls_CusInfo.Str_Name
                                    End If
                                End If
                            Case Else
                                BlnSetValue = False
                        End Select
                        ClsLocal_KashiInfo = Nothing

                    ' Style 5 has no money-division choice: unit price and amount come straight
                    ' from Str_Tanka and Str_Kin.
                    Case 5
                        '行灯返却レイアウト
                        Dim ClsLocal_GyousaiInfo As CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_Gyousai_Info =
                            CType(ClsVal_DenpyouDataInfo.Cls_MeisaiData(IntVal_SetMeisaiGyouNo),
                                    CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_Gyousai_Info)

                        Select Case IntPrintSubNo
                            Case 0
                                If BlnVal_SetHeaderInfo = True Then
                                    If ClsLocal_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then StrSetData = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                End If
                            Case 6
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = ClsVal_Info.Str_DenpyouNo
                                End If
                            Case 7
                                LngGoodsNo = ConvertInt64(ClsLocal_GyousaiInfo.Str_Goods_LinkNo)
                                If LngGoodsNo <> 0 Then
                                    Cls_GoodsInfo = Nothing
                                    Cls_GoodsInfo = Me.GetGoodsData(LngGoodsNo)
                                    StrSetData = Cls_GoodsInfo.Str_No
                                End If
                            Case 8
                                StrSetData = ClsLocal_GyousaiInfo.Str_HinName
                            Case 9
                                StrSetData = ClsLocal_GyousaiInfo.Str_Suu
                            Case 10
                                StrSetData = ClsLocal_GyousaiInfo.Str_Tanka
                            Case 11
                                StrSetData = ClsLocal_GyousaiInfo.Str_Kin
                                ' Str_Kin is both printed and summed. If ConvertInt64 reads "500"
                                ' as 500, a running total of 0 becomes 500 after this row.
                                IntRef_TotalKin += ConvertInt64(StrSetData)
                            Case 12
                                StrSetData = ClsLocal_GyousaiInfo.Str_Bikou
                            Case 13
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Gyousai_Info).Str_OderNo
                                End If
                            Case 14
                                If BlnVal_SetHeaderInfo = True Then
                                    ' The With block casts the header once and reads Date_Day01
                                    ' through it. An empty date, by IsDateNothing, leaves the cell
                                    ' Nothing; otherwise it prints as yyyy/MM/dd.
                                    With CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Gyousai_Info)
                                        If ClsLocal_Date.IsDateNothing(.Date_Day01) = False Then StrSetData = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", .Date_Day01)
                                    End With
                                End If
                            Case 15
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Gyousai_Info).Str_DenpyouKbn
                                End If
                            Case 16
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Gyousai_Info).Str_Tekiyo
                                End If
                            Case Else
                                BlnSetValue = False
                        End Select
                        ClsLocal_GyousaiInfo = Nothing

                    ' Style 6 picks both unit price (10) and amount (11) by Int_SeikyuMoneyKbn,
                    ' with no corrected values. Its header cells 13 and 14 are Str_BunruiCodeA and
                    ' Str_BunruiCodeB.
                    Case 6
                        '伝票入力CSharpレイアウト
                        Dim ClsLocal_TypeCInfo As CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_TypeC_Info =
                            CType(ClsVal_DenpyouDataInfo.Cls_MeisaiData(IntVal_SetMeisaiGyouNo),
                                    CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_TypeC_Info)

                        Select Case IntPrintSubNo
                            Case 0
                                If BlnVal_SetHeaderInfo = True Then
                                    If ClsLocal_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then StrSetData = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                End If
                            Case 6
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = ClsVal_Info.Str_DenpyouNo
                                End If
                            Case 7
                                LngGoodsNo = ConvertInt64(ClsLocal_TypeCInfo.Str_Goods_LinkNo)
                                If LngGoodsNo <> 0 Then
                                    Cls_GoodsInfo = Nothing
                                    Cls_GoodsInfo = Me.GetGoodsData(LngGoodsNo)
                                    StrSetData = Cls_GoodsInfo.Str_No
                                End If
                            Case 8
                                StrSetData = ClsLocal_TypeCInfo.Str_HinName
                            Case 9
                                StrSetData = ClsLocal_TypeCInfo.Str_Suu
                            Case 10
                                Select Case Me.Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn
                                    Case 0
                                        StrSetData = ClsLocal_TypeCInfo.Str_GenkaTanka
                                    Case 1
                                        StrSetData = ClsLocal_TypeCInfo.Str_BaikaTanka
                                End Select
                            Case 11
                                Select Case Me.Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn
                                    Case 0
                                        StrSetData = ClsLocal_TypeCInfo.Str_GenkaKin
                                    Case 1
                                        StrSetData = ClsLocal_TypeCInfo.Str_BaikaKin
                                End Select
                                IntRef_TotalKin += ConvertInt64(StrSetData)
                            Case 12
                                StrSetData = ClsLocal_TypeCInfo.Str_Bikou
                            Case 13
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_TypeC_Info).Str_BunruiCodeA
                                End If
                            Case 14
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_TypeC_Info).Str_BunruiCodeB
                                End If
                            Case 15
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_TypeC_Info).Str_Tekiyo
                                End If
                            Case Else
                                BlnSetValue = False
                        End Select
                        ClsLocal_TypeCInfo = Nothing

                    ' Style 7 prints every row field as stored, with no money division and no
                    ' lookup. Positions 15 to 19 come from the TypeE header.
                    Case 7
                        Dim ClsLocal_TypeEInfo As CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_TypeE_Info =
                            CType(ClsVal_DenpyouDataInfo.Cls_MeisaiData(IntVal_SetMeisaiGyouNo),
                                    CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_TypeE_Info)

                        Select Case IntPrintSubNo
                            Case 0
                                If BlnVal_SetHeaderInfo = True Then
                                    If ClsLocal_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then StrSetData = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                End If
                            Case 6
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = ClsVal_Info.Str_DenpyouNo
                                End If
                            Case 7
                                StrSetData = ClsLocal_TypeEInfo.Str_OderNo
                            Case 8
                                StrSetData = ClsLocal_TypeEInfo.Str_GoodsCode
                            Case 9
                                StrSetData = ClsLocal_TypeEInfo.Str_GoodsName
                            Case 10
                                StrSetData = ClsLocal_TypeEInfo.Str_KataBan
                            Case 11
                                StrSetData = ClsLocal_TypeEInfo.Str_Suu
                            Case 12
                                StrSetData = ClsLocal_TypeEInfo.Str_Tanka
                            Case 13
                                StrSetData = ClsLocal_TypeEInfo.Str_Kin
                                ' Only the amount is summed; Str_Suu and Str_Tanka are printed as
                                ' text only.
                                IntRef_TotalKin += ConvertInt64(StrSetData)
                            Case 14
                                StrSetData = ClsLocal_TypeEInfo.Str_Tekiyo
                            Case 15
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_TypeE_Info).Str_OderName
                                End If
                            Case 16
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_TypeE_Info).Str_OderNo
                                End If
                            Case 17
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_TypeE_Info).Str_OderShopCode
                                End If
                            Case 18
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_TypeE_Info).Str_OderShopName
                                End If
                            Case 19
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_TypeE_Info).Str_Tekiyo
                                End If
                            Case Else
                                BlnSetValue = False
                        End Select
                        ClsLocal_TypeEInfo = Nothing


                    Case 8
                        '商品スポーツレイアウト
                        Dim ClsLocal_SportsInfo As CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_Sports_Info =
                            CType(ClsVal_DenpyouDataInfo.Cls_MeisaiData(IntVal_SetMeisaiGyouNo),
                                    CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_Sports_Info)

                        Select Case IntPrintSubNo
                            Case 0
                                If BlnVal_SetHeaderInfo = True Then
                                    If ClsLocal_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then StrSetData = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                End If
                            Case 6
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = ClsVal_Info.Str_DenpyouNo
                                End If
                            ' Style 8 reads no row field. Positions 7 to 10 take their data from
                            ' the header on the header pass only, so on other passes Nothing is
                            ' written over them.
                            Case 7
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Sports_Info).Str_TotalKin
                                End If
                            Case 8
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Sports_Info).Str_TotalTax
                                End If
                            Case 9
                                If BlnVal_SetHeaderInfo = True Then
                                    ' Of the three header totals, only Str_Total adds to the
                                    ' running total, and only on the header pass. For this style
                                    ' the total therefore grows per header pass rather than per
                                    ' row.
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Sports_Info).Str_Total
                                    IntRef_TotalKin += ConvertInt64(StrSetData)
                                End If
                            Case 10
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Sports_Info).Str_OkuriBikou
                                End If
                            Case Else
                                BlnSetValue = False
                        End Select
                        ClsLocal_SportsInfo = Nothing

                    ' Style 9 reads a row field at every position from 7 to 18. The quantity at 14
                    ' prefers Str_TeiseiSuu, the unit price at 15 and the amount at 16 follow
                    ' Int_SeikyuMoneyKbn, and the amount prefers the corrected Teisei field.
                    Case 9
                        '納品書返品指定-納品書発行レイアウト
                        Dim ClsLocal_TurnAroundInfo As CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_Turnaround_Info =
                            CType(ClsVal_DenpyouDataInfo.Cls_MeisaiData(IntVal_SetMeisaiGyouNo),
                                    CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_Turnaround_Info)

                        Select Case IntPrintSubNo
                            Case 0
                                If BlnVal_SetHeaderInfo = True Then
                                    If ClsLocal_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then StrSetData = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                End If
                            Case 6
                                If BlnVal_SetHeaderInfo = True Then
                                    StrSetData = ClsVal_Info.Str_DenpyouNo
                                End If
                            Case 7
                                StrSetData = ClsLocal_TurnAroundInfo.Str_HinName
                            Case 8
                                StrSetData = ClsLocal_TurnAroundInfo.Str_Kikaku
                            Case 9
                                StrSetData = ClsLocal_TurnAroundInfo.Str_Color
                            Case 10
                                StrSetData = ClsLocal_TurnAroundInfo.Str_IriSuu
                            Case 11
                                StrSetData = ClsLocal_TurnAroundInfo.Str_Size
                            Case 12
                                StrSetData = ClsLocal_TurnAroundInfo.Str_CaseSuu
                            Case 13
                                StrSetData = ClsLocal_TurnAroundInfo.Str_Unit
                            Case 14
                                If String.IsNullOrEmpty(ClsLocal_TurnAroundInfo.Str_TeiseiSuu) = False Then
                                    StrSetData = ClsLocal_TurnAroundInfo.Str_TeiseiSuu
                                Else
                                    StrSetData = ClsLocal_TurnAroundInfo.Str_Suu
                                End If
                            Case 15
                                Select Case Me.Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn
                                    Case 0
                                        StrSetData = ClsLocal_TurnAroundInfo.Str_GenkaTanka
                                    Case 1
                                        StrSetData = ClsLocal_TurnAroundInfo.Str_BaikaTanka
                                End Select
                            Case 16
                                Select Case Me.Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn
                                    Case 0
                                        If String.IsNullOrEmpty(ClsLocal_TurnAroundInfo.Str_TeiseiGenkaKin) = False Then
                                            StrSetData = ClsLocal_TurnAroundInfo.Str_TeiseiGenkaKin
                                        Else
                                            StrSetData = ClsLocal_TurnAroundInfo.Str_GenkaKin
                                        End If
                                    Case 1
                                        If String.IsNullOrEmpty(ClsLocal_TurnAroundInfo.Str_TeiseiBaikaKin) = False Then
                                            StrSetData = ClsLocal_TurnAroundInfo.Str_TeiseiBaikaKin
                                        Else
                                            StrSetData = ClsLocal_TurnAroundInfo.Str_BaikaKin
                                        End If
                                End Select
                                ' For example, with Int_SeikyuMoneyKbn 1, Str_TeiseiBaikaKin "900"
                                ' and Str_BaikaKin "1000", the cell prints "900", and the total
                                ' gains whatever ConvertInt64 returns for "900".
                                IntRef_TotalKin += ConvertInt64(StrSetData)
                            Case 17
                                StrSetData = ClsLocal_TurnAroundInfo.Str_Bikou
                            Case 18
                                StrSetData = ClsLocal_TurnAroundInfo.Str_GoodsCode
                            Case Else
                                BlnSetValue = False
                        End Select
                        ClsLocal_TurnAroundInfo = Nothing


                End Select

                '設定できたものしか値を入れていく
                If BlnSetValue = True Then
                    ' A written cell whose Int_SourceDataStyle is Style_Meisai also raises
                    ' BlnRef_MeisaiData, even if the written value is Nothing; other source styles
                    ' leave the flag as it was.
                    Select Case ClsRef_SeikyuLayoutInfo.Meisai_EntryItems(K, 1).Int_SourceDataStyle
                        Case CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.CYRIBEX_PrintData_SouceDataStyle.Style_Meisai
                            BlnRef_MeisaiData = True
                        Case Else
                    End Select
                    ' Str_PrintData is an array held by each cell, and the slip's Int_SettingIndex
                    ' selects the slot. Calls with different Int_SettingIndex values therefore
                    ' fill different slots of the same cell. An index outside that array throws,
                    ' and the function returns False.
                    ClsRef_SeikyuLayoutInfo.Meisai_EntryItems(K, 1).Str_PrintData(ClsVal_Info.Int_SettingIndex) = StrSetData
                End If
            Next
            ' Reached only after every row of Meisai_EntryItems has been visited without an
            ' exception.
            Set_Print_Seikyuusyo_Uriage = True
        Catch ex As Exception
            ' The exception is dropped with no rethrow, so the False assigned at the start becomes
            ' the result. Cells and the total changed before the failure keep their new values.
            Exit Function
        Finally
            ' Runs on every exit. When the early return happened before the helper was created,
            ' the Nothing test skips the clear.
            If ClsLocal_Date Is Nothing = False Then ClsLocal_Date = Nothing
        End Try

    End Function

#End Region

End Class
