' Declares, inside the partial NSDSystemTable class, a set of nested record classes that
' XmlSerializer maps to and from XML. Each class's XmlRoot gives the record element name: CT025 to
' CT028 for customer records, and GT001 and GT010 to GT015 for goods records. Each public field's
' XmlElement gives its child element name and its Order. The classes share one frame: a kind
' number at Order 0, N-numbered data fields, then use-kind, memo, link and input-date fields at
' higher Order values. Every class pairs a typed Clone with a private ICloneable.Clone that
' forwards to it, and both return a shallow MemberwiseClone copy.
Partial Public Class NSDSystemTable
    Implements IDisposable

#Region " CUSTOMER(CT) NSDテーブル "

    ''' <summary>
    ''' NSDテーブル 請求元情報テーブル
    ''' </summary>
    <System.Xml.Serialization.XmlRoot(ElementName:="CT025")> _
    Public Class NSDTbl_CustomerSeinouIrainushiInfo
        Implements ICloneable
        '----- NSDフィールド情報 --------------------------------------------
        '    定義順 = XmlElementの Order に指定した番号
        '    表示順 = Form上などに表示する場合の順
        '       N00X は VB での主キー順 
        '   CTKIND : 顧客種別 CT番号
        '   "N00X" : 0～9の番号 例)N001
        '-------------------------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="CTKIND", Order:=0)> Public Int_CustomerKind As Integer = 25

        ''' <summary>
        ''' Element order in the XML follows Order, not declaration position. Once any member of a
        ''' class carries an Order, XmlSerializer expects every serialized public field of that
        ''' class to carry one, each value distinct, so a new field needs its own unused Order or
        ''' building the serializer throws.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N001", Order:=1)> Public Str_No As String = Nothing            '請求先NO'管理用 主キー
        ''' <summary>
        ''' The attribute does not set IsNullable, so a Nothing string is left out of the output
        ''' entirely. On reading, an absent N002 leaves the field at its initializer, here Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N002", Order:=2)> Public Str_Name1 As String = Nothing          '請求先名1
        <System.Xml.Serialization.XmlElement(ElementName:="N003", Order:=3)> Public Str_Name2 As String = Nothing          '請求先名2
        <System.Xml.Serialization.XmlElement(ElementName:="N004", Order:=4)> Public Str_Furigana As String = Nothing       '請求先フリガナ
        ''' <summary>
        ''' Kept as free text like every other string here; no member of this class checks format or
        ''' length, so a value of any shape round-trips unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N005", Order:=5)> Public Str_ZipCode As String = Nothing         '請求先郵便番号           
        <System.Xml.Serialization.XmlElement(ElementName:="N006", Order:=6)> Public Str_Address1 As String = Nothing        '請求先住所１
        ''' <summary>
        ''' This class has Address1 and Address3 but no Address2, so N007 carries the third address
        ''' line; the CT026 class adds Address2 and shifts every later element number up by one.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N007", Order:=7)> Public Str_Address3 As String = Nothing        '請求先住所３
        <System.Xml.Serialization.XmlElement(ElementName:="N008", Order:=8)> Public Str_Tel_1 As String = Nothing           '電話番号　1
        <System.Xml.Serialization.XmlElement(ElementName:="N009", Order:=9)> Public Str_Tel_2 As String = Nothing           '電話番号　2
        <System.Xml.Serialization.XmlElement(ElementName:="N010", Order:=10)> Public Str_Tel_3 As String = Nothing          '電話番号　3
        ''' <summary>
        ''' Element numbers are per class: Bikou1 is N011 here but N013 in CT026, so code that picks
        ''' values by element name must use the numbering of the specific root it is reading.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N011", Order:=11)> Public Str_Bikou1 As String = Nothing         '備考１
        <System.Xml.Serialization.XmlElement(ElementName:="N012", Order:=12)> Public Str_Bikou2 As String = Nothing         '備考２
        <System.Xml.Serialization.XmlElement(ElementName:="N013", Order:=13)> Public Str_URL As String = Nothing            'URL
        <System.Xml.Serialization.XmlElement(ElementName:="N014", Order:=14)> Public Str_EMail As String = Nothing          'E-mail
        ''' <summary>
        ''' Memo is the last numbered data field at Order 15 and N999 follows at Order 999; the gap
        ''' is accepted because the serializer only sorts by the Order values, it does not require
        ''' them to be consecutive.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N015", Order:=15)> Public Str_Memo As String = Nothing           'メモ　掲示板を利用する場合はこちらに記入する。
        '999
        <System.Xml.Serialization.XmlElement(ElementName:="N999", Order:=999)> Public Int_UseKind As Integer = Nothing      '状態 0=有効 1=不要 9=削除 

        '----- NSD固定情報 --------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="INPUTDATE", Order:=1000)> Public Date_DataInputLastDay As Date = Nothing          '(YYYY/MM/DD) 入力日

        ''' <summary>
        ''' MemberwiseClone gives a shallow copy. Every field in this class is a String, Integer or
        ''' Date, so the copy shares only string references, which cannot be changed in place, and
        ''' assigning a field on the copy leaves the original untouched.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerSeinouIrainushiInfo
            ' The cast cannot fail, because MemberwiseClone returns an object of the same runtime
            ' type as Me.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerSeinouIrainushiInfo)
        End Function

        ''' <summary>
        ''' Private explicit implementation, so code holding the concrete type sees only the typed
        ''' Clone, while code holding an ICloneable gets the same copy typed as Object.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Forwarding keeps one copy routine for both entry points, so a change to Clone
            ' applies to ICloneable callers as well.
            Return Clone()
        End Function
    End Class
    ''' <summary>
    ''' NSDテーブル ヤマト発送元情報テーブル
    ''' </summary>
    <System.Xml.Serialization.XmlRoot(ElementName:="CT026")> _
    Public Class NSDTbl_CustomerYupackOtodokeInfo
        Implements ICloneable
        '----- NSDフィールド情報 --------------------------------------------
        '    定義順 = XmlElementの Order に指定した番号
        '    表示順 = Form上などに表示する場合の順
        '       N00X は VB での主キー順 
        '   CTKIND : 顧客種別 CT番号
        '   "N00X" : 0～9の番号 例)N001
        '-------------------------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="CTKIND", Order:=0)> Public Int_CustomerKind As Integer = 26

        ''' <summary>
        ''' Same shape as CT025 plus Address2 and one extra field at N012. Together these push
        ''' Bikou1 through Memo to N013 to N017, two numbers later than in CT025.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N001", Order:=1)> Public Str_No As String = Nothing            '出荷者NO'管理用 主キー
        <System.Xml.Serialization.XmlElement(ElementName:="N002", Order:=2)> Public Str_Name1 As String = Nothing          '出荷者名1
        <System.Xml.Serialization.XmlElement(ElementName:="N003", Order:=3)> Public Str_Name2 As String = Nothing          '出荷者名2
        <System.Xml.Serialization.XmlElement(ElementName:="N004", Order:=4)> Public Str_Furigana As String = Nothing       '出荷者フリガナ
        <System.Xml.Serialization.XmlElement(ElementName:="N005", Order:=5)> Public Str_ZipCode As String = Nothing         '出荷者郵便番号           
        <System.Xml.Serialization.XmlElement(ElementName:="N006", Order:=6)> Public Str_Address1 As String = Nothing        '出荷者住所１
        ''' <summary>
        ''' Among the customer classes here, only this one declares Address2; CT025 and CT027 go
        ''' straight from Address1 to Address3.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N007", Order:=7)> Public Str_Address2 As String = Nothing        '出荷者住所２
        <System.Xml.Serialization.XmlElement(ElementName:="N008", Order:=8)> Public Str_Address3 As String = Nothing        '出荷者住所３
        <System.Xml.Serialization.XmlElement(ElementName:="N009", Order:=9)> Public Str_Tel_1 As String = Nothing           '電話番号(1)
        <System.Xml.Serialization.XmlElement(ElementName:="N010", Order:=10)> Public Str_Tel_2 As String = Nothing          '電話番号(2)
        <System.Xml.Serialization.XmlElement(ElementName:="N011", Order:=11)> Public Str_Tel_3 As String = Nothing          '電話番号(3)
        ''' <summary>
        ''' Occupies N012 between the third phone number and the first remark; in CT025 and CT027
        ''' the same Order slot holds Bikou1.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N012", Order:=12)> Public Str_Tax As String = Nothing            'FAX
        <System.Xml.Serialization.XmlElement(ElementName:="N013", Order:=13)> Public Str_Bikou1 As String = Nothing         '備考１
        <System.Xml.Serialization.XmlElement(ElementName:="N014", Order:=14)> Public Str_Bikou2 As String = Nothing         '備考２
        <System.Xml.Serialization.XmlElement(ElementName:="N015", Order:=15)> Public Str_URL As String = Nothing            'URL
        <System.Xml.Serialization.XmlElement(ElementName:="N016", Order:=16)> Public Str_EMail As String = Nothing          'E-mail
        ''' <summary>
        ''' Memo ends at Order 17 here against 15 in CT025 and CT027, so a loop over N001 upward
        ''' must use each class's own upper bound.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N017", Order:=17)> Public Str_Memo As String = Nothing           'メモ　掲示板を利用する場合はこちらに記入する。
        '999
        <System.Xml.Serialization.XmlElement(ElementName:="N999", Order:=999)> Public Int_UseKind As Integer = Nothing      '状態 0=有効 1=不要 9=削除 

        '----- NSD固定情報 --------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="INPUTDATE", Order:=1000)> Public Date_DataInputLastDay As Date = Nothing          '(YYYY/MM/DD) 入力日

        ''' <summary>
        ''' Same shallow copy as the CT025 Clone; with only immutable strings and value types in
        ''' this class, the copy is independent of the original.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerYupackOtodokeInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerYupackOtodokeInfo)
        End Function

        ''' <summary>
        ''' Forwards to the typed Clone so both ways of copying produce the same result.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
    ''' <summary>
    ''' NSDテーブル 郵パック請求先種別インフォメーションテーブル
    ''' </summary>
    <System.Xml.Serialization.XmlRoot(ElementName:="CT027")> _
    Public Class NSDTbl_CustomerYupackIrainushiInfo
        Implements ICloneable
        '----- NSDフィールド情報 --------------------------------------------
        '    定義順 = XmlElementの Order に指定した番号
        '    表示順 = Form上などに表示する場合の順
        '       N00X は VB での主キー順 
        '   CTKIND : 顧客種別 CT番号
        '   "N00X" : 0～9の番号 例)N001
        '-------------------------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="CTKIND", Order:=0)> Public Int_CustomerKind As Integer = 27

        ''' <summary>
        ''' Field names and element numbers match CT025 one for one, N001 to N015 with no Address2,
        ''' so values can be moved between the two types field by field; only the root name and the
        ''' CTKIND default differ.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N001", Order:=1)> Public Str_No As String = Nothing            '請求者NO'管理用 主キー
        <System.Xml.Serialization.XmlElement(ElementName:="N002", Order:=2)> Public Str_Name1 As String = Nothing          '請求者名1
        <System.Xml.Serialization.XmlElement(ElementName:="N003", Order:=3)> Public Str_Name2 As String = Nothing          '請求者名2
        <System.Xml.Serialization.XmlElement(ElementName:="N004", Order:=4)> Public Str_Furigana As String = Nothing       '請求者フリガナ
        <System.Xml.Serialization.XmlElement(ElementName:="N005", Order:=5)> Public Str_ZipCode As String = Nothing         '請求者郵便番号           
        <System.Xml.Serialization.XmlElement(ElementName:="N006", Order:=6)> Public Str_Address1 As String = Nothing        '請求者住所１
        <System.Xml.Serialization.XmlElement(ElementName:="N007", Order:=7)> Public Str_Address3 As String = Nothing        '請求者住所３
        <System.Xml.Serialization.XmlElement(ElementName:="N008", Order:=8)> Public Str_Tel_1 As String = Nothing           '電話番号　1
        <System.Xml.Serialization.XmlElement(ElementName:="N009", Order:=9)> Public Str_Tel_2 As String = Nothing           '電話番号　2
        <System.Xml.Serialization.XmlElement(ElementName:="N010", Order:=10)> Public Str_Tel_3 As String = Nothing          '電話番号　3
        <System.Xml.Serialization.XmlElement(ElementName:="N011", Order:=11)> Public Str_Bikou1 As String = Nothing         '備考１
        <System.Xml.Serialization.XmlElement(ElementName:="N012", Order:=12)> Public Str_Bikou2 As String = Nothing         '備考２
        <System.Xml.Serialization.XmlElement(ElementName:="N013", Order:=13)> Public Str_URL As String = Nothing            'URL
        <System.Xml.Serialization.XmlElement(ElementName:="N014", Order:=14)> Public Str_EMail As String = Nothing          'E-mail
        <System.Xml.Serialization.XmlElement(ElementName:="N015", Order:=15)> Public Str_Memo As String = Nothing           'メモ　掲示板を利用する場合はこちらに記入する。
        '999
        <System.Xml.Serialization.XmlElement(ElementName:="N999", Order:=999)> Public Int_UseKind As Integer = Nothing      '状態 0=有効 1=不要 9=削除 

        '----- NSD固定情報 --------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="INPUTDATE", Order:=1000)> Public Date_DataInputLastDay As Date = Nothing          '(YYYY/MM/DD) 入力日

        ''' <summary>
        ''' Shallow copy like the other Clone methods; no field here refers to mutable data, so
        ''' nothing is shared that could change under either object.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerYupackIrainushiInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerYupackIrainushiInfo)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
    ''' <summary>
    ''' NSDテーブル 顧客 お届け先表インフォメーションテーブル
    ''' </summary>
    <System.Xml.Serialization.XmlRoot(ElementName:="CT028")> _
    Public Class NSDTbl_CustomerOtodokeListInfo
        Implements ICloneable
        '----- NSDフィールド情報 --------------------------------------------
        '    定義順 = XmlElementの Order に指定した番号
        '    表示順 = Form上などに表示する場合の順
        '       N00X は VB での主キー順 
        '   CTKIND : 顧客種別 CT番号
        '   "N00X" : 0～9の番号 例)N001
        '-------------------------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="CTKIND", Order:=0)> Public Int_CustomerKind As Integer = 2

        ''' <summary>
        ''' Only N001, N002 and N009 are declared as data fields, leaving Orders 3 to 8 unused,
        ''' which the serializer accepts because it only sorts by Order.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N001", Order:=1)> Public Str_No As String = Nothing                 '顧客NO'管理用 主キー
        ''' <summary>
        ''' An array with XmlElement is written as repeated N002 elements directly under CT028, with
        ''' no wrapper element, and a Nothing array writes none. On reading, the repeated elements
        ''' are collected back into a new array in document order. For example, three IDs produce
        ''' three consecutive N002 elements just before N009.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N002", Order:=2)> Public Str_OtodokeID() As String = Nothing         'お届け先ID()= (CT003)
        <System.Xml.Serialization.XmlElement(ElementName:="N009", Order:=9)> Public Str_Memo As String = Nothing                'メモ　掲示板を利用する場合はこちらに記入する。

        '999
        <System.Xml.Serialization.XmlElement(ElementName:="N999", Order:=999)> Public Int_UseKind As Integer = Nothing           '状態 0=有効 1=不要 9=削除 

        '----- NSD固定情報 --------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="LPID", Order:=1000)> Public Int64_LinkDataParentID As Long = Nothing '【挿入】リンクデータ 親ID
        ''' <summary>
        ''' Date is a value type, so unlike the strings this element is always written. Left at
        ''' Nothing it holds Date.MinValue and serializes as 0001-01-01T00:00:00. The LPID Long
        ''' above it behaves the same way, written as 0 when unset.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="INPUTDATE", Order:=1001)> Public Date_DataInputLastDay As Date = Nothing          '(YYYY/MM/DD) 入力日

        ''' <summary>
        ''' MemberwiseClone copies only the reference held in Str_OtodokeID, so the clone and the
        ''' original share one array. Setting Str_OtodokeID(0) on either changes both, while
        ''' assigning a new array to one leaves the other alone.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerOtodokeListInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerOtodokeListInfo)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class

