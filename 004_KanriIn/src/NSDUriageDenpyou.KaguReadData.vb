' Fills a furniture sales slip's print layout from its header and detail records. First it packs
' the inputs, flags, style number, calculation settings and per-row correction quantities into one
' working object. Then it walks the layout entries from the working object's current item index
' through 39. For each entry it builds print info, asks GetDataValue for the text, and hands the
' result to SetPrintData on the slip object. GetDataValue and the loop share their state only
' through the working object: index, flags, quantities and the current print info.
Option Explicit On

Partial Public Class NSDUriageDenpyou
    Implements System.ICloneable

#Region "[売掛伝票データ：家具]クラス "
    Partial Public Class NSDUriage_Kagu
        Implements System.IDisposable

        '売上伝票の項目データ
        Private Cls_Item As NSDUriageItemInfo

        '売上伝票データ
        Private Cls_UriageDenpyou As NSDUriageDenpyou


        ''' <summary>
        ''' [売掛伝票データ]テーブルの読込データ[参照のみ]をプリント出力用のデータセットへ読み込む(Set, ByRef)
        ''' </summary>
        ''' <param name="ClsVal_HeaderData">引数　 IN :[売掛伝票データ　ヘッダー部]データクラス</param>
        ''' <param name="ClsVal_MeisaiData">引数　 IN :[売掛伝票データ　明細部]データクラス</param>
        ''' <param name="ClsRef_PPI">　 　引数　 IN :プリントする項目一覧[参照渡し]</param>
        ''' <param name="BlnVal_SampleDataSet">　 引数　 IN :サンプルデータセットを行うか否か(True：する,False：しない)</param>
        ''' <remarks></remarks>
        Public Sub SetReadDataToPrintData(ClsVal_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info, _
                                            ClsVal_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info, _
                                            ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, _
                                            Optional BlnVal_SampleDataSet As Boolean = False, _
                                            Optional BlnVal_Preview As Boolean = False, _
                                            Optional ByVal IntVal_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE = NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)

            ' The working object carries every input and intermediate value that GetDataValue
            ' reads, so it is filled completely before the item loop starts.
            Dim ClsLocal_DataValueInfo As NSD_DATA_VALUE_INFO = Nothing: Dim StrLocal_PrintData As String

            Try


                Dim i As Integer = 0
                'ローカル変数の初期化》》
                ClsLocal_DataValueInfo = New NSD_DATA_VALUE_INFO
                With (ClsLocal_DataValueInfo)
                    'プロパティへ設定をセットする
                    .Cls_HeaderData = ClsVal_HeaderData
                    ' The detail array must not be Nothing, because its Length sizes the
                    ' correction-quantity array below. With zero rows that array is empty and both
                    ' fill loops run no times.
                    .Cls_MeisaiData = ClsVal_MeisaiData
                    .Cls_PPI = ClsRef_PPI
                    .Bln_SampleDataSet = BlnVal_SampleDataSet
                    .Bln_Preview = BlnVal_Preview
                    .Int_CustomerNameStyle = IntVal_CustomerNameStyle
                    'ユーザー設定の伝票形式Noを取得
                    .Int_MyIndex = Cls_UriageDenpyou.GetExclusiveDenpyouStyleNo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu, .Cls_PPI.Int_LayoutNo)
                    ' Calculation settings are looked up by the header's customer link number for
                    ' the furniture slip kind.
                    .Cls_CalcInfo = Cls_UriageDenpyou.GetCalcInfo(.Cls_HeaderData.Str_CustomerLinkNo, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu)

                    '訂正数》》
                    ReDim .Str_TeiseiSuu(.Cls_MeisaiData.Length - 1)
                    'サンプルデータセット時
                    If (.Bln_SampleDataSet = True) Then
                        ' In sample mode every row gets the same sample text, taken from layout
                        ' entry 17, instead of real quantities. There is still one slot per detail
                        ' row.
                        For i = 0 To .Str_TeiseiSuu.Length - 1
                            .Str_TeiseiSuu(i) = .Cls_PPI.EntryItems(17).Str_SampleData
                        Next
                    Else
                        '*************************************************************"
                        '【訂正数】
                        '*************************************************************"
                        For i = 0 To .Str_TeiseiSuu.Length - 1
                            .Str_TeiseiSuu(i) = .Cls_MeisaiData(i).Str_TeiseiSuu

                            'データのカンマを除く
                            If (String.IsNullOrEmpty(.Str_TeiseiSuu(i)) = False) Then
                                ' Commas are stripped so a value such as "1,200" becomes "1200".
                                ' Nothing or empty values are left untouched.
                                .Str_TeiseiSuu(i) = .Str_TeiseiSuu(i).Replace(",", "") 'カンマをなしに
                            End If

                        Next
                        '*************************************************************
                    End If

                    .OneDate = New NSDDate

                End With


                '※項目の数だけ繰り返し
                While (ClsLocal_DataValueInfo.Int_ItemIndex <= 39)

                    ' Entries not flagged for printing are skipped, except the customer-name
                    ' entry. Outside the sample program that entry has its print flag forced on
                    ' and is processed.
                    If (Not ClsLocal_DataValueInfo.Cls_PPI.EntryItems(ClsLocal_DataValueInfo.Int_ItemIndex).Bln_Print) Then
                        'サンプルプログラム以外ならば得意先名を印字
                        If (Not Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram AndAlso _
                            ClsLocal_DataValueInfo.Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName) Then

                            ClsLocal_DataValueInfo.Cls_PPI.EntryItems(ClsLocal_DataValueInfo.Int_ItemIndex).Bln_Print = True

                        Else
                            ' A skipped entry only advances the index, so no print info is created
                            ' for it.
                            ClsLocal_DataValueInfo.Int_ItemIndex += 1
                            Continue While
                        End If

                    End If

                    If (ClsLocal_DataValueInfo.Cls_PrintInfo Is Nothing) Then
                        ' A new print info is built per entry, sized by that entry's maximum print
                        ' data count, because the previous one is disposed at the end of each
                        ' pass.
                        ClsLocal_DataValueInfo.Cls_PrintInfo = New NSDOneItemPrintInfo(ClsLocal_DataValueInfo.Cls_PPI.EntryItems(ClsLocal_DataValueInfo.Int_ItemIndex).Int_MaxPrintDataCount)
                    End If


                    ClsLocal_DataValueInfo.Cls_PrintInfo.BlnCls_SampleDataSet = ClsLocal_DataValueInfo.Bln_SampleDataSet

                    '初期値をセットする
                    If (Not ClsLocal_DataValueInfo.Cls_PrintInfo.IntCls_StrikethroughLineStyle Is Nothing) Then
                        ' Strikethrough flags are cleared and every line style is reset to the
                        ' group default, so GetDataValue starts from no strikethrough.
                        Dim i2 As Integer
                        For i2 = 0 To ClsLocal_DataValueInfo.Cls_PrintInfo.IntCls_StrikethroughLineStyle.Length - 1
                            ClsLocal_DataValueInfo.Cls_PrintInfo.BlnCls_StrikethroughLine(i2) = False
                            ClsLocal_DataValueInfo.Cls_PrintInfo.IntCls_StrikethroughLineStyle(i2) = Me.Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Int_LineStyle
                        Next
                    End If

                    ' When GetDataValue sets Bln_NotDataSet, the returned string is discarded and
                    ' StrCls_Data(0) keeps its current value. When it sets Bln_Exit, the loop
                    ' stops right after this.
                    StrLocal_PrintData = GetDataValue(ClsLocal_DataValueInfo)
                    If (Not ClsLocal_DataValueInfo.Bln_NotDataSet) Then
                        ClsLocal_DataValueInfo.Cls_PrintInfo.StrCls_Data(0) = StrLocal_PrintData
                    End If

                    '印字すべきデータが存在したので終了《
                    If (ClsLocal_DataValueInfo.Bln_Exit = True) Then Exit While

                    '伝票の印字情報をPrintInfoへセットする
                    Me.Cls_UriageDenpyou.SetPrintData(ClsLocal_DataValueInfo.Cls_PPI.EntryItems(ClsLocal_DataValueInfo.Int_ItemIndex), ClsLocal_DataValueInfo.Cls_PrintInfo, Me.Cls_Item)

                    ' The index advances only after the entry has been written. On an early exit
                    ' neither step happens and the current print info is left undisposed.
                    ClsLocal_DataValueInfo.Int_ItemIndex += 1

                    '展開しているクラス変数を開放する
                    If (Not ClsLocal_DataValueInfo.Cls_PrintInfo Is Nothing) Then
                        ' Clearing the reference makes the next pass build fresh print info for
                        ' its own entry.
                        ClsLocal_DataValueInfo.Cls_PrintInfo.Dispose() : ClsLocal_DataValueInfo.Cls_PrintInfo = Nothing
                    End If

                End While
            Catch expReturn As System.Exception
                ' Exceptions reach the caller unchanged with their original stack. The Finally
                ' only drops the local reference.
                Throw
            Finally
                ClsLocal_DataValueInfo = Nothing
            End Try

        End Sub

    End Class
#End Region

End Class
