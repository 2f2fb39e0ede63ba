' Declares, inside the partial NSDSystemTable class, one record class for each customer kind from
' 11 through 20, each mapped to an XML element CT011 to CT020 so that XmlSerializer can write and
' read it. Every record uses the same layout: CTKIND first at Order 0, then kind-specific fields
' named N001, N002 and so on, then N999 for the use kind. Kinds 11 to 18 add an LPID parent id,
' and every record ends with INPUTDATE. The Order values fix the element sequence in the written
' XML, so a new field needs both a fresh N-name and an Order that places it correctly. Kinds 11 to
' 19 have a typed Clone that returns a shallow member copy, and their private ICloneable member
' forwards to it.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Partial Public Class NSDSystemTable
    Implements IDisposable

#Region " 構造体定義（テーブル情報）"

    ''' <summary>
    ''' Record for customer kind 11. The root name CT011 applies when an instance is serialized as
    ''' the document root. String fields start as Nothing, and XmlSerializer writes no element for a
    ''' string left Nothing, so an unset field is missing from the output instead of appearing as an
    ''' empty element.
    ''' </summary>
    <XmlRoot(ElementName:="CT011")>
    Public Class NSDTbl_CustomerHyakaten02Info
        Implements ICloneable

        ''' <summary>
        ''' The kind code is at Order 0, so it is written first. Every class here uses the same
        ''' element name CTKIND with a different default, so the value, not the element name,
        ''' separates the kinds. A new instance, or one read from XML that has no CTKIND element,
        ''' keeps the default 11.
        ''' </summary>
        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind As Integer = 11                         '取引先種別（百貨店02）

        ''' <summary>
        ''' In this class the N-element names and Order numbers run in step, from N001 at Order 1 to
        ''' N025 at Order 25. Keep both aligned when inserting a field so that the written sequence
        ''' still matches the numbering.
        ''' </summary>
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing                               ' No

        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_Name As String = Nothing                             ' 取引先名称

        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_IDCode As String = Nothing                           ' ID_コード

        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_HCode As String = Nothing                            ' H_コード

        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_MiseCode As String = Nothing                         ' 店舗コード

        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_SiireKeitai As String = Nothing                      ' 仕入れ形態

        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_HinbetuNo As String = Nothing                        ' 品別No

        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_A As String = Nothing                                ' A

        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_Nefuda As String = Nothing                           ' ネ札

        <XmlElement(ElementName:="N010", Order:=10)>
        Public Str_TaxKind As String = Nothing                          ' 課税/非課税

        ''' <summary>
        ''' Str_TCode and Str_TName appear in every class here, but under different N-numbers for
        ''' each kind (N011 and N013 here, N007 and N008 in kind 12). Code that reads raw XML must
        ''' use each class's own element names.
        ''' </summary>
        <XmlElement(ElementName:="N011", Order:=11)>
        Public Str_TCode As String = Nothing                            ' 自社ｺｰﾄﾞ

        <XmlElement(ElementName:="N012", Order:=12)>
        Public Str_BR As String = Nothing                               ' BR

        <XmlElement(ElementName:="N013", Order:=13)>
        Public Str_TName As String = Nothing                            ' 自社名

        <XmlElement(ElementName:="N014", Order:=14)>
        Public Str_NouhinArea As String = Nothing                       ' 商品納入代行業者（納品エリア）

        <XmlElement(ElementName:="N015", Order:=15)>
        Public Str_MisedashiArea As String = Nothing                    ' 御見出し等調査

        <XmlElement(ElementName:="N016", Order:=16)>
        Public Str_UribaName As String = Nothing                        ' 売場担当者

        <XmlElement(ElementName:="N017", Order:=17)>
        Public Str_NaisenNo As String = Nothing                         ' 内線N

        <XmlElement(ElementName:="N018", Order:=18)>
        Public Str_Tantousya As String = Nothing                        ' 担当者

        <XmlElement(ElementName:="N019", Order:=19)>
        Public Str_NefudaHouHou As String = Nothing                     ' ネ札の貼り方

        ''' <summary>
        ''' N020 to N022 are three spare string columns with the same label. They serialize like any
        ''' other field and are omitted while Nothing.
        ''' </summary>
        <XmlElement(ElementName:="N020", Order:=20)>
        Public Str_ColumnB As String = Nothing                          ' 予備

        <XmlElement(ElementName:="N021", Order:=21)>
        Public Str_ColumnC As String = Nothing                          ' 予備

        <XmlElement(ElementName:="N022", Order:=22)>
        Public Str_ColumnD As String = Nothing                          ' 予備

        <XmlElement(ElementName:="N023", Order:=23)>
        Public Str_TaxCalc1 As String = Nothing                         ' 消費税計算法①

        <XmlElement(ElementName:="N024", Order:=24)>
        Public Str_TaxCalc2 As String = Nothing                         ' 消費税計算法②

        <XmlElement(ElementName:="N025", Order:=25)>
        Public Str_Memo As String = Nothing                             ' 備考

        ''' <summary>
        ''' Order 999 places the use-kind element after all the N-fields, however many are added
        ''' below 999. It defaults to 0, and as a value type it is always written.
        ''' </summary>
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0                               '利用区分

        ''' <summary>
        ''' Holds the parent record id, which defaults to 0. As a Long it is always serialized, even
        ''' when it is 0.
        ''' </summary>
        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Long = 0                       '件数データの親レコードID(rowid)

        ''' <summary>
        ''' DateTime.MinValue is the default when no input date has been set. Being a value type, it
        ''' is always serialized, so an unset record still carries an INPUTDATE element holding the
        ''' minimum date.
        ''' </summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue               '最終入力日
        ''' <summary>
        ''' Returns a shallow copy typed as this class, so callers need no cast. The fields are
        ''' strings, Integers, a Long and a DateTime. Strings are immutable and the rest are values,
        ''' so changing a field on the copy never shows through the original.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerHyakaten02Info

            ' MemberwiseClone creates an object of the same runtime type, so the DirectCast cannot
            ' fail here.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerHyakaten02Info)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            'ICloneableインターフェイスのClone
            '戻り値の型を変更してCloneメソッドを implements している
            Return Me.Clone()
        End Function
    End Class

    ''' <summary>
    ''' Record for customer kind 12 (root CT012). It has the same framing as kind 11, with CTKIND
    ''' defaulting to 12, plus two array fields for additional office codes and names.
    ''' </summary>
    <XmlRoot(ElementName:="CT012")>
    Public Class NSDTbl_CustomerKaguInfo
        Implements ICloneable

        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind As Integer = 12                         '取引先種別（家具）

        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing                               ' No

        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_Name As String = Nothing                             ' 仕入先名称

        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_EigyousyoCode As String = Nothing                    ' 営業所コード

        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_EigyousyoName As String = Nothing                    ' 営業所名

        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_TorihikiKbn As String = Nothing                      ' 取引区分

        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_OrderName As String = Nothing                        ' 発注書名称

        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_TCode As String = Nothing                            ' 自社ｺｰﾄﾞ

        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_TName As String = Nothing                            ' 自社名

        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_MeisaiBikou As String = Nothing                      ' 明細備考

        ''' <summary>
        ''' An array marked with XmlElement is written flattened: each entry becomes its own N010
        ''' element with no wrapper, and a Nothing array writes none. For example, two codes produce
        ''' two consecutive N010 elements, and reading gathers them back into the array in document
        ''' order.
        ''' </summary>
        <XmlElement(ElementName:="N010", Order:=10)>
        Public Str_EigyousyoCodes() As String = Nothing                 ' 営業所コード(２～５,No.9の「N33」は必要無し)

        ''' <summary>
        ''' Nothing here ties the length of this array to Str_EigyousyoCodes. The two arrays are
        ''' independent fields, and each is serialized as repeated N011 or N010 elements.
        ''' </summary>
        <XmlElement(ElementName:="N011", Order:=11)>
        Public Str_EigyousyoNames() As String = Nothing                 ' 営業所名(２～５,No.10の「N34」は必要無し)

        <XmlElement(ElementName:="N012", Order:=12)>
        Public Str_Memo As String = Nothing                             ' 備考

        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0                               '利用区分

        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Long = 0                       '件数データの親レコードID(rowid)

        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue               '最終入力日
        ''' <summary>
        ''' MemberwiseClone copies array references, not the arrays themselves. The clone and the
        ''' original share Str_EigyousyoCodes and Str_EigyousyoNames, so changing an element through
        ''' one is seen through the other. Assigning a new array to either field stays local to that
        ''' object.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerKaguInfo

            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerKaguInfo)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            'ICloneableインターフェイスのClone
            '戻り値の型を変更してCloneメソッドを implements している
            Return Me.Clone()
        End Function
    End Class

    ''' <summary>
    ''' Record for customer kind 13 (root CT013). It stores a calculation style as a plain Integer,
    ''' next to a nested enum that names the style values.
    ''' </summary>
    <XmlRoot(ElementName:="CT013")>
    Public Class NSDTbl_CustomerKashiInfo
        Implements ICloneable

        ''' <summary>
        ''' The values follow VB enum numbering: STYLE_UNIT is 0, and STYLE_BARA, which has no
        ''' explicit value, is 1.
        ''' </summary>
        Public Enum NSD_CALC_STYLE
            STYLE_UNIT = 0      '単価のみ
            STYLE_BARA          '単価＋単品（掛け流し）
        End Enum

        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind As Integer = 13                         '取引先種別

        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing                               ' No

        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_Name As String = Nothing                             ' 仕入先名称

        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_ECode As String = Nothing                            'Eコード

        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_1Code As String = Nothing                            '1コード

        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_3Code As String = Nothing                            '3コード

        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_OtodokeCode As String = Nothing                      'お届け先コード

        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_ChainCode As String = Nothing                        'チェーンコード

        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_TCode As String = Nothing                            ' 自社ｺｰﾄﾞ

        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_TName As String = Nothing                            ' 自社名

        <XmlElement(ElementName:="N010", Order:=10)>
        Public Str_MakerCode As String = Nothing                        ' メーカーID

        ''' <summary>
        ''' This field is kept as an Integer, so the XML holds a number, not an enum name. Its
        ''' default 0 equals STYLE_UNIT. Any integer round-trips through XML, including one outside
        ''' 0 and 1 that matches no enum member.
        ''' </summary>
        <XmlElement(ElementName:="N011", Order:=11)>
        Public Int_CalcStyle As Integer = 0                             ' 計上方法(単価のみ,単価＋荷物の掛け流し)

        ''' <summary>
        ''' N012 and Order 12 are skipped. Order values only need to increase, so the gap does not
        ''' change the sequence of the elements that exist.
        ''' </summary>
        <XmlElement(ElementName:="N013", Order:=13)>
        Public Str_Memo As String = Nothing                             ' 備考

        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0                               '利用区分

        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Long = 0                       '件数データの親レコードID(rowid)

        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue               '最終入力日
        ''' <summary>
        ''' NSD_CALC_STYLE is a nested type, not a field, so it takes no part in the copy or in
        ''' serialization. Only Int_CalcStyle carries the value.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerKashiInfo

            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerKashiInfo)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            'ICloneableインターフェイスのClone
            '戻り値の型を変更してCloneメソッドを implements している
            Return Me.Clone()
        End Function
    End Class

    ''' <summary>
    ''' Record for customer kind 14 (root CT014). Its N-numbers skip N003 to N005 and N009, and each
    ''' Order follows its N-number. The elements that exist therefore come out in N-order, and the
    ''' skipped numbers are simply absent.
    ''' </summary>
    <XmlRoot(ElementName:="CT014")>
    Public Class NSDTbl_CustomerGyousaiInfo
        Implements ICloneable

        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind As Integer = 14                         '取引先種別（業務委託）

        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing                               ' No.

        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_Name As String = Nothing                             ' 仕入先名称

        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_OtodokeCode As String = Nothing                      ' お届け先コード

        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_OtodokeName As String = Nothing                      ' お届け先名称

        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_OtodokeAddress As String = Nothing                   ' お届け先住所

        <XmlElement(ElementName:="N010", Order:=10)>
        Public Str_TName As String = Nothing                            ' 自社名

        <XmlElement(ElementName:="N011", Order:=11)>
        Public Str_TKbn As String = Nothing                             ' 課税/非課税

        <XmlElement(ElementName:="N012", Order:=12)>
        Public Str_BunruiCode As String = Nothing                       ' 分類コード

        <XmlElement(ElementName:="N013", Order:=13)>
        Public Str_DenpyouKbn As String = Nothing                       ' 伝票区分

        ''' <summary>
        ''' Str_TCode is N014 here, so in the output it follows Str_TName (N010) with the tax,
        ''' classification and slip fields (N011 to N013) between them.
        ''' </summary>
        <XmlElement(ElementName:="N014", Order:=14)>
        Public Str_TCode As String = Nothing                            ' 自社ｺｰﾄﾞ

        <XmlElement(ElementName:="N015", Order:=15)>
        Public Str_MeisaiBikou As String = Nothing                      ' 明細備考

        <XmlElement(ElementName:="N016", Order:=16)>
        Public Str_Memo As String = Nothing                             ' 備考

        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0                               '利用区分

        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Long = 0                       '件数データの親レコードID(rowid)

        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue               '最終入力日
        Public Function Clone() As NSDTbl_CustomerGyousaiInfo

            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerGyousaiInfo)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            'ICloneableインターフェイスのClone
            '戻り値の型を変更してCloneメソッドを implements している
            Return Me.Clone()
        End Function
    End Class

    ''' <summary>
    ''' Record for customer kind 15 (root CT015) and the smallest of the group. Between the shared
    ''' CTKIND and trailer fields it holds a name, an own-company name, two classification codes and
    ''' a memo.
    ''' </summary>
    <XmlRoot(ElementName:="CT015")>
    Public Class NSDTbl_CustomerTypeCInfo
        Implements ICloneable

        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind As Integer = 15                         '取引先種別

        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing                               ' No

        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_Name As String = Nothing                             ' 売場名

        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_TName As String = Nothing                            ' 自社名

        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_BunruiCodeA As String = Nothing                      ' Ａコード

        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_BunruiCodeB As String = Nothing                      ' Ｂコード

        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_Memo As String = Nothing                             ' 備考

        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0                               '利用区分

        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Long = 0                       '件数データの親レコードID(rowid)

        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue               '最終入力日

        Public Function Clone() As NSDTbl_CustomerTypeCInfo

            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerTypeCInfo)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            'ICloneableインターフェイスのClone
            '戻り値の型を変更してCloneメソッドを implements している
            Return Me.Clone()
        End Function
    End Class

    ''' <summary>
    ''' Record for customer kind 16 (root CT016). Its fields from N006 on are mostly code and name
    ''' pairs, each stored as a separate string.
    ''' </summary>
    <XmlRoot(ElementName:="CT016")>
    Public Class NSDTbl_CustomerTypeEInfo
        Implements ICloneable

        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind As Integer = 16                         '取引先種別

        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing                               ' No

        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_Name As String = Nothing                             ' 取引先名称

        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_NouhinArea As String = Nothing                       ' 納品エリア

        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_TCode As String = Nothing                            ' 自社コード

        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_TName As String = Nothing                            ' 自社名

        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_Hatyuusya As String = Nothing                        ' 発注者

        ''' <summary>
        ''' N007 to N011 hold codes and names as unrelated strings. Nothing here checks that a code
        ''' has a matching name, or the reverse.
        ''' </summary>
        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_NouhinKbn As String = Nothing                           ' 納品区分

        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_HatyutenCode As String = Nothing                        ' 発注先コード

        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_HatyutenName As String = Nothing                        ' 発注先名

        <XmlElement(ElementName:="N010", Order:=10)>
        Public Str_JyuryouCheckCode As String = Nothing                    ' 受領チェック数量コード

        <XmlElement(ElementName:="N011", Order:=11)>
        Public Str_JyuryouCheckName As String = Nothing                    ' 受領チェック数量名

        <XmlElement(ElementName:="N012", Order:=12)>
        Public Str_Memo As String = Nothing                             ' 備考

        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0                               '利用区分

        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Long = 0                       '件数データの親レコードID(rowid)

        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue               '最終入力日

        Public Function Clone() As NSDTbl_CustomerTypeEInfo

            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerTypeEInfo)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            'ICloneableインターフェイスのClone
            '戻り値の型を変更してCloneメソッドを implements している
            Return Me.Clone()
        End Function
    End Class

    ''' <summary>
    ''' Record for customer kind 17 (root CT017). It holds a label and content pair for the delivery
    ''' destination, transport and fare strings, and an integer slip-unit setting.
    ''' </summary>
    <XmlRoot(ElementName:="CT017")>
    Public Class NSDTbl_CustomerSportsInfo
        Implements ICloneable

        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind As Integer = 17     '取引先種別（Sports）

        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing           ' データNo

        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_Name As String = Nothing         ' 名称

        ''' <summary>
        ''' Str_A_Title and Str_A_Content are written as N003 and N004 next to each other. Either
        ''' one may be Nothing on its own, and then only that element is omitted.
        ''' </summary>
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_A_Title As String = Nothing     '送り状お届け先名ラベル

        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_A_Content As String = Nothing      ' お届け先内容

        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_TCode As String = Nothing        ' 自社コード

        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_TName As String = Nothing        ' 自社名

        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_UnsouHouhou As String = Nothing        ' 運送方法

        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_UntinKbn As String = Nothing        ' 運賃区分

        ''' <summary>
        ''' This field is an Integer with default 0 and is written as a number. No enum for it is
        ''' declared here, so the meaning of each value lies with the code that reads it.
        ''' </summary>
        <XmlElement(ElementName:="N009", Order:=9)>
        Public Int_Denpyou_Style As Integer = 0     '伝票単位

        <XmlElement(ElementName:="N010", Order:=10)>
        Public Str_Memo As String = Nothing              ' 備考

        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0                               '利用区分

        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Long = 0                       '件数データの親レコードID(rowid)

        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue               '最終入力日

        Public Function Clone() As NSDTbl_CustomerSportsInfo

            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerSportsInfo)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            'ICloneableインターフェイスのClone
            '戻り値の型を変更してCloneメソッドを implements している
            Return Me.Clone()
        End Function
    End Class

    ''' <summary>
    ''' Record for customer kind 18 (root CT018). It holds twelve lettered spare fields between the
    ''' slip-unit setting and the own-company name.
    ''' </summary>
    <XmlRoot(ElementName:="CT018")>
    Public Class NSDTbl_CustomerTurnaroundInfo
        Implements ICloneable

        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind As Integer = 18     '取引先種別（ターンアラウンド）
        ''' <summary>
        ''' This kind carries Str_SyaName and Str_TenName instead of the single Str_Name of kinds 11
        ''' to 17, so code that reads a name the same way for every kind has to treat this class
        ''' separately.
        ''' </summary>
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing               ' No.

        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_SyaName As String = Nothing             ' 社名

        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_TenName As String = Nothing             ' 店名

        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_MiseCode As String = Nothing      ' 店コード

        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_BunruiCode As String = Nothing       ' 分類コード

        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_DKbn As String = Nothing        ' D区分

        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_TCode As String = Nothing        ' 自社コード

        <XmlElement(ElementName:="N008", Order:=8)>
        Public Int_Denpyou_Style As Integer = 0     '伝票単位

        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_Field_A As String = Nothing
        <XmlElement(ElementName:="N010", Order:=10)>
        Public Str_Field_B As String = Nothing
        <XmlElement(ElementName:="N011", Order:=11)>
        Public Str_Field_C As String = Nothing
        <XmlElement(ElementName:="N012", Order:=12)>
        Public Str_Field_D As String = Nothing
        <XmlElement(ElementName:="N013", Order:=13)>
        Public Str_Field_E As String = Nothing
        <XmlElement(ElementName:="N014", Order:=14)>
        Public Str_Field_F As String = Nothing
        <XmlElement(ElementName:="N015", Order:=15)>
        Public Str_Field_G As String = Nothing
        ''' <summary>
        ''' Str_Field_K is N016 and comes before Str_Field_H (N017), so the fields appear in the XML
        ''' as A to G, then K, H, I, J, L. The element name decides the mapping, not the letter in
        ''' the field name.
        ''' </summary>
        <XmlElement(ElementName:="N016", Order:=16)>
        Public Str_Field_K As String = Nothing
        <XmlElement(ElementName:="N017", Order:=17)>
        Public Str_Field_H As String = Nothing
        <XmlElement(ElementName:="N018", Order:=18)>
        Public Str_Field_I As String = Nothing
        <XmlElement(ElementName:="N019", Order:=19)>
        Public Str_Field_J As String = Nothing
        <XmlElement(ElementName:="N020", Order:=20)>
        Public Str_Field_L As String = Nothing

        ''' <summary>
        ''' Str_TName is at N021 here, after all the lettered fields, so it is written near the end
        ''' of the record and not next to Str_TCode (N007).
        ''' </summary>
        <XmlElement(ElementName:="N021", Order:=21)>
        Public Str_TName As String = Nothing           '  自社名

        <XmlElement(ElementName:="N022", Order:=22)>
        Public Str_Memo As String = Nothing      ' 備考

        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0                               '利用区分

        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Long = 0                       '件数データの親レコードID(rowid)

        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue               '最終入力日

        Public Function Clone() As NSDTbl_CustomerTurnaroundInfo

            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerTurnaroundInfo)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            'ICloneableインターフェイスのClone
            '戻り値の型を変更してCloneメソッドを implements している
            Return Me.Clone()
        End Function
    End Class

    ''' <summary>
    ''' Record for customer kind 19 (root CT019). It is an address-book style entry: two names, a
    ''' reading, a postal code, three address lines, three phone numbers, remarks and contact
    ''' fields. Unlike kinds 11 to 18 it has no LPID parent id.
    ''' </summary>
    <XmlRoot(ElementName:="CT019")>
    Public Class NSDTbl_CustomerGaldenexOtodokeInfo
        Implements ICloneable

        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind As Integer = 19         '取引先種別（ヤマト運輸）（おとどけ先）

        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing               ' No.

        ''' <summary>
        ''' The name is split into Str_Name1 and Str_Name2 instead of the single Str_Name used by
        ''' kinds 11 to 17. Each half is omitted from the XML independently while it is Nothing.
        ''' </summary>
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_Name1 As String = Nothing            ' 名称１

        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_Name2 As String = Nothing            ' 名称２

        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_Furigana As String = Nothing         ' フリガナ

        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_ZipCode As String = Nothing          ' 郵便番号

        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_Address1 As String = Nothing         ' 住所１

        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_Address2 As String = Nothing         ' 住所２

        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_Address3 As String = Nothing         ' 住所３（マンション・ビル名）

        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_Tel_1 As String = Nothing            ' 電話番号１

        <XmlElement(ElementName:="N010", Order:=10)>
        Public Str_Tel_2 As String = Nothing            ' 電話番号２

        <XmlElement(ElementName:="N011", Order:=11)>
        Public Str_Tel_3 As String = Nothing            ' 電話番号３

        <XmlElement(ElementName:="N012", Order:=12)>
        Public Str_Tax As String = Nothing           ' FAX番号

        <XmlElement(ElementName:="N013", Order:=13)>
        Public Str_Bikou1 As String = Nothing           ' 備考１

        <XmlElement(ElementName:="N014", Order:=14)>
        Public Str_Bikou2 As String = Nothing           ' 備考２

        <XmlElement(ElementName:="N015", Order:=15)>
        Public Str_URL As String = Nothing           ' URL

        <XmlElement(ElementName:="N016", Order:=16)>
        Public Str_EMail As String = Nothing           ' E-Mail

        <XmlElement(ElementName:="N017", Order:=17)>
        Public Str_Memo As String = Nothing             ' 備考

        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0                               '利用区分


        ''' <summary>
        ''' With no LPID in this class, INPUTDATE takes Order 1000 and is written directly after
        ''' N999.
        ''' </summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)>
        Public Date_DataInputLastDay As DateTime = DateTime.MinValue               '最終入力日

        ''' <summary>
        ''' Every field is a string, an Integer or a DateTime, so the shallow copy shares nothing
        ''' that can be changed through the original.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerGaldenexOtodokeInfo

            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerGaldenexOtodokeInfo)

        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            'ICloneableインターフェイスのClone
            '戻り値の型を変更してCloneメソッドを implements している
            Return Me.Clone()
        End Function
    End Class

    <XmlRoot(ElementName:="CT020")>
    Partial Public Class NSDTbl_CustomerGaldenexIrainushiInfo
        Implements ICloneable

        ''' <summary>
        ''' Unlike kinds 11 to 19, this field has no initializer. A new instance therefore starts
        ''' with kind 0, not 20, and XML that lacks a CTKIND element also leaves it at 0.
        ''' </summary>
        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind As Integer              '取引先種別（ヤマト運輸）（依頼主）

        ''' <summary>
        ''' These strings have no initializer but still start as Nothing, the default for reference
        ''' fields. Unset ones are therefore omitted from the XML, just as in the other classes.
        ''' </summary>
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String                         'NO

        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_Name1 As String                      '名称１

        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_Name2 As String                      '名称２

        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_Furigana As String                   'フリガナ

        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_ZipCode As String                    '郵便番号

        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_Address1 As String                   '住所１

        ''' <summary>
        ''' N007 maps to Str_Address3 and there is no Str_Address2 here, so the same data uses
        ''' different element names than in kind 19. For example, Str_Tel_1 is N008 here and N009
        ''' there, and Str_Memo is N015 here and N017 there.
        ''' </summary>
        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_Address3 As String                   '住所３

        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_Tel_1 As String                      '電話番号1

        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_Tel_2 As String                      '電話番号2

        <XmlElement(ElementName:="N010", Order:=10)>
        Public Str_Tel_3 As String                      '電話番号3

        ''' <summary>
        ''' This class has no FAX field, so from Str_Bikou1 on the N-numbers are two lower than in
        ''' kind 19: N011 here against N013 there.
        ''' </summary>
        <XmlElement(ElementName:="N011", Order:=11)>
        Public Str_Bikou1 As String                     '備考１

        <XmlElement(ElementName:="N012", Order:=12)>
        Public Str_Bikou2 As String                     '備考2

        <XmlElement(ElementName:="N013", Order:=13)>
        Public Str_URL As String                        'URL

        <XmlElement(ElementName:="N014", Order:=14)>
        Public Str_EMail As String                      'E-mail

        <XmlElement(ElementName:="N015", Order:=15)>
        Public Str_Memo As String                       ' 備考

        ''' <summary>
        ''' Int_UseKind and Date_DataInputLastDay also have no initializer. They default to 0 and
        ''' DateTime.MinValue, the same values the other classes set explicitly.
        ''' </summary>
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer                   '利用区分


        ''' <summary>
        ''' As in kind 19 there is no LPID, so INPUTDATE takes Order 1000 directly after N999. As a
        ''' value type it is always written, even when it still holds DateTime.MinValue.
        ''' </summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)>
        Public Date_DataInputLastDay As DateTime

    End Class

#End Region


End Class
