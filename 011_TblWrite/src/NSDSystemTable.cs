/*
 * Holds the working state of a table writer as public fields: output folder and file names, a
 * table file-number array, per-table item lists, a header count and kind, and fixed lookup holders
 * for company, customer group and table names. For most tables there is a triple of objects: a
 * search object built with the argument 121, an output record and a write record. Some tables have
 * only output records. Every field that has an initializer gets a new object when the instance is
 * constructed, so two instances never share these records. The closing constants give a fixed
 * number length per table, and the only values they use are 10, 9, 8 and 3.
 */
using NSD;
using NSD.Common;
using NSD.Common.File;
using NSD.Common.PathName;
using NSD.Common.String;
using NSD.Common.SystemLog;
using NSD.Common.Win32Api;
using NSD.Enterprise.Cst;
using NSD.Enterprise.Filing;
using NSD.Enterprise.Filing.Delivery;
using NSD.Enterprise.Hon;
using NSD.NdData.Request_form;
using NSD.NdData.Request_form.Uriage;
using NSD.Utility;
using System;
using System.Collections;
using System.Windows.Forms;

namespace TblWrite
{
    public partial class NSDSystemTable : IDisposable
    {
        /// <summary>
        /// This field and the two names that follow are ordinary instance strings, not const or
        /// readonly. They have no initializer, so any code that reads them before they are assigned
        /// sees null.
        /// </summary>
        public string CstClsStr_OutInfo_FolderName;

        public string CstClsStr_OutInfo_FileName;

        public string CstClsStr_OutPatternList_FileName;

        /// <summary>
        /// This array has no initializer, so it is null until assigned. Its length is whatever the
        /// assigning code chooses, so loops over it should use its own Length and not a count taken
        /// from the fields of this class.
        /// </summary>
        public NSDDataFile.NSD_FILE_NO[] IntPub_TableFileNo;

        /// <summary>
        /// A non-generic ArrayList is created empty for each instance and stores its elements as
        /// object. Readers must cast each element back, and a wrong cast only fails at run time.
        /// For example, adding an NSDOut_KindInfo and reading it back as NSDOut_UnitInfo throws
        /// InvalidCastException.
        /// </summary>
        public ArrayList ClsPub_OutInfoClassList = new ArrayList();

        /// <summary>
        /// This field has no initializer, so it is null until some code assigns an array. Like the
        /// file-number array, its length is set by whoever assigns it.
        /// </summary>
        public NSDWrite_ItemNames[] ClsPub_WriteTableItemListInfo;

        /// <summary>
        /// An int field with no initializer, so it reads 0 until it is set.
        /// </summary>
        public int IntPub_UsedHeaderCount;

        /// <summary>
        /// An enum field with no initializer starts at the enum's zero value, default(T). This
        /// holds even when the enum has no member named for zero.
        /// </summary>
        public NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND IntPub_OneHeaderKind;

        /// <summary>
        /// These holders and the table-name holder are created empty together with the instance.
        /// The fields are public and not readonly, so any code that holds this object can replace
        /// them outright, as well as change their contents.
        /// </summary>
        public NSDMyCompany_Info MyCompanyInfo = new NSDMyCompany_Info();

        public NSDCustomerGroup_Info MyCustomerGroupInfo = new NSDCustomerGroup_Info();

        public NSDTableNameInfo TableName = new NSDTableNameInfo();

        /// <summary>
        /// From here on each table usually gets three separate objects: a search object, an output
        /// record and a write record. Every search object in this class is constructed with the
        /// same argument, 121. Editing that argument for one table leaves every other search object
        /// unchanged.
        /// </summary>
        public NSDSearch_CustomerCommonInfo SearchCustomerCommonInfoName = new NSDSearch_CustomerCommonInfo(121);

        public NSDOut_CustomerCommonInfo OutCustomerCommonInfoName = new NSDOut_CustomerCommonInfo();

        public NSDWrite_CustomerCommonInfo WriteCustomerCommonInfoName = new NSDWrite_CustomerCommonInfo();

        /// <summary>
        /// The customer delivery list has its own full triple, separate from the customer common
        /// triple above it. Its number length is the 9-character
        /// CstIntPub_CustomerOtodokeList_No_MaxLength constant, not the 10 used for the common
        /// customer number.
        /// </summary>
        public NSDSearch_CustomerOtodokeListInfo SearchCustomerOtodokeListInfoName = new NSDSearch_CustomerOtodokeListInfo(121);

        public NSDOut_CustomerOtodokeListInfoInfo OutCustomerOtodokeListInfoInfoName = new NSDOut_CustomerOtodokeListInfoInfo();

        public NSDWrite_CustomerOtodokeListInfoInfo WriteCustomerOtodokeListInfoInfoName = new NSDWrite_CustomerOtodokeListInfoInfo();

        /// <summary>
        /// The same three-object pattern repeats for nine customer kinds, from Hyakaten1 through
        /// Turnaround. Each kind's Search, Out and Write types are distinct classes, so a record of
        /// one kind cannot be assigned to a field of another.
        /// </summary>
        public NSDSearch_CustomerHyakaten1Info SearchCustomerHyakaten1InfoName = new NSDSearch_CustomerHyakaten1Info(121);

