Imports System.Xml.Serialization

Partial Public Class NSDSystemTable
    Implements IDisposable
#Region "外部データベース構造体（電子マニフェスト(積替えＡ)情報）"

    '<summary>
    '外部データベース構造体(電子マニフェスト（積替えＡ）情報)
    '</summary>
    '<remarks></remarks>
    Partial Public Class NSDTbl_Manifest_IndustrialWaste_A_Transshipment_Info
        Implements ICloneable
        '全てPUBLIC宣言の為説明は省略
        <XmlElement(ElementName:="DKIND", Order:=0)> _
        Public Int_DenpyouKind As Integer
        ''' <summary>
        ''' Once one field carries an Order, XmlSerializer requires an Order on every serialized
        ''' field, including any in another part of this partial class, and throws when the
        ''' serializer is created if one is missing. Orders run from 0 to 121 without gaps and fix
        ''' the element sequence in the file. If an ElementName is changed, existing files come back
        ''' with that field left at its default.
        ''' </summary>
        <XmlElement(ElementName:="JDNO", Order:=1)> _
        Public Str_JisyaDenpyouNo As String
        <XmlElement(ElementName:="GDAY", Order:=2)> _
        Public Date_GrantDay As Date
        <XmlElement(ElementName:="GNO", Order:=3)> _
        Public Str_GrantNo As String
        <XmlElement(ElementName:="RNO", Order:=4)> _
        Public Str_ReferenceNo As String
        <XmlElement(ElementName:="GTNO", Order:=5)> _
        Public Str_GrantTantousya_LinkNo As String
        <XmlElement(ElementName:="TNAME", Order:=6)> _
        Public Str_Tantousya_Name As String

        ''' <summary>
        ''' From here to IWAT119 the number in the element name equals the Order, so IWAT042 has
        ''' Order 42. A name can be found from its Order and the other way round.
        ''' </summary>
        <XmlElement(ElementName:="IWAT007", Order:=7)> _
        Public Str_Entrepreneur_LinkNo As String '排出事業者
        <XmlElement(ElementName:="GNAME", Order:=8)> _
        Public Str_Entrepreneur_Name As String
        <XmlElement(ElementName:="IWAT009", Order:=9)> _
        Public Str_Entrepreneur_ZipCode As String
        <XmlElement(ElementName:="IWAT010", Order:=10)> _
        Public Str_Entrepreneur_TelNo As String
        <XmlElement(ElementName:="IWAT011", Order:=11)> _
        Public Str_Entrepreneur_Address1 As String
        <XmlElement(ElementName:="IWAT012", Order:=12)> _
        Public Str_Entrepreneur_Address2 As String

        <XmlElement(ElementName:="IWAT013", Order:=13)> _
        Public Str_Office_LinkNo As String '排出事業場所
        <XmlElement(ElementName:="ONAME", Order:=14)> _
        Public Str_Office_Name As String
        <XmlElement(ElementName:="IWAT015", Order:=15)> _
        Public Str_Office_ZipCode As String
        <XmlElement(ElementName:="IWAT016", Order:=16)> _
        Public Str_Office_TelNo As String
        <XmlElement(ElementName:="IWAT017", Order:=17)> _
        Public Str_Office_Address1 As String
        <XmlElement(ElementName:="IWAT018", Order:=18)> _
        Public Str_Office_Address2 As String

        <XmlElement(ElementName:="IWAT019", Order:=19)> _
        Public Str_IndustrialWaste_Kind1 As String '種類第１
        <XmlElement(ElementName:="IWAT020", Order:=20)> _
        Public Str_IndustrialWaste_Kind2 As String '種類第２
        ''' <summary>
        ''' The quantity is kept as text, so this class checks neither the number nor the unit.
        ''' Whatever was entered is written back unchanged.
        ''' </summary>
        <XmlElement(ElementName:="IWAT021", Order:=21)> _
        Public Str_IndustrialWaste_Suu As String '数量
        <XmlElement(ElementName:="IWAT022", Order:=22)> _
        Public Str_IndustrialWaste_Nisugata As String '荷姿
        <XmlElement(ElementName:="IWAT023", Order:=23)> _
        Public Str_IndustrialWaste_Name As String '品名
        <XmlElement(ElementName:="IWAT024", Order:=24)> _
        Public Bln_IndustrialWaste_YuugaiBussitu_Syasen As Boolean '有害物質含有
        <XmlElement(ElementName:="IWAT025", Order:=25)> _
        Public Str_IndustrialWaste_YuugaiBussitu As String '有害物質含有
        <XmlElement(ElementName:="IWAT026", Order:=26)> _
        Public Str_IndustrialWaste_SyobunHouhou As String '処分方法

        <XmlElement(ElementName:="IWAT027", Order:=27)> _
        Public Bln_IntermediateTreatmentIndustrialWaste_1 As Boolean '廃棄物の種類第１
        <XmlElement(ElementName:="IWAT028", Order:=28)> _
        Public Bln_IntermediateTreatmentIndustrialWaste_2 As Boolean '廃棄物の種類第２
        <XmlElement(ElementName:="IWAT029", Order:=29)> _
        Public Bln_IntermediateTreatmentIndustrialWaste_Syasen As Boolean
        <XmlElement(ElementName:="IWAT030", Order:=30)> _
        Public Str_IntermediateTreatmentIndustrialWaste_Name As String '廃棄物名称

        <XmlElement(ElementName:="IWAT031", Order:=31)> _
        Public Str_PlaceFinalDisposal_LinkNo As String '最終処分を行った場所コードNo
        <XmlElement(ElementName:="IWAT032", Order:=32)> _
        Public Str_PlaceFinalDisposal_Name As String '最終処分を行った場所事業場名
        <XmlElement(ElementName:="IWAT033", Order:=33)> _
        Public Bln_PlaceFinalDisposal_1 As Boolean '処分方法１
        <XmlElement(ElementName:="IWAT034", Order:=34)> _
        Public Bln_PlaceFinalDisposal_2 As Boolean '処分方法２
        <XmlElement(ElementName:="IWAT035", Order:=35)> _
        Public Str_PlaceFinalDisposal_Address As String '住所


        ''' <summary>
        ''' Each carrier block holds 16 elements in the same layout, so carrier n starts at Order 36
        ''' + 16 × (n − 1). For example, carrier 2 starts at 52 and carrier 3 at 36 + 32 = 68.
        ''' Adding a field to one block shifts every Order after it.
        ''' </summary>
        <XmlElement(ElementName:="IWAT036", Order:=36)> _
        Public Bln_ConveyanceTrustee_1_Syasen As Boolean '運搬受託者１
        <XmlElement(ElementName:="IWAT037", Order:=37)> _
        Public Str_ConveyanceTrustee_1_LinkNo As String
        <XmlElement(ElementName:="IWAT038", Order:=38)> _
        Public Str_ConveyanceTrustee_1_Name As String
        <XmlElement(ElementName:="IWAT039", Order:=39)> _
        Public Str_ConveyanceTrustee_1_ZipCode As String
        <XmlElement(ElementName:="IWAT040", Order:=40)> _
        Public Str_ConveyanceTrustee_1_Tel As String
        <XmlElement(ElementName:="IWAT041", Order:=41)> _
        Public Str_ConveyanceTrustee_1_Address1 As String
        <XmlElement(ElementName:="IWAT042", Order:=42)> _
        Public Str_ConveyanceTrustee_1_Address2 As String
        <XmlElement(ElementName:="IWAT043", Order:=43)> _
        Public Bln_ConveyanceTrustee_1_Office_Syasen As Boolean

        ''' <summary>
        ''' The disposal facility flag and the transshipment storage flag are separate Booleans in
        ''' all three carrier blocks, so both or neither can be True. Nothing in this class makes
        ''' them exclusive.
        ''' </summary>
        <XmlElement(ElementName:="IWAT044", Order:=44)> _
        Public Bln_ConveyanceTrustee_1_Office_DisposalInstitution As Boolean '廃棄物処分施設１
        <XmlElement(ElementName:="IWAT045", Order:=45)> _
        Public Bln_ConveyanceTrustee_1_Office_TransshipmentStorage As Boolean '積替え保管場所１

        <XmlElement(ElementName:="IWAT046", Order:=46)> _
        Public Str_ConveyanceTrustee_1_Office_LinkNo As String
        <XmlElement(ElementName:="IWAT047", Order:=47)> _
        Public Str_ConveyanceTrustee_1_Office_Name As String
        <XmlElement(ElementName:="IWAT048", Order:=48)> _
        Public Str_ConveyanceTrustee_1_Office_ZipCode As String
        <XmlElement(ElementName:="IWAT049", Order:=49)> _
        Public Str_ConveyanceTrustee_1_Office_Tel As String
        <XmlElement(ElementName:="IWAT050", Order:=50)> _
        Public Str_ConveyanceTrustee_1_Office_Address1 As String
        <XmlElement(ElementName:="IWAT051", Order:=51)> _
        Public Str_ConveyanceTrustee_1_Office_Address2 As String

        <XmlElement(ElementName:="IWAT052", Order:=52)> _
        Public Bln_ConveyanceTrustee_2_Syasen As Boolean '運搬受託者２
        <XmlElement(ElementName:="IWAT053", Order:=53)> _
        Public Str_ConveyanceTrustee_2_LinkNo As String
        <XmlElement(ElementName:="IWAT054", Order:=54)> _
        Public Str_ConveyanceTrustee_2_Name As String
        <XmlElement(ElementName:="IWAT055", Order:=55)> _
        Public Str_ConveyanceTrustee_2_ZipCode As String
        <XmlElement(ElementName:="IWAT056", Order:=56)> _
        Public Str_ConveyanceTrustee_2_Tel As String
        <XmlElement(ElementName:="IWAT057", Order:=57)> _
        Public Str_ConveyanceTrustee_2_Address1 As String
        <XmlElement(ElementName:="IWAT058", Order:=58)> _
        Public Str_ConveyanceTrustee_2_Address2 As String
        <XmlElement(ElementName:="IWAT059", Order:=59)> _
        Public Bln_ConveyanceTrustee_2_Office_Syasen As Boolean

        <XmlElement(ElementName:="IWAT060", Order:=60)> _
        Public Bln_ConveyanceTrustee_2_Office_DisposalInstitution As Boolean '廃棄物処分施設２
        <XmlElement(ElementName:="IWAT061", Order:=61)> _
        Public Bln_ConveyanceTrustee_2_Office_TransshipmentStorage As Boolean '積替え保管場所２

        <XmlElement(ElementName:="IWAT062", Order:=62)> _
        Public Str_ConveyanceTrustee_2_Office_LinkNo As String
        <XmlElement(ElementName:="IWAT063", Order:=63)> _
        Public Str_ConveyanceTrustee_2_Office_Name As String
        <XmlElement(ElementName:="IWAT064", Order:=64)> _
        Public Str_ConveyanceTrustee_2_Office_ZipCode As String
        <XmlElement(ElementName:="IWAT065", Order:=65)> _
        Public Str_ConveyanceTrustee_2_Office_Tel As String
        <XmlElement(ElementName:="IWAT066", Order:=66)> _
        Public Str_ConveyanceTrustee_2_Office_Address1 As String
        <XmlElement(ElementName:="IWAT067", Order:=67)> _
        Public Str_ConveyanceTrustee_2_Office_Address2 As String

        <XmlElement(ElementName:="IWAT068", Order:=68)> _
        Public Bln_ConveyanceTrustee_3_Syasen As Boolean '運搬受託者３
        <XmlElement(ElementName:="IWAT069", Order:=69)> _
        Public Str_ConveyanceTrustee_3_LinkNo As String
        <XmlElement(ElementName:="IWAT070", Order:=70)> _
        Public Str_ConveyanceTrustee_3_Name As String
        <XmlElement(ElementName:="IWAT071", Order:=71)> _
        Public Str_ConveyanceTrustee_3_ZipCode As String
        <XmlElement(ElementName:="IWAT072", Order:=72)> _
        Public Str_ConveyanceTrustee_3_Tel As String
        <XmlElement(ElementName:="IWAT073", Order:=73)> _
        Public Str_ConveyanceTrustee_3_Address1 As String
        <XmlElement(ElementName:="IWAT074", Order:=74)> _
        Public Str_ConveyanceTrustee_3_Address2 As String
        <XmlElement(ElementName:="IWAT075", Order:=75)> _
        Public Bln_ConveyanceTrustee_3_Office_Syasen As Boolean

        <XmlElement(ElementName:="IWAT076", Order:=76)> _
        Public Bln_ConveyanceTrustee_3_Office_DisposalInstitution As Boolean '廃棄物処分施設３
        <XmlElement(ElementName:="IWAT077", Order:=77)> _
        Public Bln_ConveyanceTrustee_3_Office_TransshipmentStorage As Boolean '積替え保管場所３

        <XmlElement(ElementName:="IWAT078", Order:=78)> _
        Public Str_ConveyanceTrustee_3_Office_LinkNo As String
        <XmlElement(ElementName:="IWAT079", Order:=79)> _
        Public Str_ConveyanceTrustee_3_Office_Name As String
        <XmlElement(ElementName:="IWAT080", Order:=80)> _
        Public Str_ConveyanceTrustee_3_Office_ZipCode As String
        <XmlElement(ElementName:="IWAT081", Order:=81)> _
        Public Str_ConveyanceTrustee_3_Office_Tel As String
        <XmlElement(ElementName:="IWAT082", Order:=82)> _
        Public Str_ConveyanceTrustee_3_Office_Address1 As String
        <XmlElement(ElementName:="IWAT083", Order:=83)> _
        Public Str_ConveyanceTrustee_3_Office_Address2 As String
        <XmlElement(ElementName:="IWAT084", Order:=84)> _
        Public Bln_DisposalTrustee_Syasen As Boolean '処分受託者

        <XmlElement(ElementName:="IWAT085", Order:=85)> _
        Public Str_DisposalTrustee_LinkNo As String
        <XmlElement(ElementName:="IWAT086", Order:=86)> _
        Public Str_DisposalTrustee_Name As String
        <XmlElement(ElementName:="IWAT087", Order:=87)> _
        Public Str_DisposalTrustee_ZipCode As String
        <XmlElement(ElementName:="IWAT088", Order:=88)> _
        Public Str_DisposalTrustee_Tel As String
        <XmlElement(ElementName:="IWAT089", Order:=89)> _
        Public Str_DisposalTrustee_Address1 As String
        <XmlElement(ElementName:="IWAT090", Order:=90)> _
        Public Str_DisposalTrustee_Address2 As String

        ''' <summary>
        ''' The three conveyance entries take five elements each, at Orders 91, 96 and 101. Each
        ''' entry has its own Date, which stays Date.MinValue until it is set.
        ''' </summary>
        <XmlElement(ElementName:="IWAT091", Order:=91)> _
        Public Bln_TrustOfConveyance_1_Syasen As Boolean '委託に係る運搬１
        <XmlElement(ElementName:="IWAT092", Order:=92)> _
        Public Str_TrustOfConveyance_1_Name1 As String
        <XmlElement(ElementName:="IWAT093", Order:=93)> _
        Public Str_TrustOfConveyance_1_Name2 As String
        <XmlElement(ElementName:="IWAT094", Order:=94)> _
        Public Date_TrustOfConveyance_1_Date As Date
        <XmlElement(ElementName:="IWAT095", Order:=95)> _
        Public Str_TrustOfConveyance_1_Suu As String

        <XmlElement(ElementName:="IWAT096", Order:=96)> _
        Public Bln_TrustOfConveyance_2_Syasen As Boolean '委託に係る運搬２
        <XmlElement(ElementName:="IWAT097", Order:=97)> _
        Public Str_TrustOfConveyance_2_Name1 As String
        <XmlElement(ElementName:="IWAT098", Order:=98)> _
        Public Str_TrustOfConveyance_2_Name2 As String
        <XmlElement(ElementName:="IWAT099", Order:=99)> _
        Public Date_TrustOfConveyance_2_Date As Date
        <XmlElement(ElementName:="IWAT100", Order:=100)> _
        Public Str_TrustOfConveyance_2_Suu As String

        <XmlElement(ElementName:="IWAT101", Order:=101)> _
        Public Bln_TrustOfConveyance_3_Syasen As Boolean '委託に係る運搬３
        <XmlElement(ElementName:="IWAT102", Order:=102)> _
        Public Str_TrustOfConveyance_3_Name1 As String
        <XmlElement(ElementName:="IWAT103", Order:=103)> _
        Public Str_TrustOfConveyance_3_Name2 As String
        <XmlElement(ElementName:="IWAT104", Order:=104)> _
        Public Date_TrustOfConveyance_3_Date As Date
        <XmlElement(ElementName:="IWAT105", Order:=105)> _
        Public Str_TrustOfConveyance_3_Suu As String

        <XmlElement(ElementName:="IWAT106", Order:=106)> _
        Public Bln_CommissionOfDisposal_Syasen As Boolean '処分の委託
        <XmlElement(ElementName:="IWAT107", Order:=107)> _
        Public Str_CommissionOfDisposal_Name1 As String
        <XmlElement(ElementName:="IWAT108", Order:=108)> _
        Public Str_CommissionOfDisposal_Name2 As String
        <XmlElement(ElementName:="IWAT109", Order:=109)> _
        Public Date_CommissionOfDisposal_Date1 As Date
        <XmlElement(ElementName:="IWAT110", Order:=110)> _
        Public Date_CommissionOfDisposal_Date2 As Date

        ''' <summary>
        ''' This second final disposal place is saved in its own elements, apart from the one at
        ''' Orders 31 to 35. Nothing in this class copies one into the other or keeps them in step.
        ''' </summary>
        <XmlElement(ElementName:="IWAT111", Order:=111)> _
        Public Str_PlaceWhichPerformedFinalDisposal_LinkNo As String
        <XmlElement(ElementName:="IWAT112", Order:=112)> _
        Public Str_PlaceWhichPerformedFinalDisposal_Name As String
        <XmlElement(ElementName:="IWAT113", Order:=113)> _
        Public Str_PlaceWhichPerformedFinalDisposal_Address As String
        <XmlElement(ElementName:="IWAT114", Order:=114)> _
        Public Str_Bikou As String

        ''' <summary>
        ''' An unchecked date stays Date.MinValue and is still written to the file, so readers must
        ''' not take it as a real check date.
        ''' </summary>
        <XmlElement(ElementName:="IWAT115", Order:=115)> _
        Public Date_CollationCheck_Date_B2 As Date
        <XmlElement(ElementName:="IWAT116", Order:=116)> _
        Public Date_CollationCheck_Date_B4 As Date
        <XmlElement(ElementName:="IWAT117", Order:=117)> _
        Public Date_CollationCheck_Date_B6 As Date
        <XmlElement(ElementName:="IWAT118", Order:=118)> _
        Public Date_CollationCheck_Date_D As Date
        <XmlElement(ElementName:="IWAT119", Order:=119)> _
        Public Date_CollationCheck_Date_E As Date

        ''' <summary>
        ''' PRNT and INPUTDATE stand outside the IWAT numbering but are still part of the saved
        ''' format. Their Orders 120 and 121 keep them last in the file.
        ''' </summary>
        <XmlElement(ElementName:="PRNT", Order:=120)> _
        Public Bln_DenpyouPrint As Boolean
        <XmlElement(ElementName:="INPUTDATE", Order:=121)> _
        Public Date_DataInputLastDay As Date

        '<summary>
        '構造体の初期化
        '</summary>
        '<remarks></remarks>
        Public Sub New()
            ' XmlSerializer builds each record through this constructor before it applies the
            ' elements from the file. This kind value therefore survives a load only when the file
            ' has no DKIND element, and every new record starts with the kind constant of this
            ' record type.
            Int_DenpyouKind = Mdl_SystemMain.CstIntPub_DStyle_ManifestIndustrialWaste_A_Transshipment
            ' Nothing on a String leaves the field null, and XmlSerializer writes no element for a
            ' null string. When the file is read back, a missing element keeps the null set here,
            ' while an empty string comes back as an empty string, so the two stay
            ' distinguishable.
            Str_JisyaDenpyouNo = Nothing
            ' Nothing on a Date gives Date.MinValue, not an empty value. Date is not nullable, so
            ' XmlSerializer still writes an element for it. Code reading the file has to treat
            ' Date.MinValue as no date entered, and the same holds for every Date field below.
            Date_GrantDay = Nothing
            Str_GrantNo = Nothing
            Str_ReferenceNo = Nothing
            Str_GrantTantousya_LinkNo = Nothing
            Str_Tantousya_Name = Nothing
            Str_Entrepreneur_LinkNo = Nothing
            Str_Entrepreneur_Name = Nothing
            Str_Entrepreneur_ZipCode = Nothing
            Str_Entrepreneur_TelNo = Nothing
            Str_Entrepreneur_Address1 = Nothing
            Str_Entrepreneur_Address2 = Nothing
            Str_Office_LinkNo = Nothing
            Str_Office_Name = Nothing
            Str_Office_ZipCode = Nothing
            Str_Office_TelNo = Nothing
            Str_Office_Address1 = Nothing
            Str_Office_Address2 = Nothing
            Str_IndustrialWaste_Kind1 = Nothing
            Str_IndustrialWaste_Kind2 = Nothing
            Str_IndustrialWaste_Suu = Nothing
            Str_IndustrialWaste_Nisugata = Nothing
            Str_IndustrialWaste_Name = Nothing
            Bln_IndustrialWaste_YuugaiBussitu_Syasen = False
            Str_IndustrialWaste_YuugaiBussitu = Nothing
            Str_IndustrialWaste_SyobunHouhou = Nothing
            Bln_IntermediateTreatmentIndustrialWaste_1 = False
            Bln_IntermediateTreatmentIndustrialWaste_2 = False
            Bln_IntermediateTreatmentIndustrialWaste_Syasen = False
            Str_IntermediateTreatmentIndustrialWaste_Name = Nothing
            Str_PlaceFinalDisposal_LinkNo = Nothing
            Str_PlaceFinalDisposal_Name = Nothing
            Bln_PlaceFinalDisposal_1 = False
            Bln_PlaceFinalDisposal_2 = False
            Str_PlaceFinalDisposal_Address = Nothing
            Bln_ConveyanceTrustee_1_Syasen = False
            Str_ConveyanceTrustee_1_LinkNo = Nothing
            Str_ConveyanceTrustee_1_Name = Nothing
            Str_ConveyanceTrustee_1_ZipCode = Nothing
            Str_ConveyanceTrustee_1_Tel = Nothing
            Str_ConveyanceTrustee_1_Address1 = Nothing
            Str_ConveyanceTrustee_1_Address2 = Nothing
            Bln_ConveyanceTrustee_1_Office_Syasen = False
            Bln_ConveyanceTrustee_1_Office_DisposalInstitution = False
            Bln_ConveyanceTrustee_1_Office_TransshipmentStorage = False
            Str_ConveyanceTrustee_1_Office_LinkNo = Nothing
            Str_ConveyanceTrustee_1_Office_Name = Nothing
            Str_ConveyanceTrustee_1_Office_ZipCode = Nothing
            Str_ConveyanceTrustee_1_Office_Tel = Nothing
            Str_ConveyanceTrustee_1_Office_Address1 = Nothing
            Str_ConveyanceTrustee_1_Office_Address2 = Nothing
            Bln_ConveyanceTrustee_2_Syasen = False
            Str_ConveyanceTrustee_2_LinkNo = Nothing
            Str_ConveyanceTrustee_2_Name = Nothing
            Str_ConveyanceTrustee_2_ZipCode = Nothing
            Str_ConveyanceTrustee_2_Tel = Nothing
            Str_ConveyanceTrustee_2_Address1 = Nothing
            Str_ConveyanceTrustee_2_Address2 = Nothing
            Bln_ConveyanceTrustee_2_Office_Syasen = False
            Bln_ConveyanceTrustee_2_Office_DisposalInstitution = False
            Bln_ConveyanceTrustee_2_Office_TransshipmentStorage = False
            Str_ConveyanceTrustee_2_Office_LinkNo = Nothing
            Str_ConveyanceTrustee_2_Office_Name = Nothing
            Str_ConveyanceTrustee_2_Office_ZipCode = Nothing
            Str_ConveyanceTrustee_2_Office_Tel = Nothing
            Str_ConveyanceTrustee_2_Office_Address1 = Nothing
            Str_ConveyanceTrustee_2_Office_Address2 = Nothing
            Bln_ConveyanceTrustee_3_Syasen = False
            Str_ConveyanceTrustee_3_LinkNo = Nothing
            Str_ConveyanceTrustee_3_Name = Nothing
            Str_ConveyanceTrustee_3_ZipCode = Nothing
            Str_ConveyanceTrustee_3_Tel = Nothing
            Str_ConveyanceTrustee_3_Address1 = Nothing
            Str_ConveyanceTrustee_3_Address2 = Nothing
            Bln_ConveyanceTrustee_3_Office_Syasen = False
            Bln_ConveyanceTrustee_3_Office_DisposalInstitution = False
            Bln_ConveyanceTrustee_3_Office_TransshipmentStorage = False
            Str_ConveyanceTrustee_3_Office_LinkNo = Nothing
            Str_ConveyanceTrustee_3_Office_Name = Nothing
            Str_ConveyanceTrustee_3_Office_ZipCode = Nothing
            Str_ConveyanceTrustee_3_Office_Tel = Nothing
            Str_ConveyanceTrustee_3_Office_Address1 = Nothing
            Str_ConveyanceTrustee_3_Office_Address2 = Nothing
            Bln_DisposalTrustee_Syasen = False
            Str_DisposalTrustee_LinkNo = Nothing
            Str_DisposalTrustee_Name = Nothing
            Str_DisposalTrustee_ZipCode = Nothing
            Str_DisposalTrustee_Tel = Nothing
            Str_DisposalTrustee_Address1 = Nothing
            Str_DisposalTrustee_Address2 = Nothing
            Bln_TrustOfConveyance_1_Syasen = False
            Str_TrustOfConveyance_1_Name1 = Nothing
            Str_TrustOfConveyance_1_Name2 = Nothing
            Date_TrustOfConveyance_1_Date = Nothing
            Str_TrustOfConveyance_1_Suu = Nothing
            Bln_TrustOfConveyance_2_Syasen = False
            Str_TrustOfConveyance_2_Name1 = Nothing
            Str_TrustOfConveyance_2_Name2 = Nothing
            Date_TrustOfConveyance_2_Date = Nothing
            Str_TrustOfConveyance_2_Suu = Nothing
            Bln_TrustOfConveyance_3_Syasen = False
            Str_TrustOfConveyance_3_Name1 = Nothing
            Str_TrustOfConveyance_3_Name2 = Nothing
            Date_TrustOfConveyance_3_Date = Nothing
            Str_TrustOfConveyance_3_Suu = Nothing
            Bln_CommissionOfDisposal_Syasen = False
            Str_CommissionOfDisposal_Name1 = Nothing
            Str_CommissionOfDisposal_Name2 = Nothing
            Date_CommissionOfDisposal_Date1 = Nothing
            Date_CommissionOfDisposal_Date2 = Nothing
            Str_PlaceWhichPerformedFinalDisposal_LinkNo = Nothing
            Str_PlaceWhichPerformedFinalDisposal_Name = Nothing
            Str_PlaceWhichPerformedFinalDisposal_Address = Nothing
            Str_Bikou = Nothing
            Date_CollationCheck_Date_B2 = Nothing
            Date_CollationCheck_Date_B4 = Nothing
            Date_CollationCheck_Date_B6 = Nothing
            Date_CollationCheck_Date_D = Nothing
            Date_CollationCheck_Date_E = Nothing
            ' Nothing on a Boolean gives False, the same value the other flags receive.
            Bln_DenpyouPrint = Nothing
            Date_DataInputLastDay = Nothing
        End Sub

        ''' <summary>
        ''' Returns a shallow copy made by MemberwiseClone, so Int_DenpyouKind is copied too. Every
        ''' field is a String, Date, Boolean or Integer, and strings cannot be changed in place, so
        ''' editing the copy leaves the source as it was. A field of a mutable reference type added
        ''' later would be shared by both objects unless it is copied here.
        ''' </summary>
        Public Function Clone() As NSDTbl_Manifest_IndustrialWaste_A_Transshipment_Info
            Return DirectCast(MemberwiseClone(), NSDTbl_Manifest_IndustrialWaste_A_Transshipment_Info)
        End Function

        ''' <summary>
        ''' This serves callers that hold the record as ICloneable. It returns the same copy as
        ''' Clone, typed as Object, so those callers need a DirectCast back to this class.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
            Return Clone()
        End Function
    End Class
#End Region
End Class
