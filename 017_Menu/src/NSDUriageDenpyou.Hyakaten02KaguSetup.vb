' Sets up two nested sales-slip classes: the Hyakaten02 class prepares a print layout and
' per-style settings, and the Kagu class owns an item-info object whose group number and folders
' it exposes as properties. For Hyakaten02, Init_DenpyouStyleNo stores the style number and
' extends the printer information folder once, and Init_Item then copies that stored number into
' the layout and fills one entry per print-state index through Set_Item. Group lookups and group
' info are passed straight to the shared Cls_Item. Most methods swallow exceptions, so failures
' show only as a False result or unchanged state.
Option Explicit On
Option Strict Off
Imports SyneLin.NSDFunction

Partial Public Class NSDUriageDenpyou
     Implements System.ICloneable

    Partial Public Class NSDUriage_Hyakaten02
        Implements System.IDisposable


        ''' <summary>
        ''' 伝票項目初期設定
        ''' </summary>
        ''' <param name="ClsRef_PPI">対象項目情報クラスへの参照</param>
        ''' <param name="IntVal_DenpyouStyle">伝票スタイル№</param>
        ''' <remarks></remarks>
        Public Sub Init_Item(ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, _
                             ByVal IntVal_DenpyouStyle As System.Int32)
            Try
                ' The parameter is ByRef, so when the caller passes Nothing the new layout created
                ' here is handed back through the caller's variable.
                If ClsRef_PPI Is Nothing = True Then
                    ClsRef_PPI = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                End If
                ' The layout number comes from the field stored by Init_DenpyouStyleNo, not from
                ' IntVal_DenpyouStyle, so that method must run first for the layout to carry the
                ' intended style.
                ClsRef_PPI.Int_LayoutNo = IntCls_StyleNo
                Cls_Item.IntCls_DenpyouStyleNo = IntVal_DenpyouStyle

                ' MaxIndex equals Other_SeikyuDay, which is 52 counting from HeaderInfo = 0, so
                ' the array gets 53 slots, one per print-state index.
                ReDim ClsRef_PPI.EntryItems(CYRIBEX_UriageDenpyou_Data_PrintState_Index.MaxIndex)
                For i As Integer = 0 To ClsRef_PPI.EntryItems.Length - 1
                    ' Filling stops at the first index Set_Item rejects; later slots are left
                    ' untouched by this loop.
                    If Set_Item(i, ClsRef_PPI.EntryItems(i)) = False Then
                        Exit For
                    End If
                Next

            Catch ex As Exception

            End Try
        End Sub


        ''' <summary>
        ''' 伝票スタイルNo初期設定
        ''' </summary>
        ''' <param name="IntVal_StyleNo">伝票スタイルNo</param>
        ''' <returns>True:初期化OK False:初期化NG</returns>
        ''' <remarks></remarks>
        Public Function Init_DenpyouStyleNo(ByVal IntVal_StyleNo As Integer) As Boolean
            ' This is set before the Try, and the Catch below sets it False when the folder step
            ' throws.
            Init_DenpyouStyleNo = True

            Try
                IntCls_StyleNo = IntVal_StyleNo
                ' The flag makes the folder append happen only on the first call, so a later call
                ' with another style number changes IntCls_StyleNo but not the folder path.
                If Cls_Item.BlnCls_InitDenpyouStyleNo = False Then
                    ' For style 3 the folder becomes the existing path, a directory separator,
                    ' StrPub_DenpyouStyleFolderName, then "3".
                    Cls_Item.Cls_PrinterInfo.InformationFolder += System.IO.Path.DirectorySeparatorChar & _
                                                                  StrPub_DenpyouStyleFolderName & _
                                                                  IntVal_StyleNo.ToString
                    Using NSDFile As New NSDFile
                        NSDFile.CreateFolder(Cls_Item.Cls_PrinterInfo.InformationFolder)
                    End Using
                    ' The flag is set only after CreateFolder returns without throwing.
                    Cls_Item.BlnCls_InitDenpyouStyleNo = True
                End If

            Catch ex As Exception
                Init_DenpyouStyleNo = False
            End Try
        End Function


        ''' <summary>
        ''' グループNo取得
        ''' </summary>
        ''' <param name="StrVal_CustomerLinkNo">顧客連結№</param>
        ''' <returns>True:グループNo取得 False:グループNo取得失敗</returns>
        ''' <remarks></remarks>
        Public Function GetGroupNo(ByVal StrVal_CustomerLinkNo As System.String) As Boolean
            GetGroupNo = False

            Try
                ' The result comes from the shared item info, looked up with the Hyakaten02 style;
                ' an exception leaves the False set above.
                GetGroupNo = Cls_Item.GetGroupNo(StrVal_CustomerLinkNo, _
                                                 NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Hyakaten02Info)
            Catch ex As Exception

            End Try
        End Function


        ''' <summary>
        ''' グループ項目情報設定
        ''' </summary>
        ''' <param name="ClsVal_GroupInfo">グループ項目情報</param>
        ''' <remarks></remarks>
        Public Sub SetGroupInfo(ByVal ClsVal_GroupInfo As NSDSystemTable.NSDCustomerGroupItem_Info)
            Try
                ' Stored on the shared item info, where the other methods of this class also read
                ' and write their state.
                Cls_Item.GroupItemInfo = ClsVal_GroupInfo
            Catch ex As Exception

            End Try
        End Sub


        ''' <summary>
        ''' 指定項目の伝票サンプルデータ取得
        ''' </summary>
        ''' <param name="IntVal_HeaderStyle">対象データの種類</param>
        ''' <param name="IntVal_HeaderStyleCtrlIndex">ヘッダースタイル時の見出しInputControlのIndex(それ以外では無効な値)</param>
        ''' <returns>取得伝票データ</returns>
        ''' <remarks></remarks>
        Public Function GetSampleData(ByVal IntVal_HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, _
                                      ByVal IntVal_HeaderStyleCtrlIndex As System.Int32) As System.String
            ' Nothing stays the result unless a Select branch assigns one, and any exception is
            ' swallowed with the result still Nothing.
            GetSampleData = Nothing
            Try
                Select Case IntVal_HeaderStyle
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                End Select
            Catch ex As Exception

            End Try
        End Function



        ''' <summary>
        ''' Bundles the header data, detail rows, layout, calculation info and per-total
        ''' strikethrough flags that describe one value being placed on the slip.
        ''' </summary>
        Private Class CYRIBEX_DATA_VALUE_INFO

            Friend Bln_Exit As Boolean
            Friend Bln_NotDataSet As Boolean
            ''' <summary>
            ''' Starts at HeaderInfo (0), the first entry of the print-state enum.
            ''' </summary>
            Friend Int_ItemIndex As CYRIBEX_UriageDenpyou_Data_PrintState_Index

            Friend Cls_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info
            ''' <summary>
            ''' One element per detail row of the slip.
            ''' </summary>
            Friend Cls_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info

            Friend Cls_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo

            Friend Bln_SampleDataSet As Boolean
            Friend Bln_Preview As Boolean

            Friend Int_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE

            Friend Cls_PrintInfo As NSDUriageDenpyou.NSDOneItemPrintInfo
            Friend Int_MyIndex As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO
            Friend Cls_CalcInfo As NSDSystemTable.NSDCalcPrintInfo

            ''' <summary>
            ''' Array of correction-count strings; it is Nothing until assigned.
            ''' </summary>
            Friend Str_TeiseiSuu() As String

            ''' <summary>
            ''' Each of these five flags marks whether one footer total is drawn with a
            ''' strikethrough line; all start False.
            ''' </summary>
            Friend Bln_Total_OderSuu_StrikethroughLine As Boolean
            Friend Bln_Total_GenkaKin_StrikethroughLine As Boolean
            Friend Bln_Total_BaikaKin_StrikethroughLine As Boolean
            Friend Bln_Total_TaxKin_StrikethroughLine As Boolean
            Friend Bln_Total_NoTaxKin_StrikethroughLine As Boolean


            Friend OneDate As NSDDate

            ''' <summary>
            ''' Only flags, the item index, the print info, the correction array and the date are
            ''' reset here; header data, detail rows, layout, customer-name style, index and calc
            ''' info keep their type defaults.
            ''' </summary>
            Public Sub New()
                Bln_Exit = False
                Bln_NotDataSet = False
                Int_ItemIndex = CYRIBEX_UriageDenpyou_Data_PrintState_Index.HeaderInfo
                Bln_SampleDataSet = False
                Bln_Preview = False
                Cls_PrintInfo = Nothing
                Str_TeiseiSuu = Nothing
                Bln_Total_OderSuu_StrikethroughLine = False
                Bln_Total_GenkaKin_StrikethroughLine = False
                Bln_Total_BaikaKin_StrikethroughLine = False
                Bln_Total_TaxKin_StrikethroughLine = False
                Bln_Total_NoTaxKin_StrikethroughLine = False
                OneDate = Nothing
            End Sub

        End Class


        ''' <summary>
        ''' Has a single member, so D_Hyakaten_Type2 takes the value 0.
        ''' </summary>
        Enum NSD_DenpyouStyleNo
            D_Hyakaten_Type2        '百貨店仕分書Type2
        End Enum


        ''' <summary>
        ''' The order of members sets their numeric values: header items 0 to 22, detail items 23 to
        ''' 37, footer items 38 to 49 and other items 50 to 52.
        ''' </summary>
        Public Enum CYRIBEX_UriageDenpyou_Data_PrintState_Index
            HeaderInfo      'ヘッダー情報
            Header_TokuisakiNo  '得意先№
            Header_IDCode       'ID
            Header_HyakatenCode '百店コード
            Header_MiseCode     '店コード
            Header_HyakatenName '店名
            Header_ShiireKeitai '仕入形態
            Header_HinbetuBangou '品別番号
            Header_Field_A      '‖A
            Header_Nefuda       'ネ札
            Header_TaxKind      '税区分
            Header_DenpyouNo    '伝票№
            Header_NefudaHouhou 'ネ札方法
            Header_TorihikisakiCode '取引先コード
            Header_BR               'BR
            Header_TorihikisakiName '取引先名
            Header_NouhinArea       '納品地域
            Header_MisedashiArea    '店出し地域
            Header_UribaArea        '売場地域
            Header_Tantousya        '担当者
            Header_NaisenTel        '内線TEL
            Header_OderDay          'オーダー日
            Header_NouhinyoteiDay   '納品予定日

            MeisaiInfo    '明細情報
            Meisai_GoodsNo  '商品№
            Meisai_GoodsCode  '商品コード
            Meisai_HinName   '品名
            Meisai_OderSuu  'オーダー数
            Meisai_Unit     '単位
            Meisai_TeiseiSuu  '訂正数
            Meisai_Syougou  '正号
            Meisai_GentaTanka   '原単価
            Meisai_TeiseiGenkaKin   '訂正原価額
            Meisai_GenkaKin   '原価額
            Meisai_BaikaTanka   '売価単価
            Meisai_TeiseiBaikaKin   '訂正売価額
            Meisai_BaikaKin   '売価額
            Meisai_MeisaiBikou   '明細備考

            FooterInfo    'フッター情報
            Footer_Field_B      '‖B
            Footer_Field_C      '‖C
            Footer_TotalOderSuu     '合計オーダー数
            Footer_TeiseiTotalOderSuu   '訂正合計オーダー数
            Footer_TotalGenkaKin    '原価額計
            Footer_TotalTaxKin      '合計消費額
            Footer_TeiseiTotalGenkaKin  '訂正合計原価額
            Footer_TotalBaikaKin        '売価額計
            Footer_TotalNoTaxKin        '合計税抜額
            Footer_TotalTeiseiBaikaKin  '訂正売価額計
            Footer_Field_D              '‖D

            OtherInfo       'その他の情報
            Other_JisyaDenpyouNo   '自社伝票№
            Other_SeikyuDay        '請求日

            'ここより下のにアイテム部分のみの定数を入れる********
            StartIndex = 0         ' 開始のインデクス
            ''' <summary>
            ''' StartIndex shares the value 0 with HeaderInfo, and MaxIndex shares 52 with
            ''' Other_SeikyuDay, so these two names add no new positions.
            ''' </summary>
            MaxIndex = Other_SeikyuDay    ' インデックス抜けチェック用
            '******

        End Enum

    End Class

End Class

Partial Public Class NSDUriageDenpyou
    Partial Public Class NSDUriage_Kagu
        Implements System.IDisposable
        ''' <summary>
        ''' Passed to the item-info constructor together with the Kagu style and header kind.
        ''' </summary>
        Private Const StrCstCls_MyName As String = "Kagu"


        ''' <summary>
        ''' Every property below reads or writes through this object, so after a failed constructor
        ''' or after Dispose they throw a NullReferenceException.
        ''' </summary>
        Private Cls_Item As NSDUriageItemInfo = Nothing
        Private Cls_UriageDenpyou As NSDUriageDenpyou = Nothing

        Private IntCls_StyleNo As System.Int32 = 0


        Public Sub New()
            Try
                ' If this constructor throws, the exception is swallowed and Cls_Item stays
                ' Nothing.
                Cls_Item = New NSDUriageItemInfo(NSDUriage_D_Style.Style_D_Kagu, _
                                                 NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu, _
                                                 StrCstCls_MyName)
                Cls_UriageDenpyou = New NSDUriageDenpyou
            Catch ex As Exception

            End Try
        End Sub


        ''' <summary>
        ''' リソース解放
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
            Try
                If Cls_Item Is Nothing = False Then
                    ' Cls_Item is disposed and cleared, while Cls_UriageDenpyou is only released
                    ' without a Dispose call.
                    Cls_Item.Dispose()
                    Cls_Item = Nothing
                End If
                If Cls_UriageDenpyou Is Nothing = False Then
                    Cls_UriageDenpyou = Nothing
                End If
            Catch ex As Exception

            End Try
        End Sub


