' Data records for a sales header and several kinds of sales detail line, nested in NSDSystemTable
' and written to and read from XML with XmlSerializer. Each record is a flat set of public fields,
' and XmlElement names and Order numbers fix the element name and position of each field. Every
' constructor resets all fields to Nothing, Date.MinValue or a fixed default. XmlSerializer calls
' that constructor before it applies the elements it finds, so those defaults are also the values
' that missing elements leave behind. Each record has a typed Clone and an ICloneable.Clone that
' forwards to it, and both make shallow copies with MemberwiseClone. The detail classes share the
' element names NM000 to NM002, NY091 and INPUTDATE, but the same NM number maps to different
' fields in each one.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Partial Public Class NSDSystemTable
    Implements IDisposable                                  'DISPOSEインターフェース

#Region "売上ヘッダターンアラウンド"
    ''' <summary>
    ''' Because Order is set on one serialized member, XmlSerializer requires an Order on every
    ''' serialized member. A new public field therefore needs its own Order or an XmlIgnore, or
    ''' building the serializer for this type fails.
    ''' </summary>
    Public Class NSDTbl_Uriage_Header_Turnaround_Info
        Implements ICloneable
        ''' <summary>
        ''' The field is enum-typed, so XmlSerializer writes the enum member's name rather than a
        ''' number. Renaming a member of that enum stops older XML from reading back.
        ''' </summary>
        <XmlElement(ElementName:="DKIND", Order:=0)> Public Int_DenpyouKind As CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
        <XmlElement(ElementName:="JDNO", Order:=1)> Public Str_JisyaDenpyouNo As String
        <XmlElement(ElementName:="CuNO", Order:=2)> Public Str_CustomerLinkNo As String
        <XmlElement(ElementName:="CuNAME", Order:=3)> Public Str_CustomerName As String
        ''' <summary>
        ''' The field is declared Integer despite its Str prefix, so the SubNo element must hold
        ''' integer text. Non-numeric text makes deserialization of the whole record fail.
        ''' </summary>
        <XmlElement(ElementName:="SubNo", Order:=4)> Public Str_DenpyouSubKind As Integer
        <XmlElement(ElementName:="ADNO", Order:=5)> Public Str_AitesakiDenpyouNo As String
        ''' <summary>
        ''' Date fields are value types and are always written. The constructor's Date.MinValue
        ''' marks "not set", so a fresh record still emits these elements with the minimum date.
        ''' </summary>
        <XmlElement(ElementName:="DAY01", Order:=6)> Public Date_Day01 As Date
        <XmlElement(ElementName:="DAY02", Order:=7)> Public Date_Day02 As Date
        <XmlElement(ElementName:="SDAY", Order:=8)> Public Date_SeikyuDay As Date
        <XmlElement(ElementName:="NH009", Order:=9)> Public Str_SyaName As String
        <XmlElement(ElementName:="NH010", Order:=10)> Public Str_ShopCode As String
        <XmlElement(ElementName:="NH011", Order:=11)> Public Str_ShopName As String
        <XmlElement(ElementName:="NH012", Order:=12)> Public Str_BunruiCode As String
        <XmlElement(ElementName:="NH013", Order:=13)> Public Str_DenpyoKbn As String
        <XmlElement(ElementName:="NH014", Order:=14)> Public Str_TorihikisakiCode As String
        <XmlElement(ElementName:="NH015", Order:=15)> Public Str_TorihikisakiName As String
        <XmlElement(ElementName:="NH016", Order:=16)> Public Date_JituNouhinDay As Date
        <XmlElement(ElementName:="NH017", Order:=17)> Public Str_TeiseiAri As String
        <XmlElement(ElementName:="NH018", Order:=18)> Public Str_TeiseiNothing As String
        <XmlElement(ElementName:="NH019", Order:=19)> Public Str_Bin As String
        ''' <summary>
        ''' Quantities and totals are kept as text, so the serializer neither parses nor rounds
        ''' them. Nothing in this class checks that they are numeric or that they match the detail
        ''' lines.
        ''' </summary>
        <XmlElement(ElementName:="NH020", Order:=20)> Public Str_TotalSuu As String
        <XmlElement(ElementName:="NH021", Order:=21)> Public Str_TotalCaseSuu As String
        <XmlElement(ElementName:="NH022", Order:=22)> Public Str_TotalGenka As String
        <XmlElement(ElementName:="NH023", Order:=23)> Public Str_TotalSellPrice As String
        <XmlElement(ElementName:="NH024", Order:=24)> Public Str_TotalTeiseiSuu As String
        <XmlElement(ElementName:="NH025", Order:=25)> Public Str_TotalTeiseiGenka As String
        <XmlElement(ElementName:="NH026", Order:=26)> Public Str_TotalTeiseiSellPrice As String
        <XmlElement(ElementName:="NH027", Order:=27)> Public Str_Field_A As String
        <XmlElement(ElementName:="NH028", Order:=28)> Public Str_Field_B As String
        <XmlElement(ElementName:="NH029", Order:=29)> Public Str_Field_C As String
        <XmlElement(ElementName:="NH030", Order:=30)> Public Str_Field_D As String
        <XmlElement(ElementName:="NH031", Order:=31)> Public Str_Field_E As String
        <XmlElement(ElementName:="NH032", Order:=32)> Public Str_Field_F As String
        <XmlElement(ElementName:="NH033", Order:=33)> Public Str_Field_G As String
        ''' <summary>
        ''' Order 34 falls between Str_Field_G and Str_Field_H, so NH034 carries Str_Field_K. The
        ''' XML sequence follows the Order values, not the letter in the field name.
        ''' </summary>
        <XmlElement(ElementName:="NH034", Order:=34)> Public Str_Field_K As String
        <XmlElement(ElementName:="NH035", Order:=35)> Public Str_Field_H As String
        <XmlElement(ElementName:="NH036", Order:=36)> Public Str_Field_I As String
        <XmlElement(ElementName:="NH037", Order:=37)> Public Str_Field_J As String
        <XmlElement(ElementName:="NH038", Order:=38)> Public Str_Field_L As String
        ''' <summary>
        ''' These six tax fields use NM-prefixed element names, while the header's other numbered
        ''' fields use NH. Changing either ElementName or Order stops previously written XML from
        ''' mapping back onto these fields.
        ''' </summary>
        <XmlElement(ElementName:="NM039", Order:=39)> Public Str_TaxGenkaKin1 As String
        <XmlElement(ElementName:="NM040", Order:=40)> Public Str_TaxGenkaKin2 As String
        <XmlElement(ElementName:="NM041", Order:=41)> Public Str_TaxGenkaKin3 As String
        <XmlElement(ElementName:="NM042", Order:=42)> Public Str_TaxBaikaKin1 As String
        <XmlElement(ElementName:="NM043", Order:=43)> Public Str_TaxBaikaKin2 As String
        <XmlElement(ElementName:="NM044", Order:=44)> Public Str_TaxBaikaKin3 As String
        ''' <summary>
        ''' The Order values jump from 44 to 1000. The trailing fields therefore always come after
        ''' the numbered block, and new numbered fields can take values between 45 and 999 without
        ''' renumbering these.
        ''' </summary>
        <XmlElement(ElementName:="PRNT", Order:=1000)> Public Str_DenpyouPrint As String
        <XmlElement(ElementName:="DWS", Order:=1001)> Public Int_DenpyouWriteStyle As CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE
        ''' <summary>
        ''' With XmlElement on an array, each Long is written as its own MID element directly inside
        ''' the record, with no wrapper element. When the array is Nothing, no MID element is
        ''' written.
        ''' </summary>
        <XmlElement(ElementName:="MID", Order:=1002)> Public Int64_MeisaiID As Long()
        <XmlElement(ElementName:="INPUTDATE", Order:=1003)> Public Date_DataInputLastDay As Date
        <XmlElement(ElementName:="CLN02", Order:=1004)> Public Str_Customer_LinkNo2 As String
        ''' <summary>
        ''' XmlIgnore keeps this field out of the XML. It is set only in memory and is Nothing on
        ''' every record produced by deserialization.
        ''' </summary>
        <XmlIgnore()> Public Str_ReadFName As String

        ''' <summary>
        ''' These defaults double as the result for absent elements. For example, XML without DKIND
        ''' reads back as D_Turnaround, and XML without PRNT reads back as "0".
        ''' </summary>
        Public Sub New()
            Int_DenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
            Str_JisyaDenpyouNo = Nothing
            Str_CustomerLinkNo = Nothing
            Str_CustomerName = Nothing
            ' CInt("0") converts the text to the Integer 0, the same value the field holds by
            ' default.
            Str_DenpyouSubKind = CInt("0")
            Str_AitesakiDenpyouNo = Nothing
            Date_Day01 = Date.MinValue
            Date_Day02 = Date.MinValue
            Date_SeikyuDay = Date.MinValue
            Str_SyaName = Nothing
            Str_ShopCode = Nothing
            Str_ShopName = Nothing
            Str_BunruiCode = Nothing
            Str_DenpyoKbn = Nothing
            Str_TorihikisakiCode = Nothing
            Str_TorihikisakiName = Nothing
            Date_JituNouhinDay = Date.MinValue
            Str_TeiseiAri = Nothing
            Str_TeiseiNothing = Nothing
            Str_Bin = Nothing
            Str_TotalSuu = Nothing
            Str_TotalCaseSuu = Nothing
            Str_TotalGenka = Nothing
            Str_TotalSellPrice = Nothing
            Str_TotalTeiseiSuu = Nothing
            Str_TotalTeiseiGenka = Nothing
            Str_TotalTeiseiSellPrice = Nothing
            Str_Field_A = Nothing
            Str_Field_B = Nothing
            Str_Field_C = Nothing
            Str_Field_D = Nothing
            Str_Field_E = Nothing
            Str_Field_F = Nothing
            Str_Field_G = Nothing
            Str_Field_K = Nothing
            Str_Field_H = Nothing
            Str_Field_I = Nothing
            Str_Field_J = Nothing
            Str_Field_L = Nothing
            Str_TaxGenkaKin1 = Nothing
            Str_TaxGenkaKin2 = Nothing
            Str_TaxGenkaKin3 = Nothing
            Str_TaxBaikaKin1 = Nothing
            Str_TaxBaikaKin2 = Nothing
            Str_TaxBaikaKin3 = Nothing
            ' The field starts as the text "0" rather than Nothing. Because XmlSerializer omits
            ' only null strings, a fresh header still writes a PRNT element while its other unset
            ' strings are omitted.
            Str_DenpyouPrint = "0"
            Int_DenpyouWriteStyle = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA
            ' The field starts as Nothing rather than an empty array, so a fresh header writes no
            ' MID elements and a clone has no array to share until one is assigned.
            Int64_MeisaiID = Nothing
            Date_DataInputLastDay = Date.MinValue
            Str_Customer_LinkNo2 = Nothing
            Str_ReadFName = Nothing
        End Sub

        ''' <summary>
        ''' MemberwiseClone copies every field value, so strings, dates and enums are independent
        ''' after reassignment. Int64_MeisaiID, however, still refers to the same Long array, so
        ''' changing an element through the copy also changes the original unless a new array is
        ''' assigned.
        ''' </summary>
        Public Function Clone() As CYRIBEXSystemTable.NSDTbl_Uriage_Header_Turnaround_Info
            Return DirectCast(MemberwiseClone(), CYRIBEXSystemTable.NSDTbl_Uriage_Header_Turnaround_Info)
        End Function

        ''' <summary>
        ''' The explicit interface method sends untyped ICloneable callers through the typed Clone,
        ''' so both paths produce the same shallow copy.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
