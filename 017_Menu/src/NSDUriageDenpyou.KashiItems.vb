' Defines part of the nested slip classes of NSDUriageDenpyou. NSDUriage_Kagu gets a sample-data
' method, a style enum, a holder for internal print-state values and an enum naming each printable
' field. NSDUriage_Kashi wraps one NSDUriageItemInfo and one CYRIBEXUriageDenpyou. Its constructor
' creates both objects, and its properties forward the group number and folder settings into that
' item. Set_Item turns a print-field index into a fixed layout (position, width or fixed slot
' count, alignment, line count, date format and sample text) and writes it into the caller's
' NSDPPI_ItemInfo, sizing detail fields by a detail line count taken from the item. The forwarding
' properties and Set_Item all read Cls_Item, so they work only between successful construction and
' Dispose.
Option Explicit On

Imports Menu.NSDUriageDenpyou.CYRIBEXMeisaiDataConnection.CYRIBEXMeisaiData.CYRIBEXMeisaiDataInfo
Imports Menu.NSD_DenpyoDataInfo


Partial Public Class NSDUriageDenpyou
    Implements ICloneable


#Region " 各伝票内部クラス "

#Region " 商品 "

    Partial Public Class NSDUriage_Kagu
        Implements IDisposable

        ''' <summary>
        ''' サンプルデータ取得
        ''' </summary>
        Public Function GetSampleData(ByVal IntVal_HeaderStyle As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, ByVal IntVal_HeaderStyleCtrlIndex As Integer) As String

            ' The function name doubles as the return variable. It starts as Nothing, which is
            ' what the caller receives when no branch assigns a value or the Catch below swallows
            ' an exception.
            GetSampleData = Nothing
            Try
                ' Branches on the header, detail or footer style. IntVal_HeaderStyleCtrlIndex is
                ' not read, and none of the three branches assigns GetSampleData, so every style,
                ' and any other value, returns the Nothing set above.
                Select Case IntVal_HeaderStyle
                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                End Select
            Catch Exp As Exception

            End Try

        End Function

        ''' <summary>
        ''' Style numbers for this class. D_Kagu is the single member and takes the value 0.
        ''' </summary>
        Public Enum CYRIBEX_DenpyouStyleNo
            D_Kagu
        End Enum

        ''' <summary>
        ''' 内部使用変数群
        ''' </summary>
        Private Class NSD_DATA_VALUE_INFO
            ''' <summary>印刷終わるか</summary>
            Friend Bln_Exit As Boolean = False
            ''' <summary>印刷するデータがあるか</summary>
            Friend Bln_NotDataSet As Boolean = False
            ''' <summary>内部Code</summary>
            Friend Int_ItemIndex As NSD_UriageDenpyou_Data_PrintState_Index = NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo

            '------商品型
            ''' <summary>ヘッダー情報</summary>
            Friend Cls_HeaderData As CYRIBEXSystemTable.NSDTbl_Uriage_Header_Kagu_Info
            ''' <summary>詳細情報</summary>
            Friend Cls_MeisaiData() As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info
            '------/商品型

            ''' <summary>出力情報</summary>
            Friend Cls_PPI As CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo

            ''' <summary>サンプルデータセットするか</summary>
            Friend Bln_SampleDataSet As Boolean = False

            ''' <summary>プレビューフラグ</summary>
            Friend Bln_Preview As Boolean = False

            ''' <summary>得意先名スタイル</summary>
            Friend Int_CustomerNameStyle As CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE

            ''' <summary>伝票スタイル</summary>
            Friend Int_MyIndex As CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO

            ''' <summary>今回集計データ</summary>
            Friend Cls_CalcInfo As CYRIBEXSystemTable.NSDCalcPrintInfo

            ''' <summary>訂正数</summary>
            Friend Str_TeiseiSuu() As String = Nothing

            ''' <summary>集計データに取り消し線を付けるか</summary>
            Friend Bln_Total_Suuryou_StrikethroughLine As Boolean = False

            ''' <summary>集計データに取り消し線を付けるか(原価金額)</summary>
            Friend Bln_Total_GenkaKin_StrikethroughLine As Boolean = False

            ''' <summary>集計データに取り消し線を付けるか(売価金額)</summary>
            Friend Bln_Total_BykaKin_StrikethroughLine As Boolean = False

            Friend Cls_PrintInfo As NSDOneItemPrintInfo = Nothing

            Friend OneDate As CYRIBEXDate = Nothing

        End Class

