' Holds the record types nested in NSDSystemTable: per-format unit-price setting enums, a
' parameter class with the same five settings, a classification record, and sales-slip header
' records in a common layout and two department-store layouts. The header and classification
' records are shaped for XmlSerializer. XmlElement names and Order values fix each element's tag
' and position, and XmlIgnore fields exist only in memory. Each record's constructor gives every
' field a known default. Each Clone uses MemberwiseClone, so copies are shallow; no type holds
' logic beyond construction and copying.
Option Explicit On

Imports System.Xml.Serialization

Partial Public Class NSDSystemTable
    Implements IDisposable


    '-------------------------------------------------------------------------------
    'テーブル定義クラス
    '-------------------------------------------------------------------------------
    Partial Public Class NSDTbl_Tanka

        Implements ICloneable


        ''' <summary>
        ''' Each Info enum is a fixed set of five settings for one format, and its members act as
        ''' named constants rather than distinct choices. Members of one enum share values (both
        ''' decimal settings are often 0), so turning a value back into a name cannot tell them
        ''' apart.
        ''' </summary>
        Public Enum NSD_Tanka_Hyakaten1Info As Integer

            ''' <summary>
            ''' A Boolean constant in an Integer enum is stored as its numeric value, so True
            ''' becomes -1 and False becomes 0. CBool on a member gives True for any nonzero value
            ''' and False for 0.
            ''' </summary>
            GenkaTanka_Used = True
            GenkaDecimalPoint = 0
            ''' <summary>
            ''' The parameter class calls this the number of unit prices; across these enums it
            ''' ranges from 0 (Sagawa, Seinou, Galdenex) to 3 (Kashi).
            ''' </summary>
            TankaCount = 1
            TankaDecimalPoint = 0
            TaxKbn_Used = True

        End Enum


        ''' <summary>
        ''' Kagu, Turnaround and TypeC carry identical values: Genka used (-1) with decimal setting
        ''' 2, one unit price with decimal setting 0, and tax division used (-1).
        ''' </summary>
        Public Enum NSD_Tanka_KaguInfo As Integer

            GenkaTanka_Used = True
            ''' <summary>
            ''' Per the parameter class, the Genka decimal setting applies only when GenkaTanka_Used
            ''' is True. It is True here with 2, while Hyakaten1 has the flag True with 0.
            ''' </summary>
            GenkaDecimalPoint = 2
            TankaCount = 1
            TankaDecimalPoint = 0
            TaxKbn_Used = True

        End Enum


        ''' <summary>
        ''' Kashi is the only format with three unit prices. Genka is not used, so the decimal
        ''' setting of 0 beside it has no effect under the parameter class's rule.
        ''' </summary>
        Public Enum NSD_Tanka_KashiInfo As Integer

            GenkaTanka_Used = False
            GenkaDecimalPoint = 0
            TankaCount = 3
            TankaDecimalPoint = 0
            TaxKbn_Used = True

        End Enum


        ''' <summary>
        ''' Sagawa, Seinou and Galdenex share one value set: both flags False (0) and every number
        ''' 0, so no Genka, no unit price and no tax division.
        ''' </summary>
        Public Enum NSD_Tanka_SagawaInfo As Integer

            GenkaTanka_Used = False
            GenkaDecimalPoint = 0
            TankaCount = 0
            TankaDecimalPoint = 0
            TaxKbn_Used = False

        End Enum


        Public Enum NSD_Tanka_SeinouInfo As Integer

            GenkaTanka_Used = False
            GenkaDecimalPoint = 0
            TankaCount = 0
            TankaDecimalPoint = 0
            TaxKbn_Used = False

        End Enum


        ''' <summary>
        ''' Matches Hyakaten1Info except that GenkaTanka_Used is False (0) instead of True (-1).
        ''' </summary>
        Public Enum NSD_Tanka_SportInfo As Integer

            GenkaTanka_Used = False
            GenkaDecimalPoint = 0
            TankaCount = 1
            TankaDecimalPoint = 0
            TaxKbn_Used = True

        End Enum


        ''' <summary>
        ''' Same five values as KaguInfo and TypeCInfo.
        ''' </summary>
        Public Enum NSD_Tanka_TurnaroundInfo As Integer

            GenkaTanka_Used = True
            GenkaDecimalPoint = 2
            TankaCount = 1
            TankaDecimalPoint = 0
            TaxKbn_Used = True

        End Enum


        Public Enum NSD_Tanka_TypeCInfo As Integer

            GenkaTanka_Used = True
            GenkaDecimalPoint = 2
            TankaCount = 1
            TankaDecimalPoint = 0
            TaxKbn_Used = True

        End Enum


        ''' <summary>
        ''' TypeE is the only format whose unit-price decimal setting is positive (2); every other
        ''' format uses 0 except YubinInfo.
        ''' </summary>
        Public Enum NSD_Tanka_TypeEInfo As Integer

            GenkaTanka_Used = False
            GenkaDecimalPoint = 0
            TankaCount = 1
            TankaDecimalPoint = 2
            TaxKbn_Used = True

        End Enum


        Public Enum NSD_Tanka_GaldenexInfo As Integer

            GenkaTanka_Used = False
            GenkaDecimalPoint = 0
            TankaCount = 0
            TankaDecimalPoint = 0
            TaxKbn_Used = False

        End Enum


        ''' <summary>
        ''' Yubin is the only format with a unit price but no tax division: TankaCount 1 with
        ''' TaxKbn_Used False. Every other format with a TankaCount of at least 1 has TaxKbn_Used
        ''' True.
        ''' </summary>
        Public Enum NSD_Tanka_YubinInfo As Integer

            GenkaTanka_Used = False
            GenkaDecimalPoint = 0
            TankaCount = 1
            ''' <summary>
            ''' The constant expression 0 - 1 evaluates to -1, the same value True takes in these
            ''' enums. This member is therefore numerically equal to a True flag.
            ''' </summary>
            TankaDecimalPoint = 0 - 1
            TaxKbn_Used = False

        End Enum

    End Class

    '-------------------------------------------------------------------------------
    '単価情報ー単価情報データパラメータ
    '-------------------------------------------------------------------------------
    Public Class NSD_TankaInfo_DataInfo
        '原価単価を使用している場合は「True」
        Public Bln_GenkaTanka_Used As Boolean
        '原価小数点位置(使っている場合のみ)
        Public Int_GenkaDecimalPoint As Integer
        '単価の本数
        Public Int_TankaCount As Integer
        '単価小数点位置（一番最初）
        Public Int_TankaDecimalPoint As Integer
        '消費税区分使用フラグ「True」なら使用
        Public Bln_TaxKbn_Used As Boolean

        'コンストラクタ
        Public Sub New()
            ' These defaults match the Sagawa, Seinou and Galdenex settings exactly (both flags
            ' False, all counts 0). A new instance therefore already describes those formats.
            Me.Bln_GenkaTanka_Used = False
            ' Filled from an enum with CBool on the flags, KaguInfo gives True, 2, 1, 0, True.
            ' TypeEInfo gives False, 0, 1, 2, True.
            Me.Int_GenkaDecimalPoint = 0
            Me.Int_TankaCount = 0
            Me.Int_TankaDecimalPoint = 0
            Me.Bln_TaxKbn_Used = False
        End Sub
    End Class




    '分類テーブルの定義
    Public Class NSDTbl_Bunrui
        Implements ICloneable

        '分類フィードデータのヘッダクラス
        <XmlElement("N000", Order:=0)> Public Str_No As String '分類コード
        ''' <summary>
        ''' XmlSerializer writes elements in ascending Order, so gaps are allowed: N990, N999 and
        ''' INPUTDATE follow N002. Once any member has an Order, every serialized member needs one
        ''' or the serializer cannot be built, so a new field must get an unused number.
        ''' </summary>
        <XmlElement("N001", Order:=1)> Public Str_Kbun As String '分類区分
        <XmlElement("N002", Order:=2)> Public Str_Name As String '名称
        <XmlElement("N990", Order:=990)> Public Str_Memo As String 'メモ
        <XmlElement("N999", Order:=999)> Public Int_UseKind As Integer '品物使用区分
        <XmlElement("INPUTDATE", Order:=1000)> Public Date_DataInputLastDay As Date 'データ入力日付

        Public Sub New()
            Str_No = Nothing
            Str_Kbun = Nothing
            Str_Name = Nothing
            Str_Memo = Nothing
            Int_UseKind = 0
            ' Date is a value type, so Nothing here yields Date.MinValue rather than an empty
            ' value. That value is what INPUTDATE serializes to until a real date is set.
            Date_DataInputLastDay = Nothing
        End Sub

        ''' <summary>
        ''' MemberwiseClone copies every field. Here all fields are strings or value types and
        ''' strings are immutable, so changing the copy's fields leaves the original unchanged.
        ''' </summary>
        Public Function Clone() As NSDTbl_Bunrui
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_Bunrui)
        End Function

        ''' <summary>
        ''' Explicit ICloneable implementation that forwards to the typed Clone, so callers through
        ''' the interface get the same shallow copy typed as Object.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
    End Class


    '売上伝票報処理用  売上伝票のヘッダーの情報を持つ
    Public Class NSDTbl_UriageCommonHeader
        Implements ICloneable


        ' // 既存の売上伝票ヘッダー情報共通
        <XmlElement("DKIND", Order:=0)> Public Int_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
        <XmlElement("JDNO", Order:=1)> Public Str_JisyaDenpyouNo As String '自社伝票番号(YYMM+00001という構成)
        <XmlElement("ADNO", Order:=2)> Public Str_AitesakiDenpyouNo As String '相手先伝票番号
        <XmlElement("ADNO2", Order:=3)> Public Str_AitesakiDenpyouNo2 As String '相手先伝票番号2
        ''' <summary>
        ''' CLN02 is at Order 5 in this layout but at Order 1004 in both department-store headers,
        ''' so the element's position in the XML differs between layouts.
        ''' </summary>
        <XmlElement("CLN01", Order:=4)> Public Str_CustomerLinkNo As String '得意先コード
        <XmlElement("CLN02", Order:=5)> Public Str_Customer_LinkNo2 As String '得意先名２
        <XmlElement("DAY01", Order:=6)> Public Date_Day01 As Date '日付1（基本は伝票発行日）
        <XmlElement("DAY02", Order:=7)> Public Date_Day02 As Date '日付2（基本は受け渡し日）
        <XmlElement("DAY03", Order:=8)> Public Date_Day3 As Date '日付3（基本は伝票発行管理処理範囲）
        <XmlElement("SDAY", Order:=9)> Public Date_SeikyuDay As Date '請求計上日
        ''' <summary>
        ''' Order jumps from 9 to 1001, so PRNT, DWS and INPUTDATE stay after the slip dates in the
        ''' element sequence. New body fields can take numbers in between.
        ''' </summary>
        <XmlElement("PRNT", Order:=1001)> Public Str_DenpyouPrint As String '印刷フラグ
        <XmlElement("DWS", Order:=1002)> Public Int_DenpyouWriteStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE '伝票書込スタイル
        <XmlElement("INPUTDATE", Order:=1003)> Public Date_DataInputLastDay As Date 'データ入力日付
        ''' <summary>
        ''' The totals and tax amounts from here on are strings marked XmlIgnore, so they are
        ''' neither written nor read. After deserialization they stay Nothing until code fills them.
        ''' </summary>
        <XmlIgnore()> Public Str_TotalGenka As String '原価合計
        <XmlIgnore()> Public Str_TeiseiTotalGenka As String '訂正原価合計
        <XmlIgnore()> Public Str_TotalBaika As String '売価金額合計（NSD_TAX_SistemSetting.TaxKind_No1はここに含まれる）
        <XmlIgnore()> Public Str_TeiseiTotalBaika As String '訂正売価金額合計
        <XmlIgnore()> Public Str_TaxGenkaKin1 As String
        <XmlIgnore()> Public Str_TaxGenkaKin2 As String
        <XmlIgnore()> Public Str_TaxGenkaKin3 As String
        <XmlIgnore()> Public Str_TaxBaikaKin1 As String
        <XmlIgnore()> Public Str_TaxBaikaKin2 As String
        <XmlIgnore()> Public Str_TaxBaikaKin3 As String

        '--------------------------------------------------------------------------------
        'メソッド名     : 初期化
        '--------------------------------------------------------------------------------
        Public Sub New()

            ' The common header starts as D_Unknown, while the department-store headers start as
            ' D_Hyakaten01 or D_Hyakaten02, so the DKIND value tells the layouts apart.
            Int_DenpyouKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Unknown '伝票種別
            ' String fields left Nothing are omitted from the XML by XmlSerializer. Date fields
            ' always produce an element, because Nothing gives them Date.MinValue instead of a
            ' null.
            Str_JisyaDenpyouNo = Nothing '自社伝票番号(YYMM+00001という構成)
            Str_AitesakiDenpyouNo = Nothing '相手先伝票番号
            Str_AitesakiDenpyouNo2 = Nothing '相手先伝票番号2
            Str_CustomerLinkNo = Nothing '得意先コード
            Str_Customer_LinkNo2 = Nothing '得意先名２
            Date_Day01 = Nothing '日付1（基本は伝票発行日）
            Date_Day02 = Nothing '日付2（基本は受け渡し日）
            Date_Day3 = Nothing '日付3（基本は伝票発行管理処理範囲）
            Date_SeikyuDay = Nothing '請求計上日
            ' The print flag starts as the string "0" rather than Nothing, so PRNT is always
            ' written with a value.
            Str_DenpyouPrint = "0"   '印刷フラグ
            Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA '伝票書込スタイル
            Date_DataInputLastDay = Nothing 'データ入力日付
            'ここから下は、XMLに出力されない
            Str_TotalGenka = Nothing '原価合計
            Str_TeiseiTotalGenka = Nothing '訂正原価合計
            Str_TotalBaika = Nothing '売価金額合計（NSD_TAX_SistemSetting.TaxKind_No1はここに含まれる）
            Str_TeiseiTotalBaika = Nothing '訂正売価金額合計
            Str_TaxGenkaKin1 = Nothing '原価金額1
            Str_TaxGenkaKin2 = Nothing '原価金額2
            Str_TaxGenkaKin3 = Nothing '原価金額3
            Str_TaxBaikaKin1 = Nothing '売価金額1
            Str_TaxBaikaKin2 = Nothing '売価金額2
            Str_TaxBaikaKin3 = Nothing '売価金額3
        End Sub
        ''' <summary>
        ''' All fields are strings, dates or enum values, so this shallow copy shares nothing
        ''' mutable with the original.
        ''' </summary>
        Public Function Clone() As NSDTbl_UriageCommonHeader
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_UriageCommonHeader)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
    End Class


    '売上伝票ー百貨店タイプ1のヘッダーの情報を持つ
    Public Class NSDTbl_Uriage_Header_Hyakaten01_Info
        Implements ICloneable

        '売上伝票百貨店タイプヘッダークラス
        <XmlElement("DKIND", Order:=0)> Public Int_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND '伝票種別
        <XmlElement("JDNO", Order:=1)> Public Str_JisyaDenpyouNo As String '自社伝票番号(YYMM+00001という構成)
        <XmlElement("CuNO", Order:=2)> Public Str_CustomerLinkNo As String '得意先コード
        <XmlElement("CuNAME", Order:=3)> Public Str_CustomerName As String '得意先名
        ''' <summary>
        ''' Declared Integer despite the Str_ prefix, so SubNo serializes as a number.
        ''' </summary>
        <XmlElement("SubNo", Order:=4)> Public Str_DenpyouSubKind As Integer '伝票枝番(現在は通常で0 , 追加入力で1)
        <XmlElement("ADNO", Order:=5)> Public Str_AitesakiDenpyouNo As String '相手先伝票番号
        <XmlElement("DAY01", Order:=6)> Public Date_Day01 As Date '日付1（基本は伝票発行日）
        <XmlElement("DAY02", Order:=7)> Public Date_Day02 As Date '日付2（基本は受け渡し日）
        <XmlElement("SDAY", Order:=8)> Public Date_SeikyuDay As Date '請求計上日
        <XmlElement("NH009", Order:=9)> Public Str_HyakatenCode As String '百貨店コード
        <XmlElement("NH010", Order:=10)> Public Str_MiseBetu As String '店別
        <XmlElement("NH011", Order:=11)> Public Str_HyakatenName As String '百貨店名
        <XmlElement("NH012", Order:=12)> Public Str_HinbetuNo As String '品別No
        <XmlElement("NH013", Order:=13)> Public Str_TaxKind As String '税　区　分
        <XmlElement("NH014", Order:=14)> Public Str_Syubetu1 As String '種別１
        <XmlElement("NH015", Order:=15)> Public Str_Syubetu2 As String '種別２
        <XmlElement("NH016", Order:=16)> Public Str_TorihikisakiCode As String '相手先コード
        <XmlElement("NH017", Order:=17)> Public Str_TorihikisakiName As String '相手先名
        <XmlElement("NH018", Order:=18)> Public Str_NouhinArea As String '納品エリア
        <XmlElement("NH019", Order:=19)> Public Str_MisedasiArea As String '店名見出し
        <XmlElement("NH020", Order:=20)> Public Str_UribaArea As String '売場見出し
        <XmlElement("NH021", Order:=21)> Public Str_NaisenTEL As String '内線TEL 
        <XmlElement("NH022", Order:=22)> Public Str_Tantousya As String '担当者
        <XmlElement("NH023", Order:=23)> Public Str_Meisai_Field_A As String '明細項目A
        <XmlElement("NH024", Order:=24)> Public Str_Field_B As String '項目B
        <XmlElement("NH025", Order:=25)> Public Str_Field_C As String '項目C
        <XmlElement("NH026", Order:=26)> Public Str_Tekiyo As String '摘要（ダイヤタイプはこのエリアを使わない）
        ''' <summary>
        ''' Quantities, costs, sale amounts and tax amounts are stored as strings. Arithmetic on
        ''' them needs a conversion first, and Nothing means no value rather than zero.
        ''' </summary>
        <XmlElement("NH027", Order:=27)> Public Str_TotalSuu As String '合計数量
        <XmlElement("NH028", Order:=28)> Public Str_TeiseiTotalSuu As String '訂正合計数量
        <XmlElement("NH029", Order:=29)> Public Str_TotalGenka As String '原価合計
        <XmlElement("NH030", Order:=30)> Public Str_TeiseiTotalGenka As String '訂正原価合計
        <XmlElement("NH031", Order:=31)> Public Str_TotalBaika As String '売価金額合計（NSD_TAX_SistemSetting.TaxKind_No1はここに含まれない）
        <XmlElement("NH032", Order:=32)> Public Str_TeiseiTotalBaika As String '訂正売価金額合計
        <XmlElement("NM033", Order:=33)> Public Str_TaxGenkaKin1 As String '内消費税金額1
        <XmlElement("NM034", Order:=34)> Public Str_TaxGenkaKin2 As String '内消費税金額2
        <XmlElement("NM035", Order:=35)> Public Str_TaxGenkaKin3 As String '内消費税金額3
        <XmlElement("NM036", Order:=36)> Public Str_TaxBaikaKin1 As String '外消費税金額1
        <XmlElement("NM037", Order:=37)> Public Str_TaxBaikaKin2 As String '外消費税金額2
        <XmlElement("NM038", Order:=38)> Public Str_TaxBaikaKin3 As String '外消費税金額3
        ''' <summary>
        ''' Order restarts at 1000, keeping PRNT, DWS, MID, INPUTDATE and CLN02 after every NH and
        ''' NM element. New body fields must take numbers below 1000 to stay ahead of this trailer.
        ''' </summary>
        <XmlElement("PRNT", Order:=1000)> Public Str_DenpyouPrint As String '印刷フラグ
        <XmlElement("DWS", Order:=1001)> Public Int_DenpyouWriteStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE '伝票書込スタイル
        ''' <summary>
        ''' Each array entry is serialized as its own MID element with no wrapper element, and a
        ''' Nothing array writes no MID elements at all.
        ''' </summary>
        <XmlElement("MID", Order:=1002)> Public Int64_MeisaiID() As Long '明細ID
        <XmlElement("INPUTDATE", Order:=1003)> Public Date_DataInputLastDay As Date 'データ入力日付
        <XmlElement("CLN02", Order:=1004)> Public Str_Customer_LinkNo2 As String '得意先コード２
        'XMLに出力しない
        <XmlIgnore()> Public Str_ReadFName As String

        '--------------------------------------------------------------------------------
        'メソッド名     : 初期化
        '--------------------------------------------------------------------------------
        Public Sub New()

            ' Fixing DKIND to D_Hyakaten01 in the constructor records which header layout produced
            ' a serialized record.
            Int_DenpyouKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01 '伝票種別
            Str_JisyaDenpyouNo = Nothing '自社伝票番号(YYMM+00001という構成)
            Str_CustomerLinkNo = Nothing '得意先コード
            Str_CustomerName = Nothing '得意先名
            ' The string "0" is assigned to an Integer field, and VB converts it implicitly to 0.
            Str_DenpyouSubKind = "0"  '伝票枝番(現在は通常で0 , 追加入力で1)
            Str_AitesakiDenpyouNo = Nothing '相手先伝票番号
            Date_Day01 = Nothing '日付1（基本は伝票発行日）
            Date_Day02 = Nothing '日付2（基本は受け渡し日）
            Date_SeikyuDay = Nothing '請求計上日
            Str_HyakatenCode = Nothing '百貨店コード
            Str_MiseBetu = Nothing '店別
            Str_HyakatenName = Nothing '百貨店名
            Str_HinbetuNo = Nothing '品別No
            Str_TaxKind = Nothing '税　区　分
            Str_Syubetu1 = Nothing '種別１
            Str_Syubetu2 = Nothing '種別２
            Str_TorihikisakiCode = Nothing '相手先コード
            Str_TorihikisakiName = Nothing '相手先名
            Str_NouhinArea = Nothing '納品エリア
            Str_MisedasiArea = Nothing '店名見出し
            Str_UribaArea = Nothing '売場見出し
            Str_NaisenTEL = Nothing '内線TEL 
            Str_Tantousya = Nothing '担当者
            Str_Meisai_Field_A = Nothing '明細項目A
            Str_Field_B = Nothing '項目B
            Str_Field_C = Nothing '項目C
            Str_Tekiyo = Nothing '摘要（ダイヤタイプはこのエリアを使わない）
            Str_TotalSuu = Nothing '合計数量
            Str_TeiseiTotalSuu = Nothing '訂正合計数量
            Str_TotalGenka = Nothing '原価合計
            Str_TeiseiTotalGenka = Nothing '訂正原価合計
            Str_TotalBaika = Nothing '売価金額合計（NSD_TAX_SistemSetting.TaxKind_No1はここに含まれる）
            Str_TeiseiTotalBaika = Nothing '訂正売価金額合計
            Str_TaxGenkaKin1 = Nothing '内消費税金額
            Str_TaxGenkaKin2 = Nothing '内消費税金額
            Str_TaxGenkaKin3 = Nothing '内消費税金額

            Str_TaxBaikaKin1 = Nothing '外消費税金額
            Str_TaxBaikaKin2 = Nothing '外消費税金額
            Str_TaxBaikaKin3 = Nothing '外消費税金額

            Str_DenpyouPrint = "0"    '印刷フラグ
            Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA '伝票書込スタイル
            ' Nothing leaves the ID array unallocated, so a caller must create the array before
            ' storing entries in it.
            Int64_MeisaiID = Nothing '明細ID
            Date_DataInputLastDay = Nothing 'データ入力日付

            Str_Customer_LinkNo2 = Nothing '得意先名２
            'XMLに出力しない
            Str_ReadFName = Nothing

        End Sub

        '--------------------------------------------------------------------------------
        'メソッド名     : クローン作成
        '--------------------------------------------------------------------------------
        Public Function Clone() As NSDTbl_Uriage_Header_Hyakaten01_Info
            ' The copy shares the Int64_MeisaiID array with the original, so changing an entry
            ' through either object changes both. Assigning a new array to one of them separates
            ' the two.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_Uriage_Header_Hyakaten01_Info)
        End Function

        '--------------------------------------------------------------------------------
        'メソッド名     : クローン作成
        '--------------------------------------------------------------------------------
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class


    '売上伝票ー百貨店タイプ2（ダイヤタイプ）のヘッダーの情報を持つ
    Public Class NSDTbl_Uriage_Header_Hyakaten02_Info
        Implements ICloneable

        '売上伝票百貨店タイプヘッダークラス
        <XmlElement("DKIND", Order:=0)> Public Int_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND '伝票種別
        <XmlElement("JDNO", Order:=1)> Public Str_JisyaDenpyouNo As String '自社伝票番号(YYMM+00001という構成)
        <XmlElement("CuNO", Order:=2)> Public Str_CustomerLinkNo As String '得意先コード
        <XmlElement("CuNAME", Order:=3)> Public Str_CustomerName As String '得意先名
        <XmlElement("SubNo", Order:=4)> Public Str_DenpyouSubKind As Integer '伝票枝番(現在は通常で0 , 追加入力で1)
        <XmlElement("ADNO", Order:=5)> Public Str_AitesakiDenpyouNo As String '相手先伝票番号
        <XmlElement("DAY01", Order:=6)> Public Date_Day01 As Date '日付1（基本は伝票発行日）
        <XmlElement("DAY02", Order:=7)> Public Date_Day02 As Date '日付2（基本は受け渡し日）
        <XmlElement("SDAY", Order:=8)> Public Date_SeikyuDay As Date '請求計上日
        ''' <summary>
        ''' NH and NM tags are numbered by position, so the same tag carries different fields in the
        ''' two department-store layouts. NH009 is the ID code here but the department-store code in
        ''' Hyakaten01, and the tax amounts start at NM038 here instead of NM033. XML written by one
        ''' class must be read back with the same class, and DKIND records which one.
        ''' </summary>
        <XmlElement("NH009", Order:=9)> Public Str_IDCode As String 'ＩＤコード（ダイヤタイプは現在、百貨店コードと分ける必要がない）
        <XmlElement("NH010", Order:=10)> Public Str_HyakatenCode As String '百貨店コード
        <XmlElement("NH011", Order:=11)> Public Str_MiseCode As String '店コード
        <XmlElement("NH012", Order:=12)> Public Str_HyakatenName As String '百貨店名
        <XmlElement("NH013", Order:=13)> Public Str_SiireKeitai As String '仕入形態
        <XmlElement("NH014", Order:=14)> Public Str_HinNo As String '品NO
        <XmlElement("NH015", Order:=15)> Public Str_Field_A As String '項目A
        <XmlElement("NH016", Order:=16)> Public Str_Nefuda As String '値札
        <XmlElement("NH017", Order:=17)> Public Str_TaxKind As String '課税区分
        <XmlElement("NH018", Order:=18)> Public Str_NefudaHouhou As String '値札方法
        <XmlElement("NH019", Order:=19)> Public Str_TorihikisakiCode As String '相手先コード
        <XmlElement("NH020", Order:=20)> Public Str_BR As String 'ＢＲ
        <XmlElement("NH021", Order:=21)> Public Str_TorihikisakiName As String '相手先名
        <XmlElement("NH022", Order:=22)> Public Str_NouhinArea As String '納品エリア
        <XmlElement("NH023", Order:=23)> Public Str_MisedashiArea As String '店名見出し
        <XmlElement("NH024", Order:=24)> Public Str_UribaArea As String '売場見出し
        <XmlElement("NH025", Order:=25)> Public Str_Tantousya As String '担当者
        <XmlElement("NH026", Order:=26)> Public Str_NaisenTEL As String '内線TEL 
        <XmlElement("NH027", Order:=27)> Public Str_Field_B As String '項目B
        <XmlElement("NH028", Order:=28)> Public Str_Field_C As String '項目C
        <XmlElement("NH029", Order:=29)> Public Str_TotalOderSuu As String '合計オーダー数
        <XmlElement("NH030", Order:=30)> Public Str_TotalTeiseiSuu As String '合計訂正数
        <XmlElement("NH031", Order:=31)> Public Str_TotalGenka As String '総原価
        ''' <summary>
        ''' Unlike Hyakaten01, this layout carries a separate internal-tax total (NH032) and a
        ''' tax-exempt share of sales (NH035) alongside the cost and sale totals.
        ''' </summary>
        <XmlElement("NH032", Order:=32)> Public Str_TotalTax As String '消費税（内税）
        <XmlElement("NH033", Order:=33)> Public Str_TotalTeiseiGenka As String '総原価訂正
        <XmlElement("NH034", Order:=34)> Public Str_TotalBaika As String '売価合計（総売上）
        <XmlElement("NH035", Order:=35)> Public Str_TotalNoTax As String '総売上のうち免減税望額
        <XmlElement("NH036", Order:=36)> Public Str_TotalTeiseiBaika As String '総売上訂正
        <XmlElement("NH037", Order:=37)> Public Str_Field_D As String '項目D
        <XmlElement("NM038", Order:=38)> Public Str_TaxGenkaKin1 As String '内消費税金額
        <XmlElement("NM039", Order:=39)> Public Str_TaxGenkaKin2 As String '内消費税金額
        <XmlElement("NM040", Order:=40)> Public Str_TaxGenkaKin3 As String '内消費税金額

        <XmlElement("NM041", Order:=41)> Public Str_TaxBaikaKin1 As String '外消費税金額
        <XmlElement("NM042", Order:=42)> Public Str_TaxBaikaKin2 As String '外消費税金額
        <XmlElement("NM043", Order:=43)> Public Str_TaxBaikaKin3 As String '外消費税金額
        ''' <summary>
        ''' As in Hyakaten01, the trailer elements start at Order 1000, after the last body element
        ''' NM043.
        ''' </summary>
        <XmlElement("PRNT", Order:=1000)> Public Str_DenpyouPrint As String '印刷フラグ
        <XmlElement("DWS", Order:=1001)> Public Int_DenpyouWriteStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE '伝票書込スタイル
        ''' <summary>
        ''' Serialized as one MID element per entry with no wrapper; a Nothing array writes none.
        ''' </summary>
        <XmlElement("MID", Order:=1002)> Public Int64_MeisaiID() As Long '明細ID
        <XmlElement("INPUTDATE", Order:=1003)> Public Date_DataInputLastDay As Date 'データ入力日付
        <XmlElement("CLN02", Order:=1004)> Public Str_Customer_LinkNo2 As String '得意先コード２
        'XMLに出力しない
        <XmlIgnore()> Public Str_ReadFName As String

        '--------------------------------------------------------------------------------
        'メソッド名     : 初期化
        '--------------------------------------------------------------------------------
        Public Sub New()

            ' D_Hyakaten02 distinguishes this layout's records from Hyakaten01 records, whose NH
            ' tags map to different fields.
            Int_DenpyouKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02 '伝票種別
            Str_JisyaDenpyouNo = Nothing '自社伝票番号(YYMM+00001という構成)
            Str_CustomerLinkNo = Nothing '得意先コード
            Str_CustomerName = Nothing '得意先名
            ' As in Hyakaten01, "0" converts implicitly to the Integer 0.
            Str_DenpyouSubKind = "0"  '伝票枝番(現在は通常で0 , 追加入力で1)
            Str_AitesakiDenpyouNo = Nothing '相手先伝票番号
            Date_Day01 = Nothing '日付1（基本は伝票発行日）
            Date_Day02 = Nothing '日付2（基本は受け渡し日）
            Date_SeikyuDay = Nothing '請求計上日
            Str_IDCode = Nothing 'ＩＤコード
            Str_HyakatenCode = Nothing '百貨店コード
            Str_MiseCode = Nothing '店コード
            Str_HyakatenName = Nothing '百貨店名
            Str_SiireKeitai = Nothing '仕入形態
            Str_HinNo = Nothing '品ＮＯ
            Str_Field_A = Nothing '項目A
            Str_Nefuda = Nothing '値札
            Str_TaxKind = Nothing '課税区分
            Str_NefudaHouhou = Nothing '値札方法
            Str_TorihikisakiCode = Nothing '相手先コード
            Str_BR = Nothing 'ブランドコード
            Str_TorihikisakiName = Nothing '相手先名
            Str_NouhinArea = Nothing '納品エリア
            Str_MisedashiArea = Nothing '店名見出し
            Str_UribaArea = Nothing '売場見出し
            Str_Tantousya = Nothing '担当者
            Str_NaisenTEL = Nothing '内線TEL 
            Str_Field_B = Nothing '項目B
            Str_Field_C = Nothing '項目C
            Str_TotalOderSuu = Nothing '合計オーダー数
            Str_TotalTeiseiSuu = Nothing '合計訂正数
            Str_TotalGenka = Nothing '総原価
            Str_TotalTax = Nothing '消費税（内税）
            Str_TotalTeiseiGenka = Nothing '総原価訂正
            Str_TotalBaika = Nothing '売価合計（総売上）
            Str_TotalNoTax = Nothing '総売上のうち免減税望額
            Str_TotalTeiseiBaika = Nothing '総売上訂正()
            Str_Field_D = Nothing '項目D
            Str_TaxGenkaKin1 = Nothing '内消費税
            Str_TaxGenkaKin2 = Nothing '内消費税
            Str_TaxGenkaKin3 = Nothing '内消費税

            Str_TaxBaikaKin1 = Nothing '外消費税
            Str_TaxBaikaKin2 = Nothing '外消費税
            Str_TaxBaikaKin3 = Nothing '外消費税

            Str_DenpyouPrint = "0"    '印刷フラグ
            Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA '伝票書込スタイル
            Int64_MeisaiID = Nothing '明細ID
            Date_DataInputLastDay = Nothing 'データ入力日付

            Str_Customer_LinkNo2 = Nothing '得意先名２
            'XMLに出力しない
            Str_ReadFName = Nothing

        End Sub

        '--------------------------------------------------------------------------------
        'メソッド名     : クローン作成
        '--------------------------------------------------------------------------------
        Public Function Clone() As NSDTbl_Uriage_Header_Hyakaten02_Info
            ' Shallow copy: the clone and the original share the same Int64_MeisaiID array, so a
            ' per-entry change through one is visible through the other.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_Uriage_Header_Hyakaten02_Info)
        End Function

        '--------------------------------------------------------------------------------
        'メソッド名     : クローン作成
        '--------------------------------------------------------------------------------
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Interface form of Clone, forwarding to the typed method so both paths return the
            ' same shallow copy.
            Return Me.Clone()
        End Function
    End Class

End Class
