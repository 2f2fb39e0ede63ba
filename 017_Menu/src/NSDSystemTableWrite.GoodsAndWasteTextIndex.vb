' Numbers the input fields of several record layouts so that each field gets a fixed integer
' position, and adds small enums that select counting, input and control styles. The layouts cover
' work categories, waste names and kinds, per-destination goods details, goods common information
' and a construction waste manifest. Most layout enums leave their fields unvalued, so each field
' takes the previous value plus one starting from 0. Each layout then ends with StartIndex,
' MaxIndex, TextBoxCount and CheckBoxCount, which describe the position range. The manifest enum
' instead gives every member an explicit value and fixes its counts by hand.
Option Strict Off
Option Explicit On

Partial Public Class NSDSystemTableWrite
	Implements IDisposable

    '工作　種類別定数
    Enum NSD_Gyousyu_TextIndex As Integer
        ''' <summary>
        ''' Positions run from 0 to 8 in declaration order. Inserting a member anywhere shifts the
        ''' value of every member after it, so any stored or hard-coded position for those later
        ''' fields would then point at a different field.
        ''' </summary>
        Txt_No = 0                  'NO              番号
        Txt_Classification01        '区分01          チラシ/折り込み
        Txt_Classification_Name01   '区分名称01      チラシ
        Txt_Classification02        '区分02          折り込み
        Txt_Classification_Name02   '区分名称02      折り込み
        Txt_Bunrui1                 '分類1           50件以上
        Txt_Memo                    'メモ            （空白）
        Txt_UseKind                 '使用区分        使用
        Txt_DataInputLastDay        'データ入力日    切上日の属する月に最終入出力を行った日
        ''' <summary>
        ''' StartIndex and MaxIndex are aliases of the first and last field, not extra positions. A
        ''' new field added after Txt_DataInputLastDay lies outside the range until MaxIndex is
        ''' moved to it.
        ''' </summary>
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        ''' <summary>
        ''' Worked example: MaxIndex is 8 and StartIndex is 0, so TextBoxCount = (8 - 0) + 1 = 9,
        ''' one past the last field.
        ''' </summary>
        TextBoxCount = (MaxIndex - StartIndex) + 1
        ''' <summary>
        ''' CheckBoxCount = 0 has the same value as Txt_No and StartIndex. When several .NET enum
        ''' members share a value, converting that value back to a name may return any of them, so
        ''' names recovered from these values are not dependable.
        ''' </summary>
        CheckBoxCount = 0

    End Enum

    '廃棄物名表
    Enum CYRIBEX_HaikibutuName_TextIndex As Integer
        ''' <summary>
        ''' Seven positions, 0 to 6, so TextBoxCount works out to 7.
        ''' </summary>
        Txt_No = 0                  'NO              番号
        Txt_Contents1               '内容1           
        Txt_Contents2               '内容2           
        Txt_Bunrui1                 '分類1           
        Txt_Memo                    'メモ           
        Txt_UseKind                 '使用区分        
        Txt_DataInputLastDay        'データ入力日    
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) + 1
        CheckBoxCount = 0

    End Enum

    '商品（汎用項目:海外旅行用）
    Enum NSD_GoodsHyakaten1Info_TextIndex As Integer
        ''' <summary>
        ''' Positions 0 to 11 and TextBoxCount 12. Members with the same name sit at different
        ''' positions in the sibling goods enums. For example, Txt_Memo is 8 here but 7 in the
        ''' furniture enum, so a position is only meaningful together with its enum type.
        ''' </summary>
        Txt_No = 0                  'NO                     番号
        Txt_HinName                 '品名                   品名称
        Txt_A                       'A                      A（所在地）
        Txt_Unit                    'ユニット               ユニット（単位）
        Txt_Hikiai                  '引合                   引合（連番）
        Txt_MeisaiD                 '見積備考               見積備考
        Txt_Bikou                   '備考                   備考
        Txt_DGetCode                '番号                   （空白）
        Txt_Memo                    'メモ                   メモ
        Txt_UseKind                 '使用区分               使用区分
        ''' <summary>
        ''' In every goods enum shown, Txt_LinkDataParentID is placed just before
        ''' Txt_DataInputLastDay. It is 10 here.
        ''' </summary>
        Txt_LinkDataParentID        'リンクデータID（親ID）
        Txt_DataInputLastDay        'データ入力日           データ入力日
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) + 1
        CheckBoxCount = 0

    End Enum

    '商品（汎用項目:百貨店用）
    Enum NSD_GoodsHyakaten02Info_TextIndex As Integer
        ''' <summary>
        ''' Same twelve-position size as the enum above. Positions 0 to 1 and 6 to 11 carry the same
        ''' names in both, but positions 2 to 5 differ.
        ''' </summary>
        Txt_No = 0                  'NO                     番号
        Txt_HinName                 '品名                   品名称
        Txt_SCode                   'S/Kコード              
        Txt_Unit                    'ユニット               
        Txt_Check                   'チェック               
        Txt_MeisaiBikou             '見積備考               
        Txt_Bikou                   '備考                   
        Txt_DGetCode                '番号                   
        Txt_Memo                    'メモ                   
        Txt_UseKind                 '使用区分               
        Txt_LinkDataParentID        'リンクデータID（親ID） 
        Txt_DataInputLastDay        'データ入力日           
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) + 1
        CheckBoxCount = 0

    End Enum

    '商品（汎用項目:家具用）
    Enum NSD_GoodsKaguInfo_TextIndex As Integer
        ''' <summary>
        ''' Positions 0 to 10, so TextBoxCount = (10 - 0) + 1 = 11.
        ''' </summary>
        Txt_No = 0                  'NO                     番号
        Txt_HinName                 '品名                   品名
        Txt_Kikaku                  '規格                   規格
        Txt_Reference               '照合                   照合
        Txt_MeisaiBikou             '見積備考               見積備考
        Txt_Bikou                   '備考                   備考
        Txt_DGetCode                '番号                   （空白）
        Txt_Memo                    'メモ                   メモ
        Txt_UseKind                 '使用区分               使用区分
        Txt_LinkDataParentID        'リンクデータID（親ID） リンクデータID（親ID）
        Txt_DataInputLastDay        'データ入力日           データ入力日
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) + 1
        CheckBoxCount = 0

    End Enum

    '商品（汎用項目:貸衣装用）
    Enum NSD_GoodsKashiInfo_TextIndex As Integer
        ''' <summary>
        ''' Thirteen positions, 0 to 12, with Txt_Reference at 5 and Txt_LinkDataParentID at 11.
        ''' </summary>
        Txt_No = 0                  'NO                     
        Txt_HinName                 '品名                   
        Txt_CommonCode              '共通コード             
        Txt_Content1                '内容1                  
        Txt_Content2                '内容2                  
        Txt_Reference               '照合                   
        Txt_MeisaiBikou             '見積備考               
        Txt_Bikou                   '備考                   
        Txt_DGetCode                '番号                   
        Txt_Memo                    'メモ                   
        Txt_UseKind                 '使用区分               
        Txt_LinkDataParentID        'リンクデータID（親ID） 
        Txt_DataInputLastDay        'データ入力日           
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) + 1
        CheckBoxCount = 0

    End Enum

    '商品（汎用項目:行祭用）
    Enum NSD_GoodsGyousaiInfo_TextIndex As Integer
        ''' <summary>
        ''' Positions 0 to 9, giving TextBoxCount 10.
        ''' </summary>
        Txt_No = 0                  'NO                     番号
        Txt_HinName                 '品名                   品名
        Txt_Reference               '照合                   照合
        Txt_MisaiBikou              '見積備考               見積備考
        Txt_Bikou                   '備考                   備考
        Txt_DGetCode                '番号                   番号
        Txt_Memo                    'メモ                   メモ
        Txt_UseKind                 '使用区分               使用区分
        Txt_LinkDataParentID        'リンクデータID（親ID） リンクデータID（親ID）
        Txt_DataInputLastDay        'データ入力日           データ入力日
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) + 1
        CheckBoxCount = 0

    End Enum

    '商品（汎用項目:スポーツ用）
    Enum NSD_GoodsSportsInfo_TextIndex As Integer
        Txt_No = 0                  'NO                     
        Txt_HinName                 '品名                   
        Txt_Hinban                  '品番                   
        Txt_Kikaku                  '規格                   
        ''' <summary>
        ''' Txt_Size1 through Txt_Size4 take the consecutive positions 4 to 7. The layout runs to
        ''' Txt_DataInputLastDay at 16, giving TextBoxCount 17, the largest among the goods enums.
        ''' </summary>
        Txt_Size1                   'サイズ1                
        Txt_Size2                   'サイズ2                
        Txt_Size3                   'サイズ3                
        Txt_Size4                   'サイズ4                
        Txt_Tani                    '単位                   
        Txt_Kuran                   '区欄                   
        Txt_MeisaiBikou             '見積備考               
        Txt_Bikou                   '備考                   
        Txt_DGetCode                '番号                   
        Txt_Memo                    'メモ                   
        Txt_UseKind                 '使用区分               
        Txt_LinkDataParentID        'リンクデータID（親ID） 
        Txt_DataInputLastDay        'データ入力日           
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) + 1
        CheckBoxCount = 0

    End Enum

    '商品（汎用項目:楽冠用）
    Enum CYRIBEX_GoodsTurnaroundInfo_TextIndex As Integer
        ''' <summary>
        ''' Positions 0 to 12 and TextBoxCount 13. Txt_SCode sits at 3 here but at 2 in the
        ''' department-store enum.
        ''' </summary>
        Txt_No = 0                  'NO            番号
        Txt_HinName                 '品名          品名
        Txt_Kikaku                  '規格          規格
        Txt_SCode                   'S/Kコード     （空白）
        Txt_Color                   '色            色
        Txt_Size                    'サイズ        サイズ
        Txt_Tani                    '単位          単位
        Txt_MeisaiBikou             '見積備考      見積備考
        Txt_DGetCode                '番号          番号
        Txt_Memo                    'メモ          メモ
        Txt_UseKind                 '使用区分      使用区分
        Txt_LinkDataParentID        'リンクデータID（親ID） リンクデータID（親ID）
        Txt_DataInputLastDay        'データ入力日  データ入力日
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) + 1
        CheckBoxCount = 0

    End Enum

    '商品（汎用項目:Ｃ級品用）
    Enum NSD_GoodsTypeCInfo_TextIndex As Integer
        ''' <summary>
        ''' Same ten positions as the enum with Txt_MisaiBikou at 3, but it is declared as a
        ''' separate type with Txt_MeisaiBikou there. A value from one type needs an explicit
        ''' conversion to be used as the other.
        ''' </summary>
        Txt_No = 0                  'NO             番号
        Txt_HinName                 '品名           品名
        Txt_Reference               '照合           照合
        Txt_MeisaiBikou             '見積備考       見積備考
        Txt_Bikou                   '備考           備考
        Txt_DGetCode                '番号           番号
        Txt_Memo                    'メモ           メモ
        Txt_UseKind                 '使用区分       使用区分
        Txt_LinkDataParentID        'リンクデータID（親ID） リンクデータID（親ID）
        Txt_DataInputLastDay        'データ入力日   データ入力日
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) + 1
        CheckBoxCount = 0

    End Enum

    '商品（汎用項目:Ｅ級品用）
    Enum NSD_GoodsTypeEInfo_TextIndex As Integer
        ''' <summary>
        ''' Positions 0 to 12, TextBoxCount 13. Txt_Code is at 3 and Txt_HatyuNo at 4.
        ''' </summary>
        Txt_No = 0                  'NO             番号
        Txt_HinName                 '品名           品名
        Txt_KataBan                 '型番           型番
        Txt_Code                    'コード         コード
        Txt_HatyuNo                 '発注番号       発注番号
        Txt_MeisaiCheck             'チェック       チェック
        Txt_MeisaiTekiyou           '見積摘要       見積摘要
        Txt_Bikou                   '備考           備考
        Txt_DGetCode                '番号           番号
        Txt_Memo                    'メモ           メモ
        Txt_UseKind                 '使用区分       使用区分
        Txt_LinkDataParentID        'リンクデータID（親ID） リンクデータID（親ID）
        Txt_DataInputLastDay        'データ入力日   データ入力日
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) + 1
        CheckBoxCount = 0

    End Enum

    '商品（汎用項目:ヤマト）
    Enum CYRIBEX_GoodsGaldenexInfo_TextIndex As Integer
        ''' <summary>
        ''' Seven positions, 0 to 6. Txt_Cool is at 2 here, while it is 6 in the enum below for
        ''' Sagawa and 5 in the post office enum.
        ''' </summary>
        Txt_No = 0                  'NO                     番号
        Txt_HinName                 '品名                   品名
        Txt_Cool                    'クール                 クール
        Txt_Memo                    'メモ                   メモ
        Txt_UseKind                 '使用区分               使用区分
        Txt_LinkDataParentID        'リンクデータID（親ID） リンクデータID（親ID）
        Txt_DataInputLastDay        'データ入力日           データ入力日
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) + 1
        CheckBoxCount = 0
    End Enum

    '商品（汎用項目:成嶋運輸用）
    Enum NSD_GoodsSeinouInfo_TextIndex As Integer
        ''' <summary>
        ''' Smallest goods layout, with positions 0 to 5 and TextBoxCount 6.
        ''' </summary>
        Txt_No = 0                  'NO                     番号
        Txt_HinName                 '品名                   品名
        Txt_Memo                    'メモ                   
        Txt_UseKind                 '使用区分               使用区分
        Txt_LinkDataParentID        'リンクデータID（親ID） リンクデータID（親ID）
        Txt_DataInputLastDay        'データ入力日           データ入力日
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) + 1
        CheckBoxCount = 0
    End Enum

    '商品（汎用項目:佐川用）
    Enum NSD_GoodsSagawaInfo_TextIndex As Integer
        ''' <summary>
        ''' Positions 0 to 12, giving TextBoxCount 13. The six fields from Txt_Waremono to
        ''' Txt_YouryouKbn occupy 2 to 7.
        ''' </summary>
        Txt_No = 0                  'NO                     番号
        Txt_HinName                 '品名                   品名
        Txt_Waremono                '割れ物                 割れ物
        Txt_Seimitu                 '精密機器等             精密機器等　1
        Txt_Syokuhin                '食品                   食品　0
        Txt_Sonota                  'その他                 その他　0
        Txt_Cool                    'クール                 クール　0
        Txt_YouryouKbn              '容量区分               容量区分
        Txt_Youryou                 '容量                   容量
        Txt_Memo                    'メモ                   
        Txt_UseKind                 '使用区分               使用区分
        Txt_LinkDataParentID        'リンクデータID（親ID） リンクデータID（親ID）
        Txt_DataInputLastDay        'データ入力日           データ入力日
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) + 1
        CheckBoxCount = 0
    End Enum

    '商品（汎用項目:郵便局用）
    Enum NSD_GoodsYubinInfo_TextIndex As Integer
        ''' <summary>
        ''' Txt_HinBan comes before Txt_HinName here, so Txt_HinName is 2, whereas it is 1 in every
        ''' other goods enum. Positions run to 15, giving TextBoxCount 16.
        ''' </summary>
        Txt_No = 0                  'NO                     番号
        Txt_HinBan                  '品番                   品番
        Txt_HinName                 '品名                   品名
        Txt_Color                   '色                     色
        Txt_Size                    'サイズ                 サイズ
        Txt_Cool                    '生物区分               "" or "クール"
        Txt_Waremono                '割れ物                 "" or "割れ物"
        Txt_Namamono                '書籍区分               "" or "書籍・印刷物"
        Txt_Bin                     '便区分                 = "" or "冷蔵"
        Txt_Sakasama                '逆さま                 "" or "逆さま"
        Txt_Shitazumi               '下積み区分             "" or "下積み厳禁"
        Txt_Security                'セキュ                 = "" or "セキュ"
        Txt_Memo                    'メモ                   
        Txt_UseKind                 '使用区分               使用区分
        Txt_LinkDataParentID        'リンクデータID（親ID） リンクデータID（親ID）
        Txt_DataInputLastDay        'データ入力日           データ入力日
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) + 1
        CheckBoxCount = 0
    End Enum

    '産業廃棄物　建設リサイクル廃棄物情報　
    Enum NSD_IndustrialWaste_Construction_Relation_Waste_Data_Info_TextIndex As Integer
        ''' <summary>
        ''' Every member carries an explicit value, and the values run 0 to 203 without gaps or
        ''' repeats. Moving a line therefore changes nothing, but inserting a field mid-range needs
        ''' all later values renumbered by hand. Chk_ members are check-box positions and Txt_
        ''' members are text positions, and both share one numbering.
        ''' </summary>
        Txt_JisyaDenpyouNo = 0      '発行番号
        Txt_GrantDay = 1            '交付日
        Txt_GrantNo = 2             '交付番号
        Txt_GrantTantousya_LinkNo = 3
        Txt_GrantSyozoku = 4        '交付社員_所属
        Txt_Tantousya_Name = 5      '担当者名
        Txt_ReferenceNo = 6         '照合No
        Txt_GrantPriorConsultation = 7
        Txt_Entrepreneur_LinkNo = 8
        Txt_Entrepreneur_Name = 9   '事業場の名称企業名
        Txt_Entrepreneur_ZipCode = 10     '郵便番号
        Txt_Entrepreneur_Address = 11     '所在地
        Txt_Entrepreneur_Name2 = 12      '名称
        Txt_Entrepreneur_TelNo = 13      '電話番号
        Txt_Office_LinkNo = 14
        Txt_Office_Name = 15        '事業場の名称
        Txt_Office_ZipCode = 16           '郵便番号
        Txt_Office_Address = 17           '所在地
        Txt_Office_Name2 = 18            '名称
        Txt_Office_TelNo = 19            '電話番号
        Txt_IndustrialWaste_UnitNo = 20
        ''' <summary>
        ''' Each stable type pairs a check box with a quantity text, such as 21 and 22. Types 09 to
        ''' 12 put a _Name text between the two, so each of those groups uses three positions, for
        ''' example 37, 38 and 39.
        ''' </summary>
        Chk_IndustrialWaste_StableType_01 = 21
        Txt_IndustrialWaste_StableType_01_Suu = 22
        Chk_IndustrialWaste_StableType_02 = 23
        Txt_IndustrialWaste_StableType_02_Suu = 24
        Chk_IndustrialWaste_StableType_03 = 25
        Txt_IndustrialWaste_StableType_03_Suu = 26
        Chk_IndustrialWaste_StableType_04 = 27
        Txt_IndustrialWaste_StableType_04_Suu = 28
        Chk_IndustrialWaste_StableType_05 = 29
        Txt_IndustrialWaste_StableType_05_Suu = 30
        Chk_IndustrialWaste_StableType_06 = 31
        Txt_IndustrialWaste_StableType_06_Suu = 32
        Chk_IndustrialWaste_StableType_07 = 33
        Txt_IndustrialWaste_StableType_07_Suu = 34
        Chk_IndustrialWaste_StableType_08 = 35
        Txt_IndustrialWaste_StableType_08_Suu = 36
        Chk_IndustrialWaste_StableType_09 = 37
        Txt_IndustrialWaste_StableType_09_Name = 38
        Txt_IndustrialWaste_StableType_09_Suu = 39
        Chk_IndustrialWaste_StableType_10 = 40
        Txt_IndustrialWaste_StableType_10_Name = 41
        Txt_IndustrialWaste_StableType_10_Suu = 42
        Chk_IndustrialWaste_StableType_11 = 43
        Txt_IndustrialWaste_StableType_11_Name = 44
        Txt_IndustrialWaste_StableType_11_Suu = 45
        Chk_IndustrialWaste_StableType_12 = 46
        Txt_IndustrialWaste_StableType_12_Name = 47
        Txt_IndustrialWaste_StableType_12_Suu = 48
        ''' <summary>
        ''' The numbers in these names continue from 11, but the positions simply carry on from 49.
        ''' The name suffix and the position are unrelated.
        ''' </summary>
        Chk_IndustrialWaste_ManagedType_11 = 49
        Txt_IndustrialWaste_ManagedType_11_Suu = 50
        Chk_IndustrialWaste_ManagedType_12 = 51
        Txt_IndustrialWaste_ManagedType_12_Suu = 52
        Chk_IndustrialWaste_ManagedType_13 = 53
        Txt_IndustrialWaste_ManagedType_13_Suu = 54
        Chk_IndustrialWaste_ManagedType_14 = 55
        Txt_IndustrialWaste_ManagedType_14_Suu = 56
        Chk_IndustrialWaste_ManagedType_15 = 57
        Txt_IndustrialWaste_ManagedType_15_Suu = 58
        Chk_IndustrialWaste_ManagedType_16 = 59
        Txt_IndustrialWaste_ManagedType_16_Suu = 60
        Chk_IndustrialWaste_ManagedType_17 = 61
        Txt_IndustrialWaste_ManagedType_17_Suu = 62
        Chk_IndustrialWaste_ManagedType_18 = 63
        Txt_IndustrialWaste_ManagedType_18_Name = 64
        Txt_IndustrialWaste_ManagedType_18_Suu = 65
        Chk_IndustrialWaste_ManagedType_19 = 66
        Txt_IndustrialWaste_ManagedType_19_Name = 67
        Txt_IndustrialWaste_ManagedType_19_Suu = 68
        Chk_IndustrialWaste_ManagedType_20 = 69
        Txt_IndustrialWaste_ManagedType_20_Name = 70
        Txt_IndustrialWaste_ManagedType_20_Suu = 71
        ''' <summary>
        ''' Position 72 is a text field with no check box in front of it, unlike the surrounding
        ''' groups.
        ''' </summary>
        Txt_IndustrialWaste_ManagedType_Total_Suu = 72
        Chk_IndustrialWaste_ManagesSpecially_21 = 73
        Txt_IndustrialWaste_ManagesSpecially_21_Suu = 74
        Chk_IndustrialWaste_ManagesSpecially_22 = 75
        Txt_IndustrialWaste_ManagesSpecially_22_Name = 76
        Txt_IndustrialWaste_ManagesSpecially_22_Suu = 77
        Chk_IndustrialWaste_ManagesSpecially_23 = 78
        Txt_IndustrialWaste_ManagesSpecially_23_Name = 79
        Txt_IndustrialWaste_ManagesSpecially_23_Suu = 80
        Chk_IndustrialWaste_ManagesSpecially_24 = 81
        Txt_IndustrialWaste_ManagesSpecially_24_Name = 82
        Txt_IndustrialWaste_ManagesSpecially_24_Suu = 83
        Chk_IndustrialWaste_ManagesSpecially_25 = 84
        Txt_IndustrialWaste_ManagesSpecially_25_Name = 85
        Txt_IndustrialWaste_ManagesSpecially_25_Suu = 86
        Chk_IndustrialWaste_ManagesSpecially_26 = 87
        Txt_IndustrialWaste_ManagesSpecially_26_Name = 88
        Txt_IndustrialWaste_ManagesSpecially_26_Suu = 89
        ''' <summary>
        ''' Form options 1 to 3 are check boxes only. Options 4 to 7 each add a _Name text right
        ''' after the check box.
        ''' </summary>
        Chk_IndustrialWaste_Form_1 = 90
        Chk_IndustrialWaste_Form_2 = 91
        Chk_IndustrialWaste_Form_3 = 92
        Chk_IndustrialWaste_Form_4 = 93
        Txt_IndustrialWaste_Form_4_Name = 94
        Chk_IndustrialWaste_Form_5 = 95
        Txt_IndustrialWaste_Form_5_Name = 96
        Chk_IndustrialWaste_Form_6 = 97
        Txt_IndustrialWaste_Form_6_Name = 98
        Chk_IndustrialWaste_Form_7 = 99
        Txt_IndustrialWaste_Form_7_Name = 100
        ''' <summary>
        ''' Nisugata options follow a similar pattern: 1 to 4 are check boxes only, and 5 to 7 add a
        ''' _Name text.
        ''' </summary>
        Chk_IndustrialWaste_Nisugata_1 = 101
        Chk_IndustrialWaste_Nisugata_2 = 102
        Chk_IndustrialWaste_Nisugata_3 = 103
        Chk_IndustrialWaste_Nisugata_4 = 104
        Chk_IndustrialWaste_Nisugata_5 = 105
        Txt_IndustrialWaste_Nisugata_5_Name = 106
        Chk_IndustrialWaste_Nisugata_6 = 107
        Txt_IndustrialWaste_Nisugata_6_Name = 108
        Chk_IndustrialWaste_Nisugata_7 = 109
        Txt_IndustrialWaste_Nisugata_7_Name = 110
        Chk_IntermediateTreatmentIndustrialWaste_Name_Syasen = 111
        Txt_IntermediateTreatmentIndustrialWaste_Name = 112
        Txt_IntermediateTreatmentIndustrialWaste_No = 113
        Txt_PlaceFinalDisposal_Name_LinkNo = 114
        Txt_PlaceFinalDisposal_Name = 115
        Txt_PlaceFinalDisposal_No = 116

        '廃棄物の運搬受託者
        Txt_ConveyanceTrustee_1_Code_LinkNo = 117
        ''' <summary>
        ''' Trustee 1 occupies positions 117 to 127 and has no check box.
        ''' </summary>
        Txt_ConveyanceTrustee_1_ZipCode = 118
        Txt_ConveyanceTrustee_1_Address = 119
        Txt_ConveyanceTrustee_1_Name = 120
        Txt_ConveyanceTrustee_1_Tel = 121
        Txt_ConveyanceTrustee_1_No = 122
        Txt_ConveyanceTrustee_1_CarNo = 123
        Txt_ConveyanceTrustee_1_CarKind = 124
        Txt_ConveyanceTrustee_1_Name1 = 125
        Txt_ConveyanceTrustee_1_Name2 = 126
        Txt_ConveyanceTrustee_1_Day = 127

        ''' <summary>
        ''' Trustee 2 starts with a check box at 128, so each of its text fields sits 12 positions
        ''' after the matching trustee 1 field. For example, _ZipCode is 118 for trustee 1 and 130
        ''' for trustee 2.
        ''' </summary>
        Chk_ConveyanceTrustee_2_Code_Syasen = 128
        Txt_ConveyanceTrustee_2_Code_LinkNo = 129
        Txt_ConveyanceTrustee_2_ZipCode = 130
        Txt_ConveyanceTrustee_2_Address = 131
        Txt_ConveyanceTrustee_2_Name = 132
        Txt_ConveyanceTrustee_2_Tel = 133
        Txt_ConveyanceTrustee_2_No = 134
        Txt_ConveyanceTrustee_2_CarNo = 135
        Txt_ConveyanceTrustee_2_CarKind = 136
        Txt_ConveyanceTrustee_2_Name1 = 137
        Txt_ConveyanceTrustee_2_Name2 = 138
        Txt_ConveyanceTrustee_2_Day = 139
        '廃棄物の運搬受託者（事業場）
        Txt_ConveyanceTrustee_Office_LinkNo = 140
        Txt_ConveyanceTrustee_Office_ZipCode = 141
        Txt_ConveyanceTrustee_Office_Address = 142
        Txt_ConveyanceTrustee_Office_Name = 143
        Txt_ConveyanceTrustee_Office_Tel = 144
        ''' <summary>
        ''' Options 1 to 3 are check boxes only, options 4 to 8 add a _Name text, and positions 145
        ''' to 157 are used. The three final-disposal check boxes then follow at 158 to 160.
        ''' </summary>
        Chk_ConveyanceTrustee_Office_IntermediateTreatment_1 = 145
        Chk_ConveyanceTrustee_Office_IntermediateTreatment_2 = 146
        Chk_ConveyanceTrustee_Office_IntermediateTreatment_3 = 147
        Chk_ConveyanceTrustee_Office_IntermediateTreatment_4 = 148
        Txt_ConveyanceTrustee_Office_IntermediateTreatment_4_Name = 149
        Chk_ConveyanceTrustee_Office_IntermediateTreatment_5 = 150
        Txt_ConveyanceTrustee_Office_IntermediateTreatment_5_Name = 151
        Chk_ConveyanceTrustee_Office_IntermediateTreatment_6 = 152
        Txt_ConveyanceTrustee_Office_IntermediateTreatment_6_Name = 153
        Chk_ConveyanceTrustee_Office_IntermediateTreatment_7 = 154
        Txt_ConveyanceTrustee_Office_IntermediateTreatment_7_Name = 155
        Chk_ConveyanceTrustee_Office_IntermediateTreatment_8 = 156
        Txt_ConveyanceTrustee_Office_IntermediateTreatment_8_Name = 157
        Chk_ConveyanceTrustee_Office_FinalDisposal_1 = 158
        Chk_ConveyanceTrustee_Office_FinalDisposal_2 = 159
        Chk_ConveyanceTrustee_Office_FinalDisposal_3 = 160

        '廃棄物の処分受託者
        Txt_DisposalTrustee_LinkNo = 161
        ''' <summary>
        ''' The disposal trustee block, 161 to 165, is text only.
        ''' </summary>
        Txt_DisposalTrustee_ZipCode = 162
        Txt_DisposalTrustee_Address = 163
        Txt_DisposalTrustee_Name = 164
        Txt_DisposalTrustee_Tel = 165

        '積込
        Chk_Transshipment_Syasen = 166
        ''' <summary>
        ''' Transshipment runs from a check box at 166 to text fields at 167 to 173.
        ''' </summary>
        Txt_Transshipment_LinkNo = 167
        Txt_Transshipment_ZipCode = 168
        Txt_Transshipment_Address = 169
        Txt_Transshipment_Tel = 170
        Txt_Transshipment_No = 171
        Txt_Transshipment_Suu = 172
        Txt_Transshipment_UnitNo = 173

        '事業者の処理の委託
        Txt_CommissionOfDisposal_1_Name1 = 174      '名称
        ''' <summary>
        ''' Two commission groups of three text fields each, 174 to 176 and 177 to 179, laid out in
        ''' the same order.
        ''' </summary>
        Txt_CommissionOfDisposal_1_Name2 = 175      '名称
        Txt_CommissionOfDisposal_1_Date = 176       '交付(積込)年月日
        Txt_CommissionOfDisposal_2_Name1 = 177      '名称
        Txt_CommissionOfDisposal_2_Name2 = 178      '名称
        Txt_CommissionOfDisposal_2_Date = 179       '交付(積込)年月日

        ''' <summary>
        ''' These final-disposal fields sit at 180 to 184, after the commission groups. They are not
        ''' next to the final-disposal check boxes at 158 to 160, because positions follow the order
        ''' of declaration.
        ''' </summary>
        Txt_ConveyanceTrustee_Office_FinalDisposal_Day = 180    '交付(積込)年月日
        Txt_ConveyanceTrustee_Office_FinalDisposal_Name = 181   '事業場の名称	
        Txt_ConveyanceTrustee_Office_FinalDisposal_LinkNo = 182
        Txt_ConveyanceTrustee_Office_FinalDisposal_Address1 = 183   '所在地1
        Txt_ConveyanceTrustee_Office_FinalDisposal_Address2 = 184   '所在地2
        '備考
        Txt_Bikou_1 = 185
        ''' <summary>
        ''' Ten remark fields take the consecutive positions 185 to 194.
        ''' </summary>
        Txt_Bikou_2 = 186
        Txt_Bikou_3 = 187
        Txt_Bikou_4 = 188
        Txt_Bikou_5 = 189
        Txt_Bikou_6 = 190
        Txt_Bikou_7 = 191
        Txt_Bikou_8 = 192
        Txt_Bikou_9 = 193
        Txt_Bikou_10 = 194

        '照合確認 月日
        Chk_CollationCheck_Date_B1_Syasen = 195
        ''' <summary>
        ''' The collation section holds one check box at 195, then name and date text pairs up to
        ''' 203, the last position.
        ''' </summary>
        Txt_CollationCheck_Date_B1_Name = 196
        Txt_CollationCheck_Date_B1 = 197
        Txt_CollationCheck_Date_B2_Name = 198
        Txt_CollationCheck_Date_B2 = 199
        Txt_CollationCheck_Date_D_Name = 200
        Txt_CollationCheck_Date_D = 201
        Txt_CollationCheck_Date_E_Name = 202
        Txt_CollationCheck_Date_E = 203

        ''' <summary>
        ''' StartIndex is an alias of 0 and MaxIndex is an alias of 203.
        ''' </summary>
        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_CollationCheck_Date_E
        ''' <summary>
        ''' Both counts are written as literals rather than derived. They agree with the members
        ''' above: 57 Chk_ members (53 in the option groups plus 4 named _Syasen) and 147 Txt_
        ''' members, which add up to 204 = (203 - 0) + 1. Adding or removing a field requires
        ''' updating MaxIndex and the matching count by hand. The literal 147 also equals the value
        ''' of Chk_ConveyanceTrustee_Office_IntermediateTreatment_3.
        ''' </summary>
        TextBoxCount = 147
        CheckBoxCount = 57
    End Enum


    '種類別定数
    Enum NSD_Kind_TextIndex As Integer
        ''' <summary>
        ''' Names and values match CYRIBEX_HaikibutuName_TextIndex position for position, but the two
        ''' are separate types, and changing one leaves the other as it is.
        ''' </summary>
        Txt_No = 0                  'NO              番号
        ''' <summary>
        ''' Positions 0 to 6, so TextBoxCount = (6 - 0) + 1 = 7.
        ''' </summary>
        Txt_Contents1               '内容1           産業廃棄物
        Txt_Contents2               '内容2           （空白）
        Txt_Bunrui1                 '分類1           安定
        Txt_Memo                    'メモ            （空白）
        Txt_UseKind                 '使用区分        使用
        Txt_DataInputLastDay        'データ入力日    切上日の属する月に最終入出力を行った日
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) + 1
        CheckBoxCount = 0

    End Enum

    '商品（リンクデータID）
    Enum NSD_GoodsCommonInfo_LinkDataID As Integer
        ''' <summary>
        ''' The two negative values fall outside the goods kinds, which run from 0 to 12 without
        ''' gaps. These IDs are fixed by their explicit values, not by the order in which the goods
        ''' enums are declared above. For example, ID_GoodsTypeCInfo is 5 while ID_GoodsSportsInfo
        ''' is 7.
        ''' </summary>
        ID_UNKNOWN = -2             '不明
        ID_GoodsCommonInfo = -1     '共通情報
        ''' <summary>
        ''' The thirteen goods kinds from 0 to 12 are contiguous, so they can serve directly as
        ''' zero-based array indexes.
        ''' </summary>
        ID_GoodsHyakaten1Info = 0
        ID_GoodsHyakaten02Info = 1
        ID_GoodsKaguInfo = 2
        ID_GoodsKashiInfo = 3
        ID_GoodsGyousaiInfo = 4
        ID_GoodsTypeCInfo = 5
        ID_GoodsTypeEInfo = 6
        ID_GoodsSportsInfo = 7
        ID_GoodsTurnaroundInfo = 8
        ID_GoodsGaldenexInfo = 9
        ID_GoodsSagawaInfo = 10
        ID_GoodsSeinouInfo = 11
        ID_GoodsYubinInfo = 12
    End Enum

    '商品（共通情報）
    Enum CYRIBEX_GoodsCommonInfo_TextIndex As Integer
        ''' <summary>
        ''' Positions 0 to 29, giving TextBoxCount 30.
        ''' </summary>
        Txt_No = 0                  'NO              番号
        Txt_RName                   '表侭            品名称
        ''' <summary>
        ''' Cost prices 1 to 5 take positions 2 to 6.
        ''' </summary>
        Txt_GenkaTanka1             '原価単価１      
        Txt_GenkaTanka2             '　　　　２      
        Txt_GenkaTanka3             '　　　　３      
        Txt_GenkaTanka4             '　　　　４      
        Txt_GenkaTanka5             '　　　　５      
        ''' <summary>
        ''' The price, count and unit-price fields repeat in groups of three, with Tanka n at 7 + 3
        ''' × (n - 1). For example, Tanka3 is 13, Irisuu3 is 14 and TankaIrisuu3 is 15.
        ''' </summary>
        Txt_Tanka1                  '単価１          
        Txt_Irisuu1                 '入数１          
        Txt_TankaIrisuu1            '単単価　　  　　単価　／　入数１
        Txt_Tanka2                  '単価２          
        Txt_Irisuu2                 '入数２          
        Txt_TankaIrisuu2            '単単価　　  　　単価　／　入数２
        Txt_Tanka3                  '単価３          
        Txt_Irisuu3                 '入数３          
        Txt_TankaIrisuu3            '単単価　　  　　単価　／　入数３
        Txt_Tanka4                  '単価４          
        Txt_Irisuu4                 '入数４          
        Txt_TankaIrisuu4            '単単価　　  　　単価　／　入数４
        Txt_Tanka5                  '単価５          
        Txt_Irisuu5                 '入数５          
        Txt_TankaIrisuu5            '単単価　　  　　単価　／　入数５
        ''' <summary>
        ''' Txt_TaxKind at 22 is followed by the three Bunrui IDs at 23 to 25.
        ''' </summary>
        Txt_TaxKind                 '課税区分        課税区分（内税、非課税、外税（空白）
        Txt_Bunrui1ID               '分類1ID   
        Txt_Bunrui2ID               '分類2ID   
        Txt_Bunrui3ID               '分類3ID   
        Txt_Memo                    'メモ           　
        Txt_UseKind                 '使用区分        使用区分
        Txt_LinkDataID              'リンクデータID 
        Txt_DataInputLastDay        'データ入力日    データ入力日
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = (MaxIndex - StartIndex) + 1
        ''' <summary>
        ''' The MaxLinkDataIDCount member below equals ID_GoodsYubinInfo - ID_GoodsCommonInfo + 1 =
        ''' 12 - (-1) + 1 = 14. That count covers the common-info ID plus the thirteen goods kinds,
        ''' but not ID_UNKNOWN. As a member of this enum its value 14 coincides with Txt_Irisuu3,
        ''' and it is a count rather than a field position.
        ''' </summary>
        CheckBoxCount = 0

        ''リンクdata種類別定数
        MaxLinkDataIDCount = NSD_GoodsCommonInfo_LinkDataID.ID_GoodsYubinInfo - NSD_GoodsCommonInfo_LinkDataID.ID_GoodsCommonInfo + 1
    End Enum


    'ＴextBoxとCheckBoxの数を取得する
    Enum NSD_MAX_INDEX_STYLE As Integer
        ''' <summary>
        ''' In every layout enum here, TextBoxCount + CheckBoxCount equals (MaxIndex - StartIndex) +
        ''' 1. For the manifest that is 147 + 57 = 204, so counting both control kinds together
        ''' spans every position.
        ''' </summary>
        Style_All = 0               '全て数える
        Style_TextBoxCount = 1      'TextBoxのみ　数える
        Style_CheckBoxCount = 2     'CheckBoxのみ数える
    End Enum

    '文字列を特殊入力する場合引数として渡す定数
    '文字列を特殊入力する場合引数として渡す定数
    '文字列を特殊入力する場合引数として渡す定数
    Public Enum NSD_INPUT_SPECIALLY_STYLE As Integer
        ''' <summary>
        ''' The low values 0, 1 and 2 choose one basic input mode.
        ''' </summary>
        Style_Nomal = 0                         '通常の入力をする
        Style_SetComboBoxValue = 1              'コンボボックスに値を入力する
        Style_SetIDValue = 2                    '非表示　ID値　テキストボックス名に適用する
        ''' <summary>
        ''' &amp;H10000 (65536) and &amp;H20000 (131072) are single bits above the low values.
        ''' Either can be combined with a low value by Or without overlap; for example,
        ''' Style_SetComboBoxValue Or Style_CodeNo gives &amp;H10001.
        ''' </summary>
        Style_CodeNo = &H10000                  '取引先情報　　コードを表示
        Style_Memo = &H20000                    '取引先情報　　メモマルチ
    End Enum

    '使用するコントロールの種類
    '使用するコントロールの種類
    '使用するコントロールの種類
    Public Enum NSD_INPUT_CONTROL_KIND As Integer
        ''' <summary>
        ''' These two kinds match the Txt_ and Chk_ prefixes used in the manifest enum's shared
        ''' position numbering.
        ''' </summary>
        Kind_TextBox = 0        'text　box
        Kind_CheckBox = 1       'checkbox
    End Enum

    'Ｈ・Ｆ種類別定数
    'Ｈ・Ｆ種類別定数
    'Ｈ・Ｆ種類別定数
    Enum NSD_HEADER_FOOTER_MAX_INDEX_STYLE As Integer
        ''' <summary>
        ''' Three plain values, 0 to 2, with no count members like those in the layout enums.
        ''' </summary>
        Style_Normal = 0            '通常
        Style_HEADER = 1            'ヘッダー
        Style_FOOTER = 2            'フッター
    End Enum

End Class