#End Region

#Region "売上明細共通"
    ''' <summary>
    ''' Only NM000 to NM002, NY091 and INPUTDATE are serialized, and these match the element names
    ''' and Orders of the same fields in every detail class here. The amount and tax fields are
    ''' XmlIgnore, so they exist only in memory and come back as Nothing after deserialization.
    ''' </summary>
    Public Class NSDTbl_Uriage_Meisai_Common_Info
        Implements ICloneable
        <XmlElement(ElementName:="NM000", Order:=0)> Public Str_DAtamagaki_LinkNo As String
        <XmlElement(ElementName:="NM001", Order:=1)> Public Str_GyouNo As String
        <XmlElement(ElementName:="NM002", Order:=2)> Public Str_Goods_LinkNo As String
        <XmlElement(ElementName:="NY091", Order:=1000)> Public Str_Memo As String
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)> Public Date_DataInputLastDay As Date
        ''' <summary>
        ''' The amounts and the three genka and three baika tax values are stored as text and are
        ''' never written to the XML produced from this class.
        ''' </summary>
        <XmlIgnore()> Public Str_TeiseiGenkaKin As String
        <XmlIgnore()> Public Str_GenkaKin As String
        <XmlIgnore()> Public Str_TeiseiBaikaKin As String
        <XmlIgnore()> Public Str_BaikaKin As String
        <XmlIgnore()> Public Str_TaxGenkaKin1 As String
        <XmlIgnore()> Public Str_TaxGenkaKin2 As String
        <XmlIgnore()> Public Str_TaxGenkaKin3 As String
        <XmlIgnore()> Public Str_TaxBaikaKin1 As String
        <XmlIgnore()> Public Str_TaxBaikaKin2 As String
        <XmlIgnore()> Public Str_TaxBaikaKin3 As String

        ''' <summary>
        ''' Every string starts as Nothing, which XmlSerializer omits. A fresh instance therefore
        ''' serializes to an INPUTDATE element holding the minimum date and nothing else.
        ''' </summary>
        Public Sub New()
            Str_DAtamagaki_LinkNo = Nothing
            Str_GyouNo = Nothing
            Str_Goods_LinkNo = Nothing
            Str_Memo = Nothing
            Date_DataInputLastDay = Date.MinValue
            Str_TeiseiGenkaKin = Nothing
            Str_GenkaKin = Nothing
            Str_TeiseiBaikaKin = Nothing
            Str_BaikaKin = Nothing
            Str_TaxGenkaKin1 = Nothing
            Str_TaxGenkaKin2 = Nothing
            Str_TaxGenkaKin3 = Nothing
            Str_TaxBaikaKin1 = Nothing
            Str_TaxBaikaKin2 = Nothing
            Str_TaxBaikaKin3 = Nothing
        End Sub

        ''' <summary>
        ''' Every field is a string or a Date, so this shallow copy shares nothing that can be
        ''' changed in place.
        ''' </summary>
        Public Function Clone() As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Common_Info
            Return DirectCast(MemberwiseClone(), CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Common_Info)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
#End Region

#Region "売上明細菓子"
    Partial Public Class NSDTbl_Uriage_Meisai_Kashi_Info
        Implements ICloneable
    End Class
#End Region

#Region "売上明細102旧"
    ''' <summary>
    ''' NM element names identify positions, not meanings. NM003 is Str_Field_A here, Str_GoodsCode
    ''' in NSDTbl_Uriage_Meisai_Hyakaten02_Info and Str_HinName in NSDTbl_Uriage_Meisai_Kagu_Info,
    ''' so a detail line must be read back with the same class that wrote it.
    ''' </summary>
    Public Class NSDTbl_Uriage_Meisai_Hyakaten01_Info
        Implements ICloneable
        <XmlElement(ElementName:="NM000", Order:=0)> Public Str_DAtamagaki_LinkNo As String
        <XmlElement(ElementName:="NM001", Order:=1)> Public Str_GyouNo As String
        <XmlElement(ElementName:="NM002", Order:=2)> Public Str_Goods_LinkNo As String
        <XmlElement(ElementName:="NM003", Order:=3)> Public Str_Field_A As String
        <XmlElement(ElementName:="NM004", Order:=4)> Public Str_HinName As String
        ''' <summary>
        ''' The ordered quantity, the corrected delivered quantity and the delivered quantity are
        ''' separate text fields at NM005 to NM007, and nothing here relates them to one another.
        ''' </summary>
        <XmlElement(ElementName:="NM005", Order:=5)> Public Str_OderSuu As String
        <XmlElement(ElementName:="NM006", Order:=6)> Public Str_TeiseiNouhinSuu As String
        <XmlElement(ElementName:="NM007", Order:=7)> Public Str_NouhinSuu As String
        <XmlElement(ElementName:="NM008", Order:=8)> Public Str_Unit As String
        <XmlElement(ElementName:="NM009", Order:=9)> Public Str_GenkaTanka As String
        ''' <summary>
        ''' Corrected and uncorrected cost amounts sit side by side at NM010 and NM011, and the
        ''' matching selling-price pair sits at NM014 and NM015.
        ''' </summary>
        <XmlElement(ElementName:="NM010", Order:=10)> Public Str_TeiseiGenkaKin As String
        <XmlElement(ElementName:="NM011", Order:=11)> Public Str_GenkaKin As String
        <XmlElement(ElementName:="NM012", Order:=12)> Public Str_Hikiai As String
        <XmlElement(ElementName:="NM013", Order:=13)> Public Str_BaikaTanka As String
        <XmlElement(ElementName:="NM014", Order:=14)> Public Str_TeiseiBaikaKin As String
        <XmlElement(ElementName:="NM015", Order:=15)> Public Str_BaikaKin As String
        <XmlElement(ElementName:="NM016", Order:=16)> Public Str_Field_D As String
        ''' <summary>
        ''' The tax fields occupy NM017 to NM022 here, but NM016 to NM021 in the Hyakaten02 class
        ''' and NM015 to NM020 in the Kagu class.
        ''' </summary>
        <XmlElement(ElementName:="NM017", Order:=17)> Public Str_TaxGenkaKin1 As String
        <XmlElement(ElementName:="NM018", Order:=18)> Public Str_TaxGenkaKin2 As String
        <XmlElement(ElementName:="NM019", Order:=19)> Public Str_TaxGenkaKin3 As String
        <XmlElement(ElementName:="NM020", Order:=20)> Public Str_TaxBaikaKin1 As String
        <XmlElement(ElementName:="NM021", Order:=21)> Public Str_TaxBaikaKin2 As String
        <XmlElement(ElementName:="NM022", Order:=22)> Public Str_TaxBaikaKin3 As String
        ''' <summary>
        ''' NY091 and INPUTDATE keep Orders 1000 and 1001, as in the other detail classes, so the
        ''' memo and input date always end the record.
        ''' </summary>
        <XmlElement(ElementName:="NY091", Order:=1000)> Public Str_Memo As String
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)> Public Date_DataInputLastDay As Date
        ''' <summary>
        ''' XmlIgnore means this value exists only in memory. It is Nothing after deserialization,
        ''' and a Clone copies its reference.
        ''' </summary>
        <XmlIgnore()> Public Str_Goods_ReadNo As String

        ''' <summary>
        ''' All strings start as Nothing and are therefore omitted when serialized. The input date
        ''' starts at Date.MinValue and is always written.
        ''' </summary>
        Public Sub New()
            Str_DAtamagaki_LinkNo = Nothing
            Str_GyouNo = Nothing
            Str_Goods_LinkNo = Nothing
            Str_Field_A = Nothing
            Str_HinName = Nothing
            Str_OderSuu = Nothing
            Str_TeiseiNouhinSuu = Nothing
            Str_NouhinSuu = Nothing
            Str_Unit = Nothing
            Str_GenkaTanka = Nothing
            Str_TeiseiGenkaKin = Nothing
            Str_GenkaKin = Nothing
            Str_Hikiai = Nothing
            Str_BaikaTanka = Nothing
            Str_TeiseiBaikaKin = Nothing
            Str_BaikaKin = Nothing
            Str_Field_D = Nothing
            Str_TaxGenkaKin1 = Nothing
            Str_TaxGenkaKin2 = Nothing
            Str_TaxGenkaKin3 = Nothing
            Str_TaxBaikaKin1 = Nothing
            Str_TaxBaikaKin2 = Nothing
            Str_TaxBaikaKin3 = Nothing
            Str_Memo = Nothing
            Date_DataInputLastDay = Date.MinValue
            Str_Goods_ReadNo = Nothing
        End Sub

        ''' <summary>
        ''' All fields are strings or a Date, so the shallow copy can be changed without affecting
        ''' the source.
        ''' </summary>
        Public Function Clone() As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info
            Return DirectCast(MemberwiseClone(), CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
#End Region

#Region "売上明細103"
    ''' <summary>
    ''' Compared with the Hyakaten01 class, this field set adds Str_GoodsCode, Str_Syougou and
    ''' Str_Bikou and drops Str_NouhinSuu and Str_Hikiai. As a result, every field after NM005 sits
    ''' at a different NM number.
    ''' </summary>
    Public Class NSDTbl_Uriage_Meisai_Hyakaten02_Info
        Implements ICloneable
        <XmlElement(ElementName:="NM000", Order:=0)> Public Str_DAtamagaki_LinkNo As String
        <XmlElement(ElementName:="NM001", Order:=1)> Public Str_GyouNo As String
        <XmlElement(ElementName:="NM002", Order:=2)> Public Str_Goods_LinkNo As String
        <XmlElement(ElementName:="NM003", Order:=3)> Public Str_GoodsCode As String
        <XmlElement(ElementName:="NM004", Order:=4)> Public Str_HinName As String
        <XmlElement(ElementName:="NM005", Order:=5)> Public Str_OderSuu As String
        <XmlElement(ElementName:="NM006", Order:=6)> Public Str_Unit As String
        ''' <summary>
        ''' Only one quantity correction is kept, at NM007. In the Kagu class, Str_TeiseiSuu is at
        ''' NM005.
        ''' </summary>
        <XmlElement(ElementName:="NM007", Order:=7)> Public Str_TeiseiSuu As String
        <XmlElement(ElementName:="NM008", Order:=8)> Public Str_Syougou As String
        <XmlElement(ElementName:="NM009", Order:=9)> Public Str_GenkaTanka As String
        <XmlElement(ElementName:="NM010", Order:=10)> Public Str_TeiseiGenkaKin As String
        <XmlElement(ElementName:="NM011", Order:=11)> Public Str_GenkaKin As String
        <XmlElement(ElementName:="NM012", Order:=12)> Public Str_BaikaTanka As String
        <XmlElement(ElementName:="NM013", Order:=13)> Public Str_TeiseiBaikaKin As String
        <XmlElement(ElementName:="NM014", Order:=14)> Public Str_BaikaKin As String
        <XmlElement(ElementName:="NM015", Order:=15)> Public Str_Bikou As String
        <XmlElement(ElementName:="NM016", Order:=16)> Public Str_TaxGenkaKin1 As String
        <XmlElement(ElementName:="NM017", Order:=17)> Public Str_TaxGenkaKin2 As String
        <XmlElement(ElementName:="NM018", Order:=18)> Public Str_TaxGenkaKin3 As String
        <XmlElement(ElementName:="NM019", Order:=19)> Public Str_TaxBaikaKin1 As String
        <XmlElement(ElementName:="NM020", Order:=20)> Public Str_TaxBaikaKin2 As String
        <XmlElement(ElementName:="NM021", Order:=21)> Public Str_TaxBaikaKin3 As String
        ''' <summary>
        ''' The memo uses NY091 with Order 1000 in every detail class, so it serializes under the
        ''' same element name whichever class is used.
        ''' </summary>
        <XmlElement(ElementName:="NY091", Order:=1000)> Public Str_Memo As String
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)> Public Date_DataInputLastDay As Date
        ''' <summary>
        ''' This field is excluded from the XML in the same way as in the other detail classes.
        ''' </summary>
        <XmlIgnore()> Public Str_Goods_ReadNo As String

        ''' <summary>
        ''' The defaults match the field list one for one. A field added to the class and left out
        ''' of this constructor would start as Nothing anyway, but listing it keeps the reset
        ''' visible here.
        ''' </summary>
        Public Sub New()
            Str_DAtamagaki_LinkNo = Nothing
            Str_GyouNo = Nothing
            Str_Goods_LinkNo = Nothing
            Str_GoodsCode = Nothing
            Str_HinName = Nothing
            Str_OderSuu = Nothing
            Str_Unit = Nothing
            Str_TeiseiSuu = Nothing
            Str_Syougou = Nothing
            Str_GenkaTanka = Nothing
            Str_TeiseiGenkaKin = Nothing
            Str_GenkaKin = Nothing
            Str_BaikaTanka = Nothing
            Str_TeiseiBaikaKin = Nothing
            Str_BaikaKin = Nothing
            Str_Bikou = Nothing
            Str_TaxGenkaKin1 = Nothing
            Str_TaxGenkaKin2 = Nothing
            Str_TaxGenkaKin3 = Nothing
            Str_TaxBaikaKin1 = Nothing
            Str_TaxBaikaKin2 = Nothing
            Str_TaxBaikaKin3 = Nothing
            Str_Memo = Nothing
            Date_DataInputLastDay = Date.MinValue
            Str_Goods_ReadNo = Nothing
        End Sub

        ''' <summary>
        ''' The copy shares only immutable strings, so changing a field on either instance leaves
        ''' the other unchanged.
        ''' </summary>
        Public Function Clone() As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info
            Return DirectCast(MemberwiseClone(), CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
#End Region

#Region "売上明細家具101"
    ''' <summary>
    ''' The item name comes first at NM003, followed by the specification text at NM004. Two
    ''' quantities, a corrected one and a plain one, sit at NM005 and NM006 before the cost and
    ''' selling-price blocks.
    ''' </summary>
    Public Class NSDTbl_Uriage_Meisai_Kagu_Info
        Implements ICloneable
        <XmlElement(ElementName:="NM000", Order:=0)> Public Str_DAtamagaki_LinkNo As String
        <XmlElement(ElementName:="NM001", Order:=1)> Public Str_GyouNo As String
        <XmlElement(ElementName:="NM002", Order:=2)> Public Str_Goods_LinkNo As String
        <XmlElement(ElementName:="NM003", Order:=3)> Public Str_HinName As String
        <XmlElement(ElementName:="NM004", Order:=4)> Public Str_Kikaku As String
        <XmlElement(ElementName:="NM005", Order:=5)> Public Str_TeiseiSuu As String
        <XmlElement(ElementName:="NM006", Order:=6)> Public Str_Suu As String
        ''' <summary>
        ''' Str_Hikiai is at NM007 here but NM012 in the Hyakaten01 class, another case where the
        ''' same field name maps to a different element.
        ''' </summary>
        <XmlElement(ElementName:="NM007", Order:=7)> Public Str_Hikiai As String
        <XmlElement(ElementName:="NM008", Order:=8)> Public Str_GenkaTanka As String
        <XmlElement(ElementName:="NM009", Order:=9)> Public Str_TeiseiGenkaKin As String
        <XmlElement(ElementName:="NM010", Order:=10)> Public Str_GenkaKin As String
        <XmlElement(ElementName:="NM011", Order:=11)> Public Str_BaikaTanka As String
        <XmlElement(ElementName:="NM012", Order:=12)> Public Str_TeiseiBaikaKin As String
        <XmlElement(ElementName:="NM013", Order:=13)> Public Str_BaikaKin As String
        ''' <summary>
        ''' The remarks text at NM014 is separate from Str_Memo, which is written last as NY091.
        ''' </summary>
        <XmlElement(ElementName:="NM014", Order:=14)> Public Str_Bikou As String
        <XmlElement(ElementName:="NM015", Order:=15)> Public Str_TaxGenkaKin1 As String
        <XmlElement(ElementName:="NM016", Order:=16)> Public Str_TaxGenkaKin2 As String
        <XmlElement(ElementName:="NM017", Order:=17)> Public Str_TaxGenkaKin3 As String
        <XmlElement(ElementName:="NM018", Order:=18)> Public Str_TaxBaikaKin1 As String
        <XmlElement(ElementName:="NM019", Order:=19)> Public Str_TaxBaikaKin2 As String
        <XmlElement(ElementName:="NM020", Order:=20)> Public Str_TaxBaikaKin3 As String
        <XmlElement(ElementName:="NY091", Order:=1000)> Public Str_Memo As String
        <XmlElement(ElementName:="INPUTDATE", Order:=1001)> Public Date_DataInputLastDay As Date
        ''' <summary>
        ''' This field is not serialized, so it is Nothing on every record read from XML.
        ''' </summary>
        <XmlIgnore()> Public Str_Goods_ReadNo As String

        ''' <summary>
        ''' These defaults are also what any NM element missing from the XML leaves in place after
        ''' deserialization.
        ''' </summary>
        Public Sub New()
            Str_DAtamagaki_LinkNo = Nothing
            Str_GyouNo = Nothing
            Str_Goods_LinkNo = Nothing
            Str_HinName = Nothing
            Str_Kikaku = Nothing
            Str_TeiseiSuu = Nothing
            Str_Suu = Nothing
            Str_Hikiai = Nothing
            Str_GenkaTanka = Nothing
            Str_TeiseiGenkaKin = Nothing
            Str_GenkaKin = Nothing
            Str_BaikaTanka = Nothing
            Str_TeiseiBaikaKin = Nothing
            Str_BaikaKin = Nothing
            Str_Bikou = Nothing
            Str_TaxGenkaKin1 = Nothing
            Str_TaxGenkaKin2 = Nothing
            Str_TaxGenkaKin3 = Nothing
            Str_TaxBaikaKin1 = Nothing
            Str_TaxBaikaKin2 = Nothing
            Str_TaxBaikaKin3 = Nothing
            Str_Memo = Nothing
            Date_DataInputLastDay = Date.MinValue
            Str_Goods_ReadNo = Nothing
        End Sub

        ''' <summary>
        ''' The shallow copy holds only strings and a Date, so it is fully independent once any
        ''' field is reassigned.
        ''' </summary>
        Public Function Clone() As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info
            Return DirectCast(MemberwiseClone(), CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info)
        End Function

        ''' <summary>
        ''' The untyped ICloneable path forwards to the typed Clone, so both return the same kind of
        ''' copy.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
#End Region

End Class
