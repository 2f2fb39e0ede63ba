' Sets up printing of the Turnaround style of sales slip. Init_DenpyouStyleNo stores a style index
' and, on the first successful call, extends the printer information folder. Init_Item then picks
' a layout number from that stored index, creates two NW7 barcode slots when the layout has none,
' and fills one print entry for each position of NSD_UriageDenpyou_Data_PrintState_Index through
' Set_Item. GetSampleData maps a header, footer or detail field index either to fixed text or to
' one of those positions, and reads the sample text that Set_Item puts there. The style number
' goes through Cls_Item.IntCls_DenpyouStyleNo, and IntCls_StyleNo must be set before Init_Item
' runs.
Imports System.IO
Imports KanriIn.NSDUriageDenpyou.NSDUriage_Turnaround.NSD_UriageDenpyou_Data_PrintState_Index
Imports KanriIn.NSDPrinterPrintInfo
Imports KanriIn.NSDBarcodeInfo


Partial Public Class NSDUriageDenpyou
    Implements ICloneable

#Region "定数・列挙体定数宣言"
    ''' <summary>
    ''' 売上伝票　店舗スタイル名称
    ''' </summary>
    Public Enum NSDUriage_D_Style
        ''' <summary>
        ''' Each value is fixed explicitly, and Style_Unknown is 0, the value any field of this enum
        ''' holds before it is assigned.
        ''' </summary>
        Style_Unknown = 0
        Style_D_Hyakaten01 = 1
        Style_D_Hyakaten02 = 2
        Style_D_Kagu = 3
        Style_D_Kashi = 4
        Style_D_Gyousai = 5
        Style_D_TypeC = 6
        Style_D_TypeE = 7
        Style_D_Sport = 8
        Style_D_Turnaround = 9
    End Enum


    Partial Public Class NSDUriage_Turnaround
        Implements IDisposable

#Region "定数・列挙体定数宣言"

        ''' <summary>
        ''' Members count up from 0 to 7, the same range that Init_Item's layout switch covers. With
        ''' IntCls_StyleNo = 6 (D_Turnaround_3), for example, the layout number is 707.
        ''' </summary>
        Public Enum NSD_DenpyouStyleNo
            D_Turnaround_1 = 0
            D_Turnaround_2
            D_Turnaround_Type
            D_Turnaround_Type_1
            D_Turnaround_Tegaki
            D_Turnaround_Tegaki_1
            D_Turnaround_3
            D_Turnaround_4
        End Enum

        ''' <summary>
        ''' BarcodeMaxCount comes to 2, the same as the two barcode slots (indices 0 and 1) that
        ''' Init_Item allocates.
        ''' </summary>
        Public Enum NSD_BarcodeInfo
            Style_DenpyouNo = 0
            Style_HinmeiKikaku
            BarcodeMaxCount
        End Enum

        ''' <summary>
        ''' 売上伝票データ出力開始位置
        ''' </summary>
        Public Enum NSD_UriageDenpyou_Data_PrintState_Index
            ''' <summary>
            ''' ヘッダー情報の開始
            ''' </summary>
            HeaderInfo = 0

            ''' <summary>
            ''' A欄
            ''' </summary>
            Header_Feild_A

            ''' <summary>
            ''' B欄
            ''' </summary>
            Header_Feild_B

            ''' <summary>
            ''' The values run on from HeaderInfo = 0 with no gaps: Header_Feild_C is 3 and
            ''' Header_Feild_D is 4. Init_Item passes each entry array position to Set_Item, and
            ''' GetSampleData passes these enum values to Set_Item, so both rely on the same
            ''' numbering.
            ''' </summary>
            Header_Feild_C

            Header_Feild_D

            ''' <summary>
            ''' 車名
            ''' </summary>
            Header_Syamei

            ''' <summary>
            ''' 店名
            ''' </summary>
            Header_TenName

            ''' <summary>
            ''' 車種コード（車名略称）
            ''' </summary>
            Header_SyaMiseCode

            ''' <summary>
            ''' 分類コード
            ''' </summary>
            Header_BunruiCode

            ''' <summary>
            ''' 伝票区分
            ''' </summary>
            Header_DenpyouKbn

            ''' <summary>
            ''' 伝票番号
            ''' </summary>
            Header_DenpyouNo

            '取引先コード
            Header_TorihikisakiCode

            ''' <summary>
            ''' Header_TeiseiKbnAri is 12 and Header_TeiseiKbnNashi is 13. They are separate print
            ''' positions, and GetSampleData reaches them through header sample indices 18 and 19.
            ''' </summary>
            Header_TeiseiKbnAri

            Header_TeiseiKbnNashi

            ''' <summary>
            ''' 実納品日
            ''' </summary>
            Header_JituNouhinDay

            ''' <summary>
            ''' Header_TorihikisakiName is 15. GetSampleData reaches it through sample index 21, not
            ''' through its own value.
            ''' </summary>
            Header_TorihikisakiName

            'E欄
            Header_Field_E

            '注文日
            Header_OderDay

            '納品日
            Header_NouhinDay

            '便
            Header_Bin

            ''' <summary>
            ''' 明細情報の開始
            ''' </summary>
            MeisaiInfo

            ''' <summary>
            ''' 商品名１～30
            ''' </summary>
            Meisai_GoodsName

            ''' <summary>
            ''' 規格
            ''' </summary>
            Meisai_Kikaku

            ''' <summary>
            ''' 商品コード１～30
            ''' </summary>
            Meisai_GoodsCode

            ''' <summary>
            ''' 色
            ''' </summary>
            Meisai_Color

            ''' <summary>
            ''' 入数
            ''' </summary>
            Meisai_IriSuu

            ''' <summary>
            ''' サイズ１～30
            ''' </summary>
            Meisai_Size


            ''' <summary>
            ''' ケース数1～30
            ''' </summary>
            Meisai_CaseSuu

            ''' <summary>
            ''' Meisai_Unit is 28. Sample indices do not always follow enum order here: detail
            ''' sample 11 maps to Meisai_TeiseiSuu (30) and sample 12 maps to Meisai_Suu (29).
            ''' </summary>
            Meisai_Unit

            ''' <summary>
            ''' 数量1～30
            ''' </summary>
            Meisai_Suu

            ''' <summary>
            ''' 訂正数量1～30
            ''' </summary>
            Meisai_TeiseiSuu

            ''' <summary>
            ''' 引合区分1～30
            ''' </summary>
            Meisai_Hikiai


            ''' <summary>
            ''' Meisai_Kbn is 32 and is reached from detail sample index 14.
            ''' </summary>
            Meisai_Kbn

            ''' <summary>
            ''' 原価単価1～30
            ''' </summary>
            Meisai_GenkaTanka

            ''' <summary>
            ''' 原価金額1～30
            ''' </summary>
            Meisai_GenkaKin

            ''' <summary>
            ''' 訂正原価金額1～30
            ''' </summary>
            Meisai_TeiseiGenkaKin

            ''' <summary>
            ''' 売価単価1～30
            ''' </summary>
            Meisai_BaikaTanka

            ''' <summary>
            ''' 売価金額1～30
            ''' </summary>
            Meisai_BaikaKin

            ''' <summary>
            ''' 訂正売価金額1～30
            ''' </summary>
            Meisai_TeiseiBaikaKin

            ''' <summary>
            ''' 備考１～30
            ''' </summary>
            Meisai_Bikou

            ''' <summary>
            ''' Meisai_BarCode is 40, the last detail position before FooterInfo (41). No sample
            ''' index in GetSampleData maps to it.
            ''' </summary>
            Meisai_BarCode

            ''' <summary>
            ''' フッター情報の開始
            ''' </summary>
            FooterInfo

            ''' <summary>
            ''' Footer_Field_F through Footer_Field_L take the values 42 to 48 and correspond to
            ''' header and footer sample indices 23 to 29.
            ''' </summary>
            Footer_Field_F

            Footer_Field_G

            Footer_Field_H

            Footer_Field_I

            Footer_Field_J

            Footer_Field_K

            Footer_Field_L


            ''' <summary>
            ''' ケース数合計
            ''' </summary>
            Footer_TotalCaseSuu

            ''' <summary>
            ''' 数量計
            ''' </summary>
            Footer_TotalSuu

            ''' <summary>
            ''' 訂正数量計
            ''' </summary>
            Footer_TeiseiTotalSuu

            ''' <summary>
            ''' 原価金額計
            ''' </summary>
            Footer_TotalGenkaKin

            ''' <summary>
            ''' 売価金額計
            ''' </summary>
            Footer_TotalBaikaKin

            ''' <summary>
            ''' 訂正原価金額計
            ''' </summary>
            Footer_TeiseiTotalGenkaKin

            ''' <summary>
            ''' 訂正売価金額計
            ''' </summary>
            Footer_TeiseiTotalBaikaKin

            ''' <summary>
            ''' Footer_BarCode is 56. No sample index in GetSampleData maps to it.
            ''' </summary>
            Footer_BarCode

            ''' <summary>
            ''' OtherInfo (57) marks the start of the last group, in the same way that HeaderInfo,
            ''' MeisaiInfo and FooterInfo mark the start of theirs.
            ''' </summary>
            OtherInfo

            ''' <summary>
            ''' Other_JisyaDenpyouNo is 58 and is the position behind header and footer sample index
            ''' 0.
            ''' </summary>
            Other_JisyaDenpyouNo

            ''' <summary>
            ''' Other_SeikyuDay is 59, and MaxIndex is set to it. Init_Item sizes its entry array as
            ''' (59), which gives 60 slots. A member added after this one would be left without an
            ''' entry unless MaxIndex and that bound are moved along with it.
            ''' </summary>
            Other_SeikyuDay


            ''' <summary>
            ''' 開始位置
            ''' </summary>
            StartIndex = HeaderInfo

            ''' <summary>
            ''' 最大位置
            ''' </summary>
            MaxIndex = Other_SeikyuDay
        End Enum

#End Region

#Region "クラス内クラス宣言(データ受け渡し用クラス)"

        '================================================
        ' 納品書印字するデータのクラス
        '================================================
        Private Class NSD_DATA_VALUE_INFO
            Implements ICloneable

            ''' <summary>
            ''' Holds the values and flags that travel with one slip while it is being printed. The
            ''' header record, the detail records and the layout sit side by side with the per-field
            ''' strike-through and preview switches.
            ''' </summary>
            Friend Bln_Exit As Boolean
            Friend Bln_NotDataSet As Boolean
            ''' <summary>
            ''' Starts at HeaderInfo (0), the first print position.
            ''' </summary>
            Friend Int_ItemIndex As NSD_UriageDenpyou_Data_PrintState_Index = NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo
            Friend Cls_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_Turnaround_Info
            Friend Cls_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info
            Friend Cls_PPI As NSD_P_LayoutInfo
            Friend Bln_SampleDataSet As Boolean = False
            Friend Bln_Preview As Boolean = False

            Friend Int_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE

            Friend Int_MyIndex As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO

            Friend Cls_CalcInfo As NSDSystemTable.NSDCalcPrintInfo

            ''' <summary>
            ''' Stays Nothing until assigned, so code that reads it must allow for no array.
            ''' </summary>
            Friend Str_TeiseiSuu() As String = Nothing

            ''' <summary>
            ''' These three flags start False, one each for the quantity total, the cost amount
            ''' total and the selling amount total.
            ''' </summary>
            Friend Bln_Total_Suuryou_StrikethroughLine As Boolean = False
            Friend Bln_Total_GenkaKin_StrikethroughLine As Boolean = False
            Friend Bln_Total_BykaKin_StrikethroughLine As Boolean = False

            Friend Cls_PrintInfo As NSDOneItemPrintInfo = Nothing


            Friend OneDate As NSDDate = Nothing



            ''' <summary>
            ''' MemberwiseClone makes a shallow copy. Booleans and enum indexes are duplicated, but
            ''' arrays such as Cls_MeisaiData and Str_TeiseiSuu, and fields of class type, are
            ''' shared. Changing an array element through the copy therefore also changes the
            ''' original.
            ''' </summary>
            Public Function Clone() As NSD_DATA_VALUE_INFO
                Return DirectCast(MemberwiseClone(), NSD_DATA_VALUE_INFO)
            End Function

            ''' <summary>
            ''' Explicit ICloneable implementation that returns the same shallow copy as Object.
            ''' Typed callers use Clone and need no cast.
            ''' </summary>
            Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
                Return Clone()
            End Function
        End Class

