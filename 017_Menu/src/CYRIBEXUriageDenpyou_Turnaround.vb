' Turns one turnaround sales slip read from the database (a header record plus detail rows) into
' print data, one layout entry item at a time. SetReadDataToPrintData packs its inputs into a
' NSD_DATA_VALUE_INFO context, which GetDataValue reads and updates (Int_ItemIndex,
' Bln_NotDataSet, Bln_Exit) for each entry item. The value GetDataValue returns goes into a fresh
' NSDOneItemPrintInfo, which Cls_UriageDenpyou.SetPrintData then applies to the entry item
' together with Cls_Item. Each per-item print info is disposed before the next item, and the
' Finally block disposes any that is left when the loop ends early or throws.
Option Explicit On
Option Strict Off

Imports Microsoft.VisualBasic
Imports System
Imports CYRIBEXIchiran

Partial Public Class NSDUriageDenpyou

    Partial Public Class NSDUriage_Turnaround
        Implements IDisposable

#Region "クラス変数"

#End Region

        ''' <summary>
        ''' DBから読み込んだデータを印字する用データへセットする
        ''' </summary>
        Public Sub SetReadDataToPrintData(ClsVal_HeaderData As CYRIBEXSystemTable.NSDTbl_Uriage_Header_Turnaround_Info,
                                          ClsVal_MeisaiData() As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info,
                                          ByRef ClsRef_PPI As CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo,
                                          Optional BlnVal_SampleDataSet As Boolean = False,
                                          Optional BlnVal_Preview As Boolean = False,
                                          Optional IntVal_CustomerNameStyle As CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE = CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)
            ' Declared outside the Try so the Finally block can still reach and dispose any print
            ' info attached to it.
            Dim ClsLocal_NowDataValueInfo As NSD_DATA_VALUE_INFO = Nothing

            Try
                ' Shared loop counter, reused by the quantity fill loops and by the strikethrough
                ' reset inside the item loop.
                Dim IntLocal_XDecCnt As Integer = 0

                '初期処理中の処理
                ClsLocal_NowDataValueInfo = New NSD_DATA_VALUE_INFO

                With ClsLocal_NowDataValueInfo
                    .Cls_HeaderData = ClsVal_HeaderData
                    .Cls_MeisaiData = ClsVal_MeisaiData
                    .Cls_PPI = ClsRef_PPI
                    .Bln_SampleDataSet = BlnVal_SampleDataSet
                    .Bln_Preview = BlnVal_Preview
                    .Int_CustomerNameStyle = IntVal_CustomerNameStyle

                    ' The layout number is cast to the slip-kind enum to pick the style index for
                    ' this turnaround layout.
                    .Int_MyIndex = Cls_UriageDenpyou.GetExclusiveDenpyouStyleNo(CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround, CType(.Cls_PPI.Int_LayoutNo, CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND))
                    .Cls_CalcInfo = Cls_UriageDenpyou.GetCalcInfo(.Cls_HeaderData.Str_CustomerLinkNo, CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround)
                    ' One corrected-quantity string per detail row. A zero-length detail array
                    ' gives an empty array, and then both fill loops do nothing.
                    ReDim .Str_TeiseiSuu(.Cls_MeisaiData.Length - 1)

                    ' In sample mode every row gets the sample text of entry item 30 instead of
                    ' the row's own value.
                    If (.Bln_SampleDataSet) Then
                        For IntLocal_XDecCnt = 0 To .Str_TeiseiSuu.Length - 1
                            .Str_TeiseiSuu(IntLocal_XDecCnt) = .Cls_PPI.EntryItems(30).Str_SampleData  '数量, amount
                        Next
                    Else
                        For IntLocal_XDecCnt = 0 To .Str_TeiseiSuu.Length - 1
                            .Str_TeiseiSuu(IntLocal_XDecCnt) = .Cls_MeisaiData(IntLocal_XDecCnt).Str_TeiseiSuu
                            If (Not String.IsNullOrEmpty(.Str_TeiseiSuu(IntLocal_XDecCnt))) Then
                                ' Thousands separators are stripped, so "1,234" is stored as
                                ' "1234". Null or empty values are left unchanged.
                                .Str_TeiseiSuu(IntLocal_XDecCnt) = .Str_TeiseiSuu(IntLocal_XDecCnt).Replace(",", "")
                            End If
                        Next
                    End If

                    .OneDate = New CYRIBEXDate

                End With

                ' Walks the entry items by Int_ItemIndex up to index 59, so at most 60 items.
                ' Every path that continues advances the index. Bln_Exit, set by GetDataValue, can
                ' end the walk early.
                While (True)
                    Select Case ClsLocal_NowDataValueInfo.Int_ItemIndex
                        Case Is > 59 : Exit While
                        Case Else
                            Dim StrLocal_OneDateTmp As String = ""

                            '印字しないのか
                            If Not (ClsLocal_NowDataValueInfo.Cls_PPI.EntryItems(ClsLocal_NowDataValueInfo.Int_ItemIndex).Bln_Print) Then

                                'サンプル設定時は取引先名を必ず印刷対象とする
                                If (Not Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram) AndAlso (ClsLocal_NowDataValueInfo.Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName) Then
                                    ' Outside the sample program, the customer-name item is
                                    ' printed even when the layout turns it off. Any other
                                    ' non-printing item is skipped.
                                    ClsLocal_NowDataValueInfo.Cls_PPI.EntryItems(ClsLocal_NowDataValueInfo.Int_ItemIndex).Bln_Print = True
                                Else
                                    '次項目へ
                                    ClsLocal_NowDataValueInfo.Int_ItemIndex += 1
                                    Continue While
                                End If

                            End If

                            ' The buffer is sized to the item's maximum number of printable
                            ' values.
                            If (ClsLocal_NowDataValueInfo.Cls_PrintInfo Is Nothing) Then
                                'CYRIBEXOneItemPrintInfoをセット
                                '項目の最大印刷可能データ数を入れてインスタンスを作成
                                ClsLocal_NowDataValueInfo.Cls_PrintInfo = New NSDOneItemPrintInfo(ClsLocal_NowDataValueInfo.Cls_PPI.EntryItems(ClsLocal_NowDataValueInfo.Int_ItemIndex).Int_MaxPrintDataCount)
                            End If

                            ClsLocal_NowDataValueInfo.Cls_PrintInfo.BlnCls_SampleDataSet = ClsLocal_NowDataValueInfo.Bln_SampleDataSet

                            ' Each strikethrough slot is reset to off and to the group item's line
                            ' style, so no setting carries over into this item.
                            If Not ClsLocal_NowDataValueInfo.Cls_PrintInfo.IntCls_StrikethroughLineStyle Is Nothing Then
                                'これから印刷に使用するなら、初期クリア
                                For IntLocal_XDecCnt = 0 To ClsLocal_NowDataValueInfo.Cls_PrintInfo.IntCls_StrikethroughLineStyle.Length - 1
                                    ClsLocal_NowDataValueInfo.Cls_PrintInfo.BlnCls_StrikethroughLine(IntLocal_XDecCnt) = False
                                    ClsLocal_NowDataValueInfo.Cls_PrintInfo.IntCls_StrikethroughLineStyle(IntLocal_XDecCnt) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Int_LineStyle
                                Next
                            End If

                            ' Computes the item's value from the shared context. GetDataValue can
                            ' set Bln_NotDataSet to keep the value out of slot 0, or Bln_Exit to
                            ' stop the walk.
                            StrLocal_OneDateTmp = GetDataValue(ClsLocal_NowDataValueInfo, False, 0)

                            If Not ClsLocal_NowDataValueInfo.Bln_NotDataSet Then
                                ClsLocal_NowDataValueInfo.Cls_PrintInfo.StrCls_Data(0) = StrLocal_OneDateTmp

                            End If

                            ' Leaves before SetPrintData, so the current item is not applied.
                            ' Finally disposes its print info.
                            If ClsLocal_NowDataValueInfo.Bln_Exit Then
                                Exit While
                            End If

                            ' Applies the filled print info to the current entry item.
                            Cls_UriageDenpyou.SetPrintData(ClsLocal_NowDataValueInfo.Cls_PPI.EntryItems(ClsLocal_NowDataValueInfo.Int_ItemIndex), ClsLocal_NowDataValueInfo.Cls_PrintInfo, Cls_Item)
                            'オブジェクトの解放
                            ClsLocal_NowDataValueInfo.Int_ItemIndex += 1

                            ' Disposed for each item, so the next iteration builds a new print
                            ' info sized for its own item.
                            If Not ClsLocal_NowDataValueInfo.Cls_PrintInfo Is Nothing Then
                                ClsLocal_NowDataValueInfo.Cls_PrintInfo.Dispose()
                                ClsLocal_NowDataValueInfo.Cls_PrintInfo = Nothing
                            End If

                    End Select
                End While

            Catch ex As Exception
                ' A bare Throw keeps the original stack trace, and cleanup still runs in Finally.
                Throw
            Finally
                ' Covers the early exit and exception paths, where the current item's print info
                ' was not yet released.
                If ClsLocal_NowDataValueInfo IsNot Nothing AndAlso ClsLocal_NowDataValueInfo.Cls_PrintInfo IsNot Nothing Then
                    ClsLocal_NowDataValueInfo.Cls_PrintInfo.Dispose()
                    ClsLocal_NowDataValueInfo.Cls_PrintInfo = Nothing
                End If
                ClsLocal_NowDataValueInfo = Nothing

            End Try

        End Sub

    End Class

End Class
