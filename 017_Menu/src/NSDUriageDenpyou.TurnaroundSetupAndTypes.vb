' Defines the print setup for the turnaround-type sales slip, nested inside the NSDUriageDenpyou
' partial class, along with several enums at class level and a separate combo box item class. The
' nested class works in two steps: Init_DenpyouStyleNo stores the style number in IntCls_StyleNo
' and creates that style's settings folder. Init_Item then reads IntCls_StyleNo to pick a layout
' number, creates the barcode slots if needed, and fills one print item per index of
' NSD_UriageDenpyou_Data_PrintState_Index through Set_Item. GetSampleData uses the same Set_Item
' path to get preview text for one grid cell. Shared state for all of these lives on Cls_Item
' (style number, printer folder, group info). NSD_ComboBox is an independent holder pairing a
' display name with integer and string arrays.
Partial Public Class NSDUriageDenpyou
    Implements ICloneable

#Region "売上伝票データ印字物一覧ターンアラウンド型"
    Partial Public Class NSDUriage_Turnaround
        Implements IDisposable

#Region "表の項目"


#End Region

#Region "Public 定数定義"

        ''' <summary>売上伝票データ(ターンアラウンド型)のスタイルNo</summary>
        Public Enum NSD_DenpyouStyleNo
            ''' <summary>デザイン1</summary>
            D_Turnaround_1 = 0

            ''' <summary>デザイン2</summary>
            D_Turnaround_2

            ''' <summary>デザイン</summary>
            D_Turnaround_Type

            ''' <summary>デザイン</summary>
            D_Turnaround_Type_1

            ''' <summary>デザイン</summary>
            D_Turnaround_Tegaki

            ''' <summary>デザイン</summary>
            D_Turnaround_Tegaki_1

            ''' <summary>
            ''' These continue the sequence as 6 and 7. Init_Item maps them to layouts 707 and 708,
            ''' and GetDenpyouStyleNo maps them from the slip kinds of the same name.
            ''' </summary>
            D_Turnaround_3
            D_Turnaround_4
        End Enum

        ''' <summary>手書き用 売上データ(CSV) 印字状態一覧(先頭(0)は使用しないことに注意)</summary>
        Public Enum NSD_UriageDenpyou_Data_PrintState_Index

            ''' <summary>
            ''' HeaderInfo (0) marks the start of the header group. StartIndex below has the same
            ''' value, and it is the default Int_ItemIndex of NSD_DATA_VALUE_INFO. Every member gets
            ''' a slot in EntryItems and a Set_Item call from Init_Item, so inserting a member
            ''' shifts every later value and every slot position.
            ''' </summary>
            HeaderInfo = 0

            ''' <summary>印字 フィールド A</summary>
            Header_Feild_A

            ''' <summary>印字 フィールド B</summary>
            Header_Feild_B

            ''' <summary>印字 フィールド C</summary>
            Header_Feild_C

            ''' <summary>印字 フィールド D</summary>
            Header_Feild_D

            ''' <summary>印字 車名</summary>
            Header_Syamei

            ''' <summary>印字 店名</summary>
            Header_TenName

            ''' <summary>印字 車No/店No</summary>
            Header_SyaMiseCode

            ''' <summary>印字 分類コード</summary>
            Header_BunruiCode

            ''' <summary>印字 伝票区分</summary>
            Header_DenpyouKbn

            ''' <summary>印字 伝票No</summary>
            ''' <remarks>訂正時は上3ケタのみ</remarks>
            Header_DenpyouNo

            ''' <summary>印字 取引先コード</summary>
            Header_TorihikisakiCode

            ''' <summary>印字 伝票区分(訂正あり)</summary>
            Header_TeiseiKbnAri

            ''' <summary>印字 伝票区分(訂正なし)</summary>
            Header_TeiseiKbnNashi

            ''' <summary>印字 実納品日(注釈"No"なし)</summary>
            Header_JituNouhinDay

            ''' <summary>印字 取引先名</summary>
            Header_TorihikisakiName

            ''' <summary>印字 フィールド E</summary>
            Header_Field_E

            ''' <summary>印字 オーダー日</summary>
            Header_OderDay

            ''' <summary>印字 納品日</summary>
            Header_NouhinDay

            ''' <summary>印字 便</summary>
            Header_Bin

            ''' <summary>
            ''' MeisaiInfo marks the start of the detail-line group and takes the value 20, right
            ''' after Header_Bin (19). Its detail members therefore run from 21 (Meisai_GoodsName)
            ''' to 40 (Meisai_BarCode).
            ''' </summary>
            MeisaiInfo

            ''' <summary>印字 商品名</summary>
            Meisai_GoodsName

            ''' <summary>印字 規格</summary>
            Meisai_Kikaku

            ''' <summary>印字 品番</summary>
            Meisai_GoodsCode

            ''' <summary>印字 色</summary>
            Meisai_Color

            ''' <summary>印字 入数</summary>
            Meisai_IriSuu

            ''' <summary>印字 サイズ</summary>
            Meisai_Size

            ''' <summary>印字 ケース数</summary>
            Meisai_CaseSuu

            ''' <summary>印字 単位</summary>
            Meisai_Unit

            ''' <summary>印字 数量</summary>
            Meisai_Suu

            ''' <summary>[訂正数]で使用</summary>
            Meisai_TeiseiSuu

            ''' <summary>印字 在庫データ</summary>
            Meisai_Hikiai

            ''' <summary>印字 区分</summary>
            Meisai_Kbn

            ''' <summary>印字 原価単価</summary>
            Meisai_GenkaTanka

            ''' <summary>印字 原価金額</summary>
            Meisai_GenkaKin

            ''' <summary>印字 訂正原価金額</summary>
            Meisai_TeiseiGenkaKin

            ''' <summary>印字 売価単価</summary>
            Meisai_BaikaTanka

            ''' <summary>印字 売価金額</summary>
            Meisai_BaikaKin

            ''' <summary>印字 訂正売価金額</summary>
            Meisai_TeiseiBaikaKin

            ''' <summary>印字 備考</summary>
            Meisai_Bikou

            ''' <summary>[Index]はバーコードで使用</summary>
            Meisai_BarCode

            ''' <summary>
            ''' FooterInfo (41) marks the start of the footer group. Its members run from
            ''' Footer_Field_F (42) to Footer_BarCode (56).
            ''' </summary>
            FooterInfo

            ''' <summary>印字 フィールド F</summary>
            Footer_Field_F

            ''' <summary>印字 フィールド G</summary>
            Footer_Field_G

            ''' <summary>印字 フィールド H</summary>
            Footer_Field_H

            ''' <summary>印字 フィールド I</summary>
            Footer_Field_I

            ''' <summary>印字 フィールド J</summary>
            Footer_Field_J

            ''' <summary>印字 フィールド K</summary>
            Footer_Field_K

            ''' <summary>印字 フィールド L</summary>
            Footer_Field_L

            ''' <summary>印字 内訳(CS)</summary>
            Footer_TotalCaseSuu

            ''' <summary>印字 計</summary>
            Footer_TotalSuu

            ''' <summary>印字 訂正計</summary>
            Footer_TeiseiTotalSuu

            ''' <summary>印字 計(原価)</summary>
            Footer_TotalGenkaKin

            ''' <summary>印字 計(売価)</summary>
            Footer_TotalBaikaKin

            ''' <summary>印字 訂正計(原価)</summary>
            Footer_TeiseiTotalGenkaKin

            ''' <summary>印字 訂正計(売価)</summary>
            Footer_TeiseiTotalBaikaKin

            ''' <summary>[Index]はバーコードで使用</summary>
            Footer_BarCode

            ''' <summary>
            ''' OtherInfo (57) marks the last group, so Other_JisyaDenpyouNo is 58 and
            ''' Other_SeikyuDay is 59. MaxIndex is tied to Other_SeikyuDay, which makes Init_Item
            ''' allocate 60 entry items (0 to 59). A member added after Other_SeikyuDay needs
            ''' MaxIndex moved as well, or Init_Item never allocates or initialises it.
            ''' </summary>
            OtherInfo

            ''' <summary>自社伝票No</summary>
            Other_JisyaDenpyouNo

            ''' <summary>請求日付</summary>
            Other_SeikyuDay

            ''' <summary>開始位置</summary>
            StartIndex = 0
            ''' <summary>終了位置</summary>
            MaxIndex = Other_SeikyuDay

        End Enum

        ''' <summary>設定ファイルに記録するバーコード情報の定数</summary>
        Public Enum NSD_BarcodeInfo
            ''' <summary>伝票No用情報</summary>
            Style_DenpyouNo = 0

            ''' <summary>品名規格用情報</summary>
            Style_HinmeiKikaku

            ''' <summary>伝票印字物用のバーコードの必要数</summary>
            BarcodeMaxCount

        End Enum

