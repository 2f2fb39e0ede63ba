' Adds setup members to two nested classes of NSDUriageDenpyou for the Hyakaten slip styles. In
' NSDUriage_Hyakaten01, Init_DenpyouStyleNo stores the style number in IntCls_StyleNo. It also
' extends the printer information folder once per Cls_Item. Init_Item then reads that number to
' pick a layout number and fills 54 entry items through Set_Item, so the style must be set before
' Init_Item runs. NSDUriage_Hyakaten02 builds its Cls_Item and a NSDUriageDenpyou in its
' constructor, passes its properties through to Cls_Item and releases both in Dispose. Most
' methods catch and discard exceptions, so callers see failure only through return values.
Option Strict Off
Option Explicit On
Imports System.IO
Partial Public Class NSDUriageDenpyou
	Implements ICloneable
    Partial Public Class NSDUriage_Hyakaten01
        Implements IDisposable
        '売上伝票クラス情報

        '伝票スタイル

        '項目の初期化を行う
        Public Sub Init_Item(ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo,
                             ByVal IntVal_DenpyouStyle As Integer)
            ' Any exception here is dropped, so a failure partway leaves ClsRef_PPI partly filled
            ' and the caller gets no signal.
            Try
                'ワーク作成
                If ClsRef_PPI Is Nothing = True Then
                    ' A new layout object is made only when the caller passes Nothing; because the
                    ' parameter is ByRef, the caller's variable receives it.
                    ClsRef_PPI = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                End If

                '値の設定
                Dim IntLocal_StyleNo As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO
                ' IntCls_StyleNo is an Integer that Init_DenpyouStyleNo sets; assigning it to the
                ' enum-typed local works implicitly under Option Strict Off.
                IntLocal_StyleNo = IntCls_StyleNo

                ' Each style gets a layout number from 20 to 28, for example
                ' D_Hyakaten_Kaitori_6Line gives 26; a value matching no case leaves Int_LayoutNo
                ' as it was, whether from a new instance or an earlier call.
                Select Case IntLocal_StyleNo
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Unknown
                        ' The unknown style still gets a layout, 20, rather than being left unset.
                        ClsRef_PPI.Int_LayoutNo = 20

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Itaku_5Line
                        ClsRef_PPI.Int_LayoutNo = 21
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Itaku_6Line
                        ClsRef_PPI.Int_LayoutNo = 22

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing
                        ClsRef_PPI.Int_LayoutNo = 23
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing
                        ClsRef_PPI.Int_LayoutNo = 24
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Kaitori_5Line_GaiMoji
                        ClsRef_PPI.Int_LayoutNo = 25
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Kaitori_6Line
                        ClsRef_PPI.Int_LayoutNo = 26
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_6Line
                        ClsRef_PPI.Int_LayoutNo = 27
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Tegaki6Line
                        ClsRef_PPI.Int_LayoutNo = 28

                End Select

                '伝票スタイルの設定
                Cls_Item.IntCls_DenpyouStyleNo = IntVal_DenpyouStyle

                '項目の初期化
                ReDim ClsRef_PPI.EntryItems(53)
                ' ReDim of 53 gives 54 elements, indices 0 to 53, matching MaxIndex 53 of the
                ' print-state enum. ReDim without Preserve discards earlier items. The first False
                ' from Set_Item stops the loop, leaving the remaining elements as ReDim made them.
                For LngCnt As Integer = 0 To ClsRef_PPI.EntryItems.Length - 1
                    '印字情報の設定
                    If Set_Item(LngCnt, ClsRef_PPI.EntryItems(LngCnt)) = False Then
                        '印字情報の設定に失敗した場合には処理を強制終了させる
                        Exit For
                    End If
                Next

            Catch ex As Exception

            End Try
        End Sub

        '表示許可
        Public Function Init_DenpyouStyleNo(ByVal IntVal_StyleNo As Integer) As Boolean
            ' The result is True, or False when the folder step throws.
            Init_DenpyouStyleNo = True
            ' The style number is stored on every call, but the folder is extended only on the
            ' first. Calling with 3 and then 7 sets IntCls_StyleNo to 7 while the folder still
            ' ends in the segment for 3.
            Try
                'スタイル設定
                IntCls_StyleNo = IntVal_StyleNo
                ' Without this flag, each call would add one more segment. For a folder X, style
                ' folder name S and style 3, the path becomes X, then the separator, then S3.
                If Cls_Item.BlnCls_InitDenpyouStyleNo = False Then
                    '「売上伝票設定情報」フォルダの設定
                    Cls_Item.Cls_PrinterInfo.InformationFolder &= Path.DirectorySeparatorChar & StrPub_DenpyouStyleFolderName & IntVal_StyleNo.ToString
                    'フォルダチェック
                    Using ClsLocal_File As New NSDFile
                        ' NSDFile sits in a Using block, so it is disposed even if CreateFolder
                        ' throws.
                        ClsLocal_File.CreateFolder(Cls_Item.Cls_PrinterInfo.InformationFolder)
                    End Using
                    ' The flag is set only after the folder step returns. If that step throws, the
                    ' path is already extended but the flag stays False, so the next call adds
                    ' another segment.
                    Cls_Item.BlnCls_InitDenpyouStyleNo = True
                End If
            Catch ex As Exception
                Init_DenpyouStyleNo = False
            End Try
        End Function

        '伝票作成用のグループ情報の取得
        Public Function GetGroupNo(ByVal StrVal_CustomerLinkNo As String) As Boolean
            ' The result stays False when the delegated call throws.
            GetGroupNo = False
            Try
                ' Delegates to Cls_Item.GetGroupNo and fixes the style argument to
                ' Style_Hyakaten1Info, whatever the current IntCls_StyleNo is.
                GetGroupNo = Cls_Item.GetGroupNo(StrVal_CustomerLinkNo, NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Hyakaten1Info)
            Catch ex As Exception

            End Try
        End Function

        'グループ情報の設定
        Public Sub SetGroupInfo(ByVal ClsVal_GroupInfo As NSDSystemTable.NSDCustomerGroupItem_Info)
            Try
                ' Stores the group info on the shared Cls_Item, where Hyakaten01's other methods
                ' also read and write.
                Cls_Item.GroupItemInfo = ClsVal_GroupInfo
            Catch ex As Exception

            End Try
        End Sub

        '行数の取得
        Public Function GetLineNo(ByVal IntVal_StyleNo As CYRIBEX_DenpyouStyleNo) As CYRIBEX_DenpyouLineNo
            ' The default Line_5 is also the result for any value outside the nine listed styles
            ' and when an exception occurs.
            GetLineNo = CYRIBEX_DenpyouLineNo.Line_5
            Try
                Select Case IntVal_StyleNo
                    ' These five styles, values 1, 3, 4, 5 and 0, print five detail lines.
                    Case CYRIBEX_DenpyouStyleNo.D_Hyakaten_Kaitori_5Line,
                         CYRIBEX_DenpyouStyleNo.D_Hyakaten_Itaku_5Line,
                         CYRIBEX_DenpyouStyleNo.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing,
                         CYRIBEX_DenpyouStyleNo.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing,
                         CYRIBEX_DenpyouStyleNo.D_Hyakaten_Kaitori_5Line_GaiMoji
                        GetLineNo = CYRIBEX_DenpyouLineNo.Line_5

                    ' These four styles, values 2, 6, 7 and 8, give six lines; for example 7
                    ' (D_Hyakaten_6Line) returns Line_6.
                    Case CYRIBEX_DenpyouStyleNo.D_Hyakaten_Itaku_6Line,
                         CYRIBEX_DenpyouStyleNo.D_Hyakaten_Kaitori_6Line,
                         CYRIBEX_DenpyouStyleNo.D_Hyakaten_6Line,
                         CYRIBEX_DenpyouStyleNo.D_Hyakaten_Tegaki6Line
                        GetLineNo = CYRIBEX_DenpyouLineNo.Line_6

                End Select
            Catch ex As Exception

            End Try
        End Function

        'サンプルデータの取得
        Public Function GetSampleData(ByVal IntVal_HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE,
                                      ByVal IntVal_HeaderStyleCtrlIndex As Integer) As String
            ' No case assigns a value, so this function always returns Nothing, whatever header
            ' style or index is passed.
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

        '伝票データ
        Private Class NSD_DATA_VALUE_INFO
            ''' <summary>
            ''' Marks when all data has been processed.
            ''' </summary>
            Friend Bln_Exit As Boolean = False                      'データを全て処理したかを判断するのに使用する
            Friend Bln_NotDataSet As Boolean = False                'ヘッダ情報が設定されているかのフラグ
            ''' <summary>
            ''' Starts at HeaderInfo (0), the first print-state index.
            ''' </summary>
            Friend Int_ItemIndex As NSD_UriageDenpyou_Data_PrintState_Index = NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo   '処理中の項目の情報
            Friend Cls_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info '伝票単位の共通データ
            ''' <summary>
            ''' Holds the detail rows, with the first element standing for line one.
            ''' </summary>
            Friend Cls_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info '１行目を対象にした明細データ
            Friend Cls_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo  '印字情報
            Friend Cls_PrintInfo As NSDOneItemPrintInfo
            Friend Bln_SampleDataSet As Boolean '表示モードの為のサンプルデータが設定されているかのフラグ
            Friend Bln_Preview As Boolean       '表示モードであるかのフラグ
            Friend Int_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE '表示中の顧客名の姿
            Friend Int_MyIndex As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO      '自分が画面上でどのスタイルであるか
            Friend Cls_CalcInfo As NSDSystemTable.NSDCalcPrintInfo  '納品数計算を行う対象（返品対象）を表す構造体

            '日付から文字列に自動変換の対象となっている項目
            Friend Str_Day1 As String = Nothing           '日付情報文字列
            Friend Str_Day2 As String = Nothing           '日付情報文字列

            Friend Str_TeiseiSuu() As String = Nothing '訂正値

            ''' <summary>
            ''' Each of the three Total flags decides whether the matching corrected total is
            ''' printed with a strikethrough.
            ''' </summary>
            Friend Bln_Total_NouhinSuu_StrikethroughLine As Boolean = False     '訂正値の上からの取消線
            Friend Bln_Total_GenkaKin_StrikethroughLine As Boolean = False     '訂正値の上からの取消線
            Friend Bln_Total_BaikaKin_StrikethroughLine As Boolean = False     '訂正値の上からの取消線

            ''' <summary>
            ''' Stays Nothing until code outside this class assigns a date object.
            ''' </summary>
            Friend OneDate As NSDDate = Nothing
        End Class

        ''' <summary>
        ''' The values equal the line counts, so converting to Integer gives 5 or 6 directly.
        ''' </summary>
        Public Enum CYRIBEX_DenpyouLineNo
            Line_5 = 5
            Line_6 = 6
        End Enum


        ''' <summary>
        ''' The values run from 0 to 8, and GetLineNo's two case groups cover all nine.
        ''' </summary>
        Public Enum CYRIBEX_DenpyouStyleNo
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

