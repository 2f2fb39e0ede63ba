' Holds sales-slip header work records for several slip layouts as classes nested inside
' NSDSystemTable, each one a set of public fields mapped to XML through System.Xml.Serialization
' attributes. XmlElement gives each stored field a short element name and an explicit Order, while
' XmlIgnore fields stay in memory only. XmlSerializer builds objects through the parameterless
' constructor, so the defaults set there are what a field keeps when its element is missing from
' the XML. Clone returns a shallow copy. The classes share element names, but a name such as NH009
' or NM031 maps to a different field in each class.
Option Strict Off
Option Explicit On

Imports SyneLin.NSDCommon
Imports System.Xml.Serialization

Partial Public Class NSDSystemTable : Implements IDisposable

#Region "売上データ・ヘッダー作業ファイル(仲卸)"

#Region "家具(家)"
    '---------------------------------------------------------------------------------------
    '   Class   : NSDTbl_Uriage_Header_Kagu_Info
    '   Note    : 売上データ・ヘッダー作業ファイル(家具)
    '   Note    : 
    '   Note    : 
    '---------------------------------------------------------------------------------------
    Public Class NSDTbl_Uriage_Header_Kagu_Info
        Implements ICloneable

        '----------------------------------------
        '       変数情報
        '----------------------------------------
        <XmlElement(ElementName:="DKIND", Order:=0)>
        Public Int_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND   '伝票種類（売上）
        ''' <summary>
        ''' Each XmlElement Order fixes where XmlSerializer writes that element. Once any member of
        ''' a class uses Order, the serializer requires Order on every serialized member. That is
        ''' why every XmlElement field here has one, while the XmlIgnore field at the end needs
        ''' none.
        ''' </summary>
        <XmlElement(ElementName:="JDNO", Order:=1)>
        Public Str_JisyaDenpyouNo As String                           '自社伝票番号
        <XmlElement(ElementName:="CuNO", Order:=2)>
        Public Str_CustomerLinkNo As String                           '得意先リンク番号
        <XmlElement(ElementName:="CuNAME", Order:=3)>
        Public Str_CustomerName As String                           '得意先名（登録名称）
        ''' <summary>
        ''' The field is typed Integer and SubNo is written as a number. The constructor assigns it
        ''' the string "0", which Option Strict Off converts to the Integer 0 at run time.
        ''' </summary>
        <XmlElement(ElementName:="SubNo", Order:=4)>
        Public Str_DenpyouSubKind As Integer                        '伝票種類（副種類）
        '詳細は、'********************************************************'   '伝票種類（副種類）'********************************************************'を参照
        <XmlElement(ElementName:="ADNO", Order:=5)>
        Public Str_AitesakiDenpyouNo As String                           '相手先伝票番号
        ''' <summary>
        ''' Date is a value type, so a Date field can never be Nothing. Assigning Nothing stores the
        ''' default Date value (DateTime.MinValue), and XmlSerializer still writes that value as an
        ''' element.
        ''' </summary>
        <XmlElement(ElementName:="DAY01", Order:=6)>
        Public Date_Day01 As Date                                      '売上日付
        <XmlElement(ElementName:="SDAY", Order:=7)>
        Public Date_SeikyuDay As Date                                      '請求日付（締め日付）
        ''' <summary>
        ''' Order goes from 7 straight to 9. Gaps are allowed because only the relative order
        ''' matters, so NH009 is still written right after SDAY.
        ''' </summary>
        <XmlElement(ElementName:="NH009", Order:=9)>
        Public Str_CustomerName1 As String                           '得意先名
        <XmlElement(ElementName:="NH010", Order:=10)>
        Public Str_EigyousyoCode As String                           '営業所コード
        <XmlElement(ElementName:="NH011", Order:=11)>
        Public Str_EigyousyoName As String                           '営業所名
        ''' <summary>
        ''' Codes and names are plain strings with no format check here. A string left as Nothing is
        ''' left out of the XML, because XmlElement defaults to IsNullable False.
        ''' </summary>
        <XmlElement(ElementName:="NH012", Order:=12)>
        Public Str_TorihikiKbun As String                           '取引区分
        <XmlElement(ElementName:="NH013", Order:=13)>
        Public Str_OderNo As String                           'オーダー№
        <XmlElement(ElementName:="NH014", Order:=14)>
        Public Str_OderName As String                           'オーダー名
        <XmlElement(ElementName:="NH015", Order:=15)>
        Public Str_TorihikisakiCode As String                           '取引先コード
        <XmlElement(ElementName:="NH016", Order:=16)>
        Public Str_TorihikisakiName As String                           '取引先名
        <XmlElement(ElementName:="NH017", Order:=17)>
        Public Str_MeisaiBikou As String                           '明細備考
        <XmlElement(ElementName:="NH018", Order:=18)>
        Public Str_Tekiyo1 As String                           '摘要（1行目）
        <XmlElement(ElementName:="NH019", Order:=19)>
        Public Str_Tekiyo2 As String                           '摘要（2行目）
        ''' <summary>
        ''' The quantity and amount totals are strings, not numbers, and this class does no
        ''' arithmetic on them. A total left as Nothing is omitted from the XML instead of being
        ''' written as zero.
        ''' </summary>
        <XmlElement(ElementName:="NH020", Order:=20)>
        Public Str_TotalSuu As String                           '総数量（入数×箱数+バラ数）
        <XmlElement(ElementName:="NH021", Order:=21)>
        Public Str_TotalTeiseiSuu As String                           '総訂正数量
        <XmlElement(ElementName:="NH022", Order:=22)>
        Public Str_TotalGenka As String                           '総原価金額
        <XmlElement(ElementName:="NH023", Order:=23)>
        Public Str_TotalTeiseiGenka As String                           '総訂正原価金額
        <XmlElement(ElementName:="NH024", Order:=24)>
        Public Str_TotalBaika As String                           '総売価金額
        <XmlElement(ElementName:="NH025", Order:=25)>
        Public Str_TotalTeiseiBaika As String                           '総訂正売価金額
        ''' <summary>
        ''' Uses the same default-Date rule as DAY01. A receipt date that was never set is written
        ''' with the type's minimum value.
        ''' </summary>
        <XmlElement(ElementName:="NH026", Order:=26)>
        Public Date_JyuryouDay As Date                                      '受領日付
        ''' <summary>
        ''' The tax fields switch to NM element names, which continue the numbers of the NH fields.
        ''' The other classes reuse these names for other fields: NM031 is Str_TaxBaikaKin2 here but
        ''' Str_TaxGenkaKin1 in the Kashi class. XML written by one class therefore only makes sense
        ''' when read back into the same class.
        ''' </summary>
        <XmlElement(ElementName:="NM027", Order:=27)>
        Public Str_TaxGenkaKin1 As String                           '消費税（原価金額）
        <XmlElement(ElementName:="NM028", Order:=28)>
        Public Str_TaxGenkaKin2 As String                           '消費税（原価金額）
        <XmlElement(ElementName:="NM029", Order:=29)>
        Public Str_TaxGenkaKin3 As String                           '消費税（原価金額）
        <XmlElement(ElementName:="NM030", Order:=30)>
        Public Str_TaxBaikaKin1 As String                           '消費税（売価金額）
        <XmlElement(ElementName:="NM031", Order:=31)>
        Public Str_TaxBaikaKin2 As String                           '消費税（売価金額）
        <XmlElement(ElementName:="NM032", Order:=32)>
        Public Str_TaxBaikaKin3 As String                           '消費税（売価金額）
        ''' <summary>
        ''' Order jumps to 1000 for the trailing control fields. This keeps PRNT, DWS, MID,
        ''' INPUTDATE and CLN02 after all slip data, whatever numbers the data fields use.
        ''' </summary>
        <XmlElement(ElementName:="PRNT", Order:=1000)>
        Public Str_DenpyouPrint As String                           '出力フラグ
        ''' <summary>
        ''' XmlSerializer writes an enum member by its name. DWS therefore holds the member name,
        ''' not its numeric value.
        ''' </summary>
        <XmlElement(ElementName:="DWS", Order:=1001)>
        Public Int_DenpyouWriteStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE     '伝票書き込み形式
        ''' <summary>
        ''' XmlElement on an array writes one MID element per entry, with no wrapping element. When
        ''' the array is Nothing, no MID element is written.
        ''' </summary>
        <XmlElement(ElementName:="MID", Order:=1002)>
        Public Int64_MeisaiID() As Long                             '電票明細ID
        <XmlElement(ElementName:="INPUTDATE", Order:=1003)>
        Public Date_DataInputLastDay As Date                                      'データ入力日付
        <XmlElement(ElementName:="CLN02", Order:=1004)>
        Public Str_Customer_LinkNo2 As String                           '得意先リンク番号(拡張)
        ''' <summary>
        ''' XmlIgnore keeps the read file name out of the XML. After deserialization it holds the
        ''' constructor's Nothing until a caller assigns it.
        ''' </summary>
        <XmlIgnore()>
        Public Str_ReadFName As String                           '読み込みファイル名

        ''----------------------------------------------------------
        ''   New         : 初期化処理
        ''----------------------------------------------------------
        Public Sub New()
            '------------------------------------------------
            '   変数の初期化
            '------------------------------------------------
            Int_DenpyouKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu
            ' XmlSerializer runs this constructor before filling fields from the XML. These
            ' assignments are therefore the values a field keeps when its element is absent, and
            ' the first line fixes DKIND to D_Kagu for every new record of this class.
            Str_JisyaDenpyouNo = Nothing
            Str_CustomerLinkNo = Nothing
            Str_CustomerName = Nothing
            '********************************************************
            '   伝票種類（副種類）
            '********************************************************
            Str_DenpyouSubKind = "0"
            Str_AitesakiDenpyouNo = Nothing
            ' Setting a Date to Nothing stores its minimum value, not an empty marker. Once
            ' written, an unset date cannot be told apart from that minimum date.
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
            Date_JyuryouDay = Nothing
            Str_TaxGenkaKin1 = Nothing
            Str_TaxGenkaKin2 = Nothing
            Str_TaxGenkaKin3 = Nothing
            Str_TaxBaikaKin1 = Nothing
            Str_TaxBaikaKin2 = Nothing
            Str_TaxBaikaKin3 = Nothing
            ' The output flag starts as "0" instead of Nothing, so a freshly built record writes a
            ' PRNT element.
            Str_DenpyouPrint = "0"
            ' Every new header starts in the STYLE_INPUT_DATA write style. A loaded record keeps
            ' this value only if its XML has no DWS element.
            Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA  '伝票書き込み形式
            ' The detail ID array starts as Nothing, not as an empty array. Code that reads
            ' Int64_MeisaiID must check for Nothing before using Length or looping over it.
            Int64_MeisaiID = Nothing
            Date_DataInputLastDay = Nothing '(yyyy Or 12 Or dd)
            Str_Customer_LinkNo2 = Nothing
            Str_ReadFName = Nothing
        End Sub

        ''' <summary>
        ''' MemberwiseClone makes a shallow copy. Value fields and string references are copied, but
        ''' the clone and the original share the same Int64_MeisaiID array, so changing an element
        ''' through one shows in the other.
        ''' </summary>
        Public Function Clone() As NSDTbl_Uriage_Header_Kagu_Info
            Return CType(Me.MemberwiseClone, NSDTbl_Uriage_Header_Kagu_Info)
        End Function

        ''' <summary>
        ''' The ICloneable implementation is private and hands off to the typed Clone. Callers
        ''' holding the class get a typed copy, while code that only sees ICloneable receives the
        ''' same copy as Object.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
    End Class
#End Region

#Region "貸事"
    '---------------------------------------------------------------------------------------
    '   Class   : NSDTbl_Uriage_Header_Kashi_Info
    '   Note    : 売上データ・ヘッダー作業ファイル(仲卸)
    '   Note    : 
    '   Note    : 
    '---------------------------------------------------------------------------------------
    Public Class NSDTbl_Uriage_Header_Kashi_Info
        Implements ICloneable

        '----------------------------------------
        '       変数情報
        '----------------------------------------
        <XmlElement(ElementName:="DKIND", Order:=0)>
        Public Int_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND   '伝票種類（売上）
        ''' <summary>
        ''' Up to DAY01 this layout matches the Kagu class. It then adds DAY02 at Order 7, which
        ''' pushes SDAY to 8. From NH009 on, the same element names carry different fields than in
        ''' the Kagu class.
        ''' </summary>
        <XmlElement(ElementName:="JDNO", Order:=1)>
        Public Str_JisyaDenpyouNo As String                           '自社伝票番号
        <XmlElement(ElementName:="CuNO", Order:=2)>
        Public Str_CustomerLinkNo As String                           '得意先リンク番号
        <XmlElement(ElementName:="CuNAME", Order:=3)>
        Public Str_CustomerName As String                           '得意先名（登録名称）
        ''' <summary>
        ''' This is the same Integer sub-kind as in the Kagu class. Its constructor also assigns the
        ''' string "0", which converts to 0 under Option Strict Off.
        ''' </summary>
        <XmlElement(ElementName:="SubNo", Order:=4)>
        Public Str_DenpyouSubKind As Integer                        '伝票種類（副種類）
        '詳細は、'********************************************************'   '伝票種類（副種類）'********************************************************'を参照
        <XmlElement(ElementName:="ADNO", Order:=5)>
        Public Str_AitesakiDenpyouNo As String                           '相手先伝票番号
        <XmlElement(ElementName:="DAY01", Order:=6)>
        Public Date_Day01 As Date                                      '売上日付
        ''' <summary>
        ''' DAY02 exists only in this class and the Gyousai class. An unset delivery date is written
        ''' with the Date minimum value.
        ''' </summary>
        <XmlElement(ElementName:="DAY02", Order:=7)>
        Public Date_Day02 As Date                                      '納品日付
        <XmlElement(ElementName:="SDAY", Order:=8)>
        Public Date_SeikyuDay As Date                                      '請求日付（締め日付）
        <XmlElement(ElementName:="NH009", Order:=9)>
        Public Str_TokuisakiName As String                           '得意先名
        <XmlElement(ElementName:="NH010", Order:=10)>
        Public Str_1Code As String                           '1 コード:GRコード＋前コード
        <XmlElement(ElementName:="NH011", Order:=11)>
        Public Str_3Code As String                           '3 コード:GRコード＋後コード
        <XmlElement(ElementName:="NH012", Order:=12)>
        Public Str_OtodokeCode As String                           'お届け先コード
        <XmlElement(ElementName:="NH013", Order:=13)>
        Public Str_ChainCode As String                           'チェーンコード
        <XmlElement(ElementName:="NH014", Order:=14)>
        Public Str_TorihikisakiCode As String                           '取引先コード
        <XmlElement(ElementName:="NH015", Order:=15)>
        Public Str_TorihikisakiName As String                           '取引先名
        <XmlElement(ElementName:="NH016", Order:=16)>
        Public Str_MakerCode As String                           'メーカーコード
        ''' <summary>
        ''' Int_CalcStyle is written as an Integer under NH017. The constructor starts it at 1, not
        ''' at the Integer default 0, so a new record writes 1 unless a caller changes it.
        ''' </summary>
        <XmlElement(ElementName:="NH017", Order:=17)>
        Public Int_CalcStyle As Integer                        '計算区分
        '*******************************************************************
        '   計算区分（処理区分）
        '   注意：この値は｛１｝～｛４｝と日本帳票と異なります
        '   ｛０：事前処理｝｛１：通常出荷｝｛２：特価設定｝
        '   ｛３：伝回出荷｝｛４：産直伝回｝
        '*******************************************************************
        <XmlElement(ElementName:="NH018", Order:=18)>
        Public Str_ShiireDenpyouNo As String                           '仕入伝票番号
        <XmlElement(ElementName:="NH019", Order:=19)>
        Public Str_OroshiDenpyouNo As String                           '卸伝票番号
        <XmlElement(ElementName:="NH020", Order:=20)>
        Public Str_TorihikiKbn As String                           '取引区分
        ''' <summary>
        ''' Like the other date fields, the dedicated-slip date and the two correction dates are
        ''' written with the Date minimum value when never set.
        ''' </summary>
        <XmlElement(ElementName:="NH021", Order:=21)>
        Public Date_SenyouDenpyoDay As Date                                      '専用伝票日付
        <XmlElement(ElementName:="NH022", Order:=22)>
        Public Str_SenyouDenpyoNo As String                           '専用伝票番号
        <XmlElement(ElementName:="NH023", Order:=23)>
        Public Str_TeibanTokubaiKbn As String                           '定番/特売区分
        <XmlElement(ElementName:="NH024", Order:=24)>
        Public Date_MakerTeiseiDay As Date                                      'メーカー訂正日付
        <XmlElement(ElementName:="NH025", Order:=25)>
        Public Str_MakerTeiseiDNo As String                           'メーカー訂正伝票番号
        <XmlElement(ElementName:="NH026", Order:=26)>
        Public Date_OroshiTeiseiDay As Date                                      '卸訂正日付
        <XmlElement(ElementName:="NH027", Order:=27)>
        Public Str_OroshiTeiseiDNo As String                           '卸訂正伝票番号
        <XmlElement(ElementName:="NH028", Order:=28)>
        Public Str_Tekiyou1 As String                           '摘要(行目)
        <XmlElement(ElementName:="NH029", Order:=29)>
        Public Str_Tekiyou2 As String                           '摘要(行目)
        ''' <summary>
        ''' All box, ball and piece totals, amounts and tax totals are strings. Any of them left as
        ''' Nothing is left out of the XML.
        ''' </summary>
        <XmlElement(ElementName:="NH030", Order:=30)>
        Public Str_TotalNiawaseCaseSuu As String                           '総合わせ箱数
        <XmlElement(ElementName:="NH031", Order:=31)>
        Public Str_TotalCaseSuu As String                           '総箱数
        <XmlElement(ElementName:="NH032", Order:=32)>
        Public Str_TotalNiawaseBallSuu As String                           '総合わせボール数
        <XmlElement(ElementName:="NH033", Order:=33)>
        Public Str_TotalBallSuu As String                           '総ボール数
        <XmlElement(ElementName:="NH034", Order:=34)>
        Public Str_TotalBaraSuu As String                           '総バラ数
        <XmlElement(ElementName:="NH035", Order:=35)>
        Public Str_TotalKin As String                           '総金額
        <XmlElement(ElementName:="NH036", Order:=36)>
        Public Str_TotalTeiseiKin As String                           '総訂正金額
        <XmlElement(ElementName:="NH037", Order:=37)>
        Public Str_TotalBakiaKin As String                           '総売価金額
        <XmlElement(ElementName:="NH038", Order:=38)>
        Public Str_TotalBakiaTax As String                           '総売価金額用消費税
        <XmlElement(ElementName:="NH039", Order:=39)>
        Public Str_TotalTeiseiBakiaKin As String                           '総訂正売価金額
        <XmlElement(ElementName:="NH040", Order:=40)>
        Public Str_TotalTeiseiBakiaTax As String                           '総訂正売価金額用消費税
        ''' <summary>
        ''' The tax fields jump to Order 1000, and the control fields that follow start at 1006.
        ''' This keeps the tax group between the slip totals and PRNT. NM031 to NM036 here hold the
        ''' cost-price taxes first, unlike the same names in the other classes.
        ''' </summary>
        <XmlElement(ElementName:="NM031", Order:=1000)>
        Public Str_TaxGenkaKin1 As String                           '内消費税(原価用)1
        <XmlElement(ElementName:="NM032", Order:=1001)>
        Public Str_TaxGenkaKin2 As String                           '内消費税(原価用)2
        <XmlElement(ElementName:="NM033", Order:=1002)>
        Public Str_TaxGenkaKin3 As String                           '内消費税(原価用)3
        <XmlElement(ElementName:="NM034", Order:=1003)>
        Public Str_TaxBaikaKin1 As String                           '内消費税(売価用)1
        <XmlElement(ElementName:="NM035", Order:=1004)>
        Public Str_TaxBaikaKin2 As String                           '内消費税(売価用)2
        <XmlElement(ElementName:="NM036", Order:=1005)>
        Public Str_TaxBaikaKin3 As String                           '内消費税(売価用)3
        ''' <summary>
        ''' The XmlIgnore fields from here down are never written to or read from XML. A record
        ''' loaded by XmlSerializer has them all Nothing as set by the constructor, while Clone
        ''' copies them along with the stored fields.
        ''' </summary>
        <XmlIgnore()>
        Public Str_TokuisakiNameECode As String
        <XmlIgnore()>
        Public Str_1CodeNo As String                           '1 コード:GRコード＋前コード
        <XmlIgnore()>
        Public Str_1CodeName As String                           '1 コード:GRコード＋前コード
        <XmlIgnore()>
        Public Str_1CodeECode As String                           '1 コード:GRコード＋前コード
        <XmlIgnore()>
        Public Str_3CodeNo As String                           '3 コード:GRコード＋後コード
        <XmlIgnore()>
        Public Str_3CodeName As String                           '3 コード:GRコード＋後コード
        <XmlIgnore()>
        Public Str_3CodeECode As String                           '3 コード:GRコード＋後コード
        ''' <summary>
        ''' The delivery-destination number, name, code, address and phone are memory-only as well.
        ''' A record rebuilt from XML loses them even though NH012 keeps the delivery-destination
        ''' code.
        ''' </summary>
        <XmlIgnore()>
        Public Str_OtodokeCodeNo As String                           'お届け先
        <XmlIgnore()>
        Public Str_OtodokeCodeName As String                           'お届け先
        <XmlIgnore()>
        Public Str_OtodokeCodeECode As String                           'お届け先
        <XmlIgnore()>
        Public Str_OtodokeCodeAddress As String                           'お届け先住所
        <XmlIgnore()>
        Public Str_OtodokeCodeTEL As String                           'お届け先電話
        <XmlIgnore()>
        Public Str_ChainCodeNo As String                           'チェーンコード
        <XmlIgnore()>
        Public Str_ChainCodeName As String                           'チェーンコード
        <XmlIgnore()>
        Public Str_ChainCodeECode As String                           'チェーンコード
        ''' <summary>
        ''' PRNT continues at Order 1006, right after the last tax field at 1005. A new stored field
        ''' placed between them needs an Order value that keeps this sequence.
        ''' </summary>
        <XmlElement(ElementName:="PRNT", Order:=1006)>
        Public Str_DenpyouPrint As String                           '出力フラグ
        <XmlElement(ElementName:="DWS", Order:=1007)>
        Public Int_DenpyouWriteStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE     '伝票書き込み形式
        ''' <summary>
        ''' This works as in the Kagu class: one MID element per array entry, and none when the
        ''' array is Nothing.
        ''' </summary>
        <XmlElement(ElementName:="MID", Order:=1008)>
        Public Int64_MeisaiID() As Long                             '電票明細ID
        <XmlElement(ElementName:="INPUTDATE", Order:=1009)>
        Public Date_DataInputLastDay As Date                                      'データ入力日付
        <XmlElement(ElementName:="CLN02", Order:=1010)>
        Public Str_Customer_LinkNo2 As String                           '得意先リンク番号(拡張)
        ''' <summary>
        ''' The read file name is not stored in the XML, as in the other classes.
        ''' </summary>
        <XmlIgnore()>
        Public Str_ReadFName As String                           '読み込みファイル名

        ''----------------------------------------------------------
        ''   New         : 初期化処理
        ''----------------------------------------------------------
        Public Sub New()
            '------------------------------------------------
            '   変数の初期化
            '------------------------------------------------
            Int_DenpyouKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi
            ' DKIND is preset to D_Kashi, so every new record of this class starts with its own
            ' kind. The remaining lines reset the stored fields and the memory-only lookup fields
            ' alike.
            Str_JisyaDenpyouNo = Nothing
            Str_CustomerLinkNo = Nothing
            Str_CustomerName = Nothing
            '********************************************************
            '   伝票種類（副種類）
            '********************************************************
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
            '*******************************************************************
            '   計算区分（処理区分）
            '   初期化、1とする（何れの仲卸でも出荷データ）
            '   注意：この値は｛１｝～｛４｝と日本帳票と異なります
            '*******************************************************************
            Int_CalcStyle = 1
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
            ' Resetting the memory-only lookup fields keeps a new record from starting with stale
            ' code, name or address text. Only a caller or Clone fills them afterwards.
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
            ' PRNT starts as "0", as in the other classes, so a new record writes the output flag.
            Str_DenpyouPrint = "0"
            Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA  '伝票書き込み形式
            ' The detail ID array starts as Nothing, so readers must check for Nothing before
            ' using it.
            Int64_MeisaiID = Nothing
            Date_DataInputLastDay = Nothing '(yyyy Or 12 Or dd)
            Str_Customer_LinkNo2 = Nothing
            Str_ReadFName = Nothing
        End Sub

        ''' <summary>
        ''' This is a shallow copy. The memory-only lookup strings are copied along with the rest,
        ''' and the Int64_MeisaiID array is shared between the copy and the original.
        ''' </summary>
        Public Function Clone() As NSDTbl_Uriage_Header_Kashi_Info
            Return CType(Me.MemberwiseClone, NSDTbl_Uriage_Header_Kashi_Info)
        End Function

        ''' <summary>
        ''' This interface method hands off to the typed Clone and returns the copy as Object.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
    End Class
