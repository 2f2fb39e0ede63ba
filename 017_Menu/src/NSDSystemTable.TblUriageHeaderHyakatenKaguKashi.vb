' Holds the sales-header records for four document families, each a nested class of NSDSystemTable
' with one header kept as public fields. The fully declared classes map each stored field to a
' short XML element name with an explicit Order, so XmlSerializer writes and reads those fields in
' a fixed sequence. Fields marked XmlIgnore carry working values that never reach the file. Each
' constructor resets its fields and stamps the header kind, and because XmlSerializer builds
' objects through that parameterless constructor, any element missing from an input file keeps
' those defaults. Clone gives a shallow, typed copy of a header.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Partial Public Class NSDSystemTable
    Implements IDisposable
    '売上ヘッダー情報（百逐1システム用）
    Partial Public Class NSDTbl_Uriage_Header_Hyakaten01_Info
        Implements ICloneable

        ''' <summary>
        ''' Sets the header kind to D_Hyakaten01, the print flag to "0" and the write style to
        ''' STYLE_INPUT_DATA, and clears every other field, so a new header of this family differs
        ''' from an empty one only in those three values.
        ''' </summary>
        Public Sub New()
            Int_DenpyouKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
            Str_JisyaDenpyouNo = Nothing
            Str_CustomerLinkNo = Nothing
            Str_CustomerName = Nothing
            Str_DenpyouSubKind = "0"
            Str_AitesakiDenpyouNo = Nothing
            Date_Day01 = Nothing
            Date_Day02 = Nothing
            Date_SeikyuDay = Nothing
            Str_HyakatenCode = Nothing
            Str_MiseBetu = Nothing
            Str_HyakatenName = Nothing
            Str_HinbetuNo = Nothing
            Str_TaxKind = Nothing
            Str_Syubetu1 = Nothing
            Str_Syubetu2 = Nothing
            Str_TorihikisakiCode = Nothing
            Str_TorihikisakiName = Nothing
            Str_NouhinArea = Nothing
            Str_MisedasiArea = Nothing
            Str_UribaArea = Nothing
            Str_NaisenTEL = Nothing
            Str_Tantousya = Nothing
            Str_Meisai_Field_A = Nothing
            Str_Field_B = Nothing
            Str_Field_C = Nothing
            Str_Tekiyo = Nothing
            Str_TotalSuu = Nothing
            Str_TeiseiTotalSuu = Nothing
            Str_TotalGenka = Nothing
            Str_TeiseiTotalGenka = Nothing
            Str_TotalBaika = Nothing
            Str_TeiseiTotalBaika = Nothing
            Str_TaxGenkaKin1 = Nothing
            Str_TaxGenkaKin2 = Nothing
            Str_TaxGenkaKin3 = Nothing
            Str_TaxBaikaKin1 = Nothing
            Str_TaxBaikaKin2 = Nothing
            Str_TaxBaikaKin3 = Nothing
            Str_DenpyouPrint = "0"
            Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA
            Int64_MeisaiID = Nothing
            Date_DataInputLastDay = Nothing
            Str_Customer_LinkNo2 = Nothing
            Str_ReadFName = Nothing
        End Sub

        ''' <summary>
        ''' Returns a field-by-field copy already typed as this class, so callers need no cast;
        ''' reference-type fields in the copy still point at the same objects as in the source.
        ''' </summary>
        Public Shadows Function Clone() As NSDTbl_Uriage_Header_Hyakaten01_Info
            Return DirectCast(MemberwiseClone(), NSDTbl_Uriage_Header_Hyakaten01_Info)
        End Function

        ''' <summary>
        ''' Sends calls made through the ICloneable interface to the typed Clone, so both ways of
        ''' cloning give the same copy.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function

    End Class
    '売上ヘッダー情報（百逐2システム用）
    Public Class NSDTbl_Uriage_Header_Hyakaten02_Info
        Implements ICloneable
        ''' <summary>
        ''' Each serialized field here has an Order, and XmlSerializer rejects a type where only
        ''' some elements set Order, so a new stored field needs both an ElementName and an Order
        ''' value not used by any other field.
        ''' </summary>
        <XmlElement(ElementName:="DKIND", Order:=0)>
        Public Int_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
        <XmlElement(ElementName:="JDNO", Order:=1)>
        Public Str_JisyaDenpyouNo As String
        <XmlElement(ElementName:="CuNO", Order:=2)>
        Public Str_CustomerLinkNo As String
        <XmlElement(ElementName:="CuNAME", Order:=3)>
        Public Str_CustomerName As String
        ''' <summary>
        ''' Declared Integer despite its Str_ prefix, so SubNo is written and read as a number.
        ''' </summary>
        <XmlElement(ElementName:="SubNo", Order:=4)>
        Public Str_DenpyouSubKind As Integer
        <XmlElement(ElementName:="ADNO", Order:=5)>
        Public Str_AitesakiDenpyouNo As String
        ''' <summary>
        ''' DateTime is a value type, so this element is always written; an unset date appears as
        ''' 0001-01-01T00:00:00.
        ''' </summary>
        <XmlElement(ElementName:="DAY01", Order:=6)>
        Public Date_Day01 As DateTime
        <XmlElement(ElementName:="DAY02", Order:=7)>
        Public Date_Day02 As DateTime
        <XmlElement(ElementName:="SDAY", Order:=8)>
        Public Date_SeikyuDay As DateTime
        ''' <summary>
        ''' Element names are local to each class, so the same NH or NM name stands for a different
        ''' field in each of the other header classes; only the XML written by this class can be
        ''' read back into it.
        ''' </summary>
        <XmlElement(ElementName:="NH009", Order:=9)>
        Public Str_IDCode As String
        <XmlElement(ElementName:="NH010", Order:=10)>
        Public Str_HyakatenCode As String
        <XmlElement(ElementName:="NH011", Order:=11)>
        Public Str_MiseCode As String
        <XmlElement(ElementName:="NH012", Order:=12)>
        Public Str_HyakatenName As String
        <XmlElement(ElementName:="NH013", Order:=13)>
        Public Str_SiireKeitai As String
        <XmlElement(ElementName:="NH014", Order:=14)>
        Public Str_HinNo As String
        <XmlElement(ElementName:="NH015", Order:=15)>
        Public Str_Field_A As String
        <XmlElement(ElementName:="NH016", Order:=16)>
        Public Str_Nefuda As String
        <XmlElement(ElementName:="NH017", Order:=17)>
        Public Str_TaxKind As String
        <XmlElement(ElementName:="NH018", Order:=18)>
        Public Str_NefudaHouhou As String
        <XmlElement(ElementName:="NH019", Order:=19)>
        Public Str_TorihikisakiCode As String
        <XmlElement(ElementName:="NH020", Order:=20)>
        Public Str_BR As String
        <XmlElement(ElementName:="NH021", Order:=21)>
        Public Str_TorihikisakiName As String
        <XmlElement(ElementName:="NH022", Order:=22)>
        Public Str_NouhinArea As String
        <XmlElement(ElementName:="NH023", Order:=23)>
        Public Str_MisedashiArea As String
        <XmlElement(ElementName:="NH024", Order:=24)>
        Public Str_UribaArea As String
        <XmlElement(ElementName:="NH025", Order:=25)>
        Public Str_Tantousya As String
        <XmlElement(ElementName:="NH026", Order:=26)>
        Public Str_NaisenTEL As String
        <XmlElement(ElementName:="NH027", Order:=27)>
        Public Str_Field_B As String
        <XmlElement(ElementName:="NH028", Order:=28)>
        Public Str_Field_C As String
        <XmlElement(ElementName:="NH029", Order:=29)>
        Public Str_TotalOderSuu As String
        <XmlElement(ElementName:="NH030", Order:=30)>
        Public Str_TotalTeiseiSuu As String
        <XmlElement(ElementName:="NH031", Order:=31)>
        Public Str_TotalGenka As String
        <XmlElement(ElementName:="NH032", Order:=32)>
        Public Str_TotalTax As String
        <XmlElement(ElementName:="NH033", Order:=33)>
        Public Str_TotalTeiseiGenka As String
        <XmlElement(ElementName:="NH034", Order:=34)>
        Public Str_TotalBaika As String
        <XmlElement(ElementName:="NH035", Order:=35)>
        Public Str_TotalNoTax As String
        <XmlElement(ElementName:="NH036", Order:=36)>
        Public Str_TotalTeiseiBaika As String
        <XmlElement(ElementName:="NH037", Order:=37)>
        Public Str_Field_D As String
        ''' <summary>
        ''' The six tax amounts switch to the NM prefix but keep counting on from the NH numbers,
        ''' covering 038 to 043.
        ''' </summary>
        <XmlElement(ElementName:="NM038", Order:=38)>
        Public Str_TaxGenkaKin1 As String
        <XmlElement(ElementName:="NM039", Order:=39)>
        Public Str_TaxGenkaKin2 As String
        <XmlElement(ElementName:="NM040", Order:=40)>
        Public Str_TaxGenkaKin3 As String
        <XmlElement(ElementName:="NM041", Order:=41)>
        Public Str_TaxBaikaKin1 As String
        <XmlElement(ElementName:="NM042", Order:=42)>
        Public Str_TaxBaikaKin2 As String
        <XmlElement(ElementName:="NM043", Order:=43)>
        Public Str_TaxBaikaKin3 As String
        ''' <summary>
        ''' The bookkeeping elements start at Order 1000, so they always follow the numbered NH and
        ''' NM elements in the file, and fields inserted below 1000 do not force these to be
        ''' renumbered.
        ''' </summary>
        <XmlElement(ElementName:="PRNT", Order:=1000)>
        Public Str_DenpyouPrint As String
        <XmlElement(ElementName:="DWS", Order:=1001)>
        Public Int_DenpyouWriteStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE
        ''' <summary>
        ''' XmlElement on an array writes one MID element per item with no wrapping element; a
        ''' Nothing array writes no MID at all, and on reading every MID element is gathered into a
        ''' new array.
        ''' </summary>
        <XmlElement(ElementName:="MID", Order:=1002)>
        Public Int64_MeisaiID() As Long
        <XmlElement(ElementName:="INPUTDATE", Order:=1003)>
        Public Date_DataInputLastDay As DateTime
        <XmlElement(ElementName:="CLN02", Order:=1004)>
        Public Str_Customer_LinkNo2 As String
        ''' <summary>
        ''' Neither written nor read, so after loading from XML this stays Nothing until the caller
        ''' sets it.
        ''' </summary>
        <XmlIgnore>
        Public Str_ReadFName As String

        ''' <summary>
        ''' XmlSerializer runs this constructor before filling fields from the XML, so kind
        ''' D_Hyakaten02, PRNT "0" and DWS STYLE_INPUT_DATA remain in force for any of those
        ''' elements absent from an input file.
        ''' </summary>
        Public Sub New()
            Int_DenpyouKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02
            Str_JisyaDenpyouNo = Nothing
            Str_CustomerLinkNo = Nothing
            Str_CustomerName = Nothing
            ' Option Strict Off lets this string be assigned to the Integer field; it is converted
            ' at run time, so the field starts as 0.
            Str_DenpyouSubKind = "0"
            Str_AitesakiDenpyouNo = Nothing
            ' Nothing assigned to a DateTime gives DateTime.MinValue, not an empty date, so code
            ' testing whether a date was set must compare with that value.
            Date_Day01 = Nothing
            Date_Day02 = Nothing
            Date_SeikyuDay = Nothing
            Str_IDCode = Nothing
            Str_HyakatenCode = Nothing
            Str_MiseCode = Nothing
            Str_HyakatenName = Nothing
            Str_SiireKeitai = Nothing
            Str_HinNo = Nothing
            Str_Field_A = Nothing
            Str_Nefuda = Nothing
            Str_TaxKind = Nothing
            Str_NefudaHouhou = Nothing
            Str_TorihikisakiCode = Nothing
            Str_BR = Nothing
            Str_TorihikisakiName = Nothing
            Str_NouhinArea = Nothing
            Str_MisedashiArea = Nothing
            Str_UribaArea = Nothing
            Str_Tantousya = Nothing
            Str_NaisenTEL = Nothing
            Str_Field_B = Nothing
            Str_Field_C = Nothing
            Str_TotalOderSuu = Nothing
            Str_TotalTeiseiSuu = Nothing
            Str_TotalGenka = Nothing
            Str_TotalTax = Nothing
            Str_TotalTeiseiGenka = Nothing
            Str_TotalBaika = Nothing
            Str_TotalNoTax = Nothing
            Str_TotalTeiseiBaika = Nothing
            Str_Field_D = Nothing
            Str_TaxGenkaKin1 = Nothing
            Str_TaxGenkaKin2 = Nothing
            Str_TaxGenkaKin3 = Nothing
            Str_TaxBaikaKin1 = Nothing
            Str_TaxBaikaKin2 = Nothing
            Str_TaxBaikaKin3 = Nothing
            Str_DenpyouPrint = "0"
            Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA
            ' The detail-ID array starts as Nothing, so a fresh header writes no MID elements and
            ' any code reading the array has to allow for Nothing.
            Int64_MeisaiID = Nothing
            Date_DataInputLastDay = Nothing
            Str_Customer_LinkNo2 = Nothing
            Str_ReadFName = Nothing
        End Sub

        ''' <summary>
        ''' MemberwiseClone copies each field: strings and dates behave independently afterwards,
        ''' but the Int64_MeisaiID array is shared, so changing an item through either header shows
        ''' in both, while assigning a new array to one leaves the other unchanged.
        ''' </summary>
        Public Shadows Function Clone() As NSDTbl_Uriage_Header_Hyakaten02_Info
            Return DirectCast(MemberwiseClone(), NSDTbl_Uriage_Header_Hyakaten02_Info)
        End Function

        ''' <summary>
        ''' Lets ICloneable callers reach the typed copy above.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
    '売上ヘッダー情報（家具システム用）
    Public Class NSDTbl_Uriage_Header_Kagu_Info
        Implements ICloneable
        <XmlElement(ElementName:="DKIND", Order:=0)>
        Public Int_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
        <XmlElement(ElementName:="JDNO", Order:=1)>
        Public Str_JisyaDenpyouNo As String
        <XmlElement(ElementName:="CuNO", Order:=2)>
        Public Str_CustomerLinkNo As String
        <XmlElement(ElementName:="CuNAME", Order:=3)>
        Public Str_CustomerName As String
        <XmlElement(ElementName:="SubNo", Order:=4)>
        Public Str_DenpyouSubKind As Integer
        <XmlElement(ElementName:="ADNO", Order:=5)>
        Public Str_AitesakiDenpyouNo As String
        <XmlElement(ElementName:="DAY01", Order:=6)>
        Public Date_Day01 As DateTime
        ''' <summary>
        ''' This family has no second date, so SDAY takes Order 7 and Order 8 is left unused; the
        ''' gap does not matter because the Order values only fix the element sequence.
        ''' </summary>
        <XmlElement(ElementName:="SDAY", Order:=7)>
        Public Date_SeikyuDay As DateTime
        <XmlElement(ElementName:="NH009", Order:=9)>
        Public Str_CustomerName1 As String
        <XmlElement(ElementName:="NH010", Order:=10)>
        Public Str_EigyousyoCode As String
        <XmlElement(ElementName:="NH011", Order:=11)>
        Public Str_EigyousyoName As String
        <XmlElement(ElementName:="NH012", Order:=12)>
        Public Str_TorihikiKbun As String
        <XmlElement(ElementName:="NH013", Order:=13)>
        Public Str_OderNo As String
        <XmlElement(ElementName:="NH014", Order:=14)>
        Public Str_OderName As String
        <XmlElement(ElementName:="NH015", Order:=15)>
        Public Str_TorihikisakiCode As String
        <XmlElement(ElementName:="NH016", Order:=16)>
        Public Str_TorihikisakiName As String
        <XmlElement(ElementName:="NH017", Order:=17)>
        Public Str_MeisaiBikou As String
        <XmlElement(ElementName:="NH018", Order:=18)>
        Public Str_Tekiyo1 As String
        <XmlElement(ElementName:="NH019", Order:=19)>
        Public Str_Tekiyo2 As String
        ''' <summary>
        ''' Totals, like most stored amounts here, are strings, so the XML holds them exactly as set
        ''' and any arithmetic must convert them first.
        ''' </summary>
        <XmlElement(ElementName:="NH020", Order:=20)>
        Public Str_TotalSuu As String
        <XmlElement(ElementName:="NH021", Order:=21)>
        Public Str_TotalTeiseiSuu As String
        <XmlElement(ElementName:="NH022", Order:=22)>
        Public Str_TotalGenka As String
        <XmlElement(ElementName:="NH023", Order:=23)>
        Public Str_TotalTeiseiGenka As String
        <XmlElement(ElementName:="NH024", Order:=24)>
        Public Str_TotalBaika As String
        <XmlElement(ElementName:="NH025", Order:=25)>
        Public Str_TotalTeiseiBaika As String
        ''' <summary>
        ''' The only date among the NH fields; as a DateTime it is always written, as
        ''' 0001-01-01T00:00:00 when unset.
        ''' </summary>
        <XmlElement(ElementName:="NH026", Order:=26)>
        Public Date_JyuryouDay As DateTime
        ''' <summary>
        ''' Tax amounts in this family are NM027 to NM032, following straight on from NH026.
        ''' </summary>
        <XmlElement(ElementName:="NM027", Order:=27)>
        Public Str_TaxGenkaKin1 As String
        <XmlElement(ElementName:="NM028", Order:=28)>
        Public Str_TaxGenkaKin2 As String
        <XmlElement(ElementName:="NM029", Order:=29)>
        Public Str_TaxGenkaKin3 As String
        <XmlElement(ElementName:="NM030", Order:=30)>
        Public Str_TaxBaikaKin1 As String
        <XmlElement(ElementName:="NM031", Order:=31)>
        Public Str_TaxBaikaKin2 As String
        <XmlElement(ElementName:="NM032", Order:=32)>
        Public Str_TaxBaikaKin3 As String
        ''' <summary>
        ''' The bookkeeping elements keep the same names and Order values 1000 to 1004 as in the
        ''' other fully declared headers, so they come last in the file.
        ''' </summary>
        <XmlElement(ElementName:="PRNT", Order:=1000)>
        Public Str_DenpyouPrint As String
        <XmlElement(ElementName:="DWS", Order:=1001)>
        Public Int_DenpyouWriteStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE
        ''' <summary>
        ''' Serialized as repeated MID elements in the same way as in the other header classes.
        ''' </summary>
        <XmlElement(ElementName:="MID", Order:=1002)>
        Public Int64_MeisaiID() As Long
        <XmlElement(ElementName:="INPUTDATE", Order:=1003)>
        Public Date_DataInputLastDay As DateTime
        <XmlElement(ElementName:="CLN02", Order:=1004)>
        Public Str_Customer_LinkNo2 As String
        <XmlIgnore>
        Public Str_ReadFName As String

        ''' <summary>
        ''' Stamps kind D_Kagu and sets the same print flag and write style as the other families;
        ''' there is no Date_Day02 to clear in this class.
        ''' </summary>
        Public Sub New()
            Int_DenpyouKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu
            Str_JisyaDenpyouNo = Nothing
            Str_CustomerLinkNo = Nothing
            Str_CustomerName = Nothing
            ' Converted from the string to the Integer 0 at run time, which Option Strict Off
            ' allows.
            Str_DenpyouSubKind = "0"
            Str_AitesakiDenpyouNo = Nothing
            Date_Day01 = Nothing
            Date_SeikyuDay = Nothing
            Str_CustomerName1 = Nothing
            Str_EigyousyoCode = Nothing
            Str_EigyousyoName = Nothing
            Str_TorihikiKbun = Nothing
            Str_OderNo = Nothing
            Str_OderName = Nothing
            Str_TorihikisakiCode = Nothing
            Str_TorihikisakiName = Nothing
            Str_MeisaiBikou = Nothing
            Str_Tekiyo1 = Nothing
            Str_Tekiyo2 = Nothing
            Str_TotalSuu = Nothing
            Str_TotalTeiseiSuu = Nothing
            Str_TotalGenka = Nothing
            Str_TotalTeiseiGenka = Nothing
            Str_TotalBaika = Nothing
            Str_TotalTeiseiBaika = Nothing
            ' Nothing leaves this date at DateTime.MinValue, the value written when no date has
            ' been set.
            Date_JyuryouDay = Nothing
            Str_TaxGenkaKin1 = Nothing
            Str_TaxGenkaKin2 = Nothing
            Str_TaxGenkaKin3 = Nothing
            Str_TaxBaikaKin1 = Nothing
            Str_TaxBaikaKin2 = Nothing
            Str_TaxBaikaKin3 = Nothing
            Str_DenpyouPrint = "0"
            Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA
            Int64_MeisaiID = Nothing
            Date_DataInputLastDay = Nothing
            Str_Customer_LinkNo2 = Nothing
            Str_ReadFName = Nothing
        End Sub

        ''' <summary>
        ''' A shallow copy: the clone and the source share one Int64_MeisaiID array until either is
        ''' given a new one.
        ''' </summary>
        Public Shadows Function Clone() As NSDTbl_Uriage_Header_Kagu_Info
            Return DirectCast(MemberwiseClone(), NSDTbl_Uriage_Header_Kagu_Info)
        End Function

        ''' <summary>
        ''' Routes ICloneable.Clone to the typed Clone so both ways of cloning give the same copy.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
    '売上ヘッダー情報（貸衣装システム用）
    Public Class NSDTbl_Uriage_Header_Kashi_Info
        Implements ICloneable
        <XmlElement(ElementName:="DKIND", Order:=0)>
        Public Int_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
        <XmlElement(ElementName:="JDNO", Order:=1)>
        Public Str_JisyaDenpyouNo As String
        <XmlElement(ElementName:="CuNO", Order:=2)>
        Public Str_CustomerLinkNo As String
        <XmlElement(ElementName:="CuNAME", Order:=3)>
        Public Str_CustomerName As String
        <XmlElement(ElementName:="SubNo", Order:=4)>
        Public Str_DenpyouSubKind As Integer
        <XmlElement(ElementName:="ADNO", Order:=5)>
        Public Str_AitesakiDenpyouNo As String
        <XmlElement(ElementName:="DAY01", Order:=6)>
        Public Date_Day01 As DateTime
        <XmlElement(ElementName:="DAY02", Order:=7)>
        Public Date_Day02 As DateTime
        <XmlElement(ElementName:="SDAY", Order:=8)>
        Public Date_SeikyuDay As DateTime
        ''' <summary>
        ''' NH009 to NH016 store the names and codes kept in the file; Str_TokuisakiName, Str_1Code,
        ''' Str_3Code, Str_OtodokeCode and Str_ChainCode each have XmlIgnore fields with the same
        ''' prefix further down that are never written.
        ''' </summary>
        <XmlElement(ElementName:="NH009", Order:=9)>
        Public Str_TokuisakiName As String
        <XmlElement(ElementName:="NH010", Order:=10)>
        Public Str_1Code As String
        <XmlElement(ElementName:="NH011", Order:=11)>
        Public Str_3Code As String
        <XmlElement(ElementName:="NH012", Order:=12)>
        Public Str_OtodokeCode As String
        <XmlElement(ElementName:="NH013", Order:=13)>
        Public Str_ChainCode As String
        <XmlElement(ElementName:="NH014", Order:=14)>
        Public Str_TorihikisakiCode As String
        <XmlElement(ElementName:="NH015", Order:=15)>
        Public Str_TorihikisakiName As String
        <XmlElement(ElementName:="NH016", Order:=16)>
        Public Str_MakerCode As String
        ''' <summary>
        ''' The only Integer among the NH fields, so it is written as a number and reads back as 0
        ''' when left at its default.
        ''' </summary>
        <XmlElement(ElementName:="NH017", Order:=17)>
        Public Int_CalcStyle As Integer
        <XmlElement(ElementName:="NH018", Order:=18)>
        Public Str_ShiireDenpyouNo As String
        <XmlElement(ElementName:="NH019", Order:=19)>
        Public Str_OroshiDenpyouNo As String
        <XmlElement(ElementName:="NH020", Order:=20)>
        Public Str_TorihikiKbn As String
        ''' <summary>
        ''' Like the other dates in this class, written as 0001-01-01T00:00:00 when unset, since
        ''' DateTime cannot be omitted.
        ''' </summary>
        <XmlElement(ElementName:="NH021", Order:=21)>
        Public Date_SenyouDenpyoDay As DateTime
        <XmlElement(ElementName:="NH022", Order:=22)>
        Public Str_SenyouDenpyoNo As String
        <XmlElement(ElementName:="NH023", Order:=23)>
        Public Str_TeibanTokubaiKbn As String
        <XmlElement(ElementName:="NH024", Order:=24)>
        Public Date_MakerTeiseiDay As DateTime
        <XmlElement(ElementName:="NH025", Order:=25)>
        Public Str_MakerTeiseiDNo As String
        <XmlElement(ElementName:="NH026", Order:=26)>
        Public Date_OroshiTeiseiDay As DateTime
        <XmlElement(ElementName:="NH027", Order:=27)>
        Public Str_OroshiTeiseiDNo As String
        <XmlElement(ElementName:="NH028", Order:=28)>
        Public Str_Tekiyou1 As String
        <XmlElement(ElementName:="NH029", Order:=29)>
        Public Str_Tekiyou2 As String
        <XmlElement(ElementName:="NH030", Order:=30)>
        Public Str_TotalNiawaseCaseSuu As String
        <XmlElement(ElementName:="NH031", Order:=31)>
        Public Str_TotalCaseSuu As String
        <XmlElement(ElementName:="NH032", Order:=32)>
        Public Str_TotalNiawaseBallSuu As String
        <XmlElement(ElementName:="NH033", Order:=33)>
        Public Str_TotalBallSuu As String
        <XmlElement(ElementName:="NH034", Order:=34)>
        Public Str_TotalBaraSuu As String
        <XmlElement(ElementName:="NH035", Order:=35)>
        Public Str_TotalKin As String
        <XmlElement(ElementName:="NH036", Order:=36)>
        Public Str_TotalTeiseiKin As String
        <XmlElement(ElementName:="NH037", Order:=37)>
        Public Str_TotalBakiaKin As String
        <XmlElement(ElementName:="NH038", Order:=38)>
        Public Str_TotalBakiaTax As String
        <XmlElement(ElementName:="NH039", Order:=39)>
        Public Str_TotalTeiseiBakiaKin As String
        <XmlElement(ElementName:="NH040", Order:=40)>
        Public Str_TotalTeiseiBakiaTax As String
        ''' <summary>
        ''' The tax amounts keep the names NM031 to NM036 but jump to Order 1000 to 1005, so they
        ''' still follow NH040 in the file; the bookkeeping elements are moved to 1006 onward to
        ''' stay after them.
        ''' </summary>
        <XmlElement(ElementName:="NM031", Order:=1000)>
        Public Str_TaxGenkaKin1 As String
        <XmlElement(ElementName:="NM032", Order:=1001)>
        Public Str_TaxGenkaKin2 As String
        <XmlElement(ElementName:="NM033", Order:=1002)>
        Public Str_TaxGenkaKin3 As String
        <XmlElement(ElementName:="NM034", Order:=1003)>
        Public Str_TaxBaikaKin1 As String
        <XmlElement(ElementName:="NM035", Order:=1004)>
        Public Str_TaxBaikaKin2 As String
        <XmlElement(ElementName:="NM036", Order:=1005)>
        Public Str_TaxBaikaKin3 As String
        ''' <summary>
        ''' From here to Str_ChainCodeECode every field is XmlIgnore: these values are neither
        ''' written nor read, so after loading they stay Nothing until the caller fills them, while
        ''' Clone still copies them.
        ''' </summary>
        <XmlIgnore>
        Public Str_TokuisakiNameECode As String
        <XmlIgnore>
        Public Str_1CodeNo As String
        <XmlIgnore>
        Public Str_1CodeName As String
        <XmlIgnore>
        Public Str_1CodeECode As String
        <XmlIgnore>
        Public Str_3CodeNo As String
        <XmlIgnore>
        Public Str_3CodeName As String
        <XmlIgnore>
        Public Str_3CodeECode As String
        <XmlIgnore>
        Public Str_OtodokeCodeNo As String
        <XmlIgnore>
        Public Str_OtodokeCodeName As String
        <XmlIgnore>
        Public Str_OtodokeCodeECode As String
        <XmlIgnore>
        Public Str_OtodokeCodeAddress As String
        <XmlIgnore>
        Public Str_OtodokeCodeTEL As String
        <XmlIgnore>
        Public Str_ChainCodeNo As String
        <XmlIgnore>
        Public Str_ChainCodeName As String
        <XmlIgnore>
        Public Str_ChainCodeECode As String
        ''' <summary>
        ''' Same element names as the other headers' bookkeeping fields but at Order 1006 to 1010,
        ''' because 1000 to 1005 are taken by the tax amounts.
        ''' </summary>
        <XmlElement(ElementName:="PRNT", Order:=1006)>
        Public Str_DenpyouPrint As String
        <XmlElement(ElementName:="DWS", Order:=1007)>
        Public Int_DenpyouWriteStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE
        ''' <summary>
        ''' Repeated MID elements, one per array item; none are written while the array is Nothing.
        ''' </summary>
        <XmlElement(ElementName:="MID", Order:=1008)>
        Public Int64_MeisaiID() As Long
        <XmlElement(ElementName:="INPUTDATE", Order:=1009)>
        Public Date_DataInputLastDay As DateTime
        <XmlElement(ElementName:="CLN02", Order:=1010)>
        Public Str_Customer_LinkNo2 As String
        <XmlIgnore>
        Public Str_ReadFName As String

        ''' <summary>
        ''' Stamps kind D_Kashi and clears every field, the XmlIgnore ones included, so a new header
        ''' starts with none of the extra fields filled.
        ''' </summary>
        Public Sub New()
            Int_DenpyouKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi
            Str_JisyaDenpyouNo = Nothing
            Str_CustomerLinkNo = Nothing
            Str_CustomerName = Nothing
            ' Option Strict Off converts this string to the Integer 0 when the constructor runs.
            Str_DenpyouSubKind = "0"
            Str_AitesakiDenpyouNo = Nothing
            Date_Day01 = Nothing
            Date_Day02 = Nothing
            Date_SeikyuDay = Nothing
            Str_TokuisakiName = Nothing
            Str_1Code = Nothing
            Str_3Code = Nothing
            Str_OtodokeCode = Nothing
            Str_ChainCode = Nothing
            Str_TorihikisakiCode = Nothing
            Str_TorihikisakiName = Nothing
            Str_MakerCode = Nothing
            ' Nothing on an Integer gives 0.
            Int_CalcStyle = Nothing
            Str_ShiireDenpyouNo = Nothing
            Str_OroshiDenpyouNo = Nothing
            Str_TorihikiKbn = Nothing
            Date_SenyouDenpyoDay = Nothing
            Str_SenyouDenpyoNo = Nothing
            Str_TeibanTokubaiKbn = Nothing
            Date_MakerTeiseiDay = Nothing
            Str_MakerTeiseiDNo = Nothing
            Date_OroshiTeiseiDay = Nothing
            Str_OroshiTeiseiDNo = Nothing
            Str_Tekiyou1 = Nothing
            Str_Tekiyou2 = Nothing
            Str_TotalNiawaseCaseSuu = Nothing
            Str_TotalCaseSuu = Nothing
            Str_TotalNiawaseBallSuu = Nothing
            Str_TotalBallSuu = Nothing
            Str_TotalBaraSuu = Nothing
            Str_TotalKin = Nothing
            Str_TotalTeiseiKin = Nothing
            Str_TotalBakiaKin = Nothing
            Str_TotalBakiaTax = Nothing
            Str_TotalTeiseiBakiaKin = Nothing
            Str_TotalTeiseiBakiaTax = Nothing
            Str_TaxGenkaKin1 = Nothing
            Str_TaxGenkaKin2 = Nothing
            Str_TaxGenkaKin3 = Nothing
            Str_TaxBaikaKin1 = Nothing
            Str_TaxBaikaKin2 = Nothing
            Str_TaxBaikaKin3 = Nothing
            Str_TokuisakiNameECode = Nothing
            Str_1CodeNo = Nothing
            Str_1CodeName = Nothing
            Str_1CodeECode = Nothing
            Str_3CodeNo = Nothing
            Str_3CodeName = Nothing
            Str_3CodeECode = Nothing
            Str_OtodokeCodeNo = Nothing
            Str_OtodokeCodeName = Nothing
            Str_OtodokeCodeECode = Nothing
            Str_OtodokeCodeAddress = Nothing
            Str_OtodokeCodeTEL = Nothing
            Str_ChainCodeNo = Nothing
            Str_ChainCodeName = Nothing
            Str_ChainCodeECode = Nothing
            Str_DenpyouPrint = "0"
            Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA
            Int64_MeisaiID = Nothing
            Date_DataInputLastDay = Nothing
            Str_Customer_LinkNo2 = Nothing
            Str_ReadFName = Nothing
        End Sub

        ''' <summary>
        ''' A shallow copy; every field here except the detail-ID array is a string, date, number or
        ''' enum, so only Int64_MeisaiID ends up shared between the clone and its source.
        ''' </summary>
        Public Shadows Function Clone() As NSDTbl_Uriage_Header_Kashi_Info
            Return DirectCast(MemberwiseClone(), NSDTbl_Uriage_Header_Kashi_Info)
        End Function

        ''' <summary>
        ''' Sends ICloneable calls to the typed Clone above.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
End Class
