' Defines nine nested record types inside the partial CYRIBEXSystemTable class, each mapping one
' customer-kind table frame to an XML element. Root names run from CT016 to CT024, and each type's
' CTKIND field is preset to the matching number, 16 to 24. Every field is public and tagged with
' an element name and an Order, so XmlSerializer writes CTKIND first, then the N001-onward data
' fields, then N999, then LPID (only in CT016 to CT018) and INPUTDATE last. Each type exposes a
' typed Clone and routes ICloneable.Clone through it. The types share no state and need no call
' order.
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports SyneLin

Partial Public Class CYRIBEXSystemTable : Implements IDisposable

    '----------------------------------------------------------------------
    ' テーブル枠[CT016]（テーブル枠エーエントリー情報)
    '----------------------------------------------------------------------
    <XmlRoot(ElementName:="CT016")>
    Public Class CYRIBEXTbl_CustomerTypeEInfo : Implements ICloneable
        ''' <summary>取引先区分</summary>
        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind As Integer = 16

        '***********************************************************************************************
        'CT016
        '***********************************************************************************************
        '===============================================================================================
        ' 事業所NO
        ''' <summary>事業所NO</summary>
        <XmlElement(ElementName:="N001", Order:=1)> Public Str_No As String = Nothing
        ' 事業所名漢字
        ''' <summary>事業所名漢字</summary>
        <XmlElement(ElementName:="N002", Order:=2)> Public Str_Name As String = Nothing
        ' 納品エリア
        ''' <summary>納品エリア</summary>
        <XmlElement(ElementName:="N003", Order:=3)> Public Str_NouhinArea As String = Nothing
        ' 手書運賃区分
        ''' <summary>手書運賃区分</summary>
        <XmlElement(ElementName:="N004", Order:=4)> Public Str_TCode As String = Nothing
        ' 手書運賃内容
        ''' <summary>手書運賃内容</summary>
        <XmlElement(ElementName:="N005", Order:=5)> Public Str_TName As String = Nothing
        ' 発注者
        ''' <summary>発注者</summary>
        <XmlElement(ElementName:="N006", Order:=6)> Public Str_Hatyuusya As String = Nothing
        ' 納品区分
        ''' <summary>納品区分</summary>
        <XmlElement(ElementName:="N007", Order:=7)> Public Str_NouhinKbn As String = Nothing
        ' 発注店コード
        ''' <summary>発注店コード</summary>
        <XmlElement(ElementName:="N008", Order:=8)> Public Str_HatyutenCode As String = Nothing
        ' 発注店名
        ''' <summary>発注店名</summary>
        <XmlElement(ElementName:="N009", Order:=9)> Public Str_HatyutenName As String = Nothing
        ' 受領書区分コード
        ''' <summary>受領書区分コード</summary>
        <XmlElement(ElementName:="N010", Order:=10)> Public Str_JyuryouCheckCode As String = Nothing
        ' 受領書区分内容
        ''' <summary>受領書区分内容</summary>
        <XmlElement(ElementName:="N011", Order:=11)> Public Str_JyuryouCheckName As String = Nothing
        ' Memo
        ''' <summary>Memo</summary>
        <XmlElement(ElementName:="N012", Order:=12)> Public Str_Memo As String = Nothing
        '===============================================================================================
        ' 使用可能区分
        ''' <summary>使用可能区分 0:False,1:True</summary>
        <XmlElement(ElementName:="N999", Order:=999)> Public Int_UseKind As Integer = 0
        '-----------------------------------------------------------------------------------------------
        ' 取引先(顧客)データの分類
        ''' <summary>取引先区分単位帯分類1</summary>
        <XmlElement(ElementName:="LPID", Order:=1000)> Public Int64_LinkDataParentID As Int64 = 0
        '-----------------------------------------------------------------------------------------------
        ' 入力日付
        ''' <summary>データ入力日(登録)</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)> Public Date_DataInputLastDay As Date
        '***********************************************************************************************

        Public Function Clone() As CYRIBEXTbl_CustomerTypeEInfo
            ' MemberwiseClone returns a new CT016 instance with every field copied as it stands.
            ' All fields are String, Integer, Int64 or Date, and String is immutable, so later
            ' edits to the copy never reach the original. Int_CustomerKind is copied too, so a
            ' clone keeps whatever kind value the source holds, even if it was changed from 16.
            ' The CType only narrows the Object that MemberwiseClone returns. It cannot fail,
            ' because the copy has the same runtime type as Me.
            Return CType(MemberwiseClone(), CYRIBEXTbl_CustomerTypeEInfo)
        End Function

        ''' <summary>
        ''' Private explicit implementation of ICloneable.Clone. Code that holds the record only as
        ''' ICloneable reaches the typed Clone through this method and gets back an Object, which it
        ''' must cast to CYRIBEXTbl_CustomerTypeEInfo. Because it is Private, callers using the
        ''' class type directly see only the typed Clone and need no cast.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Delegating to the typed Clone means both entry points return the same kind of
            ' shallow copy. Any change to how fields are copied only has to be made in the typed
            ' Clone above.
            Return Me.Clone
        End Function

    End Class

    '----------------------------------------------------------------------
    ' テーブル枠[CT017]（テーブル枠スポーツ用品情報)
    '----------------------------------------------------------------------
    <XmlRoot(ElementName:="CT017")>
    Public Class CYRIBEXTbl_CustomerSportsInfo : Implements ICloneable
        ''' <summary>取引先区分</summary>
        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind As Integer = 17

        '***********************************************************************************************
        'CT017
        '***********************************************************************************************
        '===============================================================================================
        ' 事業所NO
        ''' <summary>事業所NO</summary>
        <XmlElement(ElementName:="N001", Order:=1)> Public Str_No As String = Nothing
        ' 事業所名漢字
        ''' <summary>事業所名漢字</summary>
        <XmlElement(ElementName:="N002", Order:=2)> Public Str_Name As String = Nothing
        ' Aタイトル
        ''' <summary>Aタイトル</summary>
        <XmlElement(ElementName:="N003", Order:=3)> Public Str_A_Title As String = Nothing
        'Aコンテンツ
        ''' <summary>Aコンテンツ</summary>
        <XmlElement(ElementName:="N004", Order:=4)> Public Str_A_Content As String = Nothing
        ' 手書区分コード
        ''' <summary>手書区分コード</summary>
        <XmlElement(ElementName:="N005", Order:=5)> Public Str_TCode As String = Nothing
        ' 手書区分名
        ''' <summary>手書区分名</summary>
        <XmlElement(ElementName:="N006", Order:=6)> Public Str_TName As String = Nothing
        ' 運送方法
        ''' <summary>運送方法</summary>
        <XmlElement(ElementName:="N007", Order:=7)> Public Str_UnsouHouhou As String = Nothing
        ' 運賃区分
        ''' <summary>運賃区分</summary>
        <XmlElement(ElementName:="N008", Order:=8)> Public Str_UntinKbn As String = Nothing
        ' 伝票スタイル
        ''' <summary>伝票スタイル 0:通常,1:沈納品用</summary>
        <XmlElement(ElementName:="N009", Order:=9)> Public Int_Denpyou_Style As Integer = 0
        ' Memo
        ''' <summary>Memo</summary>
        <XmlElement(ElementName:="N010", Order:=10)> Public Str_Memo As String = Nothing
        '===============================================================================================
        ' 使用可能区分
        ''' <summary>使用可能区分 0:False,1:True</summary>
        <XmlElement(ElementName:="N999", Order:=999)> Public Int_UseKind As Integer = 0
        '-----------------------------------------------------------------------------------------------
        ' 取引先(顧客)データの分類
        ''' <summary>取引先区分単位帯分類1</summary>
        <XmlElement(ElementName:="LPID", Order:=1000)> Public Int64_LinkDataParentID As Int64 = 0
        '-----------------------------------------------------------------------------------------------
        ' 入力日付
        ''' <summary>データ入力日(登録)</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)> Public Date_DataInputLastDay As Date
        '***********************************************************************************************

        Public Function Clone() As CYRIBEXTbl_CustomerSportsInfo
            ' Shallow copy of the CT017 record, done the same way as for CT016. Int_Denpyou_Style
            ' is a plain Integer, so the copy holds its own value. Its doc comment names 0 and 1
            ' as the meanings, but nothing here or in the field checks the range, so any Integer,
            ' such as 5, is copied unchanged. The same applies to Int_UseKind, whose initializer
            ' of 0 means a freshly created record starts in the state its doc comment calls False.
            Return CType(MemberwiseClone(), CYRIBEXTbl_CustomerSportsInfo)
        End Function

        ''' <summary>
        ''' Explicit ICloneable.Clone for CT017. Callers that see the record only through the
        ''' interface receive an Object and must cast it to CYRIBEXTbl_CustomerSportsInfo.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Forwards to the typed Clone, so the interface path and the typed path return
            ' identical copies.
            Return Me.Clone
        End Function

    End Class

    '----------------------------------------------------------------------
    ' テーブル枠[CT018]（テーブル枠ターンアラウンド)
    '----------------------------------------------------------------------
    <XmlRoot(ElementName:="CT018")>
    Public Class CYRIBEXTbl_CustomerTurnaroundInfo : Implements ICloneable
        ''' <summary>取引先区分</summary>
        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind As Integer = 18

        '***********************************************************************************************
        'CT018
        '***********************************************************************************************
        '===============================================================================================
        ' 事業所NO
        ''' <summary>事業所NO</summary>
        <XmlElement(ElementName:="N001", Order:=1)> Public Str_No As String = Nothing
        ' 車名漢字
        ''' <summary>車名漢字</summary>
        <XmlElement(ElementName:="N002", Order:=2)> Public Str_SyaName As String = Nothing
        ' 店名
        ''' <summary>店名</summary>
        <XmlElement(ElementName:="N003", Order:=3)> Public Str_TenName As String = Nothing
        ' ミセコード
        ''' <summary>ミセコード</summary>
        <XmlElement(ElementName:="N004", Order:=4)> Public Str_MiseCode As String = Nothing
        ' 分類コード
        ''' <summary>分類コード</summary>
        <XmlElement(ElementName:="N005", Order:=5)> Public Str_BunruiCode As String = Nothing
        ' 区分(D)
        ''' <summary>区分(D)</summary>
        <XmlElement(ElementName:="N006", Order:=6)> Public Str_DKbn As String = Nothing
        ' 手書区分コード
        ''' <summary>手書区分コード</summary>
        <XmlElement(ElementName:="N007", Order:=7)> Public Str_TCode As String = Nothing
        ' 伝票スタイル
        ''' <summary>伝票スタイル 0:通常,1:沈納品用</summary>
        <XmlElement(ElementName:="N008", Order:=8)> Public Int_Denpyou_Style As Integer = 0
        ' DDJ1
        ''' <summary>DDJ1</summary>
        <XmlElement(ElementName:="N009", Order:=9)> Public Str_Field_A As String = Nothing
        ' DDJ2
        ''' <summary>DDJ2</summary>
        <XmlElement(ElementName:="N010", Order:=10)> Public Str_Field_B As String = Nothing
        ' CDJ3
        ''' <summary>CDJ3</summary>
        <XmlElement(ElementName:="N011", Order:=11)> Public Str_Field_C As String = Nothing
        ' BDJ4
        ''' <summary>BDJ4</summary>
        <XmlElement(ElementName:="N012", Order:=12)> Public Str_Field_D As String = Nothing
        ' GDJ7
        ''' <summary>GDJ7</summary>
        <XmlElement(ElementName:="N013", Order:=13)> Public Str_Field_E As String = Nothing
        ' BDJ5
        ''' <summary>BDJ5</summary>
        <XmlElement(ElementName:="N014", Order:=14)> Public Str_Field_F As String = Nothing
        ' BDJ6
        ''' <summary>BDJ6</summary>
        <XmlElement(ElementName:="N015", Order:=15)> Public Str_Field_G As String = Nothing
        ' YHMS
        ''' <summary>YHMS</summary>
        <XmlElement(ElementName:="N016", Order:=16)> Public Str_Field_K As String = Nothing
        ' 本体車区分
        ''' <summary>本体車区分</summary>
        <XmlElement(ElementName:="N017", Order:=17)> Public Str_Field_H As String = Nothing
        ' 品名
        ''' <summary>品名</summary>
        <XmlElement(ElementName:="N018", Order:=18)> Public Str_Field_I As String = Nothing
        ' 部材形状
        ''' <summary>部材形状</summary>
        <XmlElement(ElementName:="N019", Order:=19)> Public Str_Field_J As String = Nothing
        ' シャンメタル
        ''' <summary>シャンメタル</summary>
        <XmlElement(ElementName:="N020", Order:=20)> Public Str_Field_L As String = Nothing
        ' 手書区分名
        ''' <summary>手書区分名</summary>
        <XmlElement(ElementName:="N021", Order:=21)> Public Str_TName As String = Nothing
        ' Memo
        ''' <summary>Memo</summary>
        <XmlElement(ElementName:="N022", Order:=22)> Public Str_Memo As String = Nothing
        '===============================================================================================
        ' 使用可能区分
        ''' <summary>使用可能区分 0:False,1:True</summary>
        <XmlElement(ElementName:="N999", Order:=999)> Public Int_UseKind As Integer = 0
        '-----------------------------------------------------------------------------------------------
        ' 取引先(顧客)データの分類
        ''' <summary>取引先区分単位帯分類1</summary>
        <XmlElement(ElementName:="LPID", Order:=1000)> Public Int64_LinkDataParentID As Int64 = 0
        '-----------------------------------------------------------------------------------------------
        ' 入力日付
        ''' <summary>データ入力日(登録)</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)> Public Date_DataInputLastDay As Date
        '***********************************************************************************************

        Public Function Clone() As CYRIBEXTbl_CustomerTurnaroundInfo
            ' Shallow copy of the CT018 record, which carries 22 data elements, N001 through N022.
            ' Go by the attributes, not by field names, when mapping fields to XML. The letter
            ' suffixes do not follow element order: Str_Field_K is N016 while Str_Field_H is N017.
            ' Str_TName sits at N021, far from Str_TCode at N007. Because every field's element
            ' name is fixed by its attribute, renaming a field does not change the XML it reads or
            ' writes.
            Return CType(MemberwiseClone(), CYRIBEXTbl_CustomerTurnaroundInfo)
        End Function

        ''' <summary>
        ''' Explicit ICloneable.Clone for CT018. It returns an Object that interface-only callers
        ''' must cast to CYRIBEXTbl_CustomerTurnaroundInfo.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Routing through the typed Clone keeps the interface result identical to a direct
            ' Clone call.
            Return Me.Clone
        End Function

    End Class

    '----------------------------------------------------------------------
    <XmlRoot(ElementName:="CT019")>
    Public Class CYRIBEXTbl_CustomerGaldenexOtodokeInfo : Implements ICloneable

        ''' <summary>取引先区分</summary>
        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind As Integer = 19

        '***********************************************************************************************
        'CT019
        '***********************************************************************************************
        '===============================================================================================
        ' 管理ナンバー
        ''' <summary>事業所NO</summary>
        <XmlElement(ElementName:="N001", Order:=1)> Public Str_No As String = Nothing
        ' 名前1
        ''' <summary>名前1</summary>
        <XmlElement(ElementName:="N002", Order:=2)> Public Str_Name1 As String = Nothing
        ' 名前2
        ''' <summary>名前2</summary>
        <XmlElement(ElementName:="N003", Order:=3)> Public Str_Name2 As String = Nothing
        ' ふりがな
        ''' <summary>ふりがな</summary>
        <XmlElement(ElementName:="N004", Order:=4)> Public Str_Furigana As String = Nothing
        ' 郵便番号
        ''' <summary>郵便番号</summary>
        <XmlElement(ElementName:="N005", Order:=5)> Public Str_ZipCode As String = Nothing
        ' 住所1
        ''' <summary>住所1</summary>
        <XmlElement(ElementName:="N006", Order:=6)> Public Str_Address1 As String = Nothing
        ' 住所2
        ''' <summary>住所2</summary>
        <XmlElement(ElementName:="N007", Order:=7)> Public Str_Address2 As String = Nothing
        ' 住所3
        ''' <summary>住所3</summary>
        <XmlElement(ElementName:="N008", Order:=8)> Public Str_Address3 As String = Nothing
        ' 代表電話
        ''' <summary>代表電話</summary>
        <XmlElement(ElementName:="N009", Order:=9)> Public Str_Tel_1 As String = Nothing
        ' 連絡電話1
        ''' <summary>連絡電話1</summary>
        <XmlElement(ElementName:="N010", Order:=10)> Public Str_Tel_2 As String = Nothing
        ' 連絡電話2
        ''' <summary>連絡電話2</summary>
        <XmlElement(ElementName:="N011", Order:=11)> Public Str_Tel_3 As String = Nothing
        ' FAX
        ''' <summary>FAX</summary>
        <XmlElement(ElementName:="N012", Order:=12)> Public Str_Tax As String = Nothing
        ' 備考1
        ''' <summary>備考1</summary>
        <XmlElement(ElementName:="N013", Order:=13)> Public Str_Bikou1 As String = Nothing
        ' 備考2
        ''' <summary>備考2</summary>
        <XmlElement(ElementName:="N014", Order:=14)> Public Str_Bikou2 As String = Nothing
        ' URL
        ''' <summary>URL</summary>
        <XmlElement(ElementName:="N015", Order:=15)> Public Str_URL As String = Nothing
        ' E-Mail
        ''' <summary>E-Mail</summary>
        <XmlElement(ElementName:="N016", Order:=16)> Public Str_EMail As String = Nothing
        ' Memo
        ''' <summary>Memo</summary>
        <XmlElement(ElementName:="N017", Order:=17)> Public Str_Memo As String = Nothing
        '===============================================================================================
        ' 使用可能区分
        ''' <summary>使用可能区分 0:False,1:True</summary>
        <XmlElement(ElementName:="N999", Order:=999)> Public Int_UseKind As Integer = 0
        '-----------------------------------------------------------------------------------------------
        ' 入力日付
        ''' <summary>データ入力日</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> Public Date_DataInputLastDay As Date
        '***********************************************************************************************

        Public Function Clone() As CYRIBEXTbl_CustomerGaldenexOtodokeInfo
            ' Shallow copy of the CT019 record. This type, like CT020 to CT024, has no LPID field,
            ' so INPUTDATE takes Order 1000 here instead of 1001 as in CT016 to CT018.
            ' Date_DataInputLastDay has no initializer, so a new record holds Date's default value
            ' until it is set. Because it is a value type, XmlSerializer still writes an INPUTDATE
            ' element for it, and the clone carries that same value.
            Return CType(MemberwiseClone(), CYRIBEXTbl_CustomerGaldenexOtodokeInfo)
        End Function

        ''' <summary>
        ''' Explicit ICloneable.Clone for CT019. Interface callers get an Object that must be cast
        ''' to CYRIBEXTbl_CustomerGaldenexOtodokeInfo.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Delegation keeps a single place where the CT019 copy is made.
            Return Me.Clone
        End Function

    End Class

    ''' <summary>
    ''' CT020 has no Str_Address2 and no Str_Tax. Element N007 therefore holds Str_Address3, and the
    ''' phone fields move up to N008 through N010. As a result, the same field name maps to
    ''' different element numbers across kinds. For example, Str_Address3 is N008 and Str_Tel_1 is
    ''' N009 in CT019, CT022 and CT024, but here they are N007 and N008. Any code that matches
    ''' elements by name across kinds must use a separate mapping for each type. The doc comments
    ''' for N008 and N009 both read 連絡電話1, so go by the field names and attributes.
    ''' </summary>
    <XmlRoot(ElementName:="CT020")>
    Public Class CYRIBEXTbl_CustomerGaldenexIrainushiInfo : Implements ICloneable

        ''' <summary>取引先区分</summary>
        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind As Integer = 20

        '***********************************************************************************************
        'CT020
        '***********************************************************************************************
        '===============================================================================================
        ' 管理ナンバー
        ''' <summary>事業所NO</summary>
        <XmlElement(ElementName:="N001", Order:=1)> Public Str_No As String = Nothing
        ' 名前1
        ''' <summary>名前1</summary>
        <XmlElement(ElementName:="N002", Order:=2)> Public Str_Name1 As String = Nothing
        ' 名前2
        ''' <summary>名前2</summary>
        <XmlElement(ElementName:="N003", Order:=3)> Public Str_Name2 As String = Nothing
        ' ふりがな
        ''' <summary>ふりがな</summary>
        <XmlElement(ElementName:="N004", Order:=4)> Public Str_Furigana As String = Nothing
        ' 郵便番号
        ''' <summary>郵便番号</summary>
        <XmlElement(ElementName:="N005", Order:=5)> Public Str_ZipCode As String = Nothing
        ' 住所1
        ''' <summary>住所1</summary>
        <XmlElement(ElementName:="N006", Order:=6)> Public Str_Address1 As String = Nothing
        ' 住所2
        ''' <summary>住所2</summary>
        <XmlElement(ElementName:="N007", Order:=7)> Public Str_Address3 As String = Nothing
        ' 代表電話
        ''' <summary>連絡電話1</summary>
        <XmlElement(ElementName:="N008", Order:=8)> Public Str_Tel_1 As String = Nothing
        ' 連絡電話1
        ''' <summary>連絡電話1</summary>
        <XmlElement(ElementName:="N009", Order:=9)> Public Str_Tel_2 As String = Nothing
        ' 連絡電話2
        ''' <summary>連絡電話2</summary>
        <XmlElement(ElementName:="N010", Order:=10)> Public Str_Tel_3 As String = Nothing
        ' 備考1
        ''' <summary>備考1</summary>
        <XmlElement(ElementName:="N011", Order:=11)> Public Str_Bikou1 As String = Nothing
        ' 備考2
        ''' <summary>備考2</summary>
        <XmlElement(ElementName:="N012", Order:=12)> Public Str_Bikou2 As String = Nothing
        ' URL
        ''' <summary>URL</summary>
        <XmlElement(ElementName:="N013", Order:=13)> Public Str_URL As String = Nothing
        ' E-Mail
        ''' <summary>E-Mail</summary>
        <XmlElement(ElementName:="N014", Order:=14)> Public Str_EMail As String = Nothing
        ' Memo
        ''' <summary>Memo</summary>
        <XmlElement(ElementName:="N015", Order:=15)> Public Str_Memo As String = Nothing
        '===============================================================================================
        ' 使用可能区分
        ''' <summary>使用可能区分 0:False,1:True</summary>
        <XmlElement(ElementName:="N999", Order:=999)> Public Int_UseKind As Integer = 0
        '-----------------------------------------------------------------------------------------------
        ' 入力日付
        ''' <summary>データ入力日</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> Public Date_DataInputLastDay As Date
        '***********************************************************************************************

        Public Function Clone() As CYRIBEXTbl_CustomerGaldenexIrainushiInfo
            ' Shallow copy of the CT020 record. Every field is a String, Integer or Date, so the
            ' copy and the original can be edited independently.
            Return CType(MemberwiseClone(), CYRIBEXTbl_CustomerGaldenexIrainushiInfo)
        End Function

        ''' <summary>
        ''' Explicit ICloneable.Clone for CT020. It returns an Object that interface-only callers
        ''' must cast to CYRIBEXTbl_CustomerGaldenexIrainushiInfo.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Forwards to the typed Clone so both paths produce the same shallow copy.
            Return Me.Clone
        End Function

    End Class

    ''' <summary>
    ''' CT021 has the same field names, element names and Order values as CT020. It differs only in
    ''' its root element name, CT021, and its preset CTKIND value of 21. The CT020 mapping therefore
    ''' applies unchanged: N007 holds Str_Address3, there is no Str_Address2 or Str_Tax, and
    ''' INPUTDATE is at Order 1000. Adding a field to one of these two types without the other makes
    ''' their layouts diverge.
    ''' </summary>
    <XmlRoot(ElementName:="CT021")>
    Public Class CYRIBEXTbl_CustomerGaldenexNouenInfo : Implements ICloneable

        ''' <summary>取引先区分</summary>
        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind As Integer = 21

        '***********************************************************************************************
        'CT021
        '***********************************************************************************************
        '===============================================================================================
        ' 管理ナンバー
        ''' <summary>事業所NO</summary>
        <XmlElement(ElementName:="N001", Order:=1)> Public Str_No As String = Nothing
        ' 名前1
        ''' <summary>名前1</summary>
        <XmlElement(ElementName:="N002", Order:=2)> Public Str_Name1 As String = Nothing
        ' 名前2
        ''' <summary>名前2</summary>
        <XmlElement(ElementName:="N003", Order:=3)> Public Str_Name2 As String = Nothing
        ' ふりがな
        ''' <summary>ふりがな</summary>
        <XmlElement(ElementName:="N004", Order:=4)> Public Str_Furigana As String = Nothing
        ' 郵便番号
        ''' <summary>郵便番号</summary>
        <XmlElement(ElementName:="N005", Order:=5)> Public Str_ZipCode As String = Nothing
        ' 住所1
        ''' <summary>住所1</summary>
        <XmlElement(ElementName:="N006", Order:=6)> Public Str_Address1 As String = Nothing
        ' 住所2
        ''' <summary>住所2</summary>
        <XmlElement(ElementName:="N007", Order:=7)> Public Str_Address3 As String = Nothing
        ' 代表電話
        ''' <summary>連絡電話1</summary>
        <XmlElement(ElementName:="N008", Order:=8)> Public Str_Tel_1 As String = Nothing
        ' 連絡電話1
        ''' <summary>連絡電話1</summary>
        <XmlElement(ElementName:="N009", Order:=9)> Public Str_Tel_2 As String = Nothing
        ' 連絡電話2
        ''' <summary>連絡電話2</summary>
        <XmlElement(ElementName:="N010", Order:=10)> Public Str_Tel_3 As String = Nothing
        ' 備考1
        ''' <summary>備考1</summary>
        <XmlElement(ElementName:="N011", Order:=11)> Public Str_Bikou1 As String = Nothing
        ' 備考2
        ''' <summary>備考2</summary>
        <XmlElement(ElementName:="N012", Order:=12)> Public Str_Bikou2 As String = Nothing
        ' URL
        ''' <summary>URL</summary>
        <XmlElement(ElementName:="N013", Order:=13)> Public Str_URL As String = Nothing
        ' E-Mail
        ''' <summary>E-Mail</summary>
        <XmlElement(ElementName:="N014", Order:=14)> Public Str_EMail As String = Nothing
        ' Memo
        ''' <summary>Memo</summary>
        <XmlElement(ElementName:="N015", Order:=15)> Public Str_Memo As String = Nothing
        '===============================================================================================
        ' 使用可能区分
        ''' <summary>使用可能区分 0:False,1:True</summary>
        <XmlElement(ElementName:="N999", Order:=999)> Public Int_UseKind As Integer = 0
        '-----------------------------------------------------------------------------------------------
        ' 入力日付
        ''' <summary>データ入力日</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> Public Date_DataInputLastDay As Date
        '***********************************************************************************************

        Public Function Clone() As CYRIBEXTbl_CustomerGaldenexNouenInfo
            ' Shallow copy of the CT021 record. The copy keeps the source's CTKIND value rather
            ' than resetting it to 21, because the field initializer runs only when a new object
            ' is constructed, not when MemberwiseClone copies one.
            Return CType(MemberwiseClone(), CYRIBEXTbl_CustomerGaldenexNouenInfo)
        End Function

        ''' <summary>
        ''' Explicit ICloneable.Clone for CT021. Interface callers receive an Object that must be
        ''' cast to CYRIBEXTbl_CustomerGaldenexNouenInfo.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Delegation means copy behaviour for CT021 is defined only in the typed Clone.
            Return Me.Clone
        End Function

    End Class

    ''' <summary>
    ''' CT022 follows the CT019 layout, with 17 data elements. Str_Address2 is N007, Str_Address3 is
    ''' N008, Str_Tel_1 to Str_Tel_3 are N009 to N011, and Str_Tax is N012. It has no LPID, so
    ''' INPUTDATE sits at Order 1000. The preset CTKIND of 22 is only an initial value.
    ''' XmlSerializer runs field initializers when it constructs the object, then overwrites the
    ''' field if the input contains a CTKIND element, and leaves 22 in place if the element is
    ''' absent.
    ''' </summary>
    <XmlRoot(ElementName:="CT022")>
    Public Class CYRIBEXTbl_CustomerSagawaOtodokeInfo : Implements ICloneable

        ''' <summary>取引先区分</summary>
        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind As Integer = 22

        '***********************************************************************************************
        'CT022
        '***********************************************************************************************
        '===============================================================================================
        ' 管理ナンバー
        ''' <summary>事業所NO</summary>
        <XmlElement(ElementName:="N001", Order:=1)> Public Str_No As String = Nothing
        ' 名前1
        ''' <summary>名前1</summary>
        <XmlElement(ElementName:="N002", Order:=2)> Public Str_Name1 As String = Nothing
        ' 名前2
        ''' <summary>名前2</summary>
        <XmlElement(ElementName:="N003", Order:=3)> Public Str_Name2 As String = Nothing
        ' ふりがな
        ''' <summary>ふりがな</summary>
        <XmlElement(ElementName:="N004", Order:=4)> Public Str_Furigana As String = Nothing
        ' 郵便番号
        ''' <summary>郵便番号</summary>
        <XmlElement(ElementName:="N005", Order:=5)> Public Str_ZipCode As String = Nothing
        ' 住所1
        ''' <summary>住所1</summary>
        <XmlElement(ElementName:="N006", Order:=6)> Public Str_Address1 As String = Nothing
        ' 住所2
        ''' <summary>住所2</summary>
        <XmlElement(ElementName:="N007", Order:=7)> Public Str_Address2 As String = Nothing
        ' 住所3
        ''' <summary>住所3</summary>
        <XmlElement(ElementName:="N008", Order:=8)> Public Str_Address3 As String = Nothing
        ' 代表電話
        ''' <summary>代表電話</summary>
        <XmlElement(ElementName:="N009", Order:=9)> Public Str_Tel_1 As String = Nothing
        ' 連絡電話1
        ''' <summary>連絡電話1</summary>
        <XmlElement(ElementName:="N010", Order:=10)> Public Str_Tel_2 As String = Nothing
        ' 連絡電話2
        ''' <summary>連絡電話2</summary>
        <XmlElement(ElementName:="N011", Order:=11)> Public Str_Tel_3 As String = Nothing
        ' FAX
        ''' <summary>FAX</summary>
        <XmlElement(ElementName:="N012", Order:=12)> Public Str_Tax As String = Nothing
        ' 備考1
        ''' <summary>備考1</summary>
        <XmlElement(ElementName:="N013", Order:=13)> Public Str_Bikou1 As String = Nothing
        ' 備考2
        ''' <summary>備考2</summary>
        <XmlElement(ElementName:="N014", Order:=14)> Public Str_Bikou2 As String = Nothing
        ' URL
        ''' <summary>URL</summary>
        <XmlElement(ElementName:="N015", Order:=15)> Public Str_URL As String = Nothing
        ' E-Mail
        ''' <summary>E-Mail</summary>
        <XmlElement(ElementName:="N016", Order:=16)> Public Str_EMail As String = Nothing
        ' Memo
        ''' <summary>Memo</summary>
        <XmlElement(ElementName:="N017", Order:=17)> Public Str_Memo As String = Nothing
        '===============================================================================================
        ' 使用可能区分
        ''' <summary>使用可能区分 0:False,1:True</summary>
        <XmlElement(ElementName:="N999", Order:=999)> Public Int_UseKind As Integer = 0
        '-----------------------------------------------------------------------------------------------
        ' 入力日付
        ''' <summary>データ入力日</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> Public Date_DataInputLastDay As Date
        '***********************************************************************************************

        Public Function Clone() As CYRIBEXTbl_CustomerSagawaOtodokeInfo
            ' Shallow copy of the CT022 record, covering all 17 data fields plus the kind,
            ' usability flag and input date.
            Return CType(MemberwiseClone(), CYRIBEXTbl_CustomerSagawaOtodokeInfo)
        End Function

        ''' <summary>
        ''' Explicit ICloneable.Clone for CT022. Interface-only callers get an Object and must cast
        ''' it to CYRIBEXTbl_CustomerSagawaOtodokeInfo.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Forwards to the typed Clone, keeping one copy routine for this type.
            Return Me.Clone
        End Function

    End Class

    ''' <summary>
    ''' CT023 uses the reduced CT020 layout: no Str_Address2 and no Str_Tax, with N007 mapped to
    ''' Str_Address3 and Str_Tel_1 to Str_Tel_3 at N008 to N010. It therefore does not line up
    ''' element-for-element with CT022, even though both types share most field names. For example,
    ''' Str_Memo is N017 in CT022 but N015 here, so copying between the two must go field by field,
    ''' not element by element.
    ''' </summary>
    <XmlRoot(ElementName:="CT023")>
    Public Class CYRIBEXTbl_CustomerSagawaIrainushiInfo : Implements ICloneable

        ''' <summary>取引先区分</summary>
        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind As Integer = 23

        '***********************************************************************************************
        'CT023
        '***********************************************************************************************
        '===============================================================================================
        ' 管理ナンバー
        ''' <summary>事業所NO</summary>
        <XmlElement(ElementName:="N001", Order:=1)> Public Str_No As String = Nothing
        ' 名前1
        ''' <summary>名前1</summary>
        <XmlElement(ElementName:="N002", Order:=2)> Public Str_Name1 As String = Nothing
        ' 名前2
        ''' <summary>名前2</summary>
        <XmlElement(ElementName:="N003", Order:=3)> Public Str_Name2 As String = Nothing
        ' ふりがな
        ''' <summary>ふりがな</summary>
        <XmlElement(ElementName:="N004", Order:=4)> Public Str_Furigana As String = Nothing
        ' 郵便番号
        ''' <summary>郵便番号</summary>
        <XmlElement(ElementName:="N005", Order:=5)> Public Str_ZipCode As String = Nothing
        ' 住所1
        ''' <summary>住所1</summary>
        <XmlElement(ElementName:="N006", Order:=6)> Public Str_Address1 As String = Nothing
        ' 住所2
        ''' <summary>住所2</summary>
        <XmlElement(ElementName:="N007", Order:=7)> Public Str_Address3 As String = Nothing
        ' 代表電話
        ''' <summary>連絡電話1</summary>
        <XmlElement(ElementName:="N008", Order:=8)> Public Str_Tel_1 As String = Nothing
        ' 連絡電話1
        ''' <summary>連絡電話1</summary>
        <XmlElement(ElementName:="N009", Order:=9)> Public Str_Tel_2 As String = Nothing
        ' 連絡電話2
        ''' <summary>連絡電話2</summary>
        <XmlElement(ElementName:="N010", Order:=10)> Public Str_Tel_3 As String = Nothing
        ' 備考1
        ''' <summary>備考1</summary>
        <XmlElement(ElementName:="N011", Order:=11)> Public Str_Bikou1 As String = Nothing
        ' 備考2
        ''' <summary>備考2</summary>
        <XmlElement(ElementName:="N012", Order:=12)> Public Str_Bikou2 As String = Nothing
        ' URL
        ''' <summary>URL</summary>
        <XmlElement(ElementName:="N013", Order:=13)> Public Str_URL As String = Nothing
        ' E-Mail
        ''' <summary>E-Mail</summary>
        <XmlElement(ElementName:="N014", Order:=14)> Public Str_EMail As String = Nothing
        ' Memo
        ''' <summary>Memo</summary>
        <XmlElement(ElementName:="N015", Order:=15)> Public Str_Memo As String = Nothing
        '===============================================================================================
        ' 使用可能区分
        ''' <summary>使用可能区分 0:False,1:True</summary>
        <XmlElement(ElementName:="N999", Order:=999)> Public Int_UseKind As Integer = 0
        '-----------------------------------------------------------------------------------------------
        ' 入力日付
        ''' <summary>データ入力日</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> Public Date_DataInputLastDay As Date
        '***********************************************************************************************

        Public Function Clone() As CYRIBEXTbl_CustomerSagawaIrainushiInfo
            ' Shallow copy of the CT023 record. All fields are immutable strings or value types,
            ' so no later edit on either instance shows through to the other.
            Return CType(MemberwiseClone(), CYRIBEXTbl_CustomerSagawaIrainushiInfo)
        End Function

        ''' <summary>
        ''' Explicit ICloneable.Clone for CT023. It returns an Object that callers using the
        ''' interface must cast to CYRIBEXTbl_CustomerSagawaIrainushiInfo.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Routing through the typed Clone keeps interface and direct copies identical.
            Return Me.Clone
        End Function

    End Class

    ''' <summary>
    ''' CT024 repeats the full CT019 and CT022 layout: 17 data elements with Str_Address2,
    ''' Str_Address3 and Str_Tax present, the usability flag at N999, and INPUTDATE at Order 1000.
    ''' The Order values only need to increase in the wanted sequence and do not have to be
    ''' consecutive, which is why N999 can sort after N017. XmlSerializer expects an Order on every
    ''' serialized member once any member uses it, so a new field added here needs its own Order.
    ''' </summary>
    <XmlRoot(ElementName:="CT024")>
    Public Class CYRIBEXTbl_CustomerSeinouOtodokeInfo : Implements ICloneable

        ''' <summary>取引先区分</summary>
        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind As Integer = 24

        '***********************************************************************************************
        'CT024
        '***********************************************************************************************
        '===============================================================================================
        ' 管理ナンバー
        ''' <summary>事業所NO</summary>
        <XmlElement(ElementName:="N001", Order:=1)> Public Str_No As String = Nothing
        ' 名前1
        ''' <summary>名前1</summary>
        <XmlElement(ElementName:="N002", Order:=2)> Public Str_Name1 As String = Nothing
        ' 名前2
        ''' <summary>名前2</summary>
        <XmlElement(ElementName:="N003", Order:=3)> Public Str_Name2 As String = Nothing
        ' ふりがな
        ''' <summary>ふりがな</summary>
        <XmlElement(ElementName:="N004", Order:=4)> Public Str_Furigana As String = Nothing
        ' 郵便番号
        ''' <summary>郵便番号</summary>
        <XmlElement(ElementName:="N005", Order:=5)> Public Str_ZipCode As String = Nothing
        ' 住所1
        ''' <summary>住所1</summary>
        <XmlElement(ElementName:="N006", Order:=6)> Public Str_Address1 As String = Nothing
        ' 住所2
        ''' <summary>住所2</summary>
        <XmlElement(ElementName:="N007", Order:=7)> Public Str_Address2 As String = Nothing
        ' 住所3
        ''' <summary>住所3</summary>
        <XmlElement(ElementName:="N008", Order:=8)> Public Str_Address3 As String = Nothing
        ' 代表電話
        ''' <summary>代表電話</summary>
        <XmlElement(ElementName:="N009", Order:=9)> Public Str_Tel_1 As String = Nothing
        ' 連絡電話1
        ''' <summary>連絡電話1</summary>
        <XmlElement(ElementName:="N010", Order:=10)> Public Str_Tel_2 As String = Nothing
        ' 連絡電話2
        ''' <summary>連絡電話2</summary>
        <XmlElement(ElementName:="N011", Order:=11)> Public Str_Tel_3 As String = Nothing
        ' FAX
        ''' <summary>FAX</summary>
        <XmlElement(ElementName:="N012", Order:=12)> Public Str_Tax As String = Nothing
        ' 備考1
        ''' <summary>備考1</summary>
        <XmlElement(ElementName:="N013", Order:=13)> Public Str_Bikou1 As String = Nothing
        ' 備考2
        ''' <summary>備考2</summary>
        <XmlElement(ElementName:="N014", Order:=14)> Public Str_Bikou2 As String = Nothing
        ' URL
        ''' <summary>URL</summary>
        <XmlElement(ElementName:="N015", Order:=15)> Public Str_URL As String = Nothing
        ' E-Mail
        ''' <summary>E-Mail</summary>
        <XmlElement(ElementName:="N016", Order:=16)> Public Str_EMail As String = Nothing
        ' Memo
        ''' <summary>Memo</summary>
        <XmlElement(ElementName:="N017", Order:=17)> Public Str_Memo As String = Nothing
        '===============================================================================================
        ' 使用可能区分
        ''' <summary>使用可能区分 0:False,1:True</summary>
        <XmlElement(ElementName:="N999", Order:=999)> Public Int_UseKind As Integer = 0
        '-----------------------------------------------------------------------------------------------
        ' 入力日付
        ''' <summary>データ入力日</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> Public Date_DataInputLastDay As Date
        '***********************************************************************************************

        Public Function Clone() As CYRIBEXTbl_CustomerSeinouOtodokeInfo
            ' Shallow copy of the CT024 record, made the same way as for the other eight kinds.
            ' The copy is a new object of the same runtime type with every field value carried
            ' over.
            Return CType(MemberwiseClone(), CYRIBEXTbl_CustomerSeinouOtodokeInfo)
        End Function

        ''' <summary>
        ''' Explicit ICloneable.Clone for CT024. Interface-only callers receive an Object and must
        ''' cast it to CYRIBEXTbl_CustomerSeinouOtodokeInfo.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Forwards to the typed Clone so both entry points return the same copy.
            Return Me.Clone
        End Function

    End Class

End Class