#End Region

#Region "行彩(花)"
    '---------------------------------------------------------------------------------------
    '   Class   : NSDTbl_Uriage_Header_Gyousai_Info
    '   Note    : 売上データ・ヘッダー作業ファイル(花)
    '   Note    : 
    '   Note    : 
    '---------------------------------------------------------------------------------------
    Public Class NSDTbl_Uriage_Header_Gyousai_Info
        Implements ICloneable

        '----------------------------------------
        '       変数情報
        '----------------------------------------
        <XmlElement(ElementName:="DKIND", Order:=0)>
        Public Int_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND   '伝票種類（売上）
        ''' <summary>
        ''' This layout shares DKIND through SDAY with the Kashi class, including DAY02 at Order 7.
        ''' From NH009 on it has its own fields, so its XML cannot be read back into the other
        ''' classes.
        ''' </summary>
        <XmlElement(ElementName:="JDNO", Order:=1)>
        Public Str_JisyaDenpyouNo As String                           '自社伝票番号
        <XmlElement(ElementName:="CuNO", Order:=2)>
        Public Str_CustomerLinkNo As String                           '得意先リンク番号
        <XmlElement(ElementName:="CuNAME", Order:=3)>
        Public Str_CustomerName As String                           '得意先名（登録名称）
        ''' <summary>
        ''' This is the same Integer sub-kind, set from the string "0" in the constructor.
        ''' </summary>
        <XmlElement(ElementName:="SubNo", Order:=4)>
        Public Str_DenpyouSubKind As Integer                        '伝票種類（副種類）
        '詳細は、'********************************************************'   '伝票種類（副種類）'********************************************************'を参照
        <XmlElement(ElementName:="ADNO", Order:=5)>
        Public Str_AitesakiDenpyouNo As String                           '相手先伝票番号
        <XmlElement(ElementName:="DAY01", Order:=6)>
        Public Date_Day01 As Date                                      '売上日付
        <XmlElement(ElementName:="DAY02", Order:=7)>
        Public Date_Day02 As Date                                      '納品日付
        <XmlElement(ElementName:="SDAY", Order:=8)>
        Public Date_SeikyuDay As Date                                      '請求日付（締め日付）
        ''' <summary>
        ''' Str_TCode1 is written as NH009, just before the customer name at NH010. Str_TCode2 and
        ''' the second customer name follow the same pattern at NH011 and NH012.
        ''' </summary>
        <XmlElement(ElementName:="NH009", Order:=9)>
        Public Str_TCode1 As String
        <XmlElement(ElementName:="NH010", Order:=10)>
        Public Str_TokuisakiName As String                           '得意先名
        <XmlElement(ElementName:="NH011", Order:=11)>
        Public Str_TCode2 As String
        <XmlElement(ElementName:="NH012", Order:=12)>
        Public Str_TokuisakiName2 As String                           '得意先名２
        <XmlElement(ElementName:="NH013", Order:=13)>
        Public Str_OtodokesakiCode As String                           'お届先コード
        <XmlElement(ElementName:="NH014", Order:=14)>
        Public Str_OtodokesakiName As String                           'お届先名
        <XmlElement(ElementName:="NH015", Order:=15)>
        Public Str_OtodokesakiAddress As String                           'お届先住所
        <XmlElement(ElementName:="NH016", Order:=16)>
        Public Str_TorihikisakiName As String                           '取引先名
        <XmlElement(ElementName:="NH017", Order:=17)>
        Public Str_DenpyouKindName As String                           '伝票名称
        <XmlElement(ElementName:="NH018", Order:=18)>
        Public Str_TorihikisakiKbun As String                           '取引区分
        <XmlElement(ElementName:="NH019", Order:=19)>
        Public Str_OderNo As String                           'オーダー№
        <XmlElement(ElementName:="NH020", Order:=20)>
        Public Str_BunruiCode As String                           '分類コード
        <XmlElement(ElementName:="NH021", Order:=21)>
        Public Str_DenpyouKbn As String                           '伝票区分
        <XmlElement(ElementName:="NH022", Order:=22)>
        Public Str_TorihikisakiCode As String                           '取引先コード
        ''' <summary>
        ''' An unset actual delivery date is written with the Date minimum value.
        ''' </summary>
        <XmlElement(ElementName:="NH023", Order:=23)>
        Public Date_JitunouhinDay As Date                                      '実納品日付
        <XmlElement(ElementName:="NH024", Order:=24)>
        Public Str_MeisaiBikou As String                           '明細備考
        <XmlElement(ElementName:="NH025", Order:=25)>
        Public Str_Tekiyo As String                           '摘要
        ''' <summary>
        ''' The case, quantity, delivery and amount totals are strings with no arithmetic in this
        ''' class. Any left as Nothing is omitted from the XML.
        ''' </summary>
        <XmlElement(ElementName:="NH026", Order:=26)>
        Public Str_TotalCaseSuu As String                           '総ケース数
        <XmlElement(ElementName:="NH027", Order:=27)>
        Public Str_TotalSuu As String                           '総数量
        <XmlElement(ElementName:="NH028", Order:=28)>
        Public Str_TotalNouhinSuu As String                           '総納品数
        <XmlElement(ElementName:="NH029", Order:=29)>
        Public Str_TotalKin As String                           '総金額
        ''' <summary>
        ''' The tax fields start at Order 1000 but keep the names NM026 to NM031. These names
        ''' overlap names that the Kagu and Kashi classes use for other fields.
        ''' </summary>
        <XmlElement(ElementName:="NM026", Order:=1000)>
        Public Str_TaxGenkaKin1 As String                           '消費税（原価金額）
        <XmlElement(ElementName:="NM027", Order:=1001)>
        Public Str_TaxGenkaKin2 As String                           '消費税（原価金額）
        <XmlElement(ElementName:="NM028", Order:=1002)>
        Public Str_TaxGenkaKin3 As String                           '消費税（原価金額）
        <XmlElement(ElementName:="NM029", Order:=1003)>
        Public Str_TaxBaikaKin1 As String                           '消費税（売価金額）
        <XmlElement(ElementName:="NM030", Order:=1004)>
        Public Str_TaxBaikaKin2 As String                           '消費税（売価金額）
        <XmlElement(ElementName:="NM031", Order:=1005)>
        Public Str_TaxBaikaKin3 As String                           '消費税（売価金額）
        ''' <summary>
        ''' The control fields follow the tax group at Order 1006 and up, the same numbers as in the
        ''' Kashi class.
        ''' </summary>
        <XmlElement(ElementName:="PRNT", Order:=1006)>
        Public Str_DenpyouPrint As String                           '出力フラグ
        <XmlElement(ElementName:="DWS", Order:=1007)>
        Public Int_DenpyouWriteStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE     '伝票書き込み形式
        ''' <summary>
        ''' There is one MID element per detail ID, and none when the array is Nothing.
        ''' </summary>
        <XmlElement(ElementName:="MID", Order:=1008)>
        Public Int64_MeisaiID() As Long                             '電票明細ID
        <XmlElement(ElementName:="INPUTDATE", Order:=1009)>
        Public Date_DataInputLastDay As Date                                      'データ入力日付
        <XmlElement(ElementName:="CLN02", Order:=1010)>
        Public Str_Customer_LinkNo2 As String                           '得意先リンク番号(拡張)
        ''' <summary>
        ''' The read file name is in memory only and is not written to the XML.
        ''' </summary>
        <XmlIgnore()>
        Public Str_ReadFName As String                           '読み込みファイル名

        ''----------------------------------------------------------
        ''   New         : 初期化処理
        ''----------------------------------------------------------
        Public Sub New()
            '------------------------------------------------
            '   変数の初期化
            '------------------------------------------------
            Int_DenpyouKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai
            ' DKIND is preset to D_Gyousai. The remaining stored fields start as Nothing, the Date
            ' minimum value, or the defaults below.
            Str_JisyaDenpyouNo = Nothing
            Str_CustomerLinkNo = Nothing
            Str_CustomerName = Nothing
            '********************************************************
            '   伝票種類（副種類）
            '********************************************************
            Str_DenpyouSubKind = "0"
            Str_AitesakiDenpyouNo = Nothing
            Date_Day01 = Nothing
            Date_Day02 = Nothing
            Date_SeikyuDay = Nothing
            Str_TCode1 = Nothing
            Str_TokuisakiName = Nothing
            Str_TCode2 = Nothing
            Str_TokuisakiName2 = Nothing
            Str_OtodokesakiCode = Nothing
            Str_OtodokesakiName = Nothing
            Str_OtodokesakiAddress = Nothing
            Str_TorihikisakiName = Nothing
            Str_DenpyouKindName = Nothing
            Str_TorihikisakiKbun = Nothing
            Str_OderNo = Nothing
            Str_BunruiCode = Nothing
            Str_DenpyouKbn = Nothing
            Str_TorihikisakiCode = Nothing
            Date_JitunouhinDay = Nothing
            Str_MeisaiBikou = Nothing
            Str_Tekiyo = Nothing
            Str_TotalCaseSuu = Nothing
            Str_TotalSuu = Nothing
            Str_TotalNouhinSuu = Nothing
            Str_TotalKin = Nothing
            Str_TaxGenkaKin1 = Nothing
            Str_TaxGenkaKin2 = Nothing
            Str_TaxGenkaKin3 = Nothing
            Str_TaxBaikaKin1 = Nothing
            Str_TaxBaikaKin2 = Nothing
            Str_TaxBaikaKin3 = Nothing
            ' PRNT starts as "0" so a new record writes the output flag.
            Str_DenpyouPrint = "0"
            ' New records start in the STYLE_INPUT_DATA write style, written under DWS by member
            ' name.
            Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA  '伝票書き込み形式
            Int64_MeisaiID = Nothing
            Date_DataInputLastDay = Nothing '(yyyy Or 12 Or dd)
            Str_Customer_LinkNo2 = Nothing
            Str_ReadFName = Nothing
        End Sub

        ''' <summary>
        ''' This is a shallow copy, and the Int64_MeisaiID array is shared with the original.
        ''' </summary>
        Public Function Clone() As NSDTbl_Uriage_Header_Gyousai_Info
            Return CType(Me.MemberwiseClone, NSDTbl_Uriage_Header_Gyousai_Info)
        End Function

        ''' <summary>
        ''' This interface method hands off to the typed Clone and returns the copy as Object.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
    End Class
