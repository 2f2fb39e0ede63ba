' Fills the print layout entries of a "Kashi" sales slip from one header record and its detail
' rows. It first packs the inputs into one CYRIBEX_DATA_VALUE_INFO holder and looks up customer
' records for several roles, using the codes and names stored in the header when a lookup finds
' nothing. It then walks the layout's entry items in index order, asks GetDataValue for each
' item's text and hands the result to SetPrintData. GetDataValue steers the loop through the
' holder's Bln_NotDataSet and Bln_Exit flags, and each item gets its own NSDOneItemPrintInfo,
' which is disposed once that item is done.
Option Strict Off
Option Explicit On

Imports SyneLin.NSD

Partial Public Class NSDUriageDenpyou
    Implements System.ICloneable


    Partial Public Class NSDUriage_Kashi
        Implements IDisposable

#Region "クラス内定数・変数定義"



#End Region

        Public Sub SetReadDataToPrintData(ByVal ClsVal_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info, _
                                           ByVal ClsVal_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info, _
                                           ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, _
                                           Optional ByVal BlnVal_SampleDataSet As Boolean = False, _
                                           Optional ByVal BlnVal_Preview As Boolean = False, _
                                           Optional ByVal IntVal_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE = _
                                           NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)
            Dim ClsLoc_Data As CYRIBEX_DATA_VALUE_INFO = Nothing

            ' Any exception ends the loop and is passed on to the caller, and items already passed
            ' to SetPrintData stay as they are.
            Try
                ' The holder carries every input and lookup result, so GetDataValue needs only
                ' this one argument to build the text for any item.
                ClsLoc_Data = New CYRIBEX_DATA_VALUE_INFO

                With ClsLoc_Data
                    .Cls_HeaderData = ClsVal_HeaderData
                    .Cls_MeisaiData = ClsVal_MeisaiData
                    .Cls_PPI = ClsRef_PPI
                    .Bln_SampleDataSet = BlnVal_SampleDataSet
                    .Bln_Preview = BlnVal_Preview
                    .Int_CustomerNameStyle = IntVal_CustomerNameStyle

                    ' The style number is resolved from the Kashi header kind together with the
                    ' layout number of the print info passed in.
                    .Int_MyIndex = Cls_UriageDenpyou.GetExclusiveDenpyouStyleNo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi, .Cls_PPI.Int_LayoutNo)
                    ' Calculation settings are keyed by the header's customer link number, the
                    ' same code used for the 得意先 lookup below.
                    .Cls_CalcInfo = Cls_UriageDenpyou.GetCalcInfo(.Cls_HeaderData.Str_CustomerLinkNo, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi)


                    '得意先データを読み込む
                    Dim ClsLoc_ReadCustomer As Object = Nothing

                    '売上先情報
                    ClsLoc_ReadCustomer = Cls_UriageDenpyou.ReadCustomerData(.Cls_HeaderData.Str_1Code, IntCls_CustomerTableFileNoList, IntCls_CustomerLinkDataIDInfo)
                    ' ReadCustomerData may return Nothing, and that result is still passed on, so
                    ' the fallback below writes into whatever Get_CustomerKashiInfo returns for a
                    ' missing record.
                    .Cls_Customer1 = Get_CustomerKashiInfo(ClsLoc_ReadCustomer)

                    ' When no record is found, the code and name captured in the header are used,
                    ' but only if at least one of them is non-empty. Both are copied even if one
                    ' is empty, and if both are empty the returned object is left unchanged.
                    If ClsLoc_ReadCustomer Is Nothing Then
                        If String.IsNullOrEmpty(.Cls_HeaderData.Str_1CodeECode) = False OrElse _
                        String.IsNullOrEmpty(.Cls_HeaderData.Str_1CodeName) = False Then
                            .Cls_Customer1.Str_ECode = CloneStringValue(.Cls_HeaderData.Str_1CodeECode)
                            .Cls_Customer1.Str_Name = CloneStringValue(.Cls_HeaderData.Str_1CodeName)
                        End If
                    End If

                    '得意先
                    ClsLoc_ReadCustomer = Cls_UriageDenpyou.ReadCustomerData(.Cls_HeaderData.Str_CustomerLinkNo, IntCls_CustomerTableFileNoList, IntCls_CustomerLinkDataIDInfo)
                    ' Same lookup-then-fallback pattern as for the sales destination, using the
                    ' customer link number and the header's 得意先 name fields.
                    .One_Customer2 = Get_CustomerKashiInfo(ClsLoc_ReadCustomer)

                    If ClsLoc_ReadCustomer Is Nothing Then
                        If String.IsNullOrEmpty(.Cls_HeaderData.Str_TokuisakiNameECode) = False OrElse _
                        String.IsNullOrEmpty(.Cls_HeaderData.Str_TokuisakiName) = False Then
                            .One_Customer2.Str_ECode = CloneStringValue(.Cls_HeaderData.Str_TokuisakiNameECode)
                            .One_Customer2.Str_Name = CloneStringValue(.Cls_HeaderData.Str_TokuisakiName)
                        End If
                    End If

                    '請求先
                    ClsLoc_ReadCustomer = Cls_UriageDenpyou.ReadCustomerData(.Cls_HeaderData.Str_3Code, IntCls_CustomerTableFileNoList, IntCls_CustomerLinkDataIDInfo)
                    ' Billing destination, using the header's 3Code fields as the fallback.
                    .One_Customer3 = Get_CustomerKashiInfo(ClsLoc_ReadCustomer)

                    If ClsLoc_ReadCustomer Is Nothing Then
                        If String.IsNullOrEmpty(.Cls_HeaderData.Str_3CodeECode) = False OrElse _
                        String.IsNullOrEmpty(.Cls_HeaderData.Str_3CodeName) = False Then
                            .One_Customer3.Str_ECode = CloneStringValue(.Cls_HeaderData.Str_3CodeECode)
                            .One_Customer3.Str_Name = CloneStringValue(.Cls_HeaderData.Str_3CodeName)
                        End If
                    End If

                    '納品先
                    ClsLoc_ReadCustomer = Cls_UriageDenpyou.ReadCustomerData(.Cls_HeaderData.Str_OtodokeCode, IntCls_CustomerTableFileNoList, IntCls_CustomerLinkDataIDInfo)
                    .One_CustomerOtodoke = Get_CustomerKashiInfo(ClsLoc_ReadCustomer)
                    ' ClsLoc_ReadCustomer is an Object, so indexing it with (0) is late-bound
                    ' under Option Strict Off. The first record supplies the common address and
                    ' phone information for the delivery destination.
                    If ClsLoc_ReadCustomer IsNot Nothing Then
                        .One_CustomerCommonOtodoke = ClsLoc_ReadCustomer(0)
                    Else
                        ' The common record is created only when missing, so the fallback address
                        ' and phone below always have a target.
                        If .One_CustomerCommonOtodoke Is Nothing Then
                            .One_CustomerCommonOtodoke = New NSDSystemTable.NSDTbl_CustomerCommonInfo
                        End If
                        ' Any one of the four header fields being non-empty triggers copying all
                        ' four, including the empty ones.
                        If String.IsNullOrEmpty(.Cls_HeaderData.Str_OtodokeCodeECode) = False OrElse _
                        String.IsNullOrEmpty(.Cls_HeaderData.Str_OtodokeCodeName) = False OrElse _
                        String.IsNullOrEmpty(.Cls_HeaderData.Str_OtodokeCodeAddress) = False OrElse _
                        String.IsNullOrEmpty(.Cls_HeaderData.Str_OtodokeCodeTEL) = False Then
                            '取込情報があればそれをセット
                            .One_CustomerOtodoke.Str_Name = CloneStringValue(.Cls_HeaderData.Str_OtodokeCodeName)
                            .One_CustomerCommonOtodoke.Str_Address = CloneStringValue(.Cls_HeaderData.Str_OtodokeCodeAddress)
                            .One_CustomerCommonOtodoke.Str_Tel_1 = CloneStringValue(.Cls_HeaderData.Str_OtodokeCodeTEL)
                            .One_CustomerOtodoke.Str_ECode = CloneStringValue(.Cls_HeaderData.Str_OtodokeCodeECode)
                        End If
                    End If

                    'チェーン店
                    ClsLoc_ReadCustomer = Cls_UriageDenpyou.ReadCustomerData(.Cls_HeaderData.Str_ChainCode, IntCls_CustomerTableFileNoList, IntCls_CustomerLinkDataIDInfo)
                    ' Chain store lookup, with the same fallback as the other customer roles.
                    .One_CustomerChain = Get_CustomerKashiInfo(ClsLoc_ReadCustomer)

                    If ClsLoc_ReadCustomer Is Nothing Then
                        If String.IsNullOrEmpty(.Cls_HeaderData.Str_ChainCodeECode) = False OrElse _
                        String.IsNullOrEmpty(.Cls_HeaderData.Str_ChainCodeName) = False Then
                            .One_CustomerChain.Str_ECode = CloneStringValue(.Cls_HeaderData.Str_ChainCodeECode)
                            .One_CustomerChain.Str_Name = CloneStringValue(.Cls_HeaderData.Str_ChainCodeName)
                        End If
                    End If

                    '訂正関係

                    ReDim .Str_TeiseiCaseSuu(.Cls_MeisaiData.Length - 1)
                    ' The correction arrays get one slot per detail row. For example, three rows
                    ' give indices 0 to 2, and an empty detail array gives empty arrays.
                    ReDim .Str_TeiseiBallSuu(.Cls_MeisaiData.Length - 1)
                    ReDim .Str_TeiseiBaraSuu(.Cls_MeisaiData.Length - 1)

                    .OneDate = New NSDDate
                End With

                ' Items are visited from Int_ItemIndex's starting value up to 68 inclusive. The
                ' index moves forward only on the skip path or after an item has been sent.
                Do While ClsLoc_Data.Int_ItemIndex <= 68

                    If ClsLoc_Data.Cls_PPI.EntryItems(ClsLoc_Data.Int_ItemIndex).Bln_Print = False Then
                        ' The forced Bln_Print = True is written into the layout entry itself, so
                        ' that entry stays marked for printing after this call.
                        If BlnPub_SampleProgram = False AndAlso _
                        ClsLoc_Data.Int_ItemIndex = CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName Then
                            'プログラム登録の場合は、取引先名（ヘッダー）は売上区分で非印字にしていても、表示する場合があるので
                            '非印字の場合でもデータを取り出す
                            ClsLoc_Data.Cls_PPI.EntryItems(ClsLoc_Data.Int_ItemIndex).Bln_Print = True
                        Else
                            ' A skipped item never creates a print info object, so there is
                            ' nothing to dispose on this path.
                            ClsLoc_Data.Int_ItemIndex += 1
                            Continue Do
                        End If
                    End If

                    If ClsLoc_Data.Cls_PrintInfo Is Nothing Then
                        ' The slot count comes from the current item's Int_MaxPrintDataCount.
                        ' Because the object is cleared after every item, a fresh one sized for
                        ' each item is normally built here.
                        ClsLoc_Data.Cls_PrintInfo = New NSDOneItemPrintInfo(ClsLoc_Data.Cls_PPI.EntryItems(ClsLoc_Data.Int_ItemIndex).Int_MaxPrintDataCount)
                    End If

                    ClsLoc_Data.Cls_PrintInfo.BlnCls_SampleDataSet = ClsLoc_Data.Bln_SampleDataSet

                    ' Every strikethrough slot is reset to off and given the group item's line
                    ' style, so an earlier item's settings cannot carry over.
                    If ClsLoc_Data.Cls_PrintInfo.IntCls_StrikethroughLineStyle IsNot Nothing Then
                        For Int_Loop As Integer = 0 To ClsLoc_Data.Cls_PrintInfo.IntCls_StrikethroughLineStyle.Length - 1
                            ClsLoc_Data.Cls_PrintInfo.BlnCls_StrikethroughLine(Int_Loop) = False
                            ClsLoc_Data.Cls_PrintInfo.IntCls_StrikethroughLineStyle(Int_Loop) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Int_LineStyle
                        Next
                    End If

                    Dim StrLoc_Data As String

                    StrLoc_Data = GetDataValue(ClsLoc_Data)

                    ' When GetDataValue sets Bln_NotDataSet, the returned string is ignored and
                    ' slot 0 keeps whatever it already holds.
                    If ClsLoc_Data.Bln_NotDataSet = False Then
                        ClsLoc_Data.Cls_PrintInfo.StrCls_Data(0) = StrLoc_Data
                    End If

                    ' Exiting here skips SetPrintData for the current item. Its print info object
                    ' is then disposed in the Finally block.
                    If ClsLoc_Data.Bln_Exit = True Then
                        Exit Do
                    End If

                    ' The entry, the filled print info and Cls_Item are passed together, and only
                    ' after that does the index advance.
                    Cls_UriageDenpyou.SetPrintData(ClsLoc_Data.Cls_PPI.EntryItems(ClsLoc_Data.Int_ItemIndex), ClsLoc_Data.Cls_PrintInfo, Cls_Item)
                    ClsLoc_Data.Int_ItemIndex += 1

                    If ClsLoc_Data.Cls_PrintInfo IsNot Nothing Then
                        ClsLoc_Data.Cls_PrintInfo.Dispose()
                        ClsLoc_Data.Cls_PrintInfo = Nothing
                    End If
                Loop

            Catch ex As Exception
                ' A bare Throw rethrows the original exception with its stack trace intact.
                Throw
            Finally
                ' This covers the print info left behind by Exit Do or by an exception thrown
                ' partway through an item.
                If ClsLoc_Data IsNot Nothing AndAlso ClsLoc_Data.Cls_PrintInfo IsNot Nothing Then
                    ClsLoc_Data.Cls_PrintInfo.Dispose()
                    ClsLoc_Data.Cls_PrintInfo = Nothing
                End If
                ClsLoc_Data = Nothing
            End Try

        End Sub


    End Class


End Class