#End Region
        ''' <summary>表データ </summary>
        Private Class NSD_DATA_VALUE_INFO
            Implements ICloneable

            ''' <summary>データ設定フラグ</summary>
            Friend Bln_Exit As Boolean = False

            ''' <summary>データ未設定フラグ</summary>
            Friend Bln_NotDataSet As Boolean = False

            ''' <summary>設定場所</summary>
            Friend Int_ItemIndex As NSD_UriageDenpyou_Data_PrintState_Index = NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo

            ''' <summary>ヘッダー情報</summary>
            Friend Cls_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_Turnaround_Info

            ''' <summary>明細情報</summary>
            Friend Cls_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info

            ''' <summary>印字情報</summary>
            Friend Cls_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo

            ''' <summary>サンプルデータが設定済みか</summary>
            Friend Bln_SampleDataSet As Boolean = False

            ''' <summary>プレビュー状態か</summary>
            Friend Bln_Preview As Boolean = False

            ''' <summary>得意先名の形式</summary>
            Friend Int_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE

            ''' <summary>使用しているスタイルNo</summary>
            Friend Int_MyIndex As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO

            ''' <summary>使用している計算式</summary>
            Friend Cls_CalcInfo As NSDSystemTable.NSDCalcPrintInfo

            ''' <summary>訂正数表示内容(DataGrid上の)</summary>
            Friend Str_TeiseiSuu() As String = Nothing

            ''' <summary>数量(原価計、売価計) 取消線印字</summary>
            Friend Bln_Total_Suuryou_StrikethroughLine As Boolean = False

            ''' <summary>原価計の訂正計 取消線印字</summary>
            Friend Bln_Total_GenkaKin_StrikethroughLine As Boolean = False

            ''' <summary>売価計の訂正計 取消線印字</summary>
            Friend Bln_Total_BykaKin_StrikethroughLine As Boolean = False

            ''' <summary>印字情報</summary>
            Friend Cls_PrintInfo As NSDOneItemPrintInfo = Nothing


            ''' <summary>OneDate</summary>
            Friend OneDate As NSDDate = Nothing

            ''' <summary>クローン</summary>
            Public Function Clone() As NSD_DATA_VALUE_INFO
                ' MemberwiseClone makes a shallow copy. Value fields are copied, but the arrays
                ' (Cls_MeisaiData, Str_TeiseiSuu) and object fields such as Cls_PPI, Cls_PrintInfo
                ' and OneDate stay shared between the clone and the original. Changing an element
                ' through one is visible through the other.
                Return DirectCast(MemberwiseClone(), NSD_DATA_VALUE_INFO)
            End Function
            ''' <summary>
            ''' Explicit ICloneable implementation. It sends the untyped interface call to the typed
            ''' Clone above, so both return the same shallow copy.
            ''' </summary>
            Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
                ' Returns the NSD_DATA_VALUE_INFO as Object for interface callers.
                Return Clone()
            End Function
        End Class

#Region "Public 関数"

        ''' <summary>印字項目の初期化</summary>
        ''' <param name="ClsRef_PPI">印字情報</param>
        ''' <param name="IntVal_DenpyouStyle">伝票スタイル</param>
        Public Sub Init_Item(ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, ByVal IntVal_DenpyouStyle As Integer)
            ' Every exception in this routine is caught and discarded. If a step throws, the
            ' caller keeps whatever part of ClsRef_PPI was filled before the failure and gets no
            ' signal.
            Try
                ' ClsRef_PPI is passed ByRef, so a layout created here replaces the caller's
                ' Nothing and is seen by the caller after the call returns.
                If ClsRef_PPI Is Nothing Then
                    ClsRef_PPI = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                End If
                '-----------------------
                'レイアウトNo
                '-----------------------
                Select Case IntCls_StyleNo
                    ' The layout number comes from IntCls_StyleNo, which Init_DenpyouStyleNo sets,
                    ' and not from the IntVal_DenpyouStyle parameter, so Init_DenpyouStyleNo has
                    ' to run first. Each style value n from 0 to 7 maps to layout 701 + n; for
                    ' example, D_Turnaround_Type (2) gives 703. Any other value leaves
                    ' Int_LayoutNo as it was.
                    Case NSD_DenpyouStyleNo.D_Turnaround_1
                        ClsRef_PPI.Int_LayoutNo = 701
                    Case NSD_DenpyouStyleNo.D_Turnaround_2
                        ClsRef_PPI.Int_LayoutNo = 702
                    Case NSD_DenpyouStyleNo.D_Turnaround_Type
                        ClsRef_PPI.Int_LayoutNo = 703
                    Case NSD_DenpyouStyleNo.D_Turnaround_Type_1
                        ClsRef_PPI.Int_LayoutNo = 704
                    Case NSD_DenpyouStyleNo.D_Turnaround_Tegaki
                        ClsRef_PPI.Int_LayoutNo = 705
                    Case NSD_DenpyouStyleNo.D_Turnaround_Tegaki_1
                        ClsRef_PPI.Int_LayoutNo = 706
                    Case NSD_DenpyouStyleNo.D_Turnaround_3
                        ClsRef_PPI.Int_LayoutNo = 707
                    Case NSD_DenpyouStyleNo.D_Turnaround_4
                        ClsRef_PPI.Int_LayoutNo = 708
                End Select
                ' The parameter is stored on the shared Cls_Item as the slip style number.
                ' GetSampleData writes the same field just before its own Set_Item call.
                Cls_Item.IntCls_DenpyouStyleNo = IntVal_DenpyouStyle
                '-----------------------
                'バーコード情報
                '-----------------------
                If ClsRef_PPI.Cls_DenpyouBarcodeInfo Is Nothing Then
                    ' The upper bound is BarcodeMaxCount - 1 = 1, giving two slots: 0 for the slip
                    ' number and 1 for the item name and spec.
                    ClsRef_PPI.Cls_DenpyouBarcodeInfo = New NSDBarcodeInfo.CYRIBEX_BARCODE_DATAINFO(NSD_BarcodeInfo.BarcodeMaxCount - 1) {}
                    For Int_Loop As Integer = 0 To ClsRef_PPI.Cls_DenpyouBarcodeInfo.Length - 1
                        ' Every slot starts as an NW7 barcode.
                        ClsRef_PPI.Cls_DenpyouBarcodeInfo(Int_Loop) = New NSDBarcodeInfo.CYRIBEX_BARCODE_DATAINFO(NSDBarcodeInfo.CYRIBEX_BARCODE_KIND.CODE_NW7)
                        With ClsRef_PPI.Cls_DenpyouBarcodeInfo(Int_Loop).Cls_PrintInfo_NW7
                            Select Case Int_Loop
                                ' The slip-number slot keeps the NW7 defaults from its
                                ' constructor.
                                Case NSD_BarcodeInfo.Style_DenpyouNo
                                Case NSD_BarcodeInfo.Style_HinmeiKikaku
                                    ' For the item name and spec slot, the bar height is set to 5
                                    ' and the human-readable source text is turned off.
                                    .Sng_Height = 5.0F
                                    .Bln_SourceCodePrint = False
                            End Select
                        End With
                    Next
                End If
                '-----------------------
                '印字項目
                '-----------------------
                ClsRef_PPI.EntryItems = New NSDPrinterPrintInfo.NSDPPI_ItemInfo(NSD_UriageDenpyou_Data_PrintState_Index.MaxIndex) {}
                ' Walks indices 0 to MaxIndex (59), including the group markers. The loop stops at
                ' the first index for which Set_Item returns False, so the slots after it stay
                ' Nothing.
                For Int_Loop As Integer = 0 To ClsRef_PPI.EntryItems.Length - 1
                    If Not Set_Item(Int_Loop, ClsRef_PPI.EntryItems(Int_Loop)) Then
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>伝票スタイルNoの初期化</summary>
        ''' <param name="IntVal_StyleNo">スタイルNo</param>
        Public Function Init_DenpyouStyleNo(ByVal IntVal_StyleNo As Integer) As Boolean
            ' This function returns True, or False when folder creation throws.
            Dim Bln_Ret As Boolean = True
            ' On any exception, Bln_Ret is set to False instead of the exception being thrown on.
            Try
                ' The style number is stored before the one-time check, so a repeated call still
                ' changes the style used by Init_Item.
                IntCls_StyleNo = IntVal_StyleNo
                ' The folder is appended only while BlnCls_InitDenpyouStyleNo is False. Without
                ' this guard, each call would add another style subfolder segment to
                ' InformationFolder.
                If Not Cls_Item.BlnCls_InitDenpyouStyleNo Then
                    '-----------------------
                    '設定フォルダ
                    '-----------------------
                    Cls_Item.Cls_PrinterInfo.InformationFolder &= IO.Path.DirectorySeparatorChar & Mdl_Common.StrPub_DenpyouStyleFolderName & IntVal_StyleNo.ToString()
                    ' Using disposes the NSDFile helper even when CreateFolder throws.
                    Using Cls_File As New NSDFile
                        Cls_File.CreateFolder(Cls_Item.Cls_PrinterInfo.InformationFolder)
                    End Using
                    ' The flag is set only after the folder call succeeds, so a throw leaves it
                    ' False.
                    Cls_Item.BlnCls_InitDenpyouStyleNo = True
                End If
            Catch ex As Exception
                ' Exceptions from the path build or the folder creation end here, and the caller
                ' gets False.
                Bln_Ret = False
            End Try
            Return Bln_Ret
        End Function

        ''' <summary>グループNoの取得</summary>
        ''' <param name="StrVal_CustomerLinkNo">得意先リンクNo</param>
        Public Function GetGroupNo(ByVal StrVal_CustomerLinkNo As String) As Boolean
            ' Defaults to False, which is also what a caller sees when the lookup throws.
            Dim Bln_Ret As Boolean = False
            Try
                ' Lets the shared Cls_Item do the lookup, fixed to the turnaround style constant,
                ' so the group found belongs to turnaround slips.
                Bln_Ret = Cls_Item.GetGroupNo(StrVal_CustomerLinkNo, NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TurnaroundInfo)
            Catch ex As Exception

            End Try
            ' Returns the lookup's result, or False if an exception was caught.
            Return Bln_Ret
        End Function

        ''' <summary>グループ情報の設定</summary>
        ''' <param name="ClsVal_GroupInfo">グループ情報</param>
        Public Sub SetGroupInfo(ByVal ClsVal_GroupInfo As NSDSystemTable.NSDCustomerGroupItem_Info)
            ' Exceptions from the assignment are discarded.
            Try
                ' Stores the group on the shared Cls_Item, where the rest of the slip code can
                ' read it.
                Cls_Item.GroupItemInfo = ClsVal_GroupInfo
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>サンプルデータの取得</summary>
        ''' <param name="IntVal_HeaderStyle">項目の種類</param>
        ''' <param name="IntVal_Index">項目位置</param>
        ''' <param name="IntVal_DenpyouStyleNo">伝票スタイルNo</param>
        Public Function GetSampleData(ByVal IntVal_HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, ByVal IntVal_Index As Integer, ByVal IntVal_DenpyouStyleNo As Integer) As String
            ' Nothing stays the result for any combination of style and index that neither table
            ' below handles.
            Dim Str_Ret As String = Nothing
            ' Exceptions in the lookup or in Set_Item are discarded, and whatever Str_Ret holds at
            ' that point is returned.
            Try
                ' -1 belongs to no enum member. It marks that no print item was chosen, so only a
                ' fixed string (or Nothing) is returned.
                Dim Int_ItemIndex As NSD_UriageDenpyou_Data_PrintState_Index = CType(-1, NSD_UriageDenpyou_Data_PrintState_Index)
                Select Case IntVal_HeaderStyle
                    ' Header and footer columns share a single index table. Indices 1, 2 and 38 to
                    ' 43 return fixed text directly, while 3 and anything above 43 return Nothing.
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Select Case IntVal_Index
                            Case 0
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                            Case 1
                                Str_Ret = "0000\NO"
                            Case 2
                                Str_Ret = "得意先名\NO"
                            Case 4
                                ' Example: index 4 selects Header_DenpyouNo (10). The block at the
                                ' end then asks Set_Item to fill a fresh item for that index and
                                ' returns its Str_SampleData.
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo
                            Case 5
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouKbn
                            Case 6
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_OderDay
                            Case 7
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_NouhinDay
                            Case 8
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_Bin
                            Case 9
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_Syamei
                            Case 10
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_TenName
                            Case 11
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_SyaMiseCode
                            Case 12
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_BunruiCode
                            Case 13
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode
                            Case 14
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_Feild_A
                            Case 15
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_Feild_B
                            Case 16
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_Feild_C
                            Case 17
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_Feild_D
                            Case 18
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_TeiseiKbnAri
                            Case 19
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_TeiseiKbnNashi
                            Case 20
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_JituNouhinDay
                            Case 21
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName
                            Case 22
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_Field_E
                            Case 23
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_F
                            Case 24
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_G
                            Case 25
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_H
                            Case 26
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_I
                            Case 27
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_J
                            Case 28
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_K
                            Case 29
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_L
                            Case 30
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalCaseSuu
                            Case 31
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalSuu
                            Case 32
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalSuu
                            Case 33
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalGenkaKin
                            Case 34
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalGenkaKin
                            Case 35
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalBaikaKin
                            Case 36
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalBaikaKin
                            Case 37
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
                            Case 38
                                Str_Ret = "9999"
                            Case 39
                                Str_Ret = "9999"
                            Case 40
                                Str_Ret = "9999"
                            Case 41
                                Str_Ret = "9999"
                            Case 42
                                Str_Ret = "9999"
                            Case 43
                                Str_Ret = "9999"
                        End Select
                    ' Detail columns use their own table. Index 0 returns Nothing, 1 and 2 return
                    ' fixed text, 3 to 21 map to Meisai_* items, and 22 to 27 return "999".
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Select Case IntVal_Index
                            Case 0
                                Str_Ret = Nothing
                            Case 1
                                Str_Ret = "01"
                            Case 2
                                Str_Ret = "0000\NO"
                            Case 3
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsName
                            Case 4
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Kikaku
                            Case 5
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsCode
                            Case 6
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Color
                            Case 7
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_IriSuu
                            Case 8
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Size
                            Case 9
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_CaseSuu
                            Case 10
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Unit
                            Case 11
                                ' Grid column 11 is the corrected quantity and column 12 the
                                ' quantity, the reverse of their order in the enum (Meisai_Suu 29,
                                ' Meisai_TeiseiSuu 30).
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiSuu
                            Case 12
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Suu
                            Case 13
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Hikiai
                            Case 14
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Kbn
                            Case 15
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaTanka
                            Case 16
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaKin
                            Case 17
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiGenkaKin
                            Case 18
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaTanka
                            Case 19
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaKin
                            Case 20
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiBaikaKin
                            Case 21
                                Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Bikou
                            Case 22
                                Str_Ret = "999"
                            Case 23
                                Str_Ret = "999"
                            Case 24
                                Str_Ret = "999"
                            Case 25
                                Str_Ret = "999"
                            Case 26
                                Str_Ret = "999"
                            Case 27
                                Str_Ret = "999"
                        End Select
                End Select
                '-----------------------
                '印字項目からサンプルデータを取得
                '-----------------------
                If Int_ItemIndex <> CType(-1, NSD_UriageDenpyou_Data_PrintState_Index) Then
                    ' A throwaway item is filled just to read its sample text, so no layout's
                    ' EntryItems array is touched.
                    Dim Cls_ItemInfo As New NSDPrinterPrintInfo.NSDPPI_ItemInfo
                    ' This writes the shared Cls_Item style number and leaves it changed after the
                    ' call, which also affects later Set_Item calls from Init_Item.
                    Cls_Item.IntCls_DenpyouStyleNo = IntVal_DenpyouStyleNo
                    ' The Boolean result of Set_Item is ignored, and Str_SampleData is read
                    ' whatever it returned.
                    Set_Item(Int_ItemIndex, Cls_ItemInfo)
                    Str_Ret = Cls_ItemInfo.Str_SampleData
                End If
            Catch ex As Exception

            End Try
            ' Returns a fixed string, the sample text produced by Set_Item, or Nothing.
            Return Str_Ret
        End Function

        ''' <summary>伝票種類からスタイルNoを取得</summary>
        ''' <param name="IntVal_Kind">伝票種類</param>
        Public Function GetDenpyouStyleNo(ByVal IntVal_Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND) As NSD_DenpyouStyleNo
            ' Any slip kind not listed below, and any exception, gives D_Turnaround_1.
            Dim Int_Ret As NSD_DenpyouStyleNo = NSD_DenpyouStyleNo.D_Turnaround_1
            Try
                ' Each turnaround kind maps to the style member of the same name, one to one.
                Select Case IntVal_Kind
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_1
                        Int_Ret = NSD_DenpyouStyleNo.D_Turnaround_1
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_2
                        Int_Ret = NSD_DenpyouStyleNo.D_Turnaround_2
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Type
                        Int_Ret = NSD_DenpyouStyleNo.D_Turnaround_Type
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Type_1
                        Int_Ret = NSD_DenpyouStyleNo.D_Turnaround_Type_1
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Tegaki
                        Int_Ret = NSD_DenpyouStyleNo.D_Turnaround_Tegaki
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Tegaki_1
                        Int_Ret = NSD_DenpyouStyleNo.D_Turnaround_Tegaki_1
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_3
                        Int_Ret = NSD_DenpyouStyleNo.D_Turnaround_3
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_4
                        Int_Ret = NSD_DenpyouStyleNo.D_Turnaround_4
                End Select
            Catch ex As Exception

            End Try
            ' Returns the matched style, or the D_Turnaround_1 default.
            Return Int_Ret
        End Function

