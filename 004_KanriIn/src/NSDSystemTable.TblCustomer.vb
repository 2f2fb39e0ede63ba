' Declares, as classes nested in NSDSystemTable, the XML record layouts of several customer
' tables, each marked up for XmlSerializer with a root element name and a CTKIND value that
' repeats the number in that name. Every field is a public member tagged with an element code
' (N001, N002 and so on) and an Order. The serializer therefore writes elements by Order value
' rather than declaration order: CTKIND first at Order 0, then the numbered fields, then N999,
' optionally LPID, and INPUTDATE last. String fields start as Nothing, which writes no element and
' stays Nothing when the element is absent on input. Each class has a typed Clone built on
' MemberwiseClone, and ICloneable.Clone is routed to it.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "XML map 顧客テーブル定義"

#Region "顧客共通：送り状宛名住所"
    ''' <summary>
    ''' The root name CT002 and CTKIND 2 are shared with the 送り先 class below. An element of this
    ''' shape does not itself tell which of the two classes wrote it, so the class chosen when
    ''' building the serializer decides how it is read.
    ''' </summary>
    <XmlRoot(ElementName:="CT002")> _
    Public Class NSDTbl_CustomerCommonOkurijyoAtenaInfo
        Implements ICloneable

        ''' <summary>
        ''' CTKIND is Order 0 in every layout, so it is always the first child element. Its default
        ''' matches the root name's digits (CT002 → 2). Because it is an Integer, it is written even
        ''' when left at its default.
        ''' </summary>
        <XmlElement(ElementName:="CTKIND", Order:=0)> _
        Public Int_CustomerKind As Integer = 2

        <XmlElement(ElementName:="N001", Order:=1)> _
         Public Str_No As String = Nothing

        ''' <summary>
        ''' This layout has a single name element at N002. N003, N007 and N008 are not used, and
        ''' skipping a code shifts no other element, since each code is fixed by its attribute.
        ''' </summary>
        <XmlElement(ElementName:="N002", Order:=2)> _
         Public Str_Name As String = Nothing

        <XmlElement(ElementName:="N004", Order:=4)> _
         Public Str_Furigana As String = Nothing

        <XmlElement(ElementName:="N005", Order:=5)> _
         Public Str_ZipCode As String = Nothing

        <XmlElement(ElementName:="N006", Order:=6)> _
         Public Str_Address1 As String = Nothing

        <XmlElement(ElementName:="N009", Order:=9)> _
         Public Str_Tel_1 As String = Nothing

        <XmlElement(ElementName:="N010", Order:=10)> _
         Public Str_Tel_2 As String = Nothing

        <XmlElement(ElementName:="N011", Order:=11)> _
         Public Str_Tel_3 As String = Nothing

        <XmlElement(ElementName:="N012", Order:=12)> _
         Public Str_Tax As String = Nothing

        ''' <summary>
        ''' N018–N020 are declared before N013–N017, but output follows the Order value. They are
        ''' therefore written after N017 (Memo) and before N999.
        ''' </summary>
        <XmlElement(ElementName:="N018", Order:=18)> _
         Public Str_Otodokesaki As String = Nothing

        <XmlElement(ElementName:="N019", Order:=19)> _
        Public Str_Irainushi As String = Nothing

        <XmlElement(ElementName:="N020", Order:=20)> _
        Public Str_Triatukai As String = Nothing

        <XmlElement(ElementName:="N013", Order:=13)> _
         Public Str_Bikou1 As String = Nothing


        <XmlElement(ElementName:="N014", Order:=14)> _
         Public Str_Bikou2 As String = Nothing

        ''' <summary>
        ''' URL, EMail and Memo keep the same codes N015–N017 in the 送り先 layout below, so shared
        ''' fields carry the same element names in both CT002 classes.
        ''' </summary>
        <XmlElement(ElementName:="N015", Order:=15)> _
         Public Str_URL As String = Nothing

        <XmlElement(ElementName:="N016", Order:=16)> _
         Public Str_EMail As String = Nothing

        <XmlElement(ElementName:="N017", Order:=17)> _
         Public Str_Memo As String = Nothing

        ''' <summary>
        ''' With Order 999, numbered fields up to N998 can be added ahead of it without moving the
        ''' trailing management elements.
        ''' </summary>
        <XmlElement(ElementName:="N999", Order:=999)> _
         Public Int_UseKind As Integer = 0      '0-未使用 その他余裕見ての利用(プログラム上利用されていない)

        ''' <summary>
        ''' Date is a value type, so INPUTDATE is always written. If nothing assigns it, it carries
        ''' Date's default minimum value.
        ''' </summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> _
         Public Date_DataInputLastDay As Date '明細追加毎に更新 NSD内管理用項目

        ''' <summary>
        ''' MemberwiseClone returns an object of the same runtime type as Me, so the DirectCast
        ''' cannot fail. The copy gets its own Integer and Date fields and shares the immutable
        ''' String instances, so assigning a field on the copy never changes the original.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerCommonOkurijyoAtenaInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerCommonOkurijyoAtenaInfo)
        End Function

        ''' <summary>
        ''' Private and bound through Implements, so a caller holding the object as ICloneable gets
        ''' the same copy as the typed Clone, returned as Object.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
#End Region

#Region "顧客共通：送り状送り先住所"
    ''' <summary>
    ''' Same root name and kind as the 宛名 class. It differs by splitting the name over N002/N003 and
    ''' the address over N006–N008, and it has no N018–N020 fields.
    ''' </summary>
    <XmlRoot(ElementName:="CT002")> _
    Public Class NSDTbl_CustomerCommonOkurijyoOtodokeInfo
        Implements ICloneable

        <XmlElement(ElementName:="CTKIND", Order:=0)> _
        Public Int_CustomerKind As Integer = 2

        <XmlElement(ElementName:="N001", Order:=1)> _
         Public Str_No As String = Nothing

        ''' <summary>
        ''' Here the name spans N002 and N003, whereas the 宛名 layout has one Str_Name at N002 and
        ''' leaves N003 unused.
        ''' </summary>
        <XmlElement(ElementName:="N002", Order:=2)> _
         Public Str_Name1 As String = Nothing

        <XmlElement(ElementName:="N003", Order:=3)> _
         Public Str_Name2 As String = Nothing

        <XmlElement(ElementName:="N004", Order:=4)> _
         Public Str_Furigana As String = Nothing

        <XmlElement(ElementName:="N005", Order:=5)> _
         Public Str_ZipCode As String = Nothing

        <XmlElement(ElementName:="N006", Order:=6)> _
         Public Str_Address1 As String = Nothing

        ''' <summary>
        ''' N007 and N008 exist only in this CT002 layout. N006 is Str_Address1 in both CT002
        ''' classes.
        ''' </summary>
        <XmlElement(ElementName:="N007", Order:=7)> _
         Public Str_Address2 As String = Nothing

        <XmlElement(ElementName:="N008", Order:=8)> _
         Public Str_Address3 As String = Nothing

        ''' <summary>
        ''' Phones N009–N011 and Tax N012 carry the same codes as in the 宛名 layout. A CT002 element
        ''' read by either class therefore fills these fields alike.
        ''' </summary>
        <XmlElement(ElementName:="N009", Order:=9)> _
         Public Str_Tel_1 As String = Nothing

        <XmlElement(ElementName:="N010", Order:=10)> _
         Public Str_Tel_2 As String = Nothing

        <XmlElement(ElementName:="N011", Order:=11)> _
         Public Str_Tel_3 As String = Nothing

        <XmlElement(ElementName:="N012", Order:=12)> _
         Public Str_Tax As String = Nothing

        <XmlElement(ElementName:="N013", Order:=13)> _
         Public Str_Bikou1 As String = Nothing

        <XmlElement(ElementName:="N014", Order:=14)> _
         Public Str_Bikou2 As String = Nothing

        <XmlElement(ElementName:="N015", Order:=15)> _
         Public Str_URL As String = Nothing

        <XmlElement(ElementName:="N016", Order:=16)> _
         Public Str_EMail As String = Nothing

        <XmlElement(ElementName:="N017", Order:=17)> _
         Public Str_Memo As String = Nothing

        <XmlElement(ElementName:="N999", Order:=999)> _
         Public Int_UseKind As Integer = 0      '0-未使用 その他余裕見ての利用(プログラム上利用されていない)

        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> _
         Public Date_DataInputLastDay As Date '明細追加毎に更新 NSD内管理用項目

        ''' <summary>
        ''' Shallow copy as in the 宛名 class. Every field here is a String, Integer or Date, so the
        ''' copy shares no mutable object with the original.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerCommonOkurijyoOtodokeInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerCommonOkurijyoOtodokeInfo)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
