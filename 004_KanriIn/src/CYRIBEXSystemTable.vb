' Gathers in one object a search, an output and a write helper for each system table, the folder
' and file name stems used for output data sets, and state that only sales slip entry changes,
' namely the header count and header kind. Each helper is created by a field initializer when the
' object is built, so a caller can use any of them right after New with no further setup.
' GetPattenFileName joins the client data folder, the output folder stem, the data file name and
' an optional per-type subfolder into the path of a pattern list file or its folder. Dispose drops
' this object's hold on the file number list, the two info lists, the table name object and a set
' of helper references, and those fields then read as Nothing. With Option Strict Off, late
' binding and narrowing conversions compile here, so a type mismatch in this file shows up at run
' time rather than at build time.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Public Class CYRIBEXSystemTable
    Implements IDisposable

    '出力データセットフォルダ
    Public CstClsStr_OutInfo_FolderName As String = "OutInfo"
    '出力データセット基本ファイル名
    Public CstClsStr_OutInfo_FileName As String = "O_LayoutInfo_"
    '出力データセットパターンリスト基本ファイル名
    Public CstClsStr_OutPatternList_FileName As String = "O_PatternList"

    'システムテーブルテーブルファイル番号
    Public IntPub_TableFileNo() As Integer = Nothing
    '出力データセットパターン・レイアウト詳細クラス
    Public ClsPub_OutInfoClassList As List(Of CYRIBEXOutInfoClass) = Nothing
    '書き込み用テーブル項目情報クラス配列
    Public ClsPub_WriteTableItemListInfo As List(Of CYRIBEXTableItemInfo) = Nothing

    '使用しているヘッダの数(売上伝票入力のみ・他は0に維持)
    Public IntPub_UsedHeaderCount As Integer = 0
    '使用しているヘッダの種類(売上伝票入力のみ・他は0に維持)
    Public IntPub_OneHeaderKind As CYRIBEX_DenpyoDataInfo.CYRIBEX_URIAGE_DENPYOU_HEADER_KIND = CYRIBEX_DenpyoDataInfo.CYRIBEX_URIAGE_DENPYOU_HEADER_KIND.D_Unknown

    '自社情報クラス
    Public MyCompanyInfo As CYRIBEXMyCompany_Info = New CYRIBEXMyCompany_Info()
    '得意先グループ情報クラス
    Public MyCustomerGroupInfo As CYRIBEXCustomerGroup_Info = New CYRIBEXCustomerGroup_Info()
    'テーブル名称クラス
    Public TableName As CYRIBEXTableNameInfo = New CYRIBEXTableNameInfo()

    '得意先共通情報テーブル検索
    Public SearchCustomerCommonInfoName As IO_CustomerCommonInfo_Search = New CYRIBEXSearch_CustomerCommonInfo()
    '得意先共通情報テーブル出力
    Public OutCustomerCommonInfoName As IO_CustomerCommonInfo_Out = New CYRIBEXOut_CustomerCommonInfo()
    '得意先共通情報テーブル書き込み
    Public WriteCustomerCommonInfoName As IO_CustomerCommonInfo_Write = New CYRIBEXWrite_CustomerCommonInfo()

    '得意先お届け先情報テーブル検索
    Public SearchCustomerOtodokeListInfoName As IO_CustomerOtodokeInfo_Search = New CYRIBEXSearch_CustomerOtodokeListInfo()
    '得意先お届け先情報テーブル出力
    Public OutCustomerOtodokeListInfoInfoName As IO_CustomerOtodokeInfo_Out = New CYRIBEXOut_CustomerOtodokeListInfoInfo()
    '得意先お届け先情報テーブル書き込み
    Public WriteCustomerOtodokeListInfoInfoName As IO_CustomerOtodokeInfo_Write = New CYRIBEXWrite_CustomerOtodokeListInfoInfo()

    '得意先別納品先リスト情報(百貨店1)テーブル検索
    Public SearchCustomerHyakaten1InfoName As IO_CustomerHyakaten1Info_Search = New CYRIBEXSearch_CustomerHyakaten1Info()
    '得意先別納品先リスト情報(百貨店1)テーブル出力
    Public OutCustomerHyakaten1InfoName As IO_CustomerHyakaten1Info_Out = New CYRIBEXOut_CustomerHyakaten1Info()
    '得意先別納品先リスト情報(百貨店1)テーブル書き込み
    Public WriteCustomerHyakaten1InfoName As IO_CustomerHyakaten1Info_Write = New CYRIBEXWrite_CustomerHyakaten1Info()

    '得意先別納品先リスト情報(百貨店2)テーブル検索
    Public SearchCustomerHyakaten02InfoName As IO_CustomerHyakaten02Info_Search = New CYRIBEXSearch_CustomerHyakaten02Info()
    '得意先別納品先リスト情報(百貨店2)テーブル出力
    Public OutCustomerHyakaten02InfoName As IO_CustomerHyakaten02Info_Out = New CYRIBEXOut_CustomerHyakaten02Info()
    '得意先別納品先リスト情報(百貨店2)テーブル書き込み
    Public WriteCustomerHyakaten02InfoName As IO_CustomerHyakaten02Info_Write = New CYRIBEXWrite_CustomerHyakaten02Info()

    '得意先別納品先リスト情報(家具)テーブル検索
    Public SearchCustomerKaguInfoName As IO_CustomerKaguInfo_Search = New CYRIBEXSearch_CustomerKaguInfo()
    '得意先別納品先リスト情報(家具)テーブル出力
    Public OutCustomerKaguInfoName As IO_CustomerKaguInfo_Out = New CYRIBEXOut_CustomerKaguInfo()
    '得意先別納品先リスト情報(家具)テーブル書き込み
    Public WriteCustomerKaguInfoName As IO_CustomerKaguInfo_Write = New CYRIBEXWrite_CustomerKaguInfo()

    '得意先別納品先リスト情報(貸し布団)テーブル検索
    Public SearchCustomerKashiInfoName As IO_CustomerKashiInfo_Search = New CYRIBEXSearch_CustomerKashiInfo()
    '得意先別納品先リスト情報(貸し布団)テーブル出力
    Public OutCustomerKashiInfoName As IO_CustomerKashiInfo_Out = New CYRIBEXOut_CustomerKashiInfo()
    '得意先別納品先リスト情報(貸し布団)テーブル書き込み
    Public WriteCustomerKashiInfoName As IO_CustomerKashiInfo_Write = New CYRIBEXWrite_CustomerKashiInfo()

    '得意先別納品先リスト情報(行事務)テーブル検索
    Public SearchCustomerGyousaiInfoName As IO_CustomerGyousaiInfo_Search = New CYRIBEXSearch_CustomerGyousaiInfo()
    '得意先別納品先リスト情報(行事務)テーブル出力
    Public OutCustomerGyousaiInfoName As IO_CustomerGyousaiInfo_Out = New CYRIBEXOut_CustomerGyousaiInfo()
    '得意先別納品先リスト情報(行事務)テーブル書き込み
    Public WriteCustomerGyousaiInfoName As IO_CustomerGyousaiInfo_Write = New CYRIBEXWrite_CustomerGyousaiInfo()

    '得意先別納品先リスト情報(タイプC)テーブル検索
    Public SearchCustomerTypeCInfoName As IO_CustomerTypeCInfo_Search = New CYRIBEXSearch_CustomerTypeCInfo()
    '得意先別納品先リスト情報(タイプC)テーブル出力
    Public OutCustomerTypeCInfoName As IO_CustomerTypeCInfo_Out = New CYRIBEXOut_CustomerTypeCInfo()
    '得意先別納品先リスト情報(タイプC)テーブル書き込み
    Public WriteCustomerTypeCInfoName As IO_CustomerTypeCInfo_Write = New CYRIBEXWrite_CustomerTypeCInfo()

    '得意先別納品先リスト情報(タイプE)テーブル検索
    Public SearchCustomerTypeEInfoName As IO_CustomerTypeEInfo_Search = New CYRIBEXSearch_CustomerTypeEInfo()
    '得意先別納品先リスト情報(タイプE)テーブル出力
    Public OutCustomerTypeEInfoName As IO_CustomerTypeEInfo_Out = New CYRIBEXOut_CustomerTypeEInfo()
    '得意先別納品先リスト情報(タイプE)テーブル書き込み
    Public WriteCustomerTypeEInfoName As IO_CustomerTypeEInfo_Write = New CYRIBEXWrite_CustomerTypeEInfo()

    '得意先別納品先リスト情報(SPORT,スポーツ好日,ディズニー・ストア,ジョーシン)テーブル検索
    Public SearchCustomerSportInfoName As IO_CustomerSportInfo_Search = New CYRIBEXSearch_CustomerSportInfo()
    '得意先別納品先リスト情報(SPORT,スポーツ好日,ディズニー・ストア,ジョーシン)テーブル出力
    Public OutCustomerSportInfoName As IO_CustomerSportInfo_Out = New CYRIBEXOut_CustomerSportInfo()
    '得意先別納品先リスト情報(SPORT,スポーツ好日,ディズニー・ストア,ジョーシン)テーブル書き込み
    Public WriteCustomerSportInfoName As IO_CustomerSportInfo_Write = New CYRIBEXWrite_CustomerSportInfo()

    '得意先別納品先リスト情報(T-NEXT)テーブル検索
    Public SearchCustomerTurnaroundInfoName As IO_CustomerTurnaroundInfo_Search = New CYRIBEXSearch_CustomerTurnaroundInfo()
    '得意先別納品先リスト情報(T-NEXT)テーブル出力
    Public OutCustomerTurnaroundInfoName As IO_CustomerTurnaroundInfo_Out = New CYRIBEXOut_CustomerTurnaroundInfo()
    '得意先別納品先リスト情報(T-NEXT)テーブル書き込み
    Public WriteCustomerTurnaroundInfoName As IO_CustomerTurnaroundInfo_Write = New CYRIBEXWrite_CustomerTurnaroundInfo()

    '商品共通情報テーブル検索
    Public SearchGoodsCommonInfoName As IO_GoodsCommonInfo_Search = New CYRIBEXSearch_GoodsCommonInfo()
    '商品共通情報テーブル出力
    Public OutGoodsCommonInfoInfoName As IO_GoodsCommonInfo_Out = New CYRIBEXOut_GoodsCommonInfoInfo()
    '商品共通情報テーブル書き込み
    Public WriteGoodsCommonInfoInfoName As IO_GoodsCommonInfo_Write = New CYRIBEXWrite_GoodsCommonInfoInfo()

    '商品別納品先リスト情報(百貨店1)テーブル検索
    Public SearchGoodsHyakaten1InfoName As IO_GoodsHyakaten1Info_Search = New CYRIBEXSearch_GoodsHyakaten1Info()
    '商品別納品先リスト情報(百貨店1)テーブル出力
    Public OutGoodsHyakaten1InfoInfoName As IO_GoodsHyakaten1Info_Out = New CYRIBEXOut_GoodsHyakaten1InfoInfo()
    '商品別納品先リスト情報(百貨店1)テーブル書き込み
    Public WriteGoodsHyakaten1InfoInfoName As IO_GoodsHyakaten1Info_Write = New CYRIBEXWrite_GoodsHyakaten1InfoInfo()

    '商品別納品先リスト情報(百貨店2)テーブル検索
    Public SearchGoodsHyakaten02InfoName As IO_GoodsHyakaten02Info_Search = New CYRIBEXSearch_GoodsHyakaten02Info()
    '商品別納品先リスト情報(百貨店2)テーブル出力
    Public OutGoodsHyakaten02InfoInfoName As IO_GoodsHyakaten02Info_Out = New CYRIBEXOut_GoodsHyakaten02InfoInfo()
    '商品別納品先リスト情報(百貨店2)テーブル書き込み
    Public WriteGoodsHyakaten02InfoInfoName As IO_GoodsHyakaten02Info_Write = New CYRIBEXWrite_GoodsHyakaten02InfoInfo()

    '商品別納品先リスト情報(家具)テーブル検索
    Public SearchGoodsKaguInfoName As IO_GoodsKaguInfo_Search = New CYRIBEXSearch_GoodsKaguInfo()
    '商品別納品先リスト情報(家具)テーブル出力
    Public OutGoodsKaguInfoInfoName As IO_GoodsKaguInfo_Out = New CYRIBEXOut_GoodsKaguInfoInfo()
    '商品別納品先リスト情報(家具)テーブル書き込み
    Public WriteGoodsKaguInfoInfoName As IO_GoodsKaguInfo_Write = New CYRIBEXWrite_GoodsKaguInfoInfo()

    '商品別納品先リスト情報(貸し布団)テーブル検索
    Public SearchGoodsKashiInfoName As IO_GoodsKashiInfo_Search = New CYRIBEXSearch_GoodsKashiInfo()
    '商品別納品先リスト情報(貸し布団)テーブル出力
    Public OutGoodsKashiInfoInfoName As IO_GoodsKashiInfo_Out = New CYRIBEXOut_GoodsKashiInfoInfo()
    '商品別納品先リスト情報(貸し布団)テーブル書き込み
    Public WriteGoodsKashiInfoInfoName As IO_GoodsKashiInfo_Write = New CYRIBEXWrite_GoodsKashiInfoInfo()

    '商品別納品先リスト情報(行事務)テーブル検索
    Public SearchGoodsGyousaiInfoName As IO_GoodsGyousaiInfo_Search = New CYRIBEXSearch_GoodsGyousaiInfo()
    '商品別納品先リスト情報(行事務)テーブル出力
    Public OutGoodsGyousaiInfoInfoName As IO_GoodsGyousaiInfo_Out = New CYRIBEXOut_GoodsGyousaiInfoInfo()
    '商品別納品先リスト情報(行事務)テーブル書き込み
    Public WriteGoodsGyousaiInfoInfoName As IO_GoodsGyousaiInfo_Write = New CYRIBEXWrite_GoodsGyousaiInfoInfo()

    '商品別納品先リスト情報(タイプC)テーブル検索
    Public SearchGoodsTypeCInfoName As IO_GoodsTypeCInfo_Search = New CYRIBEXSearch_GoodsTypeCInfo()
    '商品別納品先リスト情報(タイプC)テーブル出力
    Public OutGoodsTypeCInfoInfoName As IO_GoodsTypeCInfo_Out = New CYRIBEXOut_GoodsTypeCInfoInfo()
    '商品別納品先リスト情報(タイプC)テーブル書き込み
    Public WriteGoodsTypeCInfoInfoName As IO_GoodsTypeCInfo_Write = New CYRIBEXWrite_GoodsTypeCInfoInfo()

    '商品別納品先リスト情報(タイプE)テーブル検索
    Public SearchGoodsTypeEInfoName As IO_GoodsTypeEInfo_Search = New CYRIBEXSearch_GoodsTypeEInfo()
    '商品別納品先リスト情報(タイプE)テーブル出力
    Public OutGoodsTypeEInfoInfoName As IO_GoodsTypeEInfo_Out = New CYRIBEXOut_GoodsTypeEInfoInfo()
    '商品別納品先リスト情報(タイプE)テーブル書き込み
    Public WriteGoodsTypeEInfoInfoName As IO_GoodsTypeEInfo_Write = New CYRIBEXWrite_GoodsTypeEInfoInfo()

    '商品別納品先リスト情報(SPORT,スポーツ好日,ディズニー・ストア,ジョーシン)テーブル検索
    Public SearchGoodsSportsInfoName As IO_GoodsSportsInfo_Search = New CYRIBEXSearch_GoodsSportsInfo()
    '商品別納品先リスト情報(SPORT,スポーツ好日,ディズニー・ストア,ジョーシン)テーブル出力
    Public OutGoodsSportsInfoInfoName As IO_GoodsSportsInfo_Out = New CYRIBEXOut_GoodsSportsInfoInfo()
    '商品別納品先リスト情報(SPORT,スポーツ好日,ディズニー・ストア,ジョーシン)テーブル書き込み
    Public WriteGoodsSportsInfoInfoName As IO_GoodsSportsInfo_Write = New CYRIBEXWrite_GoodsSportsInfoInfo()

    '商品別納品先リスト情報(T-NEXT)テーブル検索
    Public SearchGoodsTurnaroundInfoName As IO_GoodsTurnaroundInfo_Search = New CYRIBEXSearch_GoodsTurnaroundInfo()
    '商品別納品先リスト情報(T-NEXT)テーブル出力
    Public OutGoodsTurnaroundInfoInfoName As IO_GoodsTurnaroundInfo_Out = New CYRIBEXOut_GoodsTurnaroundInfoInfo()
    '商品別納品先リスト情報(T-NEXT)テーブル書き込み
    Public WriteGoodsTurnaroundInfoInfoName As IO_GoodsTurnaroundInfo_Write = New CYRIBEXWrite_GoodsTurnaroundInfoInfo()

    '商品別納品先リスト情報(ヤマト運輸)テーブル検索
    Public SearchGoodsGaldenexInfoName As IO_GoodsGaldenexInfo_Search = New CYRIBEXSearch_GoodsGaldenexInfo()
    '商品別納品先リスト情報(ヤマト運輸)テーブル出力
    Public OutGoodsGaldenexInfoInfoName As IO_GoodsGaldenexInfo_Out = New CYRIBEXOut_GoodsGaldenexInfoInfo()
    '商品別納品先リスト情報(ヤマト運輸)テーブル書き込み
    Public WriteGoodsGaldenexInfoInfoName As IO_GoodsGaldenexInfo_Write = New CYRIBEXWrite_GoodsGaldenexInfoInfo()

    '商品別納品先リスト情報(佐川)テーブル検索
    Public SearchGoodsSagawaInfoName As IO_GoodsSagawaInfo_Search = New CYRIBEXSearch_GoodsSagawaInfo()
    '商品別納品先リスト情報(佐川)テーブル出力
    Public OutGoodsSagawaInfoInfoName As IO_GoodsSagawaInfo_Out = New CYRIBEXOut_GoodsSagawaInfoInfo()
    '商品別納品先リスト情報(佐川)テーブル書き込み
    Public WriteGoodsSagawaInfoInfoName As IO_GoodsSagawaInfo_Write = New CYRIBEXWrite_GoodsSagawaInfoInfo()

    '商品別納品先リスト情報(西濃)テーブル検索
    Public SearchGoodsSeinouInfoName As IO_GoodsSeinouInfo_Search = New CYRIBEXSearch_GoodsSeinouInfo()
    '商品別納品先リスト情報(西濃)テーブル出力
    Public OutGoodsSeinouInfoInfoName As IO_GoodsSeinouInfo_Out = New CYRIBEXOut_GoodsSeinouInfoInfo()
    '商品別納品先リスト情報(西濃)テーブル書き込み
    Public WriteGoodsSeinouInfoInfoName As IO_GoodsSeinouInfo_Write = New CYRIBEXWrite_GoodsSeinouInfoInfo()

    '商品別納品先リスト情報(郵便)テーブル検索
    Public SearchGoodsYubinInfoName As IO_GoodsYubinInfo_Search = New CYRIBEXSearch_GoodsYubinInfo()
    '商品別納品先リスト情報(郵便)テーブル出力
    Public OutGoodsYubinInfoInfoName As IO_GoodsYubinInfo_Out = New CYRIBEXOut_GoodsYubinInfoInfo()
    '商品別納品先リスト情報(郵便)テーブル書き込み
    Public WriteGoodsYubinInfoInfoName As IO_GoodsYubinInfo_Write = New CYRIBEXWrite_GoodsYubinInfoInfo()


    '送り先情報テーブル検索
    Public SearchOtodokeInfoName As IO_OtodokeInfo_Search = New CYRIBEXSearch_OtodokeInfo()
    '送り先情報テーブル出力
    Public OutOtodokeInfoName As IO_OtodokeInfo_Out = New CYRIBEXOut_OtodokeInfo()
    '送り先情報テーブル書き込み
    Public WriteOtodokeInfoName As IO_OtodokeInfo_Write = New CYRIBEXWrite_OtodokeInfo()

    'パンフリーダー情報テーブル検索
    Public SearchPBInfoName As IO_PBInfo_Search = New CYRIBEXSearch_PBInfo()
    'パンフリーダー情報テーブル出力
    Public OutPBInfoName As IO_PBInfo_Out = New CYRIBEXOut_PBInfo()
    'パンフリーダー情報テーブル書き込み
    Public WritePBInfoName As IO_PBInfo_Write = New CYRIBEXWrite_PBInfo()

    '担当者情報テーブル検索
    Public SearchTantousyaName As IO_Tantousya_Search = New CYRIBEXSearch_Tantousya()
    '担当者情報テーブル出力
    Public OutTantousyaInfoName As IO_TantousyaInfo_Out = New CYRIBEXOut_TantousyaInfo()
    '担当者情報テーブル書き込み
    Public WriteTantousyaInfoName As IO_TantousyaInfo_Write = New CYRIBEXWrite_TantousyaInfo()


    '車両情報テーブル検索
    Public SearchSyaryouName As IO_Syaryou_Search = New CYRIBEXSearch_Syaryou()
    '車両情報テーブル出力
    Public OutSyaryouInfoName As IO_SyaryouInfo_Out = New CYRIBEXOut_SyaryouInfo()
    '車両情報テーブル書き込み
    Public WriteSyaryouInfoName As IO_SyaryouInfo_Write = New CYRIBEXWrite_SyaryouInfo()

    '荷姿情報情報テーブル検索
    Public SearchNisugataName As IO_Nisugata_Search = New CYRIBEXSearch_Nisugata()
    '荷姿情報テーブル出力
    Public OutNisugataInfoName As IO_NisugataInfo_Out = New CYRIBEXOut_NisugataInfo()
    '荷姿情報テーブル書き込み
    Public WriteNisugataInfoName As IO_NisugataInfo_Write = New CYRIBEXWrite_NisugataInfo()

    '廃棄物情報テーブル検索
    Public SearchHaikibutuName As IO_HaikibutuName_Search = New CYRIBEXSearch_HaikibutuName()
    '廃棄物情報テーブル出力
    Public OutHaikibutuNameInfoName As IO_HaikibutuNameInfo_Out = New CYRIBEXOut_HaikibutuNameInfo()
    '廃棄物情報テーブル書き込み
    Public WriteHaikibutuNameInfoName As IO_HaikibutuNameInfo_Write = New CYRIBEXWrite_HaikibutuNameInfo()

    '有害物質情報テーブル検索
    Public SearchToxicSubstanceName As IO_ToxicSubstance_Search = New CYRIBEXSearch_ToxicSubstance()
    '有害物質情報テーブル出力
    Public OutToxicSubstanceInfoName As IO_ToxicSubstanceInfo_Out = New CYRIBEXOut_ToxicSubstanceInfo()
    '有害物質情報テーブル書き込み
    Public WriteToxicSubstanceInfoName As IO_ToxicSubstanceInfo_Write = New CYRIBEXWrite_ToxicSubstanceInfo()

    '処理方法情報テーブル検索
    Public SearchDisposalMethodName As IO_DisposalMethod_Search = New CYRIBEXSearch_DisposalMethod()
    '処理方法情報テーブル出力
    Public OutDisposalMethodInfoName As IO_DisposalMethodInfo_Out = New CYRIBEXOut_DisposalMethodInfo()
    '処理方法情報テーブル書き込み
    Public WriteDisposalMethodInfoName As IO_DisposalMethodInfo_Write = New CYRIBEXWrite_DisposalMethodInfo()

    '種類情報テーブル検索
    Public SearchKindName As IO_Kind_Search = New CYRIBEXSearch_Kind()
    '種類情報テーブル出力
    Public OutKindInfoName As IO_KindInfo_Out = New CYRIBEXOut_KindInfo()
    '種類情報テーブル書き込み
    Public WriteKindInfoName As IO_KindInfo_Write = New CYRIBEXWrite_KindInfo()

    '単位情報テーブル検索
    Public SearchUnitName As IO_Unit_Search = New CYRIBEXSearch_Unit()
    '単位情報テーブル出力
    Public OutUnitInfoName As IO_UnitInfo_Out = New CYRIBEXOut_UnitInfo()
    '単位情報テーブル書き込み
    Public WriteUnitInfoName As IO_UnitInfo_Write = New CYRIBEXWrite_UnitInfo()

    '備考情報テーブル検索
    Public SearchBikouName As IO_Bikou_Search = New CYRIBEXSearch_Bikou()
    '備考情報テーブル出力
    Public OutBikouInfoName As IO_BikouInfo_Out = New CYRIBEXOut_BikouInfo()
    '備考情報テーブル書き込み
    Public WriteBikouInfoName As IO_BikouInfo_Write = New CYRIBEXWrite_BikouInfo()

    '業種情報テーブル検索
    Public SearchGyousyuName As IO_Gyousyu_Search = New CYRIBEXSearch_Gyousyu()
    '業種情報テーブル出力
    Public OutGyousyuInfoName As IO_GyousyuInfo_Out = New CYRIBEXOut_GyousyuInfo()
    '業種情報テーブル書き込み
    Public WriteGyousyuInfoName As IO_GyousyuInfo_Write = New CYRIBEXWrite_GyousyuInfo()

    '入金伝票区分情報テーブル検索
    Public SearchNyuukinStyleInfoName As IO_NyuukinStyle_Search = New CYRIBEXSearch_NyuukinStyle()
    '入金伝票区分情報テーブル出力
    Public OutNyuukinStyleInfoName As IO_NyuukinStyleInfo_Out = New CYRIBEXOut_NyuukinStyleInfo()
    '入金伝票区分情報テーブル書き込み
    Public WriteNyuukinStyleInfoName As IO_NyuukinStyleInfo_Write = New CYRIBEXWrite_NyuukinStyleInfo()

    '入金伝票情報テーブル検索
    Public SearchNyuukinDenpyouInfoName As IO_NyuukinDenpyou_Search = New CYRIBEXSearch_NyuukinDenpyou()
    '入金伝票情報テーブル出力
    Public OutNyuukinDenpyouInfoName As IO_NyuukinDenpyouInfo_Out = New CYRIBEXOut_NyuukinDenpyouInfo()
    '入金伝票情報テーブル書き込み
    Public WriteNyuukinDenpyouInfoName As IO_NyuukinDenpyouInfo_Write = New CYRIBEXWrite_NyuukinDenpyouInfo()

    '入金伝票情報テーブル検索
    Public SearchNyuukinMeisaiInfoName As IO_NyuukinMeisai_Search = New CYRIBEXSearch_NyuukinMeisai()
    '入金伝票情報テーブル出力
    Public OutNyuukinMeisaiInfoName As IO_NyuukinMeisaiInfo_Out = New CYRIBEXOut_NyuukinMeisaiInfo()
    '入金伝票情報テーブル書き込み
    Public WriteNyuukinMeisaiInfoName As IO_NyuukinMeisaiInfo_Write = New CYRIBEXWrite_NyuukinMeisaiInfo()

    '債権情報テーブル検索
    Public SearchSaikenInfoName As IO_Saiken_Search = New CYRIBEXSearch_Saiken()
    '債権情報テーブル出力
    Public OutSaikenInfoName As IO_SaikenInfo_Out = New CYRIBEXOut_SaikenInfo()
    '債権情報テーブル書き込み
    Public WriteSaikenInfoName As IO_SaikenInfo_Write = New CYRIBEXWrite_SaikenInfo()

    '単価情報テーブル検索
    Public SearchTankaNameInfo As IO_Tanka_Search = New CYRIBEXSearch_Tanka()
    '単価情報テーブル出力
    Public OutTankaInfoName As IO_TankaInfo_Out = New CYRIBEXOut_TankaInfo()
    '単価情報テーブル書き込み
    Public WriteTankaInfoName As IO_TankaInfo_Write = New CYRIBEXWrite_TankaInfo()

    '分類情報テーブル検索
    Public SearchBunruiName As IO_Bunrui_Search = New CYRIBEXSearch_Bunrui()
    '分類情報テーブル出力
    Public OutBunruiInfoName As IO_BunruiInfo_Out = New CYRIBEXOut_BunruiInfo()
    '分類情報テーブル書き込み
    Public WriteBunruiInfoName As IO_BunruiInfo_Write = New CYRIBEXWrite_BunruiInfo()

    '売上伝票ヘッダ情報テーブル検索
    Public SearchUriageCommonHeaderName As IO_UriageCommonHeader_Search = New CYRIBEXSearch_UriageCommonHeader()
    '売上伝票ヘッダ情報テーブル出力
    Public OutUriageCommonHeaderInfoName As IO_UriageCommonHeaderInfo_Out = New CYRIBEXOut_UriageCommonHeaderInfo()
    '売上伝票ヘッダ情報テーブル書き込み
    Public WriteUriageCommonHeaderInfoName As IO_UriageCommonHeaderInfo_Write = New CYRIBEXWrite_UriageCommonHeaderInfo()

    '売上伝票ヘッダ(百貨店1)情報テーブル出力
    Public OutUriage_Header_Hyakaten01_InfoInfoName As IO_Uriage_Header_Hyakaten01_Info_Out = New CYRIBEXOut_Uriage_Header_Hyakaten01_InfoInfo()
    '売上伝票ヘッダ(百貨店2)情報テーブル出力
    Public OutUriage_Header_Hyakaten02_InfoInfoName As IO_Uriage_Header_Hyakaten02_Info_Out = New CYRIBEXOut_Uriage_Header_Hyakaten02_InfoInfo()
    '売上伝票ヘッダ(家具)情報テーブル出力
    Public OutUriage_Header_Kagu_InfoInfoName As IO_Uriage_Header_Kagu_Info_Out = New CYRIBEXOut_Uriage_Header_Kagu_InfoInfo()
    '売上伝票ヘッダ(貸し布団)情報テーブル出力
    Public OutUriage_Header_Kashi_InfoInfoName As IO_Uriage_Header_Kashi_Info_Out = New CYRIBEXOut_Uriage_Header_Kashi_InfoInfo()

    '売上伝票ヘッダ(行事務)情報テーブル出力
    Public OutUriage_Header_Gyousai_InfoInfoName As IO_Uriage_Header_Gyousai_Info_Out = New CYRIBEXOut_Uriage_Header_Gyousai_InfoInfo()
    '売上伝票ヘッダ(タイプC)情報テーブル出力
    Public OutUriage_Header_TypeC_InfoInfoName As IO_Uriage_Header_TypeC_Info_Out = New CYRIBEXOut_Uriage_Header_TypeC_InfoInfo()
    '売上伝票ヘッダ(タイプE)情報テーブル出力
    Public OutUriage_Header_TypeE_InfoInfoName As IO_Uriage_Header_TypeE_Info_Out = New CYRIBEXOut_Uriage_Header_TypeE_InfoInfo()
    '売上伝票ヘッダ(SPORT,スポーツ好日,ディズニー・ストア,ジョーシン)情報テーブル出力
    Public OutUriage_Header_Sport_InfoInfoName As IO_Uriage_Header_Sport_Info_Out = New CYRIBEXOut_Uriage_Header_Sport_InfoInfo()
    '売上伝票ヘッダ(T-NEXT)情報テーブル出力
    Public OutUriage_Header_Turnaround_InfoInfoName As IO_Uriage_Header_Turnaround_Info_Out = New CYRIBEXOut_Uriage_Header_Turnaround_InfoInfo()

    '売上伝票明細共通情報テーブル検索
    Public SearchUriage_Meisai_Common_InfoName As IO_Uriage_Meisai_Common_Info_Search = New CYRIBEXSearch_Uriage_Meisai_Common_Info()
    '売上伝票明細共通情報テーブル出力
    Public OutUriage_Meisai_Common_InfoInfoName As IO_Uriage_Meisai_Common_Info_Out = New CYRIBEXOut_Uriage_Meisai_Common_InfoInfo()
    '売上伝票明細共通情報テーブル書き込み
    Public WriteUriage_Meisai_Common_InfoInfoName As IO_Uriage_Meisai_Common_Info_Write = New CYRIBEXWrite_Uriage_Meisai_Common_InfoInfo()

    '売上伝票明細(百貨店1)情報テーブル検索
    Public SearchUriage_Meisai_Hyakaten01_InfoName As IO_Uriage_Meisai_Hyakaten01_Info_Search = New CYRIBEXSearch_Uriage_Meisai_Hyakaten01_Info()
    '売上伝票明細(百貨店1)情報テーブル出力
    Public OutUriage_Meisai_Hyakaten01_InfoInfoName As IO_Uriage_Meisai_Hyakaten01_Info_Out = New CYRIBEXOut_Uriage_Meisai_Hyakaten01_InfoInfo()
    '売上伝票明細(百貨店1)情報テーブル書き込み
    Public WriteUriage_Meisai_Hyakaten01_InfoInfoName As IO_Uriage_Meisai_Hyakaten01_Info_Write = New CYRIBEXWrite_Uriage_Meisai_Hyakaten01_InfoInfo()

    '売上伝票明細(百貨店2)情報テーブル検索
    Public SearchUriage_Meisai_Hyakaten02_InfoName As IO_Uriage_Meisai_Hyakaten02_Info_Search = New CYRIBEXSearch_Uriage_Meisai_Hyakaten02_Info()
    '売上伝票明細(百貨店2)情報テーブル出力
    Public OutUriage_Meisai_Hyakaten02_InfoInfoName As IO_Uriage_Meisai_Hyakaten02_Info_Out = New CYRIBEXOut_Uriage_Meisai_Hyakaten02_InfoInfo()
    '売上伝票明細(百貨店2)情報テーブル書き込み
    Public WriteUriage_Meisai_Hyakaten02_InfoInfoName As IO_Uriage_Meisai_Hyakaten02_Info_Write = New CYRIBEXWrite_Uriage_Meisai_Hyakaten02_InfoInfo()

    '売上伝票明細(家具)情報テーブル検索
    Public SearchUriage_Meisai_Kagu_InfoName As IO_Uriage_Meisai_Kagu_Info_Search = New CYRIBEXSearch_Uriage_Meisai_Kagu_Info()
    '売上伝票明細(家具)情報テーブル出力
    Public OutUriage_Meisai_Kagu_InfoInfoName As IO_Uriage_Meisai_Kagu_Info_Out = New CYRIBEXOut_Uriage_Meisai_Kagu_InfoInfo()
    '売上伝票明細(家具)情報テーブル書き込み
    Public WriteUriage_Meisai_Kagu_InfoInfoName As IO_Uriage_Meisai_Kagu_Info_Write = New CYRIBEXWrite_Uriage_Meisai_Kagu_InfoInfo()

    '売上伝票明細(貸し布団)情報テーブル検索
    Public SearchUriage_Meisai_Kashi_InfoName As IO_Uriage_Meisai_Kashi_Info_Search = New CYRIBEXSearch_Uriage_Meisai_Kashi_Info()
    '売上伝票明細(貸し布団)情報テーブル出力
    Public OutUriage_Meisai_Kashi_InfoInfoName As IO_Uriage_Meisai_Kashi_Info_Out = New CYRIBEXOut_Uriage_Meisai_Kashi_InfoInfo()
    '売上伝票明細(貸し布団)情報テーブル書き込み
    Public WriteUriage_Meisai_Kashi_InfoInfoName As IO_Uriage_Meisai_Kashi_Info_Write = New CYRIBEXWrite_Uriage_Meisai_Kashi_InfoInfo()

    '売上伝票明細(行事務)情報テーブル検索
    Public SearchUriage_Meisai_Gyousai_InfoName As IO_Uriage_Meisai_Gyousai_Info_Search = New CYRIBEXSearch_Uriage_Meisai_Gyousai_Info()
    '売上伝票明細(行事務)情報テーブル出力
    Public OutUriage_Meisai_Gyousai_InfoInfoName As IO_Uriage_Meisai_Gyousai_Info_Out = New CYRIBEXOut_Uriage_Meisai_Gyousai_InfoInfo()
    '売上伝票明細(行事務)情報テーブル書き込み
    Public WriteUriage_Meisai_Gyousai_InfoInfoName As IO_Uriage_Meisai_Gyousai_Info_Write = New CYRIBEXWrite_Uriage_Meisai_Gyousai_InfoInfo()

    '売上伝票明細(タイプC)情報テーブル検索
    Public SearchUriage_Meisai_TypeC_InfoName As IO_Uriage_Meisai_TypeC_Info_Search = New CYRIBEXSearch_Uriage_Meisai_TypeC_Info()
    '売上伝票明細(タイプC)情報テーブル出力
    Public OutUriage_Meisai_TypeC_InfoInfoName As IO_Uriage_Meisai_TypeC_Info_Out = New CYRIBEXOut_Uriage_Meisai_TypeC_InfoInfo()
    '売上伝票明細(タイプC)情報テーブル書き込み
    Public WriteUriage_Meisai_TypeC_InfoInfoName As IO_Uriage_Meisai_TypeC_Info_Write = New CYRIBEXWrite_Uriage_Meisai_TypeC_InfoInfo()

    '売上伝票明細(タイプE)情報テーブル検索
    Public SearchUriage_Meisai_TypeE_InfoName As IO_Uriage_Meisai_TypeE_Info_Search = New CYRIBEXSearch_Uriage_Meisai_TypeE_Info()
    '売上伝票明細(タイプE)情報テーブル出力
    Public OutUriage_Meisai_TypeE_InfoInfoName As IO_Uriage_Meisai_TypeE_Info_Out = New CYRIBEXOut_Uriage_Meisai_TypeE_InfoInfo()
    '売上伝票明細(タイプE)情報テーブル書き込み
    Public WriteUriage_Meisai_TypeE_InfoInfoName As IO_Uriage_Meisai_TypeE_Info_Write = New CYRIBEXWrite_Uriage_Meisai_TypeE_InfoInfo()

    '売上伝票明細(SPORT,スポーツ好日,ディズニー・ストア,ジョーシン)情報テーブル検索
    Public SearchUriage_Meisai_Sports_InfoName As IO_Uriage_Meisai_Sports_Info_Search = New CYRIBEXSearch_Uriage_Meisai_Sports_Info()
    '売上伝票明細(SPORT,スポーツ好日,ディズニー・ストア,ジョーシン)情報テーブル出力
    Public OutUriage_Meisai_Sports_InfoInfoName As IO_Uriage_Meisai_Sports_Info_Out = New CYRIBEXOut_Uriage_Meisai_Sports_InfoInfo()
    '売上伝票明細(SPORT,スポーツ好日,ディズニー・ストア,ジョーシン)情報テーブル書き込み
    Public WriteUriage_Meisai_Sports_InfoInfoName As IO_Uriage_Meisai_Sports_Info_Write = New CYRIBEXWrite_Uriage_Meisai_Sports_InfoInfo()

    '売上伝票明細(T-NEXT)情報テーブル検索
    Public SearchUriage_Meisai_Turnaround_InfoName As IO_Uriage_Meisai_Turnaround_Info_Search = New CYRIBEXSearch_Uriage_Meisai_Turnaround_Info()
    '売上伝票明細(T-NEXT)情報テーブル出力
    Public OutUriage_Meisai_Turnaround_InfoInfoName As IO_Uriage_Meisai_Turnaround_Info_Out = New CYRIBEXOut_Uriage_Meisai_Turnaround_InfoInfo()
    '売上伝票明細(T-NEXT)情報テーブル書き込み
    Public WriteUriage_Meisai_Turnaround_InfoInfoName As IO_Uriage_Meisai_Turnaround_Info_Write = New CYRIBEXWrite_Uriage_Meisai_Turnaround_InfoInfo()

    'マニフェスト伝票情報一覧テーブル検索
    Public SearchManifestDenpyouInfoName As IO_ManifestDenpyouInfo_Search = New CYRIBEXSearch_ManifestDenpyouInfo()
    'マニフェスト伝票情報一覧テーブル出力
    Public OutManifestDenpyouInfo As IO_ManifestDenpyouInfo_Out = New CYRIBEXOut_ManifestDenpyouInfo()

    'マニフェスト伝票廃棄物情報一覧テーブル出力
    Public OutManifest_Wastes_InfoName As IO_Manifest_Wastes_Info_Out = New CYRIBEXOut_Manifest_Wastes_Info()
    'E票(産業廃棄物管理票A表(無停車))運賃情報テーブル出力
    Public OutDManifest_IndustrialWaste_A_Nonstop_InfoName As IO_DManifest_IndustrialWaste_A_Nonstop_Info_Out = New CYRIBEXOut_DManifest_IndustrialWaste_A_Nonstop_Info()
    '産業廃棄物管理票A表(積替え)情報テーブル出力
    Public OutManifest_IndustrialWaste_A_Transshipment_InfoName As IO_Manifest_IndustrialWaste_A_Transshipment_Info_Out = New CYRIBEXOut_Manifest_IndustrialWaste_A_Transshipment_Info()
    '産業廃棄物関連廃棄物データ情報テーブル出力
    Public OutIndustrialWaste_Construction_Relation_Waste_Data_InfoName As IO_IndustrialWaste_Construction_Relation_Waste_Data_Out = New CYRIBEXOut_IndustrialWaste_Construction_Relation_Waste_Data_Info()

    '郵便番号情報テーブル検索
    Public SearchZipCodeInfoName As IO_ZipCode_Search = New CYRIBEXSearch_ZipCode()
    '郵便番号情報テーブル出力
    Public OutZipCodeInfoName As IO_ZipCodeInfo_Out = New CYRIBEXOut_ZipCodeInfo()
    '郵便番号情報テーブル書き込み
    Public WriteZipCodeInfoName As IO_ZipCodeInfo_Write = New CYRIBEXWrite_ZipCodeInfo()

    'クラスインスタンス作成
    Public Sub New()

        ' Every field above is already set before this body runs, because Visual Basic runs
        ' instance field initializers at the start of the constructor, ahead of its own
        ' statements. The empty Try therefore does no work, and an exception thrown while creating
        ' one of the helpers is not caught by it, since the initializers run outside this block.
        Try
        Catch ex As Exception
        End Try
    End Sub
    '--------------------------------------------------------------------------------
    '機能：デストラクタ処理
    '
    '引数：なし
    '
    '戻値：なし
    '
    '**備考********************************************************************
    '機能説明
    'クラスが破棄される時にクラス内で使用されている全てのメンバー変数及び
    'インスタンスをメモリから除去する
    '**************************************************************************
    '--------------------------------------------------------------------------------
    Public Overridable Sub Dispose() Implements IDisposable.Dispose

        ' The whole release sequence sits in one Try whose Catch discards the exception, so
        ' Dispose returns normally even on failure. If one step threw, every step after it would
        ' be skipped without any sign, and the fields it had not reached would keep their
        ' references.
        Try
            'ファイル番号一覧初期化
            IntPub_TableFileNo = Nothing

            '消去処理
            If ClsPub_OutInfoClassList IsNot Nothing Then
                ' Clear empties the list object itself, not just this field. Any other code that
                ' still holds a reference to this same list also sees it empty from now on, so a
                ' caller that kept a copy of the list before Dispose loses its entries too.
                ClsPub_OutInfoClassList.Clear()
                ' Dropping the reference after clearing means a second Dispose finds Nothing and
                ' skips this block. Code that reads ClsPub_OutInfoClassList after Dispose gets
                ' Nothing rather than an empty list and must test for it before calling Count or
                ' iterating.
                ClsPub_OutInfoClassList = Nothing
            End If

            ' Unlike the info list above, this list is only unreferenced and not cleared. Another
            ' holder of the same list object therefore keeps all its items after Dispose; only
            ' this object's link to them is removed.
            If ClsPub_WriteTableItemListInfo IsNot Nothing Then
                '消去処理
                ClsPub_WriteTableItemListInfo = Nothing
            End If

            ' TableName is released but not emptied or disposed. A reference to it taken earlier
            ' by other code keeps working with the same name data, while later reads of this field
            ' on a disposed object return Nothing.
            If TableName IsNot Nothing Then
                'テーブル名称クラス
                TableName = Nothing
            End If

            'パンフリーダー情報テーブル検索
            If SearchPBInfoName IsNot Nothing Then
                ' The IsNot Nothing guards make each step a no-op when Dispose is called twice;
                ' assigning Nothing cannot itself fail, so the guard changes nothing else. The
                ' helper is not disposed here, only released, so it lives on for as long as
                ' another reference to it exists.
                SearchPBInfoName = Nothing
            End If
            'パンフリーダー情報テーブル出力
            If OutPBInfoName IsNot Nothing Then
                ' After this line any call made through OutPBInfoName on this object raises
                ' NullReferenceException, so output of this table has to finish before Dispose is
                ' called.
                OutPBInfoName = Nothing
            End If
            'パンフリーダー情報テーブル書き込み
            If WritePBInfoName IsNot Nothing Then
                ' The search, output and write helpers of one table are released one by one, and
                ' no step reads another, so their order inside the group has no effect on the
                ' result.
                WritePBInfoName = Nothing
            End If

            '担当者情報テーブル検索
            If SearchTantousyaName IsNot Nothing Then
                ' The field is typed by its interface, so whatever implementation was assigned to
                ' it, not only the one created at construction, loses this reference here.
                SearchTantousyaName = Nothing
            End If
            '担当者情報テーブル出力
            If OutTantousyaInfoName IsNot Nothing Then
                ' The search field is named SearchTantousyaName while the output and write fields
                ' carry InfoName; the names differ but the three belong to the same table and are
                ' released together.
                OutTantousyaInfoName = Nothing
            End If
            '担当者情報テーブル書き込み
            If WriteTantousyaInfoName IsNot Nothing Then
                ' A write helper released here cannot be reached again through this object; writes
                ' to this table must be issued before Dispose.
                WriteTantousyaInfoName = Nothing
            End If

            '車両情報テーブル検索
            If SearchSyaryouName IsNot Nothing Then
                ' Same release pattern for the vehicle table: each helper is checked and
                ' unreferenced on its own, so a field already set to Nothing by other code is
                ' simply skipped.
                SearchSyaryouName = Nothing
            End If
            '車両情報テーブル出力
            If OutSyaryouInfoName IsNot Nothing Then
                ' Only the reference held by this object is removed; if other code kept its own
                ' reference to this output helper, that helper stays alive and usable.
                OutSyaryouInfoName = Nothing
            End If
            '車両情報テーブル書き込み
            If WriteSyaryouInfoName IsNot Nothing Then
                ' Releasing the write helper does not flush or close anything in it; any state it
                ' buffered stays with the helper object.
                WriteSyaryouInfoName = Nothing
            End If

            '荷姿情報情報テーブル検索
            If SearchNisugataName IsNot Nothing Then
                ' The search field for the packing style table is released first; the comment
                ' above repeats a word, but the field is the one declared for this table.
                SearchNisugataName = Nothing
            End If
            '荷姿情報テーブル出力
            If OutNisugataInfoName IsNot Nothing Then
                ' Output helper for the same table; after Dispose this field reads Nothing and a
                ' caller must not reuse the object for output.
                OutNisugataInfoName = Nothing
            End If
            '荷姿情報テーブル書き込み
            If WriteNisugataInfoName IsNot Nothing Then
                ' Write helper for the packing style table; releasing it ends this object's access
                ' to writing that table.
                WriteNisugataInfoName = Nothing
            End If

            '廃棄物情報テーブル検索
            If SearchHaikibutuName IsNot Nothing Then
                ' The waste table search field is named SearchHaikibutuName and its output and
                ' write fields HaikibutuNameInfoName; all three are released in this group.
                SearchHaikibutuName = Nothing
            End If
            '廃棄物情報テーブル出力
            If OutHaikibutuNameInfoName IsNot Nothing Then
                ' Released without being disposed, so the output helper is reclaimed only once no
                ' other reference to it remains.
                OutHaikibutuNameInfoName = Nothing
            End If
            '廃棄物情報テーブル書き込み
            If WriteHaikibutuNameInfoName IsNot Nothing Then
                ' The write helper for the waste table goes last in its group; a failure here
                ' would leave every later field in Dispose set.
                WriteHaikibutuNameInfoName = Nothing
            End If

            '有害物質情報テーブル検索
            If SearchToxicSubstanceName IsNot Nothing Then
                ' Toxic substance search helper; the guard skips the assignment when the field is
                ' already Nothing, for example after an earlier Dispose.
                SearchToxicSubstanceName = Nothing
            End If
            '有害物質情報テーブル出力
            If OutToxicSubstanceInfoName IsNot Nothing Then
                ' Output helper for the toxic substance table; code holding this object after
                ' Dispose gets Nothing here.
                OutToxicSubstanceInfoName = Nothing
            End If
            '有害物質情報テーブル書き込み
            If WriteToxicSubstanceInfoName IsNot Nothing Then
                ' Write helper for the toxic substance table; writes must be made before this
                ' point.
                WriteToxicSubstanceInfoName = Nothing
            End If

            '処理方法情報テーブル検索
            If SearchDisposalMethodName IsNot Nothing Then
                ' Disposal method search helper; released in the same way as the other table
                ' groups, with no dependence on them.
                SearchDisposalMethodName = Nothing
            End If
            '処理方法情報テーブル出力
            If OutDisposalMethodInfoName IsNot Nothing Then
                ' Output helper for the disposal method table; only this object's reference is
                ' cleared.
                OutDisposalMethodInfoName = Nothing
            End If
            '処理方法情報テーブル書き込み
            If WriteDisposalMethodInfoName IsNot Nothing Then
                ' Write helper for the disposal method table; nothing is saved or closed by
                ' releasing it.
                WriteDisposalMethodInfoName = Nothing
            End If

            '種類情報テーブル検索
            If SearchKindName IsNot Nothing Then
                ' Kind table search helper; a repeated Dispose passes over this line without
                ' effect.
                SearchKindName = Nothing
            End If
            '種類情報テーブル出力
            If OutKindInfoName IsNot Nothing Then
                ' Output helper for the kind table; afterwards calls through this field raise
                ' NullReferenceException.
                OutKindInfoName = Nothing
            End If
            '種類情報テーブル書き込み
            If WriteKindInfoName IsNot Nothing Then
                ' Write helper for the kind table; released last in its group of three.
                WriteKindInfoName = Nothing
            End If

            '単位情報テーブル検索
            If SearchUnitName IsNot Nothing Then
                ' Unit table search helper; the guard skips fields already Nothing.
                SearchUnitName = Nothing
            End If
            '単位情報テーブル出力
            If OutUnitInfoName IsNot Nothing Then
                ' Output helper for the unit table; other holders of the same helper keep working
                ' with it.
                OutUnitInfoName = Nothing
            End If
            '単位情報テーブル書き込み
            If WriteUnitInfoName IsNot Nothing Then
                ' Write helper for the unit table; no write happens during release.
                WriteUnitInfoName = Nothing
            End If

            '備考情報テーブル検索
            If SearchBikouName IsNot Nothing Then
                ' Remarks table search helper; released independently of the output and write
                ' helpers that follow.
                SearchBikouName = Nothing
            End If
            '備考情報テーブル出力
            If OutBikouInfoName IsNot Nothing Then
                ' Output helper for the remarks table; this object's field becomes Nothing.
                OutBikouInfoName = Nothing
            End If
            '備考情報テーブル書き込み
            If WriteBikouInfoName IsNot Nothing Then
                ' Write helper for the remarks table; pending work held in the helper is not
                ' touched.
                WriteBikouInfoName = Nothing
            End If

            '業種情報テーブル検索
            If SearchGyousyuName IsNot Nothing Then
                ' Industry table search helper; same guarded release as above.
                SearchGyousyuName = Nothing
            End If
            '業種情報テーブル出力
            If OutGyousyuInfoName IsNot Nothing Then
                ' Output helper for the industry table; reads after Dispose return Nothing.
                OutGyousyuInfoName = Nothing
            End If
            '業種情報テーブル書き込み
            If WriteGyousyuInfoName IsNot Nothing Then
                ' Write helper for the industry table; ends the last table group that has all
                ' three helpers in this method.
                WriteGyousyuInfoName = Nothing
            End If

            'マニフェスト伝票情報一覧テーブル検索
            If SearchManifestDenpyouInfoName IsNot Nothing Then
                ' The manifest slip list has a search and an output field but no write field among
                ' the declarations, so this group holds two releases instead of three.
                SearchManifestDenpyouInfoName = Nothing
            End If
            'マニフェスト伝票情報一覧テーブル出力
            If OutManifestDenpyouInfo IsNot Nothing Then
                ' This output field is named OutManifestDenpyouInfo without the Name suffix the
                ' others carry; it is the output helper of the manifest slip list.
                OutManifestDenpyouInfo = Nothing
            End If
            'マニフェスト伝票廃棄物情報一覧テーブル出力
            If OutManifest_Wastes_InfoName IsNot Nothing Then
                ' The manifest entries from here on have only output helpers, so each is released
                ' alone with no matching search or write field.
                OutManifest_Wastes_InfoName = Nothing
            End If
            'E票(産業廃棄物管理票A表(無停車))運賃情報テーブル出力
            If OutDManifest_IndustrialWaste_A_Nonstop_InfoName IsNot Nothing Then
                ' Output helper for the nonstop A table entry; released by reference only, the
                ' helper itself is not disposed.
                OutDManifest_IndustrialWaste_A_Nonstop_InfoName = Nothing
            End If
            '産業廃棄物管理票A表(積替え)情報テーブル出力
            If OutManifest_IndustrialWaste_A_Transshipment_InfoName IsNot Nothing Then
                ' Output helper for the transshipment A table entry; reading this field after
                ' Dispose gives Nothing.
                OutManifest_IndustrialWaste_A_Transshipment_InfoName = Nothing
            End If
            '産業廃棄物関連廃棄物データ情報テーブル出力
            If OutIndustrialWaste_Construction_Relation_Waste_Data_InfoName IsNot Nothing Then
                ' Last release in Dispose; because all steps share one Try, reaching this line
                ' means no earlier step threw.
                OutIndustrialWaste_Construction_Relation_Waste_Data_InfoName = Nothing
            End If

        Catch ex As Exception
        End Try

    End Sub
    '-------------------------------------------------------------------------------
    '機　能：指定されたファイル番号のIDXファイルフルパス名を返す
    '
    '引　数：IntVal_FileNo          :取得したいファイル番号
    '　　　　IntVal_DataStyleNo     :データタイプNo(1～8)
    '　　　　StrVal_FileName        :取得したいファイル名(任意・指定なしの場合はパターンリストファイル名)
    '　　　　BlnVal_GetFileNameOrFolderName   :ファイル名まで取得する場合 TRUE
    '
    '戻り値：IDXファイルフルパス名
    '
    '備　考：
    '-------------------------------------------------------------------------------------------
    Public Function GetPattenFileName(ByVal IntVal_FileNo As Integer,
                                      ByVal IntVal_DataStyleNo As Integer,
                                      Optional ByVal StrVal_FileName As String = Nothing,
                                      Optional ByVal BlnVal_GetFileNameOrFolderName As Boolean = True) As String

        ' Assigning Nothing to the function name sets the value returned when the Catch path runs,
        ' because the Catch falls through to End Function without its own Return. Any failure
        ' inside, such as a file number outside ClsPub_DataFile or a Nothing client folder,
        ' therefore returns Nothing.
        GetPattenFileName = Nothing

        ' Errors are swallowed rather than rethrown, so a caller cannot tell a bad file number
        ' from any other failure and must test the result for Nothing before using it as a path.
        Try

            ' StrFolderName holds the data file's own folder below the output stem, the base of
            ' every path this method returns.
            Dim StrFolderName As String
            ' StrDirInfoName holds the client data folder followed by the output folder stem.
            Dim StrDirInfoName As String

            ' The root comes from ClsPub_PgInfo, a program-wide object; if this folder string is
            ' Nothing, EndsWith throws and the function returns Nothing through the Catch.
            StrDirInfoName = ClsPub_PgInfo.Str_SystemClientDataFolder
            ' The separator is added only when missing, so a root given as Root or as Root with a
            ' trailing backslash both yield Root\OutInfo with a single separator; on Windows the
            ' separator is a backslash.
            If StrDirInfoName.EndsWith(Path.DirectorySeparatorChar) = False Then
                ' Without this step, a root lacking a trailing separator would run straight into
                ' the folder stem, such as RootOutInfo, and every path built from it would point
                ' to the wrong folder.
                StrDirInfoName = StrDirInfoName + Path.DirectorySeparatorChar
            End If
            ' The folder stem is read through ClsPub_Table rather than Me, so the value held by
            ' the object ClsPub_Table points to is used, which is this instance only when
            ' ClsPub_Table refers to it.
            StrDirInfoName = StrDirInfoName + ClsPub_Table.CstClsStr_OutInfo_FolderName

            '売上伝票フォルダ作成
            StrFolderName = StrDirInfoName + Path.DirectorySeparatorChar + ClsPub_DataFile(IntVal_FileNo).Name

            ' Str_PatternListFileName is the last path part when a file name is wanted; it is
            ' ignored when the caller asks for a folder.
            Dim Str_PatternListFileName As String

            ' The caller's name is used as given, without an extension or any check for invalid
            ' characters.
            Str_PatternListFileName = StrVal_FileName
            ' IsNullOrEmpty treats both Nothing, the default, and an empty string as not given, so
            ' a caller passing an empty string also falls back to the pattern list stem.
            If String.IsNullOrEmpty(Str_PatternListFileName) Then
                ' The fallback is the pattern list stem exactly as stored, with no extension
                ' added, so a default call yields a path ending in O_PatternList.
                Str_PatternListFileName = ClsPub_Table.CstClsStr_OutPatternList_FileName
            End If

            ' StrReturnName is the value handed back; its starting value is returned unchanged for
            ' a single-type file when only the folder is asked for.
            Dim StrReturnName As String

            ' Starting from the data file folder covers the case where a single-type file and a
            ' False flag mean no further part is added.
            StrReturnName = StrFolderName

            ' The number of entries in FileType picks the layout: exactly one entry keeps files
            ' directly in the data file folder, while zero or two or more entries put them under a
            ' Type subfolder named by IntVal_DataStyleNo. For example, root Root, data file name N
            ' and one file type give Root\OutInfo\N, whereas three file types and style number 3
            ' give Root\OutInfo\N\Type3.
            If ClsPub_DataFile(IntVal_FileNo).FileType.Length = 1 Then
                'ファイルタイプが1種類の場合

                If BlnVal_GetFileNameOrFolderName = True Then
                    ' With the flag True and the default name, the single-type example becomes
                    ' Root\OutInfo\N\O_PatternList; with False the folder Root\OutInfo\N is
                    ' returned.
                    StrReturnName = StrFolderName + Path.DirectorySeparatorChar + Str_PatternListFileName
                End If

            Else
                'ファイルタイプが複数の場合

                StrReturnName = StrFolderName + Path.DirectorySeparatorChar + "Type" + IntVal_DataStyleNo.ToString()

                ' With the flag False the Type folder itself is returned, such as
                ' Root\OutInfo\N\Type3. IntVal_DataStyleNo is not checked against the range 1 to 8
                ' given above and is not zero-padded, so 0 gives Type0 and 12 gives Type12.
                If BlnVal_GetFileNameOrFolderName = True Then
                    ' With the flag True and style 3 the result becomes
                    ' Root\OutInfo\N\Type3\O_PatternList, or the caller's own file name in place
                    ' of O_PatternList.
                    StrReturnName = StrReturnName + Path.DirectorySeparatorChar + Str_PatternListFileName
                End If

            End If

            ' The path is built only by joining strings; nothing here checks that it exists or
            ' creates a folder, so a caller that writes to it must create the folder first.
            Return StrReturnName

        Catch ex As Exception
        End Try

    End Function
    '-----------------------------------------------------------------------------------------------
    '機　能：システムテーブルを書き込みテーブル項目情報クラス配列にコピーする
    '
    '引　数：なし
    '
    '戻り値：なし
    '
    '備　考：
    '-----------------------------------------------------------------------------------------------
    Public Function Init_WriteTableInfo() As Boolean
        ' The parameterless form passes False to the one-argument overload and returns its Boolean
        ' result unchanged, so callers that omit the flag always get the False behavior of that
        ' overload.
        Return Init_WriteTableInfo(False)
    End Function

End Class
