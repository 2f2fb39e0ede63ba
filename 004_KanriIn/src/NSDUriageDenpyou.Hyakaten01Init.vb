' Defines the Hyakaten01 and Hyakaten02 nested slip types inside NSDUriageDenpyou. For Hyakaten01,
' Init_DenpyouStyleNo stores the style number and, on its first call, creates a style-specific
' folder under the printer information folder. Init_Item then turns that stored style into a
' layout number and fills a 54-slot item array through Set_Item, in the order of the print-state
' index enum. Hyakaten02 builds its item info and slip object in New, releases them in Dispose,
' and passes its properties through to that item info. Most methods catch every exception and
' return a default value instead.
Option Explicit On
Option Strict On

Imports SyneLin

Partial Public Class NSDUriageDenpyou
    Implements ICloneable


    Partial Public Class NSDUriage_Hyakaten01
        Implements IDisposable

#Region "定数定義"
        ''' <summary>
        ''' Shared item state for the Hyakaten01 methods: the style number, printer folder, init
        ''' flag and group data are all read or written through this field.
        ''' </summary>
        Private Cls_Item As NSDUriageItemInfo
#End Region
        ''' <summary>
        ''' Style number saved by Init_DenpyouStyleNo and read by Init_Item. Until it is set it
        ''' holds 0, which Init_Item maps to layout 20.
        ''' </summary>
        Private IntCls_StyleNo As Integer
        ''' <summary>
        ''' Fills the layout passed by reference. If the caller passes Nothing, a new layout is
        ''' created, and the caller sees it because the parameter is ByRef. Call Init_DenpyouStyleNo
        ''' first, because the layout number comes from IntCls_StyleNo and not from
        ''' IntVal_DenpyouStyle. Any exception is swallowed, which can leave the layout partly
        ''' filled.
        ''' </summary>
        Public Sub Init_Item(ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, ByVal IntVal_DenpyouStyle As Integer)
            Try
                If ClsRef_PPI Is Nothing Then
                    ClsRef_PPI = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                End If

                ' Each listed style maps to its value plus 20. For example, D_Hyakaten_6Line (7)
                ' gives layout 27 and D_Hyakaten_Tegaki6Line (8) gives 28. A value outside 0–8
                ' leaves Int_LayoutNo as it was.
                Select Case IntCls_StyleNo
                    Case NSDUriage_Hyakaten01.NSD_DenpyouStyleNo.D_Hyakaten_Kaitori_5Line
                        ClsRef_PPI.Int_LayoutNo = 20
                    Case NSDUriage_Hyakaten01.NSD_DenpyouStyleNo.D_Hyakaten_Itaku_5Line
                        ClsRef_PPI.Int_LayoutNo = 21
                    Case NSDUriage_Hyakaten01.NSD_DenpyouStyleNo.D_Hyakaten_Itaku_6Line
                        ClsRef_PPI.Int_LayoutNo = 22
                    Case NSDUriage_Hyakaten01.NSD_DenpyouStyleNo.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing
                        ClsRef_PPI.Int_LayoutNo = 23
                    Case NSDUriage_Hyakaten01.NSD_DenpyouStyleNo.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing
                        ClsRef_PPI.Int_LayoutNo = 24
                    Case NSDUriage_Hyakaten01.NSD_DenpyouStyleNo.D_Hyakaten_Kaitori_5Line_GaiMoji
                        ClsRef_PPI.Int_LayoutNo = 25
                    Case NSDUriage_Hyakaten01.NSD_DenpyouStyleNo.D_Hyakaten_Kaitori_6Line
                        ClsRef_PPI.Int_LayoutNo = 26
                    Case NSDUriage_Hyakaten01.NSD_DenpyouStyleNo.D_Hyakaten_6Line
                        ClsRef_PPI.Int_LayoutNo = 27
                    Case NSDUriage_Hyakaten01.NSD_DenpyouStyleNo.D_Hyakaten_Tegaki6Line
                        ClsRef_PPI.Int_LayoutNo = 28
                End Select

                ' The style passed as an argument goes only to the item info. It plays no part in
                ' the layout number chosen above.
                Cls_Item.IntCls_DenpyouStyleNo = IntVal_DenpyouStyle

                ' Upper bound 53 gives 54 slots, indices 0 to 53. These match
                ' NSD_UriageDenpyou_Data_PrintState_Index from HeaderInfo (0) to Other_SeikyuDay
                ' (53), so slot i belongs to enum value i.
                ClsRef_PPI.EntryItems = New NSDPrinterPrintInfo.NSDPPI_ItemInfo(53) {}


                Dim i As Integer
                For i = 0 To ClsRef_PPI.EntryItems.Length - 1
                    ' Set_Item fills slot i. The loop stops at the first False, so the slots after
                    ' the failing one keep their new, unset state.
                    If Set_Item(i, ClsRef_PPI.EntryItems(i)) = False Then
                        '初期化エラー。
                        Exit For
                    End If
                Next



            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Records the style number every time it is called, but builds the folder only once per
        ''' item info, guarded by BlnCls_InitDenpyouStyleNo. A later call with a different style
        ''' changes IntCls_StyleNo while the folder stays on the first style.
        ''' </summary>
        Public Function Init_DenpyouStyleNo(ByVal IntVal_StyleNo As Integer) As Boolean
            Dim BlnRtn As Boolean = True
            Try
                IntCls_StyleNo = IntVal_StyleNo

                If Cls_Item.BlnCls_InitDenpyouStyleNo = False Then
                    Dim StrFolder As String
                    With Cls_Item.Cls_PrinterInfo
                        ' Example: with style 2 the path becomes InformationFolder, a separator,
                        ' StrPub_DenpyouStyleFolderName and then "2".
                        StrFolder = .InformationFolder & System.IO.Path.DirectorySeparatorChar & Mdl_Common.StrPub_DenpyouStyleFolderName & IntVal_StyleNo.ToString
                    End With

                    Using NSDFile As New NSDFile
                        NSDFile.CreateFolder(StrFolder)
                    End Using
                    ' From here on, every user of Cls_PrinterInfo.InformationFolder gets the style
                    ' subfolder instead of the base folder.
                    Cls_Item.Cls_PrinterInfo.InformationFolder = StrFolder

                    Cls_Item.BlnCls_InitDenpyouStyleNo = True
                End If
            Catch ex As Exception
                ' If CreateFolder throws, neither InformationFolder nor the flag has changed yet,
                ' so a later call tries the folder step again.
                BlnRtn = False
            End Try

            ' BlnRtn is set to False when the folder step throws.
            Return BlnRtn
        End Function

        ''' <summary>
        ''' Passes the customer link number to the item info's group lookup with the
        ''' Style_Hyakaten1Info slip kind. Returns False when that lookup fails or throws.
        ''' </summary>
        Public Function GetGroupNo(ByVal StrVal_CustomerLinkNo As String) As Boolean
            Dim BlnRtn As Boolean = False

            Try
                BlnRtn = Cls_Item.GetGroupNo(StrVal_CustomerLinkNo, NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Hyakaten1Info)
            Catch ex As Exception
            End Try

            Return BlnRtn
        End Function
        ''' <summary>
        ''' Stores the given group item on the shared item info as it is. No check is made here.
        ''' </summary>
        Public Sub SetGroupInfo(ByVal ClsVal_GroupInfo As NSDSystemTable.NSDCustomerGroupItem_Info)
            Try
                Cls_Item.GroupItemInfo = ClsVal_GroupInfo
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Gives the slip's row count. The five 5Line styles give Line_5 and the four 6-line styles
        ''' give Line_6. For example, D_Hyakaten_Tegaki6Line (8) gives Line_6. Any other value keeps
        ''' the Line_5 default.
        ''' </summary>
        Public Function GetLineNo(ByVal IntVal_StyleNo As NSD_DenpyouStyleNo) As NSD_DenpyouLineNo
            Dim IntLineNo As NSD_DenpyouLineNo = NSD_DenpyouLineNo.Line_5

            Try
                Select Case IntVal_StyleNo
                    Case NSD_DenpyouStyleNo.D_Hyakaten_Kaitori_5Line, _
                        NSD_DenpyouStyleNo.D_Hyakaten_Itaku_5Line, _
                        NSD_DenpyouStyleNo.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing, _
                        NSD_DenpyouStyleNo.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing, _
                        NSD_DenpyouStyleNo.D_Hyakaten_Kaitori_5Line_GaiMoji

                        IntLineNo = NSD_DenpyouLineNo.Line_5
                    Case NSD_DenpyouStyleNo.D_Hyakaten_Itaku_6Line, _
                        NSD_DenpyouStyleNo.D_Hyakaten_Kaitori_6Line, _
                        NSD_DenpyouStyleNo.D_Hyakaten_6Line, _
                        NSD_DenpyouStyleNo.D_Hyakaten_Tegaki6Line

                        IntLineNo = NSD_DenpyouLineNo.Line_6
                End Select

            Catch ex As Exception
            End Try

            Return IntLineNo
        End Function

        '現在の設定に基づいて印刷に使用するデータを返す
        '※画面で使っているデータの文字間隔などを設定で変更した場合に
        '　設定の間隔値に基づいてデータの文字列を変更して返します。
        'IntVal_HeaderStyle     'ヘッダータイプ
        'IntVal_HeaderStyleCt.. 'ヘッダータイプ内のインデックス
        Public Function GetSampleData(ByVal IntVal_HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, ByVal IntVal_HeaderStyleCtrlIndex As Integer) As String
            Dim StrRtn As String = Nothing
            Try
                Select Case IntVal_HeaderStyle
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header 'ヘッダー部
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer 'フッター部
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai '明細部
                End Select
            Catch ex As Exception
            Finally
            End Try
            Return StrRtn
        End Function

        ''' <summary>
        ''' Groups the working values for one slip: header and detail rows, layout, print info, date
        ''' strings, corrected quantities, and strikethrough flags for the totals. Int_ItemIndex
        ''' starts at HeaderInfo, the first print-state index.
        ''' </summary>
        Private Class NSD_DATA_VALUE_INFO
            Friend Bln_Exit As Boolean = False
            Friend Bln_NotDataSet As Boolean = False
            Friend Int_ItemIndex As NSD_UriageDenpyou_Data_PrintState_Index = NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo
            Friend Cls_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info
            Friend Cls_MeisaiData As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info()
            Friend Cls_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo
            Friend Cls_PrintInfo As NSDUriageDenpyou.NSDOneItemPrintInfo
            Friend Bln_SampleDataSet As Boolean
            Friend Bln_Preview As Boolean
            Friend Int_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE
            Friend Int_MyIndex As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO
            Friend Cls_CalcInfo As NSDSystemTable.NSDCalcPrintInfo
            Friend Str_Day1 As String = Nothing
            Friend Str_Day2 As String = Nothing
            Friend Str_TeiseiSuu() As String = Nothing
            Friend Bln_Total_NouhinSuu_StrikethroughLine As Boolean = False
            Friend Bln_Total_GenkaKin_StrikethroughLine As Boolean = False
            Friend Bln_Total_BaikaKin_StrikethroughLine As Boolean = False
            Friend OneDate As NSDDate = Nothing
        End Class

        '伝票行数
        Public Enum NSD_DenpyouLineNo
            ''' <summary>
            ''' Each member's value equals its row count, so it can be used directly as a number of
            ''' lines.
            ''' </summary>
            Line_5 = 5                              '５行
            Line_6 = 6                              '６行
        End Enum

        '伝票様式番号
        Public Enum NSD_DenpyouStyleNo
            ''' <summary>
            ''' Values 0–8 are the exact inputs that Init_Item maps to layouts 20–28 and that
            ''' GetLineNo sorts into 5 or 6 lines.
            ''' </summary>
            D_Hyakaten_Kaitori_5Line = 0
            D_Hyakaten_Itaku_5Line = 1
            D_Hyakaten_Itaku_6Line = 2
            D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing = 3
            D_Hyakaten_Itaku_5Line_GaiMoji_Nothing = 4
            D_Hyakaten_Kaitori_5Line_GaiMoji = 5
            D_Hyakaten_Kaitori_6Line = 6
            D_Hyakaten_6Line = 7
            D_Hyakaten_Tegaki6Line = 8
        End Enum

        '印字位置インデックス定数
        Public Enum NSD_UriageDenpyou_Data_PrintState_Index
            '表示順で設定している
            HeaderInfo = 0                          'ヘッダー情報
            ''' <summary>
            ''' Members count up by one from HeaderInfo = 0 in the order shown, so adding or moving
            ''' an entry shifts every later index. It also breaks the link to the 54-slot array in
            ''' Init_Item.
            ''' </summary>
            Header_TokuisakiNo                      '納品先コード（得意先コード）
            Header_HyakatenCode                     '　　　　　（百貨店コード）
            Header_MiseBetu                         '店別番号
            Header_HyakatenName                     '納品先名称（百貨店名）
            Header_HimbetuBangou                    '品別番号
            Header_TaxKind                          '税区分
            Header_Syubetu1                         '取引種別1
            Header_Syubetu2                         '取引種別2
            Header_TorihikisakiCode                 '登録得意先コード（取引先コード）
            Header_TorihikisakiName                 '（登録得意先名）（取引先名）
            Header_AiteDenpyouNo                    '相手先伝票番号
            Header_NouhinArea                       '納品エリア
            Header_MisedashiArea                    '見出し
            Header_UribaArea                        '売場エリア
            Header_NaisenTel                        '内線TEL
            Header_Tantousya                        '担当者
            Header_DenpyouStyle                     '百貨店(伝票様式)
            Header_MeisaiFieldATitle                '摘要欄タイトル

            Header_Denpyou_Day1_Year                '（伝票定項目１）年
            Header_Denpyou_Day1_Month               '（伝票定項目１）月
            Header_Denpyou_Day1_Day                 '（伝票定項目１）日

            Header_Denpyou_Day2_Year                '（伝票定項目２）年
            Header_Denpyou_Day2_Month               '（伝票定項目２）月
            Header_Denpyou_Day2_Day                 '（伝票定項目２）日

            MeisaiInfo                   '明細
            Meisai_GoodsNo                          '商品No
            Meisai_Field_A_Contents                 '商品名説明
            Meisai_HinName                          '品名（百貨店商品コード）（商品コード）
            Meisai_OderSuu                          '数量（注文数）
            Meisai_TeiseiNouhinSuu                  '（定項目納品数）
            Meisai_NouhinSuu                        '納品数
            Meisai_Unit                             '単位
            Meisai_GenkaTanka                       '原価単価
            Meiasi_TeiseiGenkaKin                   '（定項目原価単価金額）
            Meisai_GenkaKin                         '原価金額
            Meisai_Hikiai                           '引当
            Meisai_BaikaTanka                       '売価単価
            Meisai_TeiseiBaikaKin                   '（定項目売価単価金額）
            Meisai_BaikaKin                         '売価金額
            Meisai_Field_D                          '商品名説明
            FooterInfo                              'フッター部
            Footer_Field_B                          '摘要欄単価
            Footer_Field_C                          '摘要欄数
            Footer_Tekiyo                           '摘要
            Footer_NouhinGoukeiSuu                  '納品合計数
            Footer_TeiseiNouhinGoukeiSuu            '（定項目納品合計数）
            Footer_TotalGenkaKin                    '原価総額
            Footer_TeiselTotalGenkaKin              '（定項目原価総額）
            Footer_TotalBaikaKin                    '売価総額
            Footer_TeiselTotalBaikaKin              '（定項目売価総額）
            OtherInfo                               'その他
            Other_JisyaDenpyouNo                    '自社伝票No
            Other_SeikyuDay                         '請求日

            ''' <summary>
            ''' StartIndex and MaxIndex are aliases equal to 0 and 53. They bound the same range as
            ''' the EntryItems array.
            ''' </summary>
            StartIndex = HeaderInfo
            MaxIndex = Other_SeikyuDay
        End Enum
    End Class

    Partial Public Class NSDUriage_Hyakaten02
        Implements IDisposable

