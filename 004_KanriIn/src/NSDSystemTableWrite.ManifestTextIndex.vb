' Nested enums give each input screen a numbered field layout and number the field groups those
' screens use. Each *_TextIndex enum numbers its fields from 0 in declaration order. It ends with
' the alias members StartIndex, MaxIndex, TextBoxCount and CheckBoxCount, which describe that
' range. The short layouts compute TextBoxCount as MaxIndex - StartIndex + 1, while the three
' manifest layouts mix Txt_ and Chk_ members and state both counts as literals that add up to the
' same span. The private *_GroupNo enums number groups from 1, and the same member name can carry
' different values in different group enums.
Partial Public Class NSDSystemTableWrite
    Implements IDisposable


    ''' <summary>
    ''' Fields are numbered 0 to 18. MaxIndex is bound to Txt_DataInputLastDay, so a new field is
    ''' counted only if it goes before that member; TextBoxCount then follows on its own (19 now, 20
    ''' after one insertion).
    ''' </summary>
    Public Enum NSD_PBInfo_TextIndex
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

        ''' <summary>
        ''' The aliases reuse existing values: StartIndex and CheckBoxCount are both 0, the same as
        ''' Txt_No, so turning 0 back into a name may give any of the three. A loop from StartIndex
        ''' to MaxIndex visits each field exactly once, whereas the enum's full name list also holds
        ''' the aliases.
        ''' </summary>
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        ''' <summary>
        ''' 18 - 0 + 1 = 19, one per field, as no member here is a checkbox.
        ''' </summary>
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum
    ''' <summary>
    ''' Seven fields, 0 to 6, so TextBoxCount is 7. It has the same names and values as
    ''' NSD_Nisugata_TextIndex but is a separate type.
    ''' </summary>
    Public Enum NSD_Kind_TextIndex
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
    ''' <summary>
    ''' Same shape as NSD_Kind_TextIndex: fields 0 to 6, MaxIndex 6, TextBoxCount 7, CheckBoxCount
    ''' 0.
    ''' </summary>
    Public Enum NSD_Nisugata_TextIndex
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
    ''' <summary>
    ''' Six fields numbered 0 to 5, so MaxIndex is 5 and TextBoxCount is 6.
    ''' </summary>
    Public Enum NSD_NyuukinStyle_TextIndex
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

    ''' <summary>
    ''' Three values, 0 to 2, whose names match the count aliases of the TextIndex enums. In every
    ''' TextIndex enum here TextBoxCount plus CheckBoxCount equals MaxIndex - StartIndex + 1, so an
    ''' all-fields figure is their sum (96 + 23 = 119 for the A transshipment manifest).
    ''' </summary>
    Public Enum NSD_MAX_INDEX_STYLE
        Style_All
        Style_TextBoxCount
        Style_CheckBoxCount
    End Enum

    ''' <summary>
    ''' Four values, 0 to 3. Style_OFF is 0 and so is the value of an unset variable of this type.
    ''' </summary>
    Public Enum NSD_NecessaryInput_Style
        Style_OFF
        Style_ON
        Style_FixON
        Style_FixOFF
    End Enum


    ''' <summary>
    ''' 伝票入力
    ''' </summary>
    Public Enum NSD_NyuukinDenpyou_TextIndex
        ''' <summary>
        ''' Slip fields are numbered 0 to 10, with Txt_MeisaiID at 9, so TextBoxCount is 11.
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

        ''' <summary>
        ''' Txt_DataInputLastDay stays last because MaxIndex refers to it. A field added after it
        ''' would fall outside StartIndex to MaxIndex.
        ''' </summary>
        Txt_DataInputLastDay

        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0

        ''' <summary>
        ''' MaxMeisaiCount is a count, not a field position. Its value 6 is also that of
        ''' Txt_NyukinTantousyaName, so it does not index this layout. A member added after it would
        ''' implicitly take 7, the value of Txt_Memo.
        ''' </summary>
        MaxMeisaiCount = 6
    End Enum

    ''' <summary>
    ''' 入金明細入力
    ''' </summary>
    Public Enum NSD_NyuukinMeisai_TextIndex
        ''' <summary>
        ''' Fields 0 to 7, so MaxIndex is 7 and TextBoxCount is 8.
        ''' </summary>
        Txt_NyukinDenpyou_LinkNo
        Txt_GyouNo

        ''' <summary>
        ''' The five members from here through Txt_Memo hold values 2 to 6.
        ''' </summary>
        Txt_NyukinStyle_LinkNo
        Txt_NyukinStyleName
        Txt_NyukinMoney
        Txt_Day
        Txt_Memo

        Txt_DataInputLastDay

        StartIndex = Txt_NyukinDenpyou_LinkNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0

        ''' <summary>
        ''' 5 is the span from Txt_NyukinStyle_LinkNo (2) to Txt_Memo (6): 6 - 2 + 1. It is a
        ''' literal, so inserting a field into that block does not change it. It also equals the
        ''' value of Txt_Day.
        ''' </summary>
        DenpyouInputTextCount = 5
    End Enum

    ''' <summary>
    ''' お届け情報
    ''' </summary>
    Public Enum NSD_OtodokeInfo_TextIndex
        ''' <summary>
        ''' Twelve fields, 0 to 11. Txt_CustomerLinkID comes first, so Txt_No is 1 here rather than
        ''' 0 as in the other layouts, and StartIndex resolves through Txt_CustomerLinkID.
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
    ''' <summary>
    ''' マニフェストＡ（B2）
    ''' </summary>
    Public Enum NSD_Manifest_IndustrialWaste_A_Transshipment_Info_TextIndex
        ''' <summary>
        ''' Fields 0 to 118 in screen order, with 23 Chk_ members mixed among 96 Txt_ members. Only
        ''' the prefix, not the position, tells a check field from a text field; for instance
        ''' Chk_IndustrialWaste_YuugaiBussitu_Syasen sits at 23 between Txt_ members.
        ''' </summary>
        Txt_JisyaDenpyouNo          'Text

        Txt_GrantDay                'Day
        Txt_GrantNo                 'Text
        Txt_ReferenceNo             'Text
        Txt_GrantTantousya_LinkNo   'Link
        Txt_Tantousya_Name   'Text 

        'Ｂ２
        Txt_Entrepreneur_LinkNo     'Link
        Txt_Entrepreneur_Name       'Text
        Txt_Entrepreneur_ZipCode    'Text
        Txt_Entrepreneur_TelNo      'Text
        Txt_Entrepreneur_Address1   'Text
        Txt_Entrepreneur_Address2   'Text

        Txt_Office_LinkNo           'Link
        Txt_Office_Name             'Text
        Txt_Office_ZipCode          'Text
        Txt_Office_TelNo            'Text
        Txt_Office_Address1         'Text
        Txt_Office_Address2         'Text
        ''' <summary>
        ''' From here the numbering goes on past the Office block's 12 to 17, so the first
        ''' waste-kind field is 18.
        ''' </summary>
        Txt_IndustrialWaste_Kind1   'Text
        Txt_IndustrialWaste_Kind2   'Text
        Txt_IndustrialWaste_Suu     'Text
        Txt_IndustrialWaste_Nisugata    'Text
        Txt_IndustrialWaste_Name    'Text
        Chk_IndustrialWaste_YuugaiBussitu_Syasen    'Text 
        Txt_IndustrialWaste_YuugaiBussitu    'Text
        Txt_IndustrialWaste_SyobunHouhou    'Text
        Chk_IntermediateTreatmentIndustrialWaste_1  'Swicth
        Chk_IntermediateTreatmentIndustrialWaste_2  'Swicth
        Chk_IntermediateTreatmentIndustrialWaste_Syasen  'Text
        Txt_IntermediateTreatmentIndustrialWaste_Name  'Text
        Txt_PlaceFinalDisposal_LinkNo   'Link
        Txt_PlaceFinalDisposal_Name     'Text
        Chk_PlaceFinalDisposal_1       'Switch
        Chk_PlaceFinalDisposal_2      'Switch
        Txt_PlaceFinalDisposal_Address     'Text
        ''' <summary>
        ''' Each conveyance trustee block opens with a Chk_ member. Trustee 1 starts at 35, trustee
        ''' 2 at 51 and trustee 3 at 67, a stride of 16.
        ''' </summary>
        Chk_ConveyanceTrustee_1_Syasen      'Text
        Txt_ConveyanceTrustee_1_LinkNo      'Link
        Txt_ConveyanceTrustee_1_Name        'Text
        Txt_ConveyanceTrustee_1_ZipCode     'Text
        Txt_ConveyanceTrustee_1_Tel         'Text
        Txt_ConveyanceTrustee_1_Address1    'Text
        Txt_ConveyanceTrustee_1_Address2    'Text
        Chk_ConveyanceTrustee_1_Office_Syasen   'Text
        Chk_ConveyanceTrustee_1_Office_DisposalInstitution     'Switch
        Chk_ConveyanceTrustee_1_Office_TransshipmentStorage     'Switch
        Txt_ConveyanceTrustee_1_Office_LinkNo    'Link
        Txt_ConveyanceTrustee_1_Office_Name     'Text
        Txt_ConveyanceTrustee_1_Office_ZipCode       'Text
        Txt_ConveyanceTrustee_1_Office_Tel           'Text
        Txt_ConveyanceTrustee_1_Office_Address1         'Text
        Txt_ConveyanceTrustee_1_Office_Address2         'Text
        Chk_ConveyanceTrustee_2_Syasen   'Text
        Txt_ConveyanceTrustee_2_LinkNo    'Link
        Txt_ConveyanceTrustee_2_Name     'Text
        Txt_ConveyanceTrustee_2_ZipCode       'Text
        Txt_ConveyanceTrustee_2_Tel         'Text
        Txt_ConveyanceTrustee_2_Address1         'Text
        Txt_ConveyanceTrustee_2_Address2         'Text
        Chk_ConveyanceTrustee_2_Office_Syasen   'Text
        Chk_ConveyanceTrustee_2_Office_DisposalInstitution     'Switch
        Chk_ConveyanceTrustee_2_Office_TransshipmentStorage   'Switch

        Txt_ConveyanceTrustee_2_Office_LinkNo    'Link
        Txt_ConveyanceTrustee_2_Office_Name     'Text
        Txt_ConveyanceTrustee_2_Office_ZipCode       'Text
        Txt_ConveyanceTrustee_2_Office_Tel           'Text
        Txt_ConveyanceTrustee_2_Office_Address1         'Text
        Txt_ConveyanceTrustee_2_Office_Address2         'Text

        Chk_ConveyanceTrustee_3_Syasen   'Text
        Txt_ConveyanceTrustee_3_LinkNo    'Link
        Txt_ConveyanceTrustee_3_Name     'Text
        Txt_ConveyanceTrustee_3_ZipCode       'Text
        Txt_ConveyanceTrustee_3_Tel         'Text
        Txt_ConveyanceTrustee_3_Address1         'Text
        Txt_ConveyanceTrustee_3_Address2         'Text
        Chk_ConveyanceTrustee_3_Office_Syasen   'Text
        Chk_ConveyanceTrustee_3_Office_DisposalInstitution     'Switch
        Chk_ConveyanceTrustee_3_Office_TransshipmentStorage    'Switch
        Txt_ConveyanceTrustee_3_Office_LinkNo    'Link
        Txt_ConveyanceTrustee_3_Office_Name     'Text
        Txt_ConveyanceTrustee_3_Office_ZipCode       'Text
        Txt_ConveyanceTrustee_3_Office_Tel           'Text
        Txt_ConveyanceTrustee_3_Office_Address1         'Text
        Txt_ConveyanceTrustee_3_Office_Address2         'Text

        ''' <summary>
        ''' The disposal trustee block, 83 to 89, has seven members and no Office sub-block, unlike
        ''' the trustee blocks.
        ''' </summary>
        Chk_DisposalTrustee_Syasen   'Text
        Txt_DisposalTrustee_LinkNo    'Link
        Txt_DisposalTrustee_Name     'Text
        Txt_DisposalTrustee_ZipCode       'Text
        Txt_DisposalTrustee_Tel         'Text
        Txt_DisposalTrustee_Address1         'Text
        Txt_DisposalTrustee_Address2         'Text
        ''' <summary>
        ''' The three conveyance-trust entries run 90 to 94, 95 to 99 and 100 to 104, five members
        ''' each and each opening with a Chk_ member.
        ''' </summary>
        Chk_TrustOfConveyance_1_Syasen   'Text
        Txt_TrustOfConveyance_1_Name1     'Text
        Txt_TrustOfConveyance_1_Name2     'Text
        Txt_TrustOfConveyance_1_Date     'Text
        Txt_TrustOfConveyance_1_Suu     'Text
        Chk_TrustOfConveyance_2_Syasen   'Text
        Txt_TrustOfConveyance_2_Name1     'Text
        Txt_TrustOfConveyance_2_Name2     'Text
        Txt_TrustOfConveyance_2_Date     'Text
        Txt_TrustOfConveyance_2_Suu     'Text
        Chk_TrustOfConveyance_3_Syasen   'Text
        Txt_TrustOfConveyance_3_Name1     'Text
        Txt_TrustOfConveyance_3_Name2     'Text
        Txt_TrustOfConveyance_3_Date     'Text
        Txt_TrustOfConveyance_3_Suu     'Text
        Chk_CommissionOfDisposal_Syasen   'Text 
        Txt_CommissionOfDisposal_Name1    'Text
        Txt_CommissionOfDisposal_Name2    'Text 
        Txt_CommissionOfDisposal_Date1    'Text 
        Txt_CommissionOfDisposal_Date2    'Text 
        Txt_PlaceWhichPerformedFinalDisposal_LinkNo    'Link
        Txt_PlaceWhichPerformedFinalDisposal_Name    'Text
        Txt_PlaceWhichPerformedFinalDisposal_Address    'Text
        Txt_Bikou
        Txt_CollationCheck_Date_B2    'Text
        Txt_CollationCheck_Date_B4    'Text
        Txt_CollationCheck_Date_B6    'Text
        Txt_CollationCheck_Date_D    'Text
        Txt_CollationCheck_Date_E    'Text

        ''' <summary>
        ''' StartIndex is 0, and MaxIndex resolves to Txt_CollationCheck_Date_E, which is 118.
        ''' </summary>
        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_CollationCheck_Date_E
        ''' <summary>
        ''' Both counts are literals, not derived: 96 + 23 = 119 = 118 - 0 + 1, so adding or
        ''' removing a member means editing the matching literal by hand. They also match field
        ''' values (96 is Txt_TrustOfConveyance_2_Name1, 23 is
        ''' Chk_IndustrialWaste_YuugaiBussitu_Syasen), so neither count can be told from a field by
        ''' value.
        ''' </summary>
        TextBoxCount = 96
        CheckBoxCount = 23

    End Enum
    ''' <summary>
    ''' Construction-waste layout with fields 0 to 203. Each waste item is a Chk_ switch followed by
    ''' its _Suu quantity. Items 09–12, 18–20 and 22–26 add a _Name text between the two, so items
    ''' do not sit at a fixed stride.
    ''' </summary>
    Public Enum NSD_IndustrialWaste_Construction_Relation_Waste_Data_Info_TextIndex
        Txt_JisyaDenpyouNo          'Text

        Txt_GrantDay                'Day
        Txt_GrantNo                 'Text
        Txt_GrantTantousya_LinkNo   'Link
        Txt_GrantSyozoku            'Text
        Txt_Tantousya_Name          'Text 
        Txt_ReferenceNo             'Text
        Txt_GrantPriorConsultation  'Text 

        'Ｂ２
        Txt_Entrepreneur_LinkNo     'Link
        Txt_Entrepreneur_Name       'Text
        Txt_Entrepreneur_ZipCode    'Text
        Txt_Entrepreneur_Address    'Text
        Txt_Entrepreneur_Name2      'Text
        Txt_Entrepreneur_TelNo      'Text

        'Ｃ２
        Txt_Office_LinkNo           'Link
        Txt_Office_Name             'Text
        Txt_Office_ZipCode          'Text
        Txt_Office_Address          'Text
        Txt_Office_Name2            'Text
        Txt_Office_TelNo            'Text

        Txt_IndustrialWaste_UnitNo  'Text

        '安定型
        Chk_IndustrialWaste_StableType_01    'Switch
        ''' <summary>
        ''' Stable item 01's switch is 21 and its quantity 22. Items 01 to 08 advance by two, so
        ''' item 08's switch is 21 + 2 × 7 = 35.
        ''' </summary>
        Txt_IndustrialWaste_StableType_01_Suu        'Text
        Chk_IndustrialWaste_StableType_02    'Switch
        Txt_IndustrialWaste_StableType_02_Suu           'Text
        Chk_IndustrialWaste_StableType_03    'Switch
        Txt_IndustrialWaste_StableType_03_Suu        'Text
        Chk_IndustrialWaste_StableType_04    'Switch
        Txt_IndustrialWaste_StableType_04_Suu           'Text 

        Chk_IndustrialWaste_StableType_05   'Switch
        Txt_IndustrialWaste_StableType_05_Suu    'Text
        Chk_IndustrialWaste_StableType_06    'Switch
        Txt_IndustrialWaste_StableType_06_Suu        'Text
        Chk_IndustrialWaste_StableType_07    'Switch
        Txt_IndustrialWaste_StableType_07_Suu        'Text
        Chk_IndustrialWaste_StableType_08    'Switch
        Txt_IndustrialWaste_StableType_08_Suu           'Text 
        ''' <summary>
        ''' From item 09 each item takes three slots, with the switch at 37, _Name at 38 and _Suu at
        ''' 39. The two-slot formula used for 01 to 08 no longer holds.
        ''' </summary>
        Chk_IndustrialWaste_StableType_09    'Switch
        Txt_IndustrialWaste_StableType_09_Name    'Text
        Txt_IndustrialWaste_StableType_09_Suu        'Text 
        Chk_IndustrialWaste_StableType_10   'Switch
        Txt_IndustrialWaste_StableType_10_Name    'Text
        Txt_IndustrialWaste_StableType_10_Suu        'Text 
        Chk_IndustrialWaste_StableType_11    'Switch
        Txt_IndustrialWaste_StableType_11_Name        'Text
        Txt_IndustrialWaste_StableType_11_Suu   'Text 
        Chk_IndustrialWaste_StableType_12    'Switch
        Txt_IndustrialWaste_StableType_12_Name           'Text
        Txt_IndustrialWaste_StableType_12_Suu        'Text 

        '管理型
        Chk_IndustrialWaste_ManagedType_11     'Switch
        Txt_IndustrialWaste_ManagedType_11_Suu     'Text
        Chk_IndustrialWaste_ManagedType_12       'Switch
        Txt_IndustrialWaste_ManagedType_12_Suu       'Text
        Chk_IndustrialWaste_ManagedType_13       'Switch
        Txt_IndustrialWaste_ManagedType_13_Suu       'Text 
        Chk_IndustrialWaste_ManagedType_14   'Switch
        Txt_IndustrialWaste_ManagedType_14_Suu    'Text 

        Chk_IndustrialWaste_ManagedType_15    'Chenge Switch
        Txt_IndustrialWaste_ManagedType_15_Suu      'Chenge Text
        Chk_IndustrialWaste_ManagedType_16    'Switch
        Txt_IndustrialWaste_ManagedType_16_Suu      'Chenge Text
        Chk_IndustrialWaste_ManagedType_17    'Chenge Switch
        Txt_IndustrialWaste_ManagedType_17_Suu      'Chenge Text
        Chk_IndustrialWaste_ManagedType_18    'Switch
        Txt_IndustrialWaste_ManagedType_18_Name    'Text
        Txt_IndustrialWaste_ManagedType_18_Suu       'Text 
        Chk_IndustrialWaste_ManagedType_19   'Switch
        Txt_IndustrialWaste_ManagedType_19_Name    'Text
        Txt_IndustrialWaste_ManagedType_19_Suu       'Text 
        Chk_IndustrialWaste_ManagedType_20        'Switch
        Txt_IndustrialWaste_ManagedType_20_Name         'Text
        Txt_IndustrialWaste_ManagedType_20_Suu         'Text
        ''' <summary>
        ''' Value 72. It has no Chk_ partner and is the only _Total_ member in this enum, so the
        ''' specially managed block starts at 73.
        ''' </summary>
        Txt_IndustrialWaste_ManagedType_Total_Suu         'Text

        '特別管理を要するもの
        Chk_IndustrialWaste_ManagesSpecially_21       'Switch
        Txt_IndustrialWaste_ManagesSpecially_21_Suu    'Text
        Chk_IndustrialWaste_ManagesSpecially_22      'Switch
        Txt_IndustrialWaste_ManagesSpecially_22_Name        'Text
        Txt_IndustrialWaste_ManagesSpecially_22_Suu       'Text
        Chk_IndustrialWaste_ManagesSpecially_23       'Switch
        Txt_IndustrialWaste_ManagesSpecially_23_Name     'Text
        Txt_IndustrialWaste_ManagesSpecially_23_Suu       'Text
        Chk_IndustrialWaste_ManagesSpecially_24        'Switch
        Txt_IndustrialWaste_ManagesSpecially_24_Name        'Text
        Txt_IndustrialWaste_ManagesSpecially_24_Suu        'Text
        Chk_IndustrialWaste_ManagesSpecially_25      'Switch
        Txt_IndustrialWaste_ManagesSpecially_25_Name        'Text
        Txt_IndustrialWaste_ManagesSpecially_25_Suu        'Text
        Chk_IndustrialWaste_ManagesSpecially_26       'Switch
        Txt_IndustrialWaste_ManagesSpecially_26_Name        'Text
        Txt_IndustrialWaste_ManagesSpecially_26_Suu        'Text

        '形状
        Chk_IndustrialWaste_Form_1          'Switch
        Chk_IndustrialWaste_Form_2          'Switch
        Chk_IndustrialWaste_Form_3          'Switch
        Chk_IndustrialWaste_Form_4          'Switch
        Txt_IndustrialWaste_Form_4_Name        'Text
        Chk_IndustrialWaste_Form_5      'Switch
        Txt_IndustrialWaste_Form_5_Name        'Text
        Chk_IndustrialWaste_Form_6      'Switch
        Txt_IndustrialWaste_Form_6_Name        'Text
        Chk_IndustrialWaste_Form_7      'Switch
        Txt_IndustrialWaste_Form_7_Name        'Text

        '荷姿
        Chk_IndustrialWaste_Nisugata_1          'Switch
        Chk_IndustrialWaste_Nisugata_2          'Switch
        Chk_IndustrialWaste_Nisugata_3          'Switch
        Chk_IndustrialWaste_Nisugata_4          'Switch
        Chk_IndustrialWaste_Nisugata_5      'Switch
        Txt_IndustrialWaste_Nisugata_5_Name        'Text
        Chk_IndustrialWaste_Nisugata_6      'Switch
        Txt_IndustrialWaste_Nisugata_6_Name        'Text
        Chk_IndustrialWaste_Nisugata_7      'Switch
        Txt_IndustrialWaste_Nisugata_7_Name        'Text

        '２ページ目
        Chk_IntermediateTreatmentIndustrialWaste_Name_Syasen     'Switch 
        Txt_IntermediateTreatmentIndustrialWaste_Name    'Text
        Txt_IntermediateTreatmentIndustrialWaste_No    'Text

        '最終処分場の所在地，名称及び処分場所
        Txt_PlaceFinalDisposal_Name_LinkNo   'Link
        Txt_PlaceFinalDisposal_Name     'Text
        Txt_PlaceFinalDisposal_No     'Text

        '単独運搬
        Txt_ConveyanceTrustee_1_Code_LinkNo   'Link
        Txt_ConveyanceTrustee_1_ZipCode     'Text
        Txt_ConveyanceTrustee_1_Address     'Text
        Txt_ConveyanceTrustee_1_Name        'Text
        Txt_ConveyanceTrustee_1_Tel         'Text
        Txt_ConveyanceTrustee_1_No           'Text
        Txt_ConveyanceTrustee_1_CarNo               'Text
        Txt_ConveyanceTrustee_1_CarKind           'Text
        Txt_ConveyanceTrustee_1_Name1           'Text
        Txt_ConveyanceTrustee_1_Name2           'Text
        Txt_ConveyanceTrustee_1_Day           'Text

        Chk_ConveyanceTrustee_2_Code_Syasen    'Switch

        Txt_ConveyanceTrustee_2_Code_LinkNo   'Link
        Txt_ConveyanceTrustee_2_ZipCode     'Text
        Txt_ConveyanceTrustee_2_Address     'Text
        Txt_ConveyanceTrustee_2_Name        'Text
        Txt_ConveyanceTrustee_2_Tel         'Text
        Txt_ConveyanceTrustee_2_No           'Text
        Txt_ConveyanceTrustee_2_CarNo               'Text
        Txt_ConveyanceTrustee_2_CarKind           'Text
        Txt_ConveyanceTrustee_2_Name1           'Text
        Txt_ConveyanceTrustee_2_Name2           'Text
        Txt_ConveyanceTrustee_2_Day           'Text

        '運搬先の事業場の所在地，名称及び積替え又は保管する場所と最終処分を行う場所
        Txt_ConveyanceTrustee_Office_LinkNo      'Link
        Txt_ConveyanceTrustee_Office_ZipCode        'Text
        Txt_ConveyanceTrustee_Office_Address           'Text
        Txt_ConveyanceTrustee_Office_Name        'Text
        Txt_ConveyanceTrustee_Office_Tel        'Text
        '処分の方法
        Chk_ConveyanceTrustee_Office_IntermediateTreatment_1      'Switch
        Chk_ConveyanceTrustee_Office_IntermediateTreatment_2       'Switch
        Chk_ConveyanceTrustee_Office_IntermediateTreatment_3      'Switch
        Chk_ConveyanceTrustee_Office_IntermediateTreatment_4       'Switch
        Txt_ConveyanceTrustee_Office_IntermediateTreatment_4_Name    'Text
        Chk_ConveyanceTrustee_Office_IntermediateTreatment_5       'Switch
        Txt_ConveyanceTrustee_Office_IntermediateTreatment_5_Name    'Text
        Chk_ConveyanceTrustee_Office_IntermediateTreatment_6       'Switch
        Txt_ConveyanceTrustee_Office_IntermediateTreatment_6_Name    'Text
        Chk_ConveyanceTrustee_Office_IntermediateTreatment_7       'Switch
        Txt_ConveyanceTrustee_Office_IntermediateTreatment_7_Name    'Text
        Chk_ConveyanceTrustee_Office_IntermediateTreatment_8       'Switch
        Txt_ConveyanceTrustee_Office_IntermediateTreatment_8_Name    'Text
        Chk_ConveyanceTrustee_Office_FinalDisposal_1      'Switch
        Chk_ConveyanceTrustee_Office_FinalDisposal_2       'Switch
        Chk_ConveyanceTrustee_Office_FinalDisposal_3      'Switch

        '処分委託
        Txt_DisposalTrustee_LinkNo       'Link
        Txt_DisposalTrustee_ZipCode        'Text
        Txt_DisposalTrustee_Address           'Text
        Txt_DisposalTrustee_Name        'Text
        Txt_DisposalTrustee_Tel        'Text

        '積み替え
        Chk_Transshipment_Syasen      'Switch
        Txt_Transshipment_LinkNo       'Link
        Txt_Transshipment_ZipCode        'Text
        Txt_Transshipment_Address           'Text
        Txt_Transshipment_Tel        'Text
        Txt_Transshipment_No        'Text
        Txt_Transshipment_Suu        'Text
        Txt_Transshipment_UnitNo        'Text

        Txt_CommissionOfDisposal_1_Name1    'Text
        Txt_CommissionOfDisposal_1_Name2    'Text 
        Txt_CommissionOfDisposal_1_Date    'Text 

        Txt_CommissionOfDisposal_2_Name1    'Text
        Txt_CommissionOfDisposal_2_Name2    'Text 
        Txt_CommissionOfDisposal_2_Date    'Text 

        '最終処分を行う場所
        Txt_ConveyanceTrustee_Office_FinalDisposal_Day    'Text
        Txt_ConveyanceTrustee_Office_FinalDisposal_Name    'Text
        Txt_ConveyanceTrustee_Office_FinalDisposal_LinkNo   'Link
        Txt_ConveyanceTrustee_Office_FinalDisposal_Address1        'Text
        Txt_ConveyanceTrustee_Office_FinalDisposal_Address2        'Text

        ''' <summary>
        ''' Ten remark fields, 185 to 194.
        ''' </summary>
        Txt_Bikou_1
        Txt_Bikou_2
        Txt_Bikou_3
        Txt_Bikou_4
        Txt_Bikou_5
        Txt_Bikou_6
        Txt_Bikou_7
        Txt_Bikou_8
        Txt_Bikou_9
        Txt_Bikou_10

        ''' <summary>
        ''' The collation block runs 195 to 203. Only B1 has a switch, and each date is preceded by
        ''' its _Name member.
        ''' </summary>
        Chk_CollationCheck_Date_B1_Syasen
        Txt_CollationCheck_Date_B1_Name
        Txt_CollationCheck_Date_B1
        Txt_CollationCheck_Date_B2_Name
        Txt_CollationCheck_Date_B2
        Txt_CollationCheck_Date_D_Name
        Txt_CollationCheck_Date_D    'Text
        Txt_CollationCheck_Date_E_Name
        Txt_CollationCheck_Date_E    'Text

        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_CollationCheck_Date_E
        ''' <summary>
        ''' Literals again: 147 Txt_ plus 57 Chk_ members make 204, which equals 203 - 0 + 1. 147 is
        ''' also the value of Chk_ConveyanceTrustee_Office_IntermediateTreatment_3 and 57 that of
        ''' Chk_IndustrialWaste_ManagedType_15, so the counts cannot be told from fields by value.
        ''' </summary>
        TextBoxCount = 147
        CheckBoxCount = 57

    End Enum
    ''' <summary>
    ''' General-waste layout with fields 0 to 47, all text, so CheckBoxCount is 0. Items 08 to 10
    ''' each pair a quantity with a _Value member, for example Txt_08_Quantity at 28 and
    ''' Txt_08_Quantity_Value at 29.
    ''' </summary>
    Public Enum NSD_Manifest_Wastes_Info_TextIndex
        Txt_JisyaDenpyouNo          'Text

        Txt_GrantDay                'Day
        Txt_CreateTime              'Day
        Txt_GrantNo                 'Text

        '排出事業者
        Txt_DischargeEntrepreneur_LinkNo        'Link
        Txt_DischargeEntrepreneur_ZipCode       'Text
        Txt_DischargeEntrepreneur_Address       'Text
        Txt_Entrepreneur_Name                   'Text
        Txt_DischargeEntrepreneur_TypeOfIndustry      'Text
        Txt_DischargeEntrepreneur_TelNo         'Text

        '排出場所
        Txt_DischargeEntrepreneur_Place_LinkNo       'Link
        Txt_DischargeEntrepreneur_Place_No      'Text
        Txt_DischargeEntrepreneur_Place_Address1       'Text
        Txt_DischargeEntrepreneur_Place_Address2       'Text

        Txt_Office_Name                 'Text
        Txt_Office_Name2                 'Text

        Txt_GrantTantousya_LinkNo       'Link

        Txt_Create_Affiliation             'Text
        Txt_Tantousya_Name                 'Text
        Txt_Create_TelNo              'Text

        Txt_SealOfApproval_MonthDay       'Text


        Txt_KitchenWaste_Quantity       'Text
        Txt_Wastepaper_Quantity         'Real
        Txt_TreeWaste_Quantity          'Real
        Txt_FiberWaste_Quantity         'Real
        Txt_IncinerationResidualAsh_Quantity        'Real
        Txt_RoadParkGarbage_Quantity        'Real

        Txt_SisaFusa_Quantity           'Real


        Txt_08_Quantity           'Real
        Txt_08_Quantity_Value           'Real
        Txt_09_Quantity           'Real
        Txt_09_Quantity_Value           'Real
        Txt_10_Quantity           'Real
        Txt_10_Quantity_Value           'Real
        ''' <summary>
        ''' Txt_Total_Quantity is 34 and closes the quantity block. The collection block starts at
        ''' 35 with its link member.
        ''' </summary>
        Txt_Total_Quantity           'Real

        '収集運搬業者
        Txt_Collection_LinkNo             'Text
        Txt_Collection_ZipNo             'Text
        Txt_Collection_Addres             'Text
        Txt_Collection_Name             'Text
        Txt_Collection_TelNo             'Text

        Txt_Collection_No             'Text
        Txt_Collection_CarryingIn_No             'Text
        Txt_Collection_Driver             'Text
        Txt_Collection_CarNo             'Text
        Txt_Collection_CarStyle             'Text
        Txt_Car_Quantity             'Text

        Txt_Collection_TransshipmentNo             'Text
        Txt_Receipt_MonthDay             'Text

        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_Receipt_MonthDay
        ''' <summary>
        ''' 48 = 47 - 0 + 1, written as a literal, so it must change by hand when a field is added.
        ''' A member placed after CheckBoxCount would implicitly take 1, the value of Txt_GrantDay.
        ''' </summary>
        TextBoxCount = 48
        CheckBoxCount = 0

    End Enum


    ''' <summary>
    ''' Group numbers start at 1, so 0, the value of an unset variable, names no group. Values run 1
    ''' to 12; from Group_OtherInfo on they are one higher than the same names in
    ''' NSD_PG_Goods_Info_Skip_GroupNo (Group_Hyakaten1 is 4 here and 3 there).
    ''' </summary>
    Private Enum NSD_PG_Customer_Info_Skip_GroupNo
        Group_Address = 1
        Group_SeikyuInfo
        Group_OtherInfo
        Group_Hyakaten1
        Group_Hyakaten2
        Group_Kagu
        Group_Kashi
        Group_Gyousai
        Group_TypeC
        Group_TypeE
        Group_Sports
        Group_Turnaround
    End Enum

    ''' <summary>
    ''' A single group with value 1, leaving 0 unnamed as in the other group enums.
    ''' </summary>
    Private Enum NSD_PG_CustomerCommon_GroupNo
        Group_Address = 1
    End Enum

    ''' <summary>
    ''' Values 1 to 4 in declaration order. Group_Otodoke is 3 here but 1 in
    ''' NSD_PG_CustomerGyousai_GroupNo.
    ''' </summary>
    Private Enum NSD_PG_CustomerKashi_GroupNo
        Group_1Code = 1        '大分類
        Group_3Code
        Group_Otodoke
        Group_ChainCode
    End Enum

    ''' <summary>
    ''' Group_Bunrui1 to Group_Bunrui3 take 1 to 3, so each value equals the digit in its name.
    ''' </summary>
    Private Enum NSD_PG_GoodsCommon_GroupNo
        Group_Bunrui1 = 1
        Group_Bunrui2
        Group_Bunrui3
    End Enum

    ''' <summary>
    ''' Eleven groups, 1 to 11, starting at Group_TankaInfo where the customer enum starts at
    ''' Group_Address.
    ''' </summary>
    Private Enum NSD_PG_Goods_Info_Skip_GroupNo
        Group_TankaInfo = 1
        Group_OtherInfo
        Group_Hyakaten1
        Group_Hyakaten2
        Group_Kagu
        Group_Kashi
        Group_Gyousai
        Group_TypeC
        Group_TypeE
        Group_Sports
        Group_Turnaround
    End Enum


    ''' <summary>
    ''' Only member, value 1.
    ''' </summary>
    Private Enum NSD_PG_CustomerGyousai_GroupNo
        Group_Otodoke = 1
    End Enum


    ''' <summary>
    ''' Values 1 to 16. Of the names shared with
    ''' NSD_PG_Manifest_IndustrialWaste_A_Nonstop_Info_GroupNo, only Group_Entrepreneur (2) and
    ''' Group_Office (3) keep the same value. Group_PlaceFinalDisposal, for example, is 8 here and
    ''' 11 there, so a number has meaning only together with the enum it came from.
    ''' </summary>
    Private Enum NSD_PG_Manifest_IndustrialWaste_A_Nonstop_Info_Skip_GroupNo
        Group_Grant = 1
        Group_Entrepreneur
        Group_Office
        Group_IndustrialWaste_Kind1
        Group_IndustrialWaste_Kind2
        Group_Kind
        Group_IntermediateTreatmentIndustrialWaste
        Group_PlaceFinalDisposal
        Group_ConveyanceTrustee
        Group_ConveyanceTrustee_Office
        Group_DisposalTrustee
        Group_DisposalTrustee_Transshipment
        Group_TrustOfConveyance_Name1
        Group_CommissionOfDisposal_Name1
        Group_PlaceWhichPerformedFinalDisposal
        Group_CollationCheck_Day
    End Enum
    ''' <summary>
    ''' Values 1 to 20. Unlike the skip enum, it has second-name groups:
    ''' Group_TrustOfConveyance_Name2 at 17 and Group_CommissionOfDisposal_Name2 at 19, which push
    ''' Group_PlaceWhichPerformedFinalDisposal to 20.
    ''' </summary>
    Private Enum NSD_PG_Manifest_IndustrialWaste_A_Nonstop_Info_GroupNo
        Group_GrantTantousya = 1
        Group_Entrepreneur
        Group_Office
        Group_Surryou
        Group_Nisugata
        Group_SangyouHaikibutu_Name
        Group_YuugaiBussitu
        Group_SyobunHouhou
        Group_Bikou
        Group_IntermediateTreatmentIndustrialWaste
        Group_PlaceFinalDisposal
        Group_ConveyanceTrustee
        Group_ConveyanceTrustee_Office
        Group_DisposalTrustee
        Group_DisposalTrustee_Transshipment
        Group_TrustOfConveyance_Name1
        Group_TrustOfConveyance_Name2
        Group_CommissionOfDisposal_Name1
        Group_CommissionOfDisposal_Name2
        Group_PlaceWhichPerformedFinalDisposal
    End Enum
End Class
