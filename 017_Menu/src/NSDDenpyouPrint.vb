' Fills the print text of an invoice layout's detail items from one detail row of a sales slip.
' The layout's style number (1 to 9) picks the row's record type, and each item position is mapped
' to a field of that type. Each call handles one row. The slip info supplies the date, the slip
' number and the slot index into each item's print array. The slip data supplies the detail rows
' and the header record at index 0, and the header flag says whether slip-level columns belong on
' this row. Two ByRef values carry state across calls (a running amount total and a flag raised
' once detail-level data is placed), goods numbers and customer names come from GetGoodsData and
' GetCustomerData, and the price basis comes from the shared Cls_CustomerCommonInfo.
Partial Public Class NSDDenpyouPrint
    Implements IDisposable
#Region "請求書用"

    ''' <summary>
    ''' 請求書レイアウト情報にデータを設定する
    ''' </summary>
    ''' <param name="ClsRef_SeikyuLayoutInfo">請求書レイアウト情報(byRef)</param>
    ''' <param name="ClsVal_Info">売上伝票情報(byVal)</param>
    ''' <param name="ClsVal_DenpyouDataInfo">伝票のデータ情報(byVal)</param>
    ''' <param name="BlnVal_SetHeaderInfo">売上ヘッダー情報を設定するかを指定(TRUE...設定する FALSE...設定しない)(byVal)</param>
    ''' <returns>TRUE...成功 FALSE...失敗</returns>
    ''' <remarks>請求書レイアウト情報に伝票の情報を設定する</remarks>
    Public Function Set_Print_Seikyuusyo_Uriage(ByRef ClsRef_SeikyuLayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo, _
                                           ByVal ClsVal_Info As NSD_URIAGE_DENPYOU_INFO, _
                                           ByVal ClsVal_DenpyouDataInfo As NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO, _
                                           ByVal IntVal_SetMeisaiGyouNo As Integer, _
                                           ByRef IntRef_TotalKin As Long, _
                                           ByVal BlnVal_SetHeaderInfo As Boolean, _
                                           ByRef BlnRef_MeisaiData As Boolean) As Boolean

        ' The result starts as False and becomes True only at the very end or on the early
        ' empty-layout exit. An exception swallowed by the empty Catch therefore makes the caller
        ' see False, and any items already written before the failure stay in place.
        Set_Print_Seikyuusyo_Uriage = False
        ' Declared outside the Try so the Finally block can release it whether the call succeeds,
        ' fails or exits early.
        Dim DateMng As NSDDate = Nothing

        Try
            ' Each element describes one printable item of the detail area; the loop reads and
            ' writes only column 1 of the second dimension.
            Dim ItemInfo(,) As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo

            ' Arrays are reference types, so ItemInfo points at the same array the layout info
            ' holds. The Str_PrintData writes at the end of the loop therefore land in the
            ' caller's layout with no copy back.
            ItemInfo = ClsRef_SeikyuLayoutInfo.Meisai_EntryItems
            ' A layout with no detail items is not treated as an error: the function reports
            ' success without touching the total or the detail flag.
            If ItemInfo Is Nothing Then
                Set_Print_Seikyuusyo_Uriage = True
                Exit Function
            End If

            ' Created only after the empty-layout check, because every date column below needs it
            ' for the unset-date test and the yyyy/MM/dd formatting.
            DateMng = New NSDDate

            Dim i As Integer

            ' Shared scratch number for every numeric lookup below: goods links in most styles and
            ' customer codes in style 4. Each case overwrites it before use, so no value carries
            ' over between items.
            Dim Int64GoodsLinkNo As Long = 0

            ' i is the item position in the first dimension and is compared directly with each
            ' style's NSD_Meisai_Index values, so those enum values must match the row order of
            ' Meisai_EntryItems. A position with no matching case falls into Case Else and is left
            ' untouched.
            For i = 0 To UBound(ItemInfo)
                ' Reset for each item; a Case Else below clears it so positions the style does not
                ' define keep their existing print text instead of being overwritten.
                Dim BlnSetOK As Boolean = True
                ' Starts as Nothing for each item. A header-only column on a call without
                ' BlnVal_SetHeaderInfo, a zero link number or an unset date therefore writes
                ' Nothing into the slot, blanking it rather than skipping it.
                Dim StrPrintData As String = Nothing

                ' Items switched off for printing are skipped before any field is read. An amount
                ' item that is not printed therefore adds nothing to IntRef_TotalKin.
                If ItemInfo(i, 1).Bln_Print = False Then Continue For

                ' The style number decides which detail record type Cls_MeisaiData is read as and
                ' which index enum applies. A style outside 1 to 9 runs no branch, leaving
                ' BlnSetOK True and StrPrintData Nothing, so each printable item's slot receives
                ' Nothing.
                Select Case ClsRef_SeikyuLayoutInfo.Int_StyleNo

                    ' Style 1 reads an NSDTbl_Uriage_Meisai_Hyakaten01_Info row. It is the only
                    ' style that raises BlnRef_MeisaiData inside its own cases (quantity and unit
                    ' price), besides the source-style check after the Select.
                    Case 1
                        Dim ClsHyakkaProInfo As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info
                        ' The row is assigned through an implicit conversion from whatever
                        ' Cls_MeisaiData holds at IntVal_SetMeisaiGyouNo. A row of another type or
                        ' an index out of range throws, and the Catch turns that into a False
                        ' result.
                        ClsHyakkaProInfo = ClsVal_DenpyouDataInfo.Cls_MeisaiData(IntVal_SetMeisaiGyouNo)
                        With ClsHyakkaProInfo
                            Select Case i
                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_Day1
                                    ' Slip-level columns come from ClsVal_Info and are filled only
                                    ' on calls flagged with BlnVal_SetHeaderInfo. An unset date is
                                    ' also left as Nothing rather than formatted.
                                    If (BlnVal_SetHeaderInfo = True) AndAlso (DateMng.IsDateNothing(ClsVal_Info.Date_Day) = False) Then
                                        StrPrintData = DateMng.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                    End If
                                ' The slip number is taken from ClsVal_Info rather than from the
                                ' slip data. It is printed only on header-flagged calls, so rows
                                ' called without the flag show it blank.
                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_DenpyouNo
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        StrPrintData = ClsVal_Info.Str_DenpyouNo
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_A
                                    StrPrintData = .Str_Field_A
                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_HinName
                                    StrPrintData = .Str_HinName
                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_Unit
                                    StrPrintData = .Str_Unit
                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_Suu
                                    ' A corrected quantity wins whenever it is non-empty. With
                                    ' Str_TeiseiNouhinSuu "8" and Str_NouhinSuu "10" the item
                                    ' prints 8; an empty correction falls back to 10.
                                    If (Not String.IsNullOrEmpty(.Str_TeiseiNouhinSuu)) Then
                                        StrPrintData = .Str_TeiseiNouhinSuu
                                    Else
                                        StrPrintData = .Str_NouhinSuu
                                    End If
                                    ' Set even when the quantity text is Nothing, because reaching
                                    ' this case already means a printable detail column was
                                    ' handled for the row.
                                    BlnRef_MeisaiData = True
                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_Tanka
                                    ' Int_SeikyuMoneyKbn selects the price basis: 0 takes the
                                    ' Genka fields and 1 the Baika fields. Any other value matches
                                    ' neither branch and leaves the unit price as Nothing.
                                    Select Case (Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn)

                                        Case 0
                                            StrPrintData = .Str_GenkaTanka
                                        Case 1
                                            StrPrintData = .Str_BaikaTanka
                                    End Select
                                    BlnRef_MeisaiData = True
                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_Kin
                                    Select Case (Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn)
                                        Case 0
                                            ' Within the chosen basis, a non-empty corrected
                                            ' amount overrides the original one, following the
                                            ' quantity rule. With Str_TeiseiGenkaKin "900" and
                                            ' Str_GenkaKin "1000" the item prints 900, and 900 is
                                            ' what is added to the total.
                                            If (Not String.IsNullOrEmpty(.Str_TeiseiGenkaKin)) Then
                                                StrPrintData = .Str_TeiseiGenkaKin
                                            Else
                                                StrPrintData = .Str_GenkaKin
                                            End If
                                        Case 1
                                            If (Not String.IsNullOrEmpty(.Str_TeiseiBaikaKin)) Then
                                                StrPrintData = .Str_TeiseiBaikaKin
                                            Else
                                                StrPrintData = .Str_BaikaKin
                                            End If
                                    End Select
                                    ' The printed amount itself feeds the caller's running total.
                                    ' IntRef_TotalKin is ByRef and never reset here, so over three
                                    ' calls for rows printing 1000, 250 and 900 it grows by 2150
                                    ' in all.
                                    IntRef_TotalKin += ConvertInt64(StrPrintData)

                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_GoodsNo
                                    ' A link number of zero skips the lookup and the goods number
                                    ' column stays Nothing. Otherwise the Str_No of the record
                                    ' returned by GetGoodsData is printed.
                                    Int64GoodsLinkNo = ConvertInt64(.Str_Goods_LinkNo)
                                    If (Int64GoodsLinkNo <> 0) Then
                                        StrPrintData = GetGoodsData(Int64GoodsLinkNo).Str_No
                                    End If

                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_D
                                    StrPrintData = .Str_Field_D
                                ' Str_Tekiyo is read from the header record at index 0 of
                                ' Cls_HeaerData, not from the detail row, so it appears only on
                                ' header-flagged calls.
                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten01.NSD_Meisai_Index.Index_Tekiyo
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Dim ClsMeisai As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info
                                        ClsMeisai = ClsVal_DenpyouDataInfo.Cls_HeaerData(0)
                                        StrPrintData = ClsMeisai.Str_Tekiyo
                                    End If
                                ' Positions this style does not define are flagged so the write
                                ' below is skipped and any existing text at that slot survives.
                                Case Else
                                    BlnSetOK = False
                            End Select
                        End With
                        ' The loop fetches the row from Cls_MeisaiData again on each pass, so
                        ' clearing here only drops this pass's reference.
                        ClsHyakkaProInfo = Nothing

                    ' Style 2 follows style 1 with an NSDTbl_Uriage_Meisai_Hyakaten02_Info row. It
                    ' prints a stored goods code and a remark column, and does not raise
                    ' BlnRef_MeisaiData inside its own cases.
                    Case 2
                        Dim ClsHyakkaProInfo As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info
                        ClsHyakkaProInfo = ClsVal_DenpyouDataInfo.Cls_MeisaiData(IntVal_SetMeisaiGyouNo)
                        With ClsHyakkaProInfo
                            Select Case i
                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten02.NSD_Meisai_Index.Index_Day1
                                    If (BlnVal_SetHeaderInfo = True) AndAlso (DateMng.IsDateNothing(ClsVal_Info.Date_Day) = False) Then
                                        StrPrintData = DateMng.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten02.NSD_Meisai_Index.Index_DenpyouNo
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        StrPrintData = ClsVal_Info.Str_DenpyouNo
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten02.NSD_Meisai_Index.Index_GoodsCode
                                    StrPrintData = .Str_GoodsCode
                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten02.NSD_Meisai_Index.Index_HinName
                                    StrPrintData = .Str_HinName
                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten02.NSD_Meisai_Index.Index_Unit
                                    StrPrintData = .Str_Unit
                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten02.NSD_Meisai_Index.Index_Suu
                                    ' A non-empty Str_TeiseiSuu replaces the ordered quantity
                                    ' Str_OderSuu; for example "5" against "6" prints 5.
                                    If (Not String.IsNullOrEmpty(.Str_TeiseiSuu)) Then
                                        StrPrintData = .Str_TeiseiSuu
                                    Else
                                        StrPrintData = .Str_OderSuu
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten02.NSD_Meisai_Index.Index_Tanka
                                    Select Case (Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn)

                                        Case 0
                                            StrPrintData = .Str_GenkaTanka
                                        Case 1
                                            StrPrintData = .Str_BaikaTanka
                                    End Select
                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten02.NSD_Meisai_Index.Index_Kin
                                    Select Case (Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn)
                                        Case 0
                                            If (Not String.IsNullOrEmpty(.Str_TeiseiGenkaKin)) Then
                                                StrPrintData = .Str_TeiseiGenkaKin
                                            Else
                                                StrPrintData = .Str_GenkaKin
                                            End If
                                        Case 1
                                            If (Not String.IsNullOrEmpty(.Str_TeiseiBaikaKin)) Then
                                                StrPrintData = .Str_TeiseiBaikaKin
                                            Else
                                                StrPrintData = .Str_BaikaKin
                                            End If
                                    End Select
                                    ' Same accumulation as style 1: whichever amount was printed,
                                    ' corrected or original, is converted and added to the
                                    ' caller's total.
                                    IntRef_TotalKin += ConvertInt64(StrPrintData)
                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten02.NSD_Meisai_Index.Index_GoodsNo
                                    Int64GoodsLinkNo = ConvertInt64(.Str_Goods_LinkNo)
                                    If (Int64GoodsLinkNo <> 0) Then
                                        StrPrintData = GetGoodsData(Int64GoodsLinkNo).Str_No
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten02.NSD_Meisai_Index.Index_Bikou
                                    StrPrintData = .Str_Bikou
                                Case NSD_SeikyuPrint.NSDSeikyu_Hyakaten02.NSD_Meisai_Index.Index_D
                                    ' Here Index_D reads Str_Field_D from the header record at
                                    ' index 0, not from the detail row, and only on header-flagged
                                    ' calls.
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Dim ClsMeisai As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info
                                        ClsMeisai = ClsVal_DenpyouDataInfo.Cls_HeaerData(0)
                                        StrPrintData = ClsMeisai.Str_Field_D
                                    End If

                                ' Unknown positions keep their current print text, as in every
                                ' other style.
                                Case Else
                                    BlnSetOK = False
                            End Select
                        End With
                        ClsHyakkaProInfo = Nothing

                    ' Style 3 uses an NSDTbl_Uriage_Meisai_Kagu_Info row. Its goods code column
                    ' prints the goods number found through the link rather than a stored code,
                    ' and it adds a Kikaku column and two header remark lines.
                    Case 3
                        Dim ClsKaguInfo As NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info
                        ClsKaguInfo = ClsVal_DenpyouDataInfo.Cls_MeisaiData(IntVal_SetMeisaiGyouNo)
                        With ClsKaguInfo
                            Select Case i
                                Case NSD_SeikyuPrint.NSDSeikyu_Kagu.NSD_Meisai_Index.Index_Day1
                                    If (BlnVal_SetHeaderInfo = True) AndAlso (DateMng.IsDateNothing(ClsVal_Info.Date_Day) = False) Then
                                        StrPrintData = DateMng.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Kagu.NSD_Meisai_Index.Index_DenpyouNo
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        StrPrintData = ClsVal_Info.Str_DenpyouNo
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Kagu.NSD_Meisai_Index.Index_GoodsCode
                                    ' A nonzero link resolves to the Str_No of the GetGoodsData
                                    ' record; zero leaves the column as Nothing.
                                    Int64GoodsLinkNo = ConvertInt64(.Str_Goods_LinkNo)
                                    If (Int64GoodsLinkNo <> 0) Then
                                        StrPrintData = GetGoodsData(Int64GoodsLinkNo).Str_No
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Kagu.NSD_Meisai_Index.Index_HinName
                                    StrPrintData = .Str_HinName
                                Case NSD_SeikyuPrint.NSDSeikyu_Kagu.NSD_Meisai_Index.Index_Kikaku
                                    StrPrintData = .Str_Kikaku
                                Case NSD_SeikyuPrint.NSDSeikyu_Kagu.NSD_Meisai_Index.Index_Suu
                                    ' A non-empty corrected quantity replaces Str_Suu, as in the
                                    ' other styles that keep a Teisei field.
                                    If (Not String.IsNullOrEmpty(.Str_TeiseiSuu)) Then
                                        StrPrintData = .Str_TeiseiSuu
                                    Else
                                        StrPrintData = .Str_Suu
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Kagu.NSD_Meisai_Index.Index_Tanka
                                    Select Case (Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn)
                                        Case 0
                                            StrPrintData = .Str_GenkaTanka
                                        Case 1
                                            StrPrintData = .Str_BaikaTanka
                                    End Select
                                Case NSD_SeikyuPrint.NSDSeikyu_Kagu.NSD_Meisai_Index.Index_Kin
                                    Select Case (Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn)
                                        Case 0
                                            If (Not String.IsNullOrEmpty(.Str_TeiseiGenkaKin)) Then
                                                StrPrintData = .Str_TeiseiGenkaKin
                                            Else
                                                StrPrintData = .Str_GenkaKin
                                            End If
                                        Case 1
                                            If (Not String.IsNullOrEmpty(.Str_TeiseiBaikaKin)) Then
                                                StrPrintData = .Str_TeiseiBaikaKin
                                            Else
                                                StrPrintData = .Str_BaikaKin
                                            End If
                                    End Select
                                    IntRef_TotalKin += ConvertInt64(StrPrintData)
                                Case NSD_SeikyuPrint.NSDSeikyu_Kagu.NSD_Meisai_Index.Index_Bikou
                                    StrPrintData = .Str_Bikou
                                ' Both header remark lines cast Cls_HeaerData(0) to the Kagu
                                ' header type on their own. A header record of any other type
                                ' fails into the Catch and the call returns False.
                                Case NSD_SeikyuPrint.NSDSeikyu_Kagu.NSD_Meisai_Index.Index_Tekiyo1
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Dim ClsMeisai As NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info
                                        ClsMeisai = ClsVal_DenpyouDataInfo.Cls_HeaerData(0)
                                        StrPrintData = ClsMeisai.Str_Tekiyo1
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Kagu.NSD_Meisai_Index.Index_Tekiyo2
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Dim ClsMeisai As NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info
                                        ClsMeisai = ClsVal_DenpyouDataInfo.Cls_HeaerData(0)
                                        StrPrintData = ClsMeisai.Str_Tekiyo2
                                    End If
                                Case Else
                                    BlnSetOK = False
                            End Select
                        End With
                        ClsKaguInfo = Nothing

                    ' Style 4 uses an NSDTbl_Uriage_Meisai_Kashi_Info row and carries the most
                    ' header-level columns. It reads the header record through a fresh CType cast
                    ' in each case, and its basis-0 prices use the no-tax fields.
                    Case 4
                        Dim ClsKashiInfo As NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info
                        ClsKashiInfo = ClsVal_DenpyouDataInfo.Cls_MeisaiData(IntVal_SetMeisaiGyouNo)
                        With ClsKashiInfo
                            Select Case i
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_Day1
                                    If (BlnVal_SetHeaderInfo = True) AndAlso (DateMng.IsDateNothing(ClsVal_Info.Date_Day) = False) Then
                                        StrPrintData = DateMng.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_DenpyouNo
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        StrPrintData = ClsVal_Info.Str_DenpyouNo
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_HinName
                                    StrPrintData = .Str_HinName
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_CommonCode
                                    StrPrintData = .Str_CommonCode
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_Contents1
                                    StrPrintData = .Str_Contents1
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_Contents2
                                    StrPrintData = .Str_Contents2
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_Suu
                                    ' The quantity source depends on the header's Int_CalcStyle,
                                    ' which is read even without BlnVal_SetHeaderInfo because it
                                    ' governs every row. With 0 the first non-empty of case, ball
                                    ' and bara wins: case "", ball "3" and bara "36" prints 3.
                                    ' With 1 the bara count is used, and any other value leaves
                                    ' the quantity as Nothing.
                                    Select Case CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info).Int_CalcStyle
                                        Case 0
                                            If (Not String.IsNullOrEmpty(.Str_CaseSuu)) Then
                                                StrPrintData = .Str_CaseSuu
                                            ElseIf (Not String.IsNullOrEmpty(.Str_BallSuu)) Then
                                                StrPrintData = .Str_BallSuu
                                            Else
                                                StrPrintData = .Str_BaraSuu
                                            End If
                                        Case 1
                                            StrPrintData = .Str_BaraSuu
                                    End Select
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_Tanka
                                    ' Basis 0 prints Str_NoTaxTanka instead of a Genka price. This
                                    ' style has no corrected fields, so the amount below is taken
                                    ' as stored.
                                    Select Case (Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn)

                                        Case 0
                                            StrPrintData = .Str_NoTaxTanka
                                        Case 1
                                            StrPrintData = .Str_BaikaTanka
                                    End Select
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_Kin
                                    Select Case (Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn)
                                        Case 0
                                            StrPrintData = .Str_NoTaxKin
                                        Case 1
                                            StrPrintData = .Str_BaikaKin
                                    End Select
                                    ' The value added is whichever of the no-tax or Baika amounts
                                    ' was just chosen; with a basis other than 0 or 1 it is the
                                    ' unset text.
                                    IntRef_TotalKin += ConvertInt64(StrPrintData)
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_SiireDenpyouNo
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        ' From here through the chain name every column is a
                                        ' header field and is filled only on header-flagged calls.
                                        ' On other calls these slots are written as Nothing.
                                        StrPrintData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info).Str_ShiireDenpyouNo
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_OroshiDenpyouNo
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        StrPrintData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info).Str_OroshiDenpyouNo
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_Bikou
                                    StrPrintData = .Str_Bikou
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_TorihikiKbn
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        StrPrintData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info).Str_TorihikiKbn
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_SenyouDenpyouNo
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        StrPrintData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info).Str_SenyouDenpyoNo
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_TeibanTokubaiKbn
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        StrPrintData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info).Str_TeibanTokubaiKbn
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_MakerTeiseiDenpyouNo
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        StrPrintData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info).Str_MakerTeiseiDNo
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_OroshiTeiseiDenpyouNo
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        StrPrintData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info).Str_OroshiTeiseiDNo
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_Tekiyo1
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        StrPrintData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info).Str_Tekiyou1
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_Tekiyo2
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        StrPrintData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info).Str_Tekiyou2
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_TokuisakiName
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        StrPrintData = CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info).Str_TokuisakiName
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_3JitenName
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        ' The header code text is converted to a number and
                                        ' resolved to a name through GetCustomerData; a code that
                                        ' converts to zero prints nothing. The Otodoke and chain
                                        ' names below follow the same pattern, reusing
                                        ' Int64GoodsLinkNo as the scratch number.
                                        Int64GoodsLinkNo = ConvertInt64(CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info).Str_3Code)
                                        If (Int64GoodsLinkNo <> 0) Then
                                            StrPrintData = GetCustomerData(Int64GoodsLinkNo).Str_Name
                                        End If

                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_OtodokesakiName
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Int64GoodsLinkNo = ConvertInt64(CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info).Str_OtodokeCode)
                                        If (Int64GoodsLinkNo <> 0) Then
                                            StrPrintData = GetCustomerData(Int64GoodsLinkNo).Str_Name
                                        End If
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Kashi.NSD_Meisai_Index.Index_ChainName
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Int64GoodsLinkNo = ConvertInt64(CType(ClsVal_DenpyouDataInfo.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info).Str_ChainCode)
                                        If (Int64GoodsLinkNo <> 0) Then
                                            StrPrintData = GetCustomerData(Int64GoodsLinkNo).Str_Name
                                        End If
                                    End If
                                ' Unknown positions are left as they were.
                                Case Else
                                    BlnSetOK = False
                            End Select
                        End With
                        ClsKashiInfo = Nothing

                    ' Style 5 uses an NSDTbl_Uriage_Meisai_Gyousai_Info row with one quantity, one
                    ' unit price and one amount. Int_SeikyuMoneyKbn plays no part here, and no
                    ' corrected values are checked.
                    Case 5
                        Dim ClsGyousaiInfo As NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info
                        ClsGyousaiInfo = ClsVal_DenpyouDataInfo.Cls_MeisaiData(IntVal_SetMeisaiGyouNo)
                        With ClsGyousaiInfo
                            Select Case i
                                Case NSD_SeikyuPrint.NSDSeikyu_Gyousai.NSD_Meisai_Index.Index_Day1
                                    If (BlnVal_SetHeaderInfo = True) AndAlso (DateMng.IsDateNothing(ClsVal_Info.Date_Day) = False) Then
                                        StrPrintData = DateMng.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Gyousai.NSD_Meisai_Index.Index_DenpyouNo
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        StrPrintData = ClsVal_Info.Str_DenpyouNo
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Gyousai.NSD_Meisai_Index.Index_GoodsNo
                                    Int64GoodsLinkNo = ConvertInt64(.Str_Goods_LinkNo)
                                    If (Int64GoodsLinkNo <> 0) Then
                                        StrPrintData = GetGoodsData(Int64GoodsLinkNo).Str_No
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Gyousai.NSD_Meisai_Index.Index_HinName
                                    StrPrintData = .Str_HinName
                                Case NSD_SeikyuPrint.NSDSeikyu_Gyousai.NSD_Meisai_Index.Index_Suu
                                    StrPrintData = .Str_Suu
                                Case NSD_SeikyuPrint.NSDSeikyu_Gyousai.NSD_Meisai_Index.Index_Tanka
                                    StrPrintData = .Str_Tanka
                                Case NSD_SeikyuPrint.NSDSeikyu_Gyousai.NSD_Meisai_Index.Index_Kin
                                    StrPrintData = .Str_Kin
                                    ' The stored Str_Kin is added as it stands; for example "1200"
                                    ' adds 1200 to the caller's total.
                                    IntRef_TotalKin += ConvertInt64(StrPrintData)
                                Case NSD_SeikyuPrint.NSDSeikyu_Gyousai.NSD_Meisai_Index.Index_Bikou
                                    StrPrintData = .Str_Bikou
                                Case NSD_SeikyuPrint.NSDSeikyu_Gyousai.NSD_Meisai_Index.Index_OderNo
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Dim ClsDataInfo As NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info
                                        ClsDataInfo = ClsVal_DenpyouDataInfo.Cls_HeaerData(0)
                                        StrPrintData = ClsDataInfo.Str_OderNo
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Gyousai.NSD_Meisai_Index.Index_OderDay
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Dim ClsDataInfo As NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info
                                        ClsDataInfo = ClsVal_DenpyouDataInfo.Cls_HeaerData(0)
                                        ' The order date comes from the header's Date_Day01 and
                                        ' gets the same unset check and yyyy/MM/dd format as the
                                        ' slip date.
                                        If (DateMng.IsDateNothing(ClsDataInfo.Date_Day01) = False) Then
                                            StrPrintData = DateMng.GetDay_DateFormat("yyyy/MM/dd", ClsDataInfo.Date_Day01)
                                        End If
                                        ClsDataInfo = Nothing
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Gyousai.NSD_Meisai_Index.Index_DenpyouKbn
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Dim ClsDataInfo As NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info
                                        ClsDataInfo = ClsVal_DenpyouDataInfo.Cls_HeaerData(0)
                                        StrPrintData = ClsDataInfo.Str_DenpyouKbn
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Gyousai.NSD_Meisai_Index.Index_Tekiyo
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Dim ClsDataInfo As NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info
                                        ClsDataInfo = ClsVal_DenpyouDataInfo.Cls_HeaerData(0)
                                        StrPrintData = ClsDataInfo.Str_Tekiyo
                                    End If
                                Case Else
                                    BlnSetOK = False
                            End Select
                        End With
                        ClsGyousaiInfo = Nothing

                    ' Style 6 uses an NSDTbl_Uriage_Meisai_TypeC_Info row. Prices follow
                    ' Int_SeikyuMoneyKbn as in styles 1 to 3, but neither quantity nor amount has
                    ' a corrected variant.
                    Case 6
                        Dim ClsTypeCInfo As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info
                        ClsTypeCInfo = ClsVal_DenpyouDataInfo.Cls_MeisaiData(IntVal_SetMeisaiGyouNo)
                        With ClsTypeCInfo
                            Select Case i
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_Day1
                                    If (BlnVal_SetHeaderInfo = True) AndAlso (DateMng.IsDateNothing(ClsVal_Info.Date_Day) = False) Then
                                        StrPrintData = DateMng.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_DenpyouNo
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        StrPrintData = ClsVal_Info.Str_DenpyouNo
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_GoodsNo
                                    Int64GoodsLinkNo = ConvertInt64(.Str_Goods_LinkNo)
                                    If (Int64GoodsLinkNo <> 0) Then
                                        StrPrintData = GetGoodsData(Int64GoodsLinkNo).Str_No
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_HinName
                                    StrPrintData = .Str_HinName
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_Suu
                                    StrPrintData = .Str_Suu
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_Tanka
                                    Select Case (Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn)
                                        Case 0
                                            StrPrintData = .Str_GenkaTanka
                                        Case 1
                                            StrPrintData = .Str_BaikaTanka
                                    End Select
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_Kin
                                    Select Case (Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn)
                                        Case 0
                                            StrPrintData = .Str_GenkaKin
                                        Case 1
                                            StrPrintData = .Str_BaikaKin
                                    End Select
                                    ' The basis-selected amount is added; with a basis other than
                                    ' 0 or 1 the unset text is passed to ConvertInt64.
                                    IntRef_TotalKin += ConvertInt64(StrPrintData)
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_Bikou
                                    StrPrintData = .Str_Bikou
                                ' The two classification codes and the remark come from the TypeC
                                ' header record and print only on header-flagged calls.
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_BunruiA
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Dim ClsDataInfo As NSDSystemTable.NSDTbl_Uriage_Header_TypeC_Info
                                        ClsDataInfo = ClsVal_DenpyouDataInfo.Cls_HeaerData(0)
                                        StrPrintData = ClsDataInfo.Str_BunruiCodeA
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_BunruiB
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Dim ClsDataInfo As NSDSystemTable.NSDTbl_Uriage_Header_TypeC_Info
                                        ClsDataInfo = ClsVal_DenpyouDataInfo.Cls_HeaerData(0)
                                        StrPrintData = ClsDataInfo.Str_BunruiCodeB
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeC.NSD_Meisai_Index.Index_Tekiyo
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Dim ClsDataInfo As NSDSystemTable.NSDTbl_Uriage_Header_TypeC_Info
                                        ClsDataInfo = ClsVal_DenpyouDataInfo.Cls_HeaerData(0)
                                        StrPrintData = ClsDataInfo.Str_Tekiyo
                                    End If
                                Case Else
                                    BlnSetOK = False
                            End Select
                        End With
                        ClsTypeCInfo = Nothing

                    ' Style 7 uses an NSDTbl_Uriage_Meisai_TypeE_Info row whose order number,
                    ' model number, price and amount print as stored. Its Index_Tekiyo reads the
                    ' row's own remark, while Index_HaderTekiyo below reads the header's.
                    Case 7
                        Dim ClsTypeEInfo As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info
                        ClsTypeEInfo = ClsVal_DenpyouDataInfo.Cls_MeisaiData(IntVal_SetMeisaiGyouNo)
                        With ClsTypeEInfo
                            Select Case i
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_Day1
                                    If (BlnVal_SetHeaderInfo = True) AndAlso (DateMng.IsDateNothing(ClsVal_Info.Date_Day) = False) Then
                                        StrPrintData = DateMng.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_DenpyouNo
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        StrPrintData = ClsVal_Info.Str_DenpyouNo
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_OderNo
                                    StrPrintData = .Str_OderNo
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_GoodsCode
                                    StrPrintData = .Str_GoodsCode
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_HinName
                                    StrPrintData = .Str_GoodsName
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_KataBan
                                    StrPrintData = .Str_KataBan
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_Suu
                                    StrPrintData = .Str_Suu
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_Tanka
                                    StrPrintData = .Str_Tanka
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_Kin
                                    StrPrintData = .Str_Kin
                                    ' Adds the stored amount to the running total regardless of
                                    ' the price basis setting.
                                    IntRef_TotalKin += ConvertInt64(StrPrintData)
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_Tekiyo
                                    StrPrintData = .Str_Tekiyo
                                ' The Hader cases pull order name, order number, shop code, shop
                                ' name and remark from the TypeE header record at index 0.
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_HaderOder
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Dim ClsDataInfo As NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info
                                        ClsDataInfo = ClsVal_DenpyouDataInfo.Cls_HeaerData(0)
                                        StrPrintData = ClsDataInfo.Str_OderName
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_HaderOderNo
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Dim ClsDataInfo As NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info
                                        ClsDataInfo = ClsVal_DenpyouDataInfo.Cls_HeaerData(0)
                                        StrPrintData = ClsDataInfo.Str_OderNo
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_HaderOderShopCode
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Dim ClsDataInfo As NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info
                                        ClsDataInfo = ClsVal_DenpyouDataInfo.Cls_HeaerData(0)
                                        StrPrintData = ClsDataInfo.Str_OderShopCode
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_HaderOderShopName
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Dim ClsDataInfo As NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info
                                        ClsDataInfo = ClsVal_DenpyouDataInfo.Cls_HeaerData(0)
                                        StrPrintData = ClsDataInfo.Str_OderShopName
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_TypeE.NSD_Meisai_Index.Index_HaderTekiyo
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Dim ClsDataInfo As NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info
                                        ClsDataInfo = ClsVal_DenpyouDataInfo.Cls_HeaerData(0)
                                        StrPrintData = ClsDataInfo.Str_Tekiyo
                                    End If
                                Case Else
                                    BlnSetOK = False
                            End Select
                        End With
                        ClsTypeEInfo = Nothing

                    ' In style 8 every known column comes from the slip info or the Sports header
                    ' record, and only on header-flagged calls. On other calls each known column
                    ' is written as Nothing.
                    Case 8
                        Dim ClsSportsInfo As NSDSystemTable.NSDTbl_Uriage_Meisai_Sports_Info
                        ClsSportsInfo = ClsVal_DenpyouDataInfo.Cls_MeisaiData(IntVal_SetMeisaiGyouNo)
                        With ClsSportsInfo
                            Select Case i
                                Case NSD_SeikyuPrint.NSDSeikyu_Sports.NSD_Meisai_Index.Index_Day1
                                    If (BlnVal_SetHeaderInfo = True) AndAlso (DateMng.IsDateNothing(ClsVal_Info.Date_Day) = False) Then
                                        StrPrintData = DateMng.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Sports.NSD_Meisai_Index.Index_DenpyouNo
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        StrPrintData = ClsVal_Info.Str_DenpyouNo
                                    End If
                                ' The header's Str_TotalKin prints under the no-tax money column
                                ' and Str_TotalTax under the tax column; neither is added to the
                                ' running total.
                                Case NSD_SeikyuPrint.NSDSeikyu_Sports.NSD_Meisai_Index.Index_NoTaxMoney
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Dim ClsDataInfo As NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info
                                        ClsDataInfo = ClsVal_DenpyouDataInfo.Cls_HeaerData(0)
                                        StrPrintData = ClsDataInfo.Str_TotalKin
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Sports.NSD_Meisai_Index.Index_TaxMoney
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Dim ClsDataInfo As NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info
                                        ClsDataInfo = ClsVal_DenpyouDataInfo.Cls_HeaerData(0)
                                        StrPrintData = ClsDataInfo.Str_TotalTax
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Sports.NSD_Meisai_Index.Index_TotalMoney
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Dim ClsDataInfo As NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info
                                        ClsDataInfo = ClsVal_DenpyouDataInfo.Cls_HeaerData(0)
                                        StrPrintData = ClsDataInfo.Str_Total
                                        ' Only the header's Str_Total feeds IntRef_TotalKin in
                                        ' this style, and only on header-flagged calls. A total of
                                        ' "5400" adds 5400 on that call and nothing on the other
                                        ' rows.
                                        IntRef_TotalKin += ConvertInt64(StrPrintData)
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Sports.NSD_Meisai_Index.Index_Bikou
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        Dim ClsDataInfo As NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info
                                        ClsDataInfo = ClsVal_DenpyouDataInfo.Cls_HeaerData(0)
                                        StrPrintData = ClsDataInfo.Str_OkuriBikou
                                    End If
                                Case Else
                                    BlnSetOK = False
                            End Select
                        End With

                    ' Style 9 uses an NSDTbl_Uriage_Meisai_Turnaround_Info row. Its attribute
                    ' columns (Kikaku, color, Irisuu, size, case count, unit) print as stored, and
                    ' quantity and amount follow the corrected-value rules of styles 1 to 3.
                    Case 9
                        Dim ClsTurnaroundInfo As NSDSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info
                        ClsTurnaroundInfo = ClsVal_DenpyouDataInfo.Cls_MeisaiData(IntVal_SetMeisaiGyouNo)
                        With ClsTurnaroundInfo
                            Select Case i
                                Case NSD_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_Day1
                                    If (BlnVal_SetHeaderInfo = True) AndAlso (DateMng.IsDateNothing(ClsVal_Info.Date_Day) = False) Then
                                        StrPrintData = DateMng.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_DenpyouNo
                                    If (BlnVal_SetHeaderInfo = True) Then
                                        StrPrintData = ClsVal_Info.Str_DenpyouNo
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_HinName
                                    StrPrintData = .Str_HinName
                                Case NSD_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_Kikaku
                                    StrPrintData = .Str_Kikaku
                                Case NSD_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_Color
                                    StrPrintData = .Str_Color
                                Case NSD_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_Irisuu
                                    StrPrintData = .Str_IriSuu
                                Case NSD_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_Size
                                    StrPrintData = .Str_Size
                                Case NSD_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_Case
                                    StrPrintData = .Str_CaseSuu
                                Case NSD_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_Unit
                                    StrPrintData = .Str_Unit
                                Case NSD_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_Suu
                                    ' A non-empty corrected quantity replaces Str_Suu.
                                    If (Not String.IsNullOrEmpty(.Str_TeiseiSuu)) Then
                                        StrPrintData = .Str_TeiseiSuu
                                    Else
                                        StrPrintData = .Str_Suu
                                    End If
                                Case NSD_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_Tanka
                                    Select Case (Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn)

                                        Case 0
                                            StrPrintData = .Str_GenkaTanka
                                        Case 1
                                            StrPrintData = .Str_BaikaTanka
                                    End Select
                                Case NSD_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_Kin
                                    ' A non-empty corrected Genka or Baika amount overrides the
                                    ' original, and the printed value is the one added to the
                                    ' total.
                                    Select Case (Cls_CustomerCommonInfo.Int_SeikyuMoneyKbn)
                                        Case 0
                                            If (Not String.IsNullOrEmpty(.Str_TeiseiGenkaKin)) Then
                                                StrPrintData = .Str_TeiseiGenkaKin
                                            Else
                                                StrPrintData = .Str_GenkaKin
                                            End If
                                        Case 1
                                            If (Not String.IsNullOrEmpty(.Str_TeiseiBaikaKin)) Then
                                                StrPrintData = .Str_TeiseiBaikaKin
                                            Else
                                                StrPrintData = .Str_BaikaKin
                                            End If
                                    End Select
                                    IntRef_TotalKin += ConvertInt64(StrPrintData)
                                Case NSD_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_Bikou
                                    StrPrintData = .Str_Bikou
                                ' Unlike styles 3, 5 and 6, this goods code is the stored
                                ' Str_GoodsCode, with no GetGoodsData lookup.
                                Case NSD_SeikyuPrint.NSDSeikyu_Turnaround.NSD_Meisai_Index.Index_GoodsCode
                                    StrPrintData = .Str_GoodsCode

                                Case Else
                                    BlnSetOK = False
                            End Select
                        End With
                        ClsTurnaroundInfo = Nothing
                End Select

                ' Skipping here keeps unknown positions from overwriting their slot and from
                ' raising BlnRef_MeisaiData.
                If (BlnSetOK = False) Then Continue For

                ' Any item whose layout marks its source as Style_Meisai raises the detail flag,
                ' even when its print text is Nothing. The flag is only ever set True here and
                ' never cleared, so it stays True for the caller until the caller resets it.
                Select Case (ItemInfo(i, 1).Int_SourceDataStyle)
                    Case NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Meisai
                        BlnRef_MeisaiData = True
                End Select

                ' Each item's Str_PrintData holds one value per slot, and
                ' ClsVal_Info.Int_SettingIndex picks the slot, so different slips can fill
                ' different slots of the same item. An index outside that array throws and ends
                ' the call with False, keeping the writes already made for earlier items.
                ItemInfo(i, 1).Str_PrintData(ClsVal_Info.Int_SettingIndex) = StrPrintData

            Next i

            ' Reached only when every item has been handled without an exception.
            Set_Print_Seikyuusyo_Uriage = True

        Catch ex As Exception
        Finally
            ' Dropping the reference is the only cleanup. The Finally runs on success, on failure
            ' and on the early empty-layout exit, where DateMng is still Nothing.
            If (DateMng Is Nothing = False) Then
                DateMng = Nothing
            End If
        End Try
    End Function
#End Region
End Class
