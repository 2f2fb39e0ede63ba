' Declares the XML-serializable record types nested in NSDSystemTable: four sales slip header
' layouts and two slip detail line layouts, each field tied to a fixed element name and Order.
' Each of the four header constructors sets its own layout value in Int_DenpyouKind and clears
' text fields to Nothing. Each one also marks the slip unprinted with "0" and sets the write style
' to STYLE_INPUT_DATA, so a new object identifies its layout before any data is filled in. Clone
' makes a shallow copy through MemberwiseClone, and the private ICloneable entry forwards to it.
' Fields marked XmlIgnore exist only in memory and are not restored when the XML is read back.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data.OleDb
Imports SyneLin.DenpyoDataIN
Imports SyneLin.DenpyoDataConv
Imports SyneLin.DenpyoDataHozon
Imports SyneLin.Formatter
Imports System.Xml.Serialization

Partial Public Class NSDSystemTable
    Implements IDisposable


    Partial Public Class NSDTbl_Uriage_Header_TypeC_Info

        Implements ICloneable

        ''' <summary>
        ''' Sets the kind to D_Type_C, so even an otherwise empty object reports the C layout, then
        ''' resets every other field to its empty state.
        ''' </summary>
        Public Sub New()

            MyBase.New()

            Int_DenpyouKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C
            Str_JisyaDenpyouNo = Nothing
            Str_CustomerLinkNo = Nothing
            Str_CustomerName = Nothing
            ' The sub-kind is an Integer despite its prefix, so it takes 0 here rather than a
            ' null.
            Str_DenpyouSubKind = 0
            Str_AitesakiDenpyouNo = Nothing
            ' Assigning Nothing to a DateTime gives DateTime.MinValue, not a null, so code testing
            ' for "no date" has to compare against MinValue.
            Date_Day01 = Nothing
            Date_SeikyuDay = Nothing
            Str_TokuisakiName = Nothing
            Str_TorihikisakiName = Nothing
            Str_BunruiCodeA = Nothing
            Str_BunruiCodeB = Nothing
            Str_Tekiyo = Nothing
            Str_TotalSuu = Nothing
            Str_TotalGenka = Nothing
            Str_TotalBaika = Nothing
            Str_TaxGenkaKin1 = Nothing
            Str_TaxGenkaKin2 = Nothing
            Str_TaxGenkaKin3 = Nothing
            Str_TaxBaikaKin1 = Nothing
            Str_TaxBaikaKin2 = Nothing
            Str_TaxBaikaKin3 = Nothing
            ' The printed flag is text, not a Boolean; "0" means not yet printed, and readers must
            ' compare it as a string.
            Str_DenpyouPrint = "0"
            ' New objects start in the input-data write style; other styles are only set by code
            ' that assigns this field later.
            Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA
            ' Leaves the detail-ID array null rather than empty, so callers must create the array
            ' before storing IDs in it.
            Int64_MeisaiID = Nothing
            Date_DataInputLastDay = Nothing
            Str_Customer_LinkNo2 = Nothing
            Str_ReadFName = Nothing

        End Sub

        ''' <summary>
        ''' MemberwiseClone copies field values only, so the copy shares the Int64_MeisaiID array
        ''' with the original, and changing an element through one is seen in the other. Strings are
        ''' immutable, so reassigning them on either object stays independent. DirectCast cannot
        ''' fail because MemberwiseClone returns an object of Me's own runtime type.
        ''' </summary>
        Public Overloads Function Clone() As NSDTbl_Uriage_Header_TypeC_Info
            Clone = DirectCast(Me.MemberwiseClone, NSDTbl_Uriage_Header_TypeC_Info)
        End Function
        ''' <summary>
        ''' Private explicit ICloneable implementation. Callers holding the class type get the typed
        ''' Clone, and code holding only an ICloneable gets the same copy as Object.
        ''' </summary>
        Private Overloads Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
            ICloneable_Clone = Clone()
        End Function

    End Class

    ''' <summary>
    ''' Header for the E layout. DKIND through ADNO and DAY01, plus PRNT through CLN02, use the same
    ''' element names and Order values as the Sports and Turnaround headers, and the layout-specific
    ''' fields sit between them.
    ''' </summary>
    Public Class NSDTbl_Uriage_Header_TypeE_Info
        Implements ICloneable

        ''' <summary>
        ''' Once any serialized member has an Order, XmlSerializer requires one on every serialized
        ''' member, which is why each public field here carries one. Element sequence in the XML
        ''' follows Order, not declaration order.
        ''' </summary>
        <XmlElement(ELEMENTNAME:="DKIND", Order:=0)>
        Public Int_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
        <XmlElement(ELEMENTNAME:="JDNO", Order:=1)>
        Public Str_JisyaDenpyouNo As String
        <XmlElement(ELEMENTNAME:="CuNO", Order:=2)>
        Public Str_CustomerLinkNo As String
        <XmlElement(ELEMENTNAME:="CuNAME", Order:=3)>
        Public Str_CustomerName As String
        ''' <summary>
        ''' As an Integer this element is always written, with 0 when no sub number has been set.
        ''' </summary>
        <XmlElement(ELEMENTNAME:="SubNo", Order:=4)>
        Public Str_DenpyouSubKind As Integer
        <XmlElement(ELEMENTNAME:="ADNO", Order:=5)>
        Public Str_AitesakiDenpyouNo As String
        ''' <summary>
        ''' DateTime is a value type, so DAY01 and SDAY are always written; an unset date appears as
        ''' the minimum date rather than being left out.
        ''' </summary>
        <XmlElement(ELEMENTNAME:="DAY01", Order:=6)>
        Public Date_Day01 As DateTime
        <XmlElement(ELEMENTNAME:="SDAY", Order:=7)>
        Public Date_SeikyuDay As DateTime
        <XmlElement(ELEMENTNAME:="NH009", Order:=8)>
        Public Str_TokuisakiName As String
        <XmlElement(ELEMENTNAME:="NH010", Order:=9)>
        Public Str_NouhinArea As String
        <XmlElement(ELEMENTNAME:="NH011", Order:=10)>
        Public Str_TorihikisakiCode As String
        <XmlElement(ELEMENTNAME:="NH012", Order:=11)>
        Public Str_TorihikisakiName As String
        <XmlElement(ELEMENTNAME:="NH013", Order:=12)>
        Public Str_SeikyuMonth As String
        <XmlElement(ELEMENTNAME:="NH014", Order:=13)>
        Public Str_OderName As String
        <XmlElement(ELEMENTNAME:="NH015", Order:=14)>
        Public Str_OderNo As String
        <XmlElement(ELEMENTNAME:="NH016", Order:=15)>
        Public Str_NouhinKbn As String
        <XmlElement(ELEMENTNAME:="NH017", Order:=16)>
        Public Str_OderShopCode As String
        <XmlElement(ELEMENTNAME:="NH018", Order:=17)>
        Public Str_OderShopName As String
        <XmlElement(ELEMENTNAME:="NH019", Order:=18)>
        Public Str_CD As String
        ''' <summary>
        ''' Order jumps from 18 to 20 here. XmlSerializer only needs the values to be distinct, so
        ''' nothing is written at 19 and the element sequence is otherwise unchanged.
        ''' </summary>
        <XmlElement(ELEMENTNAME:="NH020", Order:=20)>
        Public Str_Tekiyo As String
        <XmlElement(ELEMENTNAME:="NH021", Order:=21)>
        Public Str_TotalSuu As String
        <XmlElement(ELEMENTNAME:="NH022", Order:=22)>
        Public Str_TotalKin As String
        <XmlElement(ELEMENTNAME:="NH023", Order:=23)>
        Public Str_JuryoukakuninCode As String
        <XmlElement(ELEMENTNAME:="NH024", Order:=24)>
        Public Str_JuryoukakuninName As String
        ''' <summary>
        ''' The tax amounts use the NM prefix while the other layout fields use NH; anything
        ''' matching element names must use these exact spellings.
        ''' </summary>
        <XmlElement(ELEMENTNAME:="NM025", Order:=25)>
        Public Str_TaxGenkaKin1 As String
        <XmlElement(ELEMENTNAME:="NM026", Order:=26)>
        Public Str_TaxGenkaKin2 As String
        <XmlElement(ELEMENTNAME:="NM027", Order:=27)>
        Public Str_TaxGenkaKin3 As String
        <XmlElement(ELEMENTNAME:="NM028", Order:=28)>
        Public Str_TaxBaikaKin1 As String
        <XmlElement(ELEMENTNAME:="NM029", Order:=29)>
        Public Str_TaxBaikaKin2 As String
        <XmlElement(ELEMENTNAME:="NM030", Order:=30)>
        Public Str_TaxBaikaKin3 As String
        ''' <summary>
        ''' Order values from 1000 up keep the shared bookkeeping elements after every
        ''' layout-specific element, which here stop at 30.
        ''' </summary>
        <XmlElement(ELEMENTNAME:="PRNT", Order:=1000)>
        Public Str_DenpyouPrint As String
        <XmlElement(ELEMENTNAME:="DWS", Order:=1001)>
        Public Int_DenpyouWriteStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE
        ''' <summary>
        ''' XmlElement on an array writes one MID element per ID with no wrapping element, and
        ''' writes nothing when the array is null. On reading, consecutive MID elements are
        ''' collected back into the array.
        ''' </summary>
        <XmlElement(ELEMENTNAME:="MID", Order:=1002)>
        Public Int64_MeisaiID() As Long
        <XmlElement(ELEMENTNAME:="INPUTDATE", Order:=1003)>
        Public Date_DataInputLastDay As DateTime
        <XmlElement(ELEMENTNAME:="CLN02", Order:=1004)>
        Public Str_Customer_LinkNo2 As String
        ''' <summary>
        ''' Excluded from the XML, so after deserialization this is Nothing unless the reading code
        ''' sets it.
        ''' </summary>
        <XmlIgnore()>
        Public Str_ReadFName As String

        ''' <summary>
        ''' XmlSerializer calls this parameterless constructor before filling fields from the XML,
        ''' so these defaults remain for any element absent from the file. For example, a file
        ''' without PRNT yields "0".
        ''' </summary>
        Public Sub New()

            MyBase.New()

            ' The E layout value goes in first; DKIND is serialized at Order 0, so it is the first
            ' element of the header.
            Int_DenpyouKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E
            Str_JisyaDenpyouNo = Nothing
            Str_CustomerLinkNo = Nothing
            Str_CustomerName = Nothing
            Str_DenpyouSubKind = 0
            Str_AitesakiDenpyouNo = Nothing
            Date_Day01 = Nothing
            Date_SeikyuDay = Nothing
            Str_TokuisakiName = Nothing
            Str_NouhinArea = Nothing
            Str_TorihikisakiCode = Nothing
            Str_TorihikisakiName = Nothing
            Str_SeikyuMonth = Nothing
            Str_OderName = Nothing
            Str_OderNo = Nothing
            Str_NouhinKbn = Nothing
            Str_OderShopCode = Nothing
            Str_OderShopName = Nothing
            Str_CD = Nothing
            Str_Tekiyo = Nothing
            Str_TotalSuu = Nothing
            Str_TotalKin = Nothing
            Str_JuryoukakuninCode = Nothing
            Str_JuryoukakuninName = Nothing
            Str_TaxGenkaKin1 = Nothing
            Str_TaxGenkaKin2 = Nothing
            Str_TaxGenkaKin3 = Nothing
            Str_TaxBaikaKin1 = Nothing
            Str_TaxBaikaKin2 = Nothing
            Str_TaxBaikaKin3 = Nothing
            ' Same unprinted default as the other headers: the string "0".
            Str_DenpyouPrint = "0"
            Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA
            Int64_MeisaiID = Nothing
            Date_DataInputLastDay = Nothing
            Str_Customer_LinkNo2 = Nothing
            Str_ReadFName = Nothing

        End Sub

        ''' <summary>
        ''' Shallow copy, as in the other headers; the MID array is shared between original and
        ''' copy.
        ''' </summary>
        Public Overloads Function Clone() As NSDTbl_Uriage_Header_TypeE_Info
            Clone = DirectCast(Me.MemberwiseClone, NSDTbl_Uriage_Header_TypeE_Info)
        End Function
        Private Overloads Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
            ICloneable_Clone = Clone()
        End Function
    End Class

    ''' <summary>
    ''' Header for the Sports layout. Order skips 8 (SDAY at 7, NH009 at 9), which XmlSerializer
    ''' accepts because the values only need to be distinct. Its tax elements run NM024 to NM029, so
    ''' the same element name can hold a different field than in the E header.
    ''' </summary>
    Public Class NSDTbl_Uriage_Header_Sports_Info

        Implements ICloneable

        '伝票種類
        <XmlElement(ELEMENTNAME:="DKIND", Order:=0)>
        Public Int_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
        '自社伝票番号
        <XmlElement(ELEMENTNAME:="JDNO", Order:=1)>
        Public Str_JisyaDenpyouNo As String
        '顧客伝票番号
        <XmlElement(ELEMENTNAME:="CuNO", Order:=2)>
        Public Str_CustomerLinkNo As String
        '顧客名
        <XmlElement(ELEMENTNAME:="CuNAME", Order:=3)>
        Public Str_CustomerName As String
        '枝番
        <XmlElement(ELEMENTNAME:="SubNo", Order:=4)>
        Public Str_DenpyouSubKind As Integer
        '相手先伝票NO
        <XmlElement(ELEMENTNAME:="ADNO", Order:=5)>
        Public Str_AitesakiDenpyouNo As String
        '伝票日付
        <XmlElement(ELEMENTNAME:="DAY01", Order:=6)>
        Public Date_Day01 As DateTime
        '請求日付
        <XmlElement(ELEMENTNAME:="SDAY", Order:=7)>
        Public Date_SeikyuDay As DateTime

        '得意先名
        <XmlElement(ELEMENTNAME:="NH009", Order:=9)>
        Public Str_TokuisakiName As String
        'タイトル欄A
        <XmlElement(ELEMENTNAME:="NH010", Order:=10)>
        Public Str_Title_Field_A As String
        '内容欄A
        <XmlElement(ELEMENTNAME:="NH011", Order:=11)>
        Public Str_Contens_Field_A As String
        '取引先コード
        <XmlElement(ELEMENTNAME:="NH012", Order:=12)>
        Public Str_TorihikisakiCode As String
        '取引先名
        <XmlElement(ELEMENTNAME:="NH013", Order:=13)>
        Public Str_TorihikisakiName As String
        '送り先注記
        <XmlElement(ELEMENTNAME:="NH014", Order:=14)>
        Public Str_OkuriBikou As String
        '運送方法
        <XmlElement(ELEMENTNAME:="NH015", Order:=15)>
        Public Str_UnsouHouhou As String
        'フィールドD
        <XmlElement(ELEMENTNAME:="NH016", Order:=16)>
        Public Str_Field_d As String
        '諸掛
        <XmlElement(ELEMENTNAME:="NH017", Order:=17)>
        Public Str_Syogakari As String
        '合計数量
        <XmlElement(ELEMENTNAME:="NH018", Order:=18)>
        Public Str_TotalSuu As String
        '運賃
        <XmlElement(ELEMENTNAME:="NH019", Order:=19)>
        Public Str_Untin As String
        '運賃区分
        <XmlElement(ELEMENTNAME:="NH020", Order:=20)>
        Public Str_UntinKbn As String
        '合計金額
        <XmlElement(ELEMENTNAME:="NH021", Order:=21)>
        Public Str_TotalKin As String
        '消費税額計
        <XmlElement(ELEMENTNAME:="NH022", Order:=22)>
        Public Str_TotalTax As String
        '請求額計(税込み）
        <XmlElement(ELEMENTNAME:="NH023", Order:=23)>
        Public Str_Total As String
        '消費税額1（原価）
        <XmlElement(ELEMENTNAME:="NM024", Order:=24)>
        Public Str_TaxGenkaKin1 As String
        '消費税額2（原価）
        <XmlElement(ELEMENTNAME:="NM025", Order:=25)>
        Public Str_TaxGenkaKin2 As String
        '消費税額3（原価）
        <XmlElement(ELEMENTNAME:="NM026", Order:=26)>
        Public Str_TaxGenkaKin3 As String
        '消費税額1（売価）
        <XmlElement(ELEMENTNAME:="NM027", Order:=27)>
        Public Str_TaxBaikaKin1 As String
        '消費税額2（売価）
        <XmlElement(ELEMENTNAME:="NM028", Order:=28)>
        Public Str_TaxBaikaKin2 As String
        '消費税額3（売価）
        <XmlElement(ELEMENTNAME:="NM029", Order:=29)>
        Public Str_TaxBaikaKin3 As String

        '伝票印刷済み
        <XmlElement(ELEMENTNAME:="PRNT", Order:=1000)>
        Public Str_DenpyouPrint As String

        '伝票書き込み種類
        <XmlElement(ELEMENTNAME:="DWS", Order:=1001)>
        Public Int_DenpyouWriteStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE

        ''' <summary>
        ''' Detail IDs, written as repeated MID elements as in the other headers; a null array
        ''' produces no MID element.
        ''' </summary>
        <XmlElement(ELEMENTNAME:="MID", Order:=1002)>
        Public Int64_MeisaiID() As Long

        '最後に操作した日付
        <XmlElement(ELEMENTNAME:="INPUTDATE", Order:=1003)>
        Public Date_DataInputLastDay As DateTime

        '顧客伝票NO2
        <XmlElement(ELEMENTNAME:="CLN02", Order:=1004)>
        Public Str_Customer_LinkNo2 As String

        'ファイル読込時FNAME
        <XmlIgnore()>
        Public Str_ReadFName As String

        Public Sub New()

            MyBase.New()
            ' Sets the Sports layout kind before clearing the remaining fields, as the other
            ' header constructors do.
            Int_DenpyouKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports

            Str_JisyaDenpyouNo = Nothing
            Str_CustomerLinkNo = Nothing
            Str_CustomerName = Nothing
            Str_DenpyouSubKind = 0
            Str_AitesakiDenpyouNo = Nothing
            Date_Day01 = Nothing
            Date_SeikyuDay = Nothing
            Str_TokuisakiName = Nothing
            Str_Title_Field_A = Nothing
            Str_Contens_Field_A = Nothing
            Str_TorihikisakiCode = Nothing
            Str_TorihikisakiName = Nothing
            Str_OkuriBikou = Nothing
            Str_UnsouHouhou = Nothing
            Str_Field_d = Nothing
            Str_Syogakari = Nothing
            Str_TotalSuu = Nothing
            Str_Untin = Nothing
            Str_UntinKbn = Nothing
            Str_TotalKin = Nothing
            Str_TotalTax = Nothing
            Str_Total = Nothing
            Str_TaxGenkaKin1 = Nothing
            Str_TaxGenkaKin2 = Nothing
            Str_TaxGenkaKin3 = Nothing
            Str_TaxBaikaKin1 = Nothing
            Str_TaxBaikaKin2 = Nothing
            Str_TaxBaikaKin3 = Nothing
            ' Printed flag defaults to "0" for a new Sports header as well.
            Str_DenpyouPrint = "0"
            Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA
            Int64_MeisaiID = Nothing
            Date_DataInputLastDay = Nothing
            Str_Customer_LinkNo2 = Nothing
            Str_ReadFName = Nothing

        End Sub

        ''' <summary>
        ''' Shallow copy; only the MID array is shared by reference, since every other field is a
        ''' string, an Integer, an enum or a DateTime.
        ''' </summary>
        Public Overloads Function Clone() As NSDTbl_Uriage_Header_Sports_Info
            Clone = DirectCast(Me.MemberwiseClone, NSDTbl_Uriage_Header_Sports_Info)
        End Function
        Private Overloads Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
            ICloneable_Clone = Clone()
        End Function

    End Class

    ''' <summary>
    ''' Header for the Turnaround layout. It adds a second slip date at Order 7, which moves SDAY to
    ''' 8. From there on, Order values and element names differ from the E and Sports headers,
    ''' although the first six elements and the 1000-range elements keep the shared names.
    ''' </summary>
    Public Class NSDTbl_Uriage_Header_Turnaround_Info

        Implements ICloneable

        <XmlElement(ELEMENTNAME:="DKIND", Order:=0)>
        Public Int_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
        <XmlElement(ELEMENTNAME:="JDNO", Order:=1)>
        Public Str_JisyaDenpyouNo As String
        <XmlElement(ELEMENTNAME:="CuNO", Order:=2)>
        Public Str_CustomerLinkNo As String
        <XmlElement(ELEMENTNAME:="CuNAME", Order:=3)>
        Public Str_CustomerName As String
        <XmlElement(ELEMENTNAME:="SubNo", Order:=4)>
        Public Str_DenpyouSubKind As Integer
        <XmlElement(ELEMENTNAME:="ADNO", Order:=5)>
        Public Str_AitesakiDenpyouNo As String
        <XmlElement(ELEMENTNAME:="DAY01", Order:=6)>
        Public Date_Day01 As DateTime
        ''' <summary>
        ''' A second DateTime, so like DAY01 it is always written, as the minimum date when unset.
        ''' </summary>
        <XmlElement(ELEMENTNAME:="DAY02", Order:=7)>
        Public Date_Day02 As DateTime
        <XmlElement(ELEMENTNAME:="SDAY", Order:=8)>
        Public Date_SeikyuDay As DateTime
        <XmlElement(ELEMENTNAME:="NH009", Order:=9)>
        Public Str_SyaName As String
        <XmlElement(ELEMENTNAME:="NH010", Order:=10)>
        Public Str_ShopCode As String
        <XmlElement(ELEMENTNAME:="NH011", Order:=11)>
        Public Str_ShopName As String
        <XmlElement(ELEMENTNAME:="NH012", Order:=12)>
        Public Str_BunruiCode As String
        <XmlElement(ELEMENTNAME:="NH013", Order:=13)>
        Public Str_DenpyoKbn As String
        <XmlElement(ELEMENTNAME:="NH014", Order:=14)>
        Public Str_TorihikisakiCode As String
        <XmlElement(ELEMENTNAME:="NH015", Order:=15)>
        Public Str_TorihikisakiName As String
        ''' <summary>
        ''' Although it sits among NH text elements, this field is a DateTime, so it is written in
        ''' XML date format rather than as free text.
        ''' </summary>
        <XmlElement(ELEMENTNAME:="NH016", Order:=16)>
        Public Date_JituNouhinDay As DateTime
        <XmlElement(ELEMENTNAME:="NH017", Order:=17)>
        Public Str_TeiseiAri As String
        <XmlElement(ELEMENTNAME:="NH018", Order:=18)>
        Public Str_TeiseiNothing As String
        <XmlElement(ELEMENTNAME:="NH019", Order:=19)>
        Public Str_Bin As String
        <XmlElement(ELEMENTNAME:="NH020", Order:=20)>
        Public Str_TotalSuu As String
        <XmlElement(ELEMENTNAME:="NH021", Order:=21)>
        Public Str_TotalCaseSuu As String
        <XmlElement(ELEMENTNAME:="NH022", Order:=22)>
        Public Str_TotalGenka As String
        <XmlElement(ELEMENTNAME:="NH023", Order:=23)>
        Public Str_TotalSellPrice As String
        <XmlElement(ELEMENTNAME:="NH024", Order:=24)>
        Public Str_TotalTeiseiSuu As String
        <XmlElement(ELEMENTNAME:="NH025", Order:=25)>
        Public Str_TotalTeiseiGenka As String
        <XmlElement(ELEMENTNAME:="NH026", Order:=26)>
        Public Str_TotalTeiseiSellPrice As String
        <XmlElement(ELEMENTNAME:="NH027", Order:=27)>
        Public Str_Field_A As String
        <XmlElement(ELEMENTNAME:="NH028", Order:=28)>
        Public Str_Field_B As String
        <XmlElement(ELEMENTNAME:="NH029", Order:=29)>
        Public Str_Field_C As String
        <XmlElement(ELEMENTNAME:="NH030", Order:=30)>
        Public Str_Field_D As String
        <XmlElement(ELEMENTNAME:="NH031", Order:=31)>
        Public Str_Field_E As String
        <XmlElement(ELEMENTNAME:="NH032", Order:=32)>
        Public Str_Field_F As String
        <XmlElement(ELEMENTNAME:="NH033", Order:=33)>
        Public Str_Field_G As String
        ''' <summary>
        ''' Str_Field_K is written as NH034, ahead of Str_Field_H at NH035. Code mapping these
        ''' fields has to go by element name, not by the letter suffix.
        ''' </summary>
        <XmlElement(ELEMENTNAME:="NH034", Order:=34)>
        Public Str_Field_K As String
        <XmlElement(ELEMENTNAME:="NH035", Order:=35)>
        Public Str_Field_H As String
        <XmlElement(ELEMENTNAME:="NH036", Order:=36)>
        Public Str_Field_I As String
        <XmlElement(ELEMENTNAME:="NH037", Order:=37)>
        Public Str_Field_J As String
        <XmlElement(ELEMENTNAME:="NH038", Order:=38)>
        Public Str_Field_L As String
        ''' <summary>
        ''' The tax amounts here occupy NM039 to NM044, after the thirty NH elements of this layout.
        ''' </summary>
        <XmlElement(ELEMENTNAME:="NM039", Order:=39)>
        Public Str_TaxGenkaKin1 As String
        <XmlElement(ELEMENTNAME:="NM040", Order:=40)>
        Public Str_TaxGenkaKin2 As String
        <XmlElement(ELEMENTNAME:="NM041", Order:=41)>
        Public Str_TaxGenkaKin3 As String
        <XmlElement(ELEMENTNAME:="NM042", Order:=42)>
        Public Str_TaxBaikaKin1 As String
        <XmlElement(ELEMENTNAME:="NM043", Order:=43)>
        Public Str_TaxBaikaKin2 As String
        <XmlElement(ELEMENTNAME:="NM044", Order:=44)>
        Public Str_TaxBaikaKin3 As String

        <XmlElement(ELEMENTNAME:="PRNT", Order:=1000)>
        Public Str_DenpyouPrint As String
        <XmlElement(ELEMENTNAME:="DWS", Order:=1001)>
        Public Int_DenpyouWriteStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE
        <XmlElement(ELEMENTNAME:="MID", Order:=1002)>
        Public Int64_MeisaiID() As Long
        <XmlElement(ELEMENTNAME:="INPUTDATE", Order:=1003)>
        Public Date_DataInputLastDay As DateTime
        <XmlElement(ELEMENTNAME:="CLN02", Order:=1004)>
        Public Str_Customer_LinkNo2 As String
        <XmlIgnore()>
        Public Str_ReadFName As String

        ''' <summary>
        ''' Same default pattern as the other headers, with the added date fields, including DAY02
        ''' and the NH016 date, also set to MinValue through Nothing.
        ''' </summary>
        Public Sub New()

            MyBase.New()

            ' Marks the object as the Turnaround layout.
            Int_DenpyouKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
            Str_JisyaDenpyouNo = Nothing
            Str_CustomerLinkNo = Nothing
            Str_CustomerName = Nothing
            Str_DenpyouSubKind = 0
            Str_AitesakiDenpyouNo = Nothing
            Date_Day01 = Nothing
            Date_Day02 = Nothing
            Date_SeikyuDay = Nothing
            Str_SyaName = Nothing
            Str_ShopCode = Nothing
            Str_ShopName = Nothing
            Str_BunruiCode = Nothing
            Str_DenpyoKbn = Nothing
            Str_TorihikisakiCode = Nothing
            Str_TorihikisakiName = Nothing
            Date_JituNouhinDay = Nothing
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
            Str_DenpyouPrint = "0"
            Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA
            Int64_MeisaiID = Nothing
            Date_DataInputLastDay = Nothing
            Str_Customer_LinkNo2 = Nothing
            Str_ReadFName = Nothing

        End Sub

        ''' <summary>
        ''' Shallow copy; the MID array is the only field shared between original and copy.
        ''' </summary>
        Public Overloads Function Clone() As NSDTbl_Uriage_Header_Turnaround_Info
            Clone = DirectCast(Me.MemberwiseClone, NSDTbl_Uriage_Header_Turnaround_Info)
        End Function
        Private Overloads Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
            ICloneable_Clone = Clone()
        End Function

    End Class

    ''' <summary>
    ''' Common detail line. Only the three link and line-number fields, the memo and the input date
    ''' reach the XML. The cost, price and tax amounts below are XmlIgnore and held in memory only.
    ''' Its serialized element names and Order values (NM000 to NM002, NY091 at 1000, INPUTDATE at
    ''' 1001) match the Hyakaten01 detail.
    ''' </summary>
    Public Class NSDTbl_Uriage_Meisai_Common_Info

        Implements ICloneable

        <XmlElement(ELEMENTNAME:="NM000", Order:=0)>
        Public Str_DAtamagaki_LinkNo As String  '併せ写し顧客リンク番号
        <XmlElement(ELEMENTNAME:="NM001", Order:=1)>
        Public Str_GyouNo As String '行番号
        <XmlElement(ELEMENTNAME:="NM002", Order:=2)>
        Public Str_Goods_LinkNo As String  '倉庫商品リンク番号
        <XmlElement(ELEMENTNAME:="NY091", Order:=1000)>
        Public Str_Memo As String
        <XmlElement(ELEMENTNAME:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As DateTime

        ''' <summary>
        ''' These amounts are not written to the XML, so after reading a common detail back they are
        ''' Nothing.
        ''' </summary>
        <XmlIgnore()>
        Public Str_TeiseiGenkaKin As String '定正原価金額
        <XmlIgnore()>
        Public Str_GenkaKin As String '原価金額
        <XmlIgnore()>
        Public Str_TeiseiBaikaKin As String '定正売価金額
        <XmlIgnore()>
        Public Str_BaikaKin As String '売価金額
        <XmlIgnore()>
        Public Str_TaxGenkaKin1 As String
        <XmlIgnore()>
        Public Str_TaxGenkaKin2 As String
        <XmlIgnore()>
        Public Str_TaxGenkaKin3 As String
        <XmlIgnore()>
        Public Str_TaxBaikaKin1 As String
        <XmlIgnore()>
        Public Str_TaxBaikaKin2 As String
        <XmlIgnore()>
        Public Str_TaxBaikaKin3 As String

        ''' <summary>
        ''' No explicit base call here; Visual Basic inserts the call to the Object constructor
        ''' implicitly. Unlike the headers, there is no kind, print flag or write style to set.
        ''' </summary>
        Public Sub New()
            Str_DAtamagaki_LinkNo = Nothing
            Str_GyouNo = Nothing
            Str_Goods_LinkNo = Nothing
            Str_Memo = Nothing
            ' Becomes DateTime.MinValue, which is still serialized as INPUTDATE because a DateTime
            ' cannot be left out.
            Date_DataInputLastDay = Nothing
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
        ''' Every field here is a String or a DateTime, so the shallow copy shares no mutable data
        ''' with the original.
        ''' </summary>
        Public Overloads Function Clone() As NSDTbl_Uriage_Meisai_Common_Info
            Clone = DirectCast(Me.MemberwiseClone, NSDTbl_Uriage_Meisai_Common_Info)
        End Function
        Private Overloads Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
            ICloneable_Clone = Clone()
        End Function

    End Class

    Partial Public Class NSDTbl_Uriage_Meisai_Hyakaten01_Info

        Implements ICloneable

        ''' <summary>
        ''' Hyakaten01 detail line. Its first three elements and its NY091 and INPUTDATE elements
        ''' match the common detail. Unlike the common detail, it serializes the cost, price and tax
        ''' amounts, as NM010, NM011, NM014, NM015 and NM017 to NM022.
        ''' </summary>
        <XmlElement(ELEMENTNAME:="NM000", Order:=0)>
        Public Str_DAtamagaki_LinkNo As String '併せ写し顧客リンク番号
        <XmlElement(ELEMENTNAME:="NM001", Order:=1)>
        Public Str_GyouNo As String '行番号
        <XmlElement(ELEMENTNAME:="NM002", Order:=2)>
        Public Str_Goods_LinkNo As String '倉庫商品リンク番号
        <XmlElement(ELEMENTNAME:="NM003", Order:=3)>
        Public Str_Field_A As String 'フィールドA
        <XmlElement(ELEMENTNAME:="NM004", Order:=4)>
        Public Str_HinName As String '品名・品番(摘要)
        <XmlElement(ELEMENTNAME:="NM005", Order:=5)>
        Public Str_OderSuu As String '受注数
        <XmlElement(ELEMENTNAME:="NM006", Order:=6)>
        Public Str_TeiseiNouhinSuu As String '定正納品数
        <XmlElement(ELEMENTNAME:="NM007", Order:=7)>
        Public Str_NouhinSuu As String '納品数
        <XmlElement(ELEMENTNAME:="NM008", Order:=8)>
        Public Str_Unit As String '単位
        <XmlElement(ELEMENTNAME:="NM009", Order:=9)>
        Public Str_GenkaTanka As String '原価単価
        ''' <summary>
        ''' Serialized here, while the field of the same name in the common detail is XmlIgnore, so
        ''' only this layout keeps it across a save and reload.
        ''' </summary>
        <XmlElement(ELEMENTNAME:="NM010", Order:=10)>
        Public Str_TeiseiGenkaKin As String '定正原価金額
        <XmlElement(ELEMENTNAME:="NM011", Order:=11)>
        Public Str_GenkaKin As String '原価金額
        <XmlElement(ELEMENTNAME:="NM012", Order:=12)>
        Public Str_Hikiai As String '(粗)利益
        <XmlElement(ELEMENTNAME:="NM013", Order:=13)>
        Public Str_BaikaTanka As String '売価単価
        <XmlElement(ELEMENTNAME:="NM014", Order:=14)>
        Public Str_TeiseiBaikaKin As String '定正売価金額
        <XmlElement(ELEMENTNAME:="NM015", Order:=15)>
        Public Str_BaikaKin As String '売価金額
        <XmlElement(ELEMENTNAME:="NM016", Order:=16)>
        Public Str_Field_D As String 'フィールドD
        ''' <summary>
        ''' Per-line tax amounts in the NM017 to NM022 range; the same field names in the headers
        ''' use other element names, such as NM025 to NM030 in the E header.
        ''' </summary>
        <XmlElement(ELEMENTNAME:="NM017", Order:=17)>
        Public Str_TaxGenkaKin1 As String
        <XmlElement(ELEMENTNAME:="NM018", Order:=18)>
        Public Str_TaxGenkaKin2 As String
        <XmlElement(ELEMENTNAME:="NM019", Order:=19)>
        Public Str_TaxGenkaKin3 As String
        <XmlElement(ELEMENTNAME:="NM020", Order:=20)>
        Public Str_TaxBaikaKin1 As String
        <XmlElement(ELEMENTNAME:="NM021", Order:=21)>
        Public Str_TaxBaikaKin2 As String
        <XmlElement(ELEMENTNAME:="NM022", Order:=22)>
        Public Str_TaxBaikaKin3 As String
        ''' <summary>
        ''' Order 1000 keeps the memo after every numbered NM element, as in the common detail.
        ''' </summary>
        <XmlElement(ELEMENTNAME:="NY091", Order:=1000)>
        Public Str_Memo As String
        <XmlElement(ELEMENTNAME:="INPUTDATE", Order:=1001)>
        Public Date_DataInputLastDay As DateTime

        ''' <summary>
        ''' Not serialized, so the value set when the line is built in memory is lost once the
        ''' detail is written to XML and read back.
        ''' </summary>
        <XmlIgnore()>
        Public Str_Goods_ReadNo As String  '業連登録（作り直す時に使用）

    End Class

End Class
