' Defines plain data holders for the system's tables together with the enums that number those
' tables and select output styles. The manifest record's constructor puts every field into an
' empty state: strings Nothing, flags False, numbers 0, dates Date.MinValue. Only the slip kind
' gets a real value. The postal-code record carries XmlElement attributes so XmlSerializer writes
' its fields under short fixed element names in a fixed order. Both classes offer a typed Clone
' and an ICloneable.Clone that return the same shallow copy. Several enums hold alias members that
' share a value with another member.
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization 'Xmlの変換に必要
Imports System.Text '文字列操作(ファイル追記に必要)
Imports Excel_MT
Imports Menu.Office
Imports Menu.NSDPrint
Imports Menu.NSDSystemTable.NSDOut_Nyuukin_GropuInfo
Imports Menu.Mdl_AriaCommunication
Imports Menu.Mdl_SystemMain
Imports System.Xml

Partial Public Class NSDSystemTable : Implements System.IDisposable

    '**************************************
    '   テーブルの定義
    '  （廃棄物処理システム用）
    '**************************************

#Region "マニフェスト移送票"

    Partial Class NSDTbl_IndustrialWaste_Construction_Relation_Waste_Data_Info
        Implements ICloneable

        ''' <summary>
        ''' Builds an empty manifest record. Callers can rely on every field starting from a known
        ''' blank state rather than depending on field initialisers, and code that tests for an
        ''' unfilled value can check for Nothing, False, 0 or Date.MinValue.
        ''' </summary>
        Public Sub New()
            ' This is the only field that gets a non-empty value, so even a freshly built record
            ' already identifies itself as this manifest slip kind through the constant in
            ' Mdl_SystemMain.
            Int_DenpyouKind = Mdl_SystemMain.CstIntPub_DStyle_ManifestIndustrialWaste_Construction_Relation_Waste
            ' Strings are reset to Nothing rather than "". VB's = operator treats the two as
            ' equal, but calling a method on one of these values before it is filled throws a
            ' NullReferenceException.
            Str_JisyaDenpyouNo = Nothing
            ' A Date cannot be Nothing, so Date.MinValue serves as the "no date" marker here and
            ' for every other date in this constructor.
            Date_GrantDay = Date.MinValue
            Str_GrantNo = Nothing
            Str_GrantTantousya_LinkNo = Nothing
            Str_GrantSyozoku = Nothing
            Str_Tantousya_Name = Nothing
            Str_ReferenceNo = Nothing
            Str_GrantPriorConsultation = Nothing
            Str_Entrepreneur_LinkNo = Nothing
            Str_Entrepreneur_Name = Nothing
            Str_Entrepreneur_ZipCode = Nothing
            Str_Entrepreneur_Address = Nothing
            Str_Entrepreneur_Name2 = Nothing
            Str_Entrepreneur_TelNo = Nothing
            Str_Office_LinkNo = Nothing
            Str_Office_Name = Nothing
            Str_Office_ZipCode = Nothing
            Str_Office_Address = Nothing
            Str_Office_Name2 = Nothing
            Str_Office_TelNo = Nothing
            ' Assigning Nothing to a value-type field gives that type's default, which is 0 for a
            ' numeric type. If this is numeric it ends up matching the explicit zeros used for the
            ' other numeric fields.
            Int_IndustrialWaste_UnitNo = Nothing

            ' Waste categories come as a check flag paired with a _Suu quantity. Slots 09 to 12
            ' also have a _Name for a free-text label, so resetting one slot means clearing all of
            ' its parts together.
            Bln_IndustrialWaste_StableType_01 = False        '廃棄物種類１　（固形状汚泥）　チェック
            Str_IndustrialWaste_StableType_01_Suu = Nothing      '数
            Bln_IndustrialWaste_StableType_02 = False        '廃棄物種類１　（廃油）　チェック
            Str_IndustrialWaste_StableType_02_Suu = Nothing      '数
            Bln_IndustrialWaste_StableType_03 = False        '廃棄物種類１　（非酸性廃液（pH5．0を超える汚泥））　チェック
            Str_IndustrialWaste_StableType_03_Suu = Nothing      '数
            Bln_IndustrialWaste_StableType_04 = False        '廃棄物種類１　（酸性廃液（pH5．0以下の汚泥））　チェック
            Str_IndustrialWaste_StableType_04_Suu = Nothing      '数
            Bln_IndustrialWaste_StableType_05 = False        '廃棄物種類１　（動物のふん尿）　チェック
            Str_IndustrialWaste_StableType_05_Suu = Nothing      '数
            Bln_IndustrialWaste_StableType_06 = False        '廃棄物種類１　（動物の死体）　チェック
            Str_IndustrialWaste_StableType_06_Suu = Nothing      '数
            Bln_IndustrialWaste_StableType_07 = False        '廃棄物種類１　（鉱さい）　チェック
            Str_IndustrialWaste_StableType_07_Suu = Nothing      '数
            Bln_IndustrialWaste_StableType_08 = False        '廃棄物種類２　（がれき類）　チェック
            Str_IndustrialWaste_StableType_08_Suu = Nothing      '数
            Bln_IndustrialWaste_StableType_09 = False        '廃棄物種類２　チェック
            Str_IndustrialWaste_StableType_09_Name = Nothing    '名
            Str_IndustrialWaste_StableType_09_Suu = Nothing      '数
            Bln_IndustrialWaste_StableType_10 = False        '廃棄物種類２　チェック
            Str_IndustrialWaste_StableType_10_Name = Nothing    '名
            Str_IndustrialWaste_StableType_10_Suu = Nothing      '数
            Bln_IndustrialWaste_StableType_11 = False        '廃棄物種類２　チェック
            Str_IndustrialWaste_StableType_11_Name = Nothing    '名
            Str_IndustrialWaste_StableType_11_Suu = Nothing      '数
            Bln_IndustrialWaste_StableType_12 = False        '廃棄物種類２　チェック
            Str_IndustrialWaste_StableType_12_Name = Nothing    '名
            Str_IndustrialWaste_StableType_12_Suu = Nothing      '数
            ' The managed-type group keeps its own slot numbers, 11 to 20. Slots 18 to 20 add a
            ' free-text _Name just as the last stable-type slots do.
            Bln_IndustrialWaste_ManagedType_11 = False        '管理型安定型以外　チェック
            Str_IndustrialWaste_ManagedType_11_Suu = Nothing      '数
            Bln_IndustrialWaste_ManagedType_12 = False        '管理型　チェック
            Str_IndustrialWaste_ManagedType_12_Suu = Nothing      '数
            Bln_IndustrialWaste_ManagedType_13 = False        '管理型　チェック
            Str_IndustrialWaste_ManagedType_13_Suu = Nothing      '数
            Bln_IndustrialWaste_ManagedType_14 = False        '管理型　チェック
            Str_IndustrialWaste_ManagedType_14_Suu = Nothing      '数
            Bln_IndustrialWaste_ManagedType_15 = False        '管理型　チェック
            Str_IndustrialWaste_ManagedType_15_Suu = Nothing      '数
            Bln_IndustrialWaste_ManagedType_16 = False        '管理型　チェック
            Str_IndustrialWaste_ManagedType_16_Suu = Nothing      '数
            Bln_IndustrialWaste_ManagedType_17 = False        '管理型　チェック
            Str_IndustrialWaste_ManagedType_17_Suu = Nothing      '数
            Bln_IndustrialWaste_ManagedType_18 = False        '管理型　チェック
            Str_IndustrialWaste_ManagedType_18_Name = Nothing    '名
            Str_IndustrialWaste_ManagedType_18_Suu = Nothing      '数
            Bln_IndustrialWaste_ManagedType_19 = False        '管理型　チェック
            Str_IndustrialWaste_ManagedType_19_Name = Nothing    '名
            Str_IndustrialWaste_ManagedType_19_Suu = Nothing      '数
            Bln_IndustrialWaste_ManagedType_20 = False        '管理型　チェック
            Str_IndustrialWaste_ManagedType_20_Name = Nothing    '名
            Str_IndustrialWaste_ManagedType_20_Suu = Nothing      '数
            ' The total is reset here like the individual quantities. Nothing in this class
            ' recomputes it from the _Suu fields, so whoever fills the slots must keep it
            ' consistent.
            Str_IndustrialWaste_ManagedType_Total_Suu = Nothing      '数
            ' The specially-managed group uses slots 21 to 26. Only slot 21 has no _Name field,
            ' while 22 to 26 each add a free-text label.
            Bln_IndustrialWaste_ManagesSpecially_21 = False        '（特別管理）　チェック
            Str_IndustrialWaste_ManagesSpecially_21_Suu = Nothing '（特別管理）　数
            Bln_IndustrialWaste_ManagesSpecially_22 = False        '（特別管理）　チェック
            Str_IndustrialWaste_ManagesSpecially_22_Name = Nothing '（特別管理）　名
            Str_IndustrialWaste_ManagesSpecially_22_Suu = Nothing '（特別管理）　数
            Bln_IndustrialWaste_ManagesSpecially_23 = False        '（特別管理）　チェック
            Str_IndustrialWaste_ManagesSpecially_23_Name = Nothing '（特別管理）　名
            Str_IndustrialWaste_ManagesSpecially_23_Suu = Nothing '（特別管理）　数
            Bln_IndustrialWaste_ManagesSpecially_24 = False        '（特別管理）　チェック
            Str_IndustrialWaste_ManagesSpecially_24_Name = Nothing '（特別管理）　名
            Str_IndustrialWaste_ManagesSpecially_24_Suu = Nothing '（特別管理）　数
            Bln_IndustrialWaste_ManagesSpecially_25 = False        '（特別管理）　チェック
            Str_IndustrialWaste_ManagesSpecially_25_Name = Nothing '（特別管理）　名
            Str_IndustrialWaste_ManagesSpecially_25_Suu = Nothing '（特別管理）　数
            Bln_IndustrialWaste_ManagesSpecially_26 = False        '（特別管理）　チェック
            Str_IndustrialWaste_ManagesSpecially_26_Name = Nothing '（特別管理）　名
            Str_IndustrialWaste_ManagesSpecially_26_Suu = Nothing '（特別管理）　数
            ' Forms 1 to 3 are fixed choices. Forms 4 to 7 are "other" entries, each with a flag
            ' and its own free-text name.
            Bln_IndustrialWaste_Form_1 = False        '固形状　チェック
            Bln_IndustrialWaste_Form_2 = False        '液状　チェック
            Bln_IndustrialWaste_Form_3 = False        'スラッジ状　チェック
            Bln_IndustrialWaste_Form_4 = False        '（その他）　チェック
            Str_IndustrialWaste_Form_4_Name = Nothing    '（その他）　名
            Bln_IndustrialWaste_Form_5 = False        '（その他）　チェック
            Str_IndustrialWaste_Form_5_Name = Nothing    '（その他）　名
            Bln_IndustrialWaste_Form_6 = False        '（その他）　チェック
            Str_IndustrialWaste_Form_6_Name = Nothing    '（その他）　名
            Bln_IndustrialWaste_Form_7 = False        '（その他）　チェック
            Str_IndustrialWaste_Form_7_Name = Nothing    '（その他）　名
            ' Packaging options follow the same layout: slots 1 to 4 are fixed, and slots 5 to 7
            ' are "other" entries with names.
            Bln_IndustrialWaste_Nisugata_1 = False        'コンテナ　チェック
            Bln_IndustrialWaste_Nisugata_2 = False        'ドラム　チェック
            Bln_IndustrialWaste_Nisugata_3 = False        'フレコン　チェック
            Bln_IndustrialWaste_Nisugata_4 = False        'バラ　チェック
            Bln_IndustrialWaste_Nisugata_5 = False        'その他　チェック
            Str_IndustrialWaste_Nisugata_5_Name = Nothing    'その他　名
            Bln_IndustrialWaste_Nisugata_6 = False        'その他　チェック
            Str_IndustrialWaste_Nisugata_6_Name = Nothing    'その他　名
            Bln_IndustrialWaste_Nisugata_7 = False        'その他　チェック
            Str_IndustrialWaste_Nisugata_7_Name = Nothing    'その他　名
            ' The intermediate treatment site has a name and a numeric No. The No is reset with an
            ' explicit 0 rather than Nothing.
            Bln_IntermediateTreatmentIndustrialWaste_Name_Syasen = False        '中間処理場所名　社内チェック
            Str_IntermediateTreatmentIndustrialWaste_Name = Nothing    '中間処理場所名　名
            Int_IntermediateTreatmentIndustrialWaste_No = 0    '中間処理場所名　No
            Str_PlaceFinalDisposal_Name_LinkNo = Nothing    '処分場所名　No(参照用)
            Str_PlaceFinalDisposal_Name = Nothing    '処分場所名　名
            Int_PlaceFinalDisposal_No = 0
            ' First carrier block: reference link number, postal code, address, name, phone,
            ' number, vehicle data, two names and a date. The second block below repeats it with
            ' an extra _Syasen flag.
            Str_ConveyanceTrustee_1_Code_LinkNo = Nothing
            Str_ConveyanceTrustee_1_ZipCode = Nothing    '運搬受託者１　郵便番号
            Str_ConveyanceTrustee_1_Address = Nothing
            Str_ConveyanceTrustee_1_Name = Nothing    '運搬受託者１　名
            Str_ConveyanceTrustee_1_Tel = Nothing    '運搬受託者１　ＴＥＬ
            Int_ConveyanceTrustee_1_No = 0    '運搬受託者１　No
            Str_ConveyanceTrustee_1_CarNo = Nothing    '運搬受託者１　車両№
            Str_ConveyanceTrustee_1_CarKind = Nothing    '運搬受託者１　車種
            Str_ConveyanceTrustee_1_Name1 = Nothing
            Str_ConveyanceTrustee_1_Name2 = Nothing
            ' The carrier date uses the same Date.MinValue "not entered" marker as the other
            ' dates.
            Date_ConveyanceTrustee_1_Day = Date.MinValue

            ' The second carrier block is the only carrier block that also resets a _Syasen flag.
            Bln_ConveyanceTrustee_2_Code_Syasen = False
            Str_ConveyanceTrustee_2_Code_LinkNo = Nothing
            Str_ConveyanceTrustee_2_ZipCode = Nothing    '運搬受託者２　郵便番号
            Str_ConveyanceTrustee_2_Address = Nothing
            Str_ConveyanceTrustee_2_Name = Nothing    '運搬受託者２　名
            Str_ConveyanceTrustee_2_Tel = Nothing    '運搬受託者２　ＴＥＬ
            Int_ConveyanceTrustee_2_No = 0    '運搬受託者２　No
            Str_ConveyanceTrustee_2_CarNo = Nothing    '運搬受託者２　車両№
            Str_ConveyanceTrustee_2_CarKind = Nothing    '運搬受託者２　車種
            Str_ConveyanceTrustee_2_Name1 = Nothing
            Str_ConveyanceTrustee_2_Name2 = Nothing
            Date_ConveyanceTrustee_2_Day = Date.MinValue

            Str_ConveyanceTrustee_Office_LinkNo = Nothing
            Str_ConveyanceTrustee_Office_ZipCode = Nothing    '運搬受託者事業場　郵便番号
            Str_ConveyanceTrustee_Office_Address = Nothing
            Str_ConveyanceTrustee_Office_Name = Nothing    '運搬受託者事業場　名
            Str_ConveyanceTrustee_Office_Tel = Nothing    '運搬受託者事業場　ＴＥＬ
            ' Treatment methods 1 to 3 are fixed check boxes. Methods 4 to 8 are "other" entries,
            ' each paired with a name.
            Bln_ConveyanceTrustee_Office_IntermediateTreatment_1 = False        '運搬受託者事業場（中間処理　直接再生利用）　チェック
            Bln_ConveyanceTrustee_Office_IntermediateTreatment_2 = False        '運搬受託者事業場（中間処理　減容）　チェック
            Bln_ConveyanceTrustee_Office_IntermediateTreatment_3 = False        '運搬受託者事業場（中間処理　中和）　チェック
            Bln_ConveyanceTrustee_Office_IntermediateTreatment_4 = False        '運搬受託者事業場（中間処理　その他）　チェック
            Str_ConveyanceTrustee_Office_IntermediateTreatment_4_Name = Nothing    '運搬受託者事業場（中間処理　その他）　名
            Bln_ConveyanceTrustee_Office_IntermediateTreatment_5 = False        '運搬受託者事業場（中間処理　その他）　チェック
            Str_ConveyanceTrustee_Office_IntermediateTreatment_5_Name = Nothing    '運搬受託者事業場（中間処理　その他）　名
            Bln_ConveyanceTrustee_Office_IntermediateTreatment_6 = False        '運搬受託者事業場（中間処理　その他）　チェック
            Str_ConveyanceTrustee_Office_IntermediateTreatment_6_Name = Nothing    '運搬受託者事業場（中間処理　その他）　名
            Bln_ConveyanceTrustee_Office_IntermediateTreatment_7 = False        '運搬受託者事業場（中間処理　その他）　チェック
            Str_ConveyanceTrustee_Office_IntermediateTreatment_7_Name = Nothing    '運搬受託者事業場（中間処理　その他）　名
            Bln_ConveyanceTrustee_Office_IntermediateTreatment_8 = False        '運搬受託者事業場（中間処理　その他）　チェック
            Str_ConveyanceTrustee_Office_IntermediateTreatment_8_Name = Nothing    '運搬受託者事業場（中間処理　その他）　名
            ' Final disposal has three flags only, with no free-text name for the third "other"
            ' option.
            Bln_ConveyanceTrustee_Office_FinalDisposal_1 = False        '運搬受託者事業場（最終処分　埋立）　チェック
            Bln_ConveyanceTrustee_Office_FinalDisposal_2 = False        '運搬受託者事業場（最終処分　海洋投入）　チェック
            Bln_ConveyanceTrustee_Office_FinalDisposal_3 = False        '運搬受託者事業場（最終処分　その他）　チェック
            Str_DisposalTrustee_LinkNo = Nothing
            Str_DisposalTrustee_ZipCode = Nothing    '処分先　郵便番号
            Str_DisposalTrustee_Address = Nothing
            Str_DisposalTrustee_Name = Nothing    '処分先　名
            Str_DisposalTrustee_Tel = Nothing    '処分先　ＴＥＬ
            ' The transshipment/storage block mixes strings with two numeric fields, No and
            ' UnitNo, both of which are reset to 0.
            Bln_Transshipment_Syasen = False
            Str_Transshipment_LinkNo = Nothing
            Str_Transshipment_ZipCode = Nothing    '積替え又は保管　郵便番号
            Str_Transshipment_Address = Nothing    '積替え又は保管　住所
            Str_Transshipment_Tel = Nothing    '積替え又は保管　ＴＥＬ
            Int_Transshipment_No = 0    '積替え又は保管　No
            Str_Transshipment_Suu = Nothing    '積替え又は保管　数
            Int_Transshipment_UnitNo = 0
            ' Two confirmation rows, each with two names and a date. Their dates use Date.MinValue
            ' until they are filled.
            Str_CommissionOfDisposal_1_Name1 = Nothing    '処分業者の委託に関する確認欄(1)　代表者
            Str_CommissionOfDisposal_1_Name2 = Nothing    '処分業者の委託に関する確認欄(1)　株式会社
            Date_CommissionOfDisposal_1_Date = Date.MinValue    '年月日
            Str_CommissionOfDisposal_2_Name1 = Nothing    '処分業者の委託に関する確認欄(2)　代表者
            Str_CommissionOfDisposal_2_Name2 = Nothing    '処分業者の委託に関する確認欄(2)　株式会社
            Date_CommissionOfDisposal_2_Date = Date.MinValue    '年月日
            Date_ConveyanceTrustee_Office_FinalDisposal_Day = Date.MinValue    '最終処分日　月日
            Str_ConveyanceTrustee_Office_FinalDisposal_Name = Nothing    '最終処分事業場　名
            Str_ConveyanceTrustee_Office_FinalDisposal_LinkNo = Nothing
            Str_ConveyanceTrustee_Office_FinalDisposal_Address1 = Nothing '最終処分事業場　住所1
            Str_ConveyanceTrustee_Office_FinalDisposal_Address2 = Nothing '最終処分事業場　住所2
            ' Ten numbered remark lines, all cleared to Nothing.
            Str_Bikou_1 = Nothing    '備考　1
            Str_Bikou_2 = Nothing    '備考　2
            Str_Bikou_3 = Nothing    '備考　3
            Str_Bikou_4 = Nothing    '備考　4
            Str_Bikou_5 = Nothing    '備考　5
            Str_Bikou_6 = Nothing    '備考　6
            Str_Bikou_7 = Nothing    '備考　7
            Str_Bikou_8 = Nothing    '備考　8
            Str_Bikou_9 = Nothing    '備考　9
            Str_Bikou_10 = Nothing    '備考　10
            ' Collation rows B1, B2, D and E each pair a name with a date. Only B1 also has a
            ' _Syasen flag.
            Bln_CollationCheck_Date_B1_Syasen = False
            Str_CollationCheck_Date_B1_Name = Nothing    '照合欄（社内使用）　年月日　初回：B1
            Date_CollationCheck_Date_B1 = Date.MinValue
            Str_CollationCheck_Date_B2_Name = Nothing    '照合欄（社内使用）　年月日　２回目：B2
            Date_CollationCheck_Date_B2 = Date.MinValue
            Str_CollationCheck_Date_D_Name = Nothing    '照合欄（社内使用）　年月日　初回：D
            Date_CollationCheck_Date_D = Date.MinValue
            Str_CollationCheck_Date_E_Name = Nothing    '照合欄（社内使用）　年月日　２回目：E
            Date_CollationCheck_Date_E = Date.MinValue
            ' Starting as False means a new record counts as not yet printed.
            Bln_DenpyouPrint = False	'電票印刷しているかをチェック
            ' The last-input date starts at the "no date" marker like every other date in the
            ' record.
            Date_DataInputLastDay = Date.MinValue
        End Sub

        ' クローン作成関数
        Public Function Clone() As NSDTbl_IndustrialWaste_Construction_Relation_Waste_Data_Info

            ' MemberwiseClone makes a shallow copy: value fields are duplicated and reference
            ' fields are shared. The DirectCast cannot fail, because MemberwiseClone returns an
            ' object of the instance's own runtime type.
            Return DirectCast(MemberwiseClone(), NSDTbl_IndustrialWaste_Construction_Relation_Waste_Data_Info)

        End Function

        ' クローン作成関数
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone

            ' The interface route delegates to the typed Clone, so both ways of cloning return the
            ' same kind of copy.
            Return Clone()

        End Function

    End Class

#End Region

#Region "その他のテーブル構造体"

    ''' <summary>
    ''' Postal-code record laid out for XmlSerializer. Once Order is set on one serialized member,
    ''' XmlSerializer requires it on all of them, so a new public field needs its own XmlElement
    ''' with an Order or serialization throws InvalidOperationException.
    ''' </summary>
    Public Class NSDTbl_ZipCode : Implements ICloneable
        ''' <summary>
        ''' The XML uses these element names, not the field names. Renaming a field is harmless, but
        ''' changing an ElementName stops previously written XML from loading into that field.
        ''' </summary>
        <XmlElement(ElementName:="SA001", Order:=1)>
        Public Str_ZipCode As String = Nothing
        <XmlElement(ElementName:="SA002", Order:=2)>
        Public Str_KoukyouCode As String = Nothing
        <XmlElement(ElementName:="SA003", Order:=3)>
        Public Str_Ken As String = Nothing
        <XmlElement(ElementName:="SA004", Order:=4)>
        Public Str_City As String = Nothing
        <XmlElement(ElementName:="SA005", Order:=5)>
        Public Str_Town As String = Nothing
        <XmlElement(ElementName:="SA006", Order:=6)>
        Public Str_K_Ken As String = Nothing
        <XmlElement(ElementName:="SA007", Order:=7)>
        Public Str_K_City As String = Nothing
        <XmlElement(ElementName:="SA008", Order:=8)>
        Public Str_K_Town As String = Nothing
        <XmlElement(ElementName:="SA009", Order:=9)>
        Public Str_Bikou As String = Nothing
        ''' <summary>
        ''' Order values only need to be increasing. The jumps to 91, 999 and 1000 keep the memo,
        ''' use kind and input date after every SA element.
        ''' </summary>
        <XmlElement(ElementName:="NY091", Order:=91)>
        Public Str_Memo As String = Nothing
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0
        ''' <summary>
        ''' An unset record serialises Date.MinValue, the date marker shared with the manifest
        ''' record.
        ''' </summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)>
        Public Date_DataInputLastDay As Date = Date.MinValue

        ' クローン作成関数
        Public Function Clone() As NSDTbl_ZipCode

            ' Every field here is either a string or a value type. Strings are immutable, so the
            ' shallow copy behaves like an independent copy.
            Return DirectCast(MemberwiseClone(), NSDTbl_ZipCode)

        End Function

        ' クローン作成関数
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone

            Return Clone()

        End Function

    End Class