#End Region

#Region "メンバー定数宣言"

#End Region

#Region "Function GetDenpyouStyleNo"


        ''' <summary>
        ''' 発注伝票データ種類により対応する発注伝票データフォーマット名を取得する
        ''' </summary>
        ''' <param name="IntVal_Kind"> IN:発注伝票データ種類</param>
        ''' <returns> OUT:発注伝票データフォーマット名</returns>
        Public Function GetDenpyouStyleNo(ByVal IntVal_Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND) As NSD_DenpyouStyleNo

            ' D_Turnaround_1 is the default, so any kind not listed below gives style 0.
            Dim IntLoc_StyleNo As NSD_DenpyouStyleNo = NSD_DenpyouStyleNo.D_Turnaround_1
            Try
                ' Kinds are matched by member name, not by numeric value. D_Turnaround_Tegaki, for
                ' example, gives NSD_DenpyouStyleNo.D_Turnaround_Tegaki (4), whatever its number
                ' is in NSD_DENPYOU_KIND.
                Select Case IntVal_Kind
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_1
                        IntLoc_StyleNo = NSD_DenpyouStyleNo.D_Turnaround_1
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_2
                        IntLoc_StyleNo = NSD_DenpyouStyleNo.D_Turnaround_2
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Type
                        IntLoc_StyleNo = NSD_DenpyouStyleNo.D_Turnaround_Type
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Type_1
                        IntLoc_StyleNo = NSD_DenpyouStyleNo.D_Turnaround_Type_1
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Tegaki
                        IntLoc_StyleNo = NSD_DenpyouStyleNo.D_Turnaround_Tegaki
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Tegaki_1
                        IntLoc_StyleNo = NSD_DenpyouStyleNo.D_Turnaround_Tegaki_1
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_3
                        IntLoc_StyleNo = NSD_DenpyouStyleNo.D_Turnaround_3
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_4
                        IntLoc_StyleNo = NSD_DenpyouStyleNo.D_Turnaround_4
                End Select

            Catch ex As Exception
            Finally
            End Try

            ' The Catch is empty, so on an exception the default style set above is returned.
            Return IntLoc_StyleNo

        End Function

#End Region

#Region "Sub SetGroupInfo"
        ''' <summary>
        ''' Stores the group item info on the shared Cls_Item. Any exception is swallowed and the
        ''' call just returns.
        ''' </summary>
        Public Sub SetGroupInfo(ByVal ClsVal_GroupInfo As NSDSystemTable.NSDCustomerGroupItem_Info)
            Try
                Cls_Item.GroupItemInfo = ClsVal_GroupInfo
            Catch ex As Exception
            End Try
        End Sub
#End Region

#Region "Function GetGroupNo"

        ''' <summary>
        ''' Asks Cls_Item for the group number of a customer link number under the Turnaround
        ''' strike-through style. The result is False when that lookup returns False or throws.
        ''' </summary>
        Public Function GetGroupNo(ByVal StrVal_CustomerLinkNo As String) As Boolean
            Dim BlnLoc_Ret As Boolean = False
            Try
                BlnLoc_Ret = Cls_Item.GetGroupNo(StrVal_CustomerLinkNo, NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TurnaroundInfo)
            Catch ex As Exception
            End Try
            Return BlnLoc_Ret
        End Function
#End Region

#Region "Sub Init_Item"
        ''' <summary>
        ''' 印字項目情報を初期化する
        ''' </summary>
        ''' <param name="ClsRef_PPI">レイアウト情報</param>
        ''' <param name="IntVal_DenpyouStyle">伝票スタイル</param>
        Public Sub Init_Item(ByRef ClsRef_PPI As NSD_P_LayoutInfo, ByVal IntVal_DenpyouStyle As Integer)
            Dim IntLoc_BarcodeIndex As Integer
            Dim IntLoc_ItemIndex As Integer
            Try
                ' The parameter is ByRef, so a layout created here is handed back through the
                ' caller's variable.
                If ClsRef_PPI Is Nothing Then
                    ClsRef_PPI = New NSD_P_LayoutInfo
                End If

                ' The layout number comes from IntCls_StyleNo, stored by Init_DenpyouStyleNo, and
                ' not from IntVal_DenpyouStyle. It equals 701 plus the index, so index 3 gives
                ' 704. An index outside 0 to 7 leaves Int_LayoutNo as it was.
                Select Case IntCls_StyleNo
                    Case 0
                        ClsRef_PPI.Int_LayoutNo = 701
                    Case 1
                        ClsRef_PPI.Int_LayoutNo = 702
                    Case 2
                        ClsRef_PPI.Int_LayoutNo = 703
                    Case 3
                        ClsRef_PPI.Int_LayoutNo = 704
                    Case 4
                        ClsRef_PPI.Int_LayoutNo = 705
                    Case 5
                        ClsRef_PPI.Int_LayoutNo = 706
                    Case 6
                        ClsRef_PPI.Int_LayoutNo = 707
                    Case 7
                        ClsRef_PPI.Int_LayoutNo = 708
                End Select

                ' The parameter goes to Cls_Item before the Set_Item loop below, in the same way
                ' GetSampleData sets it before its own Set_Item call.
                Cls_Item.IntCls_DenpyouStyleNo = IntVal_DenpyouStyle

                ' Barcode slots are built only when the layout has none, so a layout passed in
                ' again keeps its existing barcode settings.
                If ClsRef_PPI.Cls_DenpyouBarcodeInfo Is Nothing Then
                    ClsRef_PPI.Cls_DenpyouBarcodeInfo = New NSD_BARCODE_DATAINFO(1) {}
                    For IntLoc_BarcodeIndex = 0 To ClsRef_PPI.Cls_DenpyouBarcodeInfo.Length - 1
                        ' Every slot is created as NW7. Slot 0 keeps the defaults of its print
                        ' info, and only slot 1 is changed below.
                        ClsRef_PPI.Cls_DenpyouBarcodeInfo(IntLoc_BarcodeIndex) = New NSD_BARCODE_DATAINFO(NSD_BARCODE_KIND.CODE_NW7)
                        With ClsRef_PPI.Cls_DenpyouBarcodeInfo(IntLoc_BarcodeIndex).Cls_PrintInfo_NW7
                            Select Case IntLoc_BarcodeIndex
                                Case 0
                                Case 1
                                    .Sng_Height = 5
                                    .Bln_SourceCodePrint = False
                            End Select
                        End With
                    Next
                End If

                ' The entry array is always replaced with 60 items, indices 0 to 59, one for each
                ' print position up to MaxIndex.
                ClsRef_PPI.EntryItems = New NSDPPI_ItemInfo(59) {}
                For IntLoc_ItemIndex = 0 To ClsRef_PPI.EntryItems.Length - 1
                    ' If Set_Item returns False, filling stops there. The remaining positions stay
                    ' as the new array left them, and the layout number and barcodes set above are
                    ' kept.
                    If Set_Item(IntLoc_ItemIndex, ClsRef_PPI.EntryItems(IntLoc_ItemIndex)) = False Then
                        Exit Sub
                    End If
                Next
            Catch ex As Exception
            End Try
        End Sub