#Region "定数定義"
        '自分のクラス名
        Private Const StrCstCls_MyName As String = "Hyakaten02"
#End Region
        '値為定義　Cls_Item内から参照　Cls_Item.GroupNo
        '保存フォルダ指定　納品書サンプル　Cls_Item.Cls_PrinterInfo.InformationFolder
        '                  伝票フォルダ　　 Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder

        Private Cls_Item As NSDUriageDenpyou.NSDUriageItemInfo 'アイテム基本情報
        ''' <summary>
        ''' Created in New and only dropped, not disposed, in Dispose.
        ''' </summary>
        Private Cls_UriageDenpyou As NSDUriageDenpyou          '売上伝票情報

#Region "初期処理　New"
        Private IntCls_StyleNo As Integer
        ''' <summary>
        ''' Creates the item info with the Hyakaten02 style, its header kind and the class name,
        ''' then creates the slip object. If either step throws, the exception is swallowed and the
        ''' fields stay Nothing.
        ''' </summary>
        Public Sub New()
            Try
                '初期化 -コンストラクタ
                Cls_Item = New NSDUriageDenpyou.NSDUriageItemInfo(NSDUriageDenpyou.NSDUriage_D_Style.Style_D_Hyakaten02, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02, StrCstCls_MyName)
                Cls_UriageDenpyou = New NSDUriageDenpyou
            Catch ex As Exception
            Finally
            End Try
        End Sub
