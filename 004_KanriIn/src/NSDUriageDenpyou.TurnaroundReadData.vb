' Converts one turnaround sales slip, made of a header and its detail rows, into print data for
' the layout held in ClsRef_PPI. All inputs go into one NSD_DATA_VALUE_INFO work object, the
' correction quantities of the rows are prepared, and then the layout's entry items are walked by
' index up to 59. For each printable item a NSDOneItemPrintInfo is built, GetDataValue gives its
' text, and Cls_UriageDenpyou.SetPrintData receives the result. After each GetDataValue call the
' loop reads the Bln_NotDataSet and Bln_Exit flags on the shared work object. The per-item print
' info is disposed after each item or, failing that, in Finally.
Option Explicit On

Imports Microsoft.VisualBasic.ControlChars

Partial Public Class NSDUriageDenpyou
    ''' <summary>帳(進行中)/戻し(終了)対象、データ明細情報データ</summary>
    Partial Public Class NSDUriage_Turnaround
        Implements IDisposable

        ''' <summary>帳(進行中)/戻し(終了)対象、売上データをPrintDataに変換する</summary>
        ''' <param name="ClsVal_HeaderData"> ヘッダーデータ </param>
        ''' <param name="ClsVal_MeisaiData"> 明細データ </param>
        ''' <param name="ClsRef_PPI">出力対象データ</param>
        ''' <param name="BlnVal_SampleDataSet" >　サンプルデータをセットすることを示すフラグ(省略可) </param>
        ''' <param name="BlnVal_Preview" > プレビューか </param>
        Public Sub SetReadDataToPrintData(ByVal ClsVal_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_Turnaround_Info, _
                                          ByVal ClsVal_MeisaiData As NSDSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info(), _
                                          ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, _
                                          Optional ByVal BlnVal_SampleDataSet As Boolean = False, _
                                          Optional ByVal BlnVal_Preview As Boolean = False, _
                                          Optional ByVal IntVal_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE _
                                            = NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)
            ' Declared outside the Try so that Finally can still dispose any print info left on
            ' it.
            Dim ClsWork_Data As NSD_DATA_VALUE_INFO = Nothing
            ' Any exception is passed on from here, so a failure ends the conversion and keeps
            ' the items already sent to SetPrintData.
            Try

                Dim IntCls_LoopMax As Integer
                Dim IntWork_I As Integer = 0
                ClsWork_Data = New NSD_DATA_VALUE_INFO
                With ClsWork_Data
                    .Cls_HeaderData = ClsVal_HeaderData
                    .Cls_MeisaiData = ClsVal_MeisaiData
                    .Cls_PPI = ClsRef_PPI
                    .Bln_SampleDataSet = BlnVal_SampleDataSet
                    .Bln_Preview = BlnVal_Preview
                    .Int_CustomerNameStyle = IntVal_CustomerNameStyle
                    ' The layout number of the output data is cast to a slip kind to pick the
                    ' style number of the turnaround slip.
                    .Int_MyIndex = Cls_UriageDenpyou.GetExclusiveDenpyouStyleNo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround, CType(.Cls_PPI.Int_LayoutNo, NSD_DenpyoDataInfo.NSD_DENPYOU_KIND))
                    ' The calculation info is looked up by the header's customer link number.
                    .Cls_CalcInfo = Cls_UriageDenpyou.GetCalcInfo(.Cls_HeaderData.Str_CustomerLinkNo, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround)
                    ' One slot is made per detail row, so an empty detail array gives an empty
                    ' array and neither fill loop runs. A Nothing detail array throws here.
                    ReDim .Str_TeiseiSuu(.Cls_MeisaiData.Length - 1)
                    If .Bln_SampleDataSet Then
                        For IntWork_I = 0 To .Str_TeiseiSuu.Length - 1
                            ' In sample mode every row shows the sample data of entry item 30, not
                            ' its real value.
                            .Str_TeiseiSuu(IntWork_I) = .Cls_PPI.EntryItems(30).Str_SampleData
                        Next
                    Else
                        For IntWork_I = 0 To .Str_TeiseiSuu.Length - 1
                            .Str_TeiseiSuu(IntWork_I) = .Cls_MeisaiData(IntWork_I).Str_TeiseiSuu
                            If Not String.IsNullOrEmpty(.Str_TeiseiSuu(IntWork_I)) Then
                                ' Thousands separators are removed, so "1,234" becomes "1234".
                                ' Null or empty values are kept as they are.
                                .Str_TeiseiSuu(IntWork_I) = .Str_TeiseiSuu(IntWork_I).Replace(",", "")
                            End If
                        Next
                    End If
                    .OneDate = New NSDDate
                End With

                ' Items whose Bln_Print is False are skipped before any print info is made.
                Do While ClsWork_Data.Int_ItemIndex <= 59
                    With ClsWork_Data
                        If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_Print = False Then
                            ' Outside the sample program, the Header_TorihikisakiName item is
                            ' always printed and its flag is set in the shared layout.
                            If Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False AndAlso .Int_ItemIndex = NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName Then
                                .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_Print = True
                            Else
                                .Int_ItemIndex += 1
                                Continue Do
                            End If
                        End If
                        ' A print info left from an earlier item is reused. Otherwise a new one is
                        ' sized by the item's maximum print data count.
                        If .Cls_PrintInfo Is Nothing Then
                            .Cls_PrintInfo = New NSDOneItemPrintInfo(.Cls_PPI.EntryItems(.Int_ItemIndex).Int_MaxPrintDataCount)
                        End If
                        .Cls_PrintInfo.BlnCls_SampleDataSet = .Bln_SampleDataSet
                        ' Strikethrough flags are cleared and styles reset to the group's line
                        ' style, so no item inherits marks from the one before it.
                        If Not .Cls_PrintInfo.IntCls_StrikethroughLineStyle Is Nothing Then
                            For IntCls_LoopMax = 0 To .Cls_PrintInfo.IntCls_StrikethroughLineStyle.Length - 1
                                .Cls_PrintInfo.BlnCls_StrikethroughLine(IntCls_LoopMax) = False
                                .Cls_PrintInfo.IntCls_StrikethroughLineStyle(IntCls_LoopMax) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Int_LineStyle
                            Next
                        End If

                        'データセット
                        Dim StrCls_Data As String = GetDataValue(ClsWork_Data, False, 0)
                        ' Slot 0 keeps whatever it held when Bln_NotDataSet is set.
                        If .Bln_NotDataSet = False Then
                            .Cls_PrintInfo.StrCls_Data(0) = StrCls_Data
                        End If
                        ' On exit the current item is not passed to SetPrintData, and its print
                        ' info is left for Finally to dispose.
                        If .Bln_Exit Then
                            Exit Do
                        End If
                        Cls_UriageDenpyou.SetPrintData(.Cls_PPI.EntryItems(.Int_ItemIndex), .Cls_PrintInfo, Cls_Item)
                        .Int_ItemIndex += 1
                        ' Each item gets a fresh print info on the next pass.
                        If Not .Cls_PrintInfo Is Nothing Then
                            .Cls_PrintInfo.Dispose()
                            .Cls_PrintInfo = Nothing
                        End If
                    End With
                Loop
            Catch ex As Exception
                'エラーは出さない
                Throw
            Finally
                ' Covers both an early exit and an exception thrown while an item was being built.
                If Not ClsWork_Data Is Nothing AndAlso Not ClsWork_Data.Cls_PrintInfo Is Nothing Then
                    ClsWork_Data.Cls_PrintInfo.Dispose()
                    ClsWork_Data.Cls_PrintInfo = Nothing
                End If
                ClsWork_Data = Nothing
            End Try
        End Sub

    End Class

End Class
