Option Explicit On

Partial Public Class NSD_OLD_FILE_CONVERT

    Partial Public Class NSD_DataLayout_Turnaround

        ''' <summary>
        ''' ターンアラウンド用の旧項目が、ヘッダ・明細・フッタのどこに置かれるか。
        ''' 旧項目の並び(OldData_DataLayoutSetNo)で、伝票の頭(DataCheck0～Bin)がヘッダ、
        ''' 商品の行(SyouhinNo～UriKin_1)が明細、合計以降(TotalSuu_0～DataCheck2)がフッタ。
        ''' </summary>
        Private Function GetOldDataHeaderStyle(ByVal IntVal_No As Integer) As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE
            ' The result starts as Style_Nothing, so any number outside the three ranges keeps it,
            ' as does an exception swallowed by the empty Catch.
            GetOldDataHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
            Try
                Select Case IntVal_No
                    ' Each Case uses To, so a number matches only if the header, detail and footer
                    ' members of OldData_DataLayoutSetNo run in ascending numeric order.
                    ' Reordering that enum changes which block an item falls into.
                    Case OldData_DataLayoutSetNo.DataCheck0 To OldData_DataLayoutSetNo.Bin
                        GetOldDataHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                    Case OldData_DataLayoutSetNo.SyouhinNo To OldData_DataLayoutSetNo.UriKin_1
                        GetOldDataHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                    Case OldData_DataLayoutSetNo.TotalSuu_0 To OldData_DataLayoutSetNo.DataCheck2
                        GetOldDataHeaderStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                End Select
            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' 合計を計算する旧項目か(総数量・原価合計・売価合計)。
        ''' </summary>
        Private Function IsOldDataTotalCalc(ByVal IntVal_No As Integer) As Boolean
            ' Only numbers from TotalSuu_0 to TotalKin_1, inclusive, give True. Footer items
            ' placed after TotalKin_1, and every header or detail item, give False.
            IsOldDataTotalCalc = False
            Try
                Select Case IntVal_No
                    Case OldData_DataLayoutSetNo.TotalSuu_0 To OldData_DataLayoutSetNo.TotalKin_1
                        IsOldDataTotalCalc = True
                End Select
            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' 数値の旧項目か(入数・数量・引合・単価・金額・合計)。
        ''' </summary>
        Private Function IsOldDataNumeric(ByVal IntVal_No As Integer) As Boolean
            ' SetOneOldToNewData uses this result to pick a default zero style. A numeric item is
            ' zero-suppressed even when its old zero flag is off.
            IsOldDataNumeric = False
            Try
                Select Case IntVal_No
                    ' IriSuu stands alone, and the three ranges are inclusive. Enum members lying
                    ' between Hikiai and GenTanka, or before IriSuu, count as non-numeric.
                    Case OldData_DataLayoutSetNo.IriSuu, _
                         OldData_DataLayoutSetNo.Suuryo_0 To OldData_DataLayoutSetNo.Hikiai, _
                         OldData_DataLayoutSetNo.GenTanka To OldData_DataLayoutSetNo.UriKin_1, _
                         OldData_DataLayoutSetNo.TotalSuu_0 To OldData_DataLayoutSetNo.TotalKin_1
                        IsOldDataNumeric = True
                End Select
            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' 旧項目一つを新しい項目に写す(NSD_OLD_FILE_CONVERT.SetOneOldToNewData のターンアラウンド用)。
        ''' </summary>
        Private Sub SetOneOldToNewData(ByVal ClsVal_MOLD As NSD_OLD_DATA, _
                                       ByVal IntVal_OldNo As Integer, _
                                       ByVal ClsVal_Old As NSD_OLD_DATA_LAYOUT_TYPE, _
                                       ByVal IntVal_CrLfCount As Integer, _
                                       ByRef ClsRef_New As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item, _
                                       ByVal BlnVal_SetStartPoint As Boolean, _
                                       ByVal BlnVal_SetKetaAndDecimal As Boolean)
            ' The empty Catch swallows exceptions, so ClsRef_New keeps whatever fields were set
            ' before the failure.
            Try
                With ClsRef_New
                    ' When the flag is False, DataStateNo is left unchanged.
                    If BlnVal_SetStartPoint = True Then
                        '旧の開始位置は１から、新は０から
                        .DataStateNo = ClsVal_Old.Int32_StartNo - 1
                    End If
                    ' DecimalSuu is copied only when the old item's decimal check is on. Otherwise
                    ' it keeps its current value, even when digit counts are being set.
                    If BlnVal_SetKetaAndDecimal = True Then
                        .DataKetaSuu = ClsVal_Old.Int32_KetaSuu
                        If ClsVal_Old.Bln_DesimalKetaCheck = True Then
                            .DecimalSuu = ClsVal_Old.Int32_DesimalKetaSuu
                        End If
                    End If

                    'ゼロ抑制設定
                    If ClsVal_Old.Bln_Zero = True Then
                        ' With the old zero flag on, ZeroIsNull picks Style_ZeroSuppress2 over
                        ' Style_ZeroSuppress.
                        If ClsVal_Old.Bln_ZeroIsNull = False Then
                            .IntCls_ZeroStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_ZERO_STYLE.Style_ZeroSuppress
                        Else
                            .IntCls_ZeroStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_ZERO_STYLE.Style_ZeroSuppress2
                        End If
                    ElseIf IsOldDataNumeric(IntVal_OldNo) = True Then
                        ' With the flag off, a numeric item such as a quantity still ends with
                        ' Style_ZeroSuppress, while a text item gets Style_NoChange.
                        .IntCls_ZeroStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_ZERO_STYLE.Style_ZeroSuppress
                    Else
                        .IntCls_ZeroStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_ZERO_STYLE.Style_NoChange
                    End If

                    '取得方法設定
                    Select Case ClsVal_MOLD.Int32_FileKind
                        ' File kind 0 fills GetNoStyle and GetNo. Kind 1 fills GetDataStyle
                        ' through ConvertGetStyle. Any other kind sets none of the three.
                        Case 0
                            .GetNoStyle = ClsVal_Old.Int16_Int_GetStyle0
                            .GetNo = ClsVal_Old.Int32_KetaSuu
                        Case 1
                            ' ConvertGetStyle maps codes 0 to 9, and any other code returns
                            ' Style_NoChange.
                            .GetDataStyle = ConvertGetStyle(ClsVal_Old.Int16_Int_GetStyle0)
                    End Select

                    '追加オブジェクト設定
                    If ClsVal_Old.Bln_AddData = True Then
                        ' A new one-element array replaces Cls_AddStyle, so any add styles the
                        ' item held before are dropped.
                        ReDim .Cls_AddStyle(0)
                        .Cls_AddStyle(0) = New NSD_DenpyoDataInfo.ItemInfo_ADDSTYLE
                        With .Cls_AddStyle(0)
                            ' The old add-space style is shifted up by one, so an old value of 0
                            ' is stored as 1.
                            .IntCls_AddDataStyle = (ClsVal_Old.Int16_AddSpaceStrStyle + 1)
                            .IntCls_AddDataStyleCount = ClsVal_Old.Int32_AddSpaceCount
                            If BlnVal_SetStartPoint = True Then
                                ' The additional part has its own start position and digit count.
                                ' It uses the same 1-based to 0-based shift, so an old StartNo2 of
                                ' 10 becomes 9.
                                .IntCls_DataStateNo = ClsVal_Old.Int32_StartNo2 - 1
                            End If
                            If BlnVal_SetKetaAndDecimal = True Then
                                .IntCls_DataKetaSuu = ClsVal_Old.Int32_KetaSuu2
                            End If
                            ' The add style follows the same file-kind split as the main item. For
                            ' kind 1 it reads Int16_Int_GetStyle1 rather than Int16_Int_GetStyle0.
                            Select Case ClsVal_MOLD.Int32_FileKind
                                Case 0
                                    .GetNoStyle = ClsVal_Old.Int16_Int_GetStyle0
                                    .GetNo = ClsVal_Old.Int32_KetaSuu
                                Case 1
                                    .IntCls_GetDataStyle = ConvertGetStyle(ClsVal_Old.Int16_Int_GetStyle1)
                            End Select
                        End With
                    End If

                    ' This is set whether or not add data exists, unless an earlier step threw.
                    .IntCls_AddBeforeCrLf = IntVal_CrLfCount
                End With
            Catch ex As Exception

            End Try
        End Sub

    End Class

End Class