#End Region

#Region "終了処理　Dispose"
        ''' <summary>
        ''' Disposes the item info and clears both fields. The null checks make a second call do
        ''' nothing. After this, the properties that read Cls_Item throw, because the field is
        ''' Nothing.
        ''' </summary>
        Public Overridable Overloads Sub Dispose() Implements IDisposable.Dispose
            Try
                If Cls_Item Is Nothing = False Then
                    Cls_Item.Dispose()
                    Cls_Item = Nothing
                End If
                If Cls_UriageDenpyou Is Nothing = False Then
                    Cls_UriageDenpyou = Nothing
                End If
            Catch ex As Exception
            Finally
            End Try
        End Sub
#End Region

#Region "プロパティー　GroupNo グループ番号 "
        Public Property GroupNo() As Integer
            Get
                Return Cls_Item.IntCls_GroupNo
            End Get
            Set(ByVal value As Integer)
                ' The group number is stored before the lookup. If the shared table lookup throws,
                ' the new number is kept while Cls_GroupItem still holds the old entry.
                Cls_Item.IntCls_GroupNo = value
                ' Keeps Cls_GroupItem matching the number by reading the entry for that number
                ' from the shared customer group table.
                Cls_Item.Cls_GroupItem = Mdl_Common.ClsPub_Table.MyCustomerGroupInfo.Cls_Item(value)
            End Set
        End Property
#End Region
#Region "プロパティー　PrinterInformationFolder プリンター情報保存フォルダー "
        '印刷情報ファイルの保存を行うフォルダ名の取得
        Public Property PrinterInformationFolder() As String
            Get
                ' Reads the item info's printer folder directly. Anything that replaces that
                ' folder value is reflected here.
                Return Cls_Item.Cls_PrinterInfo.InformationFolder
            End Get
            Set(ByVal value As String)
                Cls_Item.Cls_PrinterInfo.InformationFolder = value
            End Set
        End Property
#End Region
#Region "プロパティー　DenpyoReadStructureInformationFolder 伝票読み込みストラクチャ情報保存フォルダー"
        '伝票情報を読み込む情報が保存されているフォルダを示すプロパティー
        Public Property DenpyoReadStructureInformationFolder() As String
            Get
                ' Passes through to the folder from which the slip read-structure information is
                ' loaded.
                Return Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder
            End Get
            Set(ByVal value As String)
                Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder = value
            End Set
        End Property
#End Region

#Region "プロパティー　PrintStateMaxIndex プリント位置インデックスの最大値を返す"
        Public ReadOnly Property PrintStateMaxIndex() As Integer
            Get
                ' Returns a fixed 52. It is not computed from any enum in this class.
                Return 52
            End Get
        End Property
#End Region


    End Class

End Class
