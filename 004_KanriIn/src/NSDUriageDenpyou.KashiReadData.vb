' Builds the printed header of a rental-stock sales slip from stored header and detail records.
' SetReadDataToPrintData gathers everything into one NSD_DATA_VALUE_INFO: the layout, the style
' number and calculation info from the enclosing NSDUriageDenpyou, and customer master records for
' five header codes. When a master record is missing, the code falls back to the codes and names
' kept in the header. It then walks the layout's header items up to index 68, asks GetDataValue
' for each printable item's text, and hands it to SetPrintData, disposing each item's print buffer
' before moving on.
Partial Public Class NSDUriageDenpyou
    Implements System.ICloneable

    Partial Public Class NSDUriage_Kashi
        Implements System.IDisposable

        ''' <summary>
        ''' Item info passed to every SetPrintData call; its group item also supplies the
        ''' strikethrough line style used to reset each print buffer.
        ''' </summary>
        Private Cls_Item As NSDUriageDenpyou.NSDUriageItemInfo
        ''' <summary>
        ''' Enclosing slip object, which supplies the style number, the customer calculation info,
        ''' the customer master reads and SetPrintData.
        ''' </summary>
        Private Cls_UriageDenpyou As NSDUriageDenpyou
        ''' <summary>
        ''' This array and the next are passed unchanged to every ReadCustomerData call, so all five
        ''' customer lookups search the same tables.
        ''' </summary>
        Private IntCls_CustomerTableFileNoList() As NSDDataFile.NSD_FILE_NO
        Private IntCls_CustomerLinkDataIDInfo() As Integer

