Imports System.Xml
Imports System.Xml.Serialization

Partial Public Class NSDSystemTable
    Implements System.IDisposable

    Partial Public Class NSDTbl_IndustrialWaste_Construction_Relation_Waste_Data_Info : Implements System.ICloneable

        ''' <summary>
        ''' Every field is reset explicitly so a new manifest starts from known defaults.
        ''' Int_DenpyouKind is the one field given a real value, the fixed manifest slip style;
        ''' every other field is set to Nothing, False or 0.
        ''' </summary>
        Public Sub New()
            '伝票種類
            Int_DenpyouKind = Mdl_SystemMain.CstIntPub_DStyle_ManifestIndustrialWaste_Construction_Relation_Waste

            '自社伝票No
            Str_JisyaDenpyouNo = Nothing

            '発行年月日
            Date_GrantDay = Nothing

            '発行No
            Str_GrantNo = Nothing

            '発行担当者.
            '発行者連結No
            Str_GrantTantousya_LinkNo = Nothing

            '発行者所属
            Str_GrantSyozoku = Nothing

            '発行者名
            Str_Tantousya_Name = Nothing

            '参照番号
            Str_ReferenceNo = Nothing

            '事前協議
            Str_GrantPriorConsultation = Nothing

            '排出事業者情報.
            '排出事業者連結No
            Str_Entrepreneur_LinkNo = Nothing

            '排出事業者_名称1
            Str_Entrepreneur_Name = Nothing

            '排出事業者_郵便番号
            Str_Entrepreneur_ZipCode = Nothing

            '排出事業者_住所
            Str_Entrepreneur_Address = Nothing

            '排出事業者_名称2
            Str_Entrepreneur_Name2 = Nothing

            '排出事業者_電話番号
            Str_Entrepreneur_TelNo = Nothing

            '事業場情報.
            '事業場情報連結No
            Str_Office_LinkNo = Nothing

            '排出事業場_名称1
            Str_Office_Name = Nothing

            '排出事業場_郵便番号
            Str_Office_ZipCode = Nothing

            '排出事業場_住所
            Str_Office_Address = Nothing

            '排出事業場_名称2
            Str_Office_Name2 = Nothing

            '排出事業場_電話番号
            Str_Office_TelNo = Nothing


            '廃棄物情報.
            '廃棄物情報 Unit連結No
            Int_IndustrialWaste_UnitNo = Nothing

            '廃棄物情報 種類に付す符号 性状 無害
            Bln_IndustrialWaste_StableType_01 = False
            '廃棄物情報 種類に付す符号 性状 無害_数量
            Str_IndustrialWaste_StableType_01_Suu = Nothing
            '廃棄物情報 種類に付す符号 性状 燃え殻
            Bln_IndustrialWaste_StableType_02 = False
            '廃棄物情報 種類に付す符号 性状 燃え殻_数量
            Str_IndustrialWaste_StableType_02_Suu = Nothing
            '廃棄物情報 種類に付す符号 性状 汚泥
            Bln_IndustrialWaste_StableType_03 = False
            '廃棄物情報 種類に付す符号 性状 汚泥_数量
            Str_IndustrialWaste_StableType_03_Suu = Nothing
            '廃棄物情報 種類に付す符号 性状 廃油
            Bln_IndustrialWaste_StableType_04 = False
            '廃棄物情報 種類に付す符号 性状 廃油_数量
            Str_IndustrialWaste_StableType_04_Suu = Nothing
            '廃棄物情報 種類に付す符号 性状 廃酸
            Bln_IndustrialWaste_StableType_05 = False
            '廃棄物情報 種類に付す符号 性状 廃酸_数量
            Str_IndustrialWaste_StableType_05_Suu = Nothing
            '廃棄物情報 種類に付す符号 性状 廃アルカリ
            Bln_IndustrialWaste_StableType_06 = False
            '廃棄物情報 種類に付す符号 性状 廃アルカリ_数量
            Str_IndustrialWaste_StableType_06_Suu = Nothing
            '廃棄物情報 種類に付す符号 性状 廃プラスチック
            Bln_IndustrialWaste_StableType_07 = False
            '廃棄物情報 種類に付す符号 性状 廃プラスチック_数量
            Str_IndustrialWaste_StableType_07_Suu = Nothing
            '廃棄物情報 種類に付す符号 性状 紙くず
            Bln_IndustrialWaste_StableType_08 = False
            '廃棄物情報 種類に付す符号 性状 紙くず_数量
            Str_IndustrialWaste_StableType_08_Suu = Nothing
            '廃棄物情報 種類に付す符号 性状 木くず
            Bln_IndustrialWaste_StableType_09 = False
            '廃棄物情報 種類に付す符号 性状 木くず_名称
            Str_IndustrialWaste_StableType_09_Name = Nothing
            '廃棄物情報 種類に付す符号 性状 木くず_数量
            Str_IndustrialWaste_StableType_09_Suu = Nothing
            '廃棄物情報 種類に付す符号 性状 繊維くず
            Bln_IndustrialWaste_StableType_10 = False
            '廃棄物情報 種類に付す符号 性状 繊維くず_名称
            Str_IndustrialWaste_StableType_10_Name = Nothing
            '廃棄物情報 種類に付す符号 性状 繊維くず_数量
            Str_IndustrialWaste_StableType_10_Suu = Nothing
            '廃棄物情報 種類に付す符号 性状 動植物性残さ
            Bln_IndustrialWaste_StableType_11 = False
            '廃棄物情報 種類に付す符号 性状 動植物性残さ_名称
            Str_IndustrialWaste_StableType_11_Name = Nothing
            '廃棄物情報 種類に付す符号 性状 動植物性残さ_数量
            Str_IndustrialWaste_StableType_11_Suu = Nothing
            '廃棄物情報 種類に付す符号 性状 動物系固形不要物
            Bln_IndustrialWaste_StableType_12 = False
            '廃棄物情報 種類に付す符号 性状 動物系固形不要物_名称
            Str_IndustrialWaste_StableType_12_Name = Nothing
            '廃棄物情報 種類に付す符号 性状 動物系固形不要物_数量
            Str_IndustrialWaste_StableType_12_Suu = Nothing

            '廃棄物情報 種類に付す符号 管理の区分
            '廃棄物情報 種類に付す符号 管理の区分 感染性のあるもの
            Bln_IndustrialWaste_ManagedType_11 = False
            '廃棄物情報 種類に付す符号 管理の区分 感染性のあるもの_数量
            Str_IndustrialWaste_ManagedType_11_Suu = Nothing
            '廃棄物情報 種類に付す符号 管理の区分 廃水銀
            Bln_IndustrialWaste_ManagedType_12 = False
            '廃棄物情報 種類に付す符号 管理の区分 廃水銀_数量
            Str_IndustrialWaste_ManagedType_12_Suu = Nothing
            '廃棄物情報 種類に付す符号 管理の区分 PCB汚染物
            Bln_IndustrialWaste_ManagedType_13 = False
            '廃棄物情報 種類に付す符号 管理の区分 PCB汚染物_数量
            Str_IndustrialWaste_ManagedType_13_Suu = Nothing
            '廃棄物情報 種類に付す符号 管理の区分 PCB処理物
            Bln_IndustrialWaste_ManagedType_14 = False
            '廃棄物情報 種類に付す符号 管理の区分 PCB処理物_数量
            Str_IndustrialWaste_ManagedType_14_Suu = Nothing
            '廃棄物情報 種類に付す符号 管理の区分 石綿含有産業廃棄物
            Bln_IndustrialWaste_ManagedType_15 = False
            '廃棄物情報 種類に付す符号 管理の区分 石綿含有産業廃棄物_数量
            Str_IndustrialWaste_ManagedType_15_Suu = Nothing
            '廃棄物情報 種類に付す符号 管理の区分 特有廃棄物
            Bln_IndustrialWaste_ManagedType_16 = False
            '廃棄物情報 種類に付す符号 管理の区分 特有廃棄物_数量
            Str_IndustrialWaste_ManagedType_16_Suu = Nothing
            '廃棄物情報 種類に付す符号 管理の区分 廃酸化水素
            Bln_IndustrialWaste_ManagedType_17 = False
            '廃棄物情報 種類に付す符号 管理の区分 廃酸化水素_数量
            Str_IndustrialWaste_ManagedType_17_Suu = Nothing
            '廃棄物情報 種類に付す符号 その他
            Bln_IndustrialWaste_ManagedType_18 = False
            '廃棄物情報 種類に付す符号 その他_名称
            Str_IndustrialWaste_ManagedType_18_Name = Nothing
            '廃棄物情報 種類に付す符号 その他_数量
            Str_IndustrialWaste_ManagedType_18_Suu = Nothing
            '廃棄物情報 種類に付す符号 その他
            Bln_IndustrialWaste_ManagedType_19 = False
            '廃棄物情報 種類に付す符号 その他_名称
            Str_IndustrialWaste_ManagedType_19_Name = Nothing
            '廃棄物情報 種類に付す符号 その他_数量
            Str_IndustrialWaste_ManagedType_19_Suu = Nothing
            '廃棄物情報 種類に付す符号 その他
            Bln_IndustrialWaste_ManagedType_20 = False
            '廃棄物情報 種類に付す符号 その他_名称
            Str_IndustrialWaste_ManagedType_20_Name = Nothing
            '廃棄物情報 種類に付す符号 その他_数量
            Str_IndustrialWaste_ManagedType_20_Suu = Nothing

            '廃棄物情報 種類に付す符号 バラ計
            Str_IndustrialWaste_ManagedType_Total_Suu = Nothing

            '別表第三で定める廃棄物
            '廃棄物情報 種類に付す符号 別表第三 政令で定める廃棄物
            Bln_IndustrialWaste_ManagesSpecially_21 = False
            '廃棄物情報 種類に付す符号 別表第三 政令で定める廃棄物_数量
            Str_IndustrialWaste_ManagesSpecially_21_Suu = Nothing
            '廃棄物情報 種類に付す符号 別表第三 その他
            '廃棄物情報 種類に付す符号 別表第三 その他_1
            Bln_IndustrialWaste_ManagesSpecially_22 = False
            '廃棄物情報 種類に付す符号 別表第三 その他_1_名称
            Str_IndustrialWaste_ManagesSpecially_22_Name = Nothing
            '廃棄物情報 種類に付す符号 別表第三 その他_1_数量
            Str_IndustrialWaste_ManagesSpecially_22_Suu = Nothing
            '廃棄物情報 種類に付す符号 別表第三 その他_2
            Bln_IndustrialWaste_ManagesSpecially_23 = False
            '廃棄物情報 種類に付す符号 別表第三 その他_2_名称
            Str_IndustrialWaste_ManagesSpecially_23_Name = Nothing
            '廃棄物情報 種類に付す符号 別表第三 その他_2_数量
            Str_IndustrialWaste_ManagesSpecially_23_Suu = Nothing
            '廃棄物情報 種類に付す符号 別表第三 その他_3
            Bln_IndustrialWaste_ManagesSpecially_24 = False
            '廃棄物情報 種類に付す符号 別表第三 その他_3_名称
            Str_IndustrialWaste_ManagesSpecially_24_Name = Nothing
            '廃棄物情報 種類に付す符号 別表第三 その他_3_数量
            Str_IndustrialWaste_ManagesSpecially_24_Suu = Nothing
            '廃棄物情報 種類に付す符号 別表第三 その他_4
            Bln_IndustrialWaste_ManagesSpecially_25 = False
            '廃棄物情報 種類に付す符号 別表第三 その他_4_名称
            Str_IndustrialWaste_ManagesSpecially_25_Name = Nothing
            '廃棄物情報 種類に付す符号 別表第三 その他_4_数量
            Str_IndustrialWaste_ManagesSpecially_25_Suu = Nothing
            '廃棄物情報 種類に付す符号 別表第三 その他_5
            Bln_IndustrialWaste_ManagesSpecially_26 = False
            '廃棄物情報 種類に付す符号 別表第三 その他_5_名称
            Str_IndustrialWaste_ManagesSpecially_26_Name = Nothing
            '廃棄物情報 種類に付す符号 別表第三 その他_5_数量
            Str_IndustrialWaste_ManagesSpecially_26_Suu = Nothing


            '廃棄物情報 形状
            '廃棄物情報 形状 固形状
            Bln_IndustrialWaste_Form_1 = False
            '廃棄物情報 形状 粒状
            Bln_IndustrialWaste_Form_2 = False
            '廃棄物情報 形状 泥状
            Bln_IndustrialWaste_Form_3 = False
            '廃棄物情報 形状 液状
            Bln_IndustrialWaste_Form_4 = False
            '廃棄物情報 形状 気体 (種類)
            Str_IndustrialWaste_Form_4_Name = Nothing
            '廃棄物情報 形状 塊状
            Bln_IndustrialWaste_Form_5 = False
            '廃棄物情報 形状 その他
            Str_IndustrialWaste_Form_5_Name = Nothing
            ' Forms 5 to 7 each pair a check flag with a free-text name. The name field is set
            ' just before its flag here, so keep each pair together when adding a form.
            Bln_IndustrialWaste_Form_6 = False
            '廃棄物情報 形状 その他
            Str_IndustrialWaste_Form_6_Name = Nothing
            Bln_IndustrialWaste_Form_7 = False
            '廃棄物情報 形状 その他
            Str_IndustrialWaste_Form_7_Name = Nothing
            '廃棄物情報 荷姿
            '廃棄物情報 荷姿 コンテナ
            Bln_IndustrialWaste_Nisugata_1 = False
            '廃棄物情報 荷姿 ドラム缶
            Bln_IndustrialWaste_Nisugata_2 = False
            'IBC
            Bln_IndustrialWaste_Nisugata_3 = False
            '廃棄物情報 荷姿 袋
            Bln_IndustrialWaste_Nisugata_4 = False

            '廃棄物情報 荷姿 その他
            Bln_IndustrialWaste_Nisugata_5 = False
            '廃棄物情報 荷姿 その他 名称
            Str_IndustrialWaste_Nisugata_5_Name = Nothing
            ' Packing styles 5 to 7 follow the same flag-plus-name pattern as the forms above.
            ' A new "other" slot needs both a flag and a name field.
            Bln_IndustrialWaste_Nisugata_6 = False
            '廃棄物情報 荷姿 その他 名称
            Str_IndustrialWaste_Nisugata_6_Name = Nothing
            Bln_IndustrialWaste_Nisugata_7 = False
            '廃棄物情報 荷姿 その他 名称
            Str_IndustrialWaste_Nisugata_7_Name = Nothing

            '処分を行った者に関する事項.
            '中間処理
            '中間処理 自社ならチェック１
            Bln_IntermediateTreatmentIndustrialWaste_Name_Syasen = False

            '中間処理廃棄物 運搬受託者.
            '中間処理廃棄物 運搬受託者処分業者名
            Str_IntermediateTreatmentIndustrialWaste_Name = Nothing
            '中間処理廃棄物 運搬受託者処分業者 連結No
            Int_IntermediateTreatmentIndustrialWaste_No = 0

            '最終処分の場所.
            '自社登録の場合connectNo.
            Str_PlaceFinalDisposal_Name_LinkNo = Nothing
            '最終処分場の所.
            Str_PlaceFinalDisposal_Name = Nothing
            '自社登録の場合自社最終処分場コード
            Int_PlaceFinalDisposal_No = 0

            '運搬受託者１（運搬担当者）
            '運搬担当者１　連結No
            Str_ConveyanceTrustee_1_Code_LinkNo = Nothing
            '運搬担当者１　郵便番号
            Str_ConveyanceTrustee_1_ZipCode = Nothing
            '運搬担当者1　住所
            Str_ConveyanceTrustee_1_Address = Nothing
            '運搬担当者1　名称
            Str_ConveyanceTrustee_1_Name = Nothing
            '運搬担当者1　電話番号
            Str_ConveyanceTrustee_1_Tel = Nothing
            '運搬担当者1　　車輛No
            Int_ConveyanceTrustee_1_No = 0
            '運搬担当者1　車輛ナンバー
            Str_ConveyanceTrustee_1_CarNo = Nothing
            '運搬担当者1　車輛種類
            Str_ConveyanceTrustee_1_CarKind = Nothing

            '運搬担当者1　運転者名1
            Str_ConveyanceTrustee_1_Name1 = Nothing
            '運搬担当者1　運転者名2
            Str_ConveyanceTrustee_1_Name2 = Nothing
            '運搬担当者1　運転者年月日
            Date_ConveyanceTrustee_1_Day = Nothing

            '運搬受託者２（運搬担当者）
            '運搬担当者2　自社の場合チェック1
            Bln_ConveyanceTrustee_2_Code_Syasen = False
            '運搬担当者2　連結No
            Str_ConveyanceTrustee_2_Code_LinkNo = Nothing
            '運搬担当者2　郵便番号
            Str_ConveyanceTrustee_2_ZipCode = Nothing
            '運搬担当者2　住所
            Str_ConveyanceTrustee_2_Address = Nothing
            '運搬担当者2　名称
            Str_ConveyanceTrustee_2_Name = Nothing
            '運搬担当者2　電話番号
            Str_ConveyanceTrustee_2_Tel = Nothing
            '運搬担当者2　　車輛No
            Int_ConveyanceTrustee_2_No = 0
            '運搬担当者2　車輛ナンバー
            Str_ConveyanceTrustee_2_CarNo = Nothing
            '運搬担当者2　車輛種類
            Str_ConveyanceTrustee_2_CarKind = Nothing
            '運搬担当者2　運転者名1
            Str_ConveyanceTrustee_2_Name1 = Nothing
            '運搬担当者2　運転者名2
            Str_ConveyanceTrustee_2_Name2 = Nothing
            '運搬担当者2　運転者年月日
            Date_ConveyanceTrustee_2_Day = Nothing

            '運搬受託者（事業場）
            '運搬事業場 連結No
            Str_ConveyanceTrustee_Office_LinkNo = Nothing
            '運搬事業場配送場_郵便番号
            Str_ConveyanceTrustee_Office_ZipCode = Nothing
            '運搬事業場配送場_住所
            Str_ConveyanceTrustee_Office_Address = Nothing
            '運搬事業場配送場_名称
            Str_ConveyanceTrustee_Office_Name = Nothing
            '運搬事業場配送場_電話番号
            Str_ConveyanceTrustee_Office_Tel = Nothing
            '処分を行った者(事業場)
            '処分を行った者(事業場) 中間処理蓄積の場所 中間処理しなかった
            Bln_ConveyanceTrustee_Office_IntermediateTreatment_1 = False
            '処分を行った者(事業場) 中間処理蓄積の場所 自己中間処理
            Bln_ConveyanceTrustee_Office_IntermediateTreatment_2 = False
            '処分を行った者(事業場) 中間処理蓄積の場所 自己中間処理(新設)
            Bln_ConveyanceTrustee_Office_IntermediateTreatment_3 = False
            '処分を行った者(事業場) 中間処理蓄積の場所 自己中間処理(変更)
            Bln_ConveyanceTrustee_Office_IntermediateTreatment_4 = False
            '処分を行った者(事業場) 中間処理蓄積の場所 自己中間処理(変更) 許可番号
            Str_ConveyanceTrustee_Office_IntermediateTreatment_4_Name = Nothing
            '処分を行った者(事業場) 中間処理蓄積の場所 自己中間処理(許可枠)
            Bln_ConveyanceTrustee_Office_IntermediateTreatment_5 = False
            '処分を行った者(事業場) 中間処理蓄積の場所 自己中間処理(許可枠) 許可番号
            Str_ConveyanceTrustee_Office_IntermediateTreatment_5_Name = Nothing
            '処分を行った者(事業場) 中間処理蓄積の場所 委託中間処理(新設)
            Bln_ConveyanceTrustee_Office_IntermediateTreatment_6 = False
            '処分を行った者(事業場) 中間処理蓄積の場所 委託中間処理(新設) 許可番号
            Str_ConveyanceTrustee_Office_IntermediateTreatment_6_Name = Nothing
            '処分を行った者(事業場) 中間処理蓄積の場所 委託中間処理(変更)
            Bln_ConveyanceTrustee_Office_IntermediateTreatment_7 = False
            '処分を行った者(事業場) 中間処理蓄積の場所 委託中間処理(変更) 許可番号
            Str_ConveyanceTrustee_Office_IntermediateTreatment_7_Name = Nothing
            '処分を行った者(事業場) 中間処理蓄積の場所 委託中間処理(許可枠)
            Bln_ConveyanceTrustee_Office_IntermediateTreatment_8 = False
            '処分を行った者(事業場) 中間処理蓄積の場所 委託中間処理(許可枠) 許可番号
            Str_ConveyanceTrustee_Office_IntermediateTreatment_8_Name = Nothing

            '処分を行った者(事業場) 最終処分の場所 埋立
            Bln_ConveyanceTrustee_Office_FinalDisposal_1 = False
            '処分を行った者(事業場) 最終処分の場所 海洋投入
            Bln_ConveyanceTrustee_Office_FinalDisposal_2 = False
            '処分を行った者(事業場) 最終処分の場所 5 施設設置（単純焼却のみの場合）
            Bln_ConveyanceTrustee_Office_FinalDisposal_3 = False
            '２４番最終処分を行った者_処分委託先が自社の場合のチェック.
            '処分を行った者_処分委託先が自社の場合のチェック　連結No
            Str_DisposalTrustee_LinkNo = Nothing
            ' Like the other address blocks, the disposal trustee has a link number plus zip
            ' code, address, name and phone. All of them start as Nothing.
            Str_DisposalTrustee_ZipCode = Nothing
            '24最終処分を行った者_・住所
            Str_DisposalTrustee_Address = Nothing
            '24最終処分を行った者_・名称
            Str_DisposalTrustee_Name = Nothing
            '24最終処分を行った者_・電話番号
            Str_DisposalTrustee_Tel = Nothing
            '二次運搬の場所 - 自社なら１
            Bln_Transshipment_Syasen = False
            '二次運搬の場所　連結No
            Str_Transshipment_LinkNo = Nothing

            '二次運搬の場所　郵便番号
            Str_Transshipment_ZipCode = Nothing
            '二次運搬の場所_住所
            Str_Transshipment_Address = Nothing
            '二次運搬の場所_電話番号
            Str_Transshipment_Tel = Nothing
            '二次運搬の場所_運搬事業場IDNo
            Int_Transshipment_No = 0
            '運搬受託者_運搬事業場_二次運搬事業場数量
            Str_Transshipment_Suu = Nothing
            '運搬受託者_運搬事業場_二次運搬事業場数量_Unit
            Int_Transshipment_UnitNo = 0
            '処分の委託を受けた者.
            '処分の委託を受けた者_氏名１
            Str_CommissionOfDisposal_1_Name1 = Nothing
            '処分の委託を受けた者_氏名 役職
            Str_CommissionOfDisposal_1_Name2 = Nothing
            '処分の委託を受けた者_委託年月日_１
            Date_CommissionOfDisposal_1_Date = Nothing
            '処分の委託を受けた者_氏名1
            Str_CommissionOfDisposal_2_Name1 = Nothing
            '処分の委託を受けた者_氏名2 役職
            Str_CommissionOfDisposal_2_Name2 = Nothing
            '処分の委託を受けた者_委託年月日_2
            Date_CommissionOfDisposal_2_Date = Nothing

            ' These final-disposal fields have no Bln counterpart in this constructor. They
            ' are cleared here so a reused record does not carry them over.
            Date_ConveyanceTrustee_Office_FinalDisposal_Day = Nothing
            Str_ConveyanceTrustee_Office_FinalDisposal_Name = Nothing
            Str_ConveyanceTrustee_Office_FinalDisposal_LinkNo = Nothing
            Str_ConveyanceTrustee_Office_FinalDisposal_Address1 = Nothing
            Str_ConveyanceTrustee_Office_FinalDisposal_Address2 = Nothing

            ' Remarks are ten separate fields rather than an array, so the count is fixed at
            ' ten. Adding an eleventh means a new field and a new line here.
            Str_Bikou_1 = Nothing
            Str_Bikou_2 = Nothing
            Str_Bikou_3 = Nothing
            Str_Bikou_4 = Nothing
            Str_Bikou_5 = Nothing
            Str_Bikou_6 = Nothing
            Str_Bikou_7 = Nothing
            Str_Bikou_8 = Nothing
            Str_Bikou_9 = Nothing
            Str_Bikou_10 = Nothing

            '照合確認_中間処理
            '照合確認_中間処理　自社ならチェック
            Bln_CollationCheck_Date_B1_Syasen = False
            '照合確認_中間処理　氏名
            Str_CollationCheck_Date_B1_Name = Nothing
            '照合確認_中間処理　受領年日付
            Date_CollationCheck_Date_B1 = Nothing
            '照合確認_中間処理　処理年月日
            Str_CollationCheck_Date_B2_Name = Nothing
            '照合確認_中間処理　処理年月日_日付
            Date_CollationCheck_Date_B2 = Nothing
            'D
            Str_CollationCheck_Date_D_Name = Nothing
            '処分終了年月日の記載_日付
            Date_CollationCheck_Date_D = Nothing
            'E
            Str_CollationCheck_Date_E_Name = Nothing
            ' Date values assigned Nothing become Date.MinValue, not a null. A check for "no
            ' date entered" must compare against Nothing or Date.MinValue.
            Date_CollationCheck_Date_E = Nothing


            ' A new record starts with the print flag cleared.
            Bln_DenpyouPrint = False
            '最終更新日
            Date_DataInputLastDay = Nothing
        End Sub

        ''' <summary>
        ''' MemberwiseClone makes a shallow copy. Value fields are duplicated, but any
        ''' reference-type field is shared between the copy and the original.
        ''' </summary>
        Public Function Clone() As NSDSystemTable.NSDTbl_IndustrialWaste_Construction_Relation_Waste_Data_Info
            Return DirectCast(Me.MemberwiseClone(), NSDSystemTable.NSDTbl_IndustrialWaste_Construction_Relation_Waste_Data_Info)
        End Function

        ''' <summary>
        ''' This explicit ICloneable member returns Object. Callers wanting the typed record
        ''' should use the public Clone, which avoids the cast.
        ''' </summary>
        Private Function IClone_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
    End Class

    '''<summary>
    ''' 郵便番号テーブル
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDTbl_ZipCode : Implements System.ICloneable
        ''' <summary>
        ''' The SA/NY/N element names are the names written to and read from the XML data.
        ''' Renaming one stops existing data from loading into that field. When Order is set on
        ''' one serialized member, XmlSerializer requires it on all of them, so a new field
        ''' needs its own Order.
        ''' </summary>
        <XmlElement(ElementName:="SA001", Order:=1)> Public Str_ZipCode As String                                     'SA001(索引A) 郵便番号 11046.
        <XmlElement(ElementName:="SA002", Order:=2)> Public Str_KoukyouCode As String                                 'SA002(索引KC) 都道府県コード12345ddd　ddd　住所コード（一部の自治体のみ）6789：チェックデジット
        <XmlElement(ElementName:="SA003", Order:=3)> Public Str_Ken As String                                         'SA003(索引（MB+）) 都道府県名（カナ） ﾄｳｷｮｳﾄ
        <XmlElement(ElementName:="SA004", Order:=4)> Public Str_City As String                                        'SA004(索引（MB+）) 市区町村名（カナ） ﾁﾖﾀﾞｸ
        <XmlElement(ElementName:="SA005", Order:=5)> Public Str_Town As String                                        'SA005(索引（MB+）) 町域名（カナ） ﾕﾗｸﾁｮｳ
        <XmlElement(ElementName:="SA006", Order:=6)> Public Str_K_Ken As String                                       'SA006(索引（MB+）) 都道府県名（漢字）東京都
        <XmlElement(ElementName:="SA007", Order:=7)> Public Str_K_City As String                                      'SA007(索引（MB+）) 市区町村名（漢字）千代田区
        <XmlElement(ElementName:="SA008", Order:=8)> Public Str_K_Town As String                                      'SA008(索引（MB+）) 町域名（漢字）有楽町
        <XmlElement(ElementName:="SA009", Order:=9)> Public Str_Bikou As String                                       'SA009(索引（MB+）) 備考
        ''' <summary>
        ''' Order values only fix relative position, so the gaps between 9, 91, 999 and 1000
        ''' leave room for new elements without renumbering.
        ''' </summary>
        <XmlElement(ElementName:="NY091", Order:=91)> Public Str_Memo As String
        <XmlElement(ElementName:="N999", Order:=999)> Public Int_UseKind As Integer                                       'データ使用区分 0=未使用 1=使用中 2=削除
        ''' <summary>
        ''' INPUTDATE has the highest Order, so it is always written last.
        ''' </summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> Public Date_DataInputLastDay As DateTime                  '最終更新日

        Public Sub New()

            ' Strings start as Nothing rather than "". VB's = operator treats Nothing as equal
            ' to "", but calling a member such as .Length on an unset field throws.
            Str_ZipCode = Nothing
            Str_KoukyouCode = Nothing
            Str_Ken = Nothing
            Str_City = Nothing
            Str_Town = Nothing
            Str_K_Ken = Nothing
            Str_K_City = Nothing
            Str_K_Town = Nothing
            Str_Bikou = Nothing

            Str_Memo = Nothing

            ' 0 marks the record as unused until it is saved as in use.
            Int_UseKind = 0

            ' Because this field is a DateTime, Nothing stores Date.MinValue here, not a null.
            Date_DataInputLastDay = Nothing

        End Sub
        Public Function Clone() As NSDSystemTable.NSDTbl_ZipCode

            ' All fields of this class are String, Integer or DateTime. Strings are immutable,
            ' so the shallow copy can be changed without affecting the original.
            Return DirectCast(Me.MemberwiseClone(), NSDSystemTable.NSDTbl_ZipCode)

        End Function

        Private Function IClone_Clone() As Object Implements ICloneable.Clone

            Return Me.Clone()
        End Function
    End Class

    ''' <summary>
    ''' 出力フォーマットグループ
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSDOut_Uriage_GropuInfo
        ''' <summary>
        ''' These values index output groups for sales. Group_Customer is 0 in all three group
        ''' enums, so a customer group value means the same in each.
        ''' </summary>
        Group_Customer = 0   ' お客様情報
        Group_Goods = 1   ' 商品情報
    End Enum
    ''' <summary>
    ''' 出力フォーマットグループ
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSDOut_Saiken_GropuIngo
        ''' <summary>
        ''' The receivables output has a single group, customer information.
        ''' </summary>
        Group_Customer = 0   ' お客様情報
    End Enum
    ''' <summary>
    ''' 出力フォーマットグループ
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSDOut_Nyuukin_GropuInfo
        ''' <summary>
        ''' Deposit output adds staff and deposit style after the shared customer group.
        ''' </summary>
        Group_Customer = 0   ' お客様情報
        Group_Tantousya = 1   ' 担当者
        Group_NyuukinStyle = 2   ' 入金形態
    End Enum

    ''' <summary>
    ''' 出力時のデータ表示形態
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSDOutDispStyle
        ''' <summary>
        ''' The style picks how a value is shown on output. Style_ZipCode changes only how the
        ''' zip code is displayed, not the stored value.
        ''' </summary>
        Style_Normal = 0   '通常時
        Style_ZipCode = 1   '郵便番号にハイフン付で郵便番号
    End Enum
    ''' <summary>
    ''' 各種出力情報出力情報定数Private変数設定名(NSD_OutItemTitle)
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum TableMaxCount
        ''' <summary>
        ''' Both members are 0, so converting the value back to a name cannot tell them apart.
        ''' </summary>
        Tbl_PBInfo = 0
        Tbl_Tantousya = 0
    End Enum

    '''<summary>
    ''' 出力情報項目列挙定数
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_OutItemValueStyle
        ''' <summary>
        ''' Value_NoCount and Run_CountNo are both 2, so numbering has the same code in both
        ''' enums. That match holds only while neither is renumbered.
        ''' </summary>
        Value_ChangeInsideNoToDispValue = 0   '内部コードを表示値に変更する
        Value_GetLinkData = 1   'リンクデータの変換
        Value_NoCount = 2   '番号順
    End Enum
    '''<summary>
    ''' 出力情報実行区分種類を表す列挙定数
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_OutItemRunStyle
        Run_Normal = 0      '通常モード
        Run_DummyItem = 1      'ダミー項目(スペース)
        ''' <summary>
        ''' Run_Fix is 10001, outside 0 to MaxIndex. A loop from 0 to MaxIndex covers Normal,
        ''' DummyItem and CountNo but never reaches Run_Fix.
        ''' </summary>
        Run_Fix = 10001   '固定文字
        Run_CountNo = 2      '番号順

        ''' <summary>
        ''' MaxIndex equals Run_CountNo. It must be raised if a new run style is added in the
        ''' 0-based range.
        ''' </summary>
        MaxIndex = 2
    End Enum

    '''<summary>
    ''' DBテーブル列挙定数
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum TableNo
        ''' <summary>
        ''' XmlEnum makes XmlSerializer write the number text, for example "3", instead of the
        ''' member name. Changing these strings makes stored values unreadable.
        ''' </summary>
        <XmlEnum("-1")> Tbl_Unknown = -1                '区分指定なし
        '通常データベース.
        <XmlEnum("0")> Tbl_ServerKanri = 0              'サーバー管理テーブル
        ''' <summary>
        ''' Values 1 to 9 are reused below by the sales header members. For example,
        ''' TableNo.Tbl_ClientKanri = TableNo.Tbl_Uriage_Header_Hyakaten01_Info is True, so the
        ''' number alone does not say which table is meant.
        ''' </summary>
        <XmlEnum("1")> Tbl_ClientKanri = 1              'クライアント管理テーブル
        <XmlEnum("2")> Tbl_ZipCode = 2                  '郵便番号テーブル
        '住所録データベース
        <XmlEnum("3")> Tbl_CustomerCommonInfo = 3                               'お客様情報_一般データ
        <XmlEnum("4")> Tbl_CustomerHyakaten1Info = 4                            'お客様情報_百貨店1
        <XmlEnum("5")> Tbl_CustomerHyakaten02Info = 5                           'お客様情報_百貨店2
        <XmlEnum("6")> Tbl_CustomerKaguInfo = 6                                 'お客様情報_家具
        <XmlEnum("7")> Tbl_CustomerKashiInfo = 7                                'お客様情報_貸布団
        <XmlEnum("8")> Tbl_CustomerGyousaiInfo = 8                              'お客様情報_行商

        <XmlEnum("9")> Tbl_CustomerTypeCInfo = 9                                'お客様情報_TypeCInfo
        <XmlEnum("10")> Tbl_CustomerTypeEInfo = 10                             'お客様情報_TypeEInfo
        <XmlEnum("11")> Tbl_CustomerSportsInfo = 11                            'お客様情報_Sports
        <XmlEnum("12")> Tbl_CustomerTurnaroundInfo = 12                        'お客様情報_ターンアラウンド

        ''' <summary>
        ''' お届け先住所一覧テーブル
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("13")> Tbl_CustomerOtodokeListInfo = 13                      'お届け先住所一覧テーブル
        ''' <summary>
        ''' Goods tables 14 to 23 follow the same kind order as customer tables 3 to 12: common,
        ''' department store 1 and 2, furniture, futon rental, peddling, TypeC, TypeE, sports,
        ''' turnaround. Each goods number is the matching customer number plus 11, for example 6
        ''' + 11 = 17 for furniture.
        ''' </summary>
        <XmlEnum("14")> Tbl_GoodsCommonInfo = 14                               '商品ー般データ
        <XmlEnum("15")> Tbl_GoodsHyakaten1Info = 15                            '商品百貨店1
        <XmlEnum("16")> Tbl_GoodsHyakaten02Info = 16                           '商品百貨店2
        <XmlEnum("17")> Tbl_GoodsKaguInfo = 17                                 '商品家具
        <XmlEnum("18")> Tbl_GoodsKashiInfo = 18                                '商品貸布団
        <XmlEnum("19")> Tbl_GoodsGyousaiInfo = 19                              '商品行商
        <XmlEnum("20")> Tbl_GoodsTypeCInfo = 20                                '商品TypeC
        <XmlEnum("21")> Tbl_GoodsTypeEInfo = 21                                '商品TypeE
        <XmlEnum("22")> Tbl_GoodsSportsInfo = 22                                      '商品スポーツ
        <XmlEnum("23")> Tbl_GoodsTurnaroundInfo = 23                                  '商品ターンアラウンド

        ''' <summary>
        ''' ヤマト
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("24")> Tbl_GoodsGALDENEXInfo = 24            'ヤマト運輸
        <XmlEnum("25")> Tbl_GoodsSagawaInfo = 25            '佐川運輸
        <XmlEnum("26")> Tbl_GoodsSeinouInfo = 26            '西濃運輸
        <XmlEnum("27")> Tbl_GoodsYubinInfo = 27            '日本郵便

        ''' <summary>
        ''' Members without an XML comment are still serialized by their XmlEnum number.
        ''' </summary>
        <XmlEnum("28")> Tbl_OtodokeInfo = 28

        <XmlEnum("29")> Tbl_Tantousya = 29

        <XmlEnum("30")> Tbl_Bikou = 30                                               '備考
        <XmlEnum("31")> Tbl_NyuukinStyle = 31                                        '入金タイプ
        ''' <summary>
        ''' 入金テーブル
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("32")> Tbl_NyukinDenpyou = 32                '入金伝票
        ''' <summary>
        ''' Deposit slip and deposit records are adjacent (32, 33), as sales slip and sales
        ''' records are (37, 38).
        ''' </summary>
        <XmlEnum("33")> Tbl_NyukinMeisai = 33                  '入金記録
        <XmlEnum("34")> Tbl_Saiken = 34                        '債権テーブル.
        <XmlEnum("35")> Tbl_Tanka = 35                         '単価.
        <XmlEnum("36")> Tbl_Bunrui = 36

        ''' <summary>
        ''' 売上テーブル
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("37")> Tbl_UriageDenpyou = 37                '売上伝票
        <XmlEnum("38")> Tbl_UriageMeisai = 38                  '売上記録

        'DefMaxの値は各区分の最大値を設定しておくこと.
        MaxIndex = 38                          '分類区分数
        ''' <summary>
        ''' Tbl_Denpyou and DenpyouTableNo are the same value as Tbl_UriageDenpyou, 37.
        ''' Comparing any of these three returns True.
        ''' </summary>
        Tbl_Denpyou = 37                       '書き込みテーブルは書き込み日によって、帳票別テーブルを読み込むため、
        ''' <summary>
        ''' The purchase and payment members carry no XmlEnum. If serialized, they are written
        ''' under their member name rather than a number.
        ''' </summary>
        Tbl_SiireDenpyou = 39
        Tbl_SiireMeisai = 40
        Tbl_SiharaiDenpyou = 41
        Tbl_SiharaiMeisai = 42
        DenpyouTableNo = 37
        ''' <summary>
        ''' Aliases share a value with the real table member: UriageDenpyouNo is 37,
        ''' NyuukinDenpyouNo is 32, SiireDenpyou is 39 and SiharaiDenpyou is 41. Changing a
        ''' table number must change its alias too.
        ''' </summary>
        UriageDenpyouNo = 37                   '各区分で同じ名前を使用したい場合は、ここに同じ名前を設定する.
        NyuukinDenpyouNo = 32
        SiireDenpyou = 39
        SiharaiDenpyou = 41

        ''' <summary>
        ''' 売上元情報
        ''' </summary>
        ''' <remarks></remarks>
        <XmlEnum("1")> Tbl_Uriage_Header_Hyakaten01_Info = 1                'お客様情報_百貨店1
        <XmlEnum("2")> Tbl_Uriage_Header_Hyakaten02_Info = 2                'お客様情報_百貨店2
        <XmlEnum("3")> Tbl_Uriage_Header_Kagu_Info = 3                      'お客様情報_家具
        <XmlEnum("4")> Tbl_Uriage_Header_Kashi_Info = 4                     'お客様情報_貸布団
        <XmlEnum("5")> Tbl_Uriage_Header_Gyousai_Info = 5                   'お客様情報_行商
        <XmlEnum("6")> Tbl_Uriage_Header_TypeC_Info = 6                     'TypeC
        <XmlEnum("7")> Tbl_Uriage_Header_TypeE_Info = 7                     'TypeE
        <XmlEnum("8")> Tbl_Uriage_Header_Sport_Info = 8                     'Sport
        <XmlEnum("9")> Tbl_Uriage_Header_Turnaround_Info = 9                'ターンアラウンド

        ''' <summary>
        ''' 家具営業所管理にて使用し、上記と営業所テーブルの間の連結テーブル
        ''' </summary>
        ''' <remarks></remarks>
        Tbl_KaguEigyousyo = 1000
        Tbl_CustomerGroup = 1001
    End Enum
    ''' <summary>
    ''' Values 2 to 9 are unused. A table indexed 0 to MaxIndex has 24 slots, and slots 2
    ''' through 9 match no goods kind.
    ''' </summary>
    Public Enum NSD_GOODS_KIND
        KIND_UNKNOWN = 0        ' 内部管理No未入力の状態
        KIND_COMMON = 1        ' 一般
        KIND_HYAKKATEN_1 = 10        ' 百貨店１
        KIND_HYAKKATEN_TYPE2 = 11        ' 百貨店２(Type2)
        KIND_KAGU = 12        ' 家具
        KIND_KASHI = 13        ' 貸布団
        KIND_GYOUSAI = 14        ' 行商
        KIND_TYPE_C = 15        ' TypeC (スーパー引取先追加)
        KIND_TYPE_E = 16        ' TypeE
        KIND_SPORT1 = 17        ' スポーツ
        ''' <summary>
        ''' Goods has two sports kinds, 17 and 18, where customer kind has only 17. From 18
        ''' upward the two enums no longer match.
        ''' </summary>
        KIND_SPORT2 = 18         ' スポーツ ２
        KIND_TURNAROUND = 19        ' ターンアラウンド.
        KIND_GALDENEX = 20
        KIND_SAGAWA = 21
        KIND_SEINOU = 22
        KIND_YUBIN = 23

        ''' <summary>
        ''' MaxIndex equals KIND_YUBIN. KIND_SPORT is an alias of KIND_SPORT1 (17).
        ''' </summary>
        MaxIndex = 23
        KIND_SPORT = 17
    End Enum
    ''' <summary>
    ''' Customer kinds match goods kinds by value only for 0, 1 and 10 to 17. For example,
    ''' customer KIND_TURNAROUND is 18 but goods KIND_TURNAROUND is 19, so casting one enum to
    ''' the other by value is wrong from 18 on.
    ''' </summary>
    Public Enum NSD_CUSTOMER_KIND
        KIND_UNKNOWN = 0        ' 内部管理No未入力の状態
        KIND_COMMON = 1        ' 一般
        ''' <summary>
        ''' Values 2 and 3 are customer-only roles of a common customer on a shipping slip.
        ''' Goods kind has no member at 2 or 3.
        ''' </summary>
        KIND_COMMON_OKURIJYOU_OTODOKE = 2        ' 一般　送り状おとどけ
        KIND_COMMON_OKURIJYOU_IRAINUSHI = 3        ' 一般　送り状依頼主
        KIND_HYAKKATEN_1 = 10        ' 百貨店１
        KIND_HYAKKATEN_TYPE2 = 11        ' 百貨店２(Type2)
        KIND_KAGU = 12        ' 家具
        KIND_KASHI = 13        ' 貸布団
        KIND_GYOUSAI = 14        ' 行商
        KIND_TYPE_C = 15        ' TypeC (スーパー引取先追加)
        KIND_TYPE_E = 16        ' TypeE
        KIND_SPORT = 17        ' スポーツ
        KIND_TURNAROUND = 18        ' ターンアラウンド.
        ''' <summary>
        ''' Each carrier gets separate customer kinds for recipient and sender. Galdenex also has
        ''' a delivery note kind, so carriers do not take equal-sized blocks. For example,
        ''' Sagawa starts at 22, not 21.
        ''' </summary>
        KIND_GALDENEX_OTODOKE = 19        ' ヤマト運輸　おとどけ
        KIND_GALDENEX_IRAINUSHI = 20        ' ヤマト運輸　依頼主
        KIND_GALDENEX_NOUEN = 21        ' ヤマト運輸　納品書
        KIND_SAGAWA_OTODOKE = 22        ' 佐川運輸　おとどけ
        KIND_SAGAWA_IRAINUSHI = 23        ' 佐川運輸　依頼主
        KIND_SEINOU_OTODOKE = 24        ' 西濃運輸　おとどけ
        KIND_SEINOU_IRAINUSHI = 25        ' 西濃運輸　依頼主
        KIND_YUPACK_OTODOKE = 26        '日本郵便　おとどけ
        KIND_YUPACK_IRAINUSHI = 27        '日本郵便　依頼主

        ''' <summary>
        ''' MaxIndex equals KIND_YUPACK_IRAINUSHI. It must be raised when a kind is added above
        ''' 27.
        ''' </summary>
        MaxIndex = 27
    End Enum
End Class