#Region "グループNO設定処理"

        ''' <summary>
        ''' グループ№取得(プロパティー)
        ''' </summary>
        ''' <value>グループNo</value>
        ''' <returns>現在のグループNo</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2008.07.30 ADD
        ''' </history>
        Public Property GroupNo() As Int32
            Get
                GroupNo = Cls_Item.IntCls_GroupNo
            End Get
            Set(ByVal value As Int32)
                ' The number is stored before the lookup, so a lookup that throws still leaves the
                ' new number in place, since this setter has no Try.
                Cls_Item.IntCls_GroupNo = value
                ' Keeps the cached group item in step with the number by indexing the shared
                ' customer-group table with the same value.
                Cls_Item.Cls_GroupItem = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(value)
            End Set
        End Property
#End Region

#Region "パス設定処理"

        ''' <summary>
        ''' プリンター情報格納フォルダ(プロパティー)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2008.07.30 ADD
        ''' </history>
        Public Property PrinterInformationFolder() As System.String
            Get
                ' Reads and writes the same folder that Init_DenpyouStyleNo extends, so setting it
                ' afterwards replaces the style-specific path.
                PrinterInformationFolder = Cls_Item.Cls_PrinterInfo.InformationFolder
            End Get
            Set(ByVal value As System.String)
                Cls_Item.Cls_PrinterInfo.InformationFolder = value
            End Set
        End Property


        ''' <summary>
        ''' 伝票読込構造体情報格納フォルダ(プロパティー)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2008.07.30 ADD
        ''' </history>
        Public Property DenpyoReadStructureInformationFolder As String
            Get
                ' Maps straight to the standard information folder of the slip read-structure
                ' info, with no check on the value.
                DenpyoReadStructureInformationFolder = Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder
            End Get
            Set(ByVal value As String)
                Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' 印刷状態インデックス  最大値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property PrintStateMaxIndex As Integer
            Get
                ' Returns the literal 39 whatever the instance state; no field or enum is
                ' consulted.
                PrintStateMaxIndex = 39
            End Get
        End Property


    End Class

End Class