        public NSDOut_CustomerHyakaten1Info OutCustomerHyakaten1InfoName = new NSDOut_CustomerHyakaten1Info();

        public NSDWrite_CustomerHyakaten1Info WriteCustomerHyakaten1InfoName = new NSDWrite_CustomerHyakaten1Info();

        public NSDSearch_CustomerHyakaten02Info SearchCustomerHyakaten02InfoName = new NSDSearch_CustomerHyakaten02Info(121);

        public NSDOut_CustomerHyakaten02Info OutCustomerHyakaten02InfoName = new NSDOut_CustomerHyakaten02Info();

        public NSDWrite_CustomerHyakaten02Info WriteCustomerHyakaten02InfoName = new NSDWrite_CustomerHyakaten02Info();

        public NSDSearch_CustomerKaguInfo SearchCustomerKaguInfoName = new NSDSearch_CustomerKaguInfo(121);

        public NSDOut_CustomerKaguInfo OutCustomerKaguInfoName = new NSDOut_CustomerKaguInfo();

        public NSDWrite_CustomerKaguInfo WriteCustomerKaguInfoName = new NSDWrite_CustomerKaguInfo();

        public NSDSearch_CustomerKashiInfo SearchCustomerKashiInfoName = new NSDSearch_CustomerKashiInfo(121);

        public NSDOut_CustomerKashiInfo OutCustomerKashiInfoName = new NSDOut_CustomerKashiInfo();

        public NSDWrite_CustomerKashiInfo WriteCustomerKashiInfoName = new NSDWrite_CustomerKashiInfo();

        public NSDSearch_CustomerGyousaiInfo SearchCustomerGyousaiInfoName = new NSDSearch_CustomerGyousaiInfo(121);

        public NSDOut_CustomerGyousaiInfo OutCustomerGyousaiInfoName = new NSDOut_CustomerGyousaiInfo();

        public NSDWrite_CustomerGyousaiInfo WriteCustomerGyousaiInfoName = new NSDWrite_CustomerGyousaiInfo();

        public NSDSearch_CustomerTypeCInfo SearchCustomerTypeCInfoName = new NSDSearch_CustomerTypeCInfo(121);

        public NSDOut_CustomerTypeCInfo OutCustomerTypeCInfoName = new NSDOut_CustomerTypeCInfo();

        public NSDWrite_CustomerTypeCInfo WriteCustomerTypeCInfoName = new NSDWrite_CustomerTypeCInfo();

        public NSDSearch_CustomerTypeEInfo SearchCustomerTypeEInfoName = new NSDSearch_CustomerTypeEInfo(121);

        public NSDOut_CustomerTypeEInfo OutCustomerTypeEInfoName = new NSDOut_CustomerTypeEInfo();

        public NSDWrite_CustomerTypeEInfo WriteCustomerTypeEInfoName = new NSDWrite_CustomerTypeEInfo();

        public NSDSearch_CustomerSportInfo SearchCustomerSportInfoName = new NSDSearch_CustomerSportInfo(121);

        public NSDOut_CustomerSportInfo OutCustomerSportInfoName = new NSDOut_CustomerSportInfo();

        public NSDWrite_CustomerSportInfo WriteCustomerSportInfoName = new NSDWrite_CustomerSportInfo();

        public NSDSearch_CustomerTurnaroundInfo SearchCustomerTurnaroundInfoName = new NSDSearch_CustomerTurnaroundInfo(121);

        public NSDOut_CustomerTurnaroundInfo OutCustomerTurnaroundInfoName = new NSDOut_CustomerTurnaroundInfo();

        public NSDWrite_CustomerTurnaroundInfo WriteCustomerTurnaroundInfoName = new NSDWrite_CustomerTurnaroundInfo();

        /// <summary>
        /// The goods tables follow the customer pattern: a common triple, then the same nine kinds,
        /// then the carrier tables. Most goods Out and Write type names end in a doubled InfoInfo,
        /// so copy them exactly when adding a field.
        /// </summary>
        public NSDSearch_GoodsCommonInfo SearchGoodsCommonInfoName = new NSDSearch_GoodsCommonInfo(121);

        public NSDOut_GoodsCommonInfoInfo OutGoodsCommonInfoInfoName = new NSDOut_GoodsCommonInfoInfo();

        public NSDWrite_GoodsCommonInfoInfo WriteGoodsCommonInfoInfoName = new NSDWrite_GoodsCommonInfoInfo();

        public NSDSearch_GoodsHyakaten1Info SearchGoodsHyakaten1InfoName = new NSDSearch_GoodsHyakaten1Info(121);

        public NSDOut_GoodsHyakaten1InfoInfo OutGoodsHyakaten1InfoInfoName = new NSDOut_GoodsHyakaten1InfoInfo();

        public NSDWrite_GoodsHyakaten1InfoInfo WriteGoodsHyakaten1InfoInfoName = new NSDWrite_GoodsHyakaten1InfoInfo();

        public NSDSearch_GoodsHyakaten02Info SearchGoodsHyakaten02InfoName = new NSDSearch_GoodsHyakaten02Info(121);

