' Defines only enumerations, all nested in the partial class, so they carry no state and call no
' code. The public TextIndex enumerations give each field of an input record a zero-based position
' and add alias members (StartIndex, MaxIndex, TextBoxCount, CheckBoxCount) that callers can use
' to size arrays and bound loops. NSD_NecessaryInput_Style is a small set of fixed tag values. The
' private GroupNo and Skip_GroupNo enumerations number field groups from 1 for each record or
' screen layout. Each enumeration has its own numbering, so equal numbers from two of them mean
' unrelated groups.
Option Strict On
Option Explicit On

Partial Public Class NSDSystemTableWrite
    Implements IDisposable

#Region "列挙体"
    '列挙体を定義する
    '--- 入金明細 ---
    Public Enum NSD_NyuukinMeisai_TextIndex
        ''' <summary>
        ''' No member here has an explicit value, so Visual Basic numbers them from 0 in order:
        ''' Txt_NyukinDenpyou_LinkNo is 0 and Txt_DataInputLastDay is 7. Inserting or reordering a
        ''' member shifts every later index.
        ''' </summary>
        Txt_NyukinDenpyou_LinkNo
        Txt_GyouNo
        Txt_NyukinStyle_LinkNo
        Txt_NyukinStyleName
        Txt_NyukinMoney
        Txt_Day
        Txt_Memo
        Txt_DataInputLastDay
        ''' <summary>
        ''' StartIndex and MaxIndex are aliases for the first and last field, so a loop from
        ''' StartIndex to MaxIndex inclusive visits each Txt member once. TextBoxCount works out as
        ''' 7 - 0 + 1 = 8. A field added after Txt_DataInputLastDay is left out of that range and
        ''' count unless MaxIndex is moved to it.
        ''' </summary>
        StartIndex = Txt_NyukinDenpyou_LinkNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex - StartIndex + 1
        ''' <summary>
        ''' CheckBoxCount has the value 0, the same as StartIndex and Txt_NyukinDenpyou_LinkNo.
        ''' Compare these members by value: turning 0 back into a name with the Enum methods can
        ''' return any of the three.
        ''' </summary>
        CheckBoxCount = 0
        ''' <summary>
        ''' This is a fixed 5, not derived from the members. It has the same value as Txt_Day.
        ''' Counted from StartIndex, five positions are indices 0 to 4, Txt_NyukinDenpyou_LinkNo
        ''' through Txt_NyukinMoney, so a field inserted before Txt_NyukinMoney changes which fields
        ''' those five are.
        ''' </summary>
        DenpyouInputTextCount = 5
    End Enum
    '--- 入金伝票 ---
    Public Enum NSD_NyuukinDenpyou_TextIndex
        ''' <summary>
        ''' Numbered implicitly from 0, so Txt_JisyaDenpyouNo is 0 and Txt_DataInputLastDay is 10.
        ''' </summary>
        Txt_JisyaDenpyouNo
        Txt_NyukinDay
        Txt_NyukinProcessDay
        Txt_Nyukin_LinkNo
        Txt_NyukinName
        Txt_NyukinTantousya_LinkNo
        Txt_NyukinTantousyaName
        Txt_Memo
        Txt_NyukinTotalMoney
        Txt_MeisaiID
        Txt_DataInputLastDay
        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_DataInputLastDay
        ''' <summary>
        ''' 10 - 0 + 1 gives 11 text fields.
        ''' </summary>
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
        ''' <summary>
        ''' MaxMeisaiCount is a fixed 6, independent of the field list. It has the same value as
        ''' Txt_NyukinTantousyaName, so a name lookup on 6 may return either.
        ''' </summary>
        MaxMeisaiCount = 6
    End Enum
    '--- 入金種類 ---
    Public Enum NSD_NyuukinStyle_TextIndex
        ''' <summary>
        ''' Indices run 0 to 5, so TextBoxCount below evaluates to 6. Member names such as Txt_No
        ''' and Txt_Memo recur in other enumerations with other values, so they must be qualified by
        ''' their enumeration.
        ''' </summary>
        Txt_No
        Txt_Name
        Txt_Kbn
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum
    '--- 届け先情報 ---
    Public Enum NSD_OtodokeInfo_TextIndex
        ''' <summary>
        ''' Indices run from Txt_CustomerLinkID at 0 to Txt_DataInputLastDay at 11, so TextBoxCount
        ''' is 12.
        ''' </summary>
        Txt_CustomerLinkID
        Txt_No
        Txt_Name
        Txt_KanaName
        Txt_ZipCode
        Txt_Address
        Txt_Tel_1
        Txt_Tel_2
        Txt_EMail
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay
        StartIndex = Txt_CustomerLinkID
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum
    '--- 担当車輌 ---
    Public Enum CYRIBEX_Syaryou_TextIndex
        ''' <summary>
        ''' Indices run 0 to 7, giving TextBoxCount 8. Txt_No is 0 here as in the other master
        ''' enumerations, but Txt_Memo is 5 here and 3 in NSD_NyuukinStyle_TextIndex.
        ''' </summary>
        Txt_No
        Txt_SyaryouBangou
        Txt_Syasyu
        Txt_SyasyuNo
        Txt_Bunrui1
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum
    '--- 取引先 ---
    Public Enum NSD_PBInfo_TextIndex
        ''' <summary>
        ''' Nineteen fields numbered 0 to 18, so TextBoxCount is 18 - 0 + 1 = 19.
        ''' </summary>
        Txt_No
        Txt_Name
        Txt_PersonalName
        Txt_KanaName
        Txt_ZipCode
        Txt_Address_1
        Txt_Address_2
        Txt_Tel_1
        Txt_Tel_2
        Txt_Tel_3
        Txt_Gyousyu
        Txt_DE_Place_No
        Txt_Collection_No
        Txt_Bunrui1
        Txt_URL
        Txt_EMail
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum
    '--- 荷方 ---
    Public Enum CYRIBEX_Nisugata_TextIndex
        ''' <summary>
        ''' Indices run 0 to 6, so TextBoxCount is 7.
        ''' </summary>
        Txt_No
        Txt_Contents1
        Txt_Contents2
        Txt_Bunrui1
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum
    '--- 債権 ---
    Public Enum NSD_Saiken_TextIndex
        ''' <summary>
        ''' Twenty-four fields, Txt_Seikyu_LinkNo at 0 through Txt_DataInputLastDay at 23, giving
        ''' TextBoxCount 24.
        ''' </summary>
        Txt_Seikyu_LinkNo
        Txt_Seikyu_StartDay
        Txt_Seikyu_EndDay
        Txt_Seikyu_ProcessDay
        Txt_UriageCount
        Txt_NyukinCount
        Txt_KurikosiMoney
        Txt_NyuukinMoney1
        Txt_NyuukinMoney2
        Txt_NyuukinMoney3
        Txt_UriagekinMoney1
        Txt_UriagekinMoney2
        Txt_UriagekinMoney3
        Txt_UriagekinMoney4
        Txt_UriageTax
        Txt_UriageTax1
        Txt_UriageTax2
        Txt_UriageTax3
        Txt_TotalNyuukinMoney
        Txt_TotalUriagekinMoney
        Txt_SeikyuMoney
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay
        StartIndex = Txt_Seikyu_LinkNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum
    '--- マニフェスト情報（廃棄物情報） ---
    Public Enum NSD_Manifest_Wastes_Info_TextIndex
        ''' <summary>
        ''' Forty-eight fields numbered 0 to 47. MaxIndex below is Txt_Receipt_MonthDay, not a
        ''' DataInputLastDay member, so a field added after it needs MaxIndex moved for TextBoxCount
        ''' to stay 48.
        ''' </summary>
        Txt_JisyaDenpyouNo
        Txt_GrantDay
        Txt_CreateTime
        Txt_GrantNo
        Txt_DischargeEntrepreneur_LinkNo
        Txt_DischargeEntrepreneur_ZipCode
        Txt_DischargeEntrepreneur_Address 
        Txt_Entrepreneur_Name
        Txt_DischargeEntrepreneur_TypeOfIndustry
        Txt_DischargeEntrepreneur_TelNo
        Txt_DischargeEntrepreneur_Place_LinkNo
        Txt_DischargeEntrepreneur_Place_No
        Txt_DischargeEntrepreneur_Place_Address1
        Txt_DischargeEntrepreneur_Place_Address2
        Txt_Office_Name
        Txt_Office_Name2
        Txt_GrantTantousya_LinkNo
        Txt_Create_Affiliation
        Txt_Tantousya_Name
        Txt_Create_TelNo
        Txt_SealOfApproval_MonthDay
        Txt_KitchenWaste_Quantity
        Txt_Wastepaper_Quantity
        Txt_TreeWaste_Quantity
        Txt_FiberWaste_Quantity
        Txt_IncinerationResidualAsh_Quantity
        Txt_RoadParkGarbage_Quantity
        Txt_SisaFusa_Quantity
        Txt_08_Quantity
        Txt_08_Quantity_Value
        Txt_09_Quantity
        Txt_09_Quantity_Value
        Txt_10_Quantity
        Txt_10_Quantity_Value
        Txt_Total_Quantity
        Txt_Collection_LinkNo
        Txt_Collection_ZipNo
        Txt_Collection_Addres
        Txt_Collection_Name
        Txt_Collection_TelNo
        Txt_Collection_No
        Txt_Collection_CarryingIn_No
        Txt_Collection_Driver
        Txt_Collection_CarNo
        Txt_Collection_CarStyle
        Txt_Car_Quantity
        Txt_Collection_TransshipmentNo
        Txt_Receipt_MonthDay
        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_Receipt_MonthDay
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum
    '--- マニフェスト情報（建設系廃棄物Ａ[フロー型]）---
    Public Enum NSD_Manifest_IndustrialWaste_A_Transshipment_Info_TextIndex
        ''' <summary>
        ''' Text fields (Txt_) and check boxes (Chk_) share one implicit numbering, running from
        ''' Txt_JisyaDenpyouNo at 0 to Txt_CollationCheck_Date_E at 118. Each value is therefore a
        ''' position in the combined list, not a position among text boxes alone.
        ''' </summary>
        Txt_JisyaDenpyouNo
        Txt_GrantDay
        Txt_GrantNo
        Txt_ReferenceNo
        Txt_GrantTantousya_LinkNo
        Txt_Tantousya_Name
        Txt_Entrepreneur_LinkNo
        Txt_Entrepreneur_Name
        Txt_Entrepreneur_ZipCode
        Txt_Entrepreneur_TelNo
        Txt_Entrepreneur_Address1
        Txt_Entrepreneur_Address2
        Txt_Office_LinkNo
        Txt_Office_Name
        Txt_Office_ZipCode
        Txt_Office_TelNo
        Txt_Office_Address1
        Txt_Office_Address2
        Txt_IndustrialWaste_Kind1
        Txt_IndustrialWaste_Kind2
        Txt_IndustrialWaste_Suu
        Txt_IndustrialWaste_Nisugata
        Txt_IndustrialWaste_Name
        ''' <summary>
        ''' The first check box sits at 23 because it follows 23 text fields. From here on, a Txt_
        ''' member's value is larger than the number of text boxes before it. For example,
        ''' Txt_IndustrialWaste_YuugaiBussitu is 24 but has 23 text fields before it.
        ''' </summary>
        Chk_IndustrialWaste_YuugaiBussitu_Syasen
        Txt_IndustrialWaste_YuugaiBussitu
        Txt_IndustrialWaste_SyobunHouhou
        Chk_IntermediateTreatmentIndustrialWaste_1
        Chk_IntermediateTreatmentIndustrialWaste_2
        Chk_IntermediateTreatmentIndustrialWaste_Syasen
        Txt_IntermediateTreatmentIndustrialWaste_Name
        Txt_PlaceFinalDisposal_LinkNo
        Txt_PlaceFinalDisposal_Name
        Chk_PlaceFinalDisposal_1
        Chk_PlaceFinalDisposal_2
        Txt_PlaceFinalDisposal_Address
        Chk_ConveyanceTrustee_1_Syasen
        Txt_ConveyanceTrustee_1_LinkNo
        Txt_ConveyanceTrustee_1_Name
        Txt_ConveyanceTrustee_1_ZipCode
        Txt_ConveyanceTrustee_1_Tel
        Txt_ConveyanceTrustee_1_Address1
        Txt_ConveyanceTrustee_1_Address2
        Chk_ConveyanceTrustee_1_Office_Syasen
        Chk_ConveyanceTrustee_1_Office_DisposalInstitution
        Chk_ConveyanceTrustee_1_Office_TransshipmentStorage
        Txt_ConveyanceTrustee_1_Office_LinkNo
        Txt_ConveyanceTrustee_1_Office_Name
        Txt_ConveyanceTrustee_1_Office_ZipCode
        Txt_ConveyanceTrustee_1_Office_Tel
        Txt_ConveyanceTrustee_1_Office_Address1
        Txt_ConveyanceTrustee_1_Office_Address2
        Chk_ConveyanceTrustee_2_Syasen
        Txt_ConveyanceTrustee_2_LinkNo
        Txt_ConveyanceTrustee_2_Name
        Txt_ConveyanceTrustee_2_ZipCode
        Txt_ConveyanceTrustee_2_Tel
        Txt_ConveyanceTrustee_2_Address1
        Txt_ConveyanceTrustee_2_Address2
        Chk_ConveyanceTrustee_2_Office_Syasen
        Chk_ConveyanceTrustee_2_Office_DisposalInstitution
        Chk_ConveyanceTrustee_2_Office_TransshipmentStorage
        Txt_ConveyanceTrustee_2_Office_LinkNo
        Txt_ConveyanceTrustee_2_Office_Name
        Txt_ConveyanceTrustee_2_Office_ZipCode
        Txt_ConveyanceTrustee_2_Office_Tel
        Txt_ConveyanceTrustee_2_Office_Address1
        Txt_ConveyanceTrustee_2_Office_Address2
        Chk_ConveyanceTrustee_3_Syasen
        Txt_ConveyanceTrustee_3_LinkNo
        Txt_ConveyanceTrustee_3_Name
        Txt_ConveyanceTrustee_3_ZipCode
        Txt_ConveyanceTrustee_3_Tel
        Txt_ConveyanceTrustee_3_Address1
        Txt_ConveyanceTrustee_3_Address2
        Chk_ConveyanceTrustee_3_Office_Syasen
        Chk_ConveyanceTrustee_3_Office_DisposalInstitution
        Chk_ConveyanceTrustee_3_Office_TransshipmentStorage
        Txt_ConveyanceTrustee_3_Office_LinkNo
        Txt_ConveyanceTrustee_3_Office_Name
        Txt_ConveyanceTrustee_3_Office_ZipCode
        Txt_ConveyanceTrustee_3_Office_Tel
        Txt_ConveyanceTrustee_3_Office_Address1
        Txt_ConveyanceTrustee_3_Office_Address2
        Chk_DisposalTrustee_Syasen
        Txt_DisposalTrustee_LinkNo
        Txt_DisposalTrustee_Name
        Txt_DisposalTrustee_ZipCode
        Txt_DisposalTrustee_Tel
        Txt_DisposalTrustee_Address1
        Txt_DisposalTrustee_Address2
        Chk_TrustOfConveyance_1_Syasen
        Txt_TrustOfConveyance_1_Name1
        Txt_TrustOfConveyance_1_Name2
        Txt_TrustOfConveyance_1_Date
        Txt_TrustOfConveyance_1_Suu
        Chk_TrustOfConveyance_2_Syasen
        Txt_TrustOfConveyance_2_Name1
        Txt_TrustOfConveyance_2_Name2
        Txt_TrustOfConveyance_2_Date
        Txt_TrustOfConveyance_2_Suu
        Chk_TrustOfConveyance_3_Syasen
        Txt_TrustOfConveyance_3_Name1
        Txt_TrustOfConveyance_3_Name2
        Txt_TrustOfConveyance_3_Date
        Txt_TrustOfConveyance_3_Suu
        Chk_CommissionOfDisposal_Syasen
        Txt_CommissionOfDisposal_Name1
        Txt_CommissionOfDisposal_Name2
        Txt_CommissionOfDisposal_Date1
        Txt_CommissionOfDisposal_Date2
        Txt_PlaceWhichPerformedFinalDisposal_LinkNo
        Txt_PlaceWhichPerformedFinalDisposal_Name
        Txt_PlaceWhichPerformedFinalDisposal_Address
        Txt_Bikou
        Txt_CollationCheck_Date_B2
        Txt_CollationCheck_Date_B4
        Txt_CollationCheck_Date_B6
        Txt_CollationCheck_Date_D
        Txt_CollationCheck_Date_E
        ''' <summary>
        ''' Unlike the other TextIndex enumerations, the counts here are written as literals rather
        ''' than derived from StartIndex and MaxIndex.
        ''' </summary>
        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_CollationCheck_Date_E
        ''' <summary>
        ''' MaxIndex - StartIndex + 1 would be 118 - 0 + 1 = 119, which is these 96 text fields plus
        ''' the 23 check boxes counted below. Adding a Txt_ or Chk_ member means updating the
        ''' matching literal by hand, or the counts stop adding up to 119 plus the additions.
        ''' </summary>
        TextBoxCount = 96
        CheckBoxCount = 23

    End Enum
    '--- NSD関連処理 ---------------------------------------------------------------------
    '--- NSDタグの固定値定義 ---
    Public Enum NSD_NecessaryInput_Style
        ''' <summary>
        ''' The values are implicit: Style_OFF 0, Style_ON 1, Style_FixON 2, Style_FixOFF 3. If
        ''' these numbers are stored or compared as integers, inserting a member or changing the
        ''' order changes what existing numbers mean.
        ''' </summary>
        Style_OFF
        Style_ON
        Style_FixON
        Style_FixOFF
    End Enum

    ''' <summary>
    ''' Every GroupNo and Skip_GroupNo enumeration is Private, so only the code of this class, in
    ''' any of its partial declarations, can name them. All of them start at 1, so a variable of one
    ''' of these types left at its default value 0 matches no named group.
    ''' </summary>
    Private Enum NSD_PG_CustomerCommon_GroupNo
        Group_Address = 1
    End Enum
    Private Enum NSD_PG_CustomerGyousai_GroupNo
        Group_Otodoke = 1
    End Enum
    ''' <summary>
    ''' The same groups appear one higher in NSD_PG_Uriage_Header_Kashi_Info_GroupNo, because
    ''' Group_Customer takes 1 there. For example, Group_Otodoke is 3 here and 4 there, so a number
    ''' from one cannot be used as the other.
    ''' </summary>
    Private Enum NSD_PG_CustomerKashi_GroupNo
        Group_1Code = 1
        Group_3Code = 2
        Group_Otodoke = 3
        Group_ChainCode = 4
    End Enum
    ''' <summary>
    ''' This list runs 1 to 12 with Group_Address first. The goods counterpart below drops the
    ''' address group and numbers its groups one lower: Group_Kashi is 7 here and 6 in
    ''' NSD_PG_Goods_Info_Skip_GroupNo.
    ''' </summary>
    Private Enum NSD_PG_Customer_Info_Skip_GroupNo
        Group_Address = 1
        Group_SeikyuInfo = 2
        Group_OtherInfo = 3
        Group_Hyakaten1 = 4
        Group_Hyakaten2 = 5
        Group_Kagu = 6
        Group_Kashi = 7
        Group_Gyousai = 8
        Group_TypeC = 9
        Group_TypeE = 10
        Group_Sports = 11
        Group_Turnaround = 12
    End Enum
    ''' <summary>
    ''' Three groups numbered 1 to 3, in the order of their names.
    ''' </summary>
    Private Enum NSD_PG_GoodsCommon_GroupNo
        Group_Bunrui1 = 1
        Group_Bunrui2 = 2
        Group_Bunrui3 = 3
    End Enum
    ''' <summary>
    ''' Group_TankaInfo takes 1, so the shared groups from Group_OtherInfo to Group_Turnaround run 2
    ''' to 11 here, against 3 to 12 in the customer skip list.
    ''' </summary>
    Private Enum NSD_PG_Goods_Info_Skip_GroupNo
        Group_TankaInfo = 1
        Group_OtherInfo = 2
        Group_Hyakaten1 = 3
        Group_Hyakaten2 = 4
        Group_Kagu = 5
        Group_Kashi = 6
        Group_Gyousai = 7
        Group_TypeC = 8
        Group_TypeE = 9
        Group_Sports = 10
        Group_Turnaround = 11
    End Enum
    ''' <summary>
    ''' This enumeration and the Skip_GroupNo one after it are numbered separately.
    ''' Group_Entrepreneur and Group_Office match (2 and 3), but
    ''' Group_IntermediateTreatmentIndustrialWaste is 10 here and 7 in the skip list.
    ''' </summary>
    Private Enum NSD_PG_Manifest_IndustrialWaste_A_Nonstop_Info_GroupNo
        Group_GrantTantousya = 1
        Group_Entrepreneur = 2
        Group_Office = 3
        Group_Surryou = 4
        Group_Nisugata = 5
        Group_SangyouHaikibutu_Name = 6
        Group_YuugaiBussitu = 7
        Group_SyobunHouhou = 8
        Group_Bikou = 9
        Group_IntermediateTreatmentIndustrialWaste = 10
        Group_PlaceFinalDisposal = 11
        Group_ConveyanceTrustee = 12
        Group_ConveyanceTrustee_Office = 13
        Group_DisposalTrustee = 14
        Group_DisposalTrustee_Transshipment = 15
        Group_TrustOfConveyance_Name1 = 16
        Group_TrustOfConveyance_Name2 = 17
        Group_CommissionOfDisposal_Name1 = 18
        Group_CommissionOfDisposal_Name2 = 19
        Group_PlaceWhichPerformedFinalDisposal = 20
    End Enum
    ''' <summary>
    ''' Sixteen skip groups, 1 to 16, ending with Group_CollationCheck_Day.
    ''' </summary>
    Private Enum NSD_PG_Manifest_IndustrialWaste_A_Nonstop_Info_Skip_GroupNo
        Group_Grant = 1
        Group_Entrepreneur = 2
        Group_Office = 3
        Group_IndustrialWaste_Kind1 = 4
        Group_IndustrialWaste_Kind2 = 5
        Group_Kind = 6
        Group_IntermediateTreatmentIndustrialWaste = 7
        Group_PlaceFinalDisposal = 8
        Group_ConveyanceTrustee = 9
        Group_ConveyanceTrustee_Office = 10
        Group_DisposalTrustee = 11
        Group_DisposalTrustee_Transshipment = 12
        Group_TrustOfConveyance_Name1 = 13
        Group_CommissionOfDisposal_Name1 = 14
        Group_PlaceWhichPerformedFinalDisposal = 15
        Group_CollationCheck_Day = 16
    End Enum
    ''' <summary>
    ''' Twenty-eight groups, each value used once. The three numbered conveyance trustees and their
    ''' offices take consecutive pairs from 12 to 17.
    ''' </summary>
    Private Enum NSD_PG_Manifest_IndustrialWaste_A_Transshipment_Info_GroupNo
        Group_GrantTantousya = 1
        Group_Entrepreneur = 2
        Group_Office = 3
        Group_IndustrialWaste_Kind = 4
        Group_IndustrialWaste_Suu = 5
        Group_IndustrialWaste_Nisugata = 6
        Group_IndustrialWaste_Name = 7
        Group_IndustrialWaste_YuugaiBussitu = 8
        Group_IndustrialWaste_SyobunHouhou = 9
        Group_IntermediateTreatmentIndustrialWaste_Name = 10
        Group_PlaceFinalDisposal = 11
        Group_ConveyanceTrustee_1 = 12
        Group_ConveyanceTrustee_1_Office = 13
        Group_ConveyanceTrustee_2 = 14
        Group_ConveyanceTrustee_2_Office = 15
        Group_ConveyanceTrustee_3 = 16
        Group_ConveyanceTrustee_3_Office = 17
        Group_DisposalTrustee = 18
        Group_TrustOfConveyance_1_Name1 = 19
        Group_TrustOfConveyance_1_Name2 = 20
        Group_TrustOfConveyance_2_Name1 = 21
        Group_TrustOfConveyance_2_Name2 = 22
        Group_TrustOfConveyance_3_Name1 = 23
        Group_TrustOfConveyance_3_Name2 = 24
        Group_CommissionOfDisposal_Name2 = 25
        Group_CommissionOfDisposal_Name1 = 26
        Group_PlaceWhichPerformedFinalDisposal = 27
        Group_Bikou = 28
    End Enum
    ''' <summary>
    ''' Nineteen skip groups. Here all the industrial waste fields fall under the single
    ''' Group_IndustrialWaste at 4, while the non-skip list above splits them into values 4 to 9.
    ''' </summary>
    Private Enum NSD_PG_Manifest_IndustrialWaste_A_Transshipment_Info_Skip_GroupNo
        Group_Grant = 1
        Group_Entrepreneur = 2
        Group_Office = 3
        Group_IndustrialWaste = 4
        Group_IntermediateTreatmentIndustrialWaste = 5
        Group_PlaceFinalDisposal = 6
        Group_ConveyanceTrustee_1 = 7
        Group_ConveyanceTrustee_1_Office = 8
        Group_ConveyanceTrustee_2 = 9
        Group_ConveyanceTrustee_2_Office = 10
        Group_ConveyanceTrustee_3 = 11
        Group_ConveyanceTrustee_3_Office = 12
        Group_DisposalTrustee = 13
        Group_TrustOfConveyance_1 = 14
        Group_TrustOfConveyance_2 = 15
        Group_TrustOfConveyance_3 = 16
        Group_CommissionOfDisposal = 17
        Group_PlaceWhichPerformedFinalDisposal = 18
        Group_CollationCheck_Date = 19
    End Enum
    ''' <summary>
    ''' Twenty-three groups, 1 to 23. Each of the two conveyance trustees has a trustee group, a car
    ''' group and two name groups in consecutive values (6 to 9 and 10 to 13).
    ''' </summary>
    Private Enum NSD_PG_Manifest_IndustrialWaste_Construction_Relation_Waste_Data_Info_GroupNo
        Group_GrantTantousya = 1
        Group_Entrepreneur = 2
        Group_Office = 3
        Group_IntermediateTreatmentIndustrialWaste_Name = 4
        Group_PlaceFinalDisposal = 5
        Group_ConveyanceTrustee_1 = 6
        Group_ConveyanceTrustee_1_Car = 7
        Group_ConveyanceTrustee_1_Name1 = 8
        Group_ConveyanceTrustee_1_Name2 = 9
        Group_ConveyanceTrustee_2 = 10
        Group_ConveyanceTrustee_2_Car = 11
        Group_ConveyanceTrustee_2_Name1 = 12
        Group_ConveyanceTrustee_2_Name2 = 13
        Group_ConveyanceTrustee_Office = 14
        Group_DisposalTrustee = 15
        Group_Transshipment = 16
        Group_CommissionOfDisposal_1_Name1 = 17
        Group_CommissionOfDisposal_1_Name2 = 18
        Group_CommissionOfDisposal_2_Name1 = 19
        Group_CommissionOfDisposal_2_Name2 = 20
        Group_ConveyanceTrustee_Office_FinalDisposal_Name = 21
        Group_ConveyanceTrustee_Office_FinalDisposal = 22
        Group_Bikou = 23
    End Enum
    ''' <summary>
    ''' Twenty-six skip groups. Group_GrantTantousya is 2 here but 1 in the non-skip list above,
    ''' because Group_Grant takes 1.
    ''' </summary>
    Private Enum NSD_PG_Manifest_IndustrialWaste_Construction_Relation_Waste_Data_Info_Skip_GroupNo
        Group_Grant = 1
        Group_GrantTantousya = 2
        Group_Entrepreneur = 3
        Group_Office = 4
        Group_IndustrialWaste_StableType = 5
        Group_IndustrialWaste_ManagedType = 6
        Group_IndustrialWaste_ManagesSpecially = 7
        Group_IndustrialWaste_Form = 8
        Group_IndustrialWaste_Nisugata = 9
        Group_IntermediateTreatmentIndustrialWaste = 10
        Group_PlaceFinalDisposal = 11
        Group_ConveyanceTrustee_1 = 12
        Group_ConveyanceTrustee_1_1 = 13
        Group_ConveyanceTrustee_2 = 14
        Group_ConveyanceTrustee_2_2 = 15
        Group_ConveyanceTrustee_Office = 16
        Group_ConveyanceTrustee_Office_IntermediateTreatment = 17
        Group_ConveyanceTrustee_Office_FinalDisposal = 18
        Group_DisposalTrustee = 19
        Group_Transshipment = 20
        Group_CommissionOfDisposal_1 = 21
        Group_CommissionOfDisposal_2 = 22
        Group_ConveyanceTrustee_Office_FinalDisposal2 = 23
        Group_ConveyanceTrustee_Office_FinalDisposal3 = 24
        Group_Bikou = 25
        Group_CollationCheck_Date = 26
    End Enum
    ''' <summary>
    ''' Six groups. Group_DischargeEntrepreneur is 1 here and 2 in the skip list below, where
    ''' Group_Create comes first.
    ''' </summary>
    Private Enum NSD_PG_Manifest_Wastes_Info_GroupNo
        Group_DischargeEntrepreneur = 1
        Group_DischargeEntrepreneur_Place = 2
        Group_GrantTantousya = 3
        Group_Collection = 4
        Group_Collection_Driver = 5
        Group_Collection_Car = 6
    End Enum
    ''' <summary>
    ''' Six skip groups, 1 to 6, ending with Group_Collection.
    ''' </summary>
    Private Enum NSD_PG_Manifest_Wastes_Info_Skip_GroupNo
        Group_Create = 1
        Group_DischargeEntrepreneur = 2
        Group_DischargeEntrepreneur_Place = 3
        Group_GrantTantousya = 4
        Group_Quantity = 5
        Group_Collection = 6
    End Enum
    ''' <summary>
    ''' A single group with value 1. The matching skip list below has two values, 1 and 2.
    ''' </summary>
    Private Enum NSD_PG_NyuukinDenpyouMeisai_GroupNo
        Group_Kbn = 1
    End Enum
    Private Enum NSD_PG_NyuukinDenpyouMeisai_Skip_GroupNo
        Group_Gyo = 1
        Group_GyoContent = 2
    End Enum
    ''' <summary>
    ''' Group_Customer 1 and Group_Tantousya 2.
    ''' </summary>
    Private Enum NSD_PG_NyuukinDenpyou_GroupNo
        Group_Customer = 1
        Group_Tantousya = 2
    End Enum
    ''' <summary>
    ''' Group_Customer is 1 here too, but the enumerations are separate types, so a value from one
    ''' is converted, not shared.
    ''' </summary>
    Private Enum NSD_PG_OtodokeInfo_GroupNo
        Group_Customer = 1
        Group_Address = 2
    End Enum
    Private Enum NSD_PG_PBInfo_GroupNo
        Group_Gyousyu = 1
    End Enum
    ''' <summary>
    ''' Each Uriage skip list in this file numbers Group_Header 1, Group_Meisai 2 and Group_Footer
    ''' 3. Under Option Strict, passing one of them where another is expected still needs an
    ''' explicit conversion even though the numbers match.
    ''' </summary>
    Private Enum NSD_PG_Uriage_Gyousai_Info_Skip_GroupNo
        Group_Header = 1
        Group_Meisai = 2
        Group_Footer = 3
    End Enum
    ''' <summary>
    ''' The Header GroupNo lists all start with Group_Customer at 1. Only the Gyousai, Hyakaten01
    ''' and Kashi layouts add further groups.
    ''' </summary>
    Private Enum NSD_PG_Uriage_Header_Gyousai_Info_GroupNo
        Group_Customer = 1
        Group_Otodokesaki = 2
    End Enum
    Private Enum NSD_PG_Uriage_Header_Hyakaten01_Info_GroupNo
        Group_Customer = 1
        Group_Header_Customer = 2
    End Enum
    Private Enum NSD_PG_Uriage_Header_Hyakaten02_Info_GroupNo
        Group_Customer = 1
    End Enum
    Private Enum NSD_PG_Uriage_Header_Kagu_Info_GroupNo
        Group_Customer = 1
    End Enum
    ''' <summary>
    ''' Group_Customer takes 1, so the Kashi code groups run 2 to 5, one above their values in
    ''' NSD_PG_CustomerKashi_GroupNo.
    ''' </summary>
    Private Enum NSD_PG_Uriage_Header_Kashi_Info_GroupNo
        Group_Customer = 1
        Group_1Code = 2
        Group_3Code = 3
        Group_Otodoke = 4
        Group_ChainCode = 5
    End Enum
    Private Enum NSD_PG_Uriage_Header_Sports_Info_GroupNo
        Group_Customer = 1
    End Enum
    Private Enum NSD_PG_Uriage_Header_Turnaround_Info_GroupNo
        Group_Customer = 1
    End Enum
    Private Enum NSD_PG_Uriage_Header_TypeC_Info_GroupNo
        Group_Customer = 1
    End Enum
    Private Enum NSD_PG_Uriage_Header_TypeE_Info_GroupNo
        Group_Customer = 1
    End Enum
    Private Enum NSD_PG_Uriage_Hyakaten01_Info_Skip_GroupNo
        Group_Header = 1
        Group_Meisai = 2
        Group_Footer = 3
    End Enum
    Private Enum NSD_PG_Uriage_Hyakaten02_Info_Skip_GroupNo
        Group_Header = 1
        Group_Meisai = 2
        Group_Footer = 3
    End Enum
    Private Enum NSD_PG_Uriage_Kagu_Info_Skip_GroupNo
        Group_Header = 1
        Group_Meisai = 2
        Group_Footer = 3
    End Enum
    Private Enum NSD_PG_Uriage_Kashi_Info_Skip_GroupNo
        Group_Header = 1
        Group_Meisai = 2
        Group_Footer = 3
    End Enum
    ''' <summary>
    ''' Each Meisai GroupNo list has only Group_Goods at 1. Each Meisai skip list has Group_Gyo 1
    ''' and Group_GyoContent 2.
    ''' </summary>
    Private Enum NSD_PG_Uriage_Meisai_Gyousai_Info_GroupNo
        Group_Goods = 1
    End Enum
    Private Enum NSD_PG_Uriage_Meisai_Gyousai_Info_Skip_GroupNo
        Group_Gyo = 1
        Group_GyoContent = 2
    End Enum
    Private Enum NSD_PG_Uriage_Meisai_Hyakaten01_Info_GroupNo
        Group_Goods = 1
    End Enum
    Private Enum NSD_PG_Uriage_Meisai_Hyakaten01_Info_Skip_GroupNo
        Group_Gyo = 1
        Group_GyoContent = 2
    End Enum
    Private Enum NSD_PG_Uriage_Meisai_Hyakaten02_Info_GroupNo
        Group_Goods = 1
    End Enum
    Private Enum NSD_PG_Uriage_Meisai_Hyakaten02_Info_Skip_GroupNo
        Group_Gyo = 1
        Group_GyoContent = 2
    End Enum
    Private Enum NSD_PG_Uriage_Meisai_Kagu_Info_GroupNo
        Group_Goods = 1
    End Enum
    Private Enum NSD_PG_Uriage_Meisai_Kagu_Info_Skip_GroupNo
        Group_Gyo = 1
        Group_GyoContent = 2
    End Enum
    Private Enum NSD_PG_Uriage_Meisai_Kashi_Info_GroupNo
        Group_Goods = 1
    End Enum
    Private Enum NSD_PG_Uriage_Meisai_Kashi_Info_Skip_GroupNo
        Group_Gyo = 1
        Group_GyoContent = 2
    End Enum
    Private Enum NSD_PG_Uriage_Meisai_Sports_Info_GroupNo
        Group_Goods = 1
    End Enum
    Private Enum NSD_PG_Uriage_Meisai_Sports_Info_Skip_GroupNo
        Group_Gyo = 1
        Group_GyoContent = 2
    End Enum
    Private Enum NSD_PG_Uriage_Meisai_Turnaround_Info_GroupNo
        Group_Goods = 1
    End Enum
    Private Enum NSD_PG_Uriage_Meisai_Turnaround_Info_Skip_GroupNo
        Group_Gyo = 1
        Group_GyoContent = 2
    End Enum
    Private Enum NSD_PG_Uriage_Meisai_TypeC_Info_GroupNo
        Group_Goods = 1
    End Enum
    Private Enum NSD_PG_Uriage_Meisai_TypeC_Info_Skip_GroupNo
        Group_Gyo = 1
        Group_GyoContent = 2
    End Enum
    Private Enum NSD_PG_Uriage_Meisai_TypeE_Info_GroupNo
        Group_Goods = 1
    End Enum
    Private Enum NSD_PG_Uriage_Meisai_TypeE_Info_Skip_GroupNo
        Group_Gyo = 1
        Group_GyoContent = 2
    End Enum
    Private Enum NSD_PG_Uriage_Sports_Info_Skip_GroupNo
        Group_Header = 1
        Group_Meisai = 2
        Group_Footer = 3
    End Enum
    Private Enum NSD_PG_Uriage_Turnaround_Info_Skip_GroupNo
        Group_Header = 1
        Group_Meisai = 2
        Group_Footer = 3
    End Enum
    Private Enum NSD_PG_Uriage_TypeC_Info_Skip_GroupNo
        Group_Header = 1
        Group_Meisai = 2
        Group_Footer = 3
    End Enum
    ''' <summary>
    ''' Header 1, Meisai 2, Footer 3, the same numbering as the other Uriage skip lists.
    ''' </summary>
    Private Enum NSD_PG_Uriage_TypeE_Info_Skip_GroupNo
        Group_Header = 1
        Group_Meisai = 2
        Group_Footer = 3
    End Enum

#End Region
End Class