#End Region

#Region "顧客共通：送り状依頼主"
    ''' <summary>
    ''' Root CT003 with CTKIND 3. The codes shift in this layout: phones are N008–N010 and Bikou1 is
    ''' N011, two lower than in the CT002 layouts. The same code therefore names a different field
    ''' depending on the class.
    ''' </summary>
    <XmlRoot(ElementName:="CT003")> _
    Public Class NSDTbl_CustomerCommonOkurijyoIrainushiInfo
        Implements ICloneable

        <XmlElement(ElementName:="CTKIND", Order:=0)> _
        Public Int_CustomerKind As Integer = 3

        <XmlElement(ElementName:="N001", Order:=1)> _
         Public Str_No As String = Nothing

        ''' <summary>
        ''' Name is split over N002 and N003 as in the 送り先 layout, and the furigana and zip code
        ''' keep N004 and N005.
        ''' </summary>
        <XmlElement(ElementName:="N002", Order:=2)> _
         Public Str_Name1 As String = Nothing

        <XmlElement(ElementName:="N003", Order:=3)> _
         Public Str_Name2 As String = Nothing

        <XmlElement(ElementName:="N004", Order:=4)> _
         Public Str_Furigana As String = Nothing

        <XmlElement(ElementName:="N005", Order:=5)> _
         Public Str_ZipCode As String = Nothing

        <XmlElement(ElementName:="N006", Order:=6)> _
         Public Str_Address1 As String = Nothing

        ''' <summary>
        ''' This class has no Str_Address2 member. Between Address1 (N006) and the first phone
        ''' (N008), N007 is the only address element.
        ''' </summary>
        <XmlElement(ElementName:="N007", Order:=7)> _
         Public Str_Address3 As String = Nothing   '2014/01/17 change Address2の変数に値が入っていなかった。N007のコメントは郵便番号２。Address2でなく、Adddress3が適切。

        <XmlElement(ElementName:="N008", Order:=8)> _
         Public Str_Tel_1 As String = Nothing

        <XmlElement(ElementName:="N009", Order:=9)> _
         Public Str_Tel_2 As String = Nothing

        <XmlElement(ElementName:="N010", Order:=10)> _
         Public Str_Tel_3 As String = Nothing

        ''' <summary>
        ''' Bikou1, Bikou2, URL, EMail and Memo run N011–N015 here, against N013–N017 in the CT002
        ''' layouts.
        ''' </summary>
        <XmlElement(ElementName:="N011", Order:=11)> _
         Public Str_Bikou1 As String = Nothing

        <XmlElement(ElementName:="N012", Order:=12)> _
         Public Str_Bikou2 As String = Nothing

        <XmlElement(ElementName:="N013", Order:=13)> _
         Public Str_URL As String = Nothing

        <XmlElement(ElementName:="N014", Order:=14)> _
         Public Str_EMail As String = Nothing

        <XmlElement(ElementName:="N015", Order:=15)> _
         Public Str_Memo As String = Nothing

        <XmlElement(ElementName:="N999", Order:=999)> _
         Public Int_UseKind As Integer = 0      '0-未使用 その他余裕見ての利用(プログラム上利用されていない)

        <XmlElement(ElementName:="INPUTDATE", Order:=1000)> _
         Public Date_DataInputLastDay As Date '明細追加毎に更新 NSD内管理用項目

        ''' <summary>
        ''' Typed shallow copy. All fields are Strings, Integers or a Date, so editing the copy
        ''' leaves the original unchanged.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerCommonOkurijyoIrainushiInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerCommonOkurijyoIrainushiInfo)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
