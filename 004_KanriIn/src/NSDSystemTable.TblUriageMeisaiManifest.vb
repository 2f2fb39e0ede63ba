' Defines four plain data records, nested in the NSDSystemTable partial class, that XmlSerializer
' turns into XML and back: two sales-detail line layouts and two manifest layouts. Each record is
' a set of public fields. Every field except the XmlIgnore one carries an explicit element name
' and Order, so the XML element names and their sequence are fixed by these attributes rather than
' by the field names. Each constructor resets every field to its empty value. Clone copies all
' fields into a new object. Since every field is a String, Integer, Boolean or DateTime, the copy
' shares no mutable state with the original.
Option Explicit On

Partial Public Class NSDSystemTable


#Region "NSDTbl_Uriage_Meisai_Sports_Info"
    ''' <summary>
    ''' One detail line in the layout with four size/quantity pairs. It has no XmlRoot attribute, so
    ''' if it is serialized as a document root, XmlSerializer uses the class name as the root
    ''' element name.
    ''' </summary>
    Public Class NSDTbl_Uriage_Meisai_Sports_Info
        Implements System.ICloneable

        ''' <summary>
        ''' Element names are opaque codes (NM000, NM001, …), so the XML contract lives in these
        ''' attributes. Renaming a field is harmless, but changing an elementName makes existing XML
        ''' leave that field at its default when read back.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="NM000", order:=0)>
        Public Str_DAtamagaki_LinkNo As String

        <System.Xml.Serialization.XmlElement(elementName:="NM001", order:=1)>
        Public Str_GyouNo As String

        <System.Xml.Serialization.XmlElement(elementName:="NM002", order:=2)>
        Public Str_Goods_LinkNo As String

        <System.Xml.Serialization.XmlElement(elementName:="NM003", order:=3)>
        Public Str_HinName As String

        <System.Xml.Serialization.XmlElement(elementName:="NM004", order:=4)>
        Public Str_HinBan As String

        <System.Xml.Serialization.XmlElement(elementName:="NM005", order:=5)>
        Public Str_Size1 As String

        <System.Xml.Serialization.XmlElement(elementName:="NM006", order:=6)>
        Public Str_Kikaku As String

        ''' <summary>
        ''' Sizes and quantities alternate in element order (NM005 size, NM007 quantity, NM008 size,
        ''' NM009 quantity …). NM006 holds Str_Kikaku between the first size and its quantity, so
        ''' the element numbers do not follow a strict pair pattern.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="NM007", order:=7)>
        Public Str_Suu1 As String

        <System.Xml.Serialization.XmlElement(elementName:="NM008", order:=8)>
        Public Str_Size2 As String

        <System.Xml.Serialization.XmlElement(elementName:="NM009", order:=9)>
        Public Str_Suu2 As String

        <System.Xml.Serialization.XmlElement(elementName:="NM010", order:=10)>
        Public Str_Size3 As String

        <System.Xml.Serialization.XmlElement(elementName:="NM011", order:=11)>
        Public Str_Suu3 As String

        <System.Xml.Serialization.XmlElement(elementName:="NM012", order:=12)>
        Public Str_Size4 As String

        <System.Xml.Serialization.XmlElement(elementName:="NM013", order:=13)>
        Public Str_Suu4 As String

        ''' <summary>
        ''' Kept as text alongside the four quantities; nothing in this class recomputes it from
        ''' Str_Suu1 to Str_Suu4.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="NM014", order:=14)>
        Public Str_TotalSuu As String

        <System.Xml.Serialization.XmlElement(elementName:="NM015", order:=15)>
        Public Str_Unit As String

        <System.Xml.Serialization.XmlElement(elementName:="NM016", order:=16)>
        Public Str_Space As String

        <System.Xml.Serialization.XmlElement(elementName:="NM017", order:=17)>
        Public Str_Tanka As String

        <System.Xml.Serialization.XmlElement(elementName:="NM018", order:=18)>
        Public Str_Kin As String

        <System.Xml.Serialization.XmlElement(elementName:="NM019", order:=19)>
        Public Str_Bikou As String

        ''' <summary>
        ''' Three cost-side and three selling-side tax amounts occupy NM020 to NM025, the last
        ''' numbered elements of this layout.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="NM020", order:=20)>
        Public Str_TaxGenkaKin1 As String

        <System.Xml.Serialization.XmlElement(elementName:="NM021", order:=21)>
        Public Str_TaxGenkaKin2 As String

        <System.Xml.Serialization.XmlElement(elementName:="NM022", order:=22)>
        Public Str_TaxGenkaKin3 As String

        <System.Xml.Serialization.XmlElement(elementName:="NM023", order:=23)>
        Public Str_TaxBaikaKin1 As String

        <System.Xml.Serialization.XmlElement(elementName:="NM024", order:=24)>
        Public Str_TaxBaikaKin2 As String

        <System.Xml.Serialization.XmlElement(elementName:="NM025", order:=25)>
        Public Str_TaxBaikaKin3 As String

        '以下検索用項目
        <System.Xml.Serialization.XmlElement(elementName:="NY091", order:=1000)>
        Public Str_Memo As String

        ''' <summary>
        ''' DateTime is a value type, so this element is always written. An unset value appears as
        ''' DateTime.MinValue rather than being omitted the way a Nothing string is.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="INPUTDATE", order:=1001)>
        Public Date_DataInputLastDay As DateTime

        ''' <summary>
        ''' Excluded from XML in both directions, so it survives Clone but is lost on any
        ''' serialize/deserialize round trip.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore>
        Public Str_Goods_ReadNo As String

        ''' <summary>
        ''' Every string starts as Nothing, and XmlSerializer leaves out a Nothing string element
        ''' entirely. A freshly constructed record therefore serializes to little more than
        ''' INPUTDATE.
        ''' </summary>
        Public Sub New()
            Str_DAtamagaki_LinkNo = Nothing
            Str_GyouNo = Nothing
            Str_Goods_LinkNo = Nothing
            Str_HinName = Nothing
            Str_HinBan = Nothing
            Str_Size1 = Nothing
            Str_Kikaku = Nothing
            Str_Suu1 = Nothing
            Str_Size2 = Nothing
            Str_Suu2 = Nothing
            Str_Size3 = Nothing
            Str_Suu3 = Nothing
            Str_Size4 = Nothing
            Str_Suu4 = Nothing
            Str_TotalSuu = Nothing
            Str_Unit = Nothing
            Str_Space = Nothing
            Str_Tanka = Nothing
            Str_Kin = Nothing
            Str_Bikou = Nothing
            Str_TaxGenkaKin1 = Nothing
            Str_TaxGenkaKin2 = Nothing
            Str_TaxGenkaKin3 = Nothing
            Str_TaxBaikaKin1 = Nothing
            Str_TaxBaikaKin2 = Nothing
            Str_TaxBaikaKin3 = Nothing
            Str_Memo = Nothing
            ' Assigning Nothing to a DateTime gives its default, DateTime.MinValue.
            Date_DataInputLastDay = Nothing
            Str_Goods_ReadNo = Nothing
        End Sub

        ''' <summary>
        ''' MemberwiseClone makes a shallow copy. Because every field is an immutable String or a
        ''' value type, changing a field on the copy never affects the original.
        ''' </summary>
        Public Function Clone() As NSDTbl_Uriage_Meisai_Sports_Info
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_Uriage_Meisai_Sports_Info)
        End Function

        ''' <summary>
        ''' Explicit ICloneable implementation; it forwards to the strongly typed Clone so both
        ''' paths return the same kind of copy.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class
#End Region

#Region "NSDTbl_Uriage_Meisai_Turnaround_Info"
    ''' <summary>
    ''' Detail line in a second layout. It reuses element names NM000 to NM003 with the same fields
    ''' as the sports layout, but from NM004 on the same element names carry different fields. XML
    ''' written by one class cannot be read meaningfully into the other.
    ''' </summary>
    Public Class NSDTbl_Uriage_Meisai_Turnaround_Info
        Implements System.ICloneable

        <System.Xml.Serialization.XmlElement(elementName:="NM000", order:=0)>
        Public Str_DAtamagaki_LinkNo As String

        <System.Xml.Serialization.XmlElement(elementName:="NM001", order:=1)>
        Public Str_GyouNo As String

        <System.Xml.Serialization.XmlElement(elementName:="NM002", order:=2)>
        Public Str_Goods_LinkNo As String

        <System.Xml.Serialization.XmlElement(elementName:="NM003", order:=3)>
        Public Str_HinName As String

        ''' <summary>
        ''' NM004 here is Str_Kikaku, while the sports layout puts Str_HinBan under NM004.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="NM004", order:=4)>
        Public Str_Kikaku As String

        <System.Xml.Serialization.XmlElement(elementName:="NM005", order:=5)>
        Public Str_GoodsCode As String

        <System.Xml.Serialization.XmlElement(elementName:="NM006", order:=6)>
        Public Str_Color As String

        ''' <summary>
        ''' Pack quantity, size and case count are stored as separate text values; no multiplication
        ''' into Str_Suu happens in this class.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="NM007", order:=7)>
        Public Str_IriSuu As String

        <System.Xml.Serialization.XmlElement(elementName:="NM008", order:=8)>
        Public Str_Size As String

        <System.Xml.Serialization.XmlElement(elementName:="NM009", order:=9)>
        Public Str_CaseSuu As String

        <System.Xml.Serialization.XmlElement(elementName:="NM010", order:=10)>
        Public Str_Unit As String

        ''' <summary>
        ''' Correction values (Teisei) sit next to the original quantity and amounts: quantity at
        ''' NM011, cost amount at NM017 and selling amount at NM020.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="NM011", order:=11)>
        Public Str_TeiseiSuu As String

        <System.Xml.Serialization.XmlElement(elementName:="NM012", order:=12)>
        Public Str_Suu As String

        <System.Xml.Serialization.XmlElement(elementName:="NM013", order:=13)>
        Public Str_Hikiai As String

        <System.Xml.Serialization.XmlElement(elementName:="NM014", order:=14)>
        Public Str_KBN As String

        ''' <summary>
        ''' Cost unit price and amount, then selling unit price and amount, are stored as text.
        ''' Nothing here parses them or checks that unit price times quantity matches the amount.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="NM015", order:=15)>
        Public Str_GenkaTanka As String

        <System.Xml.Serialization.XmlElement(elementName:="NM016", order:=16)>
        Public Str_GenkaKin As String

        <System.Xml.Serialization.XmlElement(elementName:="NM017", order:=17)>
        Public Str_TeiseiGenkaKin As String

        <System.Xml.Serialization.XmlElement(elementName:="NM018", order:=18)>
        Public Str_BaikaTanka As String

        <System.Xml.Serialization.XmlElement(elementName:="NM019", order:=19)>
        Public Str_BaikaKin As String

        <System.Xml.Serialization.XmlElement(elementName:="NM020", order:=20)>
        Public Str_TeiseiBaikaKin As String

        <System.Xml.Serialization.XmlElement(elementName:="NM021", order:=21)>
        Public Str_Bikou As String

        ''' <summary>
        ''' Because this layout has two more fields before them, the tax amounts start at NM022 here
        ''' instead of NM020.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="NM022", order:=22)>
        Public Str_TaxGenkaKin1 As String

        <System.Xml.Serialization.XmlElement(elementName:="NM023", order:=23)>
        Public Str_TaxGenkaKin2 As String

        <System.Xml.Serialization.XmlElement(elementName:="NM024", order:=24)>
        Public Str_TaxGenkaKin3 As String

        <System.Xml.Serialization.XmlElement(elementName:="NM025", order:=25)>
        Public Str_TaxBaikaKin1 As String

        <System.Xml.Serialization.XmlElement(elementName:="NM026", order:=26)>
        Public Str_TaxBaikaKin2 As String

        <System.Xml.Serialization.XmlElement(elementName:="NM027", order:=27)>
        Public Str_TaxBaikaKin3 As String

        '以下検索用項目
        <System.Xml.Serialization.XmlElement(elementName:="NY091", order:=1000)>
        Public Str_Memo As String

        ''' <summary>
        ''' Written after everything else because of Order 1001. Like the other layout, it is always
        ''' emitted even when unset.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="INPUTDATE", order:=1001)>
        Public Date_DataInputLastDay As DateTime

        ''' <summary>
        ''' Not part of the XML; it lives only in memory and in cloned copies.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore>
        Public Str_Goods_ReadNo As String

        ''' <summary>
        ''' Resets every field. Keep this list in step with the field declarations when adding a
        ''' field, so new instances never carry a stale value.
        ''' </summary>
        Public Sub New()
            Str_DAtamagaki_LinkNo = Nothing
            Str_GyouNo = Nothing
            Str_Goods_LinkNo = Nothing
            Str_HinName = Nothing
            Str_Kikaku = Nothing
            Str_GoodsCode = Nothing
            Str_Color = Nothing
            Str_IriSuu = Nothing
            Str_Size = Nothing
            Str_CaseSuu = Nothing
            Str_Unit = Nothing
            Str_TeiseiSuu = Nothing
            Str_Suu = Nothing
            Str_Hikiai = Nothing
            Str_KBN = Nothing
            Str_GenkaTanka = Nothing
            Str_GenkaKin = Nothing
            Str_TeiseiGenkaKin = Nothing
            Str_BaikaTanka = Nothing
            Str_BaikaKin = Nothing
            Str_TeiseiBaikaKin = Nothing
            Str_Bikou = Nothing
            Str_TaxGenkaKin1 = Nothing
            Str_TaxGenkaKin2 = Nothing
            Str_TaxGenkaKin3 = Nothing
            Str_TaxBaikaKin1 = Nothing
            Str_TaxBaikaKin2 = Nothing
            Str_TaxBaikaKin3 = Nothing
            Str_Memo = Nothing
            Date_DataInputLastDay = Nothing
            Str_Goods_ReadNo = Nothing
        End Sub

        ''' <summary>
        ''' Field-by-field copy. All fields are strings or a DateTime, so the copy is independent of
        ''' the original.
        ''' </summary>
        Public Function Clone() As NSDTbl_Uriage_Meisai_Turnaround_Info
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_Uriage_Meisai_Turnaround_Info)
        End Function

        ''' <summary>
        ''' Lets code that only knows ICloneable obtain the same typed copy.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class
#End Region

#Region "NSDTbl_Manifest_DenpyouKind_Info:マニュフェストー情報"
    ''' <summary>
    ''' XmlRoot fixes the document element to N_Denpyo0, independent of the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlRoot("N_Denpyo0")>
    Public Class NSDTbl_Manifest_DenpyouKind_Info
        Implements System.ICloneable

        ''' <summary>
        ''' The kind code is an Integer, so it is always serialized. The constructor gives it a
        ''' non-zero default taken from Mdl_SystemMain rather than 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="DKIND", order:=0)>
        Public Int_DenpyouKind As Integer

        ''' <summary>
        ''' JDNO, GDAY, RNO, GNAME, ONAME, TNAME, PRNT and INPUTDATE reuse the same element names as
        ''' the waste manifest class below, although at different Order positions there.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="JDNO", order:=1)>
        Public Str_JisyaDenpyouNo As String

        ''' <summary>
        ''' An unset grant day serializes as DateTime.MinValue, not as a missing element.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="GDAY", order:=2)>
        Public Date_GrantDay As DateTime

        <System.Xml.Serialization.XmlElement(elementName:="GNO", order:=3)>
        Public Str_GrantNo As String

        <System.Xml.Serialization.XmlElement(elementName:="RNO", order:=4)>
        Public Str_ReferenceNo As String

        <System.Xml.Serialization.XmlElement(elementName:="GNAME", order:=5)>
        Public Str_Entrepreneur_Name As String

        <System.Xml.Serialization.XmlElement(elementName:="ONAME", order:=6)>
        Public Str_Office_Name As String

        <System.Xml.Serialization.XmlElement(elementName:="TNAME", order:=7)>
        Public Str_Tantousya_Name As String

        ''' <summary>
        ''' A Boolean is always written; False is both the default and the value after construction.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="PRNT", order:=8)>
        Public Bln_DenpyouPrint As Boolean

        <System.Xml.Serialization.XmlElement(elementName:="INPUTDATE", order:=9)>
        Public Date_DataInputLastDay As DateTime

        ''' <summary>
        ''' Starts with the unknown-kind constant from Mdl_SystemMain; every other field is cleared.
        ''' </summary>
        Public Sub New()
            ' The kind is set before any other field, so even an otherwise empty record carries an
            ' explicit kind value.
            Int_DenpyouKind = Mdl_SystemMain.CstIntPub_DStyle_Unknown

            Str_JisyaDenpyouNo = Nothing
            Date_GrantDay = Nothing
            Str_GrantNo = Nothing

            Str_ReferenceNo = Nothing
            Str_Entrepreneur_Name = Nothing
            Str_Office_Name = Nothing
            Str_Tantousya_Name = Nothing
            Bln_DenpyouPrint = False
            Date_DataInputLastDay = Nothing
        End Sub

        ''' <summary>
        ''' Shallow copy. All fields are value types or strings, so the clone can be edited freely.
        ''' </summary>
        Public Function Clone() As NSDTbl_Manifest_DenpyouKind_Info
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_Manifest_DenpyouKind_Info)
        End Function

        ''' <summary>
        ''' Interface form of Clone; it returns the same object the typed method returns.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class
#End Region

#Region "NSDTbl_Manifest_Wastes_Info:マニュフェストー廃棄物"
    ''' <summary>
    ''' Root element N_Denpyo1 separates this manifest from N_Denpyo0 above, even though both
    ''' classes share several element names.
    ''' </summary>
    <System.Xml.Serialization.XmlRoot("N_Denpyo1")>
    Public Class NSDTbl_Manifest_Wastes_Info
        Implements System.ICloneable

        ''' <summary>
        ''' Initialized by the constructor to the waste-manifest kind constant, unlike the other
        ''' manifest class's unknown-kind default.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="DKIND", order:=0)>
        Public Int_DenpyouKind As Integer

        <System.Xml.Serialization.XmlElement(elementName:="JDNO", order:=1)>
        Public Str_JisyaDenpyouNo As String

        <System.Xml.Serialization.XmlElement(elementName:="GDAY", order:=2)>
        Public Date_GrantDay As DateTime

        ''' <summary>
        ''' Creation time is held as text, while the grant day beside it is a DateTime.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="NMW003", order:=3)>
        Public Str_CreateTime As String

        <System.Xml.Serialization.XmlElement(elementName:="RNO", order:=4)>
        Public Str_ReferenceNo As String

        '排出事業者情報
        <System.Xml.Serialization.XmlElement(elementName:="NMW005", order:=5)>
        Public Str_DischargeEntrepreneur_LinkNo As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW006", order:=6)>
        Public Str_DischargeEntrepreneur_ZipCode As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW007", order:=7)>
        Public Str_DischargeEntrepreneur_Address As String

        ''' <summary>
        ''' GNAME sits at Order 8 here but at 5 in the other manifest class. Order only sets
        ''' position within this class's own XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="GNAME", order:=8)>
        Public Str_Entrepreneur_Name As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW009", order:=9)>
        Public Str_DischargeEntrepreneur_TypeOfIndustry As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW010", order:=10)>
        Public Str_DischargeEntrepreneur_TelNo As String

        '排出事業場情報
        <System.Xml.Serialization.XmlElement(elementName:="NMW011", order:=11)>
        Public Str_DischargeEntrepreneur_Place_LinkNo As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW012", order:=12)>
        Public Str_DischargeEntrepreneur_Place_No As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW013", order:=13)>
        Public Str_DischargeEntrepreneur_Place_Address1 As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW014", order:=14)>
        Public Str_DischargeEntrepreneur_Place_Address2 As String

        ''' <summary>
        ''' A second office-name line follows at ONAME2; both are optional strings and are omitted
        ''' when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="ONAME", order:=15)>
        Public Str_Office_Name As String

        <System.Xml.Serialization.XmlElement(elementName:="ONAME2", order:=16)>
        Public Str_Office_Name2 As String

        '作成担当者情報
        <System.Xml.Serialization.XmlElement(elementName:="GTNO", order:=17)>
        Public Str_GrantTantousya_LinkNo As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW018", order:=18)>
        Public Str_Create_Affiliation As String

        <System.Xml.Serialization.XmlElement(elementName:="TNAME", order:=19)>
        Public Str_Tantousya_Name As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW020", order:=20)>
        Public Str_Create_TelNo As String

        ''' <summary>
        ''' Approval date is a DateTime, so it is written as DateTime.MinValue when never set.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="NMW021", order:=21)>
        Public Date_SealOfApproval_MonthDay As DateTime

        '紙マニュ数量
        <System.Xml.Serialization.XmlElement(elementName:="NMW022", order:=22)>
        Public Str_KitchenWaste_Quantity As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW023", order:=23)>
        Public Str_Wastepaper_Quantity As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW024", order:=24)>
        Public Str_TreeWaste_Quantity As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW025", order:=25)>
        Public Str_FiberWaste_Quantity As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW026", order:=26)>
        Public Str_IncinerationResidualAsh_Quantity As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW027", order:=27)>
        Public Str_RoadParkGarbage_Quantity As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW028", order:=28)>
        Public Str_SisaFusa_Quantity As String

        ''' <summary>
        ''' Categories 08 to 10 each have two strings, a quantity and a separate _Value. Each pair
        ''' takes consecutive element numbers, for example NMW029 and NMW030 for 08.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="NMW029", order:=29)>
        Public Str_08_Quantity As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW030", order:=30)>
        Public Str_08_Quantity_Value As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW031", order:=31)>
        Public Str_09_Quantity As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW032", order:=32)>
        Public Str_09_Quantity_Value As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW033", order:=33)>
        Public Str_10_Quantity As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW034", order:=34)>
        Public Str_10_Quantity_Value As String

        ''' <summary>
        ''' Stored as supplied; the class does not add the category quantities to produce this
        ''' total.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="NMW035", order:=35)>
        Public Str_Total_Quantity As String

        '収集力運搬者
        <System.Xml.Serialization.XmlElement(elementName:="NMW036", order:=36)>
        Public Str_Collection_LinkNo As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW037", order:=37)>
        Public Str_Collection_ZipNo As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW038", order:=38)>
        Public Str_Collection_Addres As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW039", order:=39)>
        Public Str_Collection_Name As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW040", order:=40)>
        Public Str_Collection_TelNo As String

        '収集前報情報
        <System.Xml.Serialization.XmlElement(elementName:="NMW041", order:=41)>
        Public Str_Collection_No As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW042", order:=42)>
        Public Str_Collection_CarryingIn_No As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW043", order:=43)>
        Public Str_Collection_Driver As String

        <System.Xml.Serialization.XmlElement(elementName:="NMW044", order:=44)>
        Public Str_Collection_CarNo As String

        ''' <summary>
        ''' Vehicle style is an Integer that defaults to 0 and, being a value type, is always
        ''' serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="NMW045", order:=45)>
        Public Int_Collection_CarStyle As Integer

        <System.Xml.Serialization.XmlElement(elementName:="NMW046", order:=46)>
        Public Str_Car_Quantity As String

        ''' <summary>
        ''' Transshipment number is an Integer that defaults to 0, so "not set" and an explicit zero
        ''' look the same in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="NMW047", order:=47)>
        Public Int_Collection_TransshipmentNo As Integer

        <System.Xml.Serialization.XmlElement(elementName:="NMW048", order:=48)>
        Public Date_Receipt_MonthDay As DateTime

        ''' <summary>
        ''' Print flag shares the PRNT element name with the other manifest class.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(elementName:="PRNT", order:=49)>
        Public Bln_DenpyouPrint As Boolean

        <System.Xml.Serialization.XmlElement(elementName:="INPUTDATE", order:=50)>
        Public Date_DataInputLastDay As DateTime

        ''' <summary>
        ''' Clears every field in the same grouping as the declarations. Integers become 0, dates
        ''' become DateTime.MinValue, and strings become Nothing.
        ''' </summary>
        Public Sub New()
            ' Sets the kind to the waste-manifest constant so a new record is already typed as
            ' this manifest.
            Int_DenpyouKind = Mdl_SystemMain.CstIntPub_DStyle_ManifestWastes

            Str_JisyaDenpyouNo = Nothing
            Date_GrantDay = Nothing
            Str_CreateTime = Nothing
            Str_ReferenceNo = Nothing

            Str_DischargeEntrepreneur_LinkNo = Nothing
            Str_DischargeEntrepreneur_ZipCode = Nothing
            Str_DischargeEntrepreneur_Address = Nothing
            Str_Entrepreneur_Name = Nothing
            Str_DischargeEntrepreneur_TypeOfIndustry = Nothing
            Str_DischargeEntrepreneur_TelNo = Nothing

            Str_DischargeEntrepreneur_Place_LinkNo = Nothing
            Str_DischargeEntrepreneur_Place_No = Nothing
            Str_DischargeEntrepreneur_Place_Address1 = Nothing
            Str_DischargeEntrepreneur_Place_Address2 = Nothing
            Str_Office_Name = Nothing
            Str_Office_Name2 = Nothing

            Str_GrantTantousya_LinkNo = Nothing
            Str_Create_Affiliation = Nothing
            Str_Tantousya_Name = Nothing
            Str_Create_TelNo = Nothing
            Date_SealOfApproval_MonthDay = Nothing

            Str_KitchenWaste_Quantity = Nothing
            Str_Wastepaper_Quantity = Nothing
            Str_TreeWaste_Quantity = Nothing
            Str_FiberWaste_Quantity = Nothing
            Str_IncinerationResidualAsh_Quantity = Nothing
            Str_RoadParkGarbage_Quantity = Nothing
            Str_SisaFusa_Quantity = Nothing
            Str_08_Quantity = Nothing
            Str_08_Quantity_Value = Nothing
            Str_09_Quantity = Nothing
            Str_09_Quantity_Value = Nothing
            Str_10_Quantity = Nothing
            Str_10_Quantity_Value = Nothing
            Str_Total_Quantity = Nothing

            Str_Collection_LinkNo = Nothing
            Str_Collection_ZipNo = Nothing
            Str_Collection_Addres = Nothing
            Str_Collection_Name = Nothing
            Str_Collection_TelNo = Nothing
            Str_Collection_No = Nothing
            Str_Collection_CarryingIn_No = Nothing
            Str_Collection_Driver = Nothing
            Str_Collection_CarNo = Nothing
            ' Explicit 0 matches the Integer default, so a constructed record and a deserialized
            ' one lacking NMW045 agree.
            Int_Collection_CarStyle = 0
            Str_Car_Quantity = Nothing
            Int_Collection_TransshipmentNo = 0
            Date_Receipt_MonthDay = Nothing

            Bln_DenpyouPrint = False
            Date_DataInputLastDay = Nothing
        End Sub
        ''' <summary>
        ''' MemberwiseClone copies all the fields in one step, so a field added later is cloned
        ''' without changing this method.
        ''' </summary>
        Public Function Clone() As NSDTbl_Manifest_Wastes_Info
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_Manifest_Wastes_Info)
        End Function

        ''' <summary>
        ''' Explicit ICloneable member that forwards to the typed Clone.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function

    End Class
#End Region

End Class