#End Region

#Region "Function Init_DenpyouStyleNo"
        ''' <summary>
        ''' 伝票スタイルフォルダの設定をする
        ''' </summary>
        ''' <param name="IntVal_StyleNo">スタイルindex</param>
        ''' <returns>True:処理成功、False:処理失敗</returns>
        Public Function Init_DenpyouStyleNo(ByVal IntVal_StyleNo As Integer) As Boolean
            ' Starts as success. Only an exception during folder setup turns it into False.
            Dim bLoc_Ret As Boolean = True
            Try
                ' The index is stored on every call, but the folder is extended only on the first
                ' successful call for this Cls_Item. A later call with another index changes the layout
                ' number in Init_Item but keeps the first folder.
                IntCls_StyleNo = IntVal_StyleNo
                If Me.Cls_Item.BlnCls_InitDenpyouStyleNo = False Then
                    '初期化処理
                    Dim StrLoc_Folder As String = Me.Cls_Item.Cls_PrinterInfo.InformationFolder & Path.DirectorySeparatorChar & Mdl_Common.StrPub_DenpyouStyleFolderName & IntVal_StyleNo.ToString()
                    Using Cls_FileInfo As New NSDFile
                        ' The folder is created before InformationFolder and the flag are updated.
                        ' If creation throws, both stay unchanged and the next call tries again.
                        ' Using disposes the NSDFile even on a throw.
                        Cls_FileInfo.CreateFolder(StrLoc_Folder)
                    End Using
                    Me.Cls_Item.Cls_PrinterInfo.InformationFolder = StrLoc_Folder
                    ' The flag is set last, after the folder path has already been replaced, so
                    ' the path is extended only once.
                    Me.Cls_Item.BlnCls_InitDenpyouStyleNo = True
                End If
            Catch ex As Exception
                bLoc_Ret = False
            End Try
            Return bLoc_Ret
        End Function
#End Region

#Region "Function GetSampleData"

        ''' <summary>
        ''' 指定のフィールドインデックスに対するサンプルデータを取得する
        ''' </summary>
        Public Function GetSampleData(ByVal IntVal_HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, ByVal IntVal_Index As Integer, ByVal IntVal_DenpyouStyleNo As Integer) As String

            ' Stays Nothing for any index that no case below handles.
            Dim Str_RetSampleData As String = Nothing

            Try
                ' IndexLoc = -1 means there is no print position to look up. Each case either sets
                ' fixed text directly or sets IndexLoc so the sample is read from Set_Item at the
                ' end.
                Dim IndexLoc As Integer = -1
                Select Case IntVal_HeaderStyle
                    ' Header and footer styles share one table of sample indices, so the same
                    ' index number gives the same sample for both.
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, _
                         NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                        Select Case IntVal_Index
                            Case 0
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                            Case 1
                                Str_RetSampleData = "0000\NO"
                            Case 2
                                Str_RetSampleData = "得意先名\NO"
                            ' Case 3 and cases 44 to 47 set nothing and return Nothing.
                            Case 3

                            Case 4
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo
                            Case 5
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouKbn
                            Case 6
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Header_OderDay

                            Case 7
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Header_NouhinDay
                            Case 8
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Header_Bin
                            Case 9
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Header_Syamei
                            Case 10
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Header_TenName
                            Case 11
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Header_SyaMiseCode
                            Case 12
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Header_BunruiCode
                            Case 13
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode
                            Case 14
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Header_Feild_A
                            Case 15
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Header_Feild_B
                            Case 16
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Header_Feild_C
                            Case 17
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Header_Feild_D
                            Case 18
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Header_TeiseiKbnAri
                            Case 19
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Header_TeiseiKbnNashi
                            Case 20
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Header_JituNouhinDay
                            Case 21
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName
                            Case 22
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Header_Field_E

                            Case 23
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_F
                            Case 24
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_G
                            Case 25
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_H
                            Case 26
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_I
                            Case 27
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_J
                            Case 28
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_K
                            Case 29
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_L
                            Case 30
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalCaseSuu
                            Case 31
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalSuu
                            Case 32
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalSuu
                            Case 33
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalGenkaKin
                            Case 34
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalGenkaKin
                            Case 35
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalBaikaKin
                            Case 36
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalBaikaKin

                            Case 37

                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
                            Case 38
                                ' Indices 38 to 43 have no print position and return the fixed
                                ' text "9999".
                                Str_RetSampleData = "9999"
                            Case 39
                                Str_RetSampleData = "9999"
                            Case 40
                                Str_RetSampleData = "9999"
                            Case 41
                                Str_RetSampleData = "9999"
                            Case 42
                                Str_RetSampleData = "9999"
                            Case 43
                                Str_RetSampleData = "9999"
                            Case 44

                            Case 45

                            Case 46

                            Case 47

                        End Select

                    ' Detail samples use a separate table. Cases 0, 28 and 29 return Nothing,
                    ' cases 1, 2 and 22 to 27 return fixed text, and cases 3 to 21 map to Meisai
                    ' positions.
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Select Case IntVal_Index
                            Case 28

                            Case 29

                            Case 0
                                Str_RetSampleData = Nothing
                            Case 1
                                Str_RetSampleData = "01"
                            Case 2
                                Str_RetSampleData = "0000\NO"
                            Case 3
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsName
                            Case 4
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Kikaku
                            Case 5
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsCode
                            Case 6
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Color
                            Case 7
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_IriSuu
                            Case 8
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Size
                            Case 9
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_CaseSuu
                            Case 10
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Unit
                            Case 11
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiSuu
                            Case 12
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Suu
                            Case 13
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Hikiai
                            Case 14
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Kbn
                            Case 15
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaTanka
                            Case 16
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaKin
                            Case 17
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiGenkaKin
                            Case 18
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaTanka
                            Case 19
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaKin
                            Case 20
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiBaikaKin
                            Case 21
                                IndexLoc = NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Bikou
                            Case 22
                                Str_RetSampleData = "999"
                            Case 23
                                Str_RetSampleData = "999"
                            Case 24
                                Str_RetSampleData = "999"
                            Case 25
                                Str_RetSampleData = "999"
                            Case 26
                                Str_RetSampleData = "999"

                            Case 27
                                Str_RetSampleData = "999"
                        End Select

                End Select

                ' For example, Style_Header with index 4 gives Header_DenpyouNo (10), and the
                ' method returns whatever sample text Set_Item(10, …) writes into a fresh item.
                ' The return value of Set_Item is not checked.
                If IndexLoc <> -1 Then
                    Dim CLsLoc_ItemInfo As New NSDPrinterPrintInfo.NSDPPI_ItemInfo
                    ' This overwrites the style number on the shared Cls_Item, and the new value
                    ' remains after the method returns.
                    Cls_Item.IntCls_DenpyouStyleNo = IntVal_DenpyouStyleNo
                    Set_Item(IndexLoc, CLsLoc_ItemInfo)

                    Str_RetSampleData = CLsLoc_ItemInfo.Str_SampleData
                End If

            Catch ex As Exception
            Finally
            End Try

            ' Exceptions are swallowed, so the caller gets whatever value was set before the
            ' failure, or Nothing.
            Return Str_RetSampleData
        End Function
