Option Explicit On 

Imports System.Xml.Serialization

Partial Public Class NSDSystemTable
    Implements IDisposable

    'マニフェスト帳票
    '年月集計系0x0000
    <XmlRoot("N_Denpyo1")>
    Public Class NSDTbl_Manifest_Wastes_Info
        Implements ICloneable

        '伝票区分
        <XmlElement("DKIND", Order:=0)>
        Public Int_DenpyouKind As Integer
        '自社伝票番号
        <XmlElement("JDNO", Order:=1)>
        Public Str_JisyaDenpyouNo As String
        '交付日等
        '交付日
        <XmlElement("GDAY", Order:=2)>
        Public Date_GrantDay As Date
        '作成時刻
        <XmlElement("NMW003", Order:=3)>
        Public Str_CreateTime As String
        '参照番号
        <XmlElement("RNO", Order:=4)>
        Public Str_ReferenceNo As String

        '排出事業者
        '連番
        <XmlElement("NMW005", Order:=5)>
        Public Str_DischargeEntrepreneur_LinkNo As String
        '郵便番号
        <XmlElement("NMW006", Order:=6)>
        Public Str_DischargeEntrepreneur_ZipCode As String
        '住所
        <XmlElement("NMW007", Order:=7)>
        Public Str_DischargeEntrepreneur_Address As String
        '排出事業者名
        <XmlElement("GNAME", Order:=8)>
        Public Str_Entrepreneur_Name As String
        '業種等
        <XmlElement("NMW009", Order:=9)>
        Public Str_DischargeEntrepreneur_TypeOfIndustry As String
        '電話番号
        <XmlElement("NMW010", Order:=10)>
        Public Str_DischargeEntrepreneur_TelNo As String

        '場所
        '連番
        <XmlElement("NMW011", Order:=11)>
        Public Str_DischargeEntrepreneur_Place_LinkNo As String
        '郵便番号
        <XmlElement("NMW012", Order:=12)>
        Public Str_DischargeEntrepreneur_Place_No As String
        '住所
        <XmlElement("NMW013", Order:=13)>
        Public Str_DischargeEntrepreneur_Place_Address1 As String
        'ビル名等 
        <XmlElement("NMW014", Order:=14)>
        Public Str_DischargeEntrepreneur_Place_Address2 As String

        '事業所名
        <XmlElement("ONAME", Order:=15)>
        Public Str_Office_Name As String
        '事業所名＊
        <XmlElement("ONAME2", Order:=16)>
        Public Str_Office_Name2 As String

        '交付担当者
        '連番
        <XmlElement("GTNO", Order:=17)>
        Public Str_GrantTantousya_LinkNo As String
        '所属
        <XmlElement("NMW018", Order:=18)>
        Public Str_Create_Affiliation As String
        '作成担当者
        <XmlElement("TNAME", Order:=19)>
        Public Str_Tantousya_Name As String
        '電話
        <XmlElement("NMW020", Order:=20)>
        Public Str_Create_TelNo As String
        '確認印可
        <XmlElement("NMW021", Order:=21)>
        Public Date_SealOfApproval_MonthDay As Date

        '廃棄物
        '厨芥類
        <XmlElement("NMW022", Order:=22)>
        Public Str_KitchenWaste_Quantity As String
        '紙くず
        <XmlElement("NMW023", Order:=23)>
        Public Str_Wastepaper_Quantity As String
        '木くず
        <XmlElement("NMW024", Order:=24)>
        Public Str_TreeWaste_Quantity As String
        '繊維くず
        <XmlElement("NMW025", Order:=25)>
        Public Str_FiberWaste_Quantity As String
        '焼却残さ
        <XmlElement("NMW026", Order:=26)>
        Public Str_IncinerationResidualAsh_Quantity As String
        '道路側溝堆積物
        <XmlElement("NMW027", Order:=27)>
        Public Str_RoadParkGarbage_Quantity As String
        'シスa・フーサ
        <XmlElement("NMW028", Order:=28)>
        Public Str_SisaFusa_Quantity As String
        '紙くず
        <XmlElement("NMW029", Order:=29)>
        Public Str_08_Quantity As String
        '数量
        <XmlElement("NMW030", Order:=30)>
        Public Str_08_Quantity_Value As String
        '油
        <XmlElement("NMW031", Order:=31)>
        Public Str_09_Quantity As String
        '数量
        <XmlElement("NMW032", Order:=32)>
        Public Str_09_Quantity_Value As String
        'シスa・フーサ
        <XmlElement("NMW033", Order:=33)>
        Public Str_10_Quantity As String
        '数量
        <XmlElement("NMW034", Order:=34)>
        Public Str_10_Quantity_Value As String
        '合計量
        <XmlElement("NMW035", Order:=35)>
        Public Str_Total_Quantity As String

        '収集運搬担当者
        '連番
        <XmlElement("NMW036", Order:=36)>
        Public Str_Collection_LinkNo As String
        '郵便番号
        <XmlElement("NMW037", Order:=37)>
        Public Str_Collection_ZipNo As String
        '住所
        <XmlElement("NMW038", Order:=38)>
        Public Str_Collection_Addres As String
        '事業所名
        <XmlElement("NMW039", Order:=39)>
        Public Str_Collection_Name As String
        '電話番号
        <XmlElement("NMW040", Order:=40)>
        Public Str_Collection_TelNo As String
        '通し番号
        <XmlElement("NMW041", Order:=41)>
        Public Str_Collection_No As String
        '持込　No
        <XmlElement("NMW042", Order:=42)>
        Public Str_Collection_CarryingIn_No As String
        'ドライバー
        <XmlElement("NMW043", Order:=43)>
        Public Str_Collection_Driver As String
        '車両番号
        <XmlElement("NMW044", Order:=44)>
        Public Str_Collection_CarNo As String
        '種類
        <XmlElement("NMW045", Order:=45)>
        Public Int_Collection_CarStyle As Integer
        '数量
        <XmlElement("NMW046", Order:=46)>
        Public Str_Car_Quantity As String

        '積替保管をする住所
        '番号
        <XmlElement("NMW047", Order:=47)>
        Public Int_Collection_TransshipmentNo As Integer

        '排出事業者への返却日
        <XmlElement("NMW048", Order:=48)>
        Public Date_Receipt_MonthDay As Date

        '伝票再発行済Flg
        <XmlElement("PRNT", Order:=49)>
        Public Bln_DenpyouPrint As Boolean
        '最終データ入力日
        <XmlElement("INPUTDATE", Order:=50)>
        Public Date_DataInputLastDay As Date

        ''' <summary>
        ''' XmlSerializer calls this parameterless constructor before it copies in the elements
        ''' found in the file, so each value set here lasts only when its element is missing.
        ''' Int_DenpyouKind then keeps the CstIntPub_DStyle_ManifestWastes kind. A null String field
        ''' writes no element and is read back as null, while an empty string comes back as empty.
        ''' Nothing gives 0 on the two Integer fields, Date.MinValue on each Date and False on the
        ''' Boolean. XmlSerializer still writes those value-type fields, so readers must treat 0 and
        ''' Date.MinValue as not entered.
        ''' </summary>
        Public Sub New()
            '-----------------------------------------------------------
            '機能：コンストラクタ
            '引数：なし
            '戻値：なし
            '-----------------------------------------------------------

            '伝票区分
            Int_DenpyouKind = Mdl_SystemMain.CstIntPub_DStyle_ManifestWastes
            '自社伝票番号
            Str_JisyaDenpyouNo = Nothing
            '交付日等
            '交付日
            Date_GrantDay = Nothing
            '作成時刻
            Str_CreateTime = Nothing
            '参照番号
            Str_ReferenceNo = Nothing

            '排出事業者
            '連番
            Str_DischargeEntrepreneur_LinkNo = Nothing
            '郵便番号
            Str_DischargeEntrepreneur_ZipCode = Nothing
            '住所
            Str_DischargeEntrepreneur_Address = Nothing
            '排出事業者名
            Str_Entrepreneur_Name = Nothing
            '業種等
            Str_DischargeEntrepreneur_TypeOfIndustry = Nothing
            '電話番号
            Str_DischargeEntrepreneur_TelNo = Nothing

            '場所
            '連番
            Str_DischargeEntrepreneur_Place_LinkNo = Nothing
            '郵便番号
            Str_DischargeEntrepreneur_Place_No = Nothing
            '住所
            Str_DischargeEntrepreneur_Place_Address1 = Nothing
            'ビル名等 
            Str_DischargeEntrepreneur_Place_Address2 = Nothing

            '事業所名
            Str_Office_Name = Nothing
            '事業所名＊
            Str_Office_Name2 = Nothing

            '交付担当者
            '連番
            Str_GrantTantousya_LinkNo = Nothing
            '所属
            Str_Create_Affiliation = Nothing
            '作成担当者
            Str_Tantousya_Name = Nothing
            '電話
            Str_Create_TelNo = Nothing
            '確認印可
            Date_SealOfApproval_MonthDay = Nothing

            '廃棄物
            '厨芥類
            Str_KitchenWaste_Quantity = Nothing
            '紙くず
            Str_Wastepaper_Quantity = Nothing
            '木くず
            Str_TreeWaste_Quantity = Nothing
            '繊維くず
            Str_FiberWaste_Quantity = Nothing
            '焼却残さ
            Str_IncinerationResidualAsh_Quantity = Nothing
            '道路側溝堆積物
            Str_RoadParkGarbage_Quantity = Nothing
            'シスa・フーサ
            Str_SisaFusa_Quantity = Nothing
            '紙くず
            Str_08_Quantity = Nothing
            '数量
            Str_08_Quantity_Value = Nothing
            '油
            Str_09_Quantity = Nothing
            '数量
            Str_09_Quantity_Value = Nothing
            'シスa・フーサ
            Str_10_Quantity = Nothing
            '数量
            Str_10_Quantity_Value = Nothing
            '合計量
            Str_Total_Quantity = Nothing

            '収集運搬担当者
            '連番
            Str_Collection_LinkNo = Nothing
            '郵便番号
            Str_Collection_ZipNo = Nothing
            '住所
            Str_Collection_Addres = Nothing
            '事業所名
            Str_Collection_Name = Nothing
            '電話番号
            Str_Collection_TelNo = Nothing
            '通し番号
            Str_Collection_No = Nothing
            '持込　No
            Str_Collection_CarryingIn_No = Nothing
            'ドライバー
            Str_Collection_Driver = Nothing
            '車両番号
            Str_Collection_CarNo = Nothing
            '種類
            Int_Collection_CarStyle = Nothing
            '数量
            Str_Car_Quantity = Nothing

            '積替え保管をする住所
            '番号
            Int_Collection_TransshipmentNo = Nothing

            '排出事業者への返却日
            Date_Receipt_MonthDay = Nothing

            '伝票再発行済みFlg
            Bln_DenpyouPrint = Nothing
            '最終データ入力日
            Date_DataInputLastDay = Nothing

        End Sub

        ''' <summary>
        ''' Makes a shallow copy with MemberwiseClone, which copies every field as it stands without
        ''' running the constructor, so the copy keeps the source's slip kind, numbers and dates.
        ''' The copy is independent of the original only because every field here is a String, Date,
        ''' Integer or Boolean. Strings cannot be changed in place, and the other types are copied
        ''' by value, so editing the copy never changes the source. If a field of a mutable
        ''' reference type is added, such as an array, list or nested record, both slips would share
        ''' that one object and edits would show up in both, unless this method copies that field
        ''' separately. The return type is the record itself, so callers need no cast.
        ''' </summary>
        Public Function Clone() As NSDTbl_Manifest_Wastes_Info
            ' MemberwiseClone returns an object of the instance's runtime type as Object, so this
            ' CType cannot fail here, and a subclass instance is copied with its own fields
            ' intact.
            Return CType(Me.MemberwiseClone(), NSDTbl_Manifest_Wastes_Info)
        End Function

        ''' <summary>
        ''' Private implementation of ICloneable.Clone, so the class's public member list shows only
        ''' the typed Clone above. It forwards to that method, so a copy made through an ICloneable
        ''' reference is the same shallow copy, returned as Object, which the caller must cast back
        ''' to NSDTbl_Manifest_Wastes_Info.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' The typed Clone is not Overridable, so this call always reaches the MemberwiseClone
            ' copy above, and a copy taken through either path is the same.
            Return Me.Clone()
        End Function
    End Class


    'マニフェスト継続用口座情報
    '年月集計系0x0010
    <XmlRoot("N_Denpyo2")>
    Partial Public Class CYRIBEXTbl_DManifest_IndustrialWaste_A_Nonstop_Info
        Implements ICloneable

        '伝票区分
        <XmlElement("DKIND", Order:=0)>
        Public Int_DenpyouKind As Integer
        '自社伝票番号
        <XmlElement("JDNO", Order:=1)>
        Public Str_JisyaDenpyouNo As String
        '交付日
        <XmlElement("GDAY", Order:=2)>
        Public Date_GrantDay As Date
        '交付番号
        <XmlElement("GNO", Order:=3)>
        Public Str_GrantNo As String
        '参照番号
        <XmlElement("RNO", Order:=4)>
        Public Str_ReferenceNo As String

        '交付担当者　01-
        '連番
        <XmlElement("GTNO", Order:=5)>
        Public Str_GrantTantousya_LinkNo As String
        '交付担当者名セクション
        <XmlElement("TNAME", Order:=6)>
        Public Str_Tantousya_Name As String

        '排出事業者　02-
        '連番
        <XmlElement("IWA007", Order:=7)>
        Public Str_Entrepreneur_LinkNo As String
        '排出事業者名
        <XmlElement("GNAME", Order:=8)>
        Public Str_Entrepreneur_Name As String
        '郵便番号
        <XmlElement("IWA009", Order:=9)>
        Public Str_Entrepreneur_ZipCode As String
        '電話番号
        <XmlElement("IWA010", Order:=10)>
        Public Str_Entrepreneur_TelNo As String
        '住所
        <XmlElement("IWA011", Order:=11)>
        Public Str_Entrepreneur_Address1 As String
        'ビル名
        <XmlElement("IWA012", Order:=12)>
        Public Str_Entrepreneur_Address2 As String
        '事務所　03
        '連番
        <XmlElement("IWA013", Order:=13)>
        Public Str_Office_LinkNo As String
        '事務所名
        <XmlElement("ONAME", Order:=14)>
        Public Str_Office_Name As String
        '郵便番号
        <XmlElement("IWA015", Order:=15)>
        Public Str_Office_ZipCode As String
        '電話番号
        <XmlElement("IWA016", Order:=16)>
        Public Str_Office_TelNo As String
        '住所
        <XmlElement("IWA017", Order:=17)>
        Public Str_Office_Address1 As String
        'ビル名
        <XmlElement("IWA018", Order:=18)>
        Public Str_Office_Address2 As String

        '交付した産業廃棄物１　04-
        '産業廃棄物の種類すべて
        <XmlElement("IWA019", Order:=19)>
        Public Bln_IndustrialWaste_Kind_ALL_1 As Boolean
        '01
        <XmlElement("IWA020", Order:=20)>
        Public Bln_IndustrialWaste_Kind1_0100 As Boolean
        '02
        <XmlElement("IWA021", Order:=21)>
        Public Bln_IndustrialWaste_Kind1_0200 As Boolean
        '03
        <XmlElement("IWA022", Order:=22)>
        Public Bln_IndustrialWaste_Kind1_0300 As Boolean
        '04　142
        <XmlElement("IWA023", Order:=23)>
        Public Bln_IndustrialWaste_Kind1_0400 As Boolean
        '05
        <XmlElement("IWA024", Order:=24)>
        Public Bln_IndustrialWaste_Kind1_0500 As Boolean
        '06
        <XmlElement("IWA025", Order:=25)>
        Public Bln_IndustrialWaste_Kind1_0600 As Boolean
        '07
        <XmlElement("IWA026", Order:=26)>
        Public Bln_IndustrialWaste_Kind1_0700 As Boolean
        '08
        <XmlElement("IWA027", Order:=27)>
        Public Bln_IndustrialWaste_Kind1_0800 As Boolean
        '09
        <XmlElement("IWA028", Order:=28)>
        Public Bln_IndustrialWaste_Kind1_0900 As Boolean
        '10
        <XmlElement("IWA029", Order:=29)>
        Public Bln_IndustrialWaste_Kind1_1000 As Boolean
        '11  　　　107
        <XmlElement("IWA030", Order:=30)>
        Public Bln_IndustrialWaste_Kind1_1100 As Boolean
        '12
        <XmlElement("IWA031", Order:=31)>
        Public Bln_IndustrialWaste_Kind1_1200 As Boolean
        '13
        <XmlElement("IWA032", Order:=32)>
        Public Bln_IndustrialWaste_Kind1_1300 As Boolean
        '14　　　　　　　138
        <XmlElement("IWA033", Order:=33)>
        Public Bln_IndustrialWaste_Kind1_1400 As Boolean
        '15
        <XmlElement("IWA034", Order:=34)>
        Public Bln_IndustrialWaste_Kind1_1500 As Boolean
        '16
        <XmlElement("IWA035", Order:=35)>
        Public Bln_IndustrialWaste_Kind1_1600 As Boolean
        '17　　　　　　177
        <XmlElement("IWA036", Order:=36)>
        Public Bln_IndustrialWaste_Kind1_1700 As Boolean
        '18
        <XmlElement("IWA037", Order:=37)>
        Public Bln_IndustrialWaste_Kind1_1800 As Boolean
        '19
        <XmlElement("IWA038", Order:=38)>
        Public Bln_IndustrialWaste_Kind1_1900 As Boolean
        '20  202
        <XmlElement("IWA039", Order:=39)>
        Public Bln_IndustrialWaste_Kind1_4000 As Boolean
        '空白1
        <XmlElement("IWA040", Order:=40)>
        Public Bln_IndustrialWaste_Kind1_Space1 As Boolean
        '空白１
        <XmlElement("IWA041", Order:=41)>
        Public Str_IndustrialWaste_Kind1_Space1_Name As String
        '空白2
        <XmlElement("IWA042", Order:=42)>
        Public Bln_IndustrialWaste_Kind1_Space2 As Boolean
        '空白2
        <XmlElement("IWA043", Order:=43)>
        Public Str_IndustrialWaste_Kind1_Space2_Name As String

        '交付した産業廃棄物２　05-
        '産業廃棄物の種類すべて
        <XmlElement("IWA044", Order:=44)>
        Public Bln_IndustrialWaste_Kind_ALL_2 As Boolean
        '01
        <XmlElement("IWA045", Order:=45)>
        Public Bln_IndustrialWaste_Kind2_7000 As Boolean
        '02
        <XmlElement("IWA046", Order:=46)>
        Public Bln_IndustrialWaste_Kind2_7010 As Boolean
        '03
        <XmlElement("IWA047", Order:=47)>
        Public Bln_IndustrialWaste_Kind2_7100 As Boolean
        '04
        <XmlElement("IWA048", Order:=48)>
        Public Bln_IndustrialWaste_Kind2_7110 As Boolean
        '05
        <XmlElement("IWA049", Order:=49)>
        Public Bln_IndustrialWaste_Kind2_7200 As Boolean
        '06
        <XmlElement("IWA050", Order:=50)>
        Public Bln_IndustrialWaste_Kind2_7210 As Boolean
        '07
        <XmlElement("IWA051", Order:=51)>
        Public Bln_IndustrialWaste_Kind2_7300 As Boolean
        '08
        <XmlElement("IWA052", Order:=52)>
        Public Bln_IndustrialWaste_Kind2_7410 As Boolean
        '09
        <XmlElement("IWA053", Order:=53)>
        Public Bln_IndustrialWaste_Kind2_7421 As Boolean
        '10
        <XmlElement("IWA054", Order:=54)>
        Public Bln_IndustrialWaste_Kind2_7422 As Boolean
        '11
        <XmlElement("IWA055", Order:=55)>
        Public Bln_IndustrialWaste_Kind2_7423 As Boolean
        '12
        <XmlElement("IWA056", Order:=56)>
        Public Bln_IndustrialWaste_Kind2_7424 As Boolean
        '13
        <XmlElement("IWA057", Order:=57)>
        Public Bln_IndustrialWaste_Kind2_7425 As Boolean
        '14
        <XmlElement("IWA058", Order:=58)>
        Public Bln_IndustrialWaste_Kind2_7426 As Boolean
        '15
        <XmlElement("IWA059", Order:=59)>
        Public Bln_IndustrialWaste_Kind2_7427 As Boolean
        '16
        <XmlElement("IWA060", Order:=60)>
        Public Bln_IndustrialWaste_Kind2_7428 As Boolean
        '17
        <XmlElement("IWA061", Order:=61)>
        Public Bln_IndustrialWaste_Kind2_7429 As Boolean
        '18
        <XmlElement("IWA062", Order:=62)>
        Public Bln_IndustrialWaste_Kind2_7430 As Boolean
        '空白3
        <XmlElement("IWA063", Order:=63)>
        Public Bln_IndustrialWaste_Kind2_Space1 As Boolean
        '空白3
        <XmlElement("IWA064", Order:=64)>
        Public Str_IndustrialWaste_Kind2_Space1_Name As String
        '空白4
        <XmlElement("IWA065", Order:=65)>
        Public Bln_IndustrialWaste_Kind2_Space2 As Boolean
        '空白4
        <XmlElement("IWA066", Order:=66)>
        Public Str_IndustrialWaste_Kind2_Space2_Name As String
        '空白5
        <XmlElement("IWA067", Order:=67)>
        Public Bln_IndustrialWaste_Kind2_Space3 As Boolean
        '空白5
        <XmlElement("IWA068", Order:=68)>
        Public Str_IndustrialWaste_Kind2_Space3_Name As String
        '空白6
        <XmlElement("IWA069", Order:=69)>
        Public Bln_IndustrialWaste_Kind2_Space4 As Boolean
        '空白6
        <XmlElement("IWA070", Order:=70)>
        Public Str_IndustrialWaste_Kind2_Space4_Name As String

        '数量
        <XmlElement("IWA071", Order:=71)>
        Public Str_Kind_Suu1 As String
        '数量
        <XmlElement("IWA072", Order:=72)>
        Public Str_Kind_Suu2 As String
        '荷姿
        <XmlElement("IWA073", Order:=73)>
        Public Str_Kind_Nisugata1 As String
        '荷姿
        <XmlElement("IWA074", Order:=74)>
        Public Str_Kind_Nisugata2 As String
        '産業廃棄物の名前
        <XmlElement("IWA075", Order:=75)>
        Public Str_Kind_SangyouHaikibutu_Name As String
        '有害物質が含まれているにチェックボックスを入れるかどうか
        <XmlElement("IWA076", Order:=76)>
        Public Bln_Kind_YuugaiBussitu_Syasen As Boolean
        '有害鞄式の種類１
        <XmlElement("IWA077", Order:=77)>
        Public Str_Kind_YuugaiBussitu1 As String
        '有害鞄式の種類１
        <XmlElement("IWA078", Order:=78)>
        Public Str_Kind_YuugaiBussitu2 As String
        '処分方法１
        <XmlElement("IWA079", Order:=79)>
        Public Str_Kind_SyobunHouhou1 As String
        '処分方法２
        <XmlElement("IWA080", Order:=80)>
        Public Str_Kind_SyobunHouhou2 As String

        '備考にレ
        <XmlElement("IWA081", Order:=81)>
        Public Bln_Kind_Bikou_Syasen As Boolean
        '備考１
        <XmlElement("IWA082", Order:=82)>
        Public Str_Kind_Bikou1 As String
        '備考２
        <XmlElement("IWA083", Order:=83)>
        Public Str_Kind_Bikou2 As String
        '備考3
        <XmlElement("IWA084", Order:=84)>
        Public Str_Kind_Bikou3 As String

        '中間処分を終了した産業廃棄物　06
        'チェック１
        <XmlElement("IWA085", Order:=85)>
        Public Bln_IntermediateTreatmentIndustrialWaste_Check1 As Boolean
        'チェック2
        <XmlElement("IWA086", Order:=86)>
        Public Bln_IntermediateTreatmentIndustrialWaste_Check2 As Boolean
        '中間処分を終了した産業廃棄物には必ずレをいれる
        <XmlElement("IWA087", Order:=87)>
        Public Bln_IntermediateTreatmentIndustrialWaste_Syasen As Boolean
        '名前１
        <XmlElement("IWA088", Order:=88)>
        Public Str_IntermediateTreatmentIndustrialWaste_Name1 As String
        '名前１
        <XmlElement("IWA089", Order:=89)>
        Public Str_IntermediateTreatmentIndustrialWaste_Name2 As String

        '最終処分（予定）場所　07
        'チェック１
        <XmlElement("IWA090", Order:=90)>
        Public Bln_PlaceFinalDisposal_Check1 As Boolean
        'チェック２
        <XmlElement("IWA091", Order:=91)>
        Public Bln_PlaceFinalDisposal_Check2 As Boolean
        '連番？
        <XmlElement("IWA092", Order:=92)>
        Public Str_PlaceFinalDisposal_LinkNo As String
        '名前
        <XmlElement("IWA093", Order:=93)>
        Public Str_PlaceFinalDisposal_Name As String
        '住所
        <XmlElement("IWA094", Order:=94)>
        Public Str_PlaceFinalDisposal_Address As String
        '電話
        <XmlElement("IWA095", Order:=95)>
        Public Str_PlaceFinalDisposal_Tel As String

        '運搬受託者
        '運搬受託者にレをつける
        <XmlElement("IWA096", Order:=96)>
        Public Bln_ConveyanceTrustee_Syasen As Boolean
        '連番
        <XmlElement("IWA097", Order:=97)>
        Public Str_ConveyanceTrustee_LinkNo As String
        '交付した事業所
        <XmlElement("IWA098", Order:=98)>
        Public Str_ConveyanceTrustee_Name As String
        '郵便番号
        <XmlElement("IWA099", Order:=99)>
        Public Str_ConveyanceTrustee_ZipCode As String
        '電話番号
        <XmlElement("IWA100", Order:=100)>
        Public Str_ConveyanceTrustee_Tel As String
        '住所１
        <XmlElement("IWA101", Order:=101)>
        Public Str_ConveyanceTrustee_Address1 As String
        '住所2
        <XmlElement("IWA102", Order:=102)>
        Public Str_ConveyanceTrustee_Address2 As String

        '運搬受託者－事業所　09-
        '運搬受託者-事業所にレをつける
        <XmlElement("IWA103", Order:=103)>
        Public Bln_ConveyanceTrustee_Office_Syasen As Boolean
        '連番
        <XmlElement("IWA104", Order:=104)>
        Public Str_ConveyanceTrustee_Office_LinkNo As String
        '起草した事業所
        <XmlElement("IWA105", Order:=105)>
        Public Str_ConveyanceTrustee_Office_Name As String
        '郵便番号
        <XmlElement("IWA106", Order:=106)>
        Public Str_ConveyanceTrustee_Office_ZipCode As String
        '電話番号
        <XmlElement("IWA107", Order:=107)>
        Public Str_ConveyanceTrustee_Office_Tel As String
        '住所１
        <XmlElement("IWA108", Order:=108)>
        Public Str_ConveyanceTrustee_Office_Address1 As String
        '住所2
        <XmlElement("IWA109", Order:=109)>
        Public Str_ConveyanceTrustee_Office_Address2 As String

        '処分受託者　10-
        '処分受託者にレをつける
        <XmlElement("IWA110", Order:=110)>
        Public Bln_DisposalTrustee_Syasen As Boolean
        '連番
        <XmlElement("IWA111", Order:=111)>
        Public Str_DisposalTrustee_LinkNo As String
        '交付した事業所
        <XmlElement("IWA112", Order:=112)>
        Public Str_DisposalTrustee_Name As String
        '郵便番号
        <XmlElement("IWA113", Order:=113)>
        Public Str_DisposalTrustee_ZipCode As String
        '電話番号
        <XmlElement("IWA114", Order:=114)>
        Public Str_DisposalTrustee_Tel As String
        '住所１
        <XmlElement("IWA115", Order:=115)>
        Public Str_DisposalTrustee_Address1 As String
        '住所2
        <XmlElement("IWA116", Order:=116)>
        Public Str_DisposalTrustee_Address2 As String

        ' 積替え又は保管後の処分受託者　11-
        '積替え又は保管後の処分受託者にレをつける
        <XmlElement("IWA117", Order:=117)>
        Public Bln_DisposalTrustee_Transshipment_Syasen As Boolean
        '連番
        <XmlElement("IWA118", Order:=118)>
        Public Str_DisposalTrustee_Transshipment_LinkNo As String
        '交付した事業所
        <XmlElement("IWA119", Order:=119)>
        Public Str_DisposalTrustee_Transshipment_Name As String
        '郵便番号
        <XmlElement("IWA120", Order:=120)>
        Public Str_DisposalTrustee_Transshipment_ZipCode As String
        '電話番号
        <XmlElement("IWA121", Order:=121)>
        Public Str_DisposalTrustee_Transshipment_Tel As String
        '住所１
        <XmlElement("IWA122", Order:=122)>
        Public Str_DisposalTrustee_Transshipment_Address1 As String
        '住所2
        <XmlElement("IWA123", Order:=123)>
        Public Str_DisposalTrustee_Transshipment_Address2 As String

        '運搬の委託　12-
        '運搬の委託にレをつける
        <XmlElement("IWA124", Order:=124)>
        Public Bln_TrustOfConveyance_Syasen As Boolean
        '名前
        <XmlElement("IWA125", Order:=125)>
        Public Str_TrustOfConveyance_Name1 As String
        '名前
        <XmlElement("IWA126", Order:=126)>
        Public Str_TrustOfConveyance_Name2 As String
        '日
        <XmlElement("IWA127", Order:=127)>
        Public Date_TrustOfConveyance_Day As Date
        '数量
        <XmlElement("IWA128", Order:=128)>
        Public Str_TrustOfConveyance_Suu As String

        '処分受託者　13-
        '運搬の委託ｎおレをつける
        <XmlElement("IWA129", Order:=129)>
        Public Bln_CommissionOfDisposal_Syasen As Boolean
        '名前１
        <XmlElement("IWA130", Order:=130)>
        Public Str_CommissionOfDisposal_Name1 As String
        '名前１
        <XmlElement("IWA131", Order:=131)>
        Public Str_CommissionOfDisposal_Name2 As String
        '##/##/###から
        <XmlElement("IWA132", Order:=132)>
        Public Date_CommissionOfDisposal_Day1 As Date
        '##/##/###まで
        <XmlElement("IWA133", Order:=133)>
        Public Date_CommissionOfDisposal_Day2 As Date

        '最終処分を行った場所　14-
        '最終処分を行った場所に記載された伝票参照
        '連番
        <XmlElement("IWA134", Order:=134)>
        Public Str_PlaceWhichPerformedFinalDisposal_LinkNo As String
        '＊処分を行った住所
        <XmlElement("IWA135", Order:=135)>
        Public Str_PlaceWhichPerformedFinalDisposal_Name As String
        '処分を行った住所
        <XmlElement("IWA136", Order:=136)>
        Public Str_PlaceWhichPerformedFinalDisposal_Address As String
        '電話
        <XmlElement("IWA137", Order:=137)>
        Public Str_PlaceWhichPerformedFinalDisposal_Tel As String

        '照合確認　15-
        '排出事業者から交付された日付
        <XmlElement("IWA138", Order:=138)>
        Public Date_CollationCheck_Day1 As Date
        '運搬受託者
        <XmlElement("IWA139", Order:=139)>
        Public Date_CollationCheck_Day2 As Date
        '処分受託者
        <XmlElement("IWA140", Order:=140)>
        Public Date_CollationCheck_Day3 As Date

        '伝票再発行済Flg
        <XmlElement("PRNT", Order:=141)>
        Public Bln_DenpyouPrint As Boolean
        '最終データ入力日
        <XmlElement("INPUTDATE", Order:=142)>
        Public Date_DataInputLastDay As Date

    End Class

End Class