        public NSDOut_GoodsHyakaten02InfoInfo OutGoodsHyakaten02InfoInfoName = new NSDOut_GoodsHyakaten02InfoInfo();

        public NSDWrite_GoodsHyakaten02InfoInfo WriteGoodsHyakaten02InfoInfoName = new NSDWrite_GoodsHyakaten02InfoInfo();

        public NSDSearch_GoodsKaguInfo SearchGoodsKaguInfoName = new NSDSearch_GoodsKaguInfo(121);

        public NSDOut_GoodsKaguInfoInfo OutGoodsKaguInfoInfoName = new NSDOut_GoodsKaguInfoInfo();

        public NSDWrite_GoodsKaguInfoInfo WriteGoodsKaguInfoInfoName = new NSDWrite_GoodsKaguInfoInfo();

        public NSDSearch_GoodsKashiInfo SearchGoodsKashiInfoName = new NSDSearch_GoodsKashiInfo(121);

        public NSDOut_GoodsKashiInfoInfo OutGoodsKashiInfoInfoName = new NSDOut_GoodsKashiInfoInfo();

        public NSDWrite_GoodsKashiInfoInfo WriteGoodsKashiInfoInfoName = new NSDWrite_GoodsKashiInfoInfo();

        public NSDSearch_GoodsGyousaiInfo SearchGoodsGyousaiInfoName = new NSDSearch_GoodsGyousaiInfo(121);

        public NSDOut_GoodsGyousaiInfoInfo OutGoodsGyousaiInfoInfoName = new NSDOut_GoodsGyousaiInfoInfo();

        public NSDWrite_GoodsGyousaiInfoInfo WriteGoodsGyousaiInfoInfoName = new NSDWrite_GoodsGyousaiInfoInfo();

        public NSDSearch_GoodsTypeCInfo SearchGoodsTypeCInfoName = new NSDSearch_GoodsTypeCInfo(121);

        public NSDOut_GoodsTypeCInfoInfo OutGoodsTypeCInfoInfoName = new NSDOut_GoodsTypeCInfoInfo();

        public NSDWrite_GoodsTypeCInfoInfo WriteGoodsTypeCInfoInfoName = new NSDWrite_GoodsTypeCInfoInfo();

        public NSDSearch_GoodsTypeEInfo SearchGoodsTypeEInfoName = new NSDSearch_GoodsTypeEInfo(121);

        public NSDOut_GoodsTypeEInfoInfo OutGoodsTypeEInfoInfoName = new NSDOut_GoodsTypeEInfoInfo();

        public NSDWrite_GoodsTypeEInfoInfo WriteGoodsTypeEInfoInfoName = new NSDWrite_GoodsTypeEInfoInfo();

        public NSDSearch_GoodsSportsInfo SearchGoodsSportsInfoName = new NSDSearch_GoodsSportsInfo(121);

        public NSDOut_GoodsSportsInfoInfo OutGoodsSportsInfoInfoName = new NSDOut_GoodsSportsInfoInfo();

        public NSDWrite_GoodsSportsInfoInfo WriteGoodsSportsInfoInfoName = new NSDWrite_GoodsSportsInfoInfo();

        public NSDSearch_GoodsTurnaroundInfo SearchGoodsTurnaroundInfoName = new NSDSearch_GoodsTurnaroundInfo(121);

        public NSDOut_GoodsTurnaroundInfoInfo OutGoodsTurnaroundInfoInfoName = new NSDOut_GoodsTurnaroundInfoInfo();

        public NSDWrite_GoodsTurnaroundInfoInfo WriteGoodsTurnaroundInfoInfoName = new NSDWrite_GoodsTurnaroundInfoInfo();

        /// <summary>
        /// The carrier-specific goods tables are Galdenex, Sagawa, Seinou and Yubin. Each has its own
        /// search, output and write record, and its own number length further down.
        /// </summary>
        public NSDSearch_GoodsGaldenexInfo SearchGoodsGaldenexInfoName = new NSDSearch_GoodsGaldenexInfo(121);

        public NSDOut_GoodsGaldenexInfoInfo OutGoodsGaldenexInfoInfoName = new NSDOut_GoodsGaldenexInfoInfo();

        public NSDWrite_GoodsGaldenexInfoInfo WriteGoodsGaldenexInfoInfoName = new NSDWrite_GoodsGaldenexInfoInfo();

        public NSDSearch_GoodsSagawaInfo SearchGoodsSagawaInfoName = new NSDSearch_GoodsSagawaInfo(121);

        public NSDOut_GoodsSagawaInfoInfo OutGoodsSagawaInfoInfoName = new NSDOut_GoodsSagawaInfoInfo();

        public NSDWrite_GoodsSagawaInfoInfo WriteGoodsSagawaInfoInfoName = new NSDWrite_GoodsSagawaInfoInfo();

        public NSDSearch_GoodsSeinouInfo SearchGoodsSeinouInfoName = new NSDSearch_GoodsSeinouInfo(121);

        public NSDOut_GoodsSeinouInfoInfo OutGoodsSeinouInfoInfoName = new NSDOut_GoodsSeinouInfoInfo();