#End Region

#Region "必要な別クラス"

#Region "売上伝票情報(ターンアラウンド型)"

#End Region

#Region "得意先グループ情報"

#End Region

#Region "ターンアラウンド型"

#End Region

#End Region

    End Class
#End Region

    ''' <summary>
    ''' Table_Unknown (-1) is an invalid marker, and MaxIndex equals Table_CustomerOtodokeListInfo
    ''' (10), so the valid tables are indices 0 to 10, eleven in all. Indices 1 to 9 have the same
    ''' values as the styles 1 to 9 in NSDUriage_D_Style.
    ''' </summary>
    Friend Enum NSD_PG_CtrlTableInfo
        ''' <summary>無効な項目</summary>
        Table_Unknown = -1

        ''' <summary>共通情報</summary>
        Table_CustomerCommonInfo = 0

        ''' <summary>百貨店基本形1情報</summary>
        Table_CustomerHyakaten1Info = 1

        ''' <summary>百貨店基本形2情報</summary>
        Table_CustomerHyakaten02Info = 2

        ''' <summary>家具情報</summary>
        Table_CustomerKaguInfo = 3

        ''' <summary>菓子情報</summary>
        Table_CustomerKashiInfo = 4

        ''' <summary>業務情報</summary>
        Table_CustomerGyousaiInfo = 5

        ''' <summary>タイプC情報</summary>
        Table_CustomerTypeCInfo = 6

        ''' <summary>タイプE情報</summary>
        Table_CustomerTypeEInfo = 7

        ''' <summary>スポーツ用品専門店情報</summary>
        Table_CustomerSportInfo = 8

        ''' <summary>ターンアラウンド情報</summary>
        Table_CustomerTurnaroundInfo = 9

        ''' <summary>お届け先情報</summary>
        Table_CustomerOtodokeListInfo = 10

        ''' <summary>データのMaxIndex</summary>
        MaxIndex = Table_CustomerOtodokeListInfo

    End Enum

    ''' <summary>
    ''' With no explicit values, these are 0 to 3. Style_Unknown (0) is the default of an unset
    ''' field.
    ''' </summary>
    Public Enum NSDUriage_TeiseiSuuStyle

        ''' <summary>未取得</summary>
        Style_Unknown

        ''' <summary>設定なし(0)</summary>
        Style_NoData

        ''' <summary>Zero(0)であり空白</summary>
        Style_Zero

        ''' <summary>数値</summary>
        Style_Number

    End Enum

    ''' <summary>
    ''' Style_Unknown is 0 and Style_D_Turnaround is 9. Each style from 1 to 9 shares its value with
    ''' the matching table in NSD_PG_CtrlTableInfo; for example, Style_D_Kagu and
    ''' Table_CustomerKaguInfo are both 3.
    ''' </summary>
    Public Enum NSDUriage_D_Style
        ''' <summary>不明</summary>
        Style_Unknown

        ''' <summary>百貨店基本形1</summary>
        Style_D_Hyakaten01

        ''' <summary>百貨店基本形2</summary>
        Style_D_Hyakaten02

        ''' <summary>家具</summary>
        Style_D_Kagu

        ''' <summary>菓子</summary>
        Style_D_Kashi

        ''' <summary>業務</summary>
        Style_D_Gyousai

        ''' <summary>タイプC</summary>
        Style_D_TypeC

        ''' <summary>タイプE</summary>
        Style_D_TypeE

        ''' <summary>スポーツ用品専門店</summary>
        Style_D_Sport

        ''' <summary>ターンアラウンド</summary>
        Style_D_Turnaround

    End Enum

    ''' <summary>
    ''' 業務型の伝票スタイル(IntCls_DenpyouStyleNo の値)
    ''' </summary>
    Public Enum NSDUriage_D_Gyousai_Style
        ''' <summary>定番伝票(標準)。NSDUriage_Gyousai.NSD_DenpyouStyleNo.D_Gyousai と同じ値</summary>
        Style_TeitanDentyouDefault = NSDUriage_Gyousai.NSD_DenpyouStyleNo.D_Gyousai
    End Enum
End Class

''' <summary>コンボボックス用クラス</summary>
Public Class NSD_ComboBox
    Implements IDisposable

    ''' <summary>データの表示名</summary>
    Private StrCls_Name As String = Nothing

    ''' <summary>データ</summary>
    Private IntCls_NO() As Integer = Nothing

    ''' <summary>データの数</summary>
    Private IntCls_NoCount As Integer

    ''' <summary>データ内容</summary>
    Private StrCls_Data() As String = Nothing

    ''' <summary>データ内容の数</summary>
    Private IntCls_DataCount As Integer

    ''' <summary>イメージファイル名</summary>
    Private StrCls_ImageFileName As String = Nothing

    ''' <summary>イメージインデックスNo</summary>
    Private IntCls_ImageIndexNo As Integer = -1


    ''' <summary>コンストラクタ</summary>
    ''' <param name="ByVal_Name">データの表示名(省略可)</param>
    ''' <param name="ByVal_No">データ(省略可)</param>
    ''' <param name="ByVal_Data">データの内容(省略可)</param>
    Public Sub New(Optional ByVal ByVal_Name As String = "", Optional ByVal ByVal_No() As Integer = Nothing, Optional ByVal ByVal_Data() As String = Nothing)
        ' The name defaults to an empty string, and it is also what ToString returns.
        StrCls_Name = ByVal_Name
        '-----------------------
        'データの確認
        '-----------------------
        If ByVal_No Is Nothing Then ByVal_No = New Integer(1) {}
        ' VB passes arrays by reference, so the caller's array and this instance share elements.
        ' When none is passed, New Integer(1) gives two zero elements.
        IntCls_NO = ByVal_No
        ' The count is the actual length, so a missing array gives 2.
        IntCls_NoCount = ByVal_No.Length
        '-----------------------
        'データ内容の確認
        '-----------------------
        If ByVal_Data Is Nothing Then ByVal_Data = New String(1) {}
        ' Same as for the numbers: the caller's array is shared, and a missing one becomes two
        ' Nothing strings.
        StrCls_Data = ByVal_Data
        ' The count matches the array length at construction.
        IntCls_DataCount = StrCls_Data.Length
    End Sub

    ''' <summary>デストラクタ</summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        ' Only the two arrays are released. Name, image file and image index keep their values.
        Try
            ' After this, No and Data throw, because their arrays are Nothing.
            IntCls_NO = Nothing
            StrCls_Data = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>データの数</summary>
    Public Property NoCount() As Integer
        Get
            ' Returns the stored count, which after a Set is one less than the array length.
            Return IntCls_NoCount
        End Get
        Set(ByVal value As Integer)
            '-----------------------
            '数を変更
            '-----------------------
            IntCls_NoCount = value
            '-----------------------
            '下限
            '-----------------------
            If IntCls_NoCount <= 0 Then IntCls_NoCount = 1
            ' ReDim Preserve takes an upper bound, so the array gets count + 1 elements and keeps
            ' its existing values. For example, setting 3 gives indices 0 to 3, and setting 0 or a
            ' negative value gives count 1 and two elements.
            ReDim Preserve IntCls_NO(IntCls_NoCount)
        End Set
    End Property

    ''' <summary>データ内容の数</summary>
    Public Property DataCount() As Integer
        Get
            ' Returns the stored count. It equals the array length after construction and one less
            ' than it after a Set.
            Return IntCls_DataCount
        End Get
        Set(ByVal value As Integer)
            ' The value is stored before being clamped to at least 1.
            IntCls_DataCount = value
            '-----------------------
            '下限
            '-----------------------
            If IntCls_DataCount <= 0 Then IntCls_DataCount = 1
            ' Like NoCount, this uses an upper bound: a value of 2 keeps the old strings and gives
            ' indices 0 to 2.
            ReDim Preserve StrCls_Data(IntCls_DataCount)
        End Set
    End Property

    ''' <summary>データの表示名</summary>
    Public Property Name() As String
        Get
            ' Also used by ToString as the text shown in the combo box.
            Return StrCls_Name
        End Get
        Set(ByVal value As String)
            ' Changes the text that ToString, and so the combo box, shows.
            StrCls_Name = value
        End Set
    End Property

    ''' <summary>データ</summary>
    ''' <param name="Int_DataNo">設定するデータ内容位置(省略可)</param>
    Public Property No(Optional ByVal Int_DataNo As Integer = 0) As Integer
        Get
            ' The index is not checked. A position outside the array raises
            ' IndexOutOfRangeException, and after Dispose the Nothing array raises
            ' NullReferenceException.
            Return IntCls_NO(Int_DataNo)
        End Get
        Set(ByVal Value As Integer)
            ' Writes into the array shared with the constructor's caller, unless NoCount has since
            ' reallocated it.
            IntCls_NO(Int_DataNo) = Value
        End Set
    End Property

    ''' <summary>データの内容</summary>
    ''' <param name="Int_DataNo">設定するデータ内容位置(省略可)</param>
    Public Property Data(Optional ByVal Int_DataNo As Integer = 0) As String
        Get
            ' Same index rules as No: position 0 by default, with no bounds check.
            Return StrCls_Data(Int_DataNo)
        End Get
        Set(ByVal Value As String)
            ' Writes into the shared string array. Only positions 0 up to the current upper bound
            ' are accepted.
            StrCls_Data(Int_DataNo) = Value
        End Set
    End Property

    ''' <summary>イメージファイル名</summary>
    Public Property ImageFile() As String
        Get
            ' No image file is set until a caller assigns one, so this starts as Nothing.
            Return StrCls_ImageFileName
        End Get
        Set(ByVal Value As String)
            StrCls_ImageFileName = Value
        End Set
    End Property

    ''' <summary>イメージインデックスNo</summary>
    Public Property ImageIndexNo() As Integer
        Get
            ' Starts at -1, meaning no image index has been assigned.
            Return IntCls_ImageIndexNo
        End Get
        Set(ByVal value As Integer)
            ' The value is stored as given, without range checks.
            IntCls_ImageIndexNo = value
        End Set
    End Property

    ''' <summary>表示するデータを返します</summary>
    Public Overrides Function ToString() As String
        ' Controls that display items through ToString show the display name, not the data.
        Return StrCls_Name
    End Function

End Class
