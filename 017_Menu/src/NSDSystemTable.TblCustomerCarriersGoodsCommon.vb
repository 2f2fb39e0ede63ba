' Holds the record types nested in NSDSystemTable that XmlSerializer writes to and reads from
' short-tagged XML. They cover customer entries of kinds 20 to 27, a customer list entry of kind
' 2, and a goods entry with cost and price tiers. Each class marked with XmlRoot fixes its root
' tag (CT021 to CT028, GT001) and gives every field an element name and an Order, so the kind
' element comes first, the numbered N elements follow in rising order, and the input date comes
' last. Every class offers a typed Clone built on MemberwiseClone and routes ICloneable.Clone to
' it, so copies are shallow. The kind code set in each initializer or constructor is what tells
' apart records that share the same element layout.
Imports System.Xml
Imports System.Xml.Serialization

Partial Public Class NSDSystemTable

#Region "データテーブル定義情報"

    Partial Public Class NSDTbl_CustomerGaldenexIrainushiInfo : Implements ICloneable

        ''' <summary>
        ''' Sets the customer kind to 20 and puts every other field back to its empty value, so a
        ''' new instance starts with no number, names, address, phones or notes and with use kind 0.
        ''' </summary>
        Public Sub New()
            Int_CustomerKind = 20
            Str_No = Nothing
            Str_Name1 = Nothing
            Str_Name2 = Nothing
            Str_Furigana = Nothing
            Str_ZipCode = Nothing
            Str_Address1 = Nothing
            Str_Address3 = Nothing
            Str_Tel_1 = Nothing
            Str_Tel_2 = Nothing
            Str_Tel_3 = Nothing
            Str_Bikou1 = Nothing
            Str_Bikou2 = Nothing
            Str_URL = Nothing
            Str_EMail = Nothing
            Str_Memo = Nothing
            Int_UseKind = 0
            ' For a Date, Nothing is the type's default value (midnight, January 1 of year 1), not
            ' a null, so an entry whose input date was never set still carries that minimum date.
            Date_DataInputLastDay = Nothing
        End Sub

        ''' <summary>
        ''' MemberwiseClone copies each field value into a new instance of the same type; any field
        ''' holding a reference type ends up shared between the original and the copy.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerGaldenexIrainushiInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerGaldenexIrainushiInfo)
        End Function
        ''' <summary>
        ''' The ICloneable method is private, so callers holding the concrete type see only the
        ''' typed Clone, while callers going through ICloneable get the same copy returned as
        ''' Object.
        ''' </summary>
        Private Function Object_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' Customer entry of kind 21 with a single address pair (N006, N007) and no tax element.
    ''' Element names are position codes rather than field names, so a field can be renamed without
    ''' affecting stored XML, but changing an ElementName or Order stops existing files from loading
    ''' into that field.
    ''' </summary>
    <XmlRoot(ElementName:="CT021")>
    Public Class NSDTbl_CustomerGaldenexNouenInfo : Implements ICloneable
        ''' <summary>
        ''' The serializer creates the object first, which sets the initializer value 21, and then
        ''' overwrites it with whatever CTKIND holds in the file; a file without CTKIND therefore
        ''' loads as kind 21.
        ''' </summary>
        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind% = 21
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No$ = Nothing
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_Name1$ = Nothing
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_Name2$ = Nothing
        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_Furigana$ = Nothing
        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_ZipCode$ = Nothing
        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_Address1$ = Nothing
        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_Address3$ = Nothing
        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_Tel_1$ = Nothing
        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_Tel_2$ = Nothing
        <XmlElement(ElementName:="N010", Order:=10)>
        Public Str_Tel_3$ = Nothing
        <XmlElement(ElementName:="N011", Order:=11)>
        Public Str_Bikou1$ = Nothing
        <XmlElement(ElementName:="N012", Order:=12)>
        Public Str_Bikou2$ = Nothing
        <XmlElement(ElementName:="N013", Order:=13)>
        Public Str_URL$ = Nothing
        <XmlElement(ElementName:="N014", Order:=14)>
        Public Str_EMail$ = Nothing
        <XmlElement(ElementName:="N015", Order:=15)>
        Public Str_Memo$ = Nothing
        ''' <summary>
        ''' Use kind sits at Order 999, after every numbered element, so more N elements with orders
        ''' 16 to 998 can be added without renumbering N999 or INPUTDATE.
        ''' </summary>
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind% = 0
        ''' <summary>
        ''' The input date is written last, at Order 1000, after the use kind.
        ''' </summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' Every field here is a string, an integer or a Date, so assigning a new value to a field
        ''' of the copy leaves the original untouched.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerGaldenexNouenInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerGaldenexNouenInfo)
        End Function
        Private Function Object_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' Customer entry of kind 22 that adds a second address line and a tax element to the kind 21
    ''' layout. This shifts the later element names: Str_Bikou1 is N011 in CT021 but N013 here, so
    ''' an element name does not map to the same field across these record kinds.
    ''' </summary>
    <XmlRoot(ElementName:="CT022")>
    Public Class NSDTbl_CustomerSagawaOtodokeInfo : Implements ICloneable
        ''' <summary>
        ''' Kind 22 is the default for a new entry and is replaced by the stored CTKIND on load.
        ''' </summary>
        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind% = 22
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No$ = Nothing
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_Name1$ = Nothing
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_Name2$ = Nothing
        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_Furigana$ = Nothing
        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_ZipCode$ = Nothing
        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_Address1$ = Nothing
        ''' <summary>
        ''' Inserting Address2 at N007 moves Address3 to N008 and the three phone fields to N009 to
        ''' N011.
        ''' </summary>
        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_Address2$ = Nothing
        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_Address3$ = Nothing
        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_Tel_1$ = Nothing
        <XmlElement(ElementName:="N010", Order:=10)>
        Public Str_Tel_2$ = Nothing
        <XmlElement(ElementName:="N011", Order:=11)>
        Public Str_Tel_3$ = Nothing

        ''' <summary>
        ''' The tax value is kept as text under N012 and sits between the phones and the notes.
        ''' </summary>
        <XmlElement(ElementName:="N012", Order:=12)>
        Public Str_Tax$ = Nothing
        <XmlElement(ElementName:="N013", Order:=13)>
        Public Str_Bikou1$ = Nothing
        <XmlElement(ElementName:="N014", Order:=14)>
        Public Str_Bikou2$ = Nothing
        <XmlElement(ElementName:="N015", Order:=15)>
        Public Str_URL$ = Nothing
        <XmlElement(ElementName:="N016", Order:=16)>
        Public Str_EMail$ = Nothing
        <XmlElement(ElementName:="N017", Order:=17)>
        Public Str_Memo$ = Nothing
        ''' <summary>
        ''' As in the other customer records, N999 and INPUTDATE keep their places no matter how
        ''' many numbered elements come before them.
        ''' </summary>
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind% = 0
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' Shallow copy; every field is a scalar, a string or a Date, so the copy can be edited
        ''' without affecting the original.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerSagawaOtodokeInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerSagawaOtodokeInfo)
        End Function
        Private Function Object_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' Same layout as the Galdenex Nouen entry (no Address2 and no Tax); only the kind 23 and root
    ''' CT023 differ.
    ''' </summary>
    <XmlRoot(ElementName:="CT023")>
    Public Class NSDTbl_CustomerSagawaIrainushiInfo : Implements ICloneable
        ''' <summary>
        ''' The default kind 23 is the only value this class uses to separate itself from the kind
        ''' 21 and 25 records when the XML is read back.
        ''' </summary>
        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind% = 23
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No$ = Nothing
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_Name1$ = Nothing
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_Name2$ = Nothing
        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_Furigana$ = Nothing
        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_ZipCode$ = Nothing
        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_Address1$ = Nothing
        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_Address3$ = Nothing
        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_Tel_1$ = Nothing
        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_Tel_2$ = Nothing
        <XmlElement(ElementName:="N010", Order:=10)>
        Public Str_Tel_3$ = Nothing
        <XmlElement(ElementName:="N011", Order:=11)>
        Public Str_Bikou1$ = Nothing
        <XmlElement(ElementName:="N012", Order:=12)>
        Public Str_Bikou2$ = Nothing
        <XmlElement(ElementName:="N013", Order:=13)>
        Public Str_URL$ = Nothing
        <XmlElement(ElementName:="N014", Order:=14)>
        Public Str_EMail$ = Nothing
        <XmlElement(ElementName:="N015", Order:=15)>
        Public Str_Memo$ = Nothing
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind% = 0
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' Returns an independent shallow copy; no field here holds a mutable reference.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerSagawaIrainushiInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerSagawaIrainushiInfo)
        End Function
        Private Function Object_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' Customer entry of kind 24, with the same element layout as CT022: Address2 at N007, Tax at
    ''' N012, and the notes, URL, mail and memo at N013 to N017.
    ''' </summary>
    <XmlRoot(ElementName:="CT024")>
    Public Class NSDTbl_CustomerSeinouOtodokeInfo : Implements ICloneable
        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind% = 24
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No$ = Nothing
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_Name1$ = Nothing
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_Name2$ = Nothing
        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_Furigana$ = Nothing
        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_ZipCode$ = Nothing
        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_Address1$ = Nothing
        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_Address2$ = Nothing
        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_Address3$ = Nothing
        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_Tel_1$ = Nothing
        <XmlElement(ElementName:="N010", Order:=10)>
        Public Str_Tel_2$ = Nothing
        <XmlElement(ElementName:="N011", Order:=11)>
        Public Str_Tel_3$ = Nothing

        ''' <summary>
        ''' Tax at N012 means Str_Bikou1 through Str_Memo use N013 to N017 in this record, as in
        ''' CT022 and CT026.
        ''' </summary>
        <XmlElement(ElementName:="N012", Order:=12)>
        Public Str_Tax$ = Nothing
        <XmlElement(ElementName:="N013", Order:=13)>
        Public Str_Bikou1$ = Nothing
        <XmlElement(ElementName:="N014", Order:=14)>
        Public Str_Bikou2$ = Nothing
        <XmlElement(ElementName:="N015", Order:=15)>
        Public Str_URL$ = Nothing
        <XmlElement(ElementName:="N016", Order:=16)>
        Public Str_EMail$ = Nothing
        <XmlElement(ElementName:="N017", Order:=17)>
        Public Str_Memo$ = Nothing
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind% = 0
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' Shallow copy of a record that holds only scalars, strings and a Date.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerSeinouOtodokeInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerSeinouOtodokeInfo)
        End Function
        Private Function Object_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' Customer entry of kind 25, with the same element layout as CT021 and CT023: no Address2, no
    ''' Tax, and the memo at N015.
    ''' </summary>
    <XmlRoot(ElementName:="CT025")>
    Public Class NSDTbl_CustomerSeinouIrainushiInfo : Implements ICloneable
        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind% = 25
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No$ = Nothing
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_Name1$ = Nothing
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_Name2$ = Nothing
        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_Furigana$ = Nothing
        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_ZipCode$ = Nothing
        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_Address1$ = Nothing
        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_Address3$ = Nothing
        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_Tel_1$ = Nothing
        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_Tel_2$ = Nothing
        <XmlElement(ElementName:="N010", Order:=10)>
        Public Str_Tel_3$ = Nothing
        <XmlElement(ElementName:="N011", Order:=11)>
        Public Str_Bikou1$ = Nothing
        <XmlElement(ElementName:="N012", Order:=12)>
        Public Str_Bikou2$ = Nothing
        <XmlElement(ElementName:="N013", Order:=13)>
        Public Str_URL$ = Nothing
        <XmlElement(ElementName:="N014", Order:=14)>
        Public Str_EMail$ = Nothing
        <XmlElement(ElementName:="N015", Order:=15)>
        Public Str_Memo$ = Nothing
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind% = 0
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' Shallow copy; the result has no shared mutable state with the source.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerSeinouIrainushiInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerSeinouIrainushiInfo)
        End Function
        Private Function Object_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' Customer entry of kind 26, with the same layout as CT022 and CT024. Across the customer
    ''' records, the even kinds 22, 24 and 26 carry Address2 and Tax, and the odd kinds 21, 23, 25
    ''' and 27 do not.
    ''' </summary>
    <XmlRoot(ElementName:="CT026")>
    Public Class NSDTbl_CustomerYupackOtodokeInfo : Implements ICloneable
        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind% = 26
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No$ = Nothing
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_Name1$ = Nothing
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_Name2$ = Nothing
        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_Furigana$ = Nothing
        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_ZipCode$ = Nothing
        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_Address1$ = Nothing
        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_Address2$ = Nothing
        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_Address3$ = Nothing
        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_Tel_1$ = Nothing
        <XmlElement(ElementName:="N010", Order:=10)>
        Public Str_Tel_2$ = Nothing
        <XmlElement(ElementName:="N011", Order:=11)>
        Public Str_Tel_3$ = Nothing

        ''' <summary>
        ''' Tax occupies N012 here as well, so the notes start at N013.
        ''' </summary>
        <XmlElement(ElementName:="N012", Order:=12)>
        Public Str_Tax$ = Nothing
        <XmlElement(ElementName:="N013", Order:=13)>
        Public Str_Bikou1$ = Nothing
        <XmlElement(ElementName:="N014", Order:=14)>
        Public Str_Bikou2$ = Nothing
        <XmlElement(ElementName:="N015", Order:=15)>
        Public Str_URL$ = Nothing
        <XmlElement(ElementName:="N016", Order:=16)>
        Public Str_EMail$ = Nothing
        <XmlElement(ElementName:="N017", Order:=17)>
        Public Str_Memo$ = Nothing
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind% = 0
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' Shallow copy; strings and value types keep the copy separate from the original.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerYupackOtodokeInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerYupackOtodokeInfo)
        End Function
        Private Function Object_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' Customer entry of kind 27, with the same layout as CT021, CT023 and CT025 (15 numbered
    ''' elements before N999).
    ''' </summary>
    <XmlRoot(ElementName:="CT027")>
    Public Class NSDTbl_CustomerYupackIrainushiInfo : Implements ICloneable
        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind% = 27
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No$ = Nothing
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_Name1$ = Nothing
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_Name2$ = Nothing
        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_Furigana$ = Nothing
        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_ZipCode$ = Nothing
        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_Address1$ = Nothing
        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_Address3$ = Nothing
        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_Tel_1$ = Nothing
        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_Tel_2$ = Nothing
        <XmlElement(ElementName:="N010", Order:=10)>
        Public Str_Tel_3$ = Nothing
        <XmlElement(ElementName:="N011", Order:=11)>
        Public Str_Bikou1$ = Nothing
        <XmlElement(ElementName:="N012", Order:=12)>
        Public Str_Bikou2$ = Nothing
        <XmlElement(ElementName:="N013", Order:=13)>
        Public Str_URL$ = Nothing
        <XmlElement(ElementName:="N014", Order:=14)>
        Public Str_EMail$ = Nothing
        <XmlElement(ElementName:="N015", Order:=15)>
        Public Str_Memo$ = Nothing
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind% = 0
        <XmlElement(ElementName:="INPUTDATE", Order:=1000)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' Shallow copy of an entry with only scalar, string and Date fields.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerYupackIrainushiInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerYupackIrainushiInfo)
        End Function
        Private Function Object_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' List entry that groups other customer entries by their identifiers. Its kind is 2, outside
    ''' the 20 to 27 range of the single-entry records. The Order values jump from 2 to 9 to 999;
    ''' XmlSerializer only needs them to rise, so the gaps leave room for new elements between them.
    ''' </summary>
    <XmlRoot(ElementName:="CT028")>
    Public Class NSDTbl_CustomerOtodokeListInfo : Implements ICloneable

        <XmlElement(ElementName:="CTKIND", Order:=0)>
        Public Int_CustomerKind% = 2

        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No$ = Nothing
        ''' <summary>
        ''' Because this array has XmlElement rather than XmlArray, each identifier is written as
        ''' its own N002 element with no wrapper; for example, two identifiers produce two
        ''' consecutive N002 elements. While the array is Nothing, no N002 element is written.
        ''' </summary>
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_OtodokeID$() = Nothing
        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_Memo$ = Nothing
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind% = 0

        ''' <summary>
        ''' LPID comes after N999 at Order 1000. A list entry that was never given a parent writes
        ''' LPID as 0.
        ''' </summary>
        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Int64 = 0  '関連している上位のデータ内容

        ''' <summary>
        ''' The input date moves to Order 1001 here because LPID takes 1000.
        ''' </summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' The copy shares the same Str_OtodokeID array as the original, so changing an element
        ''' through one is visible through the other; assign a new array to the copy to separate
        ''' them.
        ''' </summary>
        Public Function Clone() As NSDTbl_CustomerOtodokeListInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_CustomerOtodokeListInfo)
        End Function
        Private Function Object_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' Goods entry of kind 1 under root GT001. It holds five cost prices (N003 to N007), followed
    ''' by five price groups of three elements each, then tax kind, three classification IDs, a memo
    ''' and use kind. Unlike the customer records, use kind is N028 rather than N999.
    ''' </summary>
    <XmlRoot(ElementName:="GT001")>
    Public Class NSDTbl_GoodsCommonInfo : Implements ICloneable

        ''' <summary>
        ''' The kind element is named GTKIND, not CTKIND, and defaults to 1.
        ''' </summary>
        <XmlElement(ElementName:="GTKIND", Order:=0)>
        Public Int_GoodsKind% = 1
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No$ = Nothing
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_RName$ = Nothing
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_GenkaTanka1$ = Nothing
        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_GenkaTanka2$ = Nothing
        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_GenkaTanka3$ = Nothing
        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_GenkaTanka4$ = Nothing
        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_GenkaTanka5$ = Nothing

        ''' <summary>
        ''' Price group k uses N(3k+5) for Tanka, N(3k+6) for Irisuu and N(3k+7) for TankaIrisuu.
        ''' For example, k = 1 gives N008, N009, N010, and k = 5 gives N020, N021, N022.
        ''' </summary>
        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_Tanka1$ = Nothing
        ''' <summary>
        ''' Only the first Irisuu defaults to "1". XmlSerializer omits XmlElement strings that are
        ''' Nothing, so a fresh entry writes N009 but leaves out N012, N015, N018 and N021. A file
        ''' without N009 loads the value "1".
        ''' </summary>
        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_Irisuu1$ = "1"
        <XmlElement(ElementName:="N010", Order:=10)>
        Public Str_TankaIrisuu1$ = Nothing
        <XmlElement(ElementName:="N011", Order:=11)>
        Public Str_Tanka2$ = Nothing
        <XmlElement(ElementName:="N012", Order:=12)>
        Public Str_Irisuu2$ = Nothing
        <XmlElement(ElementName:="N013", Order:=13)>
        Public Str_TankaIrisuu2$ = Nothing
        <XmlElement(ElementName:="N014", Order:=14)>
        Public Str_Tanka3$ = Nothing
        <XmlElement(ElementName:="N015", Order:=15)>
        Public Str_Irisuu3$ = Nothing
        <XmlElement(ElementName:="N016", Order:=16)>
        Public Str_TankaIrisuu3$ = Nothing
        <XmlElement(ElementName:="N017", Order:=17)>
        Public Str_Tanka4$ = Nothing
        <XmlElement(ElementName:="N018", Order:=18)>
        Public Str_Irisuu4$ = Nothing
        <XmlElement(ElementName:="N019", Order:=19)>
        Public Str_TankaIrisuu4$ = Nothing
        <XmlElement(ElementName:="N020", Order:=20)>
        Public Str_Tanka5$ = Nothing
        <XmlElement(ElementName:="N021", Order:=21)>
        Public Str_Irisuu5$ = Nothing
        <XmlElement(ElementName:="N022", Order:=22)>
        Public Str_TankaIrisuu5$ = Nothing

        ''' <summary>
        ''' The tax kind is stored as text with a default of "0". Read it back to an CYRIBEX_GoodsTaxKbn
        ''' value by parsing it as a number. A missing N023 element loads as "0".
        ''' </summary>
        <XmlElement(ElementName:="N023", Order:=23)>
        Public Str_TaxKind$ = "0"    '消費税区分

        ''' <summary>
        ''' The three classification IDs are stored as text in N024 to N026, directly after the tax
        ''' kind.
        ''' </summary>
        <XmlElement(ElementName:="N024", Order:=24)>
        Public Str_Bunrui1ID$ = Nothing             '商品大分類ID (商品単位) 
        <XmlElement(ElementName:="N025", Order:=25)>
        Public Str_Bunrui2ID$ = Nothing             '商品中分類ID (商品単位)
        <XmlElement(ElementName:="N026", Order:=26)>
        Public Str_Bunrui3ID$ = Nothing             '商品小分類ID (商品単位)

        ''' <summary>
        ''' The memo follows the classification IDs at N027. Use kind then takes N028 at Order 28,
        ''' so any new numbered element must go between 28 and the LID order of 1000.
        ''' </summary>
        <XmlElement(ElementName:="N027", Order:=27)>
        Public Str_Memo$ = Nothing
        <XmlElement(ElementName:="N028", Order:=28)>
        Public Int_UseKind% = 0    '使用区分

        ''' <summary>上位データID</summary>
        <XmlElement(ElementName:="LID", Order:=1000)>
        Public Int64_LinkDataID() As Int64 = Nothing
        ''' <summary>
        ''' LID, an Int64 array at Order 1000, is written as one LID element per entry with no
        ''' wrapper, and is left out while Nothing. INPUTDATE follows it at 1001.
        ''' </summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' The copy shares the Int64_LinkDataID array with the original, so changing an element
        ''' through one is visible through the other. All other fields are strings, integers or a
        ''' Date and stay independent.
        ''' </summary>
        Public Function Clone() As NSDTbl_GoodsCommonInfo
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsCommonInfo)
        End Function
        ''' <summary>
        ''' Explicit ICloneable implementation that returns the typed copy as Object.
        ''' </summary>
        Private Function Object_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

#Region "列挙体"

        ''' <summary>
        ''' 商品消費税区分
        ''' </summary>
        Public Enum CYRIBEX_GoodsTaxKbn
            ''' <summary>
            ''' Tax-excluded kinds use the values 11 to 13, and tax-included kinds use 21 to 23.
            ''' </summary>
            Tax_Excluded_1 = 11             '消費税外
            Tax_Excluded_2 = 12
            Tax_Excluded_3 = 13
            ''' <summary>
            ''' No member has the value 0, so a record still holding the default tax kind "0"
            ''' converts to a number that matches none of these names.
            ''' </summary>
            Tax_Included_1 = 21             '消費税込
            Tax_Included_2 = 22             '消費税込
            Tax_Included_3 = 23             '消費税込


        End Enum


#End Region


    End Class
#End Region


End Class