        public NSDWrite_GoodsSeinouInfoInfo WriteGoodsSeinouInfoInfoName = new NSDWrite_GoodsSeinouInfoInfo();

        public NSDSearch_GoodsYubinInfo SearchGoodsYubinInfoName = new NSDSearch_GoodsYubinInfo(121);

        public NSDOut_GoodsYubinInfoInfo OutGoodsYubinInfoInfoName = new NSDOut_GoodsYubinInfoInfo();

        public NSDWrite_GoodsYubinInfoInfo WriteGoodsYubinInfoInfoName = new NSDWrite_GoodsYubinInfoInfo();

        /// <summary>
        /// The output field here is declared as NSDOut_PBInfo, the same type as OutPBInfoName. It
        /// is still a separate instance, so values written into one are not seen through the other.
        /// </summary>
        public NSDSearch_OtodokeInfo SearchOtodokeInfoName = new NSDSearch_OtodokeInfo(121);

        public NSDOut_PBInfo OutOtodokeInfoName = new NSDOut_PBInfo();

        public NSDWrite_OtodokeInfo WriteOtodokeInfoName = new NSDWrite_OtodokeInfo();

        public NSDSearch_PBInfo SearchPBInfoName = new NSDSearch_PBInfo(121);

        public NSDOut_PBInfo OutPBInfoName = new NSDOut_PBInfo();

        public NSDWrite_PBInfo WritePBInfoName = new NSDWrite_PBInfo();

        /// <summary>
        /// From Tantousya down to Bunrui, each master table uses a Search_X(121) object, an
        /// Out_XInfo record and a Write_XInfo record. Most field names end in Name. The tanka
        /// search field further down is spelled SearchTankaNameInfo and must be referred to exactly
        /// as written.
        /// </summary>
        public NSDSearch_Tantousya SearchTantousyaName = new NSDSearch_Tantousya(121);

        public NSDOut_TantousyaInfo OutTantousyaInfoName = new NSDOut_TantousyaInfo();

        public NSDWrite_TantousyaInfo WriteTantousyaInfoName = new NSDWrite_TantousyaInfo();

        public NSDSearch_Syaryou SearchSyaryouName = new NSDSearch_Syaryou(121);

        public NSDOut_SyaryouInfo OutSyaryouInfoName = new NSDOut_SyaryouInfo();

        public NSDWrite_SyaryouInfo WriteSyaryouInfoName = new NSDWrite_SyaryouInfo();

        public NSDSearch_Nisugata SearchNisugataName = new NSDSearch_Nisugata(121);

        public NSDOut_NisugataInfo OutNisugataInfoName = new NSDOut_NisugataInfo();

        public NSDWrite_NisugataInfo WriteNisugataInfoName = new NSDWrite_NisugataInfo();

        public NSDSearch_HaikibutuName SearchHaikibutuName = new NSDSearch_HaikibutuName(121);

        public NSDOut_HaikibutuNameInfo OutHaikibutuNameInfoName = new NSDOut_HaikibutuNameInfo();

        public NSDWrite_HaikibutuNameInfo WriteHaikibutuNameInfoName = new NSDWrite_HaikibutuNameInfo();

        public NSDSearch_ToxicSubstance SearchToxicSubstanceName = new NSDSearch_ToxicSubstance(121);

        public NSDOut_ToxicSubstanceInfo OutToxicSubstanceInfoName = new NSDOut_ToxicSubstanceInfo();

        public NSDWrite_ToxicSubstanceInfo WriteToxicSubstanceInfoName = new NSDWrite_ToxicSubstanceInfo();

        public NSDSearch_DisposalMethod SearchDisposalMethodName = new NSDSearch_DisposalMethod(121);

        public NSDOut_DisposalMethodInfo OutDisposalMethodInfoName = new NSDOut_DisposalMethodInfo();

        public NSDWrite_DisposalMethodInfo WriteDisposalMethodInfoName = new NSDWrite_DisposalMethodInfo();

        public NSDSearch_Kind SearchKindName = new NSDSearch_Kind(121);

        public NSDOut_KindInfo OutKindInfoName = new NSDOut_KindInfo();

        public NSDWrite_KindInfo WriteKindInfoName = new NSDWrite_KindInfo();

        public NSDSearch_Unit SearchUnitName = new NSDSearch_Unit(121);

        public NSDOut_UnitInfo OutUnitInfoName = new NSDOut_UnitInfo();

        public NSDWrite_UnitInfo WriteUnitInfoName = new NSDWrite_UnitInfo();

        public NSDSearch_Bikou SearchBikouName = new NSDSearch_Bikou(121);

        public NSDOut_BikouInfo OutBikouInfoName = new NSDOut_BikouInfo();

        public NSDWrite_BikouInfo WriteBikouInfoName = new NSDWrite_BikouInfo();

        public NSDSearch_Gyousyu SearchGyousyuName = new NSDSearch_Gyousyu(121);

        public NSDOut_GyousyuInfo OutGyousyuInfoName = new NSDOut_GyousyuInfo();

        public NSDWrite_GyousyuInfo WriteGyousyuInfoName = new NSDWrite_GyousyuInfo();

