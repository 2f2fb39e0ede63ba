' Defines one record type for each product kind of an order-management constant table, nested in
' the partial NSDSystemTable class, each serialized by XmlSerializer under its own root, GT010 to
' GT023. Each type holds a kind number that defaults to the digits of its root name and a
' kind-specific run of string columns from N001. Each type ends with the same block: memo (N990),
' use kind (N999), parent link ID (LPID) and input-complete date (INPUTDATE). Each type has a
' typed Clone built on MemberwiseClone and a private ICloneable.Clone that forwards to it, so both
' routes return the same copy.
Imports System.Xml.Serialization

Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "発注管理_定数テーブル"

    ''' <summary>
    ''' 定数テーブル商品種類情報テーブル
    ''' </summary>
    <XmlRoot(ElementName:="GT010")>
    Public Class NSDTbl_GoodsHyakaten1Info
        Implements ICloneable

        ''' <summary>商品種類</summary>
        <XmlElement(ElementName:="GTKIND", Order:=0)>
        Public Int_GoodsKind As Integer = 10

        ''' <summary>N001</summary>
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing

        ''' <summary>N002</summary>
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_HinName As String = Nothing

        ''' <summary>N003</summary>
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_A As String = Nothing

        ''' <summary>N004</summary>
        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_Unit As String = Nothing

        ''' <summary>N005</summary>
        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_Hikiai As String = Nothing

        ''' <summary>N006</summary>
        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_MeisaiD As String = Nothing

        ''' <summary>N007</summary>
        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_Bikou As String = Nothing

        ''' <summary>N008</summary>
        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_DGetCode As String = Nothing

        ''' <summary>N990</summary>
        <XmlElement(ElementName:="N990", Order:=990)>
        Public Str_Memo As String = Nothing

        ''' <summary>N999</summary>
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0

        ''' <summary>親データリンクID</summary>
        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Int64 = 0

        ''' <summary>データ入力完了日</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' クローンを作成します
        ''' </summary>
        Public Shadows Function Clone() As NSDTbl_GoodsHyakaten1Info
            ' MemberwiseClone returns a shallow copy whose runtime type is always that of Me, so
            ' the DirectCast cannot fail; a subclass instance calling this also casts to the base
            ' type. Every field here is Integer, Int64, Date or String, so assigning Str_No on the
            ' clone leaves the source's Str_No unchanged. A field of a mutable reference type
            ' added later would be shared by both copies.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsHyakaten1Info)
        End Function
        ''' <summary>
        ''' Because it is Private and bound by Implements, this member is reachable only through an
        ''' ICloneable reference. Code holding the concrete type sees only the typed Clone above.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Forwarding to the typed Clone keeps a single copy routine, so any change to Clone
            ' also changes what ICloneable callers receive. The typed result widens to Object with
            ' no conversion.
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' 定数テーブル商品種類情報テーブル
    ''' </summary>
    <XmlRoot(ElementName:="GT011")>
    Public Class NSDTbl_GoodsHyakaten02Info
        Implements ICloneable

        ''' <summary>商品種類</summary>
        <XmlElement(ElementName:="GTKIND", Order:=0)>
        Public Int_GoodsKind As Integer = 11

        ''' <summary>N001</summary>
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing

        ''' <summary>N002</summary>
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_HinName As String = Nothing

        ''' <summary>N003</summary>
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_SCode As String = Nothing

        ''' <summary>N004</summary>
        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_Unit As String = Nothing

        ''' <summary>N005</summary>
        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_Check As String = Nothing

        ''' <summary>N006</summary>
        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_MeisaiBikou As String = Nothing

        ''' <summary>N007</summary>
        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_Bikou As String = Nothing

        ''' <summary>N008</summary>
        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_DGetCode As String = Nothing

        ''' <summary>N990</summary>
        <XmlElement(ElementName:="N990", Order:=990)>
        Public Str_Memo As String = Nothing

        ''' <summary>N999</summary>
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0

        ''' <summary>親データリンクID</summary>
        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Int64 = 0

        ''' <summary>データ入力完了日</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' クローンを作成します
        ''' </summary>
        Public Shadows Function Clone() As NSDTbl_GoodsHyakaten02Info
            ' The copy also carries Int_GoodsKind, so a clone keeps whatever kind its source held.
            ' That is 11 by default, or any other value read from a GTKIND element. Nothing here
            ' re-derives the kind from the type.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsHyakaten02Info)
        End Function
        ''' <summary>
        ''' The name ICloneable_Clone is only a private label. The Implements clause, not the name,
        ''' links it to ICloneable.Clone, so renaming the function leaves the interface mapping
        ''' intact.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Returning Me.Clone() instead of calling MemberwiseClone a second time keeps one copy
            ' path. The result is never Nothing, since MemberwiseClone always yields a new object.
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' 定数テーブル商品種類情報テーブル
    ''' </summary>
    <XmlRoot(ElementName:="GT012")>
    Public Class NSDTbl_GoodsKaguInfo
        Implements ICloneable

        ''' <summary>商品種類</summary>
        <XmlElement(ElementName:="GTKIND", Order:=0)>
        Public Int_GoodsKind As Integer = 12

        ''' <summary>N001</summary>
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing

        ''' <summary>N002</summary>
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_HinName As String = Nothing

        ''' <summary>N003</summary>
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_Kikaku As String = Nothing

        ''' <summary>N004</summary>
        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_Reference As String = Nothing

        ''' <summary>N005</summary>
        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_MeisaiBikou As String = Nothing

        ''' <summary>N006</summary>
        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_Bikou As String = Nothing

        ''' <summary>N007</summary>
        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_DGetCode As String = Nothing

        ''' <summary>N990</summary>
        <XmlElement(ElementName:="N990", Order:=990)>
        Public Str_Memo As String = Nothing

        ''' <summary>N999</summary>
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0

        ''' <summary>親データリンクID</summary>
        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Int64 = 0

        ''' <summary>データ入力完了日</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' クローンを作成します
        ''' </summary>
        Public Shadows Function Clone() As NSDTbl_GoodsKaguInfo
            ' XmlSerializer builds this object through the implicit parameterless constructor, so
            ' field initializers run first and Int_GoodsKind starts at 12. A GT012 document with
            ' no GTKIND element therefore leaves it at 12, and this clone copies that value.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsKaguInfo)
        End Function
        ''' <summary>
        ''' This delegates to the typed Clone; interface callers must cast the Object result
        ''' back to NSDTbl_GoodsKaguInfo.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' The private member and the public Clone have different names, so Me.Clone() binds to
            ' the typed function and not back to this one; the call does not recurse.
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' 定数テーブル商品種類情報テーブル
    ''' </summary>
    <XmlRoot(ElementName:="GT013")>
    Public Class NSDTbl_GoodsKashiInfo
        Implements ICloneable

        ''' <summary>商品種類</summary>
        <XmlElement(ElementName:="GTKIND", Order:=0)>
        Public Int_GoodsKind As Integer = 13

        ''' <summary>N001</summary>
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing

        ''' <summary>N002</summary>
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_HinName As String = Nothing

        ''' <summary>N003</summary>
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_CommonCode As String = Nothing

        ''' <summary>N004</summary>
        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_Content1 As String = Nothing

        ''' <summary>N005</summary>
        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_Content2 As String = Nothing

        ''' <summary>N006</summary>
        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_Reference As String = Nothing

        ''' <summary>N007</summary>
        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_MeisaiBikou As String = Nothing

        ''' <summary>N008</summary>
        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_Bikou As String = Nothing

        ''' <summary>N009</summary>
        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_DGetCode As String = Nothing

        ''' <summary>N990</summary>
        <XmlElement(ElementName:="N990", Order:=990)>
        Public Str_Memo As String = Nothing

        ''' <summary>N999</summary>
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0

        ''' <summary>親データリンクID</summary>
        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Int64 = 0

        ''' <summary>データ入力完了日</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' クローンを作成します
        ''' </summary>
        Public Shadows Function Clone() As NSDTbl_GoodsKashiInfo
            ' Order values on this type run 0 to 9 and then 990, 999, 1000 and 1001. XmlSerializer
            ' uses only their relative order, so a new column given an Order from 10 to 989 lands
            ' before N990 without renumbering the trailing four. The copy made here does not
            ' depend on Order at all.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsKashiInfo)
        End Function
        ''' <summary>
        ''' An ICloneable caller gets an Object whose runtime type is NSDTbl_GoodsKashiInfo, so a
        ''' TypeOf check or a DirectCast to that class succeeds on the result.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' When Order is set on any serialized member, XmlSerializer requires it on all of
            ' them. A field added to this class without its own Order makes serializing the type
            ' throw InvalidOperationException. Clone still copies such a field, because
            ' MemberwiseClone ignores attributes.
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' 定数テーブル商品種類情報テーブル
    ''' </summary>
    <XmlRoot(ElementName:="GT014")>
    Public Class NSDTbl_GoodsGyousaiInfo
        Implements ICloneable

        ''' <summary>商品種類</summary>
        <XmlElement(ElementName:="GTKIND", Order:=0)>
        Public Int_GoodsKind As Integer = 14

        ''' <summary>N001</summary>
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing

        ''' <summary>N002</summary>
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_HinName As String = Nothing

        ''' <summary>N003</summary>
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_Reference As String = Nothing

        ''' <summary>N004</summary>
        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_MisaiBikou As String = Nothing

        ''' <summary>N005</summary>
        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_Bikou As String = Nothing

        ''' <summary>N006</summary>
        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_DGetCode As String = Nothing

        ''' <summary>N990</summary>
        <XmlElement(ElementName:="N990", Order:=990)>
        Public Str_Memo As String = Nothing

        ''' <summary>N999</summary>
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0

        ''' <summary>親データリンクID</summary>
        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Int64 = 0

        ''' <summary>データ入力完了日</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' クローンを作成します
        ''' </summary>
        Public Shadows Function Clone() As NSDTbl_GoodsGyousaiInfo
            ' Every field of this GT014 row is copied as is, including its six N-columns and the
            ' trailing block. A String that was Nothing stays Nothing in the copy, and
            ' XmlSerializer leaves it out of the output. The Integer, Int64 and Date fields are
            ' always written; Date_DataInputLastDay is written as Date.MinValue when it was never
            ' set.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsGyousaiInfo)
        End Function
        ''' <summary>
        ''' A variable typed as NSDTbl_GoodsGyousaiInfo binds x.Clone() to the typed Clone.
        ''' DirectCast(x, ICloneable).Clone() lands here instead.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Both routes therefore produce identical shallow copies, and any change made to the
            ' typed Clone reaches interface callers without editing this line.
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' 定数テーブル商品種類情報テーブル
    ''' </summary>
    <XmlRoot(ElementName:="GT015")>
    Public Class NSDTbl_GoodsTypeCInfo
        Implements ICloneable

        ''' <summary>商品種類</summary>
        <XmlElement(ElementName:="GTKIND", Order:=0)>
        Public Int_GoodsKind As Integer = 15

        ''' <summary>N001</summary>
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing

        ''' <summary>N002</summary>
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_HinName As String = Nothing

        ''' <summary>N003</summary>
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_Reference As String = Nothing

        ''' <summary>N004</summary>
        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_MeisaiBikou As String = Nothing

        ''' <summary>N005</summary>
        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_Bikou As String = Nothing

        ''' <summary>N006</summary>
        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_DGetCode As String = Nothing

        ''' <summary>N990</summary>
        <XmlElement(ElementName:="N990", Order:=990)>
        Public Str_Memo As String = Nothing

        ''' <summary>N999</summary>
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0

        ''' <summary>親データリンクID</summary>
        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Int64 = 0

        ''' <summary>データ入力完了日</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' クローンを作成します
        ''' </summary>
        Public Shadows Function Clone() As NSDTbl_GoodsTypeCInfo
            ' Shadows hides any member named Clone that this type could inherit. Because the
            ' return type is NSDTbl_GoodsTypeCInfo, callers get a typed copy, so
            ' row.Clone().Str_Reference compiles with no cast.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsTypeCInfo)
        End Function
        ''' <summary>
        ''' The Implements clause maps this private function to ICloneable.Clone, so it must stay
        ''' parameterless and return Object to satisfy the interface.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' The copy's Int_GoodsKind equals the source's: 15 unless a GTKIND element or a caller
            ' assigned another value.
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' 定数テーブル商品種類情報テーブル
    ''' </summary>
    <XmlRoot(ElementName:="GT016")>
    Public Class NSDTbl_GoodsTypeEInfo
        Implements ICloneable

        ''' <summary>商品種類</summary>
        <XmlElement(ElementName:="GTKIND", Order:=0)>
        Public Int_GoodsKind As Integer = 16

        ''' <summary>N001</summary>
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing

        ''' <summary>N002</summary>
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_HinName As String = Nothing

        ''' <summary>N003</summary>
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_KataBan As String = Nothing

        ''' <summary>N004</summary>
        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_Code As String = Nothing

        ''' <summary>N005</summary>
        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_HatyuNo As String = Nothing

        ''' <summary>N006</summary>
        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_MeisaiCheck As String = Nothing

        ''' <summary>N007</summary>
        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_MeisaiTekiyou As String = Nothing

        ''' <summary>N008</summary>
        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_Bikou As String = Nothing

        ''' <summary>N009</summary>
        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_DGetCode As String = Nothing

        ''' <summary>N990</summary>
        <XmlElement(ElementName:="N990", Order:=990)>
        Public Str_Memo As String = Nothing

        ''' <summary>N999</summary>
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0

        ''' <summary>親データリンクID</summary>
        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Int64 = 0

        ''' <summary>データ入力完了日</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' クローンを作成します
        ''' </summary>
        Public Shadows Function Clone() As NSDTbl_GoodsTypeEInfo
            ' Strings are immutable, so source and copy may point at the same string instances
            ' without being linked. Setting Str_HatyuNo on the copy rebinds only the copy's field.
            ' The Date and numeric fields are value types and are copied outright: LPID 42 on the
            ' source reads 42 on the clone until either one is reassigned.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsTypeEInfo)
        End Function
        ''' <summary>
        ''' This delegates to the typed Clone; interface callers must cast the Object result
        ''' back to NSDTbl_GoodsTypeEInfo.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' MemberwiseClone does not run constructors, so the returned copy's Int_GoodsKind is
            ' the source's current value and is not reset to the initializer's 16.
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' 定数テーブル商品種類情報テーブル
    ''' </summary>
    <XmlRoot(ElementName:="GT018")>
    Public Class NSDTbl_GoodsSportsInfo
        Implements ICloneable

        ''' <summary>商品種類</summary>
        <XmlElement(ElementName:="GTKIND", Order:=0)>
        Public Int_GoodsKind As Integer = 18

        ''' <summary>N001</summary>
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing

        ''' <summary>N002</summary>
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_HinName As String = Nothing

        ''' <summary>N003</summary>
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_Hinban As String = Nothing

        ''' <summary>N004</summary>
        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_Kikaku As String = Nothing

        ''' <summary>N005</summary>
        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_Size1 As String = Nothing

        ''' <summary>N006</summary>
        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_Size2 As String = Nothing

        ''' <summary>N007</summary>
        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_Size3 As String = Nothing

        ''' <summary>N008</summary>
        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_Size4 As String = Nothing

        ''' <summary>N009</summary>
        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_Tani As String = Nothing

        ''' <summary>N010</summary>
        <XmlElement(ElementName:="N010", Order:=10)>
        Public Str_Kuran As String = Nothing

        ''' <summary>N011</summary>
        <XmlElement(ElementName:="N011", Order:=11)>
        Public Str_MeisaiBikou As String = Nothing

        ''' <summary>N012</summary>
        <XmlElement(ElementName:="N012", Order:=12)>
        Public Str_Bikou As String = Nothing

        ''' <summary>N013</summary>
        <XmlElement(ElementName:="N013", Order:=13)>
        Public Str_DGetCode As String = Nothing

        ''' <summary>N990</summary>
        <XmlElement(ElementName:="N990", Order:=990)>
        Public Str_Memo As String = Nothing

        ''' <summary>N999</summary>
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0

        ''' <summary>親データリンクID</summary>
        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Int64 = 0

        ''' <summary>データ入力完了日</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' クローンを作成します
        ''' </summary>
        Public Shadows Function Clone() As NSDTbl_GoodsSportsInfo
            ' This type has the longest run of N-columns in the file, N001 to N013 with Order 1 to
            ' 13. MemberwiseClone copies them without naming them, so a field added to the class
            ' is copied with no change to this line.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsSportsInfo)
        End Function
        ''' <summary>
        ''' Code holding only an ICloneable reference reaches this member. The Object it returns has
        ''' runtime type NSDTbl_GoodsSportsInfo, so a TypeOf test against that class is True for the
        ''' result.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Int_UseKind, Int64_LinkDataParentID and Date_DataInputLastDay are copied with
            ' everything else, so a copy keeps its source's parent link ID and input date. A
            ' caller that needs a detached record has to reassign them itself.
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' 定数テーブル商品種類情報テーブル
    ''' </summary>
    <XmlRoot(ElementName:="GT019")>
    Public Class NSDTbl_GoodsTurnaroundInfo
        Implements ICloneable

        ''' <summary>商品種類</summary>
        <XmlElement(ElementName:="GTKIND", Order:=0)>
        Public Int_GoodsKind As Integer = 19

        ''' <summary>N001</summary>
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing

        ''' <summary>N002</summary>
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_HinName As String = Nothing

        ''' <summary>N003</summary>
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_Kikaku As String = Nothing

        ''' <summary>N004</summary>
        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_SCode As String = Nothing

        ''' <summary>N005</summary>
        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_Color As String = Nothing

        ''' <summary>N006</summary>
        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_Size As String = Nothing

        ''' <summary>N007</summary>
        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_Tani As String = Nothing

        ''' <summary>N008</summary>
        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_MeisaiBikou As String = Nothing

        ''' <summary>N009</summary>
        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_DGetCode As String = Nothing

        ''' <summary>N990</summary>
        <XmlElement(ElementName:="N990", Order:=990)>
        Public Str_Memo As String = Nothing

        ''' <summary>N999</summary>
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0

        ''' <summary>親データリンクID</summary>
        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Int64 = 0

        ''' <summary>データ入力完了日</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' クローンを作成します
        ''' </summary>
        Public Shadows Function Clone() As NSDTbl_GoodsTurnaroundInfo
            ' XmlSerializer writes fields in ascending Order. A serialized GT019 row therefore
            ' starts with GTKIND, then N001 to N009, then N990, N999, LPID and INPUTDATE, whatever
            ' order the fields appear in the class text. Cloning leaves that sequence unchanged.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsTurnaroundInfo)
        End Function
        ''' <summary>
        ''' Although this function is Private, ICloneable.Clone calls reach it through the interface
        ''' map, so its access level does not restrict interface callers.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Each call returns a new object, so two calls give two distinct copies and
            ' ReferenceEquals on them is False.
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' 定数テーブル商品種類情報テーブル
    ''' </summary>
    <XmlRoot(ElementName:="GT020")>
    Public Class NSDTbl_GoodsGaldenexInfo
        Implements ICloneable

        ''' <summary>商品種類</summary>
        <XmlElement(ElementName:="GTKIND", Order:=0)>
        Public Int_GoodsKind As Integer = 20

        ''' <summary>N001</summary>
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing

        ''' <summary>N002</summary>
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_HinName As String = Nothing

        ''' <summary>N003</summary>
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_Cool As String = Nothing

        ''' <summary>N990</summary>
        <XmlElement(ElementName:="N990", Order:=990)>
        Public Str_Memo As String = Nothing

        ''' <summary>N999</summary>
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0

        ''' <summary>親データリンクID</summary>
        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Int64 = 0

        ''' <summary>データ入力完了日</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' クローンを作成します
        ''' </summary>
        Public Shadows Function Clone() As NSDTbl_GoodsGaldenexInfo
            ' With only three N-columns this GT020 row is one of the smallest, but the copy rule
            ' is the same: a field-by-field shallow copy whose runtime type matches the source, so
            ' the cast to NSDTbl_GoodsGaldenexInfo always succeeds.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsGaldenexInfo)
        End Function
        ''' <summary>
        ''' This type exposes ICloneable.Clone only through a reference typed as ICloneable; there
        ''' is no public member of that name.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' The typed copy widens to Object on return. No boxing occurs, because the class is a
            ' reference type.
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' 定数テーブル商品種類情報テーブル
    ''' </summary>
    <XmlRoot(ElementName:="GT021")>
    Public Class NSDTbl_GoodsSagawaInfo
        Implements ICloneable

        ''' <summary>商品種類</summary>
        <XmlElement(ElementName:="GTKIND", Order:=0)>
        Public Int_GoodsKind As Integer = 21

        ''' <summary>N001</summary>
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing

        ''' <summary>N002</summary>
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_HinName As String = Nothing

        ''' <summary>N003</summary>
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_Waremono As String = Nothing

        ''' <summary>N004</summary>
        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_Seimitu As String = Nothing

        ''' <summary>N005</summary>
        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_Syokuhin As String = Nothing

        ''' <summary>N006</summary>
        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_Sonota As String = Nothing

        ''' <summary>N007</summary>
        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_Cool As String = Nothing

        ''' <summary>N008</summary>
        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_YouryouKbn As String = Nothing

        ''' <summary>N009</summary>
        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_Youryou As String = Nothing

        ''' <summary>N990</summary>
        <XmlElement(ElementName:="N990", Order:=990)>
        Public Str_Memo As String = Nothing

        ''' <summary>N999</summary>
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0

        ''' <summary>親データリンクID</summary>
        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Int64 = 0

        ''' <summary>データ入力完了日</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' クローンを作成します
        ''' </summary>
        Public Shadows Function Clone() As NSDTbl_GoodsSagawaInfo
            ' The GT021 columns N001 to N009 are all Strings, so the clone may share their string
            ' instances with the source. That sharing cannot carry changes across, because editing
            ' one row's Str_YouryouKbn always means assigning a new string to that row's field.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsSagawaInfo)
        End Function
        ''' <summary>
        ''' This delegates to the typed Clone; interface callers must cast the Object result
        ''' back to NSDTbl_GoodsSeinouInfo's sibling type, NSDTbl_GoodsSagawaInfo.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' The copy's Int_GoodsKind is the source's value, 21 by default to match the GT021
            ' root. It is taken from the source and not from the field initializer, because
            ' MemberwiseClone calls no constructor.
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' 定数テーブル商品種類情報テーブル
    ''' </summary>
    <XmlRoot(ElementName:="GT022")>
    Public Class NSDTbl_GoodsSeinouInfo
        Implements ICloneable

        ''' <summary>商品種類</summary>
        <XmlElement(ElementName:="GTKIND", Order:=0)>
        Public Int_GoodsKind As Integer = 22

        ''' <summary>N001</summary>
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing

        ''' <summary>N002</summary>
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_HinName As String = Nothing

        ''' <summary>N990</summary>
        <XmlElement(ElementName:="N990", Order:=990)>
        Public Str_Memo As String = Nothing

        ''' <summary>N999</summary>
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0

        ''' <summary>親データリンクID</summary>
        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Int64 = 0

        ''' <summary>データ入力完了日</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' クローンを作成します
        ''' </summary>
        Public Shadows Function Clone() As NSDTbl_GoodsSeinouInfo
            ' This GT022 type has the fewest columns in the file, only N001 and N002 before the
            ' trailing block. Its Order values go 0, 1, 2 and then 990, 999, 1000, 1001, and the
            ' clone copies all seven fields unchanged.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsSeinouInfo)
        End Function
        ''' <summary>
        ''' The Implements clause binds this function to ICloneable.Clone. Renaming the class means
        ''' changing the typed return and the DirectCast in Clone, but this line stays as it is.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' A clone is a detached snapshot: a later change to the source's Str_Memo or
            ' Int_UseKind is not seen by the copy, and the reverse also holds.
            Return Me.Clone()
        End Function

    End Class

    ''' <summary>
    ''' 定数テーブル商品種類情報テーブル
    ''' </summary>
    <XmlRoot(ElementName:="GT023")>
    Public Class NSDTbl_GoodsYubinInfo
        Implements ICloneable

        ''' <summary>商品種類</summary>
        <XmlElement(ElementName:="GTKIND", Order:=0)>
        Public Int_GoodsKind As Integer = 23

        ''' <summary>N001</summary>
        <XmlElement(ElementName:="N001", Order:=1)>
        Public Str_No As String = Nothing

        ''' <summary>N002</summary>
        <XmlElement(ElementName:="N002", Order:=2)>
        Public Str_HinBan As String = Nothing

        ''' <summary>N003</summary>
        <XmlElement(ElementName:="N003", Order:=3)>
        Public Str_HinName As String = Nothing

        ''' <summary>N004</summary>
        <XmlElement(ElementName:="N004", Order:=4)>
        Public Str_Color As String = Nothing

        ''' <summary>N005</summary>
        <XmlElement(ElementName:="N005", Order:=5)>
        Public Str_Size As String = Nothing

        ''' <summary>N006</summary>
        <XmlElement(ElementName:="N006", Order:=6)>
        Public Str_Cool As String = Nothing

        ''' <summary>N007</summary>
        <XmlElement(ElementName:="N007", Order:=7)>
        Public Str_Waremono As String = Nothing

        ''' <summary>N008</summary>
        <XmlElement(ElementName:="N008", Order:=8)>
        Public Str_Namamono As String = Nothing

        ''' <summary>N009</summary>
        <XmlElement(ElementName:="N009", Order:=9)>
        Public Str_Bin As String = Nothing

        ''' <summary>N010</summary>
        <XmlElement(ElementName:="N010", Order:=10)>
        Public Str_Sakasama As String = Nothing

        ''' <summary>N011</summary>
        <XmlElement(ElementName:="N011", Order:=11)>
        Public Str_Shitazumi As String = Nothing

        ''' <summary>N012</summary>
        <XmlElement(ElementName:="N012", Order:=12)>
        Public Str_Security As String = Nothing

        ''' <summary>N990</summary>
        <XmlElement(ElementName:="N990", Order:=990)>
        Public Str_Memo As String = Nothing

        ''' <summary>N999</summary>
        <XmlElement(ElementName:="N999", Order:=999)>
        Public Int_UseKind As Integer = 0

        ''' <summary>親データリンクID</summary>
        <XmlElement(ElementName:="LPID", Order:=1000)>
        Public Int64_LinkDataParentID As Int64 = 0

        ''' <summary>データ入力完了日</summary>
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As Date = Nothing

        ''' <summary>
        ''' クローンを作成します
        ''' </summary>
        Public Shadows Function Clone() As NSDTbl_GoodsYubinInfo
            ' In this GT023 type Str_HinBan sits at N002 and Str_HinName at N003, one slot later
            ' than Str_HinName in the other types. Code that maps columns by N-number rather than
            ' by field name must treat this kind separately. Clone copies by field and is
            ' unaffected.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_GoodsYubinInfo)
        End Function
        ''' <summary>
        ''' The ICloneable bridge lets this row be copied by code that knows only the interface. The
        ''' result's runtime type is NSDTbl_GoodsYubinInfo.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Completes the chain: ICloneable.Clone calls the typed Clone, which calls
            ' MemberwiseClone, and the single new object passes back up unchanged.
            Return Me.Clone()
        End Function

    End Class

#End Region

End Class