#Region " 印刷する項目列挙 "

        ''' <summary>
        ''' サーチ用挿入方法
        ''' </summary>
        Public Enum NSD_UriageDenpyou_Data_PrintState_Index As Integer

            ''' <summary>ヘッダー情報</summary>
            HeaderInfo = 0 ' 0

            ''' <summary>ヘッダー情報 得意先№</summary>
            Header_TokuisakiNo ' 1

            ''' <summary>ヘッダー情報 得意先名</summary>
            Header_TokuisakiName ' 2

            ''' <summary>ヘッダー情報 営業所コード</summary>
            Header_EigyousyoCode ' 3

            ''' <summary>ヘッダー情報 営業所名</summary>
            Header_EigyousyoName ' 4

            ''' <summary>ヘッダー情報 取引区分</summary>
            Header_TorihikiKbn ' 5

            ''' <summary>ヘッダー情報 オーダーNo</summary>
            Header_OderNo ' 6

            ''' <summary>ヘッダー情報 オーダー名</summary>
            Header_OderName ' 7

            ''' <summary>ヘッダー情報 取引先コード</summary>
            Header_TorihikisakiCode ' 8

            ''' <summary>ヘッダー情報 取引先名</summary>
            Header_TorihikisakiName ' 9

            ''' <summary>ヘッダー情報 明細行備考</summary>
            Header_MeisaiBikouName ' 10

            ''' <summary>ヘッダー情報 売上年月日</summary>
            Header_HakouYMD ' 11

            ''' <summary>ヘッダー情報 伝票№</summary>
            Header_DenpyouNo ' 12

            ''' <summary>明細情報(繰り返し)</summary>
            MeisaiInfo  'Array 13

            ''' <summary>明細情報 商品No</summary>
            Meisai_GoodsNo

            ''' <summary>明細情報 商品名</summary>
            Meisai_GoodsName

            ''' <summary>明細情報 規格</summary>
            Meisai_Kikaku

            ''' <summary>明細情報 訂正数</summary>
            Meisai_TeiseiSuu

            ''' <summary>明細情報 数量</summary>
            Meisai_Suu

            ''' <summary>明細情報 引合</summary>
            Meisai_Hikiai

            ''' <summary>明細情報 原単価</summary>
            Meisai_GenkaTanka

            ''' <summary>明細情報 訂正原価金額</summary>
            Meisai_TeiseiGenkaKin

            ''' <summary>明細情報 原価金額</summary>
            Meisai_GenkaKin

            ''' <summary>明細情報 売単価</summary>
            Meisai_BaikaTanka

            ''' <summary>明細情報 訂正売価金額</summary>
            Meisai_TeiseiBaikaKin

            ''' <summary>明細情報 売価金額</summary>
            Meisai_BaikaKin

            ''' <summary>明細情報 明細行備考</summary>
            Meisai_MeisaiBikou


            ''' <summary>フッター情報</summary>
            FooterInfo

            ''' <summary>フッター情報 摘要１</summary>
            Footer_Tekiyo1

            ''' <summary>フッター情報 摘要２</summary>
            Footer_Tekiyo2


            ''' <summary>フッター情報 数量合計</summary>
            Footer_TotalSuu

            ''' <summary>フッター情報 訂正数量合計</summary>
            Footer_TeiseiTotalSuu

            ''' <summary>フッター情報 原価金額合計</summary>
            Footer_TotalGenkaKin

            ''' <summary>フッター情報 訂正原価金額合計</summary>
            Footer_TeiseiTotalGenkaKin

            ''' <summary>フッター情報 売価金額合計</summary>
            Footer_TotalBaikaKin

            ''' <summary>フッター情報 訂正売価金額合計</summary>
            Footer_TeiseiTotalBaikaKin

            ''' <summary>フッター情報 入荷年月日</summary>
            Footer_JyuryouYMD


            ''' <summary>その他情報</summary>
            OtherInfo

            ''' <summary>その他情報 自社伝票No</summary>
            Other_JisyaDenpyouNo

            ''' <summary>その他情報 請求日データ</summary>
            Other_SeikyuDay


            ''' <summary>開始場所</summary>
            StartIndex = HeaderInfo

            ''' <summary>最大場所</summary>
            MaxIndex = Other_SeikyuDay

        End Enum

#End Region

    End Class

#End Region

#Region " 貸 "

    ''' <summary>
    ''' 伝票出力部とのインターフェース部分(代理クラス)
    ''' </summary>
    Partial Public Class NSDUriage_Kashi
        Implements IDisposable


        ''' <summary>クラス名</summary>
        Private Const StrCstCls_MyName As String = "Kashi"

        ''' <summary>保持アイテムデータ</summary>
        Private Cls_Item As NSDUriageItemInfo = Nothing

        ''' <summary>売上伝票型</summary>
        Private Cls_UriageDenpyou As CYRIBEXUriageDenpyou = Nothing

        ''' <summary>伝票スタイル</summary>
        Private IntCls_StyleNo As Integer = 0

        ''' <summary>連動ファイルNo</summary>
        Private IntCls_CustomerTableFileNoList() As CYRIBEXDataFile.NSD_FILE_NO = Nothing

        ''' <summary>連動ファイルデータInfo</summary>
        Private IntCls_CustomerLinkDataIDInfo() As Integer = Nothing

        ''' <summary>連動メインインデックス情報</summary>
        Private IntCls_CustomerMainIndex As Integer = -1

        ''' <summary>
        ''' [デバッグ]初期化
        ''' </summary>
        Public Sub New()

            ' Cls_Item is built first with the Kashi style, the Kashi header kind and the
            ' class-name constant, and Init_CustomerInfo is called only after both fields are
            ' assigned. If any step throws, the Catch leaves the later fields Nothing, and the
            ' properties below, which dereference Cls_Item without a check, then raise
            ' NullReferenceException.
            Try
                Cls_Item = New NSDUriageItemInfo(NSDUriage_D_Style.Style_D_Kashi, NSD_DENPYOU_HEADER_KIND.D_Kashi, StrCstCls_MyName)
                Cls_UriageDenpyou = New CYRIBEXUriageDenpyou()
                Call Init_CustomerInfo()
            Catch Exp As Exception

            End Try

        End Sub

        ''' <summary>
        ''' [デバッグ]リソース開放時処理
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose

            ' Each field is checked before release and set to Nothing afterwards, so a second
            ' Dispose call finds both fields Nothing and does nothing. Cls_Item has its own
            ' Dispose called, while Cls_UriageDenpyou is released only by dropping the reference.
            Try
                'all release

                '保持アイテムデータ
                If Cls_Item IsNot Nothing Then
                    Cls_Item.Dispose()
                    Cls_Item = Nothing
                End If

                '売上伝票型
                If Cls_UriageDenpyou IsNot Nothing Then
                    Cls_UriageDenpyou = Nothing
                End If

            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' [デバッグ]グループ内の顧客№
        ''' </summary>
        Public Property GroupNo() As Integer
            Get
                ' Reads straight from Cls_Item, so this throws if the constructor failed before
                ' Cls_Item was created or if Dispose has already set it to Nothing.
                Return Cls_Item.IntCls_GroupNo
            End Get
            Set(ByVal Value As Integer)
                ' The number is stored first and then used as the key for the matching entry of
                ' ClsPub_Table.MyCustomerGroupInfo, keeping IntCls_GroupNo and Cls_GroupItem in
                ' step. Writing IntCls_GroupNo directly elsewhere would leave Cls_GroupItem
                ' pointing at the previous group.
                Cls_Item.IntCls_GroupNo = Value

                ' If this lookup throws, IntCls_GroupNo has already changed. The exception reaches
                ' the caller, since the setter has no Try.
                Cls_Item.Cls_GroupItem = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(Value)

            End Set
        End Property

        ''' <summary>
        ''' [デバッグ]プリンター情報フォルダ
        ''' </summary>
        Public Property PrinterInformationFolder() As String
            Get
                ' Forwards to Cls_Item.Cls_PrinterInfo and keeps no copy of the folder, so the
                ' getter returns whatever was last set on that object, by this wrapper or by
                ' anything else holding it.
                Return Cls_Item.Cls_PrinterInfo.InformationFolder
            End Get
            Set(ByVal Value As String)
                Cls_Item.Cls_PrinterInfo.InformationFolder = Value
            End Set
        End Property

        ''' <summary>
        ''' [デバッグ]伝票読込方法情報
        ''' </summary>
        Public Property DenpyoReadStructureInformationFolder() As String
            Get
                ' Same forwarding pattern, applied to the standard folder of
                ' Cls_DenpyoReadStructureInfo.
                Return Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder
            End Get
            Set(ByVal Value As String)
                Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder = Value
            End Set
        End Property

        ''' <summary>
        ''' [デバッグ]印刷項目の最大数
        ''' </summary>
        Public ReadOnly Property PrintStateMaxIndex() As Integer
            Get
                ' The bound comes from CYRIBEX_UriageDenpyou_Data_PrintState_Index, the enum
                ' Set_Item switches on, not from the index enum nested in NSDUriage_Kagu. A caller
                ' can pass each index up to this value to Set_Item to obtain the full layout.
                Return CYRIBEX_UriageDenpyou_Data_PrintState_Index.MaxIndex
            End Get
        End Property


        ''' <summary>
        ''' [デバッグ]Set印刷項目用情報
        ''' </summary>
        Public Function Set_Item(ByVal IntVal_Index As Integer, ByRef ClsRef_Item As CYRIBEXPrinterPrintInfo.NSDPPI_ItemInfo) As Boolean

            ' Only the Case Else branch and the Catch below set this to False. Every index with
            ' its own Case returns True.
            Set_Item = True
            ' An exception inside this block is caught and makes the result False, and
            ' ClsRef_Item may be new, unchanged or only partly filled.
            Try
                ' These locals are the defaults every case starts from: printed, a data item,
                ' width-based horizontal layout, left and top alignment, one row and one data
                ' entry. A case overrides only what differs, and whatever it leaves untouched
                ' reaches ClsRef_Item exactly as initialised here.
                Dim Bln_Print As Boolean = True                    '印刷するか

                Dim Str_ItemName As String = Nothing                  '印刷項目名
                Dim Int_ItemStyle As CYRIBEXClass.NSD_PrintOutItem_Style = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Data '項目区分(明細項目と具だし、それ以外)
                Dim Sng_Print_X As Single = 0                  'X位置
                Dim Sng_Print_Y As Single = 0                  'Y位置
                Dim Int_HorizontalSettingStyle As CYRIBEXClass.NSD_Print_Horizontal_Setting_Style = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_Width '横文字揃え片寄せスタイル
                Dim Sng_Print_Width_Count As Single = 0       'X方向幅 文字単位
                Dim Int_Print_Width_Align As CYRIBEXClass.NSD_HorizontalAlignment = CYRIBEXClass.NSD_HorizontalAlignment.Left '横文字揃え
                Dim Int_Print_FixCount As Integer = 0          '入力文字数
                Dim Int_Print_FixCount_Align As CYRIBEXClass.NSD_HorizontalAlignment = CYRIBEXClass.NSD_HorizontalAlignment.Left '入力文字数横揃え
                Dim Sng_Print_Width_Space As Single = 0       '入力文字間隔(文字単位)
                Dim Int_HorizontalMaxCount As Integer = 0      '横方向半角文字の数(文字数を少なくする為の文字数)
                ' Counted in cells. Cases whose sample text has several lines raise it to the
                ' number of lines, e.g. 3 for the three-part supplier name.
                Dim Sng_Print_Row_Count As Single = 1         'Y方向行数 行指定ではなくセル単位
                Dim Int_Print_Row_Align As CYRIBEXClass.NSD_VerticalAlignment = CYRIBEXClass.NSD_VerticalAlignment.Top '行数指定がある場合の揃え位置
                Dim Int_VerticalMaxCount As Integer = 0        '縦方向半角文字の数(文字数を少なくする為の文字数)
                Dim Sng_Print_Hosei_X As Single = 0            '補正X位置
                Dim Sng_Print_Hosei_Y As Single = 0            '補正Y位置
                Dim Cls_Font As CYRIBEXClass.NSD_FontInfo.NSDFontInfo = Nothing                    'フォント情報
                ' One entry by default. The detail cases raise it to the detail line count, so the
                ' output arrays sized below get one slot per detail line.
                Dim Int_MaxPrintDataCount As Integer = 1       '印刷データ件数
                Dim Str_SampleData As String = Nothing                          'サンプルデータ
                Dim Int_SampleDataStyle As CYRIBEXClass.NSD_PrintOutItem_SampleDataStyle = CYRIBEXClass.NSD_PrintOutItem_SampleDataStyle.Style_Normal 'サンプルデータ表示スタイル
                Dim Sng_Print_AddX As Single = 0               '位置追加X位置(次の文字開始位置が決定していて開始位置を加算したいときに使用)
                Dim Sng_Print_AddY As Single = 0               '位置追加Y位置(次の文字開始位置が決定していて開始位置を加算したいときに使用)
                Dim Str_Add_BeforeString As String = Nothing                       '印刷データの前に文字があるときに使用
                Dim Str_Add_AfterString As String = Nothing                        '印刷データの後に文字があるときに使用

                Dim Bln_DayChange As Boolean = False           '曜日変換するか(日付系に対応)
                ' Declared as Object and copied unchanged into the item. Every case that turns on
                ' Bln_DayChange also assigns a format string here, so the format is never left
                ' Nothing while conversion is on.
                Dim Str_DayChangeFormat As Object = Nothing    '曜日変換時表示フォーマット(曜日変換時必須) 戻り型は未定

                '明細件数
                Dim IntLoopMeisaiCount As Integer = Cls_Item.IntCls_MaxMeisaiCount
                ' The detail line count defaults to Cls_Item.IntCls_MaxMeisaiCount. Style 0
                ' replaces it with 6 regardless of that maximum: a maximum of 10 still yields 6
                ' detail lines, while any other style number keeps the maximum.
                Select Case Cls_Item.IntCls_DenpyouStyleNo
                    Case 0 'D_Kashi
                        IntLoopMeisaiCount = 6

                End Select


                ' Compared against CYRIBEX_UriageDenpyou_Data_PrintState_Index members. The cases
                ' fall into group headings, header fields, repeated detail fields, footer fields
                ' and totals, and other fields, and a value matching no member reaches Case Else.
                Select Case IntVal_Index

                    ' A group heading: Style_Name together with Bln_Print False marks a label-only
                    ' entry with no position, width or sample. MeisaiInfo, FooterInfo and
                    ' OtherInfo follow the same pattern.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.HeaderInfo
                        Bln_Print = False

                        Int_ItemStyle = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Name

                        Str_ItemName = "ヘッダー情報"

                    ' Width 8 matches the 8-character sample, so at X 11 the number spans up to X
                    ' 19 and the name at X 20 on row Y 4 starts just past it. The number and name
                    ' pairs for 請求先, 三次店 and お届先 reuse X 11 and X 20 on rows Y 2, 3 and 6.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo
                        Str_ItemName = "得意先№"

                        Sng_Print_X = 11
                        Sng_Print_Y = 4
                        Str_SampleData = "TNo99999"
                        Sng_Print_Width_Count = 8

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiName
                        Str_ItemName = "得意先名"

                        Sng_Print_X = 20
                        Sng_Print_Y = 4
                        Str_SampleData = "* -------- 得意先名 -------- *"
                        Sng_Print_Width_Count = 30

                    ' The e-code fields at X 45 sit one row below their name: Y 5 under Y 4, Y 3
                    ' under Y 2 and Y 7 under Y 6.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiECode
                        Str_ItemName = "得意先eコード" '旧:営業所コード
                        Sng_Print_X = 45
                        Sng_Print_Y = 5
                        Str_SampleData = "*TECode*" '旧:*EECode*
                        Sng_Print_Width_Count = 8

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_1CodeNo
                        Str_ItemName = "請求先№"

                        Sng_Print_X = 11
                        Sng_Print_Y = 2
                        Str_SampleData = "SNo99999"
                        Sng_Print_Width_Count = 8

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_1CodeName
                        Str_ItemName = "請求先名"

                        Sng_Print_X = 20
                        Sng_Print_Y = 2
                        Str_SampleData = "* -------- 請求先名 -------- *"
                        Sng_Print_Width_Count = 30

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_1CodeECode
                        Str_ItemName = "請求先eコード"

                        Sng_Print_X = 45
                        Sng_Print_Y = 3
                        Str_SampleData = "*SECode*"
                        Sng_Print_Width_Count = 8

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_3CodeNo
                        Str_ItemName = "三次店№"

                        Sng_Print_X = 11
                        Sng_Print_Y = 3
                        Str_SampleData = "3No99999"
                        Sng_Print_Width_Count = 8

                    ' Only 15 wide instead of 30, so the name ends at X 35 and the 三次店 e-code fits
                    ' on the same row Y 3 at X 36.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_3CodeName
                        Str_ItemName = "三次店名"

                        Sng_Print_X = 20
                        Sng_Print_Y = 3
                        Str_SampleData = "*- 三次店名 -*"
                        Sng_Print_Width_Count = 15

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_3CodeECode
                        Str_ItemName = "三次店eコード"

                        Sng_Print_X = 36
                        Sng_Print_Y = 3
                        Str_SampleData = "*3ECode*"
                        Sng_Print_Width_Count = 8

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_OtodokeCodeNo
                        Str_ItemName = "お届先№"

                        Sng_Print_X = 11
                        Sng_Print_Y = 6
                        Str_SampleData = "ONo99999"
                        Sng_Print_Width_Count = 8

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_OtodokeCodeName
                        Str_ItemName = "お届先名"

                        Sng_Print_X = 20
                        Sng_Print_Y = 6
                        Str_SampleData = "* -------- お届先名 -------- *"
                        Sng_Print_Width_Count = 30

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_OtodokeCodeECode
                        Str_ItemName = "お届先eコード"

                        Sng_Print_X = 45
                        Sng_Print_Y = 7
                        Str_SampleData = "*OECode*"
                        Sng_Print_Width_Count = 8

                    ' The widest header field, 59 characters from X 15 on its own row Y 8, below
                    ' the other delivery fields.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_OtodokeCodeAddress
                        Str_ItemName = "お届先住所"

                        Sng_Print_X = 15
                        Sng_Print_Y = 8
                        Str_SampleData = "*---------------------- お届先住所 ----------------------*"
                        Sng_Print_Width_Count = 59

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_OtodokeCodeTEL
                        Str_ItemName = "お届先電話番号"
                        Sng_Print_X = 74
                        Sng_Print_Y = 7
                        Str_SampleData = "000-(000)-0000"
                        Sng_Print_Width_Count = 14

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_ChainCodeNo
                        Str_ItemName = "チェーン店№"
                        Sng_Print_X = 11
                        Sng_Print_Y = 7
                        Str_SampleData = "CNo99999"
                        Sng_Print_Width_Count = 8

                    ' 9 wide from X 26 ends at X 35, leaving the chain e-code at X 36 on the same
                    ' row Y 7, the layout used for 三次店.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_ChainCodeName
                        Str_ItemName = "チェーン店名"
                        Sng_Print_X = 26
                        Sng_Print_Y = 7
                        Str_SampleData = "*ﾁｪｰﾝ店名"
                        Sng_Print_Width_Count = 9

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_ChainCodeECode
                        Str_ItemName = "チェーン店eコード"
                        Sng_Print_X = 36
                        Sng_Print_Y = 7
                        Str_SampleData = "*CECode*"
                        Sng_Print_Width_Count = 8

                    ' Supplier code, maker code, purchase date and purchase slip number share row
                    ' Y 4.7 at X 74.5, 81, 92 and 103. Each start clears the previous field:
                    ' 74.5+5 = 79.5, 81+10 = 91, 92+10 = 102.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode '取引先コード
                        Str_ItemName = "取引先コード"

                        Sng_Print_X = 74.5
                        Sng_Print_Y = 4.7
                        Str_SampleData = "99999"
                        Sng_Print_Width_Count = 5

                    ' The supplier name sits above that row at Y 0.6. Its sample passes three
                    ' comma-separated parts and vbCrLf to NSDJoin, and Row_Count 3 with Center
                    ' alignment gives one cell per part.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName '取引先名
                        Str_ItemName = "取引先名"

                        Sng_Print_X = 74.5
                        Sng_Print_Y = 0.6

                        Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin(
                        "* ---------- 取引先名(1) ----------- *,* ---------- 取引先名(2) ----------- *,* ---------- 取引先名(3) ----------- *",
                        vbCrLf)


                        Sng_Print_Row_Count = 3
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        Sng_Print_Width_Count = 38

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_MakerCode
                        Str_ItemName = "メーカーコード"

                        Sng_Print_X = 81
                        Sng_Print_Y = 4.7
                        Str_SampleData = "*MakerCode"
                        Sng_Print_Width_Count = 10

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_ShiireYMD '仕入年月日と伝票№

                        Str_ItemName = "仕入年月日"

                        ' Read as a .NET date pattern, yyyy.MM.dd yields 10 characters, the same
                        ' as the "9999.99.99" sample and the width of 10.
                        Sng_Print_X = 92
                        Sng_Print_Y = 4.7
                        Str_SampleData = "9999.99.99"
                        Sng_Print_Width_Count = 10
                        Bln_DayChange = True '曜日変換するか(日付系に対応)
                        Str_DayChangeFormat = "yyyy.MM.dd" '曜日変換時表示フォーマット(曜日変換時必須)

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_ShiireDenpyouNo

                        Str_ItemName = "仕入先伝票№"

                        Sng_Print_X = 103
                        Sng_Print_Y = 4.7
                        Str_SampleData = "9999999999"
                        Sng_Print_Width_Count = 10

                    ' The wholesale date and slip number repeat the purchase pair two units lower
                    ' at Y 6.7, with the same X positions, widths and date pattern.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_OroshiYMD
                        Str_ItemName = "卸年月日"

                        Sng_Print_X = 92
                        Sng_Print_Y = 6.7
                        Str_SampleData = "9999.99.99"
                        Sng_Print_Width_Count = 10
                        Bln_DayChange = True
                        Str_DayChangeFormat = "yyyy.MM.dd"

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_OroshiDenpyouNo

                        Str_ItemName = "卸伝票№"

                        Sng_Print_X = 103
                        Sng_Print_Y = 6.7
                        Str_SampleData = "9999999999"
                        Sng_Print_Width_Count = 10

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.MeisaiInfo
                        Bln_Print = False

                        Int_ItemStyle = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Name

                        Str_ItemName = "明細情報"

                    ' Detail fields take the detail line count as their entry count and an AddY of
                    ' 2, the amount added to each following start position. Six lines from Y 11
                    ' therefore begin at 11, 13, 15, 17, 19 and 21, just above the footer rows
                    ' that start at 22.8.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo
                        Str_ItemName = "商品№"

                        Sng_Print_X = 11
                        Sng_Print_Y = 11
                        Str_SampleData = "99999"
                        Sng_Print_Width_Count = 7
                        Int_MaxPrintDataCount = IntLoopMeisaiCount
                        Sng_Print_AddY = 2

                    ' The yyMMdd pattern yields 6 characters, matching the "999999" sample and
                    ' leaving spare room in the width of 10.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_OrosiNewDay
                        Str_ItemName = "卸最新在庫日付"
                        Sng_Print_X = 33
                        Sng_Print_Y = 11
                        Str_SampleData = "999999"
                        Sng_Print_Width_Count = 10
                        Int_MaxPrintDataCount = IntLoopMeisaiCount
                        Sng_Print_AddY = 2

                        Bln_DayChange = True
                        Str_DayChangeFormat = "yyMMdd"

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsName
                        Str_ItemName = "品名"
                        Sng_Print_X = 18
                        Sng_Print_Y = 12
                        Str_SampleData = "* -------- 品名 ------- *"
                        Sng_Print_Width_Count = 25
                        Int_MaxPrintDataCount = IntLoopMeisaiCount
                        Sng_Print_AddY = 2

                    ' Two centered cells from Y 11, one per part of the sample, so each detail
                    ' line covers rows Y and Y+1. This is why every detail field steps by an AddY
                    ' of 2.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_CommonCode
                        Str_ItemName = "共通コード"
                        Sng_Print_X = 42.5
                        Sng_Print_Y = 11

                        Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*-共通(1)*,*-共通(2)*", vbCrLf)
                        Sng_Print_Row_Count = 2
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        Sng_Print_Width_Count = 10
                        Int_MaxPrintDataCount = IntLoopMeisaiCount
                        Sng_Print_AddY = 2

                    ' The two contents fields stack at X 52.5 on Y 11 and Y 12. Only this upper
                    ' one is wrapped in parentheses through the before and after strings.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Contents1
                        Str_ItemName = "荷合入数内容"

                        Sng_Print_X = 52.5
                        Sng_Print_Y = 11
                        Str_SampleData = "荷合内容"
                        Sng_Print_Width_Count = 8
                        Int_MaxPrintDataCount = IntLoopMeisaiCount
                        Sng_Print_AddY = 2
                        Str_Add_BeforeString = "("
                        Str_Add_AfterString = ")"

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Contents2
                        Str_ItemName = "商品入数内容"

                        Sng_Print_X = 52.5
                        Sng_Print_Y = 12
                        Str_SampleData = "商品内容"
                        Sng_Print_Width_Count = 8
                        Int_MaxPrintDataCount = IntLoopMeisaiCount
                        Sng_Print_AddY = 2

                    ' Bundled counts on the upper row Y 11 use the width-based layout: 5 wide,
                    ' right aligned, at most 5 half-width characters, and bracketed by the added
                    ' strings. The plain counts one row lower at the same X use fixed slots
                    ' instead.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_NiawaseCaseSuu
                        Str_ItemName = "荷合梱包"

                        Sng_Print_X = 60
                        Sng_Print_Y = 11
                        Str_SampleData = "99999"
                        Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Count = 5
                        Int_HorizontalMaxCount = 5
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Bottom

                        Int_MaxPrintDataCount = IntLoopMeisaiCount
                        Sng_Print_AddY = 2

                        Str_Add_BeforeString = "("
                        Str_Add_AfterString = ")"

                    ' Style_FixInputCount places Int_Print_FixCount slots spaced 1 apart and right
                    ' aligned, so Sng_Print_Width_Count stays 0. The quantity columns chain
                    ' together: 5 slots from X 60 end at 65, where the ball count starts, and 5
                    ' more end at 70, where the loose total starts.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_CaseSuu
                        Str_ItemName = "ケース数"

                        Sng_Print_X = 60
                        Sng_Print_Y = 12
                        Str_SampleData = "99999"
                        Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 5
                        Sng_Print_Width_Space = 1
                        Int_MaxPrintDataCount = IntLoopMeisaiCount
                        Sng_Print_AddY = 2

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_NiawaseBallSuu
                        Str_ItemName = "荷合端数"

                        Sng_Print_X = 65
                        Sng_Print_Y = 11
                        Str_SampleData = "99999"
                        Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Count = 5
                        Int_HorizontalMaxCount = 5
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Bottom

                        Int_MaxPrintDataCount = IntLoopMeisaiCount
                        Sng_Print_AddY = 2

                        Str_Add_BeforeString = "<"
                        Str_Add_AfterString = ">"

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_BallSuu
                        Str_ItemName = "ボール数"

                        Sng_Print_X = 65
                        Sng_Print_Y = 12
                        Str_SampleData = "99999"
                        Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 5
                        Sng_Print_Width_Space = 1
                        Int_MaxPrintDataCount = IntLoopMeisaiCount
                        Sng_Print_AddY = 2

                    ' Seven slots from X 70 reach X 77, where the 引合 column begins.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_BaraSuu
                        Str_ItemName = "バラ総数"

                        Sng_Print_X = 70
                        Sng_Print_Y = 12
                        Str_SampleData = "9999999"
                        Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 7
                        Sng_Print_Width_Space = 1
                        Int_MaxPrintDataCount = IntLoopMeisaiCount
                        Sng_Print_AddY = 2


                    ' Only 2 wide, over two centered cells, one per part of the "*1,*2" sample.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Hikiai
                        Str_ItemName = "引合"

                        Sng_Print_X = 77
                        Sng_Print_Y = 11
                        Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*1,*2", vbCrLf)
                        Sng_Print_Row_Count = 2
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        Sng_Print_Width_Count = 2

                        Int_MaxPrintDataCount = IntLoopMeisaiCount
                        Sng_Print_AddY = 2

                    ' The amount columns on Y 12 continue the chain: 8 slots from X 79 end at 87,
                    ' where the tax-excluded amount starts, and its 9 slots end at 96, the X of
                    ' the selling unit price.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_NoTaxTanka
                        Str_ItemName = "税別単価"

                        Sng_Print_X = 79
                        Sng_Print_Y = 12
                        Str_SampleData = "99999999"
                        Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 8
                        Sng_Print_Width_Space = 1
                        Int_MaxPrintDataCount = IntLoopMeisaiCount
                        Sng_Print_AddY = 2

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_NoTaxKin
                        Str_ItemName = "税別金額"

                        Sng_Print_X = 87
                        Sng_Print_Y = 12
                        Str_SampleData = "999999999"
                        Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 9
                        Sng_Print_Width_Space = 1
                        Int_MaxPrintDataCount = IntLoopMeisaiCount
                        Sng_Print_AddY = 2

                    ' Selling price and net amount sit on the upper row Y 11. 8 slots from X 96
                    ' end at 104, where the net amount's 9 slots begin.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaTanka
                        Str_ItemName = "売価単価"

                        Sng_Print_X = 96
                        Sng_Print_Y = 11
                        Str_SampleData = "99999999"
                        Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 8
                        Sng_Print_Width_Space = 1
                        Int_MaxPrintDataCount = IntLoopMeisaiCount
                        Sng_Print_AddY = 2

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaKin
                        Str_ItemName = "正味金額"

                        Sng_Print_X = 104
                        Sng_Print_Y = 11

                        Str_SampleData = "999999999"
                        Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 9
                        Sng_Print_Width_Space = 1

                        Int_MaxPrintDataCount = IntLoopMeisaiCount
                        Sng_Print_AddY = 2

                    ' In the pattern "賞 yyMM", 賞 and the space are literal text before a 2-digit
                    ' year and month, mirroring the "賞 9999" sample. With no Width_Space or
                    ' FixCount alignment set, the slots keep spacing 0 and Left alignment.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_SyoumiDay
                        Str_ItemName = "賞味期限"

                        Sng_Print_X = 106
                        Sng_Print_Y = 12
                        Str_SampleData = "賞 9999"
                        Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount = 10
                        Int_MaxPrintDataCount = IntLoopMeisaiCount
                        Sng_Print_AddY = 2

                        Bln_DayChange = True
                        Str_DayChangeFormat = "賞 yyMM"

                    ' One centered row, 17 wide, from X 97 on the lower detail row Y 12.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiBikou
                        Str_ItemName = "明細備考"

                        Sng_Print_X = 97
                        Sng_Print_Y = 12
                        Str_SampleData = "* ---- 1 ------ *"
                        Sng_Print_Row_Count = 1
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        Sng_Print_Width_Count = 17
                        Int_MaxPrintDataCount = IntLoopMeisaiCount
                        Sng_Print_AddY = 2

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.FooterInfo
                        Bln_Print = False

                        Int_ItemStyle = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Name

                        Str_ItemName = "フッター情報"

                    ' The left-hand footer fields run down from X 10: 取引区分 at Y 23.8, the
                    ' dedicated slip number at 25.8 and 定番・特売 at 27.8. The dedicated slip date
                    ' sits between them at X 17, Y 24.8.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TorihikiKbn '取引区分
                        Str_ItemName = "取引区分"

                        Sng_Print_X = 10
                        Sng_Print_Y = 23.8
                        Str_SampleData = "* --取引区分-- *"
                        Sng_Print_Width_Count = 16

                    ' The yy.MM.dd pattern yields 8 characters like the sample, inside the width
                    ' of 10.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_SenyouDenpyoDay '伝票日付
                        Str_ItemName = "専用伝票日付"

                        Sng_Print_X = 17
                        Sng_Print_Y = 24.8
                        Str_SampleData = "99.99.99"
                        Sng_Print_Width_Count = 10
                        Bln_DayChange = True '曜日変換するか(日付系に対応)
                        Str_DayChangeFormat = "yy.MM.dd" '曜日変換時表示フォーマット(曜日変換時必須)

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_SenyouDenpyoNo '伝票№
                        Str_ItemName = "専用伝票№"

                        Sng_Print_X = 10
                        Sng_Print_Y = 25.8
                        Str_SampleData = "* -専用伝票No-*"
                        Sng_Print_Width_Count = 15

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TeibanTokubai '定番・特売区分
                        Str_ItemName = "定番・特売区分"

                        Sng_Print_X = 10
                        Sng_Print_Y = 27.8
                        Str_SampleData = "*定番・特売区分"
                        Sng_Print_Width_Count = 15

                    ' The correction-source pairs sit on Y 23.8. The maker date at X 26 (5 wide,
                    ' "MM.dd") ends at 31, before its number at 32. The wholesale pair repeats the
                    ' layout at X 42 and 48, since 42+5 = 47.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_MakerTeiseiDay '仕入先訂正元伝票
                        Str_ItemName = "メーカー【仕入先】訂正元伝票日"

                        Sng_Print_X = 26
                        Sng_Print_Y = 23.8
                        Str_SampleData = "99.99"
                        Sng_Print_Width_Count = 5
                        Bln_DayChange = True '曜日変換するか(日付系に対応)
                        Str_DayChangeFormat = "MM.dd" '曜日変換時表示フォーマット(曜日変換時必須)

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_MakerTeiseiDNo
                        Str_ItemName = "メーカー【仕入先】訂正元伝票№"

                        Sng_Print_X = 32
                        Sng_Print_Y = 23.8
                        Str_SampleData = "999999999"
                        Sng_Print_Width_Count = 9

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_OroshiTeiseiDay
                        Str_ItemName = "卸【得意先】訂正元伝票"

                        Sng_Print_X = 42
                        Sng_Print_Y = 23.8
                        Str_SampleData = "99.99"
                        Sng_Print_Width_Count = 5
                        Bln_DayChange = True '曜日変換するか(日付系に対応)
                        Str_DayChangeFormat = "MM.dd" '曜日変換時表示フォーマット(曜日変換時必須)

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_OroshiTeiseiDNo
                        Str_ItemName = "卸【得意先】訂正元伝票№"

                        Sng_Print_X = 48
                        Sng_Print_Y = 23.8
                        Str_SampleData = "999999999"
                        Sng_Print_Width_Count = 9

                    ' Two centered rows from Y 24.8 occupy 24.8 and 25.8, so 摘要2 starts right
                    ' below at 26.8 with three rows. Both are 33 wide.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo1
                        Str_ItemName = "摘要1"

                        Sng_Print_X = 25
                        Sng_Print_Y = 24.8
                        Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin(
                        "* ---------- 摘要1(1) --------- *,* ---------- 摘要1(2) --------- *",
                        vbCrLf)

                        Sng_Print_Row_Count = 2
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        Sng_Print_Width_Count = 33

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo2
                        Str_ItemName = "摘要2"

                        Sng_Print_X = 25
                        Sng_Print_Y = 26.8
                        Str_SampleData = Cls_Item.Cls_NSDString.NSDJoin(
                        "* --------- 摘要2(1) ---------- *,* --------- 摘要2(2) ---------- *,* --------- 摘要2(3) ---------- *",
                        vbCrLf)

                        Sng_Print_Row_Count = 3
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        Sng_Print_Width_Count = 33

                    ' Concatenating two empty strings leaves the bare name. The footer totals
                    ' reuse the detail quantity columns X 60, 65 and 70, with bundled totals on Y
                    ' 22.8 and plain totals on Y 23.8, mirroring the Y 11/Y 12 split of each
                    ' detail line. They keep the default entry count of 1.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalNiawaseCaseSuu
                        Str_ItemName = "" & "荷合包装合計数" & ""

                        Sng_Print_X = 60
                        Sng_Print_Y = 22.8
                        Str_SampleData = "99999"
                        Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Count = 5
                        Int_HorizontalMaxCount = 5
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Bottom

                        Str_Add_BeforeString = "("
                        Str_Add_AfterString = ")"

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalCaseSuu
                        Str_ItemName = "ケース数合計"

                        Sng_Print_X = 60
                        Sng_Print_Y = 23.8
                        Str_SampleData = "99999"
                        Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 5
                        Sng_Print_Width_Space = 1

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalNiawaseBallSuu
                        Str_ItemName = "荷合端数合計"

                        Sng_Print_X = 65
                        Sng_Print_Y = 22.8
                        Str_SampleData = "99999"
                        Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Count = 5
                        Int_HorizontalMaxCount = 5
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Bottom

                        Str_Add_BeforeString = "<"
                        Str_Add_AfterString = ">"

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalBallSuu
                        Str_ItemName = "ボール数合計"

                        Sng_Print_X = 65
                        Sng_Print_Y = 23.8
                        Str_SampleData = "99999"
                        Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 5
                        Sng_Print_Width_Space = 1

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalBaraSuu
                        Str_ItemName = "バラ総数合計"

                        Sng_Print_X = 70
                        Sng_Print_Y = 23.8
                        Str_SampleData = "9999999"
                        Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 7
                        Sng_Print_Width_Space = 1


                    ' The tax-excluded total sits under the detail column at X 87, Y 23.8, with
                    ' the corrected total two rows lower at 25.8.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalNoTaxKin
                        Str_ItemName = "税別金額合計"

                        Sng_Print_X = 87
                        Sng_Print_Y = 23.8
                        Str_SampleData = "999999999"
                        Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 9
                        Sng_Print_Width_Space = 1

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalNoTaxKin
                        Str_ItemName = "訂正税別金額合計"

                        Sng_Print_X = 87
                        Sng_Print_Y = 25.8
                        Str_SampleData = "999999999"
                        Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 9
                        Sng_Print_Width_Space = 1


                    ' Column X 104 stacks four totals: net amount at 22.8, tax at 23.8, corrected
                    ' net at 24.8 and corrected tax at 25.8.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalBakiaKin
                        Str_ItemName = "正味金額合計"

                        Sng_Print_X = 104
                        Sng_Print_Y = 22.8
                        Str_SampleData = "999999999"
                        Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 9
                        Sng_Print_Width_Space = 1

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalBakiaTax
                        Str_ItemName = "消費税額合計"

                        Sng_Print_X = 104
                        Sng_Print_Y = 23.8
                        Str_SampleData = "999999999"
                        Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 9
                        Sng_Print_Width_Space = 1

                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalTeiseiBakiaKin
                        Str_ItemName = "訂正正味金額合計"

                        Sng_Print_X = 104
                        Sng_Print_Y = 24.8
                        Str_SampleData = "999999999"
                        Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 9
                        Sng_Print_Width_Space = 1


                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalTeiseiBakiaTax
                        Str_ItemName = "訂正消費税額合計"

                        Sng_Print_X = 104
                        Sng_Print_Y = 25.8
                        Str_SampleData = "999999999"
                        Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 9
                        Sng_Print_Width_Space = 1


                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.OtherInfo
                        Bln_Print = False

                        Int_ItemStyle = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Name

                        Str_ItemName = "その他情報"

                    ' Unlike the group headings, these fields keep Style_Data and a full layout
                    ' but start with Bln_Print False. The sample joins two lines with vbCrLf
                    ' directly, one per cell of Row_Count 2, aligned to the bottom.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                        Bln_Print = False
                        Str_ItemName = "自社伝票№"
                        Sng_Print_X = 6
                        Sng_Print_Y = 0.2
                        Str_SampleData = "0000" & vbCrLf & "0001"
                        Sng_Print_Row_Count = 2
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Bottom

                        Sng_Print_Width_Count = 5

                    ' Also switched off by default. The yyyy/MM/dd pattern yields 10 characters,
                    ' equal to the width.
                    Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
                        Bln_Print = False
                        Str_ItemName = "請求日"

                        Sng_Print_X = 103
                        Sng_Print_Y = 28
                        Str_SampleData = "9999/99/99"
                        Sng_Print_Width_Count = 10

                        Bln_DayChange = True '曜日変換するか(日付系に対応)
                        Str_DayChangeFormat = "yyyy/MM/dd" '曜日変換時表示フォーマット(曜日変換時必須)

                    ' An index with no Case leaves every local at its default. ClsRef_Item is
                    ' therefore still filled, as a printed, unnamed data item with one entry, even
                    ' though the result is False.
                    Case Else
                        Set_Item = False '最大値を超えている

                End Select

                '------出力項目に値をセット

                If ClsRef_Item Is Nothing Then
                    ClsRef_Item = New CYRIBEXPrinterPrintInfo.NSDPPI_ItemInfo()
                End If


                ' Every field listed here is assigned from the locals, so when one item object is
                ' reused across calls, none of these fields keeps a value from an earlier index.
                With ClsRef_Item
                    .Str_ItemName = Str_ItemName
                    .Int_ItemStyle = Int_ItemStyle
                    .Bln_Print = Bln_Print
                    .Sng_Print_X = Sng_Print_X
                    .Sng_Print_Y = Sng_Print_Y
                    .Sng_Print_Hosei_X = Sng_Print_Hosei_X
                    .Sng_Print_Hosei_Y = Sng_Print_Hosei_Y
                    .Int_HorizontalSettingStyle = Int_HorizontalSettingStyle
                    .Sng_Print_Width_Count = Sng_Print_Width_Count
                    .Int_Print_Width_Align = Int_Print_Width_Align
                    .Int_Print_FixCount = Int_Print_FixCount
                    .Int_Print_FixCount_Align = Int_Print_FixCount_Align
                    .Sng_Print_Width_Space = Sng_Print_Width_Space
                    .Int_HorizontalMaxCount = Int_HorizontalMaxCount
                    .Sng_Print_Row_Count = Sng_Print_Row_Count
                    .Int_Print_Row_Align = Int_Print_Row_Align
                    .Int_VerticalMaxCount = Int_VerticalMaxCount
                    .Sng_Print_AddX = Sng_Print_AddX
                    .Sng_Print_AddY = Sng_Print_AddY
                    .Str_Add_BeforeString = Str_Add_BeforeString
                    .Str_Add_AfterString = Str_Add_AfterString
                    .Bln_DayChange = Bln_DayChange
                    .Str_DayChangeFormat = Str_DayChangeFormat
                    ' No case assigns Cls_Font, so this method stores Nothing. The Clone branch
                    ' matters only once a case sets a font.
                    If Cls_Font Is Nothing Then
                        .Cls_Font = Nothing
                    Else
                        .Cls_Font = Cls_Font.Clone()
                    End If
                    .Int_MaxPrintDataCount = Int_MaxPrintDataCount
                    ' ReDim without Preserve creates fresh arrays indexed 0 to count−1 and drops
                    ' any earlier print data or strike-through flags: count 1 gives one slot, and
                    ' 6 gives slots 0 to 5. All three arrays share this length, so index i refers
                    ' to the same detail line in each.
                    ReDim .Str_PrintData(Int_MaxPrintDataCount - 1)

                    ReDim .Int_StrikethroughLineStyle(Int_MaxPrintDataCount - 1)
                    ReDim .Bln_StrikethroughLine(Int_MaxPrintDataCount - 1)

                    .Str_SampleData = Str_SampleData
                    .Int_SampleDataStyle = Int_SampleDataStyle
                End With

            Catch Exp As Exception
                ' Reached, for example, by a NullReferenceException from reading Cls_Item after a
                ' failed constructor or after Dispose.
                Set_Item = False
            End Try

        End Function

    End Class

#End Region

#End Region

End Class