        /// <summary>
        /// The deposit style, deposit slip, deposit detail and Saiken triples pair with the
        /// shortest length constants in the class: 3 for the style number and 8 for the other
        /// three.
        /// </summary>
        public NSDSearch_NyuukinStyle SearchNyuukinStyleInfoName = new NSDSearch_NyuukinStyle(121);

        public NSDOut_NyuukinStyleInfo OutNyuukinStyleInfoName = new NSDOut_NyuukinStyleInfo();

        public NSDWrite_NyuukinStyleInfo WriteNyuukinStyleInfoName = new NSDWrite_NyuukinStyleInfo();

        public NSDSearch_NyuukinDenpyou SearchNyuukinDenpyouInfoName = new NSDSearch_NyuukinDenpyou(121);

        public NSDOut_NyuukinDenpyouInfo OutNyuukinDenpyouInfoName = new NSDOut_NyuukinDenpyouInfo();

        public NSDWrite_NyuukinDenpyouInfo WriteNyuukinDenpyouInfoName = new NSDWrite_NyuukinDenpyouInfo();

        public NSDSearch_NyuukinMeisai SearchNyuukinMeisaiInfoName = new NSDSearch_NyuukinMeisai(121);

        public NSDOut_NyuukinMeisaiInfo OutNyuukinMeisaiInfoName = new NSDOut_NyuukinMeisaiInfo();

        public NSDWrite_NyuukinMeisaiInfo WriteNyuukinMeisaiInfoName = new NSDWrite_NyuukinMeisaiInfo();

        public NSDSearch_Saiken SearchSaikenInfoName = new NSDSearch_Saiken(121);

        public NSDOut_SaikenInfo OutSaikenInfoName = new NSDOut_SaikenInfo();

        public NSDWrite_SaikenInfo WriteSaikenInfoName = new NSDWrite_SaikenInfo();

        public NSDSearch_Tanka SearchTankaNameInfo = new NSDSearch_Tanka(121);

        public NSDOut_TankaInfo OutTankaInfoName = new NSDOut_TankaInfo();

        public NSDWrite_TankaInfo WriteTankaInfoName = new NSDWrite_TankaInfo();

        public NSDSearch_Bunrui SearchBunruiName = new NSDSearch_Bunrui(121);

        public NSDOut_BunruiInfo OutBunruiInfoName = new NSDOut_BunruiInfo();

        public NSDWrite_BunruiInfo WriteBunruiInfoName = new NSDWrite_BunruiInfo();

        /// <summary>
        /// The common sales header has a full search, output and write triple. The nine per-kind
        /// header fields that follow are declared here as output records only.
        /// </summary>
        public NSDSearch_UriageCommonHeader SearchUriageCommonHeaderName = new NSDSearch_UriageCommonHeader(121);

        public NSDOut_UriageCommonHeaderInfo OutUriageCommonHeaderInfoName = new NSDOut_UriageCommonHeaderInfo();

        public NSDWrite_UriageCommonHeaderInfo WriteUriageCommonHeaderInfoName = new NSDWrite_UriageCommonHeaderInfo();

        /// <summary>
        /// There are nine per-kind sales header output records, one each for Hyakaten01 through
        /// Turnaround. Each is its own type and instance. They share no state with the common
        /// header record above or with the detail records below.
        /// </summary>
        public NSDOut_Uriage_Header_Hyakaten01_InfoInfo OutUriage_Header_Hyakaten01_InfoInfoName = new NSDOut_Uriage_Header_Hyakaten01_InfoInfo();

        public NSDOut_Uriage_Header_Hyakaten02_InfoInfo OutUriage_Header_Hyakaten02_InfoInfoName = new NSDOut_Uriage_Header_Hyakaten02_InfoInfo();

        public NSDOut_Uriage_Header_Kagu_InfoInfo OutUriage_Header_Kagu_InfoInfoName = new NSDOut_Uriage_Header_Kagu_InfoInfo();

        public NSDOut_Uriage_Header_Kashi_InfoInfo OutUriage_Header_Kashi_InfoInfoName = new NSDOut_Uriage_Header_Kashi_InfoInfo();

        public NSDOut_Uriage_Header_Gyousai_InfoInfo OutUriage_Header_Gyousai_InfoInfoName = new NSDOut_Uriage_Header_Gyousai_InfoInfo();

        public NSDOut_Uriage_Header_TypeC_InfoInfo OutUriage_Header_TypeC_InfoInfoName = new NSDOut_Uriage_Header_TypeC_InfoInfo();

        public NSDOut_Uriage_Header_TypeE_InfoInfo OutUriage_Header_TypeE_InfoInfoName = new NSDOut_Uriage_Header_TypeE_InfoInfo();

        public NSDOut_Uriage_Header_Sport_InfoInfo OutUriage_Header_Sport_InfoInfoName = new NSDOut_Uriage_Header_Sport_InfoInfo();

        public NSDOut_Uriage_Header_Turnaround_InfoInfo OutUriage_Header_Turnaround_InfoInfoName = new NSDOut_Uriage_Header_Turnaround_InfoInfo();

