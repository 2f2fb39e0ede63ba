' Sets up the lending (貸出) slip style of the sales slip: it defines the print item indices, a
' holder class for the data one item needs while it is printed, and the setup calls for the layout
' and the customer tables. Init_DenpyouStyleNo stores the style number in IntCls_StyleNo and
' creates the style's information folder once. Init_Item then copies that number into the layout
' and fills one entry per item index through Set_Item. Init_CustomerInfo finds where the lending
' customer table sits in the read list, and Get_CustomerKashiInfo uses that position. Every method
' catches and discards its own exceptions.
Option Explicit On

Imports System.IO
Partial Public Class NSDUriageDenpyou
    Implements System.ICloneable

    Partial Public Class NSDUriage_Kashi
        Implements IDisposable

        ''' <summary>
        '''  伝票スタイル番号
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum CYRIBEX_DenpyouStyleNo
            ''' <summary>
            ''' Zero is the only style this slip type defines.
            ''' </summary>
            D_Kashi = 0         '貸出
        End Enum

        ''' <summary>
        '''  データを表示するインデックス
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum CYRIBEX_UriageDenpyou_Data_PrintState_Index
            ''' <summary>
            ''' No values are given, so members count from 0. Each index is its comment's number
            ''' minus one: HeaderInfo is 0 although its comment reads 01.
            ''' </summary>
            HeaderInfo                              '01.ヘッダー情報	
            Header_TokuisakiNo                      '02.得意先№	
            Header_TokuisakiName                    '03.得意先	
            Header_TokuisakiECode                   '04.e-Code	
            Header_1CodeNo                          '05.1次コード№	
            Header_1CodeName                        '06.1次コード名	
            Header_1CodeECode                       '07.e-codeΩ	
            Header_3CodeNo                          '08.3次コード№	
            Header_3CodeName                        '09.3次コード名	
            Header_3CodeECode                       '10.e-codeΣ	
            Header_OtodokeCodeNo                    '11.お届先№	
            Header_OtodokeCodeName                  '12.お届先	
            Header_OtodokeCodeECode                 '13.e-codeΞ	
            Header_OtodokeCodeAddress               '14.お届先住所	
            Header_OtodokeCodeTEL                   '15.お届先TEL	
            Header_ChainCodeNo                      '16.チェーンコード№	
            Header_ChainCodeName                    '17.チェーン	
            Header_ChainCodeECode                   '18.e-codeΦ	
            Header_TorihikisakiCode                 '19.取引先№	
            Header_TorihikisakiName                 '20.取引先	
            Header_MakerCode                        '21.メーカーコード	
            Header_ShiireYMD                        '22.仕入日付	
            Header_ShiireDenpyouNo                  '23.仕入伝票№	
            Header_OroshiYMD                        '24.卸売上日付	
            Header_OroshiDenpyouNo                  '25.卸売上伝票№	
            ''' <summary>
            ''' MeisaiInfo is 25, so the detail items run from 26 to 43.
            ''' </summary>
            MeisaiInfo                              '26.明細情報	
            Meisai_GoodsNo                          '27.商品№	
            Meisai_OrosiNewDay                      '28.卸しN価日付	
            Meisai_GoodsName                        '29.品名	
            Meisai_CommonCode                       '30.共通コード	
            Meisai_Contents1                        '31.内容①	
            Meisai_Contents2                        '32.内容②	
            Meisai_NiawaseCaseSuu                   '33.合わせケース数	
            Meisai_CaseSuu                          '34.ケース数	
            Meisai_NiawaseBallSuu                   '35.合わせボール数	
            Meisai_BallSuu                          '36.ボール数	
            Meisai_BaraSuu                          '37.バラ数	
            Meisai_Hikiai                           '38.引合	
            Meisai_NoTaxTanka                       '39.定価	
            Meisai_NoTaxKin                         '40.定金額	
            Meisai_BaikaTanka                       '41.売上単価	
            Meisai_BaikaKin                         '42.売上金額	
            Meisai_SyoumiDay                        '43.賞味期限	
            Meisai_MeisaiBikou                      '44.明細備考	
            ''' <summary>
            ''' FooterInfo is 44, so the footer items run from 45 to 65.
            ''' </summary>
            FooterInfo                              '45.フッター情報	
            Footer_TorihikiKbn                      '46.取引区分	
            Footer_SenyouDenpyoDay                  '47.専用伝票Day	
            Footer_SenyouDenpyoNo                   '48.専用伝票№	
            Footer_TeibanTokubai                    '49.定番・特売・EDI区分	
            Footer_MakerTeiseiDay                   '50.ﾒｰｶｰ訂正日付	
            Footer_MakerTeiseiDNo                   '51.ﾒｰｶｰ訂正№	
            Footer_OroshiTeiseiDay                  '52.卸訂正日付	
            Footer_OroshiTeiseiDNo                  '53.卸訂正№	
            Footer_Tekiyo1                          '54.摘要①	
            Footer_Tekiyo2                          '55.摘要②	
            Footer_TotalNiawaseCaseSuu              '56.合計合わせケース数	
            Footer_TotalCaseSuu                     '57.合計ケース数	
            Footer_TotalNiawaseBallSuu              '58.合計合わせボール数	
            Footer_TotalBallSuu                     '59.合計ボール数	
            Footer_TotalBaraSuu                     '60.合計バラ数	
            Footer_TotalNoTaxKin                    '61.合計定金額	
            Footer_TeiseiTotalNoTaxKin              '62.訂正合計定金額	
            Footer_TotalBakiaKin                    '63.合計売上金額	
            Footer_TotalBakiaTax                    '64.合計消費税	
            Footer_TotalTeiseiBakiaKin              '65.訂正合計売上金額	
            Footer_TotalTeiseiBakiaTax              '66.訂正合計消費税	
            ''' <summary>
            ''' OtherInfo is 66, and Other_SeikyuDay after it is 68.
            ''' </summary>
            OtherInfo                               '67.その他Info	
            Other_JisyaDenpyouNo                    '68.自社伝票№	
            Other_SeikyuDay                         '69.請求日付	
            '------------------------------------------------------------------------
            StartIndex = HeaderInfo
            ''' <summary>
            ''' Init_Item uses MaxIndex as the upper bound of the EntryItems array, so the array has
            ''' MaxIndex + 1 = 69 slots, one for each member from 0 to 68. A member added after
            ''' Other_SeikyuDay gets no slot unless MaxIndex is moved to it.
            ''' </summary>
            MaxIndex = Other_SeikyuDay
        End Enum

        ''' <summary>
        ''' 印刷データセットクラス
        ''' </summary>
        ''' <remarks></remarks>
        Private Class CYRIBEX_DATA_VALUE_INFO
            ''' <summary>
            ''' 終了する
            ''' </summary>
            ''' <remarks></remarks>
            Friend Bln_Exit As Boolean = False

            ''' <summary>
            ''' データ未設定
            ''' </summary>
            ''' <remarks></remarks>
            Friend Bln_NotDataSet As Boolean = False

            ''' <summary>
            ''' 項目インデックス
            ''' </summary>
            ''' <remarks></remarks>
            Friend Int_ItemIndex As CYRIBEX_UriageDenpyou_Data_PrintState_Index = CYRIBEX_UriageDenpyou_Data_PrintState_Index.HeaderInfo

            '-------------------------------------------------------------
            'サルベージデータ
            '-------------------------------------------------------------

            ''' <summary>
            ''' ヘッダーデータ
            ''' </summary>
            ''' <remarks></remarks>
            Friend Cls_HeaderData As CYRIBEXSystemTable.NSDTbl_Uriage_Header_Kashi_Info

            ''' <summary>
            ''' 明細情報
            ''' </summary>
            ''' <remarks></remarks>
            Friend Cls_MeisaiData() As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info

            ''' <summary>
            ''' 印刷情報
            ''' </summary>
            ''' <remarks></remarks>
            Friend Cls_PPI As CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo

            ''' <summary>
            ''' サンプルデータセット
            ''' </summary>
            ''' <remarks></remarks>
            Friend Bln_SampleDataSet As Boolean

            ''' <summary>
            ''' プレビューか
            ''' </summary>
            ''' <remarks></remarks>
            Friend Bln_Preview As Boolean

            ''' <summary>
            ''' 生成-CSVファイルの得意先名出力スタイル
            ''' </summary>
            ''' <remarks></remarks>
            Friend Int_CustomerNameStyle As CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE

            ''' <summary>
            ''' 基本データインデックス
            ''' </summary>
            ''' <remarks></remarks>
            Friend Int_MyIndex As CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO

            ''' <summary>
            ''' 計算データクラス
            ''' </summary>
            ''' <remarks></remarks>
            Friend Cls_CalcInfo As CYRIBEXSystemTable.NSDCalcPrintInfo

            ''' <summary>
            ''' 1項目のデータ
            ''' </summary>
            ''' <remarks></remarks>
            Friend Cls_PrintInfo As NSDOneItemPrintInfo = Nothing

            '---得意先
            Friend Cls_Customer1 As CYRIBEXSystemTable.NSDTbl_CustomerKashiInfo = Nothing
            ''' <summary>
            ''' These customer records sit beside Cls_Customer1, one for each customer level the
            ''' header prints. The delivery (お届先) record exists in two forms: the lending table
            ''' record here and the common table record below.
            ''' </summary>
            Friend One_Customer2 As CYRIBEXSystemTable.NSDTbl_CustomerKashiInfo = Nothing
            Friend One_Customer3 As CYRIBEXSystemTable.NSDTbl_CustomerKashiInfo = Nothing
            Friend One_CustomerOtodoke As CYRIBEXSystemTable.NSDTbl_CustomerKashiInfo = Nothing
            '--- 共通テーブルの得意先
            Friend One_CustomerCommonOtodoke As CYRIBEXSystemTable.NSDTbl_CustomerCommonInfo = Nothing
            ''' <summary>
            ''' The chain record uses the same lending customer table type as the other customer
            ''' levels.
            ''' </summary>
            Friend One_CustomerChain As CYRIBEXSystemTable.NSDTbl_CustomerKashiInfo = Nothing
            '---摘要
            Friend Str_TeiseiCaseSuu() As String = Nothing
            ''' <summary>
            ''' Together with Str_TeiseiCaseSuu and Str_TeiseiBaraSuu, these hold case, ball and
            ''' loose counts as string arrays, one field for each unit.
            ''' </summary>
            Friend Str_TeiseiBallSuu() As String = Nothing
            Friend Str_TeiseiBaraSuu() As String = Nothing
            '---日付
            Friend OneDate As CYRIBEXDate = Nothing
        End Class

        ''' <summary>
        ''' 印刷項目を初期化する
        ''' </summary>
        ''' <param name="ClsRef_PPI"></param>
        ''' <param name="IntVal_DenpyouStyle"></param>
        ''' <remarks></remarks>
        Public Sub Init_Item(ByRef ClsRef_PPI As CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo, ByVal IntVal_DenpyouStyle As Integer)
            Try
                ' The parameter is ByRef, so a caller that passes Nothing gets the new layout
                ' object back in its own variable.
                If ClsRef_PPI Is Nothing Then
                    ClsRef_PPI = New CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo
                End If
                ' IntCls_StyleNo is whatever Init_DenpyouStyleNo stored last, so that call should
                ' come first or the layout gets a stale style number.
                ClsRef_PPI.Int_LayoutNo = IntCls_StyleNo
                Cls_Item.IntCls_DenpyouStyleNo = IntVal_DenpyouStyle

                '---項目設定
                ClsRef_PPI.EntryItems = New CYRIBEXPrinterPrintInfo.NSDPPI_ItemInfo(CYRIBEX_UriageDenpyou_Data_PrintState_Index.MaxIndex) {}
                ' Each index is also an enum value, so slot i is built for item i. With MaxIndex
                ' at 68, the loop visits 0 to 68.
                For IntLoopCnt As Integer = 0 To ClsRef_PPI.EntryItems.Length - 1
                    ' The first failing Set_Item ends the loop, so every later slot is left as the
                    ' array created it.
                    If Set_Item(IntLoopCnt, ClsRef_PPI.EntryItems(IntLoopCnt)) = False Then
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Returns True, or False when an exception is caught.
        ''' </summary>
        Public Function Init_DenpyouStyleNo(ByVal IntVal_StyleNo As Integer) As Boolean
            ' The result starts as True and becomes False only when an exception reaches the
            ' Catch.
            Init_DenpyouStyleNo = True
            Try
                '---印刷スタイル
                IntCls_StyleNo = IntVal_StyleNo

                ' The flag makes the folder step run once. A later call with a different style
                ' number still updates IntCls_StyleNo, but the folder keeps the first number. For
                ' style 3 the folder would be InformationFolder, then the platform separator,
                ' StrPub_DenpyouStyleFolderName and "3".
                If Cls_Item.BlnCls_InitDenpyouStyleNo = False Then

                    '------------------------------------------------------------------------------------------
                    '印刷 情報
                    '------------------------------------------------------------------------------------------
                    With Cls_Item.Cls_PrinterInfo
                        '---情報フォルダ
                        .InformationFolder &= Path.DirectorySeparatorChar & StrPub_DenpyouStyleFolderName & IntVal_StyleNo.ToString

                        '---情報ファイルフォルダの作成
                        Using ClsW_File As New CYRIBEXFile
                            ' The information folder is created on disk before the flag is set.
                            ' The CYRIBEXFile helper is disposed by the Using block whether or not
                            ' creation succeeds.
                            ClsW_File.CreateFolder(Cls_Item.Cls_PrinterInfo.InformationFolder)
                        End Using
                    End With

                    ' The flag is set only after the path change and folder creation finish. If
                    ' creation throws, the flag stays False, so the next call runs the append step
                    ' again on the path that was already extended.
                    Cls_Item.BlnCls_InitDenpyouStyleNo = True
                End If
            Catch ex As Exception
                ' The style number may already be stored when this is reached, because
                ' IntCls_StyleNo is assigned before anything that can throw.
                Init_DenpyouStyleNo = False
            End Try
        End Function

        ''' <summary>
        ''' 納品書タイプを設定する
        ''' </summary>
        ''' <param name="StrVal_CustomerLinkNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetGroupNo(ByVal StrVal_CustomerLinkNo As String) As Boolean
            ' False is the result if the delegated call throws.
            GetGroupNo = False
            Try
                ' The lookup is delegated to Cls_Item with the lending style fixed, so this method
                ' can only ask about the lending slip group.
                GetGroupNo = Cls_Item.GetGroupNo(StrVal_CustomerLinkNo, CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_KashiInfo)
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' 得意先グループ情報を設定する
        ''' </summary>
        ''' <param name="ClsVal_GroupInfo"></param>
        ''' <remarks></remarks>
        Public Sub SetGroupInfo(ByVal ClsVal_GroupInfo As CYRIBEXSystemTable.NSDCustomerGroupItem_Info)
            Try
                ' Stored as given. Nothing is accepted and simply replaces the earlier group item.
                Cls_Item.GroupItemInfo = ClsVal_GroupInfo
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Fills TableNoList, IntCls_CustomerTableFileNoList and IntCls_CustomerLinkDataIDInfo
        ''' through Init_DataReadInfo. It then records the position of the lending customer table,
        ''' which Get_CustomerKashiInfo needs.
        ''' </summary>
        Private Sub Init_CustomerInfo()
            Try
                '------------------------------------------------------------------------------------------
                '各テーブル情報取得
                '------------------------------------------------------------------------------------------
                'データ情報が欲しいテーブルを指定する
                Dim TableNoList() As CYRIBEXSystemTable.TableNo = Nothing
                ' TableNoList starts as Nothing and is expected to be filled here. If it comes
                ' back Nothing, reading its Length throws and the Catch leaves the main index
                ' unchanged.
                Cls_UriageDenpyou.Init_DataReadInfo(TableNoList, IntCls_CustomerTableFileNoList, IntCls_CustomerLinkDataIDInfo)
                ' Only the first matching position counts. If there is no match,
                ' IntCls_CustomerMainIndex keeps its previous value, and Get_CustomerKashiInfo
                ' treats -1 as "not found".
                For IntLoopCnt As Integer = 0 To TableNoList.Length - 1
                    '---メインインデックス
                    If TableNoList(IntLoopCnt) = CYRIBEXSystemTable.TableNo.Tbl_CustomerKashiInfo Then
                        ' Example: if the list is {common table, lending customer table}, the
                        ' index becomes 1.
                        IntCls_CustomerMainIndex = IntLoopCnt
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' テーブルからクラスを取得する
        ''' </summary>
        ''' <param name="ObjVal_Object"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function Get_CustomerKashiInfo(ByVal ObjVal_Object As Object) As CYRIBEXSystemTable.NSDTbl_CustomerKashiInfo
            ' The result is Nothing until it is assigned below.
            Get_CustomerKashiInfo = Nothing
            Try
                ' ObjVal_Object is an Object, so Length and indexing are late bound. This only
                ' compiles with Option Strict off.
                If ObjVal_Object IsNot Nothing AndAlso
                    IntCls_CustomerMainIndex <> -1 Then
                    ' The length check keeps an index past the end from being read. For an index
                    ' of 1, a one-element row is skipped and falls through to the empty record
                    ' below.
                    If ObjVal_Object.Length > IntCls_CustomerMainIndex Then
                        ' If the element is not a lending customer record, CType throws. The Catch
                        ' then returns Nothing instead of an empty record.
                        Get_CustomerKashiInfo = CType(ObjVal_Object(IntCls_CustomerMainIndex), CYRIBEXSystemTable.NSDTbl_CustomerKashiInfo)
                    End If
                End If
                ' A missing row, an unknown index, a short row or a Nothing element all become a
                ' new empty record, so callers in these cases need no null check.
                If Get_CustomerKashiInfo Is Nothing Then
                    Get_CustomerKashiInfo = New CYRIBEXSystemTable.NSDTbl_CustomerKashiInfo
                End If
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' サンプルデータの取得
        ''' </summary>
        ''' <param name="IntVal_HeaderStyle">ヘッダー情報かフッター情報か</param>
        ''' <param name="IntVal_HeaderStyleCtrlIndex">ヘッダー情報のときは0より上の値、フッター情報のときは-1以下のインデックス</param>
        ''' <returns>サンプルデータ</returns>
        ''' <remarks></remarks>
        Public Function GetSampleData(ByVal IntVal_HeaderStyle As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, ByVal IntVal_HeaderStyleCtrlIndex As Integer) As String
            ' Nothing is returned whenever no branch assigns a value or an exception is caught.
            GetSampleData = Nothing
            Try
                ' The choice of branch depends only on IntVal_HeaderStyle.
                ' IntVal_HeaderStyleCtrlIndex is not read anywhere in this method.
                Select Case IntVal_HeaderStyle
                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                End Select
            Catch ex As Exception
            End Try
        End Function


    End Class

End Class