#Region "-------------- 貸し在庫（入力した内容でヘッダ項目値を編集し返す総称関数 --------------"
        ''' <summary>
        ''' 入力されたデータからヘッダー項目の値を得る
        ''' </summary>
        ''' <param name="ClsVal_HeaderData">ヘッダ情報</param>
        ''' <param name="ClsVal_MeisaiData">明細情報</param>
        ''' <param name="ClsRef_PPI">印字定義情報(呼出し側は、SetHeaderDataToPrintData関数に渡す直前にBlnPrint項目をTrueに初期化())</param>
        Public Sub SetReadDataToPrintData(ByVal ClsVal_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info, _
                                         ByVal ClsVal_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info, _
                                         ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, _
                                         Optional ByVal BlnVal_SampleDataSet As Boolean = False, _
                                         Optional ByVal BlnVal_Preview As Boolean = False, _
                                         Optional ByVal IntVal_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE = NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)

            ' Declared outside the Try so the Finally can clear it; any exception ends the method
            ' and is passed on to the caller, leaving the items already sent to SetPrintData in
            ' place.
            Dim InfoCls As NSD_DATA_VALUE_INFO = Nothing
            Try

                'カウンタ
                Dim I As Integer = 0

                'データ情報を初期化
                InfoCls = New NSD_DATA_VALUE_INFO

                'ヘッダーデータ等を情報に割り当てる
                With InfoCls
                    'ヘッダ情報退避
                    .Cls_HeaderData = ClsVal_HeaderData

                    '明細情報退避
                    .Cls_MeisaiData = ClsVal_MeisaiData

                    '印字定義情報を情報に割り当てる
                    .Cls_PPI = ClsRef_PPI

                    'サンプルデータｾｯﾄﾌﾗｸﾞ
                    .Bln_SampleDataSet = BlnVal_SampleDataSet

                    'ﾌﾟﾚﾋﾞｭｰﾌﾗｸﾞ
                    .Bln_Preview = BlnVal_Preview

                    '入力得意先名出力指示
                    .Int_CustomerNameStyle = IntVal_CustomerNameStyle

                    'このオブジェクトのインデックス
                    .Int_MyIndex = Cls_UriageDenpyou.GetExclusiveDenpyouStyleNo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi, .Cls_PPI.Int_LayoutNo)

                    '得意先計算情報を取得する
                    .Cls_CalcInfo = Cls_UriageDenpyou.GetCalcInfo(.Cls_HeaderData.Str_CustomerLinkNo, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi)
                End With

                'コード1のマスタ情報を取得
                Dim ObjVal_Customer As Object = Nothing

                ' A Nothing result is treated as record not found, which triggers the header
                ' fallback below.
                ObjVal_Customer = Cls_UriageDenpyou.ReadCustomerData(InfoCls.Cls_HeaderData.Str_1Code, _
                                                                     Me.IntCls_CustomerTableFileNoList, _
                                                                     Me.IntCls_CustomerLinkDataIDInfo)

                ' Called even when nothing was found, and the fallback then writes into its
                ' result, so for a missing record it must still return an object.
                InfoCls.Cls_Customer1 = Me.Get_CustomerKashiInfo(ObjVal_Customer)

                If ObjVal_Customer Is Nothing Then
                    '取得できなかったらコード1のE-Codeと名称は信頼性がない可能性有り
                    If String.IsNullOrEmpty(InfoCls.Cls_HeaderData.Str_1CodeECode) = False OrElse _
                        String.IsNullOrEmpty(InfoCls.Cls_HeaderData.Str_1CodeName) = False Then
                        ' If either the E-Code or the name in the header is non-empty, both are
                        ' copied. For example, an empty E-Code with name "A" still overwrites the
                        ' E-Code with the header's empty value.
                        InfoCls.Cls_Customer1.Str_ECode = NSDLL.Mdl_LowLevelFunction.CloneStringValue(InfoCls.Cls_HeaderData.Str_1CodeECode)
                        InfoCls.Cls_Customer1.Str_Name = NSDLL.Mdl_LowLevelFunction.CloneStringValue(InfoCls.Cls_HeaderData.Str_1CodeName)
                    End If
                End If

                'データ名「得意先名」を取得
                ObjVal_Customer = Nothing
                ' Uses the same customer link number that selected the calculation info above, so
                ' the customer name and the calculation rules come from one customer.
                ObjVal_Customer = Cls_UriageDenpyou.ReadCustomerData(InfoCls.Cls_HeaderData.Str_CustomerLinkNo, _
                                                                     Me.IntCls_CustomerTableFileNoList, _
                                                                     Me.IntCls_CustomerLinkDataIDInfo)

                InfoCls.One_Customer2 = Me.Get_CustomerKashiInfo(ObjVal_Customer)

                If ObjVal_Customer Is Nothing Then
                    '取得できなかったら得意先名のE-Codeと名称は信頼性がない可能性有り
                    If String.IsNullOrEmpty(InfoCls.Cls_HeaderData.Str_TokuisakiNameECode) = False OrElse _
                        String.IsNullOrEmpty(InfoCls.Cls_HeaderData.Str_TokuisakiName) = False Then
                        InfoCls.One_Customer2.Str_ECode = NSDLL.Mdl_LowLevelFunction.CloneStringValue(InfoCls.Cls_HeaderData.Str_TokuisakiNameECode)
                        InfoCls.One_Customer2.Str_Name = NSDLL.Mdl_LowLevelFunction.CloneStringValue(InfoCls.Cls_HeaderData.Str_TokuisakiName)
                    End If
                End If

                'コード3のマスタ情報を取得(使わない関数等があるので)
                ObjVal_Customer = Nothing
                ' The third code follows the same lookup and fallback as code 1, but with its own
                ' header fields.
                ObjVal_Customer = Cls_UriageDenpyou.ReadCustomerData(InfoCls.Cls_HeaderData.Str_3Code, _
                                                                        Me.IntCls_CustomerTableFileNoList, Me.IntCls_CustomerLinkDataIDInfo)

                InfoCls.One_Customer3 = Me.Get_CustomerKashiInfo(ObjVal_Customer)

                If ObjVal_Customer Is Nothing Then
                    '取得できなかったらコード3のE-Codeと名称は信頼性がない可能性有り
                    If String.IsNullOrEmpty(InfoCls.Cls_HeaderData.Str_3CodeECode) = False OrElse _
                        String.IsNullOrEmpty(InfoCls.Cls_HeaderData.Str_3CodeName) = False Then
                        InfoCls.One_Customer3.Str_ECode = NSDLL.Mdl_LowLevelFunction.CloneStringValue(InfoCls.Cls_HeaderData.Str_3CodeECode)
                        InfoCls.One_Customer3.Str_Name = NSDLL.Mdl_LowLevelFunction.CloneStringValue(InfoCls.Cls_HeaderData.Str_3CodeName)
                    End If
                End If

                'コード2のマスタ情報を取得
                ObjVal_Customer = Nothing
                ' Unlike the other codes, this lookup also keeps the common customer record,
                ' because the address and TEL for this code come from there.
                ObjVal_Customer = Cls_UriageDenpyou.ReadCustomerData(InfoCls.Cls_HeaderData.Str_OtodokeCode, _
                                                                        Me.IntCls_CustomerTableFileNoList, Me.IntCls_CustomerLinkDataIDInfo)

                InfoCls.One_CustomerOtodoke = Me.Get_CustomerKashiInfo(ObjVal_Customer)

                If ObjVal_Customer Is Nothing = False Then
                    '取得できたら一般情報も取得
                    InfoCls.One_CustomerCommonOtodoke = DirectCast(ObjVal_Customer(0), NSDSystemTable.NSDTbl_CustomerCommonInfo)
                Else
                    '取得できなかったらコード2のE-Codeと名称は存在候補とする
                    If InfoCls.One_CustomerCommonOtodoke Is Nothing Then
                        ' Creates the common record only when none exists, so the address and TEL
                        ' assignments below always have a target.
                        InfoCls.One_CustomerCommonOtodoke = New NSDSystemTable.NSDTbl_CustomerCommonInfo
                    End If

                    ' Any one of the four header values being non-empty causes all four to be
                    ' copied, even those that are empty.
                    If String.IsNullOrEmpty(InfoCls.Cls_HeaderData.Str_OtodokeCodeECode) = False OrElse _
                        String.IsNullOrEmpty(InfoCls.Cls_HeaderData.Str_OtodokeCodeName) = False OrElse _
                        String.IsNullOrEmpty(InfoCls.Cls_HeaderData.Str_OtodokeCodeAddress) = False OrElse _
                        String.IsNullOrEmpty(InfoCls.Cls_HeaderData.Str_OtodokeCodeTEL) = False Then

                        ' The name and E-Code go into the customer info, while the address and TEL
                        ' go into the common record.
                        InfoCls.One_CustomerOtodoke.Str_Name = NSDLL.Mdl_LowLevelFunction.CloneStringValue(InfoCls.Cls_HeaderData.Str_OtodokeCodeName)
                        InfoCls.One_CustomerCommonOtodoke.Str_Address = NSDLL.Mdl_LowLevelFunction.CloneStringValue(InfoCls.Cls_HeaderData.Str_OtodokeCodeAddress)
                        InfoCls.One_CustomerCommonOtodoke.Str_Tel_1 = NSDLL.Mdl_LowLevelFunction.CloneStringValue(InfoCls.Cls_HeaderData.Str_OtodokeCodeTEL)
                        InfoCls.One_CustomerOtodoke.Str_ECode = NSDLL.Mdl_LowLevelFunction.CloneStringValue(InfoCls.Cls_HeaderData.Str_OtodokeCodeECode)
                    End If
                End If

                'チェーンのマスタ情報を取得
                ObjVal_Customer = Nothing
                ObjVal_Customer = Cls_UriageDenpyou.ReadCustomerData(InfoCls.Cls_HeaderData.Str_ChainCode, _
                                                                       Me.IntCls_CustomerTableFileNoList, Me.IntCls_CustomerLinkDataIDInfo)

                ' The chain code uses the same fallback pair of E-Code and name.
                InfoCls.One_CustomerChain = Me.Get_CustomerKashiInfo(ObjVal_Customer)

                If ObjVal_Customer Is Nothing Then
                    '取得できなかったらチェーンのE-Codeと名称は信頼性がない可能性有り
                    If String.IsNullOrEmpty(InfoCls.Cls_HeaderData.Str_ChainCodeECode) = False OrElse _
                        String.IsNullOrEmpty(InfoCls.Cls_HeaderData.Str_ChainCodeName) = False Then
                        InfoCls.One_CustomerChain.Str_ECode = NSDLL.Mdl_LowLevelFunction.CloneStringValue(InfoCls.Cls_HeaderData.Str_ChainCodeECode)
                        InfoCls.One_CustomerChain.Str_Name = NSDLL.Mdl_LowLevelFunction.CloneStringValue(InfoCls.Cls_HeaderData.Str_ChainCodeName)
                    End If
                End If

                '訂正情報格納領域を初期化
                ReDim InfoCls.Str_TeiseiCaseSuu(InfoCls.Cls_MeisaiData.Length - 1)
                ' Each of the three correction arrays gets one slot per detail row; for 3 rows,
                ' ReDim (2) gives indices 0 to 2. With no rows, ReDim (-1) gives empty arrays. If
                ' the detail array is Nothing, reading Length throws.
                ReDim InfoCls.Str_TeiseiBallSuu(InfoCls.Cls_MeisaiData.Length - 1)
                ReDim InfoCls.Str_TeiseiBaraSuu(InfoCls.Cls_MeisaiData.Length - 1)

                '日付用の変換クラスを生成
                InfoCls.OneDate = New NSDDate

                'ヘッダー項目データ書き込み
                Do Until InfoCls.Int_ItemIndex > 68

                    '印字定義情報に定義されていない項目なら次へ
                    '但し、サンプルプログラム以外で"取引先名"の時は例外的に印刷
                    If InfoCls.Cls_PPI.EntryItems(InfoCls.Int_ItemIndex).Bln_Print = False Then
                        ' Items not marked for printing are skipped. In a non-sample program the
                        ' trading partner name is the one exception: its flag is set to True and
                        ' it is processed anyway.
                        If NSDLL.Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False Then
                            If InfoCls.Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName Then
                                InfoCls.Cls_PPI.EntryItems(InfoCls.Int_ItemIndex).Bln_Print = True
                            Else
                                InfoCls.Int_ItemIndex += 1
                                Continue Do
                            End If
                        Else
                            InfoCls.Int_ItemIndex += 1
                            Continue Do
                        End If
                    End If

                    '印字データ情報領域の確保（未生成なら生成）
                    If InfoCls.Cls_PrintInfo Is Nothing Then
                        ' Each printed item gets a new buffer sized by its own maximum print data
                        ' count, because the previous one is disposed at the end of each
                        ' iteration. Skipped items never create one.
                        InfoCls.Cls_PrintInfo = New NSDUriageDenpyou.NSDOneItemPrintInfo(InfoCls.Cls_PPI.EntryItems(InfoCls.Int_ItemIndex).Int_MaxPrintDataCount)
                    End If

                    ' The sample-data flag is set again on every item, so each new buffer carries
                    ' it.
                    InfoCls.Cls_PrintInfo.BlnCls_SampleDataSet = InfoCls.Bln_SampleDataSet

                    '抹消線情報を初期化
                    If InfoCls.Cls_PrintInfo.IntCls_StrikethroughLineStyle IsNot Nothing Then
                        ' Clears every strikethrough flag and gives each line the group's style.
                        ' BlnCls_StrikethroughLine is indexed with the style array's bounds, so it
                        ' must be at least that long.
                        For I = 0 To InfoCls.Cls_PrintInfo.IntCls_StrikethroughLineStyle.Length - 1
                            InfoCls.Cls_PrintInfo.BlnCls_StrikethroughLine(I) = False
                            InfoCls.Cls_PrintInfo.IntCls_StrikethroughLineStyle(I) = Me.Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Int_LineStyle
                        Next
                    End If

                    '項目に応じた情報取得
                    Dim StrVal_One As String = GetDataValue(InfoCls)

                    ' When Bln_NotDataSet is True, the string returned by GetDataValue is
                    ' discarded and StrCls_Data(0) keeps whatever it already held.
                    If InfoCls.Bln_NotDataSet = False Then
                        InfoCls.Cls_PrintInfo.StrCls_Data(0) = StrVal_One
                    End If

                    ' Bln_Exit stops the whole method at the current item. SetPrintData is not
                    ' called for that item or any later item, and the Finally disposes the buffer.
                    If InfoCls.Bln_Exit = True Then
                        Exit Try
                    End If

                    'データセット
                    Me.Cls_UriageDenpyou.SetPrintData(InfoCls.Cls_PPI.EntryItems(InfoCls.Int_ItemIndex), _
                                                      InfoCls.Cls_PrintInfo, Me.Cls_Item)

                    'インデックスを次へセットする
                    InfoCls.Int_ItemIndex += 1

                    ' Disposing after SetPrintData, and setting the buffer to Nothing, forces the
                    ' next printed item to create a buffer of its own size.
                    If InfoCls.Cls_PrintInfo IsNot Nothing Then
                        InfoCls.Cls_PrintInfo.Dispose()
                        InfoCls.Cls_PrintInfo = Nothing
                    End If

                Loop

            Catch ex As Exception
                ' A bare Throw passes the exception on with its original stack trace.
                Throw
            Finally
                ' Disposes the print info still held for the current item, then drops the reference.
                If InfoCls IsNot Nothing AndAlso InfoCls.Cls_PrintInfo IsNot Nothing Then
                    ' Runs after Exit Try or an exception in the middle of an item, when the
                    ' current item's buffer was not yet disposed by the loop.
                    InfoCls.Cls_PrintInfo.Dispose()
                    InfoCls.Cls_PrintInfo = Nothing
                End If
                If InfoCls IsNot Nothing Then InfoCls = Nothing

            End Try

        End Sub

#End Region

    End Class

End Class