        /// <summary>
        /// The common sales detail triple is followed by nine per-kind detail triples with search,
        /// output and write objects. Unlike the header kinds above, every detail kind has its own
        /// search and write object.
        /// </summary>
        public NSDSearch_Uriage_Meisai_Common_Info SearchUriage_Meisai_Common_InfoName = new NSDSearch_Uriage_Meisai_Common_Info(121);

        public NSDOut_Uriage_Meisai_Common_InfoInfo OutUriage_Meisai_Common_InfoInfoName = new NSDOut_Uriage_Meisai_Common_InfoInfo();

        public NSDWrite_Uriage_Meisai_Common_InfoInfo WriteUriage_Meisai_Common_InfoInfoName = new NSDWrite_Uriage_Meisai_Common_InfoInfo();

        public NSDSearch_Uriage_Meisai_Hyakaten01_Info SearchUriage_Meisai_Hyakaten01_InfoName = new NSDSearch_Uriage_Meisai_Hyakaten01_Info(121);

        public NSDOut_Uriage_Meisai_Hyakaten01_InfoInfo OutUriage_Meisai_Hyakaten01_InfoInfoName = new NSDOut_Uriage_Meisai_Hyakaten01_InfoInfo();

        public NSDWrite_Uriage_Meisai_Hyakaten01_InfoInfo WriteUriage_Meisai_Hyakaten01_InfoInfoName = new NSDWrite_Uriage_Meisai_Hyakaten01_InfoInfo();

        public NSDSearch_Uriage_Meisai_Hyakaten02_Info SearchUriage_Meisai_Hyakaten02_InfoName = new NSDSearch_Uriage_Meisai_Hyakaten02_Info(121);

        public NSDOut_Uriage_Meisai_Hyakaten02_InfoInfo OutUriage_Meisai_Hyakaten02_InfoInfoName = new NSDOut_Uriage_Meisai_Hyakaten02_InfoInfo();

        public NSDWrite_Uriage_Meisai_Hyakaten02_InfoInfo WriteUriage_Meisai_Hyakaten02_InfoInfoName = new NSDWrite_Uriage_Meisai_Hyakaten02_InfoInfo();

        public NSDSearch_Uriage_Meisai_Kagu_Info SearchUriage_Meisai_Kagu_InfoName = new NSDSearch_Uriage_Meisai_Kagu_Info(121);

        public NSDOut_Uriage_Meisai_Kagu_InfoInfo OutUriage_Meisai_Kagu_InfoInfoName = new NSDOut_Uriage_Meisai_Kagu_InfoInfo();

        public NSDWrite_Uriage_Meisai_Kagu_InfoInfo WriteUriage_Meisai_Kagu_InfoInfoName = new NSDWrite_Uriage_Meisai_Kagu_InfoInfo();

        public NSDSearch_Uriage_Meisai_Kashi_Info SearchUriage_Meisai_Kashi_InfoName = new NSDSearch_Uriage_Meisai_Kashi_Info(121);

        public NSDOut_Uriage_Meisai_Kashi_InfoInfo OutUriage_Meisai_Kashi_InfoInfoName = new NSDOut_Uriage_Meisai_Kashi_InfoInfo();

        public NSDWrite_Uriage_Meisai_Kashi_InfoInfo WriteUriage_Meisai_Kashi_InfoInfoName = new NSDWrite_Uriage_Meisai_Kashi_InfoInfo();

        public NSDSearch_Uriage_Meisai_Gyousai_Info SearchUriage_Meisai_Gyousai_InfoName = new NSDSearch_Uriage_Meisai_Gyousai_Info(121);

        public NSDOut_Uriage_Meisai_Gyousai_InfoInfo OutUriage_Meisai_Gyousai_InfoInfoName = new NSDOut_Uriage_Meisai_Gyousai_InfoInfo();

        public NSDWrite_Uriage_Meisai_Gyousai_InfoInfo WriteUriage_Meisai_Gyousai_InfoInfoName = new NSDWrite_Uriage_Meisai_Gyousai_InfoInfo();

        public NSDSearch_Uriage_Meisai_TypeC_Info SearchUriage_Meisai_TypeC_InfoName = new NSDSearch_Uriage_Meisai_TypeC_Info(121);

        public NSDOut_Uriage_Meisai_TypeC_InfoInfo OutUriage_Meisai_TypeC_InfoInfoName = new NSDOut_Uriage_Meisai_TypeC_InfoInfo();

        public NSDWrite_Uriage_Meisai_TypeC_InfoInfo WriteUriage_Meisai_TypeC_InfoInfoName = new NSDWrite_Uriage_Meisai_TypeC_InfoInfo();

        public NSDSearch_Uriage_Meisai_TypeE_Info SearchUriage_Meisai_TypeE_InfoName = new NSDSearch_Uriage_Meisai_TypeE_Info(121);

        public NSDOut_Uriage_Meisai_TypeE_InfoInfo OutUriage_Meisai_TypeE_InfoInfoName = new NSDOut_Uriage_Meisai_TypeE_InfoInfo();

        public NSDWrite_Uriage_Meisai_TypeE_InfoInfo WriteUriage_Meisai_TypeE_InfoInfoName = new NSDWrite_Uriage_Meisai_TypeE_InfoInfo();

