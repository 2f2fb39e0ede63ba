Option Explicit On

Imports System.Xml.Serialization

Partial Public Class NSDSystemTable : Implements IDisposable
#Region " マニフェスト伝票(産業廃棄物A連続)"
    ''' <summary>
    ''' Holds one continuous industrial-waste manifest slip (type A) as a flat record that
    ''' XmlSerializer writes and reads under the root element N_Denpyo2. Each field's Order matches
    ''' the bracketed index in its summary, from 0 to 142, and fixes the order in which the elements
    ''' are written. Once any member has an Order, XmlSerializer requires every serialized public
    ''' field to have one, so a new field needs the next number. Strings that are Nothing are left
    ''' out of the written XML, and Date fields with no initializer start at Date.MinValue.
    ''' </summary>
    <System.Xml.Serialization.XmlRootAttribute("N_Denpyo2")> _
    Public Class NSDTbl_DManifest_IndustrialWaste_A_Nonstop_Info : Implements ICloneable

        ''' <summary>伝票種類[0]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="DKIND", Order:=0)> _
        Public Int_DenpyouKind As Integer = Mdl_SystemMain.CstIntPub_DStyle_ManifestIndustrialWaste_A_Nonstop
        ''' <summary>自社伝票番号[1]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="JDNO", Order:=1)> _
        Public Str_JisyaDenpyouNo As String = Nothing
        ''' <summary>交付日[2]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="GDAY", Order:=2)> _
        Public Date_GrantDay As Date
        ''' <summary>交付番号[3]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="GNO", Order:=3)> _
        Public Str_GrantNo As String = Nothing
        ''' <summary>照合番号[4]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="RNO", Order:=4)> _
        Public Str_ReferenceNo As String = Nothing
        ''' <summary>交付者連結コード[5]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="GTNO", Order:=5)> _
        Public Str_GrantTantousya_LinkNo As String = Nothing
        ''' <summary>担当者名[6]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="TNAME", Order:=6)> _
        Public Str_Tantousya_Name As String = Nothing
        ''' <summary>事業者連結コード[7]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA007", Order:=7)> _
        Public Str_Entrepreneur_LinkNo As String = Nothing
        ''' <summary>事業者名[8]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="GNAME", Order:=8)> _
        Public Str_Entrepreneur_Name As String = Nothing
        ''' <summary>事業者郵便番号[9]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA009", Order:=9)> _
        Public Str_Entrepreneur_ZipCode As String = Nothing
        ''' <summary>事業者電話番号[10]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA010", Order:=10)> _
        Public Str_Entrepreneur_TelNo As String = Nothing
        ''' <summary>事業者住所1[11]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA011", Order:=11)> _
        Public Str_Entrepreneur_Address1 As String = Nothing
        ''' <summary>事業者住所2[12]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA012", Order:=12)> _
        Public Str_Entrepreneur_Address2 As String = Nothing
        ''' <summary>事業場連結コード[13]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA013", Order:=13)> _
        Public Str_Office_LinkNo As String = Nothing
        ''' <summary>事業場名[14]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="ONAME", Order:=14)> _
        Public Str_Office_Name As String = Nothing
        ''' <summary>事業場郵便番号[15]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA015", Order:=15)> _
        Public Str_Office_ZipCode As String = Nothing
        ''' <summary>事業場電話番号[16]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA016", Order:=16)> _
        Public Str_Office_TelNo As String = Nothing
        ''' <summary>事業場住所1[17]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA017", Order:=17)> _
        Public Str_Office_Address1 As String = Nothing
        ''' <summary>事業場住所2[18]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA018", Order:=18)> _
        Public Str_Office_Address2 As String = Nothing
        ''' <summary>種類１廃棄物種類ＡＬＬ[19]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA019", Order:=19)> _
        Public Bln_IndustrialWaste_Kind_ALL_1 As Boolean = False
        ''' <summary>種類１廃棄物種類0100[20]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA020", Order:=20)> _
        Public Bln_IndustrialWaste_Kind1_0100 As Boolean = False
        ''' <summary>種類１廃棄物種類0200[21]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA021", Order:=21)> _
        Public Bln_IndustrialWaste_Kind1_0200 As Boolean = False
        ''' <summary>種類１廃棄物種類0300[22]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA022", Order:=22)> _
        Public Bln_IndustrialWaste_Kind1_0300 As Boolean = False
        ''' <summary>種類１廃棄物種類0400[23]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA023", Order:=23)> _
        Public Bln_IndustrialWaste_Kind1_0400 As Boolean = False
        ''' <summary>種類１廃棄物種類0500[24]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA024", Order:=24)> _
        Public Bln_IndustrialWaste_Kind1_0500 As Boolean = False
        ''' <summary>種類１廃棄物種類0600[25]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA025", Order:=25)> _
        Public Bln_IndustrialWaste_Kind1_0600 As Boolean = False
        ''' <summary>種類１廃棄物種類0700[26]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA026", Order:=26)> _
        Public Bln_IndustrialWaste_Kind1_0700 As Boolean = False
        ''' <summary>種類１廃棄物種類0800[27]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA027", Order:=27)> _
        Public Bln_IndustrialWaste_Kind1_0800 As Boolean = False
        ''' <summary>種類１廃棄物種類0900[28]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA028", Order:=28)> _
        Public Bln_IndustrialWaste_Kind1_0900 As Boolean = False
        ''' <summary>種類１廃棄物種類1000[29]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA029", Order:=29)> _
        Public Bln_IndustrialWaste_Kind1_1000 As Boolean = False
        ''' <summary>種類１廃棄物種類1100[30]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA030", Order:=30)> _
        Public Bln_IndustrialWaste_Kind1_1100 As Boolean = False
        ''' <summary>種類１廃棄物種類1200[31]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA031", Order:=31)> _
        Public Bln_IndustrialWaste_Kind1_1200 As Boolean = False
        ''' <summary>種類１廃棄物種類1300[32]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA032", Order:=32)> _
        Public Bln_IndustrialWaste_Kind1_1300 As Boolean = False
        ''' <summary>種類１廃棄物種類1400[33]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA033", Order:=33)> _
        Public Bln_IndustrialWaste_Kind1_1400 As Boolean = False
        ''' <summary>種類１廃棄物種類1500[34]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA034", Order:=34)> _
        Public Bln_IndustrialWaste_Kind1_1500 As Boolean = False
        ''' <summary>種類１廃棄物種類1600[35]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA035", Order:=35)> _
        Public Bln_IndustrialWaste_Kind1_1600 As Boolean = False
        ''' <summary>種類１廃棄物種類1700[36]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA036", Order:=36)> _
        Public Bln_IndustrialWaste_Kind1_1700 As Boolean = False
        ''' <summary>種類１廃棄物種類1800[37]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA037", Order:=37)> _
        Public Bln_IndustrialWaste_Kind1_1800 As Boolean = False
        ''' <summary>種類１廃棄物種類1900[38]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA038", Order:=38)> _
        Public Bln_IndustrialWaste_Kind1_1900 As Boolean = False
        ''' <summary>種類１廃棄物種類4000[39]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA039", Order:=39)> _
        Public Bln_IndustrialWaste_Kind1_4000 As Boolean = False
        ''' <summary>種類１廃棄物種類Space1[40]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA040", Order:=40)> _
        Public Bln_IndustrialWaste_Kind1_Space1 As Boolean = False
        ''' <summary>種類１廃棄物種類Space1名称[41]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA041", Order:=41)> _
        Public Str_IndustrialWaste_Kind1_Space1_Name As String = Nothing
        ''' <summary>種類１廃棄物種類Space2[42]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA042", Order:=42)> _
        Public Bln_IndustrialWaste_Kind1_Space2 As Boolean = False
        ''' <summary>種類１廃棄物種類Space2名称[43]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA043", Order:=43)> _
        Public Str_IndustrialWaste_Kind1_Space2_Name As String = Nothing
        ''' <summary>種類２廃棄物種類ＡＬＬ[44]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA044", Order:=44)> _
        Public Bln_IndustrialWaste_Kind_ALL_2 As Boolean = False
        ''' <summary>種類２廃棄物種類7000[45]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA045", Order:=45)> _
        Public Bln_IndustrialWaste_Kind2_7000 As Boolean = False
        ''' <summary>種類２廃棄物種類7010[46]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA046", Order:=46)> _
        Public Bln_IndustrialWaste_Kind2_7010 As Boolean = False
        ''' <summary>種類２廃棄物種類7100[47]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA047", Order:=47)> _
        Public Bln_IndustrialWaste_Kind2_7100 As Boolean = False
        ''' <summary>種類２廃棄物種類7110[48]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA048", Order:=48)> _
        Public Bln_IndustrialWaste_Kind2_7110 As Boolean = False
        ''' <summary>種類２廃棄物種類7200[49]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA049", Order:=49)> _
        Public Bln_IndustrialWaste_Kind2_7200 As Boolean = False
        ''' <summary>種類２廃棄物種類7210[50]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA050", Order:=50)> _
        Public Bln_IndustrialWaste_Kind2_7210 As Boolean = False
        ''' <summary>種類２廃棄物種類7300[51]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA051", Order:=51)> _
        Public Bln_IndustrialWaste_Kind2_7300 As Boolean = False
        ''' <summary>種類２廃棄物種類7410[52]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA052", Order:=52)> _
        Public Bln_IndustrialWaste_Kind2_7410 As Boolean = False
        ''' <summary>種類２廃棄物種類7421[53]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA053", Order:=53)> _
        Public Bln_IndustrialWaste_Kind2_7421 As Boolean = False
        ''' <summary>種類２廃棄物種類7422[54]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA054", Order:=54)> _
        Public Bln_IndustrialWaste_Kind2_7422 As Boolean = False
        ''' <summary>種類２廃棄物種類7423[55]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA055", Order:=55)> _
        Public Bln_IndustrialWaste_Kind2_7423 As Boolean = False
        ''' <summary>種類２廃棄物種類7424[56]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA056", Order:=56)> _
        Public Bln_IndustrialWaste_Kind2_7424 As Boolean = False
        ''' <summary>種類２廃棄物種類7425[57]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA057", Order:=57)> _
        Public Bln_IndustrialWaste_Kind2_7425 As Boolean = False
        ''' <summary>種類２廃棄物種類7426[58]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA058", Order:=58)> _
        Public Bln_IndustrialWaste_Kind2_7426 As Boolean = False
        ''' <summary>種類２廃棄物種類7427[59]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA059", Order:=59)> _
        Public Bln_IndustrialWaste_Kind2_7427 As Boolean = False
        ''' <summary>種類２廃棄物種類7428[60]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA060", Order:=60)> _
        Public Bln_IndustrialWaste_Kind2_7428 As Boolean = False
        ''' <summary>種類２廃棄物種類7429[61]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA061", Order:=61)> _
        Public Bln_IndustrialWaste_Kind2_7429 As Boolean = False
        ''' <summary>種類２廃棄物種類7430[62]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA062", Order:=62)> _
        Public Bln_IndustrialWaste_Kind2_7430 As Boolean = False
        ''' <summary>種類２廃棄物種類Space1[63]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA063", Order:=63)> _
        Public Bln_IndustrialWaste_Kind2_Space1 As Boolean = False
        ''' <summary>種類２廃棄物種類Space1名称[64]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA064", Order:=64)> _
        Public Str_IndustrialWaste_Kind2_Space1_Name As String = Nothing
        ''' <summary>種類２廃棄物種類Space2[65]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA065", Order:=65)> _
        Public Bln_IndustrialWaste_Kind2_Space2 As Boolean = False
        ''' <summary>種類２廃棄物種類Space2名称[66]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA066", Order:=66)> _
        Public Str_IndustrialWaste_Kind2_Space2_Name As String = Nothing
        ''' <summary>種類２廃棄物種類Space3[67]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA067", Order:=67)> _
        Public Bln_IndustrialWaste_Kind2_Space3 As Boolean = False
        ''' <summary>種類２廃棄物種類Space3名称[68]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA068", Order:=68)> _
        Public Str_IndustrialWaste_Kind2_Space3_Name As String = Nothing
        ''' <summary>種類２廃棄物種類Space4[69]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA069", Order:=69)> _
        Public Bln_IndustrialWaste_Kind2_Space4 As Boolean = False
        ''' <summary>種類２廃棄物種類Space4名称[70]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA070", Order:=70)> _
        Public Str_IndustrialWaste_Kind2_Space4_Name As String = Nothing
        ''' <summary>種類数量1[71]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA071", Order:=71)> _
        Public Str_Kind_Suu1 As String = Nothing
        ''' <summary>種類数量2[72]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA072", Order:=72)> _
        Public Str_Kind_Suu2 As String = Nothing
        ''' <summary>種類荷姿1[73]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA073", Order:=73)> _
        Public Str_Kind_Nisugata1 As String = Nothing
        ''' <summary>種類荷姿2[74]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA074", Order:=74)> _
        Public Str_Kind_Nisugata2 As String = Nothing
        ''' <summary>種類産業廃棄物の名称[75]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA075", Order:=75)> _
        Public Str_Kind_SangyouHaikibutu_Name As String = Nothing
        ''' <summary>種類有害物質名[76]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA076", Order:=76)> _
        Public Bln_Kind_YuugaiBussitu_Syasen As Boolean = False
        ''' <summary>種類有害物質名1[77]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA077", Order:=77)> _
        Public Str_Kind_YuugaiBussitu1 As String = Nothing
        ''' <summary>種類有害物質名2[78]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA078", Order:=78)> _
        Public Str_Kind_YuugaiBussitu2 As String = Nothing
        ''' <summary>種類処分方法名1[79]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA079", Order:=79)> _
        Public Str_Kind_SyobunHouhou1 As String = Nothing
        ''' <summary>種類処分方法名2[80]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA080", Order:=80)> _
        Public Str_Kind_SyobunHouhou2 As String = Nothing
        ''' <summary>種類備考[81]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA081", Order:=81)> _
        Public Bln_Kind_Bikou_Syasen As Boolean = False
        ''' <summary>種類備考1[82]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA082", Order:=82)> _
        Public Str_Kind_Bikou1 As String = Nothing
        ''' <summary>種類備考2[83]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA083", Order:=83)> _
        Public Str_Kind_Bikou2 As String = Nothing
        ''' <summary>種類備考3[84]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA084", Order:=84)> _
        Public Str_Kind_Bikou3 As String = Nothing
        ''' <summary>中間処理産業廃棄物チェック1[85]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA085", Order:=85)> _
        Public Bln_IntermediateTreatmentIndustrialWaste_Check1 As Boolean = False
        ''' <summary>中間処理産業廃棄物チェック2[86]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA086", Order:=86)> _
        Public Bln_IntermediateTreatmentIndustrialWaste_Check2 As Boolean = False
        ''' <summary>中間処理産業廃棄物名称[87]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA087", Order:=87)> _
        Public Bln_IntermediateTreatmentIndustrialWaste_Syasen As Boolean = False
        ''' <summary>中間処理産業廃棄物名称1[88]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA088", Order:=88)> _
        Public Str_IntermediateTreatmentIndustrialWaste_Name1 As String = Nothing
        ''' <summary>中間処理産業廃棄物名称2[89]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA089", Order:=89)> _
        Public Str_IntermediateTreatmentIndustrialWaste_Name2 As String = Nothing
        ''' <summary>最終処分場所チェック1[90]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA090", Order:=90)> _
        Public Bln_PlaceFinalDisposal_Check1 As Boolean = False
        ''' <summary>最終処分場所チェック2[91]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA091", Order:=91)> _
        Public Bln_PlaceFinalDisposal_Check2 As Boolean = False
        ''' <summary>最終処分場所連結コード[92]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA092", Order:=92)> _
        Public Str_PlaceFinalDisposal_LinkNo As String = Nothing
        ''' <summary>最終処分場所名称[93]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA093", Order:=93)> _
        Public Str_PlaceFinalDisposal_Name As String = Nothing
        ''' <summary>最終処分場所住所[94]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA094", Order:=94)> _
        Public Str_PlaceFinalDisposal_Address As String = Nothing
        ''' <summary>最終処分場所電話[95]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA095", Order:=95)> _
        Public Str_PlaceFinalDisposal_Tel As String = Nothing
        ''' <summary>運搬受託者（事業者）斜線[96]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA096", Order:=96)> _
        Public Bln_ConveyanceTrustee_Syasen As Boolean = False
        ''' <summary>運搬受託者（事業者）連結コード[97]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA097", Order:=97)> _
        Public Str_ConveyanceTrustee_LinkNo As String = Nothing
        ''' <summary>運搬受託者（事業者）名称[98]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA098", Order:=98)> _
        Public Str_ConveyanceTrustee_Name As String = Nothing
        ''' <summary>運搬受託者（事業者）郵便番号[99]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA099", Order:=99)> _
        Public Str_ConveyanceTrustee_ZipCode As String = Nothing
        ''' <summary>運搬受託者（事業者）電話番号[100]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA100", Order:=100)> _
        Public Str_ConveyanceTrustee_Tel As String = Nothing
        ''' <summary>運搬受託者（事業者）住所1[101]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA101", Order:=101)> _
        Public Str_ConveyanceTrustee_Address1 As String = Nothing
        ''' <summary>運搬受託者（事業者）住所2[102]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA102", Order:=102)> _
        Public Str_ConveyanceTrustee_Address2 As String = Nothing
        ''' <summary>運搬受託者（事業場）斜線[103]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA103", Order:=103)> _
        Public Bln_ConveyanceTrustee_Office_Syasen As Boolean = False
        ''' <summary>運搬受託者（事業場）連結コード[104]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA104", Order:=104)> _
        Public Str_ConveyanceTrustee_Office_LinkNo As String = Nothing
        ''' <summary>運搬受託者（事業場）名称[105]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA105", Order:=105)> _
        Public Str_ConveyanceTrustee_Office_Name As String = Nothing
        ''' <summary>運搬受託者（事業場）郵便番号[106]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA106", Order:=106)> _
        Public Str_ConveyanceTrustee_Office_ZipCode As String = Nothing
        ''' <summary>運搬受託者（事業場）電話番号[107]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA107", Order:=107)> _
        Public Str_ConveyanceTrustee_Office_Tel As String = Nothing
        ''' <summary>運搬受託者（事業場）住所1[108]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA108", Order:=108)> _
        Public Str_ConveyanceTrustee_Office_Address1 As String = Nothing
        ''' <summary>運搬受託者（事業場）住所2[109]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA109", Order:=109)> _
        Public Str_ConveyanceTrustee_Office_Address2 As String = Nothing
        ''' <summary>処分受託者（事業者）[110]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA110", Order:=110)> _
        Public Bln_DisposalTrustee_Syasen As Boolean = False
        ''' <summary>処分受託者（事業者）連結コード[111]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA111", Order:=111)> _
        Public Str_DisposalTrustee_LinkNo As String = Nothing
        ''' <summary>処分受託者（事業者）名称[112]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA112", Order:=112)> _
        Public Str_DisposalTrustee_Name As String = Nothing
        ''' <summary>処分受託者（事業者）郵便番号[113]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA113", Order:=113)> _
        Public Str_DisposalTrustee_ZipCode As String = Nothing
        ''' <summary>処分受託者（事業者）電話番号[114]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA114", Order:=114)> _
        Public Str_DisposalTrustee_Tel As String = Nothing
        ''' <summary>処分受託者（事業者）住所1[115]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA115", Order:=115)> _
        Public Str_DisposalTrustee_Address1 As String = Nothing
        ''' <summary>処分受託者（事業者）住所2[116]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA116", Order:=116)> _
        Public Str_DisposalTrustee_Address2 As String = Nothing
        ''' <summary>処分受託者（中間処理事業者）[117]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA117", Order:=117)> _
        Public Bln_DisposalTrustee_Transshipment_Syasen As Boolean = False
        ''' <summary>処分受託者（中間処理事業者）連結コード[118]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA118", Order:=118)> _
        Public Str_DisposalTrustee_Transshipment_LinkNo As String = Nothing
        ''' <summary>処分受託者（中間処理事業者）名称[119]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA119", Order:=119)> _
        Public Str_DisposalTrustee_Transshipment_Name As String = Nothing
        ''' <summary>処分受託者（中間処理事業者）郵便番号[120]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA120", Order:=120)> _
        Public Str_DisposalTrustee_Transshipment_ZipCode As String = Nothing
        ''' <summary>処分受託者（中間処理事業者）電話番号[121]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA121", Order:=121)> _
        Public Str_DisposalTrustee_Transshipment_Tel As String = Nothing
        ''' <summary>処分受託者（中間処理事業者）住所1[122]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA122", Order:=122)> _
        Public Str_DisposalTrustee_Transshipment_Address1 As String = Nothing
        ''' <summary>処分受託者（中間処理事業者）住所2[123]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA123", Order:=123)> _
        Public Str_DisposalTrustee_Transshipment_Address2 As String = Nothing
        ''' <summary>運搬の受託斜線[124]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA124", Order:=124)> _
        Public Bln_TrustOfConveyance_Syasen As Boolean = False
        ''' <summary>運搬の受託名称1[125]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA125", Order:=125)> _
        Public Str_TrustOfConveyance_Name1 As String = Nothing
        ''' <summary>運搬の受託名称2[126]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA126", Order:=126)> _
        Public Str_TrustOfConveyance_Name2 As String = Nothing
        ''' <summary>運搬の受託日付[127]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA127", Order:=127)> _
        Public Date_TrustOfConveyance_Day As Date
        ''' <summary>運搬の受託数量[128]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA128", Order:=128)> _
        Public Str_TrustOfConveyance_Suu As String = Nothing
        ''' <summary>処分の受託斜線[129]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA129", Order:=129)> _
        Public Bln_CommissionOfDisposal_Syasen As Boolean = False
        ''' <summary>処分の受託名称1[130]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA130", Order:=130)> _
        Public Str_CommissionOfDisposal_Name1 As String = Nothing
        ''' <summary>処分の受託名称2[131]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA131", Order:=131)> _
        Public Str_CommissionOfDisposal_Name2 As String = Nothing
        ''' <summary>処分の受託日付1[132]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA132", Order:=132)> _
        Public Date_CommissionOfDisposal_Day1 As Date
        ''' <summary>処分の受託日付2[133]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA133", Order:=133)> _
        Public Date_CommissionOfDisposal_Day2 As Date
        ''' <summary>最終処分場所の連結コード[134]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA134", Order:=134)> _
        Public Str_PlaceWhichPerformedFinalDisposal_LinkNo As String = Nothing
        ''' <summary>最終処分場所の名称[135]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA135", Order:=135)> _
        Public Str_PlaceWhichPerformedFinalDisposal_Name As String = Nothing
        ''' <summary>最終処分場所の住所[136]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA136", Order:=136)> _
        Public Str_PlaceWhichPerformedFinalDisposal_Address As String = Nothing
        ''' <summary>最終処分場所の電話[137]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA137", Order:=137)> _
        Public Str_PlaceWhichPerformedFinalDisposal_Tel As String = Nothing
        ''' <summary>照合確認日付１[138]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA138", Order:=138)> _
        Public Date_CollationCheck_Day1 As Date
        ''' <summary>照合確認日付２[139]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA139", Order:=139)> _
        Public Date_CollationCheck_Day2 As Date
        ''' <summary>照合確認日付３[140]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="IWA140", Order:=140)> _
        Public Date_CollationCheck_Day3 As Date
        ''' <summary>伝票印刷[141]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="PRNT", Order:=141)> _
        Public Bln_DenpyouPrint As Boolean = False
        ''' <summary>データ最終入力日[142]</summary>
        <System.Xml.Serialization.XmlElement(elementname:="INPUTDATE", Order:=142)> _
        Public Date_DataInputLastDay As Date

        ''' <summary>
        ''' Returns a field-by-field copy typed as this class, so callers need no cast.
        ''' MemberwiseClone copies each field's value. Every field here is an Integer, Boolean, Date
        ''' or String, and String is immutable, so changing any field on the copy leaves the
        ''' original unchanged and the reverse also holds. That holds only while no field is a
        ''' mutable reference type. If an array, list or object field is added, the copy and the
        ''' original share that one instance, and it must be duplicated here by hand. The copy also
        ''' keeps Int_DenpyouKind, Bln_DenpyouPrint and Date_DataInputLastDay exactly as they were,
        ''' so a caller that means the copy to be a new slip has to reset those itself.
        ''' </summary>
        Public Function Clone() As NSDTbl_DManifest_IndustrialWaste_A_Nonstop_Info
            ' MemberwiseClone builds the new instance without running a constructor or the field
            ' initializers, so Int_DenpyouKind is not reset to the default constant. It returns an
            ' object of the runtime type, which is this class or one derived from it, so the
            ' DirectCast reference check always succeeds. DirectCast performs no conversion; it
            ' only retypes the same new object.
            Return DirectCast(Me.MemberwiseClone, NSDTbl_DManifest_IndustrialWaste_A_Nonstop_Info)
        End Function

        ''' <summary>
        ''' Explicit ICloneable implementation, private so that the only public Clone is the typed
        ''' one above. VB cannot overload two methods that differ only in return type, so this one
        ''' needs a different name. It forwards to the typed Clone, so code that holds the object
        ''' only as ICloneable gets the same shallow copy, boxed as Object.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Me.Clone binds to the typed Clone above, not to this method, so there is no
            ' recursion. The typed result widens to Object without a cast, and callers that need
            ' the concrete type must cast it back.
            Return Me.Clone
        End Function

    End Class

#End Region
End Class
