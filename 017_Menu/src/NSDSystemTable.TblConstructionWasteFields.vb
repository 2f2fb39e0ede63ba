Option Explicit On

Imports System.Xml
Imports System.Xml.Serialization

Partial Public Class NSDSystemTable
    Implements IDisposable

    ' 産業廃棄物/伝票/建設関係事業場間連絡票/廃棄物データ情報 情報
    <XmlRoot("N_Denpyo4")> _
    Partial Public Class NSDTbl_IndustrialWaste_Construction_Relation_Waste_Data_Info
        Implements ICloneable

        ''' <summary>
        ''' １．伝票区分
        ''' </summary>
        <XmlElement("DKIND", Order:=0)> Public Int_DenpyouKind As Integer
        ''' <summary>
        ''' ２．自社連番
        ''' </summary>
        <XmlElement("JDNO", Order:=1)> Public Str_JisyaDenpyouNo As String
        ''' <summary>
        ''' ３．交付年月日
        ''' </summary>
        <XmlElement("GDAY", Order:=2)> Public Date_GrantDay As Date
        ''' <summary>
        ''' ３．交付番号
        ''' </summary>
        <XmlElement("GNO", Order:=3)> Public Str_GrantNo As String
        ''' <summary>
        ''' ３．交付担当者連番
        ''' </summary>
        <XmlElement("GTNO", Order:=4)> Public Str_GrantTantousya_LinkNo As String
        ''' <summary>
        ''' ３．交付所属名称
        ''' </summary>
        <XmlElement("IWCRWD005", Order:=5)> Public Str_GrantSyozoku As String
        ''' <summary>
        ''' ３．担当者名称
        ''' </summary>
        <XmlElement("TNAME", Order:=6)> Public Str_Tantousya_Name As String
        ''' <summary>
        ''' ３．照会番号
        ''' </summary>
        <XmlElement("RNO", Order:=7)> Public Str_ReferenceNo As String
        ''' <summary>
        ''' ４．交付事前協議
        ''' </summary>
        <XmlElement("IWCRWD008", Order:=8)> Public Str_GrantPriorConsultation As String
        ''' <summary>
        ''' ５(1)．事業者連番
        ''' </summary>
        <XmlElement("IWCRWD009", Order:=9)> Public Str_Entrepreneur_LinkNo As String
        ''' <summary>
        ''' ５(1)．事業者名称
        ''' </summary>
        <XmlElement("GNAME", Order:=10)> Public Str_Entrepreneur_Name As String
        ''' <summary>
        ''' ５(1)．事業者郵便番号
        ''' </summary>
        <XmlElement("IWCRWD011", Order:=11)> Public Str_Entrepreneur_ZipCode As String
        ''' <summary>
        ''' ５(1)．事業者住所
        ''' </summary>
        <XmlElement("IWCRWD012", Order:=12)> Public Str_Entrepreneur_Address As String
        ''' <summary>
        ''' ５(1)．事業者名称２
        ''' </summary>
        <XmlElement("IWCRWD013", Order:=13)> Public Str_Entrepreneur_Name2 As String
        ''' <summary>
        ''' ５(1)．事業者電話番号
        ''' </summary>
        <XmlElement("IWCRWD014", Order:=14)> Public Str_Entrepreneur_TelNo As String
        ''' <summary>
        ''' ５(2)．事業場連番
        ''' </summary>
        <XmlElement("IWCRWD015", Order:=15)> Public Str_Office_LinkNo As String
        ''' <summary>
        ''' ５(2)．事業場名称
        ''' </summary>
        <XmlElement("ONAME", Order:=16)> Public Str_Office_Name As String
        ''' <summary>
        ''' ５(2)．事業場郵便番号
        ''' </summary>
        <XmlElement("IWCRWD017", Order:=17)> Public Str_Office_ZipCode As String
        ''' <summary>
        ''' ５(2)．事業場住所
        ''' </summary>
        <XmlElement("IWCRWD018", Order:=18)> Public Str_Office_Address As String
        ''' <summary>
        ''' ５(2)．事業場名称２
        ''' </summary>
        <XmlElement("IWCRWD019", Order:=19)> Public Str_Office_Name2 As String
        ''' <summary>
        ''' ５(2)．事業場電話番号
        ''' </summary>
        <XmlElement("IWCRWD020", Order:=20)> Public Str_Office_TelNo As String
        ''' <summary>
        ''' 建設廃棄物取扱場所
        ''' </summary>
        <XmlElement("IWCRWD021", Order:=21)> Public Int_IndustrialWaste_UnitNo As String
        ''' <summary>
        ''' １．排水
        ''' </summary>
        <XmlElement("IWCRWD022", Order:=22)> Public Bln_IndustrialWaste_StableType_01 As Boolean
        ''' <summary>
        ''' １．数量・排水
        ''' </summary>
        <XmlElement("IWCRWD023", Order:=23)> Public Str_IndustrialWaste_StableType_01_Suu As String
        ''' <summary>
        ''' 汚泥
        ''' </summary>
        <XmlElement("IWCRWD024", Order:=24)> Public Bln_IndustrialWaste_StableType_02 As Boolean
        ''' <summary>
        ''' 汚泥・数量
        ''' </summary>
        <XmlElement("IWCRWD025", Order:=25)> Public Str_IndustrialWaste_StableType_02_Suu As String
        ''' <summary>
        ''' 廃油
        ''' </summary>
        <XmlElement("IWCRWD026", Order:=26)> Public Bln_IndustrialWaste_StableType_03 As Boolean
        ''' <summary>
        ''' 廃油・数量
        ''' </summary>
        <XmlElement("IWCRWD027", Order:=27)> Public Str_IndustrialWaste_StableType_03_Suu As String
        ''' <summary>
        ''' 廃酸
        ''' </summary>
        <XmlElement("IWCRWD028", Order:=28)> Public Bln_IndustrialWaste_StableType_04 As Boolean
        ''' <summary>
        ''' 廃酸・数量
        ''' </summary>
        <XmlElement("IWCRWD029", Order:=29)> Public Str_IndustrialWaste_StableType_04_Suu As String
        ''' <summary>
        ''' 廃アルカリ
        ''' </summary>
        <XmlElement("IWCRWD030", Order:=30)> Public Bln_IndustrialWaste_StableType_05 As Boolean
        ''' <summary>
        ''' 廃アルカリ・数量
        ''' </summary>
        <XmlElement("IWCRWD031", Order:=31)> Public Str_IndustrialWaste_StableType_05_Suu As String
        ''' <summary>
        ''' 廃プラスチック類
        ''' </summary>
        <XmlElement("IWCRWD032", Order:=32)> Public Bln_IndustrialWaste_StableType_06 As Boolean
        ''' <summary>
        ''' 廃プラスチック類・数量
        ''' </summary>
        <XmlElement("IWCRWD033", Order:=33)> Public Str_IndustrialWaste_StableType_06_Suu As String
        ''' <summary>
        ''' ゴムくず
        ''' </summary>
        <XmlElement("IWCRWD034", Order:=34)> Public Bln_IndustrialWaste_StableType_07 As Boolean
        ''' <summary>
        ''' ゴムくず・数量
        ''' </summary>
        <XmlElement("IWCRWD035", Order:=35)> Public Str_IndustrialWaste_StableType_07_Suu As String
        ''' <summary>
        ''' 金属くず
        ''' </summary>
        <XmlElement("IWCRWD036", Order:=36)> Public Bln_IndustrialWaste_StableType_08 As Boolean
        ''' <summary>
        ''' 金属くず・数量
        ''' </summary>
        <XmlElement("IWCRWD037", Order:=37)> Public Str_IndustrialWaste_StableType_08_Suu As String
        ''' <summary>
        ''' ロ無機性汚泥
        ''' </summary>
        <XmlElement("IWCRWD038", Order:=38)> Public Bln_IndustrialWaste_StableType_09 As Boolean
        ''' <summary>
        ''' ロ無機性汚泥・その他品目名称
        ''' </summary>
        <XmlElement("IWCRWD039", Order:=39)> Public Str_IndustrialWaste_StableType_09_Name As String
        ''' <summary>
        ''' ロ無機性汚泥・数量
        ''' </summary>
        <XmlElement("IWCRWD040", Order:=40)> Public Str_IndustrialWaste_StableType_09_Suu As String
        ''' <summary>
        ''' ハ.木くず
        ''' </summary>
        <XmlElement("IWCRWD041", Order:=41)> Public Bln_IndustrialWaste_StableType_10 As Boolean
        ''' <summary>
        ''' ハ.木くず・その他品目名称
        ''' </summary>
        <XmlElement("IWCRWD042", Order:=42)> Public Str_IndustrialWaste_StableType_10_Name As String
        ''' <summary>
        ''' ハ.木くず・数量
        ''' </summary>
        <XmlElement("IWCRWD043", Order:=43)> Public Str_IndustrialWaste_StableType_10_Suu As String
        ''' <summary>
        ''' ニ.がれき類
        ''' </summary>
        <XmlElement("IWCRWD044", Order:=44)> Public Bln_IndustrialWaste_StableType_11 As Boolean
        ''' <summary>
        ''' ニ.がれき類・その他品目名称
        ''' </summary>
        <XmlElement("IWCRWD045", Order:=45)> Public Str_IndustrialWaste_StableType_11_Name As String
        ''' <summary>
        ''' ニ.がれき類・数量
        ''' </summary>
        <XmlElement("IWCRWD046", Order:=46)> Public Str_IndustrialWaste_StableType_11_Suu As String
        ''' <summary>
        ''' ホ.他最終処分場の指定するもの
        ''' </summary>
        <XmlElement("IWCRWD047", Order:=47)> Public Bln_IndustrialWaste_StableType_12 As Boolean
        ''' <summary>
        ''' ホ.他最終処分場の指定するもの・その他品目名称
        ''' </summary>
        <XmlElement("IWCRWD048", Order:=48)> Public Str_IndustrialWaste_StableType_12_Name As String
        ''' <summary>
        ''' ホ.他最終処分場の指定するもの・数量
        ''' </summary>
        <XmlElement("IWCRWD049", Order:=49)> Public Str_IndustrialWaste_StableType_12_Suu As String
        ''' <summary>
        ''' 特管産廃１行目
        ''' </summary>
        <XmlElement("IWCRWD050", Order:=50)> Public Bln_IndustrialWaste_ManagedType_11 As Boolean
        ''' <summary>
        ''' 特管産廃２行目
        ''' </summary>
        <XmlElement("IWCRWD051", Order:=51)> Public Str_IndustrialWaste_ManagedType_11_Suu As String
        ''' <summary>
        ''' 廃石膏ボード
        ''' </summary>
        <XmlElement("IWCRWD052", Order:=52)> Public Bln_IndustrialWaste_ManagedType_12 As Boolean
        ''' <summary>
        ''' 廃石膏ボード・数量
        ''' </summary>
        <XmlElement("IWCRWD053", Order:=53)> Public Str_IndustrialWaste_ManagedType_12_Suu As String
        ''' <summary>
        ''' 廃ＰＣＢ
        ''' </summary>
        <XmlElement("IWCRWD054", Order:=54)> Public Bln_IndustrialWaste_ManagedType_13 As Boolean
        ''' <summary>
        ''' 廃ＰＣＢ・数量
        ''' </summary>
        <XmlElement("IWCRWD055", Order:=55)> Public Str_IndustrialWaste_ManagedType_13_Suu As String
        ''' <summary>
        ''' PCB汚染物
        ''' </summary>
        <XmlElement("IWCRWD056", Order:=56)> Public Bln_IndustrialWaste_ManagedType_14 As Boolean
        ''' <summary>
        ''' PCB汚染物・数量
        ''' </summary>
        <XmlElement("IWCRWD057", Order:=57)> Public Str_IndustrialWaste_ManagedType_14_Suu As String
        ''' <summary>
        ''' PCB処理物
        ''' </summary>
        <XmlElement("IWCRWD058", Order:=58)> Public Bln_IndustrialWaste_ManagedType_15 As Boolean
        ''' <summary>
        ''' PCB処理物・数量
        ''' </summary>
        <XmlElement("IWCRWD059", Order:=59)> Public Str_IndustrialWaste_ManagedType_15_Suu As String
        ''' <summary>
        ''' 石綿含有産廃
        ''' </summary>
        <XmlElement("IWCRWD060", Order:=60)> Public Bln_IndustrialWaste_ManagedType_16 As Boolean
        ''' <summary>
        ''' 石綿含有産廃・数量
        ''' </summary>
        <XmlElement("IWCRWD061", Order:=61)> Public Str_IndustrialWaste_ManagedType_16_Suu As String
        ''' <summary>
        ''' 廃油
        ''' </summary>
        <XmlElement("IWCRWD062", Order:=62)> Public Bln_IndustrialWaste_ManagedType_17 As Boolean
        ''' <summary>
        ''' 廃油・数量
        ''' </summary>
        <XmlElement("IWCRWD063", Order:=63)> Public Str_IndustrialWaste_ManagedType_17_Suu As String
        ''' <summary>
        ''' ロ無機性汚泥
        ''' </summary>
        <XmlElement("IWCRWD064", Order:=64)> Public Bln_IndustrialWaste_ManagedType_18 As Boolean
        ''' <summary>
        ''' ロ無機性汚泥・その他品目名称
        ''' </summary>
        <XmlElement("IWCRWD065", Order:=65)> Public Str_IndustrialWaste_ManagedType_18_Name As String
        ''' <summary>
        ''' ロ無機性汚泥・数量
        ''' </summary>
        <XmlElement("IWCRWD066", Order:=66)> Public Str_IndustrialWaste_ManagedType_18_Suu As String
        ''' <summary>
        ''' ハ木くず
        ''' </summary>
        <XmlElement("IWCRWD067", Order:=67)> Public Bln_IndustrialWaste_ManagedType_19 As Boolean
        ''' <summary>
        ''' ハ木くず・その他品目名称
        ''' </summary>
        <XmlElement("IWCRWD068", Order:=68)> Public Str_IndustrialWaste_ManagedType_19_Name As String
        ''' <summary>
        ''' ハ木くず・数量
        ''' </summary>
        <XmlElement("IWCRWD069", Order:=69)> Public Str_IndustrialWaste_ManagedType_19_Suu As String
        ''' <summary>
        ''' ニ．がれき類
        ''' </summary>
        <XmlElement("IWCRWD070", Order:=70)> Public Bln_IndustrialWaste_ManagedType_20 As Boolean
        ''' <summary>
        ''' ニ．がれき類・その他品目名称
        ''' </summary>
        <XmlElement("IWCRWD071", Order:=71)> Public Str_IndustrialWaste_ManagedType_20_Name As String
        ''' <summary>
        ''' ニ．がれき類・数量
        ''' </summary>
        <XmlElement("IWCRWD072", Order:=72)> Public Str_IndustrialWaste_ManagedType_20_Suu As String
        ''' <summary>
        ''' 特管産廃３行目
        ''' </summary>
        <XmlElement("IWCRWD073", Order:=73)> Public Str_IndustrialWaste_ManagedType_Total_Suu As String
        ''' <summary>
        ''' 特管能種別(1)の表
        ''' </summary>
        <XmlElement("IWCRWD074", Order:=74)> Public Bln_IndustrialWaste_ManagesSpecially_21 As Boolean
        ''' <summary>
        ''' 特管能種別(1)の数量
        ''' </summary>
        <XmlElement("IWCRWD075", Order:=75)> Public Str_IndustrialWaste_ManagesSpecially_21_Suu As String
        ''' <summary>
        ''' 特管能種別(2)の表
        ''' </summary>
        <XmlElement("IWCRWD076", Order:=76)> Public Bln_IndustrialWaste_ManagesSpecially_22 As Boolean
        ''' <summary>
        ''' 特管能種別(2)の表名称
        ''' </summary>
        <XmlElement("IWCRWD077", Order:=77)> Public Str_IndustrialWaste_ManagesSpecially_22_Name As String
        ''' <summary>
        ''' 特管能種別(2)の数量
        ''' </summary>
        <XmlElement("IWCRWD078", Order:=78)> Public Str_IndustrialWaste_ManagesSpecially_22_Suu As String
        ''' <summary>
        ''' 特管能種別(3)の表
        ''' </summary>
        <XmlElement("IWCRWD079", Order:=79)> Public Bln_IndustrialWaste_ManagesSpecially_23 As Boolean
        ''' <summary>
        ''' 特管能種別(3)の表名称
        ''' </summary>
        <XmlElement("IWCRWD080", Order:=80)> Public Str_IndustrialWaste_ManagesSpecially_23_Name As String
        ''' <summary>
        ''' 特管能種別(3)の数量
        ''' </summary>
        <XmlElement("IWCRWD081", Order:=81)> Public Str_IndustrialWaste_ManagesSpecially_23_Suu As String
        ''' <summary>
        ''' 特管能種別(4)の表
        ''' </summary>
        <XmlElement("IWCRWD082", Order:=82)> Public Bln_IndustrialWaste_ManagesSpecially_24 As Boolean
        ''' <summary>
        ''' 特管能種別(4)の表名称
        ''' </summary>
        <XmlElement("IWCRWD083", Order:=83)> Public Str_IndustrialWaste_ManagesSpecially_24_Name As String
        ''' <summary>
        ''' 特管能種別(4)の数量
        ''' </summary>
        <XmlElement("IWCRWD084", Order:=84)> Public Str_IndustrialWaste_ManagesSpecially_24_Suu As String
        ''' <summary>
        ''' 特管能種別(5)の表
        ''' </summary>
        <XmlElement("IWCRWD085", Order:=85)> Public Bln_IndustrialWaste_ManagesSpecially_25 As Boolean
        ''' <summary>
        ''' 特管能種別(5)の表名称
        ''' </summary>
        <XmlElement("IWCRWD086", Order:=86)> Public Str_IndustrialWaste_ManagesSpecially_25_Name As String
        ''' <summary>
        ''' 特管能種別(5)の数量
        ''' </summary>
        <XmlElement("IWCRWD087", Order:=87)> Public Str_IndustrialWaste_ManagesSpecially_25_Suu As String
        ''' <summary>
        ''' 特管能種別(6)の表
        ''' </summary>
        <XmlElement("IWCRWD088", Order:=88)> Public Bln_IndustrialWaste_ManagesSpecially_26 As Boolean
        ''' <summary>
        ''' 特管能種別(6)の表名称
        ''' </summary>
        <XmlElement("IWCRWD089", Order:=89)> Public Str_IndustrialWaste_ManagesSpecially_26_Name As String
        ''' <summary>
        ''' 特管能種別(6)の数量
        ''' </summary>
        <XmlElement("IWCRWD090", Order:=90)> Public Str_IndustrialWaste_ManagesSpecially_26_Suu As String
        ''' <summary>
        ''' 形状(塊)
        ''' </summary>
        <XmlElement("IWCRWD091", Order:=91)> Public Bln_IndustrialWaste_Form_1 As Boolean
        ''' <summary>
        ''' 形状(コンクリート固形物)
        ''' </summary>
        <XmlElement("IWCRWD092", Order:=92)> Public Bln_IndustrialWaste_Form_2 As Boolean
        ''' <summary>
        ''' 形状(燃え殻)
        ''' </summary>
        <XmlElement("IWCRWD093", Order:=93)> Public Bln_IndustrialWaste_Form_3 As Boolean
        ''' <summary>
        ''' 形状(その他)
        ''' </summary>
        <XmlElement("IWCRWD094", Order:=94)> Public Bln_IndustrialWaste_Form_4 As Boolean
        ''' <summary>
        ''' 形状(その他)・名称
        ''' </summary>
        <XmlElement("IWCRWD095", Order:=95)> Public Str_IndustrialWaste_Form_4_Name As String
        ''' <summary>
        ''' 形状(汚泥)
        ''' </summary>
        <XmlElement("IWCRWD096", Order:=96)> Public Bln_IndustrialWaste_Form_5 As Boolean
        ''' <summary>
        ''' 形状(汚泥)・名称
        ''' </summary>
        <XmlElement("IWCRWD097", Order:=97)> Public Str_IndustrialWaste_Form_5_Name As String
        ''' <summary>
        ''' 形状(ばいじん)
        ''' </summary>
        <XmlElement("IWCRWD098", Order:=98)> Public Bln_IndustrialWaste_Form_6 As Boolean
        ''' <summary>
        ''' 形状(ばいじん)・名称
        ''' </summary>
        <XmlElement("IWCRWD099", Order:=99)> Public Str_IndustrialWaste_Form_6_Name As String
        ''' <summary>
        ''' 形状(その他無機性)
        ''' </summary>
        <XmlElement("IWCRWD100", Order:=100)> Public Bln_IndustrialWaste_Form_7 As Boolean
        ''' <summary>
        ''' 形状(その他無機性)・名称
        ''' </summary>
        <XmlElement("IWCRWD101", Order:=101)> Public Str_IndustrialWaste_Form_7_Name As String
        ''' <summary>
        ''' 荷姿(コンテナ)
        ''' </summary>
        <XmlElement("IWCRWD102", Order:=102)> Public Bln_IndustrialWaste_Nisugata_1 As Boolean
        ''' <summary>
        ''' 荷姿(タンク車)
        ''' </summary>
        <XmlElement("IWCRWD103", Order:=103)> Public Bln_IndustrialWaste_Nisugata_2 As Boolean
        ''' <summary>
        ''' 荷姿(フレコン)
        ''' </summary>
        <XmlElement("IWCRWD104", Order:=104)> Public Bln_IndustrialWaste_Nisugata_3 As Boolean
        ''' <summary>
        ''' 荷姿(袋)
        ''' </summary>
        <XmlElement("IWCRWD105", Order:=105)> Public Bln_IndustrialWaste_Nisugata_4 As Boolean
        ''' <summary>
        ''' 荷姿(その他)
        ''' </summary>
        <XmlElement("IWCRWD106", Order:=106)> Public Bln_IndustrialWaste_Nisugata_5 As Boolean
        ''' <summary>
        ''' 荷姿(その他)・名称
        ''' </summary>
        <XmlElement("IWCRWD107", Order:=107)> Public Str_IndustrialWaste_Nisugata_5_Name As String
        ''' <summary>
        ''' 荷姿(中間処理後再生物)
        ''' </summary>
        <XmlElement("IWCRWD108", Order:=108)> Public Bln_IndustrialWaste_Nisugata_6 As Boolean
        ''' <summary>
        ''' 荷姿(中間処理後再生物)・名称
        ''' </summary>
        <XmlElement("IWCRWD109", Order:=109)> Public Str_IndustrialWaste_Nisugata_6_Name As String
        ''' <summary>
        ''' 荷姿(中間処理後残さ)
        ''' </summary>
        <XmlElement("IWCRWD110", Order:=110)> Public Bln_IndustrialWaste_Nisugata_7 As Boolean
        ''' <summary>
        ''' 荷姿(中間処理後残さ)・名称
        ''' </summary>
        <XmlElement("IWCRWD111", Order:=111)> Public Str_IndustrialWaste_Nisugata_7_Name As String
        ''' <summary>
        ''' ＊＊＊＊＊中間処理産業廃棄物(選択)
        ''' </summary>
        <XmlElement("IWCRWD112", Order:=112)> Public Bln_IntermediateTreatmentIndustrialWaste_Name_Syasen As Boolean
        ''' <summary>
        ''' ＊＊＊＊＊中間処理産業廃棄物・名称
        ''' </summary>
        <XmlElement("IWCRWD113", Order:=113)> Public Str_IntermediateTreatmentIndustrialWaste_Name As String
        ''' <summary>
        ''' ＊＊＊＊＊中間処理産業廃棄物・番号
        ''' </summary>
        <XmlElement("IWCRWD114", Order:=114)> Public Int_IntermediateTreatmentIndustrialWaste_No As Integer
        ''' <summary>
        ''' ＊＊＊＊＊最終処分場連番
        ''' </summary>
        <XmlElement("IWCRWD115", Order:=115)> Public Str_PlaceFinalDisposal_Name_LinkNo As String
        ''' <summary>
        ''' ＊＊＊＊＊最終処分場名称
        ''' </summary>
        <XmlElement("IWCRWD116", Order:=116)> Public Str_PlaceFinalDisposal_Name As String
        ''' <summary>
        ''' ＊＊＊＊＊最終処分場・区分
        ''' </summary>
        <XmlElement("IWCRWD117", Order:=117)> Public Int_PlaceFinalDisposal_No As Integer
        ''' <summary>
        ''' 運搬受託者①番号（選択対象事業者）
        ''' </summary>
        <XmlElement("IWCRWD118", Order:=118)> Public Str_ConveyanceTrustee_1_Code_LinkNo As String
        ''' <summary>
        ''' 運搬受託者①　郵便番号
        ''' </summary>
        <XmlElement("IWCRWD119", Order:=119)> Public Str_ConveyanceTrustee_1_ZipCode As String
        ''' <summary>
        ''' 運搬受託者①　住所
        ''' </summary>
        <XmlElement("IWCRWD120", Order:=120)> Public Str_ConveyanceTrustee_1_Address As String
        ''' <summary>
        ''' 運搬受託者①　会社名
        ''' </summary>
        <XmlElement("IWCRWD121", Order:=121)> Public Str_ConveyanceTrustee_1_Name As String
        ''' <summary>
        ''' 運搬受託者①　電話番号
        ''' </summary>
        <XmlElement("IWCRWD122", Order:=122)> Public Str_ConveyanceTrustee_1_Tel As String
        ''' <summary>
        ''' 運搬受託者①　許可番号
        ''' </summary>
        <XmlElement("IWCRWD123", Order:=123)> Public Int_ConveyanceTrustee_1_No As Integer
        ''' <summary>
        ''' 運搬受託者①　車両番号
        ''' </summary>
        <XmlElement("IWCRWD124", Order:=124)> Public Str_ConveyanceTrustee_1_CarNo As String
        ''' <summary>
        ''' 運搬受託者①　車両の種類
        ''' </summary>
        <XmlElement("IWCRWD125", Order:=125)> Public Str_ConveyanceTrustee_1_CarKind As String
        ''' <summary>
        ''' 運搬受託者①　運転者１
        ''' </summary>
        <XmlElement("IWCRWD126", Order:=126)> Public Str_ConveyanceTrustee_1_Name1 As String
        ''' <summary>
        ''' 運搬受託者①　運転者２
        ''' </summary>
        <XmlElement("IWCRWD127", Order:=127)> Public Str_ConveyanceTrustee_1_Name2 As String
        ''' <summary>
        ''' 運搬受託者①　日付
        ''' </summary>
        <XmlElement("IWCRWD128", Order:=128)> Public Date_ConveyanceTrustee_1_Day As Date
        ''' <summary>
        ''' 運搬受託者②（選択対象事業者）
        ''' </summary>
        <XmlElement("IWCRWD129", Order:=129)> Public Bln_ConveyanceTrustee_2_Code_Syasen As Boolean
        ''' <summary>
        ''' 運搬受託者②　運搬受託者連番
        ''' </summary>
        <XmlElement("IWCRWD130", Order:=130)> Public Str_ConveyanceTrustee_2_Code_LinkNo As String
        ''' <summary>
        ''' 運搬受託者②　郵便番号
        ''' </summary>
        <XmlElement("IWCRWD131", Order:=131)> Public Str_ConveyanceTrustee_2_ZipCode As String
        ''' <summary>
        ''' 運搬受託者②　住所
        ''' </summary>
        <XmlElement("IWCRWD132", Order:=132)> Public Str_ConveyanceTrustee_2_Address As String
        ''' <summary>
        ''' 運搬受託者②　会社名
        ''' </summary>
        <XmlElement("IWCRWD133", Order:=133)> Public Str_ConveyanceTrustee_2_Name As String
        ''' <summary>
        ''' 運搬受託者②　電話番号
        ''' </summary>
        <XmlElement("IWCRWD134", Order:=134)> Public Str_ConveyanceTrustee_2_Tel As String
        ''' <summary>
        ''' 運搬受託者②　許可番号
        ''' </summary>
        <XmlElement("IWCRWD135", Order:=135)> Public Int_ConveyanceTrustee_2_No As Integer
        ''' <summary>
        ''' 運搬受託者②　車両番号
        ''' </summary>
        <XmlElement("IWCRWD136", Order:=136)> Public Str_ConveyanceTrustee_2_CarNo As String
        ''' <summary>
        ''' 運搬受託者②　車両の種類
        ''' </summary>
        <XmlElement("IWCRWD137", Order:=137)> Public Str_ConveyanceTrustee_2_CarKind As String
        ''' <summary>
        ''' 運搬受託者②　運転者１
        ''' </summary>
        <XmlElement("IWCRWD138", Order:=138)> Public Str_ConveyanceTrustee_2_Name1 As String
        ''' <summary>
        ''' 運搬受託者②　運転者２
        ''' </summary>
        <XmlElement("IWCRWD139", Order:=139)> Public Str_ConveyanceTrustee_2_Name2 As String
        ''' <summary>
        ''' 運搬受託者②　日付
        ''' </summary>
        <XmlElement("IWCRWD140", Order:=140)> Public Date_ConveyanceTrustee_2_Day As Date
        ''' <summary>
        ''' 事業場名称（選択対象事業者）
        ''' </summary>
        <XmlElement("IWCRWD141", Order:=141)> Public Str_ConveyanceTrustee_Office_LinkNo As String
        ''' <summary>
        ''' 事業場郵便番号
        ''' </summary>
        <XmlElement("IWCRWD142", Order:=142)> Public Str_ConveyanceTrustee_Office_ZipCode As String
        ''' <summary>
        ''' 事業場住所
        ''' </summary>
        <XmlElement("IWCRWD143", Order:=143)> Public Str_ConveyanceTrustee_Office_Address As String
        ''' <summary>
        ''' 事業場名称
        ''' </summary>
        <XmlElement("IWCRWD144", Order:=144)> Public Str_ConveyanceTrustee_Office_Name As String
        ''' <summary>
        ''' 事業場電話番号
        ''' </summary>
        <XmlElement("IWCRWD145", Order:=145)> Public Str_ConveyanceTrustee_Office_Tel As String
        ''' <summary>
        ''' 事業場(1)番目（選択対象事業者）
        ''' </summary>
        <XmlElement("IWCRWD146", Order:=146)> Public Bln_ConveyanceTrustee_Office_IntermediateTreatment_1 As Boolean
        ''' <summary>
        ''' 事業場(2)番目（選択対象事業者）
        ''' </summary>
        <XmlElement("IWCRWD147", Order:=147)> Public Bln_ConveyanceTrustee_Office_IntermediateTreatment_2 As Boolean
        ''' <summary>
        ''' 事業場(3)番目（選択対象事業者）
        ''' </summary>
        <XmlElement("IWCRWD148", Order:=148)> Public Bln_ConveyanceTrustee_Office_IntermediateTreatment_3 As Boolean
        ''' <summary>
        ''' 事業場(4)番目（選択対象事業者）
        ''' </summary>
        <XmlElement("IWCRWD149", Order:=149)> Public Bln_ConveyanceTrustee_Office_IntermediateTreatment_4 As Boolean
        ''' <summary>
        ''' 事業場(4)番目・処分名称
        ''' </summary>
        <XmlElement("IWCRWD150", Order:=150)> Public Str_ConveyanceTrustee_Office_IntermediateTreatment_4_Name As String
        ''' <summary>
        ''' 事業場(5)番目（選択対象事業者）
        ''' </summary>
        <XmlElement("IWCRWD151", Order:=151)> Public Bln_ConveyanceTrustee_Office_IntermediateTreatment_5 As Boolean
        ''' <summary>
        ''' 事業場(5)番目・処分名称
        ''' </summary>
        <XmlElement("IWCRWD152", Order:=152)> Public Str_ConveyanceTrustee_Office_IntermediateTreatment_5_Name As String
        ''' <summary>
        ''' 事業場(6)番目（選択対象事業者）
        ''' </summary>
        <XmlElement("IWCRWD153", Order:=153)> Public Bln_ConveyanceTrustee_Office_IntermediateTreatment_6 As Boolean
        ''' <summary>
        ''' 事業場(6)番目・処分名称
        ''' </summary>
        <XmlElement("IWCRWD154", Order:=154)> Public Str_ConveyanceTrustee_Office_IntermediateTreatment_6_Name As String
        ''' <summary>
        ''' 事業場(7)番目（選択対象事業者）
        ''' </summary>
        <XmlElement("IWCRWD155", Order:=155)> Public Bln_ConveyanceTrustee_Office_IntermediateTreatment_7 As Boolean
        ''' <summary>
        ''' 事業場(7)番目・処分名称
        ''' </summary>
        <XmlElement("IWCRWD156", Order:=156)> Public Str_ConveyanceTrustee_Office_IntermediateTreatment_7_Name As String
        ''' <summary>
        ''' 事業場(8)番目（選択対象事業者）
        ''' </summary>
        <XmlElement("IWCRWD157", Order:=157)> Public Bln_ConveyanceTrustee_Office_IntermediateTreatment_8 As Boolean
        ''' <summary>
        ''' 事業場(8)番目・処分名称
        ''' </summary>
        <XmlElement("IWCRWD158", Order:=158)> Public Str_ConveyanceTrustee_Office_IntermediateTreatment_8_Name As String
        ''' <summary>
        ''' 事業場①　最終処分場(1)番目（選択対象事業者）
        ''' </summary>
        <XmlElement("IWCRWD159", Order:=159)> Public Bln_ConveyanceTrustee_Office_FinalDisposal_1 As Boolean
        ''' <summary>
        ''' 事業場①　最終処分場(2)番目（選択対象事業者）
        ''' </summary>
        <XmlElement("IWCRWD160", Order:=160)> Public Bln_ConveyanceTrustee_Office_FinalDisposal_2 As Boolean
        ''' <summary>
        ''' 事業場①　最終処分場(3)番目（選択対象事業者）
        ''' </summary>
        <XmlElement("IWCRWD161", Order:=161)> Public Bln_ConveyanceTrustee_Office_FinalDisposal_3 As Boolean
        ''' <summary>
        ''' 処分受託者　連番
        ''' </summary>
        <XmlElement("IWCRWD162", Order:=162)> Public Str_DisposalTrustee_LinkNo As String
        ''' <summary>
        ''' 処分受託者　郵便番号
        ''' </summary>
        <XmlElement("IWCRWD163", Order:=163)> Public Str_DisposalTrustee_ZipCode As String
        ''' <summary>
        ''' 処分受託者　住所
        ''' </summary>
        <XmlElement("IWCRWD164", Order:=164)> Public Str_DisposalTrustee_Address As String
        ''' <summary>
        ''' 処分受託者　会社名
        ''' </summary>
        <XmlElement("IWCRWD165", Order:=165)> Public Str_DisposalTrustee_Name As String
        ''' <summary>
        ''' 処分受託者　電話番号
        ''' </summary>
        <XmlElement("IWCRWD166", Order:=166)> Public Str_DisposalTrustee_Tel As String
        ''' <summary>
        ''' 積替保管場所
        ''' </summary>
        <XmlElement("IWCRWD167", Order:=167)> Public Bln_Transshipment_Syasen As Boolean
        ''' <summary>
        ''' 積替保管場所　事業場連番
        ''' </summary>
        <XmlElement("IWCRWD168", Order:=168)> Public Str_Transshipment_LinkNo As String
        ''' <summary>
        ''' 積替保管場所　郵便番号
        ''' </summary>
        <XmlElement("IWCRWD169", Order:=169)> Public Str_Transshipment_ZipCode As String
        ''' <summary>
        ''' 積替保管場所　住所
        ''' </summary>
        <XmlElement("IWCRWD170", Order:=170)> Public Str_Transshipment_Address As String
        ''' <summary>
        ''' 積替保管場所　電話番号
        ''' </summary>
        <XmlElement("IWCRWD171", Order:=171)> Public Str_Transshipment_Tel As String
        ''' <summary>
        ''' 積替保管場所　許可番号
        ''' </summary>
        <XmlElement("IWCRWD172", Order:=172)> Public Int_Transshipment_No As Integer
        ''' <summary>
        ''' 積替保管場所　数量
        ''' </summary>
        <XmlElement("IWCRWD173", Order:=173)> Public Str_Transshipment_Suu As String
        ''' <summary>
        ''' 積替保管場所　単位番号
        ''' </summary>
        <XmlElement("IWCRWD174", Order:=174)> Public Int_Transshipment_UnitNo As Integer
        ''' <summary>
        ''' 処分委託　①　受領者　名前①
        ''' </summary>
        <XmlElement("IWCRWD175", Order:=175)> Public Str_CommissionOfDisposal_1_Name1 As String
        ''' <summary>
        ''' 処分委託　①　受領者　名前②
        ''' </summary>
        <XmlElement("IWCRWD176", Order:=176)> Public Str_CommissionOfDisposal_1_Name2 As String
        ''' <summary>
        ''' 処分委託　①　受領者　日付　
        ''' </summary>
        <XmlElement("IWCRWD177", Order:=177)> Public Date_CommissionOfDisposal_1_Date As Date
        ''' <summary>
        ''' 処分委託　②　受領者　名前①
        ''' </summary>
        <XmlElement("IWCRWD178", Order:=178)> Public Str_CommissionOfDisposal_2_Name1 As String
        ''' <summary>
        ''' 処分委託　②　受領者　名前②
        ''' </summary>
        <XmlElement("IWCRWD179", Order:=179)> Public Str_CommissionOfDisposal_2_Name2 As String
        ''' <summary>
        ''' 処分委託　②　受領者　日付　
        ''' </summary>
        <XmlElement("IWCRWD180", Order:=180)> Public Date_CommissionOfDisposal_2_Date As Date
        ''' <summary>
        ''' 運搬受託者　最終処分場所　日付　
        ''' </summary>
        <XmlElement("IWCRWD181", Order:=181)> Public Date_ConveyanceTrustee_Office_FinalDisposal_Day As Date
        ''' <summary>
        ''' 運搬受託者　最終処分場所　処分場名称
        ''' </summary>
        <XmlElement("IWCRWD182", Order:=182)> Public Str_ConveyanceTrustee_Office_FinalDisposal_Name As String
        ''' <summary>
        ''' 運搬受託者　最終処分場所　処分場連番
        ''' </summary>
        <XmlElement("IWCRWD183", Order:=183)> Public Str_ConveyanceTrustee_Office_FinalDisposal_LinkNo As String
        ''' <summary>
        ''' 運搬受託者　最終処分場所　住所１
        ''' </summary>
        <XmlElement("IWCRWD184", Order:=184)> Public Str_ConveyanceTrustee_Office_FinalDisposal_Address1 As String
        ''' <summary>
        ''' 運搬受託者　最終処分場所　住所２
        ''' </summary>
        <XmlElement("IWCRWD185", Order:=185)> Public Str_ConveyanceTrustee_Office_FinalDisposal_Address2 As String
        ''' <summary>
        ''' 備考１
        ''' </summary>
        <XmlElement("IWCRWD186", Order:=186)> Public Str_Bikou_1 As String
        ''' <summary>
        ''' 備考２
        ''' </summary>
        <XmlElement("IWCRWD187", Order:=187)> Public Str_Bikou_2 As String
        ''' <summary>
        ''' 備考３
        ''' </summary>
        <XmlElement("IWCRWD188", Order:=188)> Public Str_Bikou_3 As String
        ''' <summary>
        ''' 備考４
        ''' </summary>
        <XmlElement("IWCRWD189", Order:=189)> Public Str_Bikou_4 As String
        ''' <summary>
        ''' 備考５
        ''' </summary>
        <XmlElement("IWCRWD190", Order:=190)> Public Str_Bikou_5 As String
        ''' <summary>
        ''' 備考６
        ''' </summary>
        <XmlElement("IWCRWD191", Order:=191)> Public Str_Bikou_6 As String
        ''' <summary>
        ''' 備考７
        ''' </summary>
        <XmlElement("IWCRWD192", Order:=192)> Public Str_Bikou_7 As String
        ''' <summary>
        ''' 備考８
        ''' </summary>
        <XmlElement("IWCRWD193", Order:=193)> Public Str_Bikou_8 As String
        ''' <summary>
        ''' 備考９
        ''' </summary>
        <XmlElement("IWCRWD194", Order:=194)> Public Str_Bikou_9 As String
        ''' <summary>
        ''' 備考１０
        ''' </summary>
        <XmlElement("IWCRWD195", Order:=195)> Public Str_Bikou_10 As String
        ''' <summary>
        ''' 照合欄(1)　一次（選択対象事業者）
        ''' </summary>
        <XmlElement("IWCRWD196", Order:=196)> Public Bln_CollationCheck_Date_B1_Syasen As Boolean
        ''' <summary>
        ''' 照合欄(1)　一次　名称
        ''' </summary>
        <XmlElement("IWCRWD197", Order:=197)> Public Str_CollationCheck_Date_B1_Name As String
        ''' <summary>
        ''' 照合欄(1)　一次　日付
        ''' </summary>
        <XmlElement("IWCRWD198", Order:=198)> Public Date_CollationCheck_Date_B1 As Date
        ''' <summary>
        ''' 照合欄(1)　二次　名称
        ''' </summary>
        <XmlElement("IWCRWD199", Order:=199)> Public Str_CollationCheck_Date_B2_Name As String
        ''' <summary>
        ''' 照合欄(1)　二次　日付
        ''' </summary>
        <XmlElement("IWCRWD200", Order:=200)> Public Date_CollationCheck_Date_B2 As Date
        ''' <summary>
        ''' 照合欄(2)　名称
        ''' </summary>
        <XmlElement("IWCRWD201", Order:=201)> Public Str_CollationCheck_Date_D_Name As String
        ''' <summary>
        ''' 照合欄(2)　日付
        ''' </summary>
        <XmlElement("IWCRWD202", Order:=202)> Public Date_CollationCheck_Date_D As Date
        ''' <summary>
        ''' 照合欄(3)　名称
        ''' </summary>
        <XmlElement("IWCRWD203", Order:=203)> Public Str_CollationCheck_Date_E_Name As String
        ''' <summary>
        ''' 照合欄(3)　日付
        ''' </summary>
        <XmlElement("IWCRWD204", Order:=204)> Public Date_CollationCheck_Date_E As Date
        ''' <summary>
        ''' 伝票印刷
        ''' </summary>
        <XmlElement("PRNT", Order:=205)> Public Bln_DenpyouPrint As Boolean
        ''' <summary>
        ''' データ登録日
        ''' </summary>
        <XmlElement("INPUTDATE", Order:=206)> Public Date_DataInputLastDay As Date
    End Class

End Class