        public NSDSearch_Uriage_Meisai_Sports_Info SearchUriage_Meisai_Sports_InfoName = new NSDSearch_Uriage_Meisai_Sports_Info(121);

        public NSDOut_Uriage_Meisai_Sports_InfoInfo OutUriage_Meisai_Sports_InfoInfoName = new NSDOut_Uriage_Meisai_Sports_InfoInfo();

        public NSDWrite_Uriage_Meisai_Sports_InfoInfo WriteUriage_Meisai_Sports_InfoInfoName = new NSDWrite_Uriage_Meisai_Sports_InfoInfo();

        public NSDSearch_Uriage_Meisai_Turnaround_Info SearchUriage_Meisai_Turnaround_InfoName = new NSDSearch_Uriage_Meisai_Turnaround_Info(121);

        public NSDOut_Uriage_Meisai_Turnaround_InfoInfo OutUriage_Meisai_Turnaround_InfoInfoName = new NSDOut_Uriage_Meisai_Turnaround_InfoInfo();

        public NSDWrite_Uriage_Meisai_Turnaround_InfoInfo WriteUriage_Meisai_Turnaround_InfoInfoName = new NSDWrite_Uriage_Meisai_Turnaround_InfoInfo();

        /// <summary>
        /// The manifest entries are one search object and five output records: slip, wastes, the A
        /// nonstop, the A transshipment and the construction-related waste data. No write record is
        /// declared for them. The slip output field has no Name suffix.
        /// </summary>
        public NSDSearch_ManifestDenpyouInfo SearchManifestDenpyouInfoName = new NSDSearch_ManifestDenpyouInfo(121);

        public NSDOut_ManifestDenpyouInfo OutManifestDenpyouInfo = new NSDOut_ManifestDenpyouInfo();

        public NSDOut_Manifest_Wastes_Info OutManifest_Wastes_InfoName = new NSDOut_Manifest_Wastes_Info();

        public NSDOut_DManifest_IndustrialWaste_A_Nonstop_Info OutDManifest_IndustrialWaste_A_Nonstop_InfoName = new NSDOut_DManifest_IndustrialWaste_A_Nonstop_Info();

        public NSDOut_Manifest_IndustrialWaste_A_Transshipment_Info OutManifest_IndustrialWaste_A_Transshipment_InfoName = new NSDOut_Manifest_IndustrialWaste_A_Transshipment_Info();

        public NSDOut_IndustrialWaste_Construction_Relation_Waste_Data_Info OutIndustrialWaste_Construction_Relation_Waste_Data_InfoName = new NSDOut_IndustrialWaste_Construction_Relation_Waste_Data_Info();

        /// <summary>
        /// The zip-code triple is the last group of instance fields. Everything after it is a
        /// compile-time constant.
        /// </summary>
        public NSDSearch_ZipCode SearchZipCodeInfoName = new NSDSearch_ZipCode(121);

        public NSDOut_ZipCodeInfo OutZipCodeInfoName = new NSDOut_ZipCodeInfo();

        public NSDWrite_ZipCodeInfo WriteZipCodeInfoName = new NSDWrite_ZipCodeInfo();

        /// <summary>
        /// C# copies a const value into every assembly that reads it. If one of these lengths
        /// changes, those assemblies must be rebuilt, or they will keep using the old number. The
        /// customer common number uses 10.
        /// </summary>
        public const int CstIntPub_CustomerCommonInfo_No_MaxLength = 10;

        /// <summary>
        /// The three Okurijyo lengths are each 9, one less than the 10 used by the common customer
        /// number above.
        /// </summary>
        public const int CstIntPub_CustomerCommonOkurijyoAtenaInfo_No_MaxLength = 9;

        public const int CstIntPub_CustomerCommonOkurijyoOtodokeInfo_No_MaxLength = 9;

        public const int CstIntPub_CustomerCommonOkurijyoIrainushiInfo_No_MaxLength = 9;

        /// <summary>
        /// The eight customer kinds from Hyakaten1 through Sports all use 8. The Turnaround
        /// customer number that comes next uses 9, so the kinds cannot all be treated as one
        /// length.
        /// </summary>
        public const int CstIntPub_CustomerHyakaten1Info_No_MaxLength = 8;

        public const int CstIntPub_CustomerHyakaten02Info_No_MaxLength = 8;

        public const int CstIntPub_CustomerKaguInfo_No_MaxLength = 8;

        public const int CstIntPub_CustomerKashiInfo_No_MaxLength = 8;

        public const int CstIntPub_CustomerGyousaiInfo_No_MaxLength = 8;

        public const int CstIntPub_CustomerTypeCInfo_No_MaxLength = 8;

        public const int CstIntPub_CustomerTypeEInfo_No_MaxLength = 8;

        public const int CstIntPub_CustomerSportsInfo_No_MaxLength = 8;

        /// <summary>
        /// Turnaround uses 9, not the 8 of the other customer kinds. This matches the Okurijyo and
        /// carrier customer lengths rather than its sibling kinds.
        /// </summary>
        public const int CstIntPub_CustomerTurnaroundInfo_No_MaxLength = 9;