#End Region

    End Class

#End Region

#Region "列挙体定数宣言・クラス内クラス宣言"

    ''' <summary>
    ''' Style_Unknown is 0, and the other members count up from 1 in declaration order.
    ''' </summary>
    Public Enum NSDUriage_TeiseiSuuStyle
        Style_Unknown = 0
        Style_NoData
        Style_Zero
        Style_Number
    End Enum

    ''' <summary>
    ''' Table_Unknown is -1, outside the valid table range. Tables 1 to 9 have the same numbers as
    ''' NSDUriage_D_Style 1 to 9, so Table_CustomerTurnaroundInfo and Style_D_Turnaround are both 9.
    ''' </summary>
    Friend Enum NSD_PG_CtrlTableInfo
        Table_Unknown = -1
        Table_CustomerCommonInfo = 0
        Table_CustomerHyakaten1Info
        Table_CustomerHyakaten02Info
        Table_CustomerKaguInfo
        Table_CustomerKashiInfo
        Table_CustomerGyousaiInfo
        Table_CustomerTypeCInfo
        Table_CustomerTypeEInfo
        Table_CustomerSportInfo
        Table_CustomerTurnaroundInfo
        Table_CustomerOtodokeListInfo

        ''' <summary>
        ''' MaxIndex is 10, so an array indexed by these tables needs 11 slots, from 0 to MaxIndex.
        ''' </summary>
        MaxIndex = Table_CustomerOtodokeListInfo
    End Enum

#End Region


End Class