#End Region

#Region "列挙型"

    ''' <summary>
    ''' Two display styles, a normal one and one for postal-code output.
    ''' </summary>
    Public Enum NSDOutDispStyle As Integer
        Style_Normal = 0
        Style_ZipCode = 1
    End Enum

    ''' <summary>
    ''' The Imports at the top brings these members into scope unqualified. A bare Group_Customer in
    ''' this file therefore resolves to this enum, even though other enums below declare the same
    ''' name.
    ''' </summary>
    Public Enum NSDOut_Nyuukin_GropuInfo As Integer
        Group_Customer = 0
        Group_Tantousya = 1
        Group_NyuukinStyle = 2
    End Enum

    ''' <summary>
    ''' Only the customer grouping is defined for this output, with the same name and value as in
    ''' the neighbouring grouping enums.
    ''' </summary>
    Public Enum NSDOut_Saiken_GropuIngo As Integer
        Group_Customer = 0
    End Enum

    ''' <summary>
    ''' Sales grouping offers customer (0) and goods (1).
    ''' </summary>
    Public Enum NSDOut_Uriage_GropuInfo As Integer
        Group_Customer = 0
        Group_Goods = 1
    End Enum

    ''' <summary>
    ''' Values 4 to 9 are unused. MaxIndex is an alias of the last kind (27), so Enum.GetValues
    ''' lists 27 twice, and ToString on 27 may return either name.
    ''' </summary>
    Public Enum NSD_CUSTOMER_KIND As Integer
        KIND_UNKNOWN = 0
        KIND_COMMON = 1
        KIND_COMMON_OKURIJYOU_OTODOKE = 2
        KIND_COMMON_OKURIJYOU_IRAINUSHI = 3
        KIND_HYAKKATEN_1 = 10
        KIND_HYAKKATEN_TYPE2 = 11
        KIND_KAGU = 12
        KIND_KASHI = 13
        KIND_GYOUSAI = 14
        KIND_TYPE_C = 15
        KIND_TYPE_E = 16
        KIND_SPORT = 17
        KIND_TURNAROUND = 18
        KIND_GALDENEX_OTODOKE = 19
        KIND_GALDENEX_IRAINUSHI = 20
        KIND_GALDENEX_NOUEN = 21
        KIND_SAGAWA_OTODOKE = 22
        KIND_SAGAWA_IRAINUSHI = 23
        KIND_SEINOU_OTODOKE = 24
        KIND_SEINOU_IRAINUSHI = 25
        KIND_YUPACK_OTODOKE = 26
        KIND_YUPACK_IRAINUSHI = 27
        MaxIndex = 27
    End Enum

    ''' <summary>
    ''' MaxIndex (23) aliases the last kind. KIND_SPORT is declared after it with the value 17,
    ''' making it a second name for KIND_SPORT1, so callers can use either.
    ''' </summary>
    Public Enum CYRIBEX_GOODS_KIND As Integer
        KIND_UNKNOWN = 0
        KIND_COMMON = 1
        KIND_HYAKKATEN_1 = 10
        KIND_HYAKKATEN_TYPE2 = 11
        KIND_KAGU = 12
        KIND_KASHI = 13
        KIND_GYOUSAI = 14
        KIND_TYPE_C = 15
        KIND_TYPE_E = 16
        KIND_SPORT1 = 17
        KIND_SPORT2 = 18
        KIND_TURNAROUND = 19
        KIND_GALDENEX = 20
        KIND_SAGAWA = 21
        KIND_SEINOU = 22
        KIND_YUBIN = 23
        MaxIndex = 23
        KIND_SPORT = 17
    End Enum

    ''' <summary>
    ''' MaxIndex (2) equals Run_CountNo. Run_Fix at 10001 lies well outside 0 to MaxIndex, so any
    ''' loop or range check bounded by MaxIndex leaves it out.
    ''' </summary>
    Public Enum NSD_OutItemRunStyle As Integer
        Run_Normal = 0
        Run_DummyItem = 1
        Run_CountNo = 2
        MaxIndex = 2
        Run_Fix = 10001
    End Enum

    ''' <summary>
    ''' Three ways of producing an output value; their handling is not defined in this enum.
    ''' </summary>
    Public Enum NSD_OutItemValueStyle As Integer
        Value_ChangeInsideNoToDispValue = 0
        Value_GetLinkData = 1
        Value_NoCount = 2
    End Enum

    ''' <summary>
    ''' Both members are 0, so the two names are interchangeable and ToString on 0 may return either
    ''' one.
    ''' </summary>
    Public Enum TableMaxCount As Integer
        Tbl_PBInfo = 0
        Tbl_Tantousya = 0
    End Enum

    ''' <summary>
    ''' Table numbers used in XML carry XmlEnum attributes, so XmlSerializer writes them as numeric
    ''' strings such as "2" rather than member names. Members without XmlEnum serialise under their
    ''' own names.
    ''' </summary>
    Public Enum TableNo As Integer
        <XmlEnum("-1")>
        Tbl_Unknown = -1
        <XmlEnum("0")>
        Tbl_ServerKanri = 0
        <XmlEnum("1")>
        Tbl_ClientKanri = 1
        <XmlEnum("2")>
        Tbl_ZipCode = 2
        <XmlEnum("3")>
        Tbl_CustomerCommonInfo = 3
        <XmlEnum("4")>
        Tbl_CustomerHyakaten1Info = 4
        <XmlEnum("5")>
        Tbl_CustomerHyakaten02Info = 5
        <XmlEnum("6")>
        Tbl_CustomerKaguInfo = 6
        <XmlEnum("7")>
        Tbl_CustomerKashiInfo = 7
        <XmlEnum("8")>
        Tbl_CustomerGyousaiInfo = 8
        <XmlEnum("9")>
        Tbl_CustomerTypeCInfo = 9
        <XmlEnum("10")>
        Tbl_CustomerTypeEInfo = 10
        <XmlEnum("11")>
        Tbl_CustomerSportsInfo = 11
        <XmlEnum("12")>
        Tbl_CustomerTurnaroundInfo = 12
        <XmlEnum("13")>
        Tbl_CustomerOtodokeListInfo = 13
        <XmlEnum("14")>
        Tbl_GoodsCommonInfo = 14
        <XmlEnum("15")>
        Tbl_GoodsHyakaten1Info = 15
        <XmlEnum("16")>
        Tbl_GoodsHyakaten02Info = 16
        <XmlEnum("17")>
        Tbl_GoodsKaguInfo = 17
        <XmlEnum("18")>
        Tbl_GoodsKashiInfo = 18
        <XmlEnum("19")>
        Tbl_GoodsGyousaiInfo = 19
        <XmlEnum("20")>
        Tbl_GoodsTypeCInfo = 20
        <XmlEnum("21")>
        Tbl_GoodsTypeEInfo = 21
        <XmlEnum("22")>
        Tbl_GoodsSportsInfo = 22
        <XmlEnum("23")>
        Tbl_GoodsTurnaroundInfo = 23
        <XmlEnum("24")>
        Tbl_GoodsGALDENEXInfo = 24
        <XmlEnum("25")>
        Tbl_GoodsSagawaInfo = 25
        <XmlEnum("26")>
        Tbl_GoodsSeinouInfo = 26
        <XmlEnum("27")>
        Tbl_GoodsYubinInfo = 27
        <XmlEnum("28")>
        Tbl_OtodokeInfo = 28
        <XmlEnum("29")>
        Tbl_Tantousya = 29
        <XmlEnum("30")>
        Tbl_Bikou = 30
        <XmlEnum("31")>
        Tbl_NyuukinStyle = 31
        <XmlEnum("32")>
        Tbl_NyukinDenpyou = 32
        <XmlEnum("33")>
        Tbl_NyukinMeisai = 33
        <XmlEnum("34")>
        Tbl_Saiken = 34
        <XmlEnum("35")>
        Tbl_Tanka = 35
        <XmlEnum("36")>
        Tbl_Bunrui = 36
        <XmlEnum("37")>
        Tbl_UriageDenpyou = 37
        <XmlEnum("38")>
        Tbl_UriageMeisai = 38
        ''' <summary>
        ''' MaxIndex equals Tbl_UriageMeisai (38). The purchase and payment tables at 39 to 42 sit
        ''' above it, so ranges up to MaxIndex cover only the tables from 0 to 38.
        ''' </summary>
        MaxIndex = 38
        ''' <summary>
        ''' Tbl_Denpyou, DenpyouTableNo and UriageDenpyouNo are all 37, so they compare equal to
        ''' Tbl_UriageDenpyou. Likewise NyuukinDenpyouNo equals Tbl_NyukinDenpyou (32).
        ''' </summary>
        Tbl_Denpyou = 37
        Tbl_SiireDenpyou = 39
        Tbl_SiireMeisai = 40
        Tbl_SiharaiDenpyou = 41
        Tbl_SiharaiMeisai = 42
        DenpyouTableNo = 37
        UriageDenpyouNo = 37
        NyuukinDenpyouNo = 32
        ''' <summary>
        ''' SiireDenpyou and SiharaiDenpyou repeat the values of Tbl_SiireDenpyou (39) and
        ''' Tbl_SiharaiDenpyou (41).
        ''' </summary>
        SiireDenpyou = 39
        SiharaiDenpyou = 41
        ''' <summary>利用者の台帳の最後(MaxIndex と同じ。仕入・支払の台帳はこれより後)</summary>
        TBL_ENDofUSER_TABLE = 38
        ''' <summary>
        ''' The sales header numbers restart at 1, so each one compares equal to the earlier table
        ''' with the same value. For example, Tbl_Uriage_Header_Kagu_Info equals
        ''' Tbl_CustomerHyakaten1Info (3), and a bare TableNo value cannot tell them apart.
        ''' </summary>
        <XmlEnum("1")>
        Tbl_Uriage_Header_Hyakaten01_Info = 1
        <XmlEnum("2")>
        Tbl_Uriage_Header_Hyakaten02_Info = 2
        <XmlEnum("3")>
        Tbl_Uriage_Header_Kagu_Info = 3
        <XmlEnum("4")>
        Tbl_Uriage_Header_Kashi_Info = 4
        <XmlEnum("5")>
        Tbl_Uriage_Header_Gyousai_Info = 5
        <XmlEnum("6")>
        Tbl_Uriage_Header_TypeC_Info = 6
        <XmlEnum("7")>
        Tbl_Uriage_Header_TypeE_Info = 7
        <XmlEnum("8")>
        Tbl_Uriage_Header_Sport_Info = 8
        <XmlEnum("9")>
        Tbl_Uriage_Header_Turnaround_Info = 9
        ''' <summary>
        ''' 1000 and 1001 lie outside every range bounded by MaxIndex or TBL_ENDofUSER_TABLE, so
        ''' loops over those ranges never reach these two tables.
        ''' </summary>
        Tbl_KaguEigyousyo = 1000
        Tbl_CustomerGroup = 1001
    End Enum

#End Region

End Class
