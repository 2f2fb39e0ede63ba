' Turns one header record and its detail records into print data for a printer layout.
' SetReadDataToPrintData packs its inputs into a single NSD_DATA_VALUE_INFO that every step
' shares, prepares a Str_TeiseiSuu string for each detail row, and then walks the layout's entry
' items up to index 39. For each printable item it asks GetDataValue for the text and passes the
' result to SetPrintData. The shared object carries the current item index and the Bln_NotDataSet
' and Bln_Exit flags that steer the loop.
Option Explicit On

Partial Public Class NSDUriageDenpyou
    Implements ICloneable

    Partial Public Class NSDUriage_Kagu
        Implements IDisposable

        Public Sub SetReadDataToPrintData(ByVal ClsVal_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info, _
                                          ByVal ClsVal_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info, _
                                          ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, _
                                          Optional BlnVal_SampleDataSet As Boolean = False, _
                                          Optional BlnVal_Preview As Boolean = False, _
                                          Optional ByVal IntVal_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE _
                                            = NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)
            Dim ClsP_Data As NSD_DATA_VALUE_INFO = Nothing

            Try

                Dim Int_HantyukiSu As Integer

                Int_HantyukiSu = 0
                ClsP_Data = New NSD_DATA_VALUE_INFO

                With ClsP_Data
                    .Cls_HeaderData = ClsVal_HeaderData
                    .Cls_MeisaiData = ClsVal_MeisaiData
                    .Cls_PPI = ClsRef_PPI
                    .Bln_SampleDataSet = BlnVal_SampleDataSet
                    .Bln_Preview = BlnVal_Preview
                    .Int_CustomerNameStyle = IntVal_CustomerNameStyle

                    ' The style number depends on both the D_Kagu header kind and the layout
                    ' number of the layout being filled.
                    .Int_MyIndex = Cls_UriageDenpyou.GetExclusiveDenpyouStyleNo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu, .Cls_PPI.Int_LayoutNo)

                    .Cls_CalcInfo = Cls_UriageDenpyou.GetCalcInfo(.Cls_HeaderData.Str_CustomerLinkNo, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu)

                    ' The array gets one slot per detail row. An empty detail array gives
                    ' ReDim(-1), which makes a zero-length array, so both loops below are skipped.
                    ReDim .Str_TeiseiSuu(.Cls_MeisaiData.Length - 1)

                    ' In sample mode every row gets entry item 17's sample text in place of real
                    ' detail values, so a layout can be shown without real rows.
                    If .Bln_SampleDataSet = True Then

                        For Int_HantyukiSu = 0 To .Str_TeiseiSuu.Length - 1
                            .Str_TeiseiSuu(Int_HantyukiSu) = .Cls_PPI.EntryItems(17).Str_SampleData
                        Next
                    Else
                        For Int_HantyukiSu = 0 To .Str_TeiseiSuu.Length - 1
                            .Str_TeiseiSuu(Int_HantyukiSu) = .Cls_MeisaiData(Int_HantyukiSu).Str_TeiseiSuu
                            If (String.IsNullOrEmpty(.Str_TeiseiSuu(Int_HantyukiSu)) = False) Then
                                ' Thousands separators are removed, so "1,200" is stored as
                                ' "1200". Null or empty values are left as they are.
                                .Str_TeiseiSuu(Int_HantyukiSu) = .Str_TeiseiSuu(Int_HantyukiSu).Replace(",", "")
                            End If
                        Next
                    End If

                    .OneDate = New NSDDate
                End With

                ' Items whose Bln_Print is off are skipped by only advancing the index. The one
                ' exception is the customer-name item outside the sample program, which is
                ' switched on in the layout and then processed.
                Do While (ClsP_Data.Int_ItemIndex <= 39)

                    Dim StrP_PrintData As String

                    If (ClsP_Data.Cls_PPI.EntryItems(ClsP_Data.Int_ItemIndex).Bln_Print = False) Then
                        If (Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False) AndAlso _
                                          (ClsP_Data.Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName) Then
                            '2008/02/04 NF本体作成中のため顧客名を強制的に出力
                            ClsP_Data.Cls_PPI.EntryItems(ClsP_Data.Int_ItemIndex).Bln_Print = True
                        Else
                            ClsP_Data.Int_ItemIndex = ClsP_Data.Int_ItemIndex + 1
                            Continue Do
                        End If
                    End If

                    ' Cls_PrintInfo is Nothing at the start of each printed item, because it is
                    ' disposed at the end of the previous pass. Its capacity comes from the item's
                    ' Int_MaxPrintDataCount.
                    If (ClsP_Data.Cls_PrintInfo Is Nothing) Then
                        ClsP_Data.Cls_PrintInfo = New NSDOneItemPrintInfo(ClsP_Data.Cls_PPI.EntryItems(ClsP_Data.Int_ItemIndex).Int_MaxPrintDataCount)
                    End If

                    ClsP_Data.Cls_PrintInfo.BlnCls_SampleDataSet = ClsP_Data.Bln_SampleDataSet

                    ' Every strikethrough slot is reset to off and given the line style from
                    ' Cls_Item's group strikethrough settings before the value is fetched.
                    If (ClsP_Data.Cls_PrintInfo.IntCls_StrikethroughLineStyle IsNot Nothing) Then
                        For Int_HantyukiSu = 0 To ClsP_Data.Cls_PrintInfo.IntCls_StrikethroughLineStyle.Length - 1
                            ClsP_Data.Cls_PrintInfo.BlnCls_StrikethroughLine(Int_HantyukiSu) = False
                            ClsP_Data.Cls_PrintInfo.IntCls_StrikethroughLineStyle(Int_HantyukiSu) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Int_LineStyle
                        Next
                    End If

                    StrP_PrintData = GetDataValue(ClsP_Data)

                    ' When Bln_NotDataSet is True, the returned text is not written to slot 0, and
                    ' StrCls_Data keeps whatever it already holds.
                    If (ClsP_Data.Bln_NotDataSet <> True) Then
                        ClsP_Data.Cls_PrintInfo.StrCls_Data(0) = StrP_PrintData
                    End If

                    ' Bln_Exit is checked before SetPrintData, so the current item is not sent to
                    ' the layout when the loop stops.
                    If (ClsP_Data.Bln_Exit = True) Then
                        Exit Do
                    End If

                    Cls_UriageDenpyou.SetPrintData(ClsP_Data.Cls_PPI.EntryItems(ClsP_Data.Int_ItemIndex), ClsP_Data.Cls_PrintInfo, Cls_Item)

                    ClsP_Data.Int_ItemIndex = ClsP_Data.Int_ItemIndex + 1

                    If (ClsP_Data.Cls_PrintInfo IsNot Nothing) Then
                        ClsP_Data.Cls_PrintInfo.Dispose()
                        ClsP_Data.Cls_PrintInfo = Nothing
                    End If

                Loop

            Catch Ex As Exception
                Throw
            Finally
                ' This Finally block disposes the print info left over after Exit Do or an
                ' exception, because the loop's own disposal at the end of a pass is skipped in
                ' those cases.
                If ClsP_Data IsNot Nothing AndAlso ClsP_Data.Cls_PrintInfo IsNot Nothing Then
                    ClsP_Data.Cls_PrintInfo.Dispose()
                    ClsP_Data.Cls_PrintInfo = Nothing
                End If
                ClsP_Data = Nothing
            End Try
        End Sub

    End Class
End Class
