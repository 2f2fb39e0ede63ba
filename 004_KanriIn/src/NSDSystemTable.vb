' Holds the shared state of the table system as public members that other code reads and assigns
' directly. It covers output folder and file names, the maximum length of each table's No column,
' the sales-slip header choices, and a Search, Out and Write name object for most tables. These
' members have no behaviour of their own, so every caller working with the same instance sees the
' values the others last stored. No declaration here has an initializer, so reference fields hold
' Nothing and numeric or enum fields hold zero until something assigns them. Each must be set
' before it is dereferenced.
Imports System.Windows.Forms

Partial Public Class NSDSystemTable
    Implements IDisposable

    ''====================================================================================================
    ''           定数(Const)宣言
    ''====================================================================================================
    '出力情報クラスオブジェクトの保存フォルダ名
    Public CstClsStr_OutInfo_FolderName As String
    '出力情報クラスオブジェクトの保存ファイル名
    Public CstClsStr_OutInfo_FileName As String
    'パターンリスト(PatternList)ファイル名
    Public CstClsStr_OutPatternList_FileName As String

    ''' <summary>
    ''' Maximum lengths of the No column for the customer tables. Because these are Const, the
    ''' compiler copies each value into every expression that uses it. A changed limit therefore
    ''' reaches another assembly only after that assembly is rebuilt. The common customer table
    ''' allows 10 characters, one more than the okurijyo tables below. For example, a 10-character
    ''' number fits CustomerCommonInfo.No but is one character too long for any of those three.
    ''' </summary>
    Public Const CstIntPub_CustomerCommonInfo_No_MaxLength As Integer = 10               'CustomerCommonInfo.No
    ''' <summary>
    ''' The atena, otodoke and irainushi okurijyo tables share the same limit of 9. A value that
    ''' fits one of them fits the other two without trimming.
    ''' </summary>
    Public Const CstIntPub_CustomerCommonOkurijyoAtenaInfo_No_MaxLength As Integer = 9    'CustomerCommonOkurijyoAtenaInfo.No
    Public Const CstIntPub_CustomerCommonOkurijyoOtodokeInfo_No_MaxLength As Integer = 9  'CustomerCommonOkurijyoOtodokeInfo.No
    Public Const CstIntPub_CustomerCommonOkurijyoIrainushiInfo_No_MaxLength As Integer = 9  'CustomerCommonOkurijyoIrainushiInfo.No

    ''' <summary>
    ''' Each per-type customer table from Hyakaten1 through Sports allows 8 characters. That is two
    ''' fewer than the common customer table, so a 10-character common number needs two characters
    ''' removed before it fits any of them.
    ''' </summary>
    Public Const CstIntPub_CustomerHyakaten1Info_No_MaxLength As Integer = 8             'CustomerHyakaten1Info.No
    Public Const CstIntPub_CustomerHyakaten02Info_No_MaxLength As Integer = 8            'CustomerHyakaten02Info.No
    Public Const CstIntPub_CustomerKaguInfo_No_MaxLength As Integer = 8                  'CustomerKaguInfo.No
    Public Const CstIntPub_CustomerKashiInfo_No_MaxLength As Integer = 8                 'CustomerKashiInfo.No
    Public Const CstIntPub_CustomerGyousaiInfo_No_MaxLength As Integer = 8               'CustomerGyousaiInfo.No
    Public Const CstIntPub_CustomerTypeCInfo_No_MaxLength As Integer = 8                 'CustomerTypeCInfo.No
    Public Const CstIntPub_CustomerTypeEInfo_No_MaxLength As Integer = 8                 'CustomerTypeEInfo.No
    Public Const CstIntPub_CustomerSportsInfo_No_MaxLength As Integer = 8                'CustomerSportsInfo.No
    ''' <summary>
    ''' Turnaround is the only per-type customer table with a limit of 9, one above its neighbours.
    ''' A 9-character number is accepted here but rejected by the other eight per-type customer
    ''' tables.
    ''' </summary>
    Public Const CstIntPub_CustomerTurnaroundInfo_No_MaxLength As Integer = 9            'CustomerTurnaroundInfo.No

    ''' <summary>
    ''' Carrier-specific delivery and requester tables for Galdenex, Sagawa, Seinou and Yupack each
    ''' allow 9, the same as the okurijyo tables. A number of up to 9 characters therefore fits all
    ''' nine of these tables. These tables and the okurijyo ones have length constants only; no
    ''' Search, Out or Write field for them is declared in this class.
    ''' </summary>
    Public Const CstIntPub_CustomerGaldenexOtodokeInfo_No_MaxLength As Integer = 9         'CustomerGaldenexOtodokeInfo.No
    Public Const CstIntPub_CustomerGaldenexIrainushiInfo_No_MaxLength As Integer = 9         'CustomerGaldenexIrainushiInfo.No
    Public Const CstIntPub_CustomerGaldenexNouenInfo_No_MaxLength As Integer = 9         'CustomerGaldenexNouenInfo.No
    Public Const CstIntPub_CustomerSagawaOtodokeInfo_No_MaxLength As Integer = 9            'CustomerSagawaOtodokeInfo.No
    Public Const CstIntPub_CustomerSagawaIrainushiInfo_No_MaxLength As Integer = 9         'CustomerSagawaIrainushiInfo.No
    Public Const CstIntPub_CustomerSeinouOtodokeInfo_No_MaxLength As Integer = 9            'CustomerSeinouOtodokeInfo.No
    Public Const CstIntPub_CustomerSeinouIrainushiInfo_No_MaxLength As Integer = 9         'CustomerSeinouIrainushiInfo.No
    Public Const CstIntPub_CustomerYupackOtodokeInfo_No_MaxLength As Integer = 9         'CustomerYupackOtodokeInfo.No
    Public Const CstIntPub_CustomerYupackIrainushiInfo_No_MaxLength As Integer = 9         'CustomerYupackIrainushiInfo.No

    ''' <summary>
    ''' The otodoke list uses 9 as well, keeping it in step with the delivery-address limits above.
    ''' </summary>
    Public Const CstIntPub_CustomerOtodokeList_No_MaxLength As Integer = 9         'CustomerOtodokeList.No

    ''' <summary>
    ''' Every goods table, common or per type, allows 8 characters. This includes Turnaround,
    ''' although its customer-side limit is 9. A 9-character value valid for
    ''' CustomerTurnaroundInfo.No is therefore one character too long for GoodsTurnaroundInfo.No.
    ''' </summary>
    Public Const CstIntPub_GoodsCommonInfo_No_MaxLength As Integer = 8                   'GoodsCommonInfo.No
    Public Const CstIntPub_GoodsHyakaten1Info_No_MaxLength As Integer = 8                'GoodsHyakaten1Info.No
    Public Const CstIntPub_GoodsHyakaten02Info_No_MaxLength As Integer = 8               'GoodsHyakaten02Info.No
    Public Const CstIntPub_GoodsKaguInfo_No_MaxLength As Integer = 8                     'GoodsKaguInfo.No
    Public Const CstIntPub_GoodsKashiInfo_No_MaxLength As Integer = 8                    'GoodsKashiInfo.No
    Public Const CstIntPub_GoodsGyousaiInfo_No_MaxLength As Integer = 8                  'GoodsGyousaiInfo.No
    Public Const CstIntPub_GoodsTypeCInfo_No_MaxLength As Integer = 8                    'GoodsTypeCInfo.No
    Public Const CstIntPub_GoodsTypeEInfo_No_MaxLength As Integer = 8                    'GoodsTypeEInfo.No
    Public Const CstIntPub_GoodsSportsInfo_No_MaxLength As Integer = 8                    'GoodsSportsInfo.No
    Public Const CstIntPub_GoodsTurnaroundInfo_No_MaxLength As Integer = 8               'GoodsTurnaroundInfo.No
    ''' <summary>
    ''' The carrier goods tables also keep the goods limit of 8, even though the carrier customer
    ''' tables above allow 9.
    ''' </summary>
    Public Const CstIntPub_GoodsGaldenexInfo_No_MaxLength As Integer = 8                   'GoodsGaldenexInfo.No
    Public Const CstIntPub_GoodsSagawaInfo_No_MaxLength As Integer = 8                   'GoodsSagawaInfo.No
    Public Const CstIntPub_GoodsSeinouInfo_No_MaxLength As Integer = 8                   'GoodsSeinouInfo.No
    Public Const CstIntPub_GoodsYubinInfo_No_MaxLength As Integer = 8                    'GoodsYubinInfo.No

    ''' <summary>
    ''' Master tables from OtodokeInfo through Gyousyu all allow 10 characters, the same limit as
    ''' the common customer table.
    ''' </summary>
    Public Const CstIntPub_OtodokeInfo_No_MaxLength As Integer = 10                      'OtodokeInfo.No
    Public Const CstIntPub_PBInfo_No_MaxLength As Integer = 10                           'PBInfo.No
    Public Const CstIntPub_Tantousya_No_MaxLength As Integer = 10                           'Tantousya.No
    Public Const CstIntPub_Syaryou_No_MaxLength As Integer = 10                          'Syaryou.No
    Public Const CstIntPub_Nisugata_No_MaxLength As Integer = 10                           'Nisugata.No
    Public Const CstIntPub_HaikibutuName_No_MaxLength As Integer = 10                    'HaikibutuName.No
    Public Const CstIntPub_ToxicSubstance_No_MaxLength As Integer = 10                    'ToxicSubstance.No
    Public Const CstIntPub_DisposalMethod_No_MaxLength As Integer = 10                    'DisposalMethod.No
    Public Const CstIntPub_Kind_No_MaxLength As Integer = 10                           'Kind.No
    Public Const CstIntPub_Unit_No_MaxLength As Integer = 10                           'Unit.No
    Public Const CstIntPub_Bikou_No_MaxLength As Integer = 10                            'Bikou.No
    Public Const CstIntPub_Gyousyu_No_MaxLength As Integer = 10                          'Gyousyu.No
    ''' <summary>
    ''' NyuukinStyle has the shortest limit in the class: a three-character value fits and a
    ''' four-character one does not.
    ''' </summary>
    Public Const CstIntPub_NyuukinStyle_No_MaxLength As Integer = 3                    'NyuukinStyle.No
    ''' <summary>
    ''' The payment, payment-detail and Saiken tables allow 8, two fewer than the masters around
    ''' them.
    ''' </summary>
    Public Const CstIntPub_Nyuukin_No_MaxLength As Integer = 8                         'Nyuukin.No
    Public Const CstIntPub_NyuukinMeisai_No_MaxLength As Integer = 8                     'NyuukinMeisai.No
    Public Const CstIntPub_Saiken_No_MaxLength As Integer = 8                           'Saiken.No
    ''' <summary>
    ''' Tanka and Bunrui return to the master limit of 10.
    ''' </summary>
    Public Const CstIntPub_Tanka_No_MaxLength As Integer = 10                           'Tanka.No
    Public Const CstIntPub_Bunrui_No_MaxLength As Integer = 10                           'Bunrui.No
    ''' <summary>
    ''' The sales common header uses 8, matching the payment tables rather than the masters.
    ''' </summary>
    Public Const CstIntPub_UriageCommonHeader_No_MaxLength As Integer = 8               'UriageCommonHeader.No

    ''' <summary>
    ''' The zip code table allows 8. It pairs with the ZipCode Search, Out and Write fields declared
    ''' at the end of the class.
    ''' </summary>
    Public Const CstIntPub_ZipCode_No_MaxLength As Integer = 8                           'ZipCodeInfo.No
    '''********************************************************************************
    ''' <summary>
    ''' 出力情報クラスオブジェクトを保存するArrayListオブジェクト
    ''' <para>Addメソッドで追加してください。</para>
    ''' </summary>
    ''' <remarks></remarks>
    Public ClsPub_OutInfoClassList As ArrayList
    'Array配列に
    ''' <summary>
    ''' データベース上のデータ項目Writeファイル対応のデータ項目名列
    ''' </summary>
    ''' <remarks>インデックスは、NSDDataFileクラスのNSD_FILE_NOの順と一致してます</remarks>
    Public ClsPub_WriteTableItemListInfo() As NSDWrite_ItemNames
    '''*********************************************************
    ''' <summary>
    ''' 売上伝票ヘッダー部画面入力された使用帳票数
    ''' <para>(Ｎｏ１は、固定で使用)</para>
    ''' </summary>
    ''' <remarks></remarks>
    Public IntPub_UsedHeaderCount As Integer
    '''******************************************************************************
    ''' <summary>
    ''' 売上伝票ヘッダーの種類(一枚のヘッダー)
    ''' <para>明細付きに使用する。</para>
    ''' </summary>
    ''' <remarks></remarks>
    Public IntPub_OneHeaderKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND

    '''***********************************************************
    ''' <summary>
    '''  NET WORK TRADE SYSTEMテーブル名一覧
    ''' </summary>
    ''' <remarks></remarks>
    Public TableName As NSDTableNameInfo
    ''' <summary>
    ''' Company and customer group information objects, declared without New. They stay Nothing
    ''' until code outside these declarations assigns an instance.
    ''' </summary>
    Public MyCompanyInfo As NSDMyCompany_Info
    Public MyCustomerGroupInfo As NSDCustomerGroup_Info
    '0301公開情報追加
    Public IntPub_TableFileNo() As NSDDataFile.NSD_FILE_NO

    ''' <summary>
    ''' From here most tables receive a Search field, an Out field and a Write field in that order,
    ''' named after the same tables as the MaxLength constants above. Keeping all three together per
    ''' table means a new table needs three fields added here in the same pattern.
    ''' </summary>
    Public SearchCustomerCommonInfoName As NSDSearch_CustomerCommonInfo
    Public OutCustomerCommonInfoName As NSDOut_CustomerCommonInfo
    Public WriteCustomerCommonInfoName As NSDWrite_CustomerCommonInfo
    ''' <summary>
    ''' The otodoke-list Out and Write fields and types end in InfoInfo. They must be referenced
    ''' with that spelling exactly as written.
    ''' </summary>
    Public SearchCustomerOtodokeListInfoName As NSDSearch_CustomerOtodokeListInfo
    Public OutCustomerOtodokeListInfoInfoName As NSDOut_CustomerOtodokeListInfoInfo
    Public WriteCustomerOtodokeListInfoInfoName As NSDWrite_CustomerOtodokeListInfoInfo
    ''' <summary>
    ''' Per-type customer triplets follow the same order as the per-type MaxLength constants, from
    ''' Hyakaten1 through Turnaround.
    ''' </summary>
    Public SearchCustomerHyakaten1InfoName As NSDSearch_CustomerHyakaten1Info
    Public OutCustomerHyakaten1InfoName As NSDOut_CustomerHyakaten1Info
    Public WriteCustomerHyakaten1InfoName As NSDWrite_CustomerHyakaten1Info
    Public SearchCustomerHyakaten02InfoName As NSDSearch_CustomerHyakaten02Info
    Public OutCustomerHyakaten02InfoName As NSDOut_CustomerHyakaten02Info
    Public WriteCustomerHyakaten02InfoName As NSDWrite_CustomerHyakaten02Info
    Public SearchCustomerKaguInfoName As NSDSearch_CustomerKaguInfo
    Public OutCustomerKaguInfoName As NSDOut_CustomerKaguInfo
    Public WriteCustomerKaguInfoName As NSDWrite_CustomerKaguInfo
    Public SearchCustomerKashiInfoName As NSDSearch_CustomerKashiInfo
    Public OutCustomerKashiInfoName As NSDOut_CustomerKashiInfo
    Public WriteCustomerKashiInfoName As NSDWrite_CustomerKashiInfo
    Public SearchCustomerGyousaiInfoName As NSDSearch_CustomerGyousaiInfo
    Public OutCustomerGyousaiInfoName As NSDOut_CustomerGyousaiInfo
    Public WriteCustomerGyousaiInfoName As NSDWrite_CustomerGyousaiInfo
    Public SearchCustomerTypeCInfoName As NSDSearch_CustomerTypeCInfo
    Public OutCustomerTypeCInfoName As NSDOut_CustomerTypeCInfo
    Public WriteCustomerTypeCInfoName As NSDWrite_CustomerTypeCInfo
    Public SearchCustomerTypeEInfoName As NSDSearch_CustomerTypeEInfo
    Public OutCustomerTypeEInfoName As NSDOut_CustomerTypeEInfo
    Public WriteCustomerTypeEInfoName As NSDWrite_CustomerTypeEInfo
    ''' <summary>
    ''' These field and type names end in Sport, while the matching MaxLength constant uses Sports.
    ''' Each spelling has to be used as it stands.
    ''' </summary>
    Public SearchCustomerSportInfoName As NSDSearch_CustomerSportInfo
    Public OutCustomerSportInfoName As NSDOut_CustomerSportInfo
    Public WriteCustomerSportInfoName As NSDWrite_CustomerSportInfo
    Public SearchCustomerTurnaroundInfoName As NSDSearch_CustomerTurnaroundInfo
    Public OutCustomerTurnaroundInfoName As NSDOut_CustomerTurnaroundInfo
    Public WriteCustomerTurnaroundInfoName As NSDWrite_CustomerTurnaroundInfo
    ''' <summary>
    ''' Goods triplets begin here, in the same order as the goods MaxLength constants. Their Out and
    ''' Write fields carry a doubled Info before Name, unlike most customer fields.
    ''' </summary>
    Public SearchGoodsCommonInfoName As NSDSearch_GoodsCommonInfo
    Public OutGoodsCommonInfoInfoName As NSDOut_GoodsCommonInfoInfo
    Public WriteGoodsCommonInfoInfoName As NSDWrite_GoodsCommonInfoInfo
    Public SearchGoodsHyakaten1InfoName As NSDSearch_GoodsHyakaten1Info
    Public OutGoodsHyakaten1InfoInfoName As NSDOut_GoodsHyakaten1InfoInfo
    Public WriteGoodsHyakaten1InfoInfoName As NSDWrite_GoodsHyakaten1InfoInfo
    Public SearchGoodsHyakaten02InfoName As NSDSearch_GoodsHyakaten02Info
    Public OutGoodsHyakaten02InfoInfoName As NSDOut_GoodsHyakaten02InfoInfo
    Public WriteGoodsHyakaten02InfoInfoName As NSDWrite_GoodsHyakaten02InfoInfo
    Public SearchGoodsKaguInfoName As NSDSearch_GoodsKaguInfo
    Public OutGoodsKaguInfoInfoName As NSDOut_GoodsKaguInfoInfo
    Public WriteGoodsKaguInfoInfoName As NSDWrite_GoodsKaguInfoInfo
    Public SearchGoodsKashiInfoName As NSDSearch_GoodsKashiInfo
    Public OutGoodsKashiInfoInfoName As NSDOut_GoodsKashiInfoInfo
    Public WriteGoodsKashiInfoInfoName As NSDWrite_GoodsKashiInfoInfo
    Public SearchGoodsGyousaiInfoName As NSDSearch_GoodsGyousaiInfo
    Public OutGoodsGyousaiInfoInfoName As NSDOut_GoodsGyousaiInfoInfo
    Public WriteGoodsGyousaiInfoInfoName As NSDWrite_GoodsGyousaiInfoInfo
    Public SearchGoodsTypeCInfoName As NSDSearch_GoodsTypeCInfo
    Public OutGoodsTypeCInfoInfoName As NSDOut_GoodsTypeCInfoInfo
    Public WriteGoodsTypeCInfoInfoName As NSDWrite_GoodsTypeCInfoInfo
    Public SearchGoodsTypeEInfoName As NSDSearch_GoodsTypeEInfo
    Public OutGoodsTypeEInfoInfoName As NSDOut_GoodsTypeEInfoInfo
    Public WriteGoodsTypeEInfoInfoName As NSDWrite_GoodsTypeEInfoInfo
    Public SearchGoodsSportsInfoName As NSDSearch_GoodsSportsInfo
    Public OutGoodsSportsInfoInfoName As NSDOut_GoodsSportsInfoInfo
    Public WriteGoodsSportsInfoInfoName As NSDWrite_GoodsSportsInfoInfo
    Public SearchGoodsTurnaroundInfoName As NSDSearch_GoodsTurnaroundInfo
    Public OutGoodsTurnaroundInfoInfoName As NSDOut_GoodsTurnaroundInfoInfo
    Public WriteGoodsTurnaroundInfoInfoName As NSDWrite_GoodsTurnaroundInfoInfo
    ''' <summary>
    ''' The carrier goods tables for Galdenex, Sagawa, Seinou and Yubin each have a full triplet,
    ''' unlike the carrier customer tables, which have length constants only.
    ''' </summary>
    Public SearchGoodsGaldenexInfoName As NSDSearch_GoodsGaldenexInfo
    Public OutGoodsGaldenexInfoInfoName As NSDOut_GoodsGaldenexInfoInfo
    Public WriteGoodsGaldenexInfoInfoName As NSDWrite_GoodsGaldenexInfoInfo
    Public SearchGoodsSagawaInfoName As NSDSearch_GoodsSagawaInfo
    Public OutGoodsSagawaInfoInfoName As NSDOut_GoodsSagawaInfoInfo
    Public WriteGoodsSagawaInfoInfoName As NSDWrite_GoodsSagawaInfoInfo
    Public SearchGoodsSeinouInfoName As NSDSearch_GoodsSeinouInfo
    Public OutGoodsSeinouInfoInfoName As NSDOut_GoodsSeinouInfoInfo
    Public WriteGoodsSeinouInfoInfoName As NSDWrite_GoodsSeinouInfoInfo
    Public SearchGoodsYubinInfoName As NSDSearch_GoodsYubinInfo
    Public OutGoodsYubinInfoInfoName As NSDOut_GoodsYubinInfoInfo
    Public WriteGoodsYubinInfoInfoName As NSDWrite_GoodsYubinInfoInfo
    ''' <summary>
    ''' Master triplets from OtodokeInfo through UriageCommonHeader appear in the same order as
    ''' their MaxLength constants. Adding a master table in the same position in both lists keeps
    ''' the two lists aligned.
    ''' </summary>
    Public SearchOtodokeInfoName As NSDSearch_OtodokeInfo
    Public OutOtodokeInfoName As NSDOut_OtodokeInfo
    Public WriteOtodokeInfoName As NSDWrite_OtodokeInfo
    Public SearchPBInfoName As NSDSearch_PBInfo
    Public OutPBInfoName As NSDOut_PBInfo
    Public WritePBInfoName As NSDWrite_PBInfo
    ''' <summary>
    ''' From Tantousya on, Search fields end in Name after the table name, while Out and Write
    ''' fields end in InfoName.
    ''' </summary>
    Public SearchTantousyaName As NSDSearch_Tantousya
    Public OutTantousyaInfoName As NSDOut_TantousyaInfo
    Public WriteTantousyaInfoName As NSDWrite_TantousyaInfo
    Public SearchSyaryouName As NSDSearch_Syaryou
    Public OutSyaryouInfoName As NSDOut_SyaryouInfo
    Public WriteSyaryouInfoName As NSDWrite_SyaryouInfo
    Public SearchNisugataName As NSDSearch_Nisugata
    Public OutNisugataInfoName As NSDOut_NisugataInfo
    Public WriteNisugataInfoName As NSDWrite_NisugataInfo
    Public SearchHaikibutuName As NSDSearch_HaikibutuName
    Public OutHaikibutuNameInfoName As NSDOut_HaikibutuNameInfo
    Public WriteHaikibutuNameInfoName As NSDWrite_HaikibutuNameInfo
    Public SearchToxicSubstanceName As NSDSearch_ToxicSubstance
    Public OutToxicSubstanceInfoName As NSDOut_ToxicSubstanceInfo
    Public WriteToxicSubstanceInfoName As NSDWrite_ToxicSubstanceInfo
    Public SearchDisposalMethodName As NSDSearch_DisposalMethod
    Public OutDisposalMethodInfoName As NSDOut_DisposalMethodInfo
    Public WriteDisposalMethodInfoName As NSDWrite_DisposalMethodInfo
    Public SearchKindName As NSDSearch_Kind
    Public OutKindInfoName As NSDOut_KindInfo
    Public WriteKindInfoName As NSDWrite_KindInfo
    Public SearchUnitName As NSDSearch_Unit
    Public OutUnitInfoName As NSDOut_UnitInfo
    Public WriteUnitInfoName As NSDWrite_UnitInfo
    Public SearchBikouName As NSDSearch_Bikou
    Public OutBikouInfoName As NSDOut_BikouInfo
    Public WriteBikouInfoName As NSDWrite_BikouInfo
    Public SearchGyousyuName As NSDSearch_Gyousyu
    Public OutGyousyuInfoName As NSDOut_GyousyuInfo
    Public WriteGyousyuInfoName As NSDWrite_GyousyuInfo
    Public SearchNyuukinStyleInfoName As NSDSearch_NyuukinStyle
    Public OutNyuukinStyleInfoName As NSDOut_NyuukinStyleInfo
    Public WriteNyuukinStyleInfoName As NSDWrite_NyuukinStyleInfo
    Public SearchNyuukinDenpyouInfoName As NSDSearch_NyuukinDenpyou
    Public OutNyuukinDenpyouInfoName As NSDOut_NyuukinDenpyouInfo
    Public WriteNyuukinDenpyouInfoName As NSDWrite_NyuukinDenpyouInfo
    Public SearchNyuukinMeisaiInfoName As NSDSearch_NyuukinMeisai
    Public OutNyuukinMeisaiInfoName As NSDOut_NyuukinMeisaiInfo
    Public WriteNyuukinMeisaiInfoName As NSDWrite_NyuukinMeisaiInfo
    Public SearchSaikenInfoName As NSDSearch_Saiken
    Public OutSaikenInfoName As NSDOut_SaikenInfo
    Public WriteSaikenInfoName As NSDWrite_SaikenInfo
    ''' <summary>
    ''' The Tanka search field is named SearchTankaNameInfo rather than following the Search...Name
    ''' pattern, so look it up by its type when tracing uses.
    ''' </summary>
    Public SearchTankaNameInfo As NSDSearch_Tanka
    Public OutTankaInfoName As NSDOut_TankaInfo
    Public WriteTankaInfoName As NSDWrite_TankaInfo
    Public SearchBunruiName As NSDSearch_Bunrui
    Public OutBunruiInfoName As NSDOut_BunruiInfo
    Public WriteBunruiInfoName As NSDWrite_BunruiInfo
    ''' <summary>
    ''' The sales common header has a full triplet. The per-type header variants that follow have
    ''' only an Out field each.
    ''' </summary>
    Public SearchUriageCommonHeaderName As NSDSearch_UriageCommonHeader
    Public OutUriageCommonHeaderInfoName As NSDOut_UriageCommonHeaderInfo
    Public WriteUriageCommonHeaderInfoName As NSDWrite_UriageCommonHeaderInfo
    ''' <summary>
    ''' Nine header variants, one for each per-type customer group from Hyakaten01 through
    ''' Turnaround, are declared here with Out fields only. No Search or Write field for them exists
    ''' in this class.
    ''' </summary>
    Public OutUriage_Header_Hyakaten01_InfoInfoName As NSDOut_Uriage_Header_Hyakaten01_InfoInfo
    Public OutUriage_Header_Hyakaten02_InfoInfoName As NSDOut_Uriage_Header_Hyakaten02_InfoInfo
    Public OutUriage_Header_Kagu_InfoInfoName As NSDOut_Uriage_Header_Kagu_InfoInfo
    Public OutUriage_Header_Kashi_InfoInfoName As NSDOut_Uriage_Header_Kashi_InfoInfo
    Public OutUriage_Header_Gyousai_InfoInfoName As NSDOut_Uriage_Header_Gyousai_InfoInfo
    Public OutUriage_Header_TypeC_InfoInfoName As NSDOut_Uriage_Header_TypeC_InfoInfo
    Public OutUriage_Header_TypeE_InfoInfoName As NSDOut_Uriage_Header_TypeE_InfoInfo
    Public OutUriage_Header_Sport_InfoInfoName As NSDOut_Uriage_Header_Sport_InfoInfo
    Public OutUriage_Header_Turnaround_InfoInfoName As NSDOut_Uriage_Header_Turnaround_InfoInfo
    ''' <summary>
    ''' Sales detail lines have a full triplet for the common table and for each of the same nine
    ''' types, ten triplets in all. Type names use Hyakaten01 and Sports where the constants use
    ''' Hyakaten1 and Sports.
    ''' </summary>
    Public SearchUriage_Meisai_Common_InfoName As NSDSearch_Uriage_Meisai_Common_Info
    Public OutUriage_Meisai_Common_InfoInfoName As NSDOut_Uriage_Meisai_Common_InfoInfo
    Public WriteUriage_Meisai_Common_InfoInfoName As NSDWrite_Uriage_Meisai_Common_InfoInfo
    Public SearchUriage_Meisai_Hyakaten01_InfoName As NSDSearch_Uriage_Meisai_Hyakaten01_Info
    Public OutUriage_Meisai_Hyakaten01_InfoInfoName As NSDOut_Uriage_Meisai_Hyakaten01_InfoInfo
    Public WriteUriage_Meisai_Hyakaten01_InfoInfoName As NSDWrite_Uriage_Meisai_Hyakaten01_InfoInfo
    Public SearchUriage_Meisai_Hyakaten02_InfoName As NSDSearch_Uriage_Meisai_Hyakaten02_Info
    Public OutUriage_Meisai_Hyakaten02_InfoInfoName As NSDOut_Uriage_Meisai_Hyakaten02_InfoInfo
    Public WriteUriage_Meisai_Hyakaten02_InfoInfoName As NSDWrite_Uriage_Meisai_Hyakaten02_InfoInfo
    Public SearchUriage_Meisai_Kagu_InfoName As NSDSearch_Uriage_Meisai_Kagu_Info
    Public OutUriage_Meisai_Kagu_InfoInfoName As NSDOut_Uriage_Meisai_Kagu_InfoInfo
    Public WriteUriage_Meisai_Kagu_InfoInfoName As NSDWrite_Uriage_Meisai_Kagu_InfoInfo
    Public SearchUriage_Meisai_Kashi_InfoName As NSDSearch_Uriage_Meisai_Kashi_Info
    Public OutUriage_Meisai_Kashi_InfoInfoName As NSDOut_Uriage_Meisai_Kashi_InfoInfo
    Public WriteUriage_Meisai_Kashi_InfoInfoName As NSDWrite_Uriage_Meisai_Kashi_InfoInfo
    Public SearchUriage_Meisai_Gyousai_InfoName As NSDSearch_Uriage_Meisai_Gyousai_Info
    Public OutUriage_Meisai_Gyousai_InfoInfoName As NSDOut_Uriage_Meisai_Gyousai_InfoInfo
    Public WriteUriage_Meisai_Gyousai_InfoInfoName As NSDWrite_Uriage_Meisai_Gyousai_InfoInfo
    Public SearchUriage_Meisai_TypeC_InfoName As NSDSearch_Uriage_Meisai_TypeC_Info
    Public OutUriage_Meisai_TypeC_InfoInfoName As NSDOut_Uriage_Meisai_TypeC_InfoInfo
    Public WriteUriage_Meisai_TypeC_InfoInfoName As NSDWrite_Uriage_Meisai_TypeC_InfoInfo
    Public SearchUriage_Meisai_TypeE_InfoName As NSDSearch_Uriage_Meisai_TypeE_Info
    Public OutUriage_Meisai_TypeE_InfoInfoName As NSDOut_Uriage_Meisai_TypeE_InfoInfo
    Public WriteUriage_Meisai_TypeE_InfoInfoName As NSDWrite_Uriage_Meisai_TypeE_InfoInfo
    Public SearchUriage_Meisai_Sports_InfoName As NSDSearch_Uriage_Meisai_Sports_Info
    Public OutUriage_Meisai_Sports_InfoInfoName As NSDOut_Uriage_Meisai_Sports_InfoInfo
    Public WriteUriage_Meisai_Sports_InfoInfoName As NSDWrite_Uriage_Meisai_Sports_InfoInfo
    Public SearchUriage_Meisai_Turnaround_InfoName As NSDSearch_Uriage_Meisai_Turnaround_Info
    Public OutUriage_Meisai_Turnaround_InfoInfoName As NSDOut_Uriage_Meisai_Turnaround_InfoInfo
    Public WriteUriage_Meisai_Turnaround_InfoInfoName As NSDWrite_Uriage_Meisai_Turnaround_InfoInfo
    ''' <summary>
    ''' The manifest slip has one Search field and five Out fields and no Write field. Its output is
    ''' therefore split across several Out objects rather than a single one.
    ''' </summary>
    Public SearchManifestDenpyouInfoName As NSDSearch_ManifestDenpyouInfo
    ''' <summary>
    ''' This field has no Name suffix, unlike its neighbours, so it must be referenced exactly as
    ''' OutManifestDenpyouInfo.
    ''' </summary>
    Public OutManifestDenpyouInfo As NSDOut_ManifestDenpyouInfo
    Public OutManifest_Wastes_InfoName As NSDOut_Manifest_Wastes_Info
    ''' <summary>
    ''' The type and field begin with OutDManifest rather than OutManifest like the fields beside
    ''' it.
    ''' </summary>
    Public OutDManifest_IndustrialWaste_A_Nonstop_InfoName As NSDOut_DManifest_IndustrialWaste_A_Nonstop_Info
    Public OutManifest_IndustrialWaste_A_Transshipment_InfoName As NSDOut_Manifest_IndustrialWaste_A_Transshipment_Info
    Public OutIndustrialWaste_Construction_Relation_Waste_Data_InfoName As NSDOut_IndustrialWaste_Construction_Relation_Waste_Data_Info
    ''' <summary>
    ''' Zip code lookup gets the final triplet, and its No is bounded by the limit of 8 declared
    ''' with the other length constants.
    ''' </summary>
    Public SearchZipCodeInfoName As NSDSearch_ZipCode
    Public OutZipCodeInfoName As NSDOut_ZipCodeInfo
    Public WriteZipCodeInfoName As NSDWrite_ZipCodeInfo
End Class
