Partial Public Class NSDDenpyouPrint
    Implements IDisposable


#Region "NSDDenpyouPrint型　[請求書]パブリックメソッド"

    ''' <summary>
    ''' （請求書）サンプル印刷時の項目をセットする
    ''' </summary>
    ''' <param name="ClsRef_SeikyuLayoutInfo">［I/ — ］請求書レイアウト情報クラス</param>
    ''' <param name="IntVal_ItemStyle">［I/ — ］セットする項目の区分</param>
    ''' <param name="IntVal_PageNo">［I/ — ］印刷ページNo.</param>
    ''' <returns>TRUE:正常終了  FALSE:異常終了</returns>
    ''' <remarks></remarks>
    Public Function Set_Print_Seikyuusyo_Sample(ByRef ClsRef_SeikyuLayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo,
                                                ByVal IntVal_ItemStyle As NSD_Seikyu_PrintItem_Style, ByVal IntVal_PageNo As Integer) As Boolean
        ' The result stays False unless the body runs to its end, so it is what callers get when
        ' the mode condition below fails or when the inner Catch swallows an exception.
        Set_Print_Seikyuusyo_Sample = False

        Dim TmpClsDate As NSDDate = Nothing
        Try
            Dim TmpEntryItems(,) As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo
            Dim TmpLoop1 As Integer, TmpLoop2 As Integer
            Dim GetIntData1 As Integer
            Try
                ' Set_Print_Seikyuusyo_SeikyuMoney_State indexes SeikyuMoney_EntryItems_Tmp in its
                ' With blocks, so it is created here when Nothing; otherwise that call would throw
                ' and the amount positions would not be set.
                If ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp Is Nothing Then ClsRef_SeikyuLayoutInfo.Copy_SeikyuMoney_EntryItems_Tmp()
                ' Sample values are written only in print-preview mode or when
                ' BlnPub_SampleProgram is False; in any other case nothing in the layout is
                ' touched and the function returns False.
                If ClsRef_SeikyuLayoutInfo.Cls_RunInfo.Int_Mode = NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview _
                            OrElse BlnPub_SampleProgram = False Then

                    ' The NSDDate helper is created only inside the active branch and is used only
                    ' to format the company-area dates.
                    TmpClsDate = New NSDDate()

                    TmpEntryItems = Nothing

                    ' Picks the layout array for the requested style; a style with no Case leaves
                    ' TmpEntryItems as Nothing, which is treated as success below with nothing
                    ' written.
                    Select Case IntVal_ItemStyle
                        Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_MyCompany         'レイアウト当社欄のセット

                            TmpEntryItems = ClsRef_SeikyuLayoutInfo.MyCompany_EntryItems

                        Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_Customer          'レイアウト先方名欄のセット

                            TmpEntryItems = ClsRef_SeikyuLayoutInfo.CustomerAddress_EntryItems

                        Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_SeikyuMoney       'レイアウト請求金額のセット

                            TmpEntryItems = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems

                            ' Cls_New_Tbl_Saiken is shared with
                            ' Set_Print_Seikyuusyo_SeikyuMoney_State and with the string loop
                            ' below, both of which read its amounts, so it must exist before the
                            ' page values are stored in it.
                            If Cls_New_Tbl_Saiken Is Nothing Then Cls_New_Tbl_Saiken = New NSDSystemTable.NSDTbl_Saiken()

                            ' TmpLoop2 serves as a column index into TmpEntryItems here, choosing
                            ' the entry whose Str_SampleCheckData1 supplies page 1's amounts.
                            TmpLoop2 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_SampleData1

                            'サンプル印刷時の金額を設定しておく
                            Select Case IntVal_PageNo
                                ' Page 1 takes its three amount/tax pairs from the layout's sample
                                ' strings through ConvertInt64. Pages 3 to 10 use fixed values
                                ' that switch individual amounts between nonzero and zero. Any
                                ' other page number, including 2, keeps whatever
                                ' Cls_New_Tbl_Saiken already holds.
                                Case 1
                                    'サンプルデータ設定
                                    TmpLoop1 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriagekinMoney1
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = ConvertInt64(TmpEntryItems(TmpLoop1, TmpLoop2).Str_SampleCheckData1)
                                    TmpLoop1 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriageTax1
                                    Cls_New_Tbl_Saiken.Int_UriageTax1 = ConvertInt64(TmpEntryItems(TmpLoop1, TmpLoop2).Str_SampleCheckData1)

                                    TmpLoop1 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriagekinMoney2
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = ConvertInt64(TmpEntryItems(TmpLoop1, TmpLoop2).Str_SampleCheckData1)
                                    TmpLoop1 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriageTax2
                                    Cls_New_Tbl_Saiken.Int_UriageTax2 = ConvertInt64(TmpEntryItems(TmpLoop1, TmpLoop2).Str_SampleCheckData1)

                                    TmpLoop1 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriagekinMoney3
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = ConvertInt64(TmpEntryItems(TmpLoop1, TmpLoop2).Str_SampleCheckData1)
                                    TmpLoop1 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriageTax3
                                    Cls_New_Tbl_Saiken.Int_UriageTax3 = ConvertInt64(TmpEntryItems(TmpLoop1, TmpLoop2).Str_SampleCheckData1)
                                ' Page 3 fills every amount and tax except tax 3. From here on the
                                ' pages vary which of the three amounts are zero, and that choice
                                ' decides how Set_Print_Seikyuusyo_SeikyuMoney_State repositions
                                ' the rows.
                                Case 3
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 99999
                                    Cls_New_Tbl_Saiken.Int_UriageTax1 = 9999
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 99999
                                    Cls_New_Tbl_Saiken.Int_UriageTax2 = 9999
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = 99999
                                    Cls_New_Tbl_Saiken.Int_UriageTax3 = 0
                                Case 4
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 9999999
                                    Cls_New_Tbl_Saiken.Int_UriageTax1 = 999999
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 9999999
                                    Cls_New_Tbl_Saiken.Int_UriageTax2 = 999999
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = 0
                                    Cls_New_Tbl_Saiken.Int_UriageTax3 = 0
                                ' Page 5 leaves only amount 2 at zero, so amount 3 and tax 3 are
                                ' moved up into the second pair's positions.
                                Case 5
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 9999999
                                    Cls_New_Tbl_Saiken.Int_UriageTax1 = 999999
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 0
                                    Cls_New_Tbl_Saiken.Int_UriageTax2 = 0
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = 99999
                                    Cls_New_Tbl_Saiken.Int_UriageTax3 = 0
                                ' Page 6 zeros only amount 1, so amount 2 moves to the first
                                ' pair's position and amount 3 to the second's.
                                Case 6
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 0
                                    Cls_New_Tbl_Saiken.Int_UriageTax1 = 0
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 99999
                                    Cls_New_Tbl_Saiken.Int_UriageTax2 = 9999
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = 99999
                                    Cls_New_Tbl_Saiken.Int_UriageTax3 = 0
                                Case 7
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 9999999
                                    Cls_New_Tbl_Saiken.Int_UriageTax1 = 999999
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 0
                                    Cls_New_Tbl_Saiken.Int_UriageTax2 = 0
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = 0
                                    Cls_New_Tbl_Saiken.Int_UriageTax3 = 0
                                Case 8
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 0
                                    Cls_New_Tbl_Saiken.Int_UriageTax1 = 0
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 99999
                                    Cls_New_Tbl_Saiken.Int_UriageTax2 = 9999
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = 0
                                    Cls_New_Tbl_Saiken.Int_UriageTax3 = 0
                                ' Page 9 has only amount 3 nonzero; both shifts in the state
                                ' function apply, and amount 3 ends up at the first pair's
                                ' position.
                                Case 9
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 0
                                    Cls_New_Tbl_Saiken.Int_UriageTax1 = 0
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 0
                                    Cls_New_Tbl_Saiken.Int_UriageTax2 = 0
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = 99999
                                    Cls_New_Tbl_Saiken.Int_UriageTax3 = 0
                                ' Page 10 zeros all three amounts, which is the branch in which
                                ' the first amount and tax rows are reset to their base positions
                                ' with zero suppression turned off.
                                Case 10
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 0
                                    Cls_New_Tbl_Saiken.Int_UriageTax1 = 0
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 0
                                    Cls_New_Tbl_Saiken.Int_UriageTax2 = 0
                                    Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = 0
                                    Cls_New_Tbl_Saiken.Int_UriageTax3 = 0
                            End Select

                            ' Called before the loop that turns the amounts into strings, so a tax
                            ' it zeroes in Cls_New_Tbl_Saiken is the value that loop prints. Its
                            ' Boolean result is not checked.
                            Set_Print_Seikyuusyo_SeikyuMoney_State(ClsRef_SeikyuLayoutInfo, TmpEntryItems)

                        Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_Meisai            'レイアウト明細部分のセット

                            TmpEntryItems = ClsRef_SeikyuLayoutInfo.Meisai_EntryItems

                        Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_PageTotal         'レイアウトページ計部分のセット

                            TmpEntryItems = ClsRef_SeikyuLayoutInfo.PageTotal_EntryItems


                    End Select

                    ' A Nothing array (the layout has no such area, or the style has no Case)
                    ' counts as success with nothing to fill.
                    If TmpEntryItems Is Nothing Then
                        Set_Print_Seikyuusyo_Sample = True
                        Exit Try
                    End If

                    ' Rows are matched by comparing the first-dimension index with enum values.
                    ' Rows without a matching Case keep the data they already hold.
                    For TmpLoop1 = 0 To UBound(TmpEntryItems, 1)
                        Select Case IntVal_ItemStyle
                            Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_MyCompany

                                Select Case TmpLoop1
                                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_MyCompany_TokuiYMD
                                        ' Both date rows show the current date in the sample,
                                        ' formatted as yyyy/MM/dd through NSDDate.
                                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = TmpClsDate.GetDay_DateFormat("yyyy/MM/dd", Now)
                                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_MyCompany_OutYMD
                                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = TmpClsDate.GetDay_DateFormat("yyyy/MM/dd", Now)
                                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_MyCompany_PageNo
                                        ' The page number printed comes from the class field
                                        ' IntCls_PrintPageNo, not from IntVal_PageNo.
                                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = IntCls_PrintPageNo.ToString
                                End Select

                            Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_Customer

                                Select Case TmpLoop1
                                    Case NSD_SeikyuPrint.NSD_Seikyu_CustomerAddress_Index.Index_Customer_ZipCode
                                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = "999-9999"
                                    Case NSD_SeikyuPrint.NSD_Seikyu_CustomerAddress_Index.Index_Customer_Address
                                        ' Placeholder text; the two lines are joined with vbCrLf
                                        ' so that the sample shows a two-line address.
                                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = "********************* 住  所  1 ******************" & vbCrLf &
                                                                                      "********************* 住  所  2 ******************"
                                    Case NSD_SeikyuPrint.NSD_Seikyu_CustomerAddress_Index.Index_Customer_CustomerTitle
                                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = "● -------------  請 求 書 名 称  ------------- ●"
                                    Case NSD_SeikyuPrint.NSD_Seikyu_CustomerAddress_Index.Index_Customer_CustomerNo
                                        ' The customer number is copied from the row's own
                                        ' Str_SampleCheckData1, not from a fixed placeholder.
                                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = TmpEntryItems(TmpLoop1, 1).Str_SampleCheckData1
                                End Select

                            Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_SeikyuMoney
                                Select Case TmpLoop1
                                    ' On page 3 the carry-over, receipt-total and adjusted rows
                                    ' print the literal "99999"; every other page uses the row's
                                    ' Str_SampleCheckData1.
                                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_KurikosiMoney
                                        Select Case IntVal_PageNo
                                            Case 3
                                                TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = "99999"
                                            Case Else
                                                TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = TmpEntryItems(TmpLoop1, 1).Str_SampleCheckData1
                                        End Select

                                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_NyuukinTotal
                                        Select Case IntVal_PageNo
                                            Case 3
                                                TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = "99999"
                                            Case Else
                                                TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = TmpEntryItems(TmpLoop1, 1).Str_SampleCheckData1
                                        End Select

                                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_TyousegouKingaku
                                        Select Case IntVal_PageNo
                                            Case 3
                                                TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = "99999"
                                            Case Else
                                                TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = TmpEntryItems(TmpLoop1, 1).Str_SampleCheckData1
                                        End Select
                                    ' The amount and tax rows print the per-page values chosen
                                    ' above, after the state call may have zeroed a tax. For
                                    ' example, page 9 prints 0, 0, 0, 0, 99999 and 0 for amounts
                                    ' and taxes 1 to 3.
                                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriagekinMoney1
                                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriagekinMoney1.ToString
                                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriageTax1
                                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriageTax1.ToString
                                    ' The sample total is taken from Str_SampleCheckData1 and is
                                    ' not computed from the amounts shown above it.
                                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_SeikyuTotal
                                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = TmpEntryItems(TmpLoop1, 1).Str_SampleCheckData1
                                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriagekinMoney2
                                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriagekinMoney2.ToString
                                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriageTax2
                                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriageTax2.ToString
                                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriagekinMoney3
                                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriagekinMoney3.ToString
                                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriageTax3
                                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriageTax3.ToString
                                End Select

                            Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_Meisai

                                TmpEntryItems = ClsRef_SeikyuLayoutInfo.Meisai_EntryItems

                            Case NSDDenpyouPrint.NSD_Seikyu_PrintItem_Style.Style_PageTotal

                                ' The loop index is cast to NSD_PageTotal_Index so that page-total
                                ' rows are matched by their own enum; only the Index_PageTotal row
                                ' receives sample text.
                                Dim TmpEnunPageIndex As NSD_SeikyuPrint.NSD_PageTotal_Index = CType(TmpLoop1, NSD_SeikyuPrint.NSD_PageTotal_Index)

                                Select Case TmpEnunPageIndex
                                    Case NSD_SeikyuPrint.NSD_PageTotal_Index.Index_PageTotal
                                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = TmpEntryItems(TmpLoop1, 1).Str_SampleCheckData1
                                End Select
                        End Select
                    Next TmpLoop1

                    ' Reached only in the preview or non-sample branch once every row has been
                    ' visited; a Nothing array has already returned True through Exit Try.
                    Set_Print_Seikyuusyo_Sample = True

                End If
            Catch ex As Exception

            End Try

        Finally
            If Not TmpClsDate Is Nothing Then TmpClsDate = Nothing
        End Try
    End Function

    ''' <summary>
    ''' (請求書)当社用欄の印字をセットする
    ''' </summary>
    ''' <param name="ClsRef_SeikyuLayoutInfo">［I/ — ］請求書レイアウト情報クラス</param>
    ''' <returns>TRUE:正常終了  FALSE:異常終了</returns>
    ''' <remarks></remarks>
    Public Function Set_Print_Seikyuusyo_MyCompany(ByRef ClsRef_SeikyuLayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo,
                                                   ByVal DateVal_PrintSimeDay As DateTime, ByVal DateVal_PrintOutDay As DateTime) As Boolean
        ' Returns True when the layout has no company area or after every row is visited; an
        ' exception is swallowed by the Catch and leaves False.
        Set_Print_Seikyuusyo_MyCompany = False
        Dim TmpClsDate As NSDDate = Nothing
        Try
            Dim TmpEntryItems(,) As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo
            Dim TmpLoop1 As Integer

            TmpEntryItems = ClsRef_SeikyuLayoutInfo.MyCompany_EntryItems

            If TmpEntryItems Is Nothing Then
                Set_Print_Seikyuusyo_MyCompany = True
                Exit Try
            End If
            ' The date helper is created only after the Nothing check, so the early exit needs
            ' none.
            TmpClsDate = New NSDDate()
            For TmpLoop1 = 0 To UBound(TmpEntryItems, 1)
                Select Case TmpLoop1
                    ' When PrintHikaePage is True, "(控え)" is set as Str_Add_OneAfterString on this
                    ' row's column 0 item, not on the data in column 1.
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_MyCompany_Print_Tokui
                        If PrintHikaePage = True Then
                            TmpEntryItems(TmpLoop1, 0).Str_Add_OneAfterString = "(控え)"
                        End If
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_MyCompany_PageNo
                        ' The page number comes from the class field IntCls_PrintPageNo, which the
                        ' caller must set before this runs.
                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = IntCls_PrintPageNo.ToString
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_MyCompany_TokuiYMD
                        ' When IsDateNothing reports the closing date as unset, Str_PrintData(0)
                        ' becomes Nothing and the row prints no text; otherwise the date is
                        ' formatted as yyyy/MM/dd.
                        If TmpClsDate.IsDateNothing(DateVal_PrintSimeDay) = True Then
                            TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Nothing
                        Else
                            TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = TmpClsDate.GetDay_DateFormat("yyyy/MM/dd", DateVal_PrintSimeDay)
                        End If
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_MyCompany_OutYMD
                        ' Applies the same unset-or-format rule to the output date passed in
                        ' DateVal_PrintOutDay.
                        If TmpClsDate.IsDateNothing(DateVal_PrintOutDay) = True Then
                            TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Nothing
                        Else
                            TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = TmpClsDate.GetDay_DateFormat("yyyy/MM/dd", DateVal_PrintOutDay)
                        End If
                End Select
            Next TmpLoop1

            Set_Print_Seikyuusyo_MyCompany = True
        Catch ex As Exception

        Finally
            If Not TmpClsDate Is Nothing Then TmpClsDate = Nothing
        End Try
    End Function

    ''' <summary>
    ''' (請求書)先方名称の印字をセットする
    ''' </summary>
    ''' <param name="ClsRef_SeikyuLayoutInfo">［I/ — ］請求書レイアウト情報クラス</param>
    ''' <returns>TRUE:正常終了  FALSE:異常終了</returns>
    ''' <remarks></remarks>
    Public Function Set_Print_Seikyuusyo_Customer(ByRef ClsRef_SeikyuLayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo) As Boolean
        ' Returns True both when the layout has no customer area and when the rows are filled;
        ' only a caught exception leaves False.
        Set_Print_Seikyuusyo_Customer = False

        Try
            Dim TmpEntryItems(,) As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo
            Dim TmpLoop1 As Integer

            TmpEntryItems = ClsRef_SeikyuLayoutInfo.CustomerAddress_EntryItems

            If TmpEntryItems Is Nothing Then
                Set_Print_Seikyuusyo_Customer = True
                Exit Try
            Else
                ' Without Cls_CustomerCommonInfo the loop is skipped and the rows keep whatever
                ' text they already hold, yet the function still returns True.
                If Cls_CustomerCommonInfo Is Nothing = False Then

                    ' Each customer row takes one field of Cls_CustomerCommonInfo, matched by
                    ' comparing the row index with NSD_Seikyu_CustomerAddress_Index values.
                    For TmpLoop1 = 0 To UBound(TmpEntryItems, 1)
                        Select Case TmpLoop1
                            Case NSD_SeikyuPrint.NSD_Seikyu_CustomerAddress_Index.Index_Customer_ZipCode
                                TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Cls_CustomerCommonInfo.Str_ZipCode
                            Case NSD_SeikyuPrint.NSD_Seikyu_CustomerAddress_Index.Index_Customer_Address
                                TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Cls_CustomerCommonInfo.Str_Address
                            Case NSD_SeikyuPrint.NSD_Seikyu_CustomerAddress_Index.Index_Customer_CustomerTitle
                                TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Cls_CustomerCommonInfo.Str_Name
                            Case NSD_SeikyuPrint.NSD_Seikyu_CustomerAddress_Index.Index_Customer_CustomerNo
                                TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Cls_CustomerCommonInfo.Str_No
                        End Select
                    Next TmpLoop1
                End If
            End If

            Set_Print_Seikyuusyo_Customer = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' (請求書)請求金額の印字をセットする
    ''' </summary>
    ''' <param name="ClsRef_SeikyuLayoutInfo">［I/ — ］請求書レイアウト情報クラス</param>
    ''' <returns>TRUE:正常終了  FALSE:異常終了</returns>
    ''' <remarks></remarks>
    Public Function Set_Print_Seikyuusyo_SeikyuMoney(ByRef ClsRef_SeikyuLayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo) As Boolean
        Set_Print_Seikyuusyo_SeikyuMoney = False
        Try
            Dim TmpEntryItems(,) As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo
            Dim TmpLoop1 As Integer

            ' Ensures SeikyuMoney_EntryItems_Tmp exists before the state call at the end, whose
            ' With blocks index into it and would otherwise throw.
            If ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp Is Nothing Then ClsRef_SeikyuLayoutInfo.Copy_SeikyuMoney_EntryItems_Tmp()

            TmpEntryItems = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems

            If TmpEntryItems Is Nothing Then
                Set_Print_Seikyuusyo_SeikyuMoney = True
                Exit Try
            End If

            ' Each amount row is written as plain ToString text of a Cls_New_Tbl_Saiken field;
            ' this method applies no number formatting.
            For TmpLoop1 = 0 To UBound(TmpEntryItems, 1)
                Select Case TmpLoop1
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_KurikosiMoney
                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_KurikosiMoney.ToString
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_NyuukinTotal
                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_TotalNyuukinMoney.ToString
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_TyousegouKingaku
                        ' The adjusted row is derived here as Int_KurikosiMoney minus
                        ' Int_TotalNyuukinMoney. For example, 50000 carried over with 30000
                        ' received prints 20000, and 30000 carried over with 35000 received prints
                        ' -5000.
                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = (Cls_New_Tbl_Saiken.Int_KurikosiMoney - Cls_New_Tbl_Saiken.Int_TotalNyuukinMoney).ToString
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriagekinMoney1
                        ' When the customer's Int_TaxKbn is 0, the first amount row shows
                        ' Int_UriagekinMoney4. The zero checks and position shifts in the state
                        ' function still test Int_UriagekinMoney1, so in that case the layout
                        ' follows Int_UriagekinMoney1 while the printed figure comes from
                        ' Int_UriagekinMoney4.
                        If ClsRef_SeikyuLayoutInfo.Cls_CustomerInfo.Int_TaxKbn = 0 Then
                            TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriagekinMoney4.ToString
                        Else
                            TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriagekinMoney1.ToString
                        End If
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriageTax1
                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriageTax1.ToString
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_SeikyuTotal
                        ' The total is printed from Int_SeikyuMoney as stored, not summed from the
                        ' rows, so a tax zeroed later by the state step does not change it.
                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_SeikyuMoney.ToString
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriagekinMoney2
                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriagekinMoney2.ToString
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriageTax2
                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriageTax2.ToString
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriagekinMoney3
                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriagekinMoney3.ToString
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriageTax3
                        TmpEntryItems(TmpLoop1, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriageTax3.ToString
                End Select
            Next TmpLoop1
            '----------------------------------------------------------------------------------------------------------------------
            '状態管理
            'セットした請求金額に対し
            '売上金額〜消費税のゼロ判定を行う
            '----------------------------------------------------------------------------------------------------------------------
            Set_Print_Seikyuusyo_SeikyuMoney_State(ClsRef_SeikyuLayoutInfo, TmpEntryItems)

            ' The state call just above runs after the strings are written, so a tax it zeroes
            ' changes Cls_New_Tbl_Saiken but not the tax text already set here. Its result is
            ' ignored, so this function returns True even if the positioning fails.
            Set_Print_Seikyuusyo_SeikyuMoney = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' (請求書)請求金額の印字セット後に行う
    ''' セットした請求金額を状態管理
    ''' </summary>
    ''' <param name="ClsRef_SeikyuLayoutInfo">［I/ — ］請求書レイアウト情報クラス</param>
    ''' <param name="EntryItems">［I/ — ］請求金額里音区</param>
    ''' <returns>TRUE:正常終了  FALSE:異常終了</returns>
    ''' <remarks></remarks>
    Public Function Set_Print_Seikyuusyo_SeikyuMoney_State(ByRef ClsRef_SeikyuLayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo,
                                                           ByRef EntryItems(,) As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo) As Boolean

        ' Works in two passes. First it zeroes taxes beside zero amounts when suppression is on.
        ' Then it rewrites the X/Y positions of the six amount/tax rows so that nonzero pairs move
        ' into the upper slots.
        Set_Print_Seikyuusyo_SeikyuMoney_State = False

        Try

            Dim IntIndex1 As Integer = 0
            Dim IntI2 As Integer = 0

            ' The six X/Y pairs hold the base positions read from the Tmp array:
            ' SngTokuiSikenKijyummi for amount 1, SngTokuiNetHikaekin for tax 1, SngChousei for
            ' amount 2, SngHikaekinTax for tax 2, SngTokuiRef for amount 3 and SngHikaekinTotal
            ' for tax 3.
            Dim SngTokuiSikenKijyummi_X As Single = 0.0!
            Dim SngTokuiSikenKijyummi_Y As Single = 0.0!
            Dim SngChousei_X As Single = 0.0!
            Dim SngChousei_Y As Single = 0.0!
            Dim SngTokuiNetHikaekin_X As Single = 0.0!
            Dim SngTokuiNetHikaekin_Y As Single = 0.0!
            Dim SngHikaekinTax_X As Single = 0.0!
            Dim SngHikaekinTax_Y As Single = 0.0!
            Dim SngHikaekinTotal_X As Single = 0.0!
            Dim SngHikaekinTotal_Y As Single = 0.0!
            Dim SngTokuiRef_X As Single = 0.0!
            Dim SngTokuiRef_Y As Single = 0.0!
            Dim IntLoop1 As Integer

            ' Without an amount array there is nothing to position, and the result is True.
            If EntryItems Is Nothing = True Then
                Set_Print_Seikyuusyo_SeikyuMoney_State = True
                Exit Try
            End If

            ' IntI2 is the column whose entries carry the positions, the zero-suppression flag and
            ' the trailing string, in both the Tmp source and EntryItems.
            IntI2 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_SampleData1

            IntIndex1 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriagekinMoney1
            ' Each block copies one row's base X/Y from SeikyuMoney_EntryItems_Tmp into locals. It
            ' also replaces that row's Bln_DataZeroNotOut and Str_Add_AfterString in EntryItems
            ' with the Tmp values, so changes made by the all-zero branch on an earlier call do
            ' not carry over.
            With ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(IntIndex1, IntI2)
                SngTokuiSikenKijyummi_X = .Sng_Print_X
                SngTokuiSikenKijyummi_Y = .Sng_Print_Y
                EntryItems(IntIndex1, IntI2).Bln_DataZeroNotOut = .Bln_DataZeroNotOut
                EntryItems(IntIndex1, IntI2).Str_Add_AfterString = .Str_Add_AfterString
            End With

            IntIndex1 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriageTax1
            With ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(IntIndex1, IntI2)
                SngTokuiNetHikaekin_X = .Sng_Print_X
                SngTokuiNetHikaekin_Y = .Sng_Print_Y
                EntryItems(IntIndex1, IntI2).Bln_DataZeroNotOut = .Bln_DataZeroNotOut
                EntryItems(IntIndex1, IntI2).Str_Add_AfterString = .Str_Add_AfterString
            End With

            IntIndex1 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriagekinMoney2
            With ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(IntIndex1, IntI2)
                SngChousei_X = .Sng_Print_X
                SngChousei_Y = .Sng_Print_Y
                EntryItems(IntIndex1, IntI2).Bln_DataZeroNotOut = .Bln_DataZeroNotOut
                EntryItems(IntIndex1, IntI2).Str_Add_AfterString = .Str_Add_AfterString
            End With

            IntIndex1 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriageTax2
            With ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(IntIndex1, IntI2)
                SngHikaekinTax_X = .Sng_Print_X
                SngHikaekinTax_Y = .Sng_Print_Y
                EntryItems(IntIndex1, IntI2).Bln_DataZeroNotOut = .Bln_DataZeroNotOut
                EntryItems(IntIndex1, IntI2).Str_Add_AfterString = .Str_Add_AfterString
            End With

            IntIndex1 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriagekinMoney3
            With ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(IntIndex1, IntI2)
                SngTokuiRef_X = .Sng_Print_X
                SngTokuiRef_Y = .Sng_Print_Y
                EntryItems(IntIndex1, IntI2).Bln_DataZeroNotOut = .Bln_DataZeroNotOut
                EntryItems(IntIndex1, IntI2).Str_Add_AfterString = .Str_Add_AfterString
            End With

            IntIndex1 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriageTax3
            With ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp(IntIndex1, IntI2)
                SngHikaekinTotal_X = .Sng_Print_X
                SngHikaekinTotal_Y = .Sng_Print_Y
                EntryItems(IntIndex1, IntI2).Bln_DataZeroNotOut = .Bln_DataZeroNotOut
                EntryItems(IntIndex1, IntI2).Str_Add_AfterString = .Str_Add_AfterString
            End With

            ' Visual Basic Case blocks do not fall through, so the Case lines with no body do
            ' nothing; only the three amount rows act, and only when their column 1
            ' Bln_DataZeroNotOut is True.
            For IntLoop1 = 0 To UBound(EntryItems, 1)

                Select Case IntLoop1
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriageTax3 '消費税３
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_KurikosiMoney '繰り越し
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_NyuukinTotal '入金計
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_TyousegouKingaku '繰越金額
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriagekinMoney1 '売上金額１
                        ' With suppression on and amount 1 equal to 0, tax 1 is forced to 0 in
                        ' Cls_New_Tbl_Saiken, so the tax row agrees with the suppressed amount.
                        If EntryItems(IntLoop1, 1).Bln_DataZeroNotOut = True Then
                            '------------------------------------------------------------------------------------------------
                            '★売上金額１の時、金額が０の場合
                            '売上金額１の消費税を強制的にカラにする
                            If Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 0 Then Cls_New_Tbl_Saiken.Int_UriageTax1 = 0
                            '------------------------------------------------------------------------------------------------
                        End If
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriageTax1 '消費税１
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_SeikyuTotal '請求合計
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriagekinMoney2 '売上金額２
                        ' Amount 2 follows the same rule: with suppression on and amount 2 equal
                        ' to 0, tax 2 is forced to 0.
                        If EntryItems(IntLoop1, 1).Bln_DataZeroNotOut = True Then
                            '------------------------------------------------------------------------------------------------
                            '★売上金額２の時、金額が０の場合
                            '売上金額２の消費税を強制的にカラにする
                            If Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 0 Then Cls_New_Tbl_Saiken.Int_UriageTax2 = 0
                            '------------------------------------------------------------------------------------------------
                        End If
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriageTax2 '消費税２
                    Case NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriagekinMoney3 '売上金額３

                        ' For amount 3, the column 1 flag on tax 3 is recomputed. It is False by
                        ' default and becomes True only when amount 3 is 0, in which case tax 3 is
                        ' also zeroed. On sample page 3, amount 3 is 99999, so the flag stays
                        ' False.
                        If EntryItems(IntLoop1, 1).Bln_DataZeroNotOut = True Then

                            With EntryItems(NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriageTax3, 1)

                                .Bln_DataZeroNotOut = False

                                '------------------------------------------------------------------------------------------------
                                '★売上金額３の時、金額が０の場合
                                '売上金額３の消費税を強制的にカラにする
                                If Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = 0 Then
                                    Cls_New_Tbl_Saiken.Int_UriageTax3 = 0
                                    '------------------------------------------------------------------------------------------------
                                    '消費税３がゼロの場合は、ゼロ非表示にする
                                    .Bln_DataZeroNotOut = True
                                End If

                            End With

                        End If

                End Select
            Next IntLoop1

            ' When all three amounts are 0, the first amount and tax rows get suppression off,
            ' their base positions and an empty trailing string. The rows for amounts 2 and 3 are
            ' not repositioned in this branch.
            If Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 0 AndAlso Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 0 AndAlso Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = 0 Then

                IntIndex1 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriagekinMoney1
                With EntryItems(IntIndex1, IntI2)
                    .Bln_DataZeroNotOut = False
                    .Sng_Print_X = SngTokuiSikenKijyummi_X
                    .Sng_Print_Y = SngTokuiSikenKijyummi_Y
                    .Str_Add_AfterString = ""
                End With

                IntIndex1 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriageTax1
                With EntryItems(IntIndex1, IntI2)
                    .Bln_DataZeroNotOut = False
                    .Sng_Print_X = SngTokuiNetHikaekin_X
                    .Sng_Print_Y = SngTokuiNetHikaekin_Y
                    .Str_Add_AfterString = ""
                End With

            Else
                ' Otherwise zero amounts are packed upward. If amount 1 is 0, amount 2 and tax 2
                ' take the first pair's positions, and amount 3 and tax 3 take the second pair's.
                ' Amount 1 and tax 1 still receive the first pair's positions below. For example,
                ' page 6 (0, 99999, 99999) ends with amount 2 in slot 1 and amount 3 in slot 2.
                If Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 0 Then
                    SngTokuiRef_X = SngChousei_X
                    SngTokuiRef_Y = SngChousei_Y
                    SngHikaekinTotal_X = SngHikaekinTax_X
                    SngHikaekinTotal_Y = SngHikaekinTax_Y
                    SngChousei_X = SngTokuiSikenKijyummi_X
                    SngChousei_Y = SngTokuiSikenKijyummi_Y
                    SngHikaekinTax_X = SngTokuiNetHikaekin_X
                    SngHikaekinTax_Y = SngTokuiNetHikaekin_Y
                End If
                ' If amount 2 is 0, amount 3 takes the position amount 2 now holds: slot 2 when
                ' amount 1 is nonzero (page 5), or slot 1 when amount 1 is also 0 (page 9). The
                ' order of the two Ifs matters, because swapping them would leave amount 3 in slot
                ' 2 on page 9.
                If Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 0 Then
                    SngTokuiRef_X = SngChousei_X
                    SngTokuiRef_Y = SngChousei_Y
                    SngHikaekinTotal_X = SngHikaekinTax_X
                    SngHikaekinTotal_Y = SngHikaekinTax_Y
                End If

                ' The computed positions are then written to column IntI2 of all six rows; amount
                ' 1 and tax 1 always get their unshifted base positions.
                IntIndex1 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriagekinMoney1
                With EntryItems(IntIndex1, IntI2)
                    .Sng_Print_X = SngTokuiSikenKijyummi_X
                    .Sng_Print_Y = SngTokuiSikenKijyummi_Y
                End With

                IntIndex1 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriageTax1
                With EntryItems(IntIndex1, IntI2)
                    .Sng_Print_X = SngTokuiNetHikaekin_X
                    .Sng_Print_Y = SngTokuiNetHikaekin_Y
                End With

                IntIndex1 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriagekinMoney2
                With EntryItems(IntIndex1, IntI2)
                    .Sng_Print_X = SngChousei_X
                    .Sng_Print_Y = SngChousei_Y
                End With

                IntIndex1 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriageTax2
                With EntryItems(IntIndex1, IntI2)
                    .Sng_Print_X = SngHikaekinTax_X
                    .Sng_Print_Y = SngHikaekinTax_Y
                End With

                IntIndex1 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriagekinMoney3
                With EntryItems(IntIndex1, IntI2)
                    .Sng_Print_X = SngTokuiRef_X
                    .Sng_Print_Y = SngTokuiRef_Y
                End With

                IntIndex1 = NSD_SeikyuPrint.NSD_Seikyu_PrintItem_Index.Index_SeikyuMoney_UriageTax3
                With EntryItems(IntIndex1, IntI2)
                    .Sng_Print_X = SngHikaekinTotal_X
                    .Sng_Print_Y = SngHikaekinTotal_Y
                End With
            End If

            ' Reached after all positions are written; any exception, such as a Nothing Tmp array,
            ' is swallowed and leaves False.
            Set_Print_Seikyuusyo_SeikyuMoney_State = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' (請求書)明細部分の印字行数をカウントする
    ''' </summary>
    ''' <param name="ClsRef_SeikyuLayoutInfo">［I/ — ］請求書レイアウト情報クラス</param>
    ''' <returns>TRUE:正常終了  FALSE:異常終了</returns>
    ''' <remarks></remarks>
    Public Function Check_Print_Seikyuusyo_NyuukinTotalLine(ByRef ClsRef_SeikyuLayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo) As Boolean
        Check_Print_Seikyuusyo_NyuukinTotalLine = False
        Try
            Dim TmpEntryItems(,) As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo
            Dim TmpLoop1 As Integer

            ' The count is reset on every call, so a Nothing detail array leaves it at 0 while
            ' still returning True.
            IntCls_Nyuukin_TotalLineCount = 0

            TmpEntryItems = ClsRef_SeikyuLayoutInfo.Meisai_EntryItems
            If TmpEntryItems Is Nothing Then
                Check_Print_Seikyuusyo_NyuukinTotalLine = True
                Exit Try
            End If
            ' Scans the detail rows. The first row printed in either column whose column 0 style
            ' is Style_TitleNameAndData raises the count to 1 and stops the scan, so after this
            ' call the count is always 0 or 1.
            For TmpLoop1 = 0 To UBound(TmpEntryItems, 1)
                If TmpEntryItems(TmpLoop1, 0).Bln_Print = True OrElse TmpEntryItems(TmpLoop1, 1).Bln_Print = True Then
                    If TmpEntryItems(TmpLoop1, 0).Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_TitleNameAndData Then
                        IntCls_Nyuukin_TotalLineCount += 1
                        Exit For
                    End If
                End If
            Next TmpLoop1
            ' True whether or not a matching row was found; callers read the outcome from
            ' IntCls_Nyuukin_TotalLineCount, not from the return value.
            Check_Print_Seikyuusyo_NyuukinTotalLine = True
        Catch ex As Exception

        Finally

        End Try
    End Function

#End Region

End Class