#End Region

#End Region


#Region "XML map 顧客テーブル定義 2014.04.01"
#Region "顧客：ひゃくてんいち"
    ''' <summary>
    ''' 顧客ファイルレイアウト ひゃくてんマイクロ1
    ''' </summary>
    ''' <remarks></remarks>
    <XmlRoot(ElementName:="CT010")> _
    Public Class NSDTbl_CustomerHyakaten1Info
        Implements ICloneable

        ''' <summary>
        ''' CTKIND 10 matches CT010. From this layout on, each class adds LPID at Order 1000 and
        ''' moves INPUTDATE to Order 1001, so both management elements follow N999.
        ''' </summary>
        <XmlElement(ElementName:="CTKIND", Order:=0)> _
        Public Int_CustomerKind As Integer = 10

        <XmlElement(ElementName:="N001", Order:=1)> _
         Public Str_No As String = Nothing

        <XmlElement(ElementName:="N002", Order:=2)> _
         Public Str_Name As String = Nothing

        <XmlElement(ElementName:="N003", Order:=3)> _
         Public Str_HCode As String = Nothing

        <XmlElement(ElementName:="N004", Order:=4)> _
         Public Str_MiseBetu As String = Nothing

        <XmlElement(ElementName:="N005", Order:=5)> _
         Public Str_HinbetuNo As String = Nothing

        <XmlElement(ElementName:="N006", Order:=6)> _
         Public Str_TCode As String = Nothing

        <XmlElement(ElementName:="N007", Order:=7)> _
         Public Str_TName As String = Nothing

        <XmlElement(ElementName:="N008", Order:=8)> _
         Public Str_TaxKind As String = Nothing

        <XmlElement(ElementName:="N009", Order:=9)> _
         Public Str_Syubetu1 As String = Nothing

        <XmlElement(ElementName:="N010", Order:=10)> _
         Public Str_Syubetu2 As String = Nothing

        <XmlElement(ElementName:="N011", Order:=11)> _
         Public Str_NouhinArea As String = Nothing

        <XmlElement(ElementName:="N012", Order:=12)> _
         Public Str_MisedashiArea As String = Nothing

        <XmlElement(ElementName:="N013", Order:=13)> _
         Public Str_UribaName As String = Nothing

        <XmlElement(ElementName:="N014", Order:=14)> _
         Public Str_NaisenNo As String = Nothing

        <XmlElement(ElementName:="N015", Order:=15)> _
         Public Str_Tantousya As String = Nothing

        ''' <summary>
        ''' ColumnB, ColumnC and ColumnD are N016–N018 in this layout but N020–N022 in the CT011
        ''' layout, so equal field names do not mean equal codes across classes.
        ''' </summary>
        <XmlElement(ElementName:="N016", Order:=16)> _
         Public Str_ColumnB As String = Nothing

        <XmlElement(ElementName:="N017", Order:=17)> _
         Public Str_ColumnC As String = Nothing

        <XmlElement(ElementName:="N018", Order:=18)> _
         Public Str_ColumnD As String = Nothing

        '2015/06/05 会計伝票枚数を製品別に持つ Start
        <XmlElement(ElementName:="N019", Order:=19)> _
         Public Str_MeisaiColumnA As String = Nothing   '原価計算用 2020/01/30 Change メモ→明細Ａ
        '2015/06/05 会計伝票枚数を製品別に持つ End

        <XmlElement(ElementName:="N020", Order:=20)> _
         Public Int_Denpyou_Style As Integer = 0

        ''' <summary>
        ''' Memo is N021 here, after the Integer N020 field. That field is always written and keeps
        ''' 0 when its element is absent.
        ''' </summary>
        <XmlElement(ElementName:="N021", Order:=21)> _
         Public Str_Memo As String = Nothing

        <XmlElement(ElementName:="N999", Order:=999)> _
         Public Int_UseKind As Integer = 0      '0-未使用 その他余裕見ての利用(プログラム上利用されていない)

        ''' <summary>
        ''' Int64 with default 0, so LPID is always written and stays 0 when the element is missing.
        ''' The CT002/CT003 layouts above have no LPID at all.
        ''' </summary>
        <XmlElement(ElementName:="LPID", Order:=1000)> _
         Public Int64_LinkDataParentID As Int64 = 0 'NSD管理用 顧客テーブルは通常リンク元

        <XmlElement(ElementName:="INPUTDATE", Order:=1001)> _
         Public Date_DataInputLastDay As Date '明細追加毎に更新 NSD内管理用項目

        ''' <summary>
        ''' Typed shallow copy. The copy gets its own Integer, Int64 and Date values and shares only
        ''' immutable strings.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerHyakaten1Info
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerHyakaten1Info)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
#End Region

#Region "顧客：ひゃくてんに"
    ''' <summary>
    ''' 顧客ファイルレイアウト ひゃくてんに
    ''' </summary>
    ''' <remarks></remarks>
    <XmlRoot(ElementName:="CT011")> _
    Public Class NSDTbl_CustomerHyakaten02Info
        Implements ICloneable

        ''' <summary>
        ''' CTKIND 11 matches CT011. This layout uses every code from N001 to N025 with no gaps.
        ''' </summary>
        <XmlElement(ElementName:="CTKIND", Order:=0)> _
        Public Int_CustomerKind As Integer = 11

        <XmlElement(ElementName:="N001", Order:=1)> _
         Public Str_No As String = Nothing

        <XmlElement(ElementName:="N002", Order:=2)> _
         Public Str_Name As String = Nothing

        <XmlElement(ElementName:="N003", Order:=3)> _
         Public Str_IDCode As String = Nothing

        ''' <summary>
        ''' HCode is N004 here but N003 in the CT010 layout, where N003 is not preceded by an IDCode
        ''' field.
        ''' </summary>
        <XmlElement(ElementName:="N004", Order:=4)> _
         Public Str_HCode As String = Nothing

        <XmlElement(ElementName:="N005", Order:=5)> _
         Public Str_MiseCode As String = Nothing

        <XmlElement(ElementName:="N006", Order:=6)> _
         Public Str_SiireKeitai As String = Nothing

        <XmlElement(ElementName:="N007", Order:=7)> _
         Public Str_HinbetuNo As String = Nothing

        <XmlElement(ElementName:="N008", Order:=8)> _
         Public Str_A As String = Nothing

        <XmlElement(ElementName:="N009", Order:=9)> _
         Public Str_Nefuda As String = Nothing

        <XmlElement(ElementName:="N010", Order:=10)> _
         Public Str_TaxKind As String = Nothing

        <XmlElement(ElementName:="N011", Order:=11)> _
         Public Str_TCode As String = Nothing

        <XmlElement(ElementName:="N012", Order:=12)> _
         Public Str_BR As String = Nothing

        <XmlElement(ElementName:="N013", Order:=13)> _
         Public Str_TName As String = Nothing

        <XmlElement(ElementName:="N014", Order:=14)> _
         Public Str_NouhinArea As String = Nothing

        <XmlElement(ElementName:="N015", Order:=15)> _
         Public Str_MisedashiArea As String = Nothing

        <XmlElement(ElementName:="N016", Order:=16)> _
         Public Str_UribaName As String = Nothing

        <XmlElement(ElementName:="N017", Order:=17)> _
         Public Str_NaisenNo As String = Nothing

        <XmlElement(ElementName:="N018", Order:=18)> _
         Public Str_Tantousya As String = Nothing

        <XmlElement(ElementName:="N019", Order:=19)> _
         Public Str_NefudaHouHou As String = Nothing

        <XmlElement(ElementName:="N020", Order:=20)> _
         Public Str_ColumnB As String = Nothing

        <XmlElement(ElementName:="N021", Order:=21)> _
         Public Str_ColumnC As String = Nothing

        ''' <summary>
        ''' ColumnD ends the column group at N022, followed by the two N023/N024 fields and Memo.
        ''' </summary>
        <XmlElement(ElementName:="N022", Order:=22)> _
         Public Str_ColumnD As String = Nothing

        <XmlElement(ElementName:="N023", Order:=23)> _
         Public Str_TaxCalc1 As String = Nothing

        <XmlElement(ElementName:="N024", Order:=24)> _
         Public Str_TaxCalc2 As String = Nothing

        ''' <summary>
        ''' Memo at N025 is the highest numbered field before N999.
        ''' </summary>
        <XmlElement(ElementName:="N025", Order:=25)> _
         Public Str_Memo As String = Nothing

        <XmlElement(ElementName:="N999", Order:=999)> _
         Public Int_UseKind As Integer = 0      '0-未使用 その他余裕見ての利用(プログラム上利用されていない)

        <XmlElement(ElementName:="LPID", Order:=1000)> _
         Public Int64_LinkDataParentID As Int64 = 0 'NSD管理用 顧客テーブルは通常リンク元

        <XmlElement(ElementName:="INPUTDATE", Order:=1001)> _
         Public Date_DataInputLastDay As Date '明細追加毎に更新 NSD内管理用項目

        ''' <summary>
        ''' Same shallow copy as the other layouts. No field here holds a mutable object, so the
        ''' copy is independent.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerHyakaten02Info
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerHyakaten02Info)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
#End Region

#Region "顧客：家具"
    ''' <summary>
    ''' 顧客ファイルレイアウト 家具
    ''' </summary>
    ''' <remarks></remarks>
    <XmlRoot(ElementName:="CT012")> _
     Public Class NSDTbl_CustomerKaguInfo
        Implements ICloneable

        ''' <summary>
        ''' CTKIND 12 matches CT012. This is the only layout that contains array fields.
        ''' </summary>
        <XmlElement(ElementName:="CTKIND", Order:=0)> _
        Public Int_CustomerKind As Integer = 12

        <XmlElement(ElementName:="N001", Order:=1)> _
         Public Str_No As String = Nothing

        <XmlElement(ElementName:="N002", Order:=2)> _
         Public Str_Name As String = Nothing

        <XmlElement(ElementName:="N003", Order:=3)> _
         Public Str_EigyousyoCode As String = Nothing

        <XmlElement(ElementName:="N004", Order:=4)> _
         Public Str_EigyousyoName As String = Nothing

        <XmlElement(ElementName:="N005", Order:=5)> _
         Public Str_TorihikiKbn As String = Nothing

        <XmlElement(ElementName:="N006", Order:=6)> _
         Public Str_OrderName As String = Nothing

        <XmlElement(ElementName:="N007", Order:=7)> _
         Public Str_TCode As String = Nothing

        <XmlElement(ElementName:="N008", Order:=8)> _
         Public Str_TName As String = Nothing

        <XmlElement(ElementName:="N009", Order:=9)> _
         Public Str_MeisaiBikou As String = Nothing

        ''' <summary>
        ''' An array tagged with XmlElement and no XmlArray is written as one N010 element per item,
        ''' side by side, with no wrapper. A Nothing array writes no N010, and on reading each N010
        ''' becomes one item.
        ''' </summary>
        <XmlElement(ElementName:="N010", Order:=10)> _
         Public Str_EigyousyoCodes() As String = Nothing

        ''' <summary>
        ''' Written the same way as repeated N011 elements. Nothing in this class ties its length to
        ''' Str_EigyousyoCodes, so the two arrays may differ in length.
        ''' </summary>
        <XmlElement(ElementName:="N011", Order:=11)> _
         Public Str_EigyousyoNames() As String = Nothing

        ''' <summary>
        ''' Memo is N012, directly after the two repeated elements. Its order relative to them is
        ''' fixed by Order, not by how many items the arrays hold.
        ''' </summary>
        <XmlElement(ElementName:="N012", Order:=12)> _
         Public Str_Memo As String = Nothing

        <XmlElement(ElementName:="N999", Order:=999)> _
         Public Int_UseKind As Integer = 0      '0-未使用 その他余裕見ての利用(プログラム上利用されていない)

        <XmlElement(ElementName:="LPID", Order:=1000)> _
         Public Int64_LinkDataParentID As Int64 = 0 'NSD管理用 顧客テーブルは通常リンク元

        <XmlElement(ElementName:="INPUTDATE", Order:=1001)> _
         Public Date_DataInputLastDay As Date '明細追加毎に更新 NSD内管理用項目

        ''' <summary>
        ''' The shallow copy shares both arrays with the original. Setting an item, for example
        ''' copy.Str_EigyousyoCodes(0), also changes the original, while assigning a new array to
        ''' the copy's field does not.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerKaguInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerKaguInfo)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
#End Region

#Region "顧客：Kashi"
    ''' <summary>
    ''' 顧客ファイルレイアウト Kashi
    ''' </summary>
    ''' <remarks></remarks>
    <XmlRoot(ElementName:="CT013")> _
     Public Class NSDTbl_CustomerKashiInfo
        Implements ICloneable

        ''' <summary>
        ''' CTKIND 13 matches CT013.
        ''' </summary>
        <XmlElement(ElementName:="CTKIND", Order:=0)> _
        Public Int_CustomerKind As Integer = 13

        <XmlElement(ElementName:="N001", Order:=1)> _
         Public Str_No As String = Nothing

        <XmlElement(ElementName:="N002", Order:=2)> _
         Public Str_Name As String = Nothing

        ''' <summary>
        ''' In this layout N003–N005 hold three code fields, with the delivery, chain and T codes
        ''' following at N006–N008.
        ''' </summary>
        <XmlElement(ElementName:="N003", Order:=3)> _
         Public Str_ECode As String = Nothing   'Address1の変数に添付された資料に則し、修正した。

        <XmlElement(ElementName:="N004", Order:=4)> _
         Public Str_1Code As String = Nothing

        <XmlElement(ElementName:="N005", Order:=5)> _
         Public Str_3Code As String = Nothing

        '2014/01/16 add 変数が設定されていなかったことを修正。
        <XmlElement(ElementName:="N006", Order:=6)> _
         Public Str_OtodokeCode As String = Nothing

        <XmlElement(ElementName:="N007", Order:=7)> _
         Public Str_ChainCode As String = Nothing

        <XmlElement(ElementName:="N008", Order:=8)> _
         Public Str_TCode As String = Nothing
        '2014/01/16 end

        <XmlElement(ElementName:="N009", Order:=9)> _
         Public Str_TName As String = Nothing

        <XmlElement(ElementName:="N010", Order:=10)> _
         Public Str_MakerCode As String = Nothing

        ''' <summary>
        ''' Option Strict accepts the enum member as an initializer because Enum to Integer is a
        ''' widening conversion. The field is Integer, so the element holds the number (1 by
        ''' default), not the name. Any integer read from XML is kept as is, not only 0 or 1.
        ''' </summary>
        <XmlElement(ElementName:="N011", Order:=11)> _
         Public Int_CalcStyle As Integer = NSD_CALC_STYLE.STYLE_BARA   '単価計算単位 0-UNIT 1-バラ 初期値-バラ

        ''' <summary>
        ''' N012 is not used in this layout; Memo is N013.
        ''' </summary>
        <XmlElement(ElementName:="N013", Order:=13)> _
         Public Str_Memo As String = Nothing

        <XmlElement(ElementName:="N999", Order:=999)> _
         Public Int_UseKind As Integer = 0      '0-未使用 その他余裕見ての利用(プログラム上利用されていない)

        <XmlElement(ElementName:="LPID", Order:=1000)> _
         Public Int64_LinkDataParentID As Int64 = 0 'NSD管理用 顧客テーブルは通常リンク元

        <XmlElement(ElementName:="INPUTDATE", Order:=1001)> _
         Public Date_DataInputLastDay As Date '明細追加毎に更新 NSD内管理用項目

        ''' <summary>
        ''' 単価計算単位
        ''' </summary>
        ''' <remarks></remarks>
        Enum NSD_CALC_STYLE As Integer
            ''' <summary>
            ''' The values of this enum are the numbers stored in Int_CalcStyle. The enum is a
            ''' nested type, not a field, so it adds no element to the XML.
            ''' </summary>
            STYLE_UNIT = 0
            STYLE_BARA = 1
        End Enum

        ''' <summary>
        ''' Typed shallow copy. Int_CalcStyle is copied as a plain Integer value.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerKashiInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerKashiInfo)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
