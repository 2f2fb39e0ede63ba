' Fills the print-data slots of an invoice layout's item arrays, one item group at a time, before
' the invoice is printed. Set_Print_Seikyuusyo_Sample writes fixed or sample-check values for
' previews and sample runs, choosing the group by an item-style value and, for money items, by a
' page number. The other three methods write real values for the own-company, customer and
' invoice-amount groups from the date arguments, Cls_CustomerCommonInfo and Cls_New_Tbl_Saiken.
' Each method walks the first dimension of a two-dimensional item array, casts that index to a
' per-group enum to pick the slot, and writes the first print-data string in column 1 (column 0
' for the title suffix). Both money paths share the class-level Cls_New_Tbl_Saiken and call
' Set_Print_Seikyuusyo_SeikyuMoney_State, and every method catches and swallows any exception,
' returning False in that case.
Option Strict Off
Option Explicit On

Imports SyneLin

Partial Public Class NSDDenpyouPrint
	Implements IDisposable
#Region "プライベート変数"
#End Region
	'**********************************************************************************
	'関数名        　 :Public Function Set_Print_Seikyuusyo_Sample(ByRef ClsRef_SeikyuLayoutInfo As CYRIBEXPrinterPrintInfo.CYRIBEX_Seikyu_LayoutInfo, 
	'　　　　　　　　　　　　　　　　　　　　　　　　    ByVal IntVal_ItemStyle As CYRIBEX_Seikyu_PrintItem_Style, 
	'　　　　　　　　　　　　　　　　　　　　　　　　    ByVal IntVal_PageNo As Integer) As Boolean
	'処理内容　　   　:請求書アイテムの全てに印字用のデータをセットする
	'引数　()　　　　:ClsRef_SeikyuLayoutInfo　印字データを保持するクラスのオブジェクト
    'ByVal IntVal_ItemStyle As CYRIBEX_Seikyu_PrintItem_Style    アイテムの項目
	'戻り値　　　　　:True - 正常終了, False - 異常終了
	'備考　　　　　　:
	'**********************************************************************************
    Public Function Set_Print_Seikyuusyo_Sample(ByRef ClsRef_SeikyuLayoutInfo As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo, ByVal IntVal_ItemStyle As NSD_Seikyu_PrintItem_Style, ByVal IntVal_PageNo As Integer) As Boolean
        ' The result stays False if the mode check below fails or if any exception is caught, so
        ' callers cannot tell those two cases apart.
        Set_Print_Seikyuusyo_Sample = False
        Dim Cls_Date As CYRIBEXDate = Nothing
        Try
            'サンプルプログラムの場合は、実行時のサンプル
            If ClsRef_SeikyuLayoutInfo.Cls_RunInfo.Int_Mode = CYRIBEXPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview OrElse BlnPub_SampleProgram = False Then

                ' Reached only in print-preview mode or when BlnPub_SampleProgram is False; in a
                ' sample-program run outside preview nothing is filled and the function returns
                ' False.
                Cls_Date = New CYRIBEXDate

                ' Holds the chosen group's item array; it stays Nothing when the style matches
                ' none of the five cases, which leads to the early True return below.
                Dim ArrClsPPI_Item_Info(,) As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing                 'アイテム情報の配列
                'アイテムの複数指定を認める                 
                Select Case IntVal_ItemStyle
                    Case Is = NSD_Seikyu_PrintItem_Style.Style_MyCompany                                           '自社情報
                        ArrClsPPI_Item_Info = ClsRef_SeikyuLayoutInfo.MyCompany_EntryItems
                    Case Is = NSD_Seikyu_PrintItem_Style.Style_Customer                                            '顧客情報 
                        ArrClsPPI_Item_Info = ClsRef_SeikyuLayoutInfo.CustomerAddress_EntryItems
                    Case Is = NSD_Seikyu_PrintItem_Style.Style_SeikyuMoney                                         '請求金額
                        ArrClsPPI_Item_Info = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems
                        ' Cls_New_Tbl_Saiken is class-level and is also read by
                        ' Set_Print_Seikyuusyo_SeikyuMoney; it is created only when absent, so
                        ' amounts set by an earlier call remain for any page this Select does not
                        ' list.
                        If Cls_New_Tbl_Saiken Is Nothing Then Cls_New_Tbl_Saiken = New CYRIBEXSystemTable.CYRIBEXTbl_Saiken
                        Dim J As Integer = 1               '行番
                        Dim I As Integer                   '列番                           
                        ' Page 1 reads sample-check values, pages 3 to 9 set fixed patterns of
                        ' large values and zeros, and page 10 sets all zeros; page 2 and pages
                        ' above 10 keep whatever the table already holds. For example, page 4
                        ' gives 9999999 and 999999 for the first two sales and their tax, and 0
                        ' for the third.
                        Select Case IntVal_PageNo          'ページごとの請求金額
                            Case Is = 1
                                I = 3
                                ' On page 1 each sale amount and tax is converted with
                                ' ConvertInt64 from the sample-check string of the items at first
                                ' indices 3, 4, 6, 7, 8 and 9.
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = ConvertInt64(ArrClsPPI_Item_Info(I, J).Str_SampleCheckData1)  '1回目売上額
                                I = 4
                                Cls_New_Tbl_Saiken.Int_UriageTax1 = ConvertInt64(ArrClsPPI_Item_Info(I, J).Str_SampleCheckData1)       '1回目売上消費税  
                                I = 6
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = ConvertInt64(ArrClsPPI_Item_Info(I, J).Str_SampleCheckData1)  '2回目売上額
                                I = 7
                                Cls_New_Tbl_Saiken.Int_UriageTax2 = ConvertInt64(ArrClsPPI_Item_Info(I, J).Str_SampleCheckData1)       '2回目売上消費税
                                I = 8
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = ConvertInt64(ArrClsPPI_Item_Info(I, J).Str_SampleCheckData1)  '3回目売上額
                                I = 9
                                Cls_New_Tbl_Saiken.Int_UriageTax3 = ConvertInt64(ArrClsPPI_Item_Info(I, J).Str_SampleCheckData1)       '3回目売上消費税
                            Case Is = 3
                                ' The page 3 sale amounts of 99999 match the "99999" forced below
                                ' for the previous-invoice, payment and carry-over amounts on the
                                ' same page.
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 99999          '1回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax1 = 9999                '1回目売上消費税  
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 99999          '2回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax2 = 9999                '2回目売上消費税
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = 99999          '3回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax3 = 0                   '3回目売上消費税
                            Case Is = 4
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 9999999        '1回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax1 = 999999              '1回目売上消費税  
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 9999999        '2回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax2 = 999999              '2回目売上消費税
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = 0              '3回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax3 = 0                   '3回目売上消費税
                            Case Is = 5
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 9999999        '1回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax1 = 999999              '1回目売上消費税  
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 0              '2回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax2 = 0                   '2回目売上消費税
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = 99999          '3回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax3 = 0                   '3回目売上消費税
                            Case Is = 6
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 0              '1回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax1 = 0                   '1回目売上消費税  
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 99999          '2回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax2 = 9999                '2回目売上消費税
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = 99999          '3回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax3 = 0                   '3回目売上消費税
                            Case Is = 7
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 9999999        '1回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax1 = 999999              '1回目売上消費税  
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 0              '2回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax2 = 0                   '2回目売上消費税
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = 0              '3回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax3 = 0                   '3回目売上消費税
                            Case Is = 8
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 0              '1回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax1 = 0                   '1回目売上消費税  
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 99999          '2回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax2 = 9999                '2回目売上消費税
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = 0              '3回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax3 = 0                   '3回目売上消費税
                            Case Is = 9
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 0              '1回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax1 = 0                   '1回目売上消費税  
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 0              '2回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax2 = 0                   '2回目売上消費税
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = 99999          '3回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax3 = 0                   '3回目売上消費税
                            Case Is = 10
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney1 = 0              '1回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax1 = 0                   '1回目売上消費税  
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney2 = 0              '2回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax2 = 0                   '2回目売上消費税
                                Cls_New_Tbl_Saiken.Int_UriagekinMoney3 = 0              '3回目売上額
                                Cls_New_Tbl_Saiken.Int_UriageTax3 = 0                   '3回目売上消費税
                        End Select
                        ' Called with the array before the loop below writes any print data,
                        ' whereas Set_Print_Seikyuusyo_SeikyuMoney calls it only after its own
                        ' writes.
                        Set_Print_Seikyuusyo_SeikyuMoney_State(ClsRef_SeikyuLayoutInfo, ArrClsPPI_Item_Info)
                    Case Is = NSD_Seikyu_PrintItem_Style.Style_Meisai                                              '明細
                        ArrClsPPI_Item_Info = ClsRef_SeikyuLayoutInfo.Meisai_EntryItems
                    Case Is = NSD_Seikyu_PrintItem_Style.Style_PageTotal                                           'ページ計(前月繰越金額等)
                        ArrClsPPI_Item_Info = ClsRef_SeikyuLayoutInfo.PageTotal_EntryItems
                End Select

                ' A Nothing array means the layout has no items for this group, which is counted
                ' as success.
                If ArrClsPPI_Item_Info Is Nothing = True Then
                    Set_Print_Seikyuusyo_Sample = True
                    Exit Function
                End If

                For I As Integer = 0 To UBound(ArrClsPPI_Item_Info)
                    Select Case IntVal_ItemStyle
                        '自社
                        Case Is = NSD_Seikyu_PrintItem_Style.Style_MyCompany
                            Dim [ENum] As CYRIBEX_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index = CType(I, CYRIBEX_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index)
                            Select Case ([ENum])
                                Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.Index_PrintSimeDay
                                    ' In preview, both the closing day and the print day show the
                                    ' current date formatted as four-digit year, month and day
                                    ' separated by slashes.
                                    ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = Cls_Date.GetDay_DateFormat("yyyy/MM/dd", Now)
                                Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.Index_PrintDay
                                    ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = Cls_Date.GetDay_DateFormat("yyyy/MM/dd", Now)
                                Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.Index_PageNo
                                    ' IntCls_PrintPageNo is class-level, so the page number
                                    ' printed is whatever count the instance holds at the time of
                                    ' the call.
                                    ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = IntCls_PrintPageNo.ToString
                            End Select

                            '顧客
                        Case Is = NSD_Seikyu_PrintItem_Style.Style_Customer
                            Dim [ENum] As CYRIBEX_SeikyuPrint.CYRIBEX_Customer_Index = CType(I, CYRIBEX_SeikyuPrint.CYRIBEX_Customer_Index)
                            Select Case ([ENum])
                                Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_Customer_Index.Index_ZipCode
                                    ' Fixed placeholder text shows the field positions; the
                                    ' address placeholder contains vbCrLf, so it occupies two
                                    ' lines.
                                    ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = "999-9999"
                                Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_Customer_Index.Index_Address
                                    ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = "********************* 住  所  1 ******************" & vbCrLf & "********************* 住  所  2 ******************"
                                Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_Customer_Index.Index_Name
                                    ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = "● -------------  請 求 書 名 称  ------------- ●"
                                Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_Customer_Index.Index_CodeNo
                                    ' The customer code is taken from the layout's own
                                    ' sample-check data rather than from a fixed placeholder.
                                    ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = ArrClsPPI_Item_Info(I, 1).Str_SampleCheckData1
                            End Select

                            '請求金額等
                        Case Is = NSD_Seikyu_PrintItem_Style.Style_SeikyuMoney
                            Dim [ENum] As CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index = CType(I, CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index)
                            Select Case ([ENum])
                                Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_BeforeSeikyuMoney           '前月請求額
                                    ' On page 3 this amount and the next two are forced to
                                    ' "99999"; on every other page each shows its item's
                                    ' sample-check data.
                                    Select Case IntVal_PageNo '1行目
                                        Case Is = 3
                                            ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = "99999"
                                        Case Else
                                            ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = ArrClsPPI_Item_Info(I, 1).Str_SampleCheckData1
                                    End Select
                                Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_NyuukinMoney                '入金額(入金額　または　値引額とか割引額) 
                                    Select Case IntVal_PageNo '1行目
                                        Case Is = 3
                                            ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = "99999"
                                        Case Else
                                            ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = ArrClsPPI_Item_Info(I, 1).Str_SampleCheckData1
                                    End Select
                                Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_KurikosiMoney               '繰越金額
                                    Select Case IntVal_PageNo '1行目
                                        Case Is = 3
                                            ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = "99999"
                                        Case Else
                                            ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = ArrClsPPI_Item_Info(I, 1).Str_SampleCheckData1
                                    End Select
                                Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_UriageMoney                 '売上額1
                                    ' These six slots read the table values set by the page Select
                                    ' above, so on page 10 each of them prints "0".
                                    ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriagekinMoney1.ToString
                                Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_TaxMoney              '売上消費税1
                                    ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriageTax1.ToString
                                Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_SeikyuMoney                 '請求額
                                    ' The requested amount always comes from sample-check data,
                                    ' even on page 3, so it is not computed from the figures
                                    ' above.
                                    ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = ArrClsPPI_Item_Info(I, 1).Str_SampleCheckData1
                                Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_UriageMoney2                 '売上額2
                                    ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriagekinMoney2.ToString
                                Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_TaxMoney2              '売上消費税2
                                    ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriageTax2.ToString
                                Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_UriageMoney3                 '売上額3
                                    ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriagekinMoney3.ToString
                                Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_TaxMoney3              '売上消費税3
                                    ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriageTax3.ToString
                            End Select
                            '明細
                        Case Is = NSD_Seikyu_PrintItem_Style.Style_Meisai
                            ' This branch only reassigns the same array, so no detail item
                            ' receives print data in this method.
                            ArrClsPPI_Item_Info = ClsRef_SeikyuLayoutInfo.Meisai_EntryItems

                            'ページ計
                        Case Is = NSD_Seikyu_PrintItem_Style.Style_PageTotal
                            ' The page-total index is cast like the other groups, but the single
                            ' Case compares it with 0 directly.
                            Dim [ENum] As CYRIBEX_SeikyuPrint.NSD_PageTotal_Index = CType(I, CYRIBEX_SeikyuPrint.NSD_PageTotal_Index)
                            Select Case ([ENum])
                                ' Only the page-total item whose enum value is 0 receives sample
                                ' data; every other page-total item keeps its current slot.
                                Case Is = 0
                                    ArrClsPPI_Item_Info(I, 1).Str_PrintData(0) = ArrClsPPI_Item_Info(I, 1).Str_SampleCheckData1
                            End Select
                    End Select
                Next

                ' Reached only when the fill loop completes without an exception.
                Set_Print_Seikyuusyo_Sample = True
            End If
        Catch ex As Exception
        Finally
            ' Only the local reference is released; nothing else is done to the date helper.
            If Cls_Date Is Nothing = False Then
                Cls_Date = Nothing
            End If
        End Try
    End Function


	'**********************************************************************************
	'関数名        　 :Public Function Set_Print_Seikyuusyo_MyCompany(ByRef ClsRef_SeikyuLayoutInfo As CYRIBEXPrinterPrintInfo.CYRIBEX_Seikyu_LayoutInfo, _
	'　　　　　　　　　　　　　　　　　　　　　    ByVal DateVal_PrintSimeDay As Date, _
	'　　　　　　　　　　　　　　　　　　　　　    ByVal DateVal_PrintOutDay As Date) As Boolean
	'処理内容　　   　:請求書の自社情報にデータをセットする
	'引数　()　　　　:ClsRef_SeikyuLayoutInfo　印字データを保持するクラスのオブジェクト
	'　　　　　　　　 DateVal_PrintSimeDay　締め日
	'　　　　　　　　 DateVal_PrintOutDay　印字年月日
	'戻り値　　　　　:True - 正常終了, False - 異常終了
	'備考　　　　　　:
	'**********************************************************************************
	Public Function Set_Print_Seikyuusyo_MyCompany(ByRef ClsRef_SeikyuLayoutInfo As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo, ByVal DateVal_PrintSimeDay As Date, ByVal DateVal_PrintOutDay As Date) As Boolean
		' The result stays False if an exception is thrown anywhere before the loop finishes.
		Set_Print_Seikyuusyo_MyCompany = False
		Dim Cls_CYRIBEXDate As CYRIBEXDate = Nothing
		Try
            ' A Nothing array returns True immediately, before the date helper is created.
            Dim ArrClsPPI_SeikyuItem_Info(,) As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = ClsRef_SeikyuLayoutInfo.MyCompany_EntryItems
            If ArrClsPPI_SeikyuItem_Info Is Nothing = True Then
                Set_Print_Seikyuusyo_MyCompany = True
                Exit Function
            End If
			Cls_CYRIBEXDate = New CYRIBEXDate

            For I As Integer = 0 To UBound(ArrClsPPI_SeikyuItem_Info)
                Dim [ENum] As CYRIBEX_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index = CType(I, CYRIBEX_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index)
                Select Case ([ENum])
                    Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.Index_Title
                        ' PrintHikaePage is a class-level flag; when it is True, "(控え)" is set as
                        ' the text added after the title in column 0. This method does not clear
                        ' that field when the flag is False.
                        If PrintHikaePage = True Then
                            ArrClsPPI_SeikyuItem_Info(I, 0).Str_Add_OneAfterString = "(控え)"
                        End If
                    Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.Index_PageNo
                        ' The page number comes from the class-level IntCls_PrintPageNo, the same
                        ' source the sample path uses.
                        ArrClsPPI_SeikyuItem_Info(I, 1).Str_PrintData(0) = IntCls_PrintPageNo.ToString
                    Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.Index_PrintSimeDay
                        ' A date that IsDateNothing treats as empty sets the slot to Nothing
                        ' instead of a formatted string; otherwise the date is formatted with
                        ' four-digit year, month and day separated by slashes.
                        If Cls_CYRIBEXDate.IsDateNothing(DateVal_PrintSimeDay) = True Then
                            ArrClsPPI_SeikyuItem_Info(I, 1).Str_PrintData(0) = Nothing
                        Else
                            ArrClsPPI_SeikyuItem_Info(I, 1).Str_PrintData(0) = Cls_CYRIBEXDate.GetDay_DateFormat("yyyy/MM/dd", DateVal_PrintSimeDay)
                        End If
                    Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_MyCompanyInfo_Index.Index_PrintDay
                        ' The print date follows the same rule as the closing day: an empty date
                        ' gives Nothing, anything else gives the slash-separated format.
                        If Cls_CYRIBEXDate.IsDateNothing(DateVal_PrintOutDay) = True Then
                            ArrClsPPI_SeikyuItem_Info(I, 1).Str_PrintData(0) = Nothing
                        Else
                            ArrClsPPI_SeikyuItem_Info(I, 1).Str_PrintData(0) = Cls_CYRIBEXDate.GetDay_DateFormat("yyyy/MM/dd", DateVal_PrintOutDay)
                        End If
                End Select
            Next

			' Reached only after every own-company item has been visited.
			Set_Print_Seikyuusyo_MyCompany = True
        Catch ex As Exception
        Finally
            ' Only the local reference is cleared, whether the method succeeded or failed.
            If Cls_CYRIBEXDate Is Nothing = False Then Cls_CYRIBEXDate = Nothing
		End Try
	End Function

    '**********************************************************************************
    '関数名        　 :Public Function Set_Print_Seikyuusyo_Customer(ByRef ClsRef_SeikyuLayoutInfo As CYRIBEXPrinterPrintInfo.CYRIBEX_Seikyu_LayoutInfo) As Boolean
    '処理内容　　   　:請求書の顧客情報にデータをセットする
    '引数　()　　　　:ClsRef_SeikyuLayoutInfo　印字データを保持するクラスのオブジェクト
    '戻り値　　　　　:True - 正常終了, False - 異常終了
    '備考　　　　　　:
    '**********************************************************************************
    Public Function Set_Print_Seikyuusyo_Customer(ByRef ClsRef_SeikyuLayoutInfo As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo) As Boolean
        ' The result stays False only if an exception is thrown.
        Set_Print_Seikyuusyo_Customer = False
        Try
            ' A Nothing array means there are no customer items, which is treated as success.
            Dim ArrClsPPI_SeikyuItem_Info(,) As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = ClsRef_SeikyuLayoutInfo.CustomerAddress_EntryItems
            If ArrClsPPI_SeikyuItem_Info Is Nothing = True Then
                Set_Print_Seikyuusyo_Customer = True
                Exit Function
            End If
            ' When the class-level Cls_CustomerCommonInfo is Nothing, no slot is written but the
            ' function still returns True, so the slots keep whatever they held before.
            If Cls_CustomerCommonInfo Is Nothing = False Then

                For I As Integer = 0 To UBound(ArrClsPPI_SeikyuItem_Info)
                    Dim [ENum] As CYRIBEX_SeikyuPrint.CYRIBEX_Customer_Index = CType(I, CYRIBEX_SeikyuPrint.CYRIBEX_Customer_Index)
                    Select Case ([ENum])
                        Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_Customer_Index.Index_ZipCode
                            ' Zip code, address, name and number are copied as they stand, with no
                            ' formatting.
                            ArrClsPPI_SeikyuItem_Info(I, 1).Str_PrintData(0) = Cls_CustomerCommonInfo.Str_ZipCode
                        Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_Customer_Index.Index_Address
                            ArrClsPPI_SeikyuItem_Info(I, 1).Str_PrintData(0) = Cls_CustomerCommonInfo.Str_Address
                        Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_Customer_Index.Index_Name
                            ArrClsPPI_SeikyuItem_Info(I, 1).Str_PrintData(0) = Cls_CustomerCommonInfo.Str_Name
                        Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_Customer_Index.Index_CodeNo
                            ArrClsPPI_SeikyuItem_Info(I, 1).Str_PrintData(0) = Cls_CustomerCommonInfo.Str_No
                    End Select
                Next
            End If

            Set_Print_Seikyuusyo_Customer = True
        Catch ex As Exception
        Finally
        End Try
    End Function

    '**********************************************************************************
    '関数名        　 :Public Function Set_Print_Seikyuusyo_SeikyuMoney(ByRef ClsRef_SeikyuLayoutInfo As CYRIBEXPrinterPrintInfo.CYRIBEX_Seikyu_LayoutInfo) As Boolean
    '処理内容　　   　:請求書の請求額にデータをセットする
    '引数　()　　　　:ClsRef_SeikyuLayoutInfo　印字データを保持するクラスのオブジェクト
    '戻り値　　　　　:True - 正常終了, False - 異常終了
    '備考　　　　　　:
    '**********************************************************************************
    Public Function Set_Print_Seikyuusyo_SeikyuMoney(ByRef ClsRef_SeikyuLayoutInfo As CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo) As Boolean
        ' The result stays False if an exception is thrown, for example when Cls_New_Tbl_Saiken is
        ' Nothing, since this method does not create it; slots written before the throw keep their
        ' new values.
        Set_Print_Seikyuusyo_SeikyuMoney = False
        Try
            ' Copy_SeikyuMoney_EntryItems_Tmp is called only while the Tmp array is Nothing, so in
            ' this call the copy is made before any slot below is overwritten.
            If ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems_Tmp Is Nothing Then
                ClsRef_SeikyuLayoutInfo.Copy_SeikyuMoney_EntryItems_Tmp()
            End If
            ' A Nothing array returns True without reaching the state call at the end.
            Dim ArrClsPPI_SeikyuItem_Info(,) As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = ClsRef_SeikyuLayoutInfo.SeikyuMoney_EntryItems
            If ArrClsPPI_SeikyuItem_Info Is Nothing Then
                Set_Print_Seikyuusyo_SeikyuMoney = True
                Exit Function
            End If

            For I As Integer = 0 To UBound(ArrClsPPI_SeikyuItem_Info)
                Dim [ENum] As CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index = CType(I, CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index)
                Select Case ([ENum])
                    Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_BeforeSeikyuMoney       '前月請求額
                        ' The previous-invoice slot shows Int_KurikosiMoney, the same figure the
                        ' carry-over below starts from.
                        ArrClsPPI_SeikyuItem_Info(I, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_KurikosiMoney.ToString
                    Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_NyuukinMoney            '入金額(入金額　または　値引額とか割引額)
                        ArrClsPPI_SeikyuItem_Info(I, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_TotalNyuukinMoney.ToString
                    Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_KurikosiMoney           '繰越金額
                        ' The carry-over is Int_KurikosiMoney minus Int_TotalNyuukinMoney; for
                        ' example 50000 - 30000 gives "20000", and a payment larger than the
                        ' previous amount gives a negative string such as "-5000".
                        ArrClsPPI_SeikyuItem_Info(I, 1).Str_PrintData(0) = (Cls_New_Tbl_Saiken.Int_KurikosiMoney - Cls_New_Tbl_Saiken.Int_TotalNyuukinMoney).ToString
                    Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_UriageMoney             '売上額1
                        ' Int_TaxKbn comes from the layout's customer info: 0 selects
                        ' Int_UriagekinMoney4, and any other value selects Int_UriagekinMoney1;
                        ' the tax slot below is filled the same way in both cases.
                        If ClsRef_SeikyuLayoutInfo.Cls_CustomerInfo.Int_TaxKbn = 0 Then
                            ArrClsPPI_SeikyuItem_Info(I, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriagekinMoney4.ToString
                        Else
                            ArrClsPPI_SeikyuItem_Info(I, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriagekinMoney1.ToString
                        End If
                    Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_TaxMoney              '売上消費税1
                        ArrClsPPI_SeikyuItem_Info(I, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriageTax1.ToString
                    Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_SeikyuMoney           '請求額
                        ' The requested amount is taken directly from the table, not recomputed
                        ' from the slots written above.
                        ArrClsPPI_SeikyuItem_Info(I, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_SeikyuMoney.ToString
                    Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_UriageMoney2            '売上額2
                        ArrClsPPI_SeikyuItem_Info(I, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriagekinMoney2.ToString
                    Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_TaxMoney2              '売上消費税2
                        ArrClsPPI_SeikyuItem_Info(I, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriageTax2.ToString
                    Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_UriageMoney3            '売上額3
                        ArrClsPPI_SeikyuItem_Info(I, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriagekinMoney3.ToString
                    Case Is = CYRIBEX_SeikyuPrint.CYRIBEX_SeikyuMoney_Index.Index_TaxMoney3              '売上消費税3
                        ArrClsPPI_SeikyuItem_Info(I, 1).Str_PrintData(0) = Cls_New_Tbl_Saiken.Int_UriageTax3.ToString
                End Select
            Next
            ' Called only after every money slot has been written, so it sees the final print
            ' data.
            Call Set_Print_Seikyuusyo_SeikyuMoney_State(ClsRef_SeikyuLayoutInfo, ArrClsPPI_SeikyuItem_Info)
            Set_Print_Seikyuusyo_SeikyuMoney = True
        Catch ex As Exception
        Finally
        End Try
    End Function
End Class