#End Region

#Region " GOODS(GT) NSDテーブル "

    ''' <summary>
    ''' NSDテーブル 商品共通
    ''' </summary>
    <System.Xml.Serialization.XmlRoot(ElementName:="GT001")> _
    Public Class NSDTbl_GoodsCommonInfo
        Implements ICloneable

        '----- NSDフィールド情報 --------------------------------------------
        '    定義順 = XmlElementの Order に指定した番号
        '    表示順 = Form上などに表示する場合の順
        '       N00X は VB での主キー順 
        '   GTKIND : 商品種別 GT番号
        '   "N00X" : 0～9の番号 例)N001
        '-------------------------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="GTKIND", Order:=0)> Public Int_GoodsKind As Integer = 1

        ''' <summary>
        ''' As in the customer tables, N001 is the key field, but the kind element before it is
        ''' GTKIND rather than CTKIND, so goods and customer records differ in both root name and
        ''' kind element name.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N001", Order:=1)> Public Str_No As String = Nothing                      '商品NO'管理用 主キー
        <System.Xml.Serialization.XmlElement(ElementName:="N002", Order:=2)> Public Str_RName As String = Nothing                   '中黒（・）を利用すると検索が便利
        ''' <summary>
        ''' All prices and quantities are strings, so Nothing or an empty text is possible. Any
        ''' arithmetic needs a parse step by the caller, since this class neither converts nor
        ''' checks them.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N003", Order:=3)> Public Str_GenkaTanka1 As String = Nothing              '下限4位3位四捨五入100
        <System.Xml.Serialization.XmlElement(ElementName:="N004", Order:=4)> Public Str_GenkaTanka2 As String = Nothing              '原価単価（英数・税抜）
        <System.Xml.Serialization.XmlElement(ElementName:="N005", Order:=5)> Public Str_GenkaTanka3 As String = Nothing              '原価単価（英数・税抜）
        <System.Xml.Serialization.XmlElement(ElementName:="N006", Order:=6)> Public Str_GenkaTanka4 As String = Nothing              '原価単価（英数・税抜）
        <System.Xml.Serialization.XmlElement(ElementName:="N007", Order:=7)> Public Str_GenkaTanka5 As String = Nothing              '原価単価（英数・税抜）
        ''' <summary>
        ''' Tanka, Irisuu and TankaIrisuu repeat as triples for five tiers, three element numbers
        ''' each. For example, tier 1 uses N008 to N010, tier 2 uses N011 to N013, and tier 5 uses
        ''' N020 to N022.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N008", Order:=8)> Public Str_Tanka1 As String = Nothing                   '単価（２）税抜（英数）
        ''' <summary>
        ''' Only tier 1's quantity has a non-Nothing default. A new record, or one read from XML
        ''' without N009, keeps "1", while tiers 2 to 5 stay Nothing when absent.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N009", Order:=9)> Public Str_Irisuu1 As String = "1"                     '入数（英数）
        <System.Xml.Serialization.XmlElement(ElementName:="N010", Order:=10)> Public Str_TankaIrisuu1 As String = Nothing            '単価（３）税抜（英数）                                    
        <System.Xml.Serialization.XmlElement(ElementName:="N011", Order:=11)> Public Str_Tanka2 As String = Nothing                  '単価（２）税抜（英数）
        <System.Xml.Serialization.XmlElement(ElementName:="N012", Order:=12)> Public Str_Irisuu2 As String = Nothing                 '入数（英数）
        <System.Xml.Serialization.XmlElement(ElementName:="N013", Order:=13)> Public Str_TankaIrisuu2 As String = Nothing            '単価（３）税込（英数）                                    
        <System.Xml.Serialization.XmlElement(ElementName:="N014", Order:=14)> Public Str_Tanka3 As String = Nothing                  '単価（２）税抜（英数）
        <System.Xml.Serialization.XmlElement(ElementName:="N015", Order:=15)> Public Str_Irisuu3 As String = Nothing                 '入数（英数）
        <System.Xml.Serialization.XmlElement(ElementName:="N016", Order:=16)> Public Str_TankaIrisuu3 As String = Nothing            '単価（３）税込（英数）                                    
        <System.Xml.Serialization.XmlElement(ElementName:="N017", Order:=17)> Public Str_Tanka4 As String = Nothing                  '単価（２）税抜（英数）
        <System.Xml.Serialization.XmlElement(ElementName:="N018", Order:=18)> Public Str_Irisuu4 As String = Nothing                 '入数（英数）
        <System.Xml.Serialization.XmlElement(ElementName:="N019", Order:=19)> Public Str_TankaIrisuu4 As String = Nothing            '単価（３）税込（英数）                                    
        <System.Xml.Serialization.XmlElement(ElementName:="N020", Order:=20)> Public Str_Tanka5 As String = Nothing                  '単価（２）税抜（英数）
        <System.Xml.Serialization.XmlElement(ElementName:="N021", Order:=21)> Public Str_Irisuu5 As String = Nothing                 '入数（英数）
        <System.Xml.Serialization.XmlElement(ElementName:="N022", Order:=22)> Public Str_TankaIrisuu5 As String = Nothing            '単価（３）税込（英数）                                    
        ''' <summary>
        ''' Defaults to the string "0", which is also what a record read from XML without N023
        ''' keeps, since the deserializer builds the object through the constructor and the
        ''' initializer runs first.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N023", Order:=23)> Public Str_TaxKind As String = "0"                     '税込抜金額区分
        ''' <summary>
        ''' Three classification IDs at N024 to N026, each held as a free string with no link to
        ''' another record enforced here.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N024", Order:=24)> Public Str_Bunrui1ID As String = Nothing               '分類ID
        <System.Xml.Serialization.XmlElement(ElementName:="N025", Order:=25)> Public Str_Bunrui2ID As String = Nothing               '分類ID
        <System.Xml.Serialization.XmlElement(ElementName:="N026", Order:=26)> Public Str_Bunrui3ID As String = Nothing               '分類ID
        <System.Xml.Serialization.XmlElement(ElementName:="N027", Order:=27)> Public Str_Memo As String = Nothing                   '掲示板　メモ
        ''' <summary>
        ''' Here the use-kind is N028 at Order 28, written right after the data fields, where the
        ''' other classes use N999; a reader looking for N999 in a GT001 record will not find it.
        ''' The explicit 0 equals what Nothing would give an Integer.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N028", Order:=28)> Public Int_UseKind As Integer = 0                     '状態 0=有効 1=不要 9=削除 

        '----- NSD固定情報 --------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="LID", Order:=1000)> Public Int64_LinkDataID() As Long = Nothing          '【反映】リンク情報 子 (配列長=Number)
        ''' <summary>
        ''' Order 1001 puts the input date after the LID elements at Order 1000. The LID array
        ''' writes one LID element per entry and none when Nothing; the date is always written, as
        ''' 0001-01-01T00:00:00 when never set.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="INPUTDATE", Order:=1001)> Public Date_DataInputLastDay As Date = Nothing '(YYYY/MM/DD) 入力日

        ''' <summary>
        ''' Shallow copy: Int64_LinkDataID is an array, so the clone shares it with the original and
        ''' element edits through either object show in both.
        ''' </summary>
        Public Function Clone() As NSDTbl_GoodsCommonInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsCommonInfo)
        End Function

        ''' <summary>
        ''' Forwards to the typed Clone, so ICloneable callers get the same shallow copy, shared
        ''' link array included.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create instances while
        ''' reading; this empty one supplies it and leaves every field at its initializer.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 商品 消費税
        ''' </summary>
        Public Enum NSD_GoodsTaxKbn
            ''' <summary>
            ''' Non-taxable kinds use 11 to 13 and taxable kinds use 21 to 23.
            ''' </summary>
            Tax_Excluded_1 = 11             '非課税 商品
            ''' <summary>
            ''' The tens digit alone separates the two groups: 12 \ 10 = 1 for a non-taxable kind
            ''' and 22 \ 10 = 2 for a taxable one. The units digit, 1 to 3, lines up each
            ''' non-taxable member with the taxable member at the same position.
            ''' </summary>
            Tax_Excluded_2 = 12             '非課税 送料
            Tax_Excluded_3 = 13             '非課税 介護料
            ''' <summary>
            ''' The three taxable members share one trailing comment, so only their values 21, 22
            ''' and 23 tell them apart.
            ''' </summary>
            Tax_Included_1 = 21             '課税　込込
            Tax_Included_2 = 22             '課税　込込
            Tax_Included_3 = 23             '課税　込込
        End Enum

    End Class
    ''' <summary>
    ''' NSDテーブル 百科事典１
    ''' </summary>
    <System.Xml.Serialization.XmlRoot(ElementName:="GT010")> _
    Public Class NSDTbl_GoodsHyakaten1Info
        Implements ICloneable

        '----- NSDフィールド情報 --------------------------------------------
        '    定義順 = XmlElementの Order に指定した番号
        '    表示順 = Form上などに表示する場合の順
        '       N00X は VB での主キー順 
        '   GTKIND : 商品種別 GT番号
        '   "N00X" : 0～9の番号 例)N001
        '-------------------------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="GTKIND", Order:=0)> Public Int_GoodsKind As Integer = 10

        ''' <summary>
        ''' GT010 to GT015 share one frame: GTKIND equal to the root number, data fields from N001,
        ''' Memo at N990, use-kind at N999, LPID at Order 1000 and INPUTDATE at 1001. Only the data
        ''' fields in between differ.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N001", Order:=1)> Public Str_No As String = Nothing           '商品NO'管理用 主キー
        <System.Xml.Serialization.XmlElement(ElementName:="N002", Order:=2)> Public Str_HinName As String = Nothing      '品名
        <System.Xml.Serialization.XmlElement(ElementName:="N003", Order:=3)> Public Str_A As String = Nothing             'Aマーク等
        <System.Xml.Serialization.XmlElement(ElementName:="N004", Order:=4)> Public Str_Unit As String = Nothing          '規格　単位
        <System.Xml.Serialization.XmlElement(ElementName:="N005", Order:=5)> Public Str_Hikiai As String = Nothing        '引　安
        <System.Xml.Serialization.XmlElement(ElementName:="N006", Order:=6)> Public Str_MeisaiD As String = Nothing       '明細Ｄ 値引 前受
        <System.Xml.Serialization.XmlElement(ElementName:="N007", Order:=7)> Public Str_Bikou As String = Nothing         '備考
        ''' <summary>
        ''' DGetCode is the last data field in every goods class from GT010 on, but its element
        ''' number varies: N008 here and in GT011, N007 in GT012, N009 in GT013, and N006 in GT014
        ''' and GT015.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N008", Order:=8)> Public Str_DGetCode As String = Nothing     'データ取得コード
        '999
        <System.Xml.Serialization.XmlElement(ElementName:="N990", Order:=990)> Public Str_Memo As String = Nothing        'メモ
        '999
        <System.Xml.Serialization.XmlElement(ElementName:="N999", Order:=999)> Public Int_UseKind As Integer = Nothing    '状態 0=有効 1=不要 9=削除 

        '----- NSD固定情報 --------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="LPID", Order:=1000)> Public Int64_LinkDataParentID As Long = Nothing          '【挿入】リンクデータ 親ID
        ''' <summary>
        ''' LPID above is a Long, always written and 0 when unset, so an unset parent link reads
        ''' back as 0 rather than as an absent value. The date follows at Order 1001.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="INPUTDATE", Order:=1001)> Public Date_DataInputLastDay As Date = Nothing          '(YYYY/MM/DD) 入力日

        ''' <summary>
        ''' Shallow copy; this class has no array or other mutable reference field, so the copy is
        ''' fully independent.
        ''' </summary>
        Public Function Clone() As NSDTbl_GoodsHyakaten1Info
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsHyakaten1Info)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
    ''' <summary>
    ''' NSDテーブル 百科事典２
    ''' </summary>
    <System.Xml.Serialization.XmlRoot(ElementName:="GT011")> _
    Public Class NSDTbl_GoodsHyakaten02Info
        Implements ICloneable

        '----- NSDフィールド情報 --------------------------------------------
        '    定義順 = XmlElementの Order に指定した番号
        '    表示順 = Form上などに表示する場合の順
        '       N00X は VB での主キー順 
        '   GTKIND : 商品種別 GT番号
        '   "N00X" : 0～9の番号 例)N001
        '-------------------------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="GTKIND", Order:=0)> Public Int_GoodsKind As Integer = 11

        ''' <summary>
        ''' Same count of data fields as GT010, N001 to N008, but with different fields at N003,
        ''' N005 and N006, so records of the two roots cannot be mapped by element name alone.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N001", Order:=1)> Public Str_No As String = Nothing                  '商品NO'管理用 主キー
        <System.Xml.Serialization.XmlElement(ElementName:="N002", Order:=2)> Public Str_HinName As String = Nothing             '品名
        <System.Xml.Serialization.XmlElement(ElementName:="N003", Order:=3)> Public Str_SCode As String = Nothing                '規格　単位
        <System.Xml.Serialization.XmlElement(ElementName:="N004", Order:=4)> Public Str_Unit As String = Nothing                 '規格　単位
        <System.Xml.Serialization.XmlElement(ElementName:="N005", Order:=5)> Public Str_Check As String = Nothing                '（チェック）
        <System.Xml.Serialization.XmlElement(ElementName:="N006", Order:=6)> Public Str_MeisaiBikou As String = Nothing          '明細備考
        <System.Xml.Serialization.XmlElement(ElementName:="N007", Order:=7)> Public Str_Bikou As String = Nothing                '備考
        <System.Xml.Serialization.XmlElement(ElementName:="N008", Order:=8)> Public Str_DGetCode As String = Nothing            'データ取得コード

        '999
        <System.Xml.Serialization.XmlElement(ElementName:="N990", Order:=990)> Public Str_Memo As String = Nothing        'メモ
        '999
        <System.Xml.Serialization.XmlElement(ElementName:="N999", Order:=999)> Public Int_UseKind As Integer = Nothing    '状態 0=有効 1=不要 9=削除 

        '----- NSD固定情報 --------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="LPID", Order:=1000)> Public Int64_LinkDataParentID As Long = Nothing          '【挿入】リンクデータ 親ID
        ''' <summary>
        ''' XmlSerializer writes a Date as an xs:dateTime string, so a value assigned with a time
        ''' part keeps that time in the XML even though only a date is meant to be kept here.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="INPUTDATE", Order:=1001)> Public Date_DataInputLastDay As Date = Nothing          '(YYYY/MM/DD) 入力日

        ''' <summary>
        ''' Same shallow-copy behavior as the other goods classes; all fields are strings or value
        ''' types.
        ''' </summary>
        Public Function Clone() As NSDTbl_GoodsHyakaten02Info
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsHyakaten02Info)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
    ''' <summary>
    ''' NSDテーブル 家具
    ''' </summary>
    <System.Xml.Serialization.XmlRoot(ElementName:="GT012")> _
    Public Class NSDTbl_GoodsKaguInfo
        Implements ICloneable

        '----- NSDフィールド情報 --------------------------------------------
        '    定義順 = XmlElementの Order に指定した番号
        '    表示順 = Form上などに表示する場合の順
        '       N00X は VB での主キー順 
        '   GTKIND : 商品種別 GT番号
        '   "N00X" : 0～9の番号 例)N001
        '-------------------------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="GTKIND", Order:=0)> Public Int_GoodsKind As Integer = 12

        ''' <summary>
        ''' Only seven data fields, N001 to N007, so DGetCode sits one number earlier than in GT010
        ''' and GT011.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N001", Order:=1)> Public Str_No As String = Nothing                  '商品NO'管理用 主キー
        <System.Xml.Serialization.XmlElement(ElementName:="N002", Order:=2)> Public Str_HinName As String = Nothing             '品名
        <System.Xml.Serialization.XmlElement(ElementName:="N003", Order:=3)> Public Str_Kikaku As String = Nothing              '規格
        <System.Xml.Serialization.XmlElement(ElementName:="N004", Order:=4)> Public Str_Reference As String = Nothing          '参考
        <System.Xml.Serialization.XmlElement(ElementName:="N005", Order:=5)> Public Str_MeisaiBikou As String = Nothing         '明細備考
        <System.Xml.Serialization.XmlElement(ElementName:="N006", Order:=6)> Public Str_Bikou As String = Nothing               '備考
        <System.Xml.Serialization.XmlElement(ElementName:="N007", Order:=7)> Public Str_DGetCode As String = Nothing           'データ取得コード

        '999
        <System.Xml.Serialization.XmlElement(ElementName:="N990", Order:=990)> Public Str_Memo As String = Nothing        'メモ
        '999
        <System.Xml.Serialization.XmlElement(ElementName:="N999", Order:=999)> Public Int_UseKind As Integer = Nothing    '状態 0=有効 1=不要 9=削除 

        '----- NSD固定情報 --------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="LPID", Order:=1000)> Public Int64_LinkDataParentID As Long = Nothing          '【挿入】リンクデータ 親ID
        ''' <summary>
        ''' An unset date reads back as Date.MinValue, so a test for "never set" compares against
        ''' Date.MinValue, which for a Date is the same as comparing with Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="INPUTDATE", Order:=1001)> Public Date_DataInputLastDay As Date = Nothing          '(YYYY/MM/DD) 入力日

        ''' <summary>
        ''' Shallow copy; nothing in this class is shared between the copy and the original that
        ''' could change in place.
        ''' </summary>
        Public Function Clone() As NSDTbl_GoodsKaguInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsKaguInfo)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
    ''' <summary>
    ''' NSDテーブル 貸物
    ''' </summary>
    <System.Xml.Serialization.XmlRoot(ElementName:="GT013")> _
    Public Class NSDTbl_GoodsKashiInfo
        Implements ICloneable

        '----- NSDフィールド情報 --------------------------------------------
        '    定義順 = XmlElementの Order に指定した番号
        '    表示順 = Form上などに表示する場合の順
        '       N00X は VB での主キー順 
        '   GTKIND : 商品種別 GT番号
        '   "N00X" : 0～9の番号 例)N001
        '-------------------------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="GTKIND", Order:=0)> Public Int_GoodsKind As Integer = 13

        ''' <summary>
        ''' The widest data block among GT010 to GT015, N001 to N009, with two content fields at
        ''' N004 and N005 before the reference and remark fields.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N001", Order:=1)> Public Str_No As String = Nothing              '商品NO'管理用 主キー
        <System.Xml.Serialization.XmlElement(ElementName:="N002", Order:=2)> Public Str_HinName As String = Nothing         '品名
        <System.Xml.Serialization.XmlElement(ElementName:="N003", Order:=3)> Public Str_CommonCode As String = Nothing      '共通コード
        <System.Xml.Serialization.XmlElement(ElementName:="N004", Order:=4)> Public Str_Content1 As String = Nothing      '内容
        <System.Xml.Serialization.XmlElement(ElementName:="N005", Order:=5)> Public Str_Content2 As String = Nothing      '内容
        <System.Xml.Serialization.XmlElement(ElementName:="N006", Order:=6)> Public Str_Reference As String = Nothing      '参考
        <System.Xml.Serialization.XmlElement(ElementName:="N007", Order:=7)> Public Str_MeisaiBikou As String = Nothing     '明細備考
        <System.Xml.Serialization.XmlElement(ElementName:="N008", Order:=8)> Public Str_Bikou As String = Nothing           '備考
        <System.Xml.Serialization.XmlElement(ElementName:="N009", Order:=9)> Public Str_DGetCode As String = Nothing        'データ取得コード

        '999
        <System.Xml.Serialization.XmlElement(ElementName:="N990", Order:=990)> Public Str_Memo As String = Nothing        'メモ
        '999
        <System.Xml.Serialization.XmlElement(ElementName:="N999", Order:=999)> Public Int_UseKind As Integer = Nothing    '状態 0=有効 1=不要 9=削除 

        '----- NSD固定情報 --------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="LPID", Order:=1000)> Public Int64_LinkDataParentID As Long = Nothing          '【挿入】リンクデータ 親ID
        ''' <summary>
        ''' INPUTDATE has to keep a larger Order than LPID. Swapping their Order values would swap
        ''' their positions in the written XML, and readers that expect LPID first would see a
        ''' different element sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="INPUTDATE", Order:=1001)> Public Date_DataInputLastDay As Date = Nothing          '(YYYY/MM/DD) 入力日

        ''' <summary>
        ''' Shallow copy; all fields here are strings or value types, so no state is shared with the
        ''' original.
        ''' </summary>
        Public Function Clone() As NSDTbl_GoodsKashiInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsKashiInfo)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
    ''' <summary>
    ''' NSDテーブル 業務用機器
    ''' </summary>
    <System.Xml.Serialization.XmlRoot(ElementName:="GT014")> _
    Public Class NSDTbl_GoodsGyousaiInfo
        Implements ICloneable

        '----- NSDフィールド情報 --------------------------------------------
        '    定義順 = XmlElementの Order に指定した番号
        '    表示順 = Form上などに表示する場合の順
        '       N00X は VB での主キー順 
        '   GTKIND : 商品種別 GT番号
        '   "N00X" : 0～9の番号 例)N001
        '-------------------------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="GTKIND", Order:=0)> Public Int_GoodsKind As Integer = 14

        ''' <summary>
        ''' GT014 and GT015 declare the same data fields at the same element numbers, N001 to N006.
        ''' Their field names differ at N004, but the XML shape is identical because the element
        ''' names, not the field names, appear in it.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N001", Order:=1)> Public Str_No As String = Nothing              '商品NO'管理用 主キー
        <System.Xml.Serialization.XmlElement(ElementName:="N002", Order:=2)> Public Str_HinName As String = Nothing         '品名
        <System.Xml.Serialization.XmlElement(ElementName:="N003", Order:=3)> Public Str_Reference As String = Nothing      '共通コード
        ''' <summary>
        ''' Renaming this field would not change the XML, since ElementName fixes the element to
        ''' N004; changing ElementName instead would leave previously written N004 values unread.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N004", Order:=4)> Public Str_MisaiBikou As String = Nothing     '明細備考
        <System.Xml.Serialization.XmlElement(ElementName:="N005", Order:=5)> Public Str_Bikou As String = Nothing          '備考
        <System.Xml.Serialization.XmlElement(ElementName:="N006", Order:=6)> Public Str_DGetCode As String = Nothing        'データ取得コード

        '999
        <System.Xml.Serialization.XmlElement(ElementName:="N990", Order:=990)> Public Str_Memo As String = Nothing        'メモ
        '999
        <System.Xml.Serialization.XmlElement(ElementName:="N999", Order:=999)> Public Int_UseKind As Integer = Nothing    '状態 0=有効 1=不要 9=削除 

        '----- NSD固定情報 --------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="LPID", Order:=1000)> Public Int64_LinkDataParentID As Long = Nothing          '【挿入】リンクデータ 親ID
        ''' <summary>
        ''' Same always-written Date as in the other goods classes; 0001-01-01T00:00:00 in the XML
        ''' means the date was never set.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="INPUTDATE", Order:=1001)> Public Date_DataInputLastDay As Date = Nothing          '(YYYY/MM/DD) 入力日

        ''' <summary>
        ''' Shallow copy; no field here holds a mutable reference, so the two objects can be edited
        ''' separately.
        ''' </summary>
        Public Function Clone() As NSDTbl_GoodsGyousaiInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsGyousaiInfo)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
    ''' <summary>
    ''' NSDテーブル 学校Ｃ級
    ''' </summary>
    <System.Xml.Serialization.XmlRoot(ElementName:="GT015")> _
    Public Class NSDTbl_GoodsTypeCInfo
        Implements ICloneable

        '----- NSDフィールド情報 --------------------------------------------
        '    定義順 = XmlElementの Order に指定した番号
        '    表示順 = Form上などに表示する場合の順
        '       N00X は VB での主キー順 
        '   GTKIND : 商品種別 GT番号
        '   "N00X" : 0～9の番号 例)N001
        '-------------------------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="GTKIND", Order:=0)> Public Int_GoodsKind As Integer = 15

        ''' <summary>
        ''' Same element layout as GT014. Only the XmlRoot GT015 and the GTKIND default of 15
        ''' differ, so serialized records of the two differ in root name and kind value.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="N001", Order:=1)> Public Str_No As String = Nothing              '商品NO'管理用 主キー
        <System.Xml.Serialization.XmlElement(ElementName:="N002", Order:=2)> Public Str_HinName As String = Nothing         '品名
        <System.Xml.Serialization.XmlElement(ElementName:="N003", Order:=3)> Public Str_Reference As String = Nothing      '共通コード
        <System.Xml.Serialization.XmlElement(ElementName:="N004", Order:=4)> Public Str_MeisaiBikou As String = Nothing     '明細備考
        <System.Xml.Serialization.XmlElement(ElementName:="N005", Order:=5)> Public Str_Bikou As String = Nothing          '備考
        <System.Xml.Serialization.XmlElement(ElementName:="N006", Order:=6)> Public Str_DGetCode As String = Nothing        'データ取得コード

        '999
        <System.Xml.Serialization.XmlElement(ElementName:="N990", Order:=990)> Public Str_Memo As String = Nothing        'メモ
        '999
        <System.Xml.Serialization.XmlElement(ElementName:="N999", Order:=999)> Public Int_UseKind As Integer = Nothing    '状態 0=有効 1=不要 9=削除 

        '----- NSD固定情報 --------------------------------------------------
        <System.Xml.Serialization.XmlElement(ElementName:="LPID", Order:=1000)> Public Int64_LinkDataParentID As Long = Nothing          '【挿入】リンクデータ 親ID
        <System.Xml.Serialization.XmlElement(ElementName:="INPUTDATE", Order:=1001)> Public Date_DataInputLastDay As Date = Nothing          '(YYYY/MM/DD) 入力日

        ''' <summary>
        ''' Shallow copy like every other Clone in this class; all fields are strings or value
        ''' types.
        ''' </summary>
        Public Function Clone() As NSDTbl_GoodsTypeCInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsTypeCInfo)
        End Function

        ''' <summary>
        ''' Forwards to the typed Clone, so both copying paths produce the same object.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class

#End Region

#Region " ORDER(RH) NSDテーブル "

#End Region

End Class
