' Fills a department-store sales slip layout with print data. SetReadDataToPrintData packs the
' header, the detail rows, the layout and the options into one NSD_DATA_VALUE_INFO and prepares
' one correction quantity per detail row. It then walks entry items 0 through 53, asks
' GetDataValue for each item's text and passes it to Cls_UriageDenpyou.SetPrintData. A
' NSDOneItemPrintInfo is created whenever none is held, and it is disposed after each item. The
' Finally block disposes any print info that is still held when the loop exits early or throws.
Option Strict Off
Option Explicit On

Imports SyneLin.CYRIBEXDataCalc


Partial Public Class NSDUriageDenpyou

    Implements System.ICloneable
    Partial Class NSDUriage_Hyakaten01
        Implements IDisposable

#Region "内部使用値"

        ''' <summary>
        ''' 印刷内容を設定
        ''' </summary>
        ''' <param name="ClsVal_HeaderData">ヘッダ情報</param>
        ''' <param name="ClsVal_MeisaiData">明細情報</param>
        ''' <param name="ClsRef_PPI">印刷情報</param>
        ''' <param name="BlnVal_SampleDataSet">true=ｻﾝﾌﾟﾙを印刷、false=実データを印刷</param>
        Public Sub SetReadDataToPrintData( _
                    ByVal ClsVal_HeaderData As CYRIBEXSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info, _
                    ByVal ClsVal_MeisaiData() As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info, _
                    ByRef ClsRef_PPI As CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo, _
                    Optional ByVal BlnVal_SampleDataSet As Boolean = False, _
                    Optional ByVal BlnVal_Preview As Boolean = False, _
                    Optional ByVal IntVal_CustomerNameStyle As CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE = CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)

            ' Declared outside the Try so that the Finally block can still reach its print info
            ' after an exception.
            Dim DataVal As NSD_DATA_VALUE_INFO = Nothing

            Try
                Dim i As Integer
                'データ値情報のインスタンスを生成
                Dim StrData As String
                Dim IntMyIndex As Integer

                i = 0
                DataVal = New NSD_DATA_VALUE_INFO
                With DataVal
                    .Cls_HeaderData = ClsVal_HeaderData
                    .Cls_MeisaiData = ClsVal_MeisaiData
                    .Cls_PPI = ClsRef_PPI
                    .Bln_SampleDataSet = BlnVal_SampleDataSet
                    .Bln_Preview = BlnVal_Preview
                    .Int_CustomerNameStyle = IntVal_CustomerNameStyle

                    '各データ独自の計算をするため、着目する情報のインデックスを取得しておく
                    '同一帳票タイプで２行目のデータがあるので
                    .Int_MyIndex = Cls_UriageDenpyou.GetExclusiveDenpyouStyleNo((CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01), .Cls_PPI.Int_LayoutNo)

                    .Cls_CalcInfo = Cls_UriageDenpyou.GetCalcInfo(.Cls_HeaderData.Str_CustomerLinkNo, CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01)

                    '可変長データ作成
                    ReDim .Str_TeiseiSuu(0 To (.Cls_MeisaiData.Length - 1))
                    If (.Bln_SampleDataSet = True) Then
                        For i = 0 To (.Str_TeiseiSuu.Length - 1)
                            ' In sample mode every row gets the sample text of entry item 30, so
                            ' the sample output does not depend on the detail contents.
                            .Str_TeiseiSuu(i) = .Cls_PPI.EntryItems(30).Str_SampleData
                        Next
                    Else
                        For i = 0 To (.Str_TeiseiSuu.Length - 1)
                            ' Real quantities have their thousands separators removed, so "1,200"
                            ' becomes "1200". Null or empty values are left as they are.
                            .Str_TeiseiSuu(i) = .Cls_MeisaiData(i).Str_TeiseiNouhinSuu
                            If (Not (String.IsNullOrEmpty(.Str_TeiseiSuu(i))) = True) Then
                                .Str_TeiseiSuu(i) = .Str_TeiseiSuu(i).Replace(",", "")
                            End If
                        Next
                    End If

                    '伝票日付の指定を取得
                    .OneDate = New CYRIBEXDate
                End With

                ' Items are handled in index order. The loop ends once the index passes 53, or
                ' when GetDataValue sets Bln_Exit.
                Do Until (DataVal.Int_ItemIndex > 53)
                    '該当項目を印刷する設定で無い場合

                    If (DataVal.Cls_PPI.EntryItems(DataVal.Int_ItemIndex).Bln_Print = False) Then

                        '仮の処理：得意先項目をサンプルに表示しない
                        If ((Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False) AndAlso (DataVal.Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName)) Then
                            ' Outside the sample program the customer name item is switched on in
                            ' the layout entry, so it prints even when the layout turned it off.
                            DataVal.Cls_PPI.EntryItems(DataVal.Int_ItemIndex).Bln_Print = True
                        Else
                            ' A skipped item must still advance the index before Continue, or the
                            ' loop would never end.
                            DataVal.Int_ItemIndex += 1
                            Continue Do
                        End If
                    End If

                    '印刷情報の作成

                    '上端・下端ラインの印刷サンプル以外は、ライン座標は同じ（印刷条件を引き継ぐ）
                    If (DataVal.Cls_PrintInfo Is Nothing = True) Then
                        ' The data array is sized from this item's maximum print data count.
                        DataVal.Cls_PrintInfo = New NSDOneItemPrintInfo(DataVal.Cls_PPI.EntryItems(DataVal.Int_ItemIndex).Int_MaxPrintDataCount)
                    End If
                    'サンプル表示するかしないか
                    DataVal.Cls_PrintInfo.BlnCls_SampleDataSet = DataVal.Bln_SampleDataSet

                    '取消線は使わないので外す
                    If (DataVal.Cls_PrintInfo.IntCls_StrikethroughLineStyle Is Nothing = False) Then
                        ' Every strikethrough slot is turned off and its style is reset to the
                        ' group item's style, so no strike line is printed.
                        For IntMyIndex = 0 To (DataVal.Cls_PrintInfo.IntCls_StrikethroughLineStyle.Length - 1)
                            DataVal.Cls_PrintInfo.BlnCls_StrikethroughLine(IntMyIndex) = False
                            DataVal.Cls_PrintInfo.IntCls_StrikethroughLineStyle(IntMyIndex) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Int_LineStyle
                        Next IntMyIndex
                    End If

                    '印刷データの取得
                    StrData = GetDataValue(DataVal)
                    ' When GetDataValue sets Bln_NotDataSet, slot 0 keeps whatever it already
                    ' holds.
                    If (DataVal.Bln_NotDataSet = False) Then
                        DataVal.Cls_PrintInfo.StrCls_Data(0) = StrData
                    End If

                    ' The exit check comes before SetPrintData, so the item that raised Bln_Exit
                    ' is never passed on. The Finally block disposes its print info.
                    If (DataVal.Bln_Exit = True) Then Exit Do

                    '印刷情報の作成
                    Cls_UriageDenpyou.SetPrintData(DataVal.Cls_PPI.EntryItems(DataVal.Int_ItemIndex), DataVal.Cls_PrintInfo, Cls_Item)
                    ' The index advances only after the item has been handed to SetPrintData.
                    DataVal.Int_ItemIndex += 1

                    'クリア
                    If (DataVal.Cls_PrintInfo Is Nothing = False) Then
                        ' Disposing here means the next item gets a new print info sized for
                        ' itself rather than reusing this one.
                        DataVal.Cls_PrintInfo.Dispose()
                        DataVal.Cls_PrintInfo = Nothing
                    End If

                Loop
            Catch ex As Exception
                ' Throw with no argument rethrows with the original stack trace, after the Finally
                ' cleanup has run.
                Throw
            Finally
                If (DataVal Is Nothing = False) AndAlso (DataVal.Cls_PrintInfo Is Nothing = False) Then
                    DataVal.Cls_PrintInfo.Dispose()
                    DataVal.Cls_PrintInfo = Nothing
                End If
                DataVal = Nothing
            End Try

        End Sub

#End Region

    End Class

End Class