#End Region

#Region "TypeC"
    '---------------------------------------------------------------------------------------
    '   Class   : NSDTbl_Uriage_Header_TypeC_Info
    '   Note    : 売上データ・ヘッダー作業ファイル(TypeC)
    '   Note    : 
    '   Note    : 
    '---------------------------------------------------------------------------------------
    Partial Public Class NSDTbl_Uriage_Header_TypeC_Info
        Implements ICloneable

        '----------------------------------------
        '       変数情報
        '----------------------------------------
        <XmlElement(ElementName:="DKIND", Order:=0)>
        Public Int_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND   '伝票種類（売上）
        ''' <summary>
        ''' Like the Kagu class, this layout has only DAY01 before SDAY. From NH009 on, its Order
        ''' values run one lower than the number in the element name, so NH009 is at Order 8.
        ''' </summary>
        <XmlElement(ElementName:="JDNO", Order:=1)>
        Public Str_JisyaDenpyouNo As String                           '自社伝票番号
        <XmlElement(ElementName:="CuNO", Order:=2)>
        Public Str_CustomerLinkNo As String                           '得意先リンク番号
        <XmlElement(ElementName:="CuNAME", Order:=3)>
        Public Str_CustomerName As String                           '得意先名（登録名称）
        ''' <summary>
        ''' The sub-kind is an Integer and is written as a number under SubNo.
        ''' </summary>
        <XmlElement(ElementName:="SubNo", Order:=4)>
        Public Str_DenpyouSubKind As Integer                        '伝票種類（副種類）
        <XmlElement(ElementName:="ADNO", Order:=5)>
        Public Str_AitesakiDenpyouNo As String                           '相手先伝票番号
        ''' <summary>
        ''' An unset sales date is written with the Date minimum value, since a Date cannot be
        ''' Nothing.
        ''' </summary>
        <XmlElement(ElementName:="DAY01", Order:=6)>
        Public Date_Day01 As Date                                      '売上日付
        <XmlElement(ElementName:="SDAY", Order:=7)>
        Public Date_SeikyuDay As Date                                      '請求日付（締め日付）
        <XmlElement(ElementName:="NH009", Order:=8)>
        Public Str_TokuisakiName As String                           '得意先名
        <XmlElement(ElementName:="NH010", Order:=9)>
        Public Str_TorihikisakiName As String                           '取引先名
        <XmlElement(ElementName:="NH011", Order:=10)>
        Public Str_BunruiCodeA As String                           '分類コードA
        <XmlElement(ElementName:="NH012", Order:=11)>
        Public Str_BunruiCodeB As String                           '分類コードB
        <XmlElement(ElementName:="NH013", Order:=12)>
        Public Str_Tekiyo As String                           '摘要
        ''' <summary>
        ''' The quantity and amount totals are strings. A total left as Nothing is omitted from the
        ''' XML instead of being written as zero.
        ''' </summary>
        <XmlElement(ElementName:="NH014", Order:=13)>
        Public Str_TotalSuu As String                           '総数量
        <XmlElement(ElementName:="NH015", Order:=14)>
        Public Str_TotalGenka As String                           '総原価金額
        <XmlElement(ElementName:="NH016", Order:=15)>
        Public Str_TotalBaika As String                           '総売価金額
        ''' <summary>
        ''' Order skips 16, and the element names switch from NH to NM at 017. Only the relative
        ''' order matters, so the tax fields still follow the sale-price total directly.
        ''' </summary>
        <XmlElement(ElementName:="NM017", Order:=17)>
        Public Str_TaxGenkaKin1 As String                           '消費税（原価金額）
        <XmlElement(ElementName:="NM018", Order:=18)>
        Public Str_TaxGenkaKin2 As String                           '消費税（原価金額）
        <XmlElement(ElementName:="NM019", Order:=19)>
        Public Str_TaxGenkaKin3 As String                           '消費税（原価金額）
        <XmlElement(ElementName:="NM020", Order:=20)>
        Public Str_TaxBaikaKin1 As String                           '消費税（売価金額）
        <XmlElement(ElementName:="NM021", Order:=21)>
        Public Str_TaxBaikaKin2 As String                           '消費税（売価金額）
        <XmlElement(ElementName:="NM022", Order:=22)>
        Public Str_TaxBaikaKin3 As String                           '消費税（売価金額）
        ''' <summary>
        ''' The control fields restart at Order 1000, after the tax fields that end at 22.
        ''' </summary>
        <XmlElement(ElementName:="PRNT", Order:=1000)>
        Public Str_DenpyouPrint As String                           '出力フラグ
        <XmlElement(ElementName:="DWS", Order:=1001)>
        Public Int_DenpyouWriteStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE     '伝票書き込み形式
        ''' <summary>
        ''' There is one MID element per detail ID, and none when the array is Nothing.
        ''' </summary>
        <XmlElement(ElementName:="MID", Order:=1002)>
        Public Int64_MeisaiID() As Long                             '電票明細ID
        <XmlElement(ElementName:="INPUTDATE", Order:=1003)>
        Public Date_DataInputLastDay As Date                                      'データ入力日付
        <XmlElement(ElementName:="CLN02", Order:=1004)>
        Public Str_Customer_LinkNo2 As String                           '得意先リンク番号(拡張)
        ''' <summary>
        ''' XmlIgnore keeps the read file name out of the XML, so a deserialized record holds
        ''' Nothing here until a caller assigns it.
        ''' </summary>
        <XmlIgnore()>
        Public Str_ReadFName As String                           '読み込みファイル名
    End Class
#End Region

#End Region

End Class
'--------------------------------------------------------------------------------------------------
'   End of Source.
'--------------------------------------------------------------------------------------------------