#Region "売上伝票に必要な項目の定義"
        ''' <summary>
        ''' The values are implicit and count up from 0. Header items are 0 to 24, details 25 to 40,
        ''' footer 41 to 50 and others 51 to 53, which gives 54 entries.
        ''' </summary>
        Public Enum NSD_UriageDenpyou_Data_PrintState_Index
            HeaderInfo              'ヘッダ情報
            Header_TokuisakiNo      '労務部、得意先No
            Header_HyakatenCode     '百貨店コード
            Header_MiseBetu
            Header_HyakatenName      '百貨店名
            Header_HimbetuBangou    '品別番号
            Header_TaxKind
            Header_Syubetu1         '種別１
            Header_Syubetu2
            Header_TorihikisakiCode '取引先コード
            Header_TorihikisakiName '取引先名（納品先）
            Header_AiteDenpyouNo    '相手伝票番号
            Header_NouhinArea       '納品地区
            Header_MisedashiArea    '店出し地区
            Header_UribaArea        '売場
            Header_NaisenTel        '内線TEL
            Header_Tantousya        '担当者
            Header_DenpyouStyle    '売上伝票スタイル
            Header_MeisaiFieldATitle   '明細 枠A セレクトの値
            Header_Denpyou_Day1_Year            '日付（年)
            Header_Denpyou_Day1_Month           '日付（月)
            Header_Denpyou_Day1_Day             '日付（日）
            Header_Denpyou_Day2_Year            '日付（年)
            Header_Denpyou_Day2_Month           '日付（月)
            Header_Denpyou_Day2_Day             '日付（日）

            ''' <summary>
            ''' MeisaiInfo is 25 and marks the start of the detail block.
            ''' </summary>
            MeisaiInfo              '明細情報
            Meisai_GoodsNo          '品番
            Meisai_Field_A_Contents    '枠Aスタイル的に中身が違う項目
            Meisai_HinName
            Meisai_OderSuu          'オーバー数
            Meisai_TeiseiNouhinSuu  '訂正納品数
            Meisai_NouhinSuu        '納品数
            Meisai_Unit             '単位
            Meisai_GenkaTanka       '原価単価
            Meiasi_TeiseiGenkaKin   '訂正原価金額
            Meisai_GenkaKin         '原価金額
            Meisai_Hikiai           '引合
            Meisai_BaikaTanka       '売価単価
            Meisai_TeiseiBaikaKin   '訂正売価金額
            Meisai_BaikaKin         '売価金額
            Meisai_Field_D          '枠D

            ''' <summary>
            ''' FooterInfo is 41, right after Meisai_Field_D at 40.
            ''' </summary>
            FooterInfo
            Footer_Field_B
            Footer_Field_C          '枠C
            Footer_Tekiyo           '適用
            Footer_NouhinGoukeiSuu  '納品合計数
            Footer_TeiseiNouhinGoukeiSuu    '訂正納品合計数
            Footer_TotalGenkaKin    '原価金額計
            Footer_TeiselTotalGenkaKin  '訂正原価金額計
            Footer_TotalBaikaKin    '売価金額計
            Footer_TeiselTotalBaikaKin  '訂正売価金額計

            ''' <summary>
            ''' OtherInfo is 51; the two items after it are 52 and 53.
            ''' </summary>
            OtherInfo               'その他
            Other_JisyaDenpyouNo    '自社伝票番号
            Other_SeikyuDay         '請求日

            ''' <summary>
            ''' StartIndex and MaxIndex are aliases that share values with existing members, 0 and
            ''' 53, and add no new index.
            ''' </summary>
            StartIndex = NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo
            MaxIndex = NSD_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
        End Enum
#End Region
    End Class
    Partial Public Class NSDUriage_Hyakaten02
        Implements IDisposable
        'クラス名
        Private Const StrCstCls_MyName As String = "Hyakaten02"

        '売上伝票クラス情報
        Private Cls_Item As NSDUriageDenpyou.NSDUriageItemInfo

        '実体処理クラス
        Private Cls_UriageDenpyou As NSDUriageDenpyou

        '伝票スタイル
        Private IntCls_StyleNo As Integer


        '伝票に必要な情報の初期化
        Public Sub New()
            ' If either construction throws, the error is dropped and the field stays Nothing, so
            ' later property access fails.
            Try
                '伝票情報の初期化を行う
                Cls_Item = New NSDUriageItemInfo(Menu.NSDUriageDenpyou.NSDUriage_D_Style.Style_D_Hyakaten02,
                                                 NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02,
                                                 StrCstCls_MyName)
                'イベント処理のためのクラス初期化
                Cls_UriageDenpyou = New NSDUriageDenpyou

            Catch ex As Exception

            End Try
        End Sub

        '終了処理をおこなう
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try
                ' Cls_Item is disposed and then cleared, so a second Dispose call skips it.
                If Cls_Item Is Nothing = False Then
                    Cls_Item.Dispose()
                    Cls_Item = Nothing
                End If

                ' Cls_UriageDenpyou is only released, not disposed.
                If Cls_UriageDenpyou Is Nothing = False Then
                    Cls_UriageDenpyou = Nothing
                End If

            Catch ex As Exception

            End Try
        End Sub

        '実体クラス
        Public Property GroupNo() As Integer
            Get
                ' This has no Try; after Dispose, Cls_Item is Nothing and reading the property
                ' throws NullReferenceException.
                GroupNo = Cls_Item.IntCls_GroupNo
            End Get
            Set(ByVal Value As Integer)
                Cls_Item.IntCls_GroupNo = Value
                ' The setter keeps the number and the matching group item together by looking up
                ' ClsPub_Table.MyCustomerGroupInfo.Cls_Item with the same value.
                Cls_Item.Cls_GroupItem = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(Value)
            End Set
        End Property
        'プリンター設定保存用フォルダ名
        Public Property PrinterInformationFolder() As String
            Get
                ' The value passes straight through to Cls_Item.Cls_PrinterInfo, the same folder
                ' that Hyakaten01's Init_DenpyouStyleNo extends.
                Return Cls_Item.Cls_PrinterInfo.InformationFolder
            End Get
            Set(ByVal Value As String)
                Cls_Item.Cls_PrinterInfo.InformationFolder = Value
            End Set
        End Property

        '伝票読み取りを行う構造体情報保存フォルダ
        Public Property DenpyoReadStructureInformationFolder() As String
            Get
                ' The value passes straight through to the structure-info object held by Cls_Item.
                Return Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder
            End Get
            Set(ByVal Value As String)
                Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder = Value
            End Set
        End Property

        '売上伝票に必要な項目数は、NSDUriageDenpyou.NSDUriage_Hyakaten02.NSD_UriageDenpyou_Data_PrintState_Indexで定義されている
        '  が、その実数を返す
        Public ReadOnly Property PrintStateMaxIndex() As Integer
            Get
                ' The count is a literal rather than derived from an enum, so adding or removing
                ' indexes does not change it.
                Return 52
            End Get
        End Property

    End Class
End Class