        /// <summary>
        /// All carrier-specific customer numbers (Galdenex, Sagawa, Seinou, Yupack) allow 9
        /// characters.
        /// </summary>
        public const int CstIntPub_CustomerGaldenexOtodokeInfo_No_MaxLength = 9;

        /// <summary>
        /// Only Galdenex adds a third, Nouen length. Sagawa, Seinou and Yupack each define only the
        /// Otodoke and Irainushi lengths.
        /// </summary>
        public const int CstIntPub_CustomerGaldenexIrainushiInfo_No_MaxLength = 9;

        public const int CstIntPub_CustomerGaldenexNouenInfo_No_MaxLength = 9;

        public const int CstIntPub_CustomerSagawaOtodokeInfo_No_MaxLength = 9;

        public const int CstIntPub_CustomerSagawaIrainushiInfo_No_MaxLength = 9;

        public const int CstIntPub_CustomerSeinouOtodokeInfo_No_MaxLength = 9;

        public const int CstIntPub_CustomerSeinouIrainushiInfo_No_MaxLength = 9;

        public const int CstIntPub_CustomerYupackOtodokeInfo_No_MaxLength = 9;

        public const int CstIntPub_CustomerYupackIrainushiInfo_No_MaxLength = 9;

        /// <summary>
        /// This delivery-list length of 9 is a different constant from
        /// CstIntPub_OtodokeInfo_No_MaxLength, which is 10. Pick the one that belongs to the table
        /// being written.
        /// </summary>
        public const int CstIntPub_CustomerOtodokeList_No_MaxLength = 9;

        /// <summary>
        /// All fourteen goods lengths are 8: the common one, the nine kinds and the four carriers.
        /// This differs from the customer side, where Turnaround and the carriers use 9.
        /// </summary>
        public const int CstIntPub_GoodsCommonInfo_No_MaxLength = 8;

        public const int CstIntPub_GoodsHyakaten1Info_No_MaxLength = 8;

        public const int CstIntPub_GoodsHyakaten02Info_No_MaxLength = 8;

        public const int CstIntPub_GoodsKaguInfo_No_MaxLength = 8;

        public const int CstIntPub_GoodsKashiInfo_No_MaxLength = 8;

        public const int CstIntPub_GoodsGyousaiInfo_No_MaxLength = 8;

        public const int CstIntPub_GoodsTypeCInfo_No_MaxLength = 8;

        public const int CstIntPub_GoodsTypeEInfo_No_MaxLength = 8;

        public const int CstIntPub_GoodsSportsInfo_No_MaxLength = 8;

        public const int CstIntPub_GoodsTurnaroundInfo_No_MaxLength = 8;

        public const int CstIntPub_GoodsGaldenexInfo_No_MaxLength = 8;

        public const int CstIntPub_GoodsSagawaInfo_No_MaxLength = 8;

        public const int CstIntPub_GoodsSeinouInfo_No_MaxLength = 8;

        public const int CstIntPub_GoodsYubinInfo_No_MaxLength = 8;

        /// <summary>
        /// The twelve master tables from Otodoke through Gyousyu each use 10, the same as the
        /// common customer number.
        /// </summary>
        public const int CstIntPub_OtodokeInfo_No_MaxLength = 10;

        public const int CstIntPub_PBInfo_No_MaxLength = 10;

        public const int CstIntPub_Tantousya_No_MaxLength = 10;

        public const int CstIntPub_Syaryou_No_MaxLength = 10;

        public const int CstIntPub_Nisugata_No_MaxLength = 10;

        public const int CstIntPub_HaikibutuName_No_MaxLength = 10;

        public const int CstIntPub_ToxicSubstance_No_MaxLength = 10;

        public const int CstIntPub_DisposalMethod_No_MaxLength = 10;

        public const int CstIntPub_Kind_No_MaxLength = 10;

        public const int CstIntPub_Unit_No_MaxLength = 10;

        public const int CstIntPub_Bikou_No_MaxLength = 10;

        public const int CstIntPub_Gyousyu_No_MaxLength = 10;

        /// <summary>
        /// At 3, this is the smallest length in the class.
        /// </summary>
        public const int CstIntPub_NyuukinStyle_No_MaxLength = 3;

        /// <summary>
        /// The deposit, deposit detail and Saiken lengths are all 8.
        /// </summary>
        public const int CstIntPub_Nyuukin_No_MaxLength = 8;

        public const int CstIntPub_NyuukinMeisai_No_MaxLength = 8;

        public const int CstIntPub_Saiken_No_MaxLength = 8;

        /// <summary>
        /// Tanka and Bunrui go back to 10, the same as the other master tables.
        /// </summary>
        public const int CstIntPub_Tanka_No_MaxLength = 10;

        public const int CstIntPub_Bunrui_No_MaxLength = 10;

        /// <summary>
        /// Only the common sales header has a length constant here. No separate lengths are
        /// declared for the per-kind headers or the sales detail tables.
        /// </summary>
        public const int CstIntPub_UriageCommonHeader_No_MaxLength = 8;

        /// <summary>
        /// The zip code uses 8, the same as the goods and deposit numbers.
        /// </summary>
        public const int CstIntPub_ZipCode_No_MaxLength = 8;
    }
}
