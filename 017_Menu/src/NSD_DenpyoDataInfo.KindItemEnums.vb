' Defines the enumerations that classify slip kinds and set how data items are shown, taken,
' padded, prefixed, computed, copied and placed. Nearly all members carry XmlEnum strings equal to
' their numbers, so XmlSerializer stores digits rather than member names. Existing XML therefore
' depends on those strings staying fixed, not on the member names. Slip kinds have three parallel
' numberings: hundred-wide blocks in NSD_DENPYOU_KIND, per-family style numbers in
' NSD_DENPYOU_KIND_STYLE_NO, and dense numbers in the two NSD_EXCLUSIVE enums. The same member
' name can hold a different value in each. Several enums end in MaxIndex or MIN_Index and
' MAX_Index aliases that serve as loop bounds.
Option Strict On

Imports System.Xml.Serialization

Partial Public Class NSD_DenpyoDataInfo
    '==================================================
    ' 伝票種類
    '==================================================
    <XmlType("E_NSD_DDI_DK")>
    Public Enum NSD_DENPYOU_KIND
        ''' <summary>
        ''' D_Unknown has no XmlEnum, so the serializer writes it as the text D_Unknown while every
        ''' other member is written as digits. Zero is also the value an uninitialised field of this
        ''' type holds.
        ''' </summary>
        D_Unknown = 0

        ''' <summary>
        ''' Kinds are grouped in blocks of a hundred per family. The bare block value is the family
        ''' itself and its numbered variants count up by one, for example D_Galdenex is 800 and
        ''' D_Galdenex_03 is 803. The department-store kinds are the exception and sit at 10 to 29.
        ''' </summary>
        <XmlEnum("10")> D_Hyakaten_01 = 10
        <XmlEnum("11")> D_Hyakaten_02 = 11
        <XmlEnum("20")> D_Hyakaten_Kaitori_5Line = 20
        <XmlEnum("21")> D_Hyakaten_Itaku_5Line = 21
        <XmlEnum("22")> D_Hyakaten_Itaku_6Line = 22
        <XmlEnum("23")> D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing = 23
        <XmlEnum("24")> D_Hyakaten_Itaku_5Line_GaiMoji_Nothing = 24
        <XmlEnum("25")> D_Hyakaten_Kaitori_5Line_GaiMoji = 25
        <XmlEnum("26")> D_Hyakaten_Kaitori_6Line = 26
        <XmlEnum("27")> D_Hyakaten_6Line = 27
        <XmlEnum("28")> D_Hyakaten_Tegaki6Line = 28
        <XmlEnum("29")> D_Hyakaten_Type2 = 29

        ''' <summary>
        ''' Kagu through Type_E are single-value families with no numbered variants, and none of
        ''' them has an entry in NSD_DENPYOU_KIND_STYLE_NO.
        ''' </summary>
        <XmlEnum("100")> D_Kagu = 100
        <XmlEnum("200")> D_Kashi = 200
        <XmlEnum("300")> D_Gyousai = 300
        <XmlEnum("400")> D_Type_C = 400
        <XmlEnum("500")> D_Type_E = 500

        <XmlEnum("600")> D_Sports = 600
        <XmlEnum("601")> D_Sports1 = 601
        <XmlEnum("602")> D_Sports2 = 602

        <XmlEnum("700")> D_Turnaround = 700
        <XmlEnum("701")> D_Turnaround_1 = 701
        <XmlEnum("702")> D_Turnaround_2 = 702
        <XmlEnum("703")> D_Turnaround_Type = 703
        <XmlEnum("704")> D_Turnaround_Type_1 = 704
        <XmlEnum("705")> D_Turnaround_Tegaki = 705
        <XmlEnum("706")> D_Turnaround_Tegaki_1 = 706
        <XmlEnum("707")> D_Turnaround_3 = 707
        <XmlEnum("708")> D_Turnaround_4 = 708

        <XmlEnum("800")> D_Galdenex = 800
        <XmlEnum("801")> D_Galdenex_01 = 801
        <XmlEnum("802")> D_Galdenex_02 = 802
        <XmlEnum("803")> D_Galdenex_03 = 803
        <XmlEnum("804")> D_Galdenex_04 = 804

        <XmlEnum("900")> D_Sagawa = 900
        <XmlEnum("901")> D_Sagawa_01 = 901
        <XmlEnum("902")> D_Sagawa_02 = 902
        <XmlEnum("903")> D_Sagawa_03 = 903
        <XmlEnum("904")> D_Sagawa_04 = 904
        <XmlEnum("905")> D_Sagawa_05 = 905
        <XmlEnum("906")> D_Sagawa_06 = 906

        <XmlEnum("1000")> D_Seinou = 1000
        <XmlEnum("1001")> D_Seinou_01 = 1001
        <XmlEnum("1002")> D_Seinou_02 = 1002
        <XmlEnum("1003")> D_Seinou_03 = 1003
        <XmlEnum("1004")> D_Seinou_04 = 1004
        <XmlEnum("1005")> D_Seinou_05 = 1005
        <XmlEnum("1006")> D_Seinou_06 = 1006
        <XmlEnum("1007")> D_Seinou_07 = 1007

        <XmlEnum("1100")> D_Yupack = 1100
        <XmlEnum("1101")> D_Yupack_01 = 1101
        <XmlEnum("1102")> D_Yupack_02 = 1102

        ''' <summary>
        ''' The manifest kinds step by a hundred from 10000 and have no numbered variants.
        ''' NSD_DENPYOU_KIND_STYLE_NO reuses the same numbers, while the exclusive style enum
        ''' renumbers them 26 to 29.
        ''' </summary>
        <XmlEnum("10000")> D_Manifest_Wastes = 10000  '産廃マニ
        <XmlEnum("10100")> D_Manifest_IndustrialWaste_A_Nonstop = 10100    '産廃処理(A表)
        <XmlEnum("10200")> D_Manifest_IndustrialWaste_A_Transshipment = 10200   '産廃処理(A表)
        <XmlEnum("10300")> D_Manifest_IndustrialWaste_Construction_Relation_Waste = 10300   '建設関連廃棄物

        ''' <summary>
        ''' D_NyukinDenpyou is the highest kind, and NSD_DENPYOU_KIND_STYLE_NO keeps it at the same
        ''' value of 20000.
        ''' </summary>
        <XmlEnum("20000")> D_NyukinDenpyou = 20000
    End Enum

    '==================================================
    ' 伝票種類枝番
    '==================================================
    <XmlType("E_NSD_DDI_DKSN")>
    Public Enum NSD_DENPYOU_KIND_STYLE_NO
        ''' <summary>
        ''' Style numbers restart at 0 within each family, so a value alone is ambiguous. D_Unknown,
        ''' D_Hyakaten_Kaitori_5Line, D_Sports1, D_Turnaround_1, D_Galdenex_01, D_Sagawa_01,
        ''' D_Seinou_01 and D_Yupack_01 all equal 0 and compare equal. ToString on 0 returns only
        ''' one of those names, so a style number means something only when paired with its
        ''' NSD_DENPYOU_KIND.
        ''' </summary>
        D_Unknown = 0       'なし

        ''' <summary>
        ''' For the department-store styles, the style number is the kind value minus 20, so
        ''' D_Hyakaten_Itaku_6Line is 22 as a kind and 2 here. D_Hyakaten_01, D_Hyakaten_02 and
        ''' D_Hyakaten_Type2 have no style number.
        ''' </summary>
        <XmlEnum("0")> D_Hyakaten_Kaitori_5Line = 0   'PCNETワード回収処理伝票5行
        <XmlEnum("1")> D_Hyakaten_Itaku_5Line = 1     'PCNETワード委託処理伝票5行
        <XmlEnum("2")> D_Hyakaten_Itaku_6Line = 2     'EXCEL委託処理伝票6行
        <XmlEnum("3")> D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing = 3     'EXCEL回収処理納品伝票5行（外字YESチェックOFF）
        <XmlEnum("4")> D_Hyakaten_Itaku_5Line_GaiMoji_Nothing = 4     'EXCEL委託処理納品伝票5行（外字YESチェックOFF）
        <XmlEnum("5")> D_Hyakaten_Kaitori_5Line_GaiMoji = 5     'EXCEL回収処理納品伝票5行（外字YESチェックON）
        <XmlEnum("6")> D_Hyakaten_Kaitori_6Line = 6    '回収処理伝票6行
        <XmlEnum("7")> D_Hyakaten_6Line = 7     '担当者、処理、日付がOCRで印字されている
        <XmlEnum("8")> D_Hyakaten_Tegaki6Line = 8  '2019/12/17 取引先マスタ連動修正 外注化１勤 手書き専用品種

        ''' <summary>
        ''' In the numbered families, the style number is the kind value minus the family block
        ''' minus one. For example, D_Sports2 is 602 − 600 − 1 = 1.
        ''' </summary>
        <XmlEnum("0")> D_Sports1 = 0
        <XmlEnum("1")> D_Sports2 = 1

        ''' <summary>
        ''' Turnaround keeps the kind order 701 to 708, so D_Turnaround_3 at 707 becomes 707 − 700 −
        ''' 1 = 6.
        ''' </summary>
        <XmlEnum("0")> D_Turnaround_1 = 0
        <XmlEnum("1")> D_Turnaround_2 = 1
        <XmlEnum("2")> D_Turnaround_Type = 2
        <XmlEnum("3")> D_Turnaround_Type_1 = 3
        <XmlEnum("4")> D_Turnaround_Tegaki = 4
        <XmlEnum("5")> D_Turnaround_Tegaki_1 = 5
        <XmlEnum("6")> D_Turnaround_3 = 6
        <XmlEnum("7")> D_Turnaround_4 = 7

        <XmlEnum("0")> D_Galdenex_01 = 0
        <XmlEnum("1")> D_Galdenex_02 = 1
        <XmlEnum("2")> D_Galdenex_03 = 2
        <XmlEnum("3")> D_Galdenex_04 = 3

        ''' <summary>
        ''' Worked case: D_Sagawa_03 is 903 as a kind and 903 − 900 − 1 = 2 here. The list stops at
        ''' D_Sagawa_06, matching the kind enum.
        ''' </summary>
        <XmlEnum("0")> D_Sagawa_01 = 0
        <XmlEnum("1")> D_Sagawa_02 = 1
        <XmlEnum("2")> D_Sagawa_03 = 2
        <XmlEnum("3")> D_Sagawa_04 = 3
        <XmlEnum("4")> D_Sagawa_05 = 4
        <XmlEnum("5")> D_Sagawa_06 = 5

        <XmlEnum("0")> D_Seinou_01 = 0
        <XmlEnum("1")> D_Seinou_02 = 1
        <XmlEnum("2")> D_Seinou_03 = 2
        <XmlEnum("3")> D_Seinou_04 = 3
        <XmlEnum("4")> D_Seinou_05 = 4
        <XmlEnum("5")> D_Seinou_06 = 5
        <XmlEnum("6")> D_Seinou_07 = 6

        <XmlEnum("0")> D_Yupack_01 = 0
        <XmlEnum("1")> D_Yupack_02 = 1

        ''' <summary>
        ''' The manifest and deposit entries do not restart at 0; each keeps its NSD_DENPYOU_KIND
        ''' value unchanged, so 10100 is both the kind and the style number.
        ''' </summary>
        <XmlEnum("10000")> D_Manifest_Wastes = 10000  '産廃マニ
        <XmlEnum("10100")> D_Manifest_IndustrialWaste_A_Nonstop = 10100    '産廃処理(A表)
        <XmlEnum("10200")> D_Manifest_IndustrialWaste_A_Transshipment = 10200   '産廃処理(A表)
        <XmlEnum("10300")> D_Manifest_IndustrialWaste_Construction_Relation_Waste = 10300   '建設関連廃棄物

        <XmlEnum("20000")> D_NyukinDenpyou = 20000
    End Enum

    '==================================================
    ' 入力データスタイル
    '==================================================
    Public Enum NSD_DENPYOU_WRITE_DATA_STYLE
        ''' <summary>
        ''' This enum has no XmlType attribute, so the serializer names the type after the enum
        ''' itself. The members are still written as digits.
        ''' </summary>
        <XmlEnum("0")> STYLE_Unknown = 0
        <XmlEnum("1")> STYLE_INPUT_DATA = 1
        <XmlEnum("2")> STYLE_GET_DATA = 2
    End Enum

    '==================================================
    ' 仕訳スタイル
    '==================================================
    Public Enum NSD_DENPYOU_SIWAKE_STYLE
        ''' <summary>
        ''' These members have no XmlEnum, so XML stores the member names STYLE_NYUUKIN and
        ''' STYLE_URIAGE, and renaming either changes the stored text.
        ''' </summary>
        STYLE_NYUUKIN = 0
        STYLE_URIAGE = 1
    End Enum

    '==================================================
    ' 比較条件(データ・スタイル)
    '==================================================
    <XmlType("E_NSD_DDI_FN")>
    Public Enum NSD_D_DDI_FORMULA_NO
        <XmlEnum("0")> NO_Equal = 0
        <XmlEnum("1")> NO_NotEqual = 1
    End Enum

    '==================================================
    ' アイテムデータスタイル
    '==================================================
    <XmlType("E_NSD_D_DDI_IDAS")>
    Public Enum NSD_D_DDI_ITEM_DATA_STYLE
        ''' <summary>
        ''' The three data styles are numbered 0 to 2.
        ''' </summary>
        <XmlEnum("0")> Style_Data = 0
        <XmlEnum("1")> Style_Dummy = 1
        <XmlEnum("2")> Style_DataCheck = 2
        ''' <summary>
        ''' MaxIndex adds no value of its own: it equals Style_DataCheck, 2, so a loop from 0 to
        ''' MaxIndex visits all three styles.
        ''' </summary>
        <XmlEnum("4")> MaxIndex = Style_DataCheck
    End Enum

    '==================================================
    ' アイテムコントロールスタイル
    '==================================================
    <XmlType("E_NSD_D_DDI_ICS")>
    Public Enum NSD_D_DDI_ITEM_CTRL_STYLE
        <XmlEnum("0")> Style_Nothing = 0
        <XmlEnum("1")> Style_TextBox = 1
        <XmlEnum("2")> Style_CheckBox = 2
        <XmlEnum("3")> Style_ComboBox = 3
        <XmlEnum("4")> Style_RadioButton = 4
        ''' <summary>
        ''' MaxIndex is an alias of Style_RadioButton with the value 4, so a loop from 0 to MaxIndex
        ''' visits all five control styles, including Style_Nothing.
        ''' </summary>
        <XmlEnum("4")> MaxIndex = Style_RadioButton
    End Enum

    ''' <summary>
    ''' Families are numbered densely here, independent of the block values in NSD_DENPYOU_KIND, so
    ''' D_Sagawa is 11 here but 900 there. D_Manifest stands for all four manifest kinds, and
    ''' D_OtodokeList has no counterpart in the kind enum.
    ''' </summary>
    Public Enum NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO
        <XmlEnum("0")> D_Unknown = 0

        <XmlEnum("1")> D_Hyakaten = 1
        <XmlEnum("2")> D_Kagu = 2
        <XmlEnum("3")> D_Kashi = 3
        <XmlEnum("4")> D_Gyousai = 4
        <XmlEnum("5")> D_Type_C = 5
        <XmlEnum("6")> D_Type_E = 6
        <XmlEnum("7")> D_Sports = 7
        <XmlEnum("8")> D_Turnaround = 8
        ''' <summary>
        ''' D_Manifest sits between Turnaround and Galdenex here, whereas the manifest kinds come
        ''' after Yupack in NSD_DENPYOU_KIND.
        ''' </summary>
        <XmlEnum("9")> D_Manifest = 9
        <XmlEnum("10")> D_Galdenex = 10
        <XmlEnum("11")> D_Sagawa = 11
        <XmlEnum("12")> D_Seinou = 12
        <XmlEnum("13")> D_Yupack = 13
        <XmlEnum("14")> D_OtodokeList = 14

        'MAX,MIN値
        MIN_Index = D_Unknown
        ''' <summary>
        ''' MIN_Index is 0 and MAX_Index equals D_OtodokeList, 14, so a loop between them visits 15
        ''' values. A family appended after 14 must also move MAX_Index, or loops will stop short of
        ''' it.
        ''' </summary>
        MAX_Index = D_OtodokeList
    End Enum

    ''' <summary>
    ''' Every style of every family gets its own number here, unlike the zero-based
    ''' NSD_DENPYOU_KIND_STYLE_NO, so one value identifies both the family and the style.
    ''' </summary>
    Public Enum NSD_EXCLUSIVE_DENPYOU_STYLE_NO
        <XmlEnum("0")> D_Unknown = 0

        <XmlEnum("1")> D_Hyakaten_Kaitori_5Line = 1
        <XmlEnum("2")> D_Hyakaten_Itaku_5Line = 2
        <XmlEnum("3")> D_Hyakaten_Itaku_6Line = 3
        <XmlEnum("4")> D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing = 4
        <XmlEnum("5")> D_Hyakaten_Itaku_5Line_GaiMoji_Nothing = 5
        <XmlEnum("6")> D_Hyakaten_Kaitori_5Line_GaiMoji = 6
        <XmlEnum("7")> D_Hyakaten_Kaitori_6Line = 7
        <XmlEnum("8")> D_Hyakaten_6Line = 8
        <XmlEnum("9")> D_Hyakaten_Tegaki6Line = 9
        ''' <summary>
        ''' D_Hyakaten_Type2 has an exclusive number here even though NSD_DENPYOU_KIND_STYLE_NO
        ''' gives it none.
        ''' </summary>
        <XmlEnum("10")> D_Hyakaten_Type2 = 10

        ''' <summary>
        ''' Each single-value family from Kagu to Type_E takes one slot, 11 to 15. Sports follows
        ''' with its two variants at 16 and 17.
        ''' </summary>
        <XmlEnum("11")> D_Kagu = 11
        <XmlEnum("12")> D_Kashi = 12
        <XmlEnum("13")> D_Gyousai = 13
        <XmlEnum("14")> D_Type_C = 14
        <XmlEnum("15")> D_Type_E = 15
        <XmlEnum("16")> D_Sports1 = 16
        <XmlEnum("17")> D_Sports2 = 17
        '2020/02/26 ターンアラウンドCSV変更対応 Start
        <XmlEnum("18")> D_Turnaround_1 = 18
        ''' <summary>
        ''' Turnaround occupies 18 to 25, in the same order as kinds 701 to 708.
        ''' </summary>
        <XmlEnum("19")> D_Turnaround_2 = 19
        <XmlEnum("20")> D_Turnaround_Type = 20
        <XmlEnum("21")> D_Turnaround_Type_1 = 21
        <XmlEnum("22")> D_Turnaround_Tegaki = 22
        <XmlEnum("23")> D_Turnaround_Tegaki_1 = 23
        <XmlEnum("24")> D_Turnaround_3 = 24
        <XmlEnum("25")> D_Turnaround_4 = 25
        '2020/02/26 ターンアラウンドCSV変更対応 End
        '産廃マニフェスト用追加 2014/03/11
        <XmlEnum("26")> D_Manifest_Wastes = 26  '産廃マニ
        ''' <summary>
        ''' The four manifest kinds take 26 to 29, in the same order as kinds 10000 to 10300.
        ''' </summary>
        <XmlEnum("27")> D_Manifest_IndustrialWaste_A_Nonstop = 27    '産廃処理(A表)
        <XmlEnum("28")> D_Manifest_IndustrialWaste_A_Transshipment = 28   '産廃処理(A表)
        <XmlEnum("29")> D_Manifest_IndustrialWaste_Construction_Relation_Waste = 29   '建設関連廃棄物

        '追加 2015/01/21
        <XmlEnum("30")> D_Galdenex_01 = 30    'Galdenex_01
        ''' <summary>
        ''' Galdenex owns ten slots, 30 to 39, but NSD_DENPYOU_KIND defines only variants 801 to
        ''' 804, so D_Galdenex_05 to D_Galdenex_10 exist only in this enum.
        ''' </summary>
        <XmlEnum("31")> D_Galdenex_02 = 31    'Galdenex_02
        <XmlEnum("32")> D_Galdenex_03 = 32    'Galdenex_03
        <XmlEnum("33")> D_Galdenex_04 = 33    'Galdenex_04
        <XmlEnum("34")> D_Galdenex_05 = 34    'Galdenex_05
        <XmlEnum("35")> D_Galdenex_06 = 35    'Galdenex_06
        <XmlEnum("36")> D_Galdenex_07 = 36    'Galdenex_07
        <XmlEnum("37")> D_Galdenex_08 = 37    'Galdenex_08
        <XmlEnum("38")> D_Galdenex_09 = 38    'Galdenex_09
        <XmlEnum("39")> D_Galdenex_10 = 39    'Galdenex_10

        ''' <summary>
        ''' Sagawa owns 40 to 49, with the number equal to 40 plus the variant minus one, so
        ''' D_Sagawa_03 is 42. The kind enum stops at D_Sagawa_06, 906.
        ''' </summary>
        <XmlEnum("40")> D_Sagawa_01 = 40
        <XmlEnum("41")> D_Sagawa_02 = 41
        <XmlEnum("42")> D_Sagawa_03 = 42
        <XmlEnum("43")> D_Sagawa_04 = 43
        <XmlEnum("44")> D_Sagawa_05 = 44
        <XmlEnum("45")> D_Sagawa_06 = 45
        <XmlEnum("46")> D_Sagawa_07 = 46
        <XmlEnum("47")> D_Sagawa_08 = 47
        <XmlEnum("48")> D_Sagawa_09 = 48
        <XmlEnum("49")> D_Sagawa_10 = 49

        ''' <summary>
        ''' Seinou owns 50 to 59 by the same rule, so D_Seinou_07 is 56. The kind enum goes no
        ''' further than 1007.
        ''' </summary>
        <XmlEnum("50")> D_Seinou_01 = 50
        <XmlEnum("51")> D_Seinou_02 = 51
        <XmlEnum("52")> D_Seinou_03 = 52
        <XmlEnum("53")> D_Seinou_04 = 53
        <XmlEnum("54")> D_Seinou_05 = 54
        <XmlEnum("55")> D_Seinou_06 = 55
        <XmlEnum("56")> D_Seinou_07 = 56
        <XmlEnum("57")> D_Seinou_08 = 57
        <XmlEnum("58")> D_Seinou_09 = 58
        <XmlEnum("59")> D_Seinou_10 = 59

        ''' <summary>
        ''' Yupack owns 60 to 69, while the kind enum defines only 1101 and 1102.
        ''' </summary>
        <XmlEnum("60")> D_Yupack_01 = 60
        <XmlEnum("61")> D_Yupack_02 = 61
        <XmlEnum("62")> D_Yupack_03 = 62
        <XmlEnum("63")> D_Yupack_04 = 63
        <XmlEnum("64")> D_Yupack_05 = 64
        <XmlEnum("65")> D_Yupack_06 = 65
        <XmlEnum("66")> D_Yupack_07 = 66
        <XmlEnum("67")> D_Yupack_08 = 67
        <XmlEnum("68")> D_Yupack_09 = 68
        <XmlEnum("69")> D_Yupack_10 = 69

        <XmlEnum("70")> D_OtodokeList_01 = 70

        'MAX,MIN値
        MIN_Index = D_Unknown
        ''' <summary>
        ''' MAX_Index equals D_OtodokeList_01, 70, and MIN_Index is 0, so a loop between them visits
        ''' 71 values. A style appended after 70 must move MAX_Index as well.
        ''' </summary>
        MAX_Index = D_OtodokeList_01
    End Enum

    '==================================================
    ' アイテムゼロ詰めスタイル
    '==================================================
    <XmlType("E_NSD_D_DDI_IZS")>
    Public Enum NSD_D_DDI_ITEM_ZERO_STYLE
        <XmlEnum("0")> Style_NoChange = 0
        <XmlEnum("1")> Style_ZeroSuppress = 1
        <XmlEnum("2")> Style_ZeroSuppress2 = 2
        <XmlEnum("3")> Style_ZeroSuppressSpace = 3
        <XmlEnum("4")> Style_AllZeroDataNothing = 4
    End Enum

    '==================================================
    ' アイテムデータヘッダースタイル
    '==================================================
    <XmlType("E_NSD_D_DDI_IHS")>
    Public Enum NSD_D_DDI_ITEM_HEADER_STYLE
        ''' <summary>
        ''' MaxIndex is an alias of Style_Footer with the value 3, so a loop from 0 to MaxIndex
        ''' covers Style_Nothing and all three sections.
        ''' </summary>
        <XmlEnum("0")> Style_Nothing = 0
        <XmlEnum("1")> Style_Header = 1
        <XmlEnum("2")> Style_Meisai = 2
        <XmlEnum("3")> Style_Footer = 3

        <XmlEnum("3")> MaxIndex = Style_Footer
    End Enum

    '==================================================
    ' アイテムデータCSV用列設定
    '==================================================
    <XmlType("E_NSD_D_DDI_CCDS")>
    Public Enum NSD_D_DDI_ITEM_DATA_CSV_COL_DISP_STYLE
        <XmlEnum("0")> Style_Number = 0
        <XmlEnum("1")> Style_Alfabet = 1
    End Enum

    '==================================================
    ' アイテムデータファイルスタイル
    '==================================================
    <XmlType("E_NSD_D_DDI_IDFS")>
    Public Enum NSD_D_DDI_ITEM_DATA_FILE_STYLE
        <XmlEnum("0")> Style_CSV = 0
        <XmlEnum("1")> Style_Recode = 1
    End Enum


    '==================================================
    ' アイテムデータ日付取得スタイル
    '==================================================
    <XmlType("E_NSD_D_DDI_IGDS")>
    Public Enum NSD_D_DDI_ITEM_GET_DATA_STYLE
        ''' <summary>
        ''' The values run without gaps from 0 to 13. A new option appended at 14 leaves the numbers
        ''' already stored in XML unchanged.
        ''' </summary>
        <XmlEnum("0")> Style_NoChange = 0
        <XmlEnum("1")> Style_YMD1 = 1
        <XmlEnum("2")> Style_YMD2 = 2
        <XmlEnum("3")> Style_MD = 3
        <XmlEnum("4")> Style_TIME1 = 4
        <XmlEnum("5")> Style_TIME2 = 5
        <XmlEnum("6")> Style_TIME3 = 6
        <XmlEnum("7")> Style_AddBeforeFix1 = 7
        <XmlEnum("8")> Style_AddAfterFix1 = 8
        <XmlEnum("9")> Style_AddBeforeFix2 = 9
        <XmlEnum("10")> Style_AddAfterFix2 = 10
        <XmlEnum("11")> Style_CutBeforeSpace = 11
        <XmlEnum("12")> Style_CutAfterSpace = 12
        <XmlEnum("13")> Style_CutSpace = 13
    End Enum

    '==================================================
    ' アイテムデータ番号取得スタイル
    '==================================================
    <XmlType("E_NSD_D_DDI_IGNS")>
    Public Enum NSD_D_DDI_ITEM_GET_NO_STYLE
        <XmlEnum("0")> Style_AllGet = 0
        <XmlEnum("1")> Style_BeforeSelectNo = 1
        <XmlEnum("2")> Style_AfterSelectNo = 2
        <XmlEnum("3")> Style_BeforeSelectCutNo = 3
        <XmlEnum("4")> Style_AfterSelectCutNo = 4
        <XmlEnum("5")> Style_BeforeSelectAddCrlf = 5
    End Enum

    '==================================================
    ' アイテムデータ追加データスタイル
    '==================================================
    <XmlType("E_NSD_D_DDI_IADBS")>
    Public Enum NSD_D_DDI_ITEM_ADD_DATA_BEFORESTYLE
        ''' <summary>
        ''' The values run without gaps from 0 to 22, and the trailing comments give the character
        ''' each one stands for. A new symbol inserted mid-list would force renumbering, which would
        ''' change what saved numbers read back as.
        ''' </summary>
        <XmlEnum("0")> Style_BeforeAdd_No = 0             '無し
        <XmlEnum("1")> Style_BeforeAdd_Space = 1          '空白（半角）
        <XmlEnum("2")> Style_BeforeAdd_Minus = 2          '-　ハイフン
        <XmlEnum("3")> Style_BeforeAdd_Plus = 3           '+　プラス
        <XmlEnum("4")> Style_BeforeAdd_Asterisk = 4       '＊ アスタリスク
        <XmlEnum("5")> Style_BeforeAdd_Slash = 5          '/　スラッシュ
        <XmlEnum("6")> Style_BeforeAdd_CenterDot = 6      '・　中黒
        <XmlEnum("7")> Style_BeforeAdd_UnderBar = 7       '＿　アンダーバー
        <XmlEnum("8")> Style_BeforeAdd_Equal = 8          '=　イコール
        <XmlEnum("9")> Style_BeforeAdd_Koron = 9          ':　コロン
        <XmlEnum("10")> Style_BeforeAdd_SemiKoron = 10    ';　セミコロン
        <XmlEnum("11")> Style_BeforeAdd_Dot = 11          '．　ドット
        <XmlEnum("12")> Style_BeforeAdd_Kanma = 12        ',　カンマ
        <XmlEnum("13")> Style_BeforeAdd_And = 13          '＆　アンド
        <XmlEnum("14")> Style_BeforeAdd_Dollar = 14       '＄　ドル
        <XmlEnum("15")> Style_BeforeAdd_En = 15           '￥　円
        <XmlEnum("16")> Style_BeforeAdd_Pasent = 16       '％　パーセント
        <XmlEnum("17")> Style_BeforeAdd_Atto = 17         '＠　アットマーク
        <XmlEnum("18")> Style_BeforeAdd_Question = 18     '？　クエスチョンマーク
        <XmlEnum("19")> Style_BeforeAdd_SingleQuotation = 19       '’　一重引用符
        <XmlEnum("20")> Style_BeforeAdd_DubleQuotation = 20  '”　二重引用符
        <XmlEnum("21")> Style_BeforeAdd_CrLf = 21            '改行
        <XmlEnum("22")> Style_BeforeAdd_SelectString = 22
    End Enum

    '==================================================
    ' アイテムデータ加算値ナンバー
    '==================================================
    <XmlType("E_NSD_DDI_I_FN")>
    Public Enum NSD_D_DDI_ITEM_FormulaNo
        ''' <summary>
        ''' Four arithmetic choices, numbered 0 to 3 in the order plus, minus, multiply, divide.
        ''' </summary>
        <XmlEnum("0")> Formula_Plus = 0
        <XmlEnum("1")> Formula_Minus = 1
        <XmlEnum("2")> Formula_Multiplication = 2
        <XmlEnum("3")> Formula_Division = 3
    End Enum

    '==================================================
    ' アイテムデータコピーナンバー
    '==================================================
    <XmlType("E_NSD_DDI_I_Copy")>
    Public Enum CYRIBEX_D_DDI_ITEM_CopyNo
        <XmlEnum("0")> Style_NothingCopy = 0
        <XmlEnum("1")> StyleZeroOrNothingCopy = 1
        <XmlEnum("2")> StyleAllCopy = 2
    End Enum

    '==================================================
    ' アイテムデータ設定スタイル
    '==================================================
    <XmlType("E_NSD_D_DDI_DSTS")>
    Public Enum NSD_D_DDI_ITEM_DATA_SETTING_STYLE
        ''' <summary>
        ''' Before and after placement each come in a plain form and a form with a line break added,
        ''' at 1 and 2 and at 3 and 4. Style_SetData at 0 is the fifth option.
        ''' </summary>
        <XmlEnum("0")> Style_SetData = 0
        <XmlEnum("1")> Style_SetData_Before = 1
        <XmlEnum("2")> Style_SetData_Before_AddCrLf = 2

        <XmlEnum("3")> Style_SetData_After = 3
        <XmlEnum("4")> Style_SetData_After_AddCrLf = 4
    End Enum


    '==================================================
    ' アイテム表示スタイル
    '==================================================
    <XmlType("E_NSD_D_DDI_IDS")>
    Public Enum CYRIBEX_D_DDI_ITEM_DISP_STYLE
        <XmlEnum("0")> Style_Disp = 0
        <XmlEnum("1")> Style_NotDisp = 1
        <XmlEnum("2")> Style_NotDispPerfect = 2
        ''' <summary>
        ''' MaxIndex is an alias of Style_NotDispPerfect with the value 2, so a loop from 0 to
        ''' MaxIndex visits all three display styles.
        ''' </summary>
        <XmlEnum("2")> MaxIndex = Style_NotDispPerfect

    End Enum
End Class