#End Region

#Region "顧客：業務用食材"
    ''' <summary>
    ''' 顧客ファイルレイアウト 業務用食材
    ''' </summary>
    ''' <remarks></remarks>
    <XmlRoot(ElementName:="CT014")> _
     Public Class NSDTbl_CustomerGyousaiInfo
        Implements ICloneable

        ''' <summary>
        ''' CTKIND 14 matches CT014.
        ''' </summary>
        <XmlElement(ElementName:="CTKIND", Order:=0)> _
        Public Int_CustomerKind As Integer = 14

        <XmlElement(ElementName:="N001", Order:=1)> _
         Public Str_No As String = Nothing

        <XmlElement(ElementName:="N002", Order:=2)> _
         Public Str_Name As String = Nothing

        ' 2014/01/16 Nという項目がない。添付資料をみると、N003は存在せず、N006が適切？
        <XmlElement(ElementName:="N006", Order:=6)> _
         Public Str_OtodokeCode As String = Nothing

        ''' <summary>
        ''' N006–N008 hold the delivery code, name and address. N003–N005 and N009 are not used in
        ''' this layout.
        ''' </summary>
        <XmlElement(ElementName:="N007", Order:=7)> _
         Public Str_OtodokeName As String = Nothing

        <XmlElement(ElementName:="N008", Order:=8)> _
         Public Str_OtodokeAddress As String = Nothing

        ''' <summary>
        ''' TName and TKbn are N010 and N011, while TCode comes later at N014, so the T fields are
        ''' not adjacent in the output.
        ''' </summary>
        <XmlElement(ElementName:="N010", Order:=10)> _
         Public Str_TName As String = Nothing

        <XmlElement(ElementName:="N011", Order:=11)> _
         Public Str_TKbn As String = Nothing
        ' 2014/01/16 end

        <XmlElement(ElementName:="N012", Order:=12)> _
         Public Str_BunruiCode As String = Nothing

        '2014/01/16 add
        <XmlElement(ElementName:="N013", Order:=13)> _
         Public Str_DenpyouKbn As String = Nothing

        ''' <summary>
        ''' DenpyouKbn N013 and TCode N014 sit between BunruiCode N012 and MeisaiBikou N015.
        ''' </summary>
        <XmlElement(ElementName:="N014", Order:=14)> _
         Public Str_TCode As String = Nothing
        '2014/01/16 end

        <XmlElement(ElementName:="N015", Order:=15)> _
         Public Str_MeisaiBikou As String = Nothing

        <XmlElement(ElementName:="N016", Order:=16)> _
         Public Str_Memo As String = Nothing

        <XmlElement(ElementName:="N999", Order:=999)> _
         Public Int_UseKind As Integer = 0      '0-未使用 その他余裕見ての利用(プログラム上利用されていない)

        <XmlElement(ElementName:="LPID", Order:=1000)> _
         Public Int64_LinkDataParentID As Int64 = 0 'NSD管理用 顧客テーブルは通常リンク元

        <XmlElement(ElementName:="INPUTDATE", Order:=1001)> _
         Public Date_DataInputLastDay As Date '明細追加毎に更新 NSD内管理用項目

        ''' <summary>
        ''' Every field is a String, Integer, Int64 or Date, so this shallow copy shares no mutable
        ''' object with the original.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerGyousaiInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerGyousaiInfo)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
#End Region

#Region "顧客：形式Ｃ"
    ''' <summary>
    ''' 顧客ファイルレイアウト 形式Ｃ
    ''' </summary>
    ''' <remarks></remarks>
    <XmlRoot(ElementName:="CT015")> _
     Public Class NSDTbl_CustomerTypeCInfo
        Implements ICloneable
        '2014/01/16 Str_？ を TypeCInfo向けに追加 start

        <XmlElement(ElementName:="CTKIND", Order:=0)> _
        Public Int_CustomerKind As Integer = 15

        ''' <summary>
        ''' CTKIND 15 matches CT015. This is the smallest layout, with fields N001–N006 followed by
        ''' N999, LPID and INPUTDATE.
        ''' </summary>
        <XmlElement(ElementName:="N001", Order:=1)> _
         Public Str_No As String = Nothing

        <XmlElement(ElementName:="N002", Order:=2)> _
         Public Str_Name As String = Nothing

        '項目見直し後の仮の項目名→N003
        '2014/01/17
        <XmlElement(ElementName:="N003", Order:=3)> _
         Public Str_TName As String = Nothing

        ''' <summary>
        ''' BunruiCodeA and BunruiCodeB are separate N004/N005 elements here, while the CT014 layout
        ''' has a single BunruiCode at N012.
        ''' </summary>
        <XmlElement(ElementName:="N004", Order:=4)> _
         Public Str_BunruiCodeA As String = Nothing

        <XmlElement(ElementName:="N005", Order:=5)> _
         Public Str_BunruiCodeB As String = Nothing

        <XmlElement(ElementName:="N006", Order:=6)> _
         Public Str_Memo As String = Nothing

        <XmlElement(ElementName:="N999", Order:=999)> _
         Public Int_UseKind As Integer = 0      '0-未使用 その他余裕見ての利用(プログラム上利用されていない)
        '2014/01/16 Str_？ を TypeCInfo向けに追加 end

        <XmlElement(ElementName:="LPID", Order:=1000)> _
        Public Int64_LinkDataParentID As Int64 = 0 'NSD管理用 顧客テーブルは通常リンク元

        ''' <summary>
        ''' INPUTDATE is Order 1001, after LPID, as in every class that has LPID.
        ''' </summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)> _
         Public Date_DataInputLastDay As Date '明細追加毎に更新 NSD内管理用項目

        ''' <summary>
        ''' Typed shallow copy. The copy and original can be edited independently, since no field
        ''' holds a mutable object.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerTypeCInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerTypeCInfo)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Routes ICloneable callers to the typed Clone above, so both paths return the same
            ' kind of copy.
            Return Clone()
        End Function
    End Class
#End Region
#End Region

End Class
