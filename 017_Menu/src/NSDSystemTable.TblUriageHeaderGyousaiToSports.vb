' Defines four XML-serializable header records for sales slips, one per data layout (業務委託料明細, 家具
' and two sports layouts), nested inside the partial NSDSystemTable class. Each record is a flat
' set of public fields. Their XmlElement attributes fix the tag name and the Order in which
' XmlSerializer writes and expects the elements: header items use the low Order range and system
' items start at 1000. Each constructor stamps its own DKIND kind, leaves nearly every other field
' at Nothing, and seeds the sub-number, printed flag and write style. Clone returns a shallow
' copy, so the MID array is shared between the copy and the original.
Imports System.Xml
Imports System.Xml.Serialization

'''<summary>
'''NSDデータシステムテーブル情報の構造体値定義部クラス
'''</summary>
Partial Public Class NSDSystemTable
    Implements IDisposable
#Region "業務委託料明細"
    ''' <summary>
    ''' Header of one 業務委託料明細 slip. Unlike the other three layouts, its six NM amount fields sit at
    ''' Order 1000 to 1005 and its system fields follow at 1006 to 1010. The output is therefore the
    ''' NH block (Order 0 to 29), then the amounts, then PRNT, DWS, MID, INPUTDATE and CLN02. Tags
    ''' are local to each layout: NH009 holds the first customer code here but a customer name in
    ''' the 家具 and sports classes, so a tag only has meaning together with the class that wrote it.
    ''' </summary>
    Public Class NSDTbl_Uriage_Header_Gyousai_Info
        Implements ICloneable

#Region "項目の定義"
        ''' <summary>データファイル分類区分</summary>
        <XmlElement("DKIND", Order:=0)> Public Int_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND            'データファイル分類区分
        ''' <summary>自社伝票番号</summary>
        <XmlElement("JDNO", Order:=1)> Public Str_JisyaDenpyouNo As String                                                          '自社伝票番号
        ''' <summary>顧客リンク番号</summary>
        <XmlElement("CuNO", Order:=2)> Public Str_CustomerLinkNo As String                                                          '顧客リンク番号
        ''' <summary>顧客名</summary>
        <XmlElement("CuNAME", Order:=3)> Public Str_CustomerName As String                                                          '顧客名
        ''' <summary>伝票枝番</summary>
        <XmlElement("SubNo", Order:=4)> Public Str_DenpyouSubKind As Integer                                                        '伝票枝番
        ''' <summary>相手先伝票番号</summary>
        <XmlElement("ADNO", Order:=5)> Public Str_AitesakiDenpyouNo As String                                                       '相手先伝票番号
        ''' <summary>伝票発行日</summary>
        <XmlElement("DAY01", Order:=6)> Public Date_Day01 As Date                                                                   '伝票発行日
        ''' <summary>日付02</summary>
        <XmlElement("DAY02", Order:=7)> Public Date_Day02 As Date                                                                   '日付02
        ''' <summary>請求日</summary>
        <XmlElement("SDAY", Order:=8)> Public Date_SeikyuDay As Date                                                                '請求日
        ''' <summary>得意先コード（ヘッダ層）</summary>
        <XmlElement("NH009", Order:=9)> Public Str_TCode1 As String                                                                 '基本情報：得意先コード(1)
        ''' <summary>得意先名（ヘッダ層）</summary>
        <XmlElement("NH010", Order:=10)> Public Str_TokuisakiName As String                                                         '基本情報：得意先名
        ''' <summary>得意先コード（ヘッダ2層）</summary>
        <XmlElement("NH011", Order:=11)> Public Str_TCode2 As String                                                                '基本情報：得意先コード(2)
        ''' <summary>得意先名（ヘッダ2層）</summary>
        <XmlElement("NH012", Order:=12)> Public Str_TokuisakiName2 As String                                                        '基本情報：得意先名2
        ''' <summary>お届け先コード</summary>
        <XmlElement("NH013", Order:=13)> Public Str_OtodokesakiCode As String                                                       '基本情報：お届け先コード
        ''' <summary>お届け先名</summary>
        <XmlElement("NH014", Order:=14)> Public Str_OtodokesakiName As String                                                       '基本情報：お届け先名
        ''' <summary>お届け先住所</summary>
        <XmlElement("NH015", Order:=15)> Public Str_OtodokesakiAddress As String                                                    '基本情報：お届け先住所
        ''' <summary>取引先名（依頼者）</summary>
        <XmlElement("NH016", Order:=16)> Public Str_TorihikisakiName As String                                                      '基本情報：取引先名（依頼者）
        ''' <summary>帳票種類</summary>
        <XmlElement("NH017", Order:=17)> Public Str_DenpyouKindName As String                                                       '基本情報：帳票種類
        ''' <summary>内部用不動産取引区分</summary>
        <XmlElement("NH018", Order:=18)> Public Str_TorihikisakiKbun As String                                                      '基本情報：不動産取引区分
        ''' <summary>オーダー番号</summary>
        <XmlElement("NH019", Order:=19)> Public Str_OderNo As String                                                                '基本情報：オーダー番号
        ''' <summary>分類コード</summary>
        <XmlElement("NH020", Order:=20)> Public Str_BunruiCode As String                                                            '基本情報：分類コード
        ''' <summary>伝票区分</summary>
        <XmlElement("NH021", Order:=21)> Public Str_DenpyouKbn As String                                                            '基本情報：伝票区分
        ''' <summary>取引先コード</summary>
        <XmlElement("NH022", Order:=22)> Public Str_TorihikisakiCode As String                                                      '基本情報：取引先コード
        ''' <summary>実納品日</summary>
        <XmlElement("NH023", Order:=23)> Public Date_JitunouhinDay As Date                                                          '基本情報：実納品日
        ''' <summary>毎回の基本備考欄</summary>
        <XmlElement("NH024", Order:=24)> Public Str_MeisaiBikou As String                                                           '基本情報：備考
        ''' <summary>適用欄</summary>
        <XmlElement("NH025", Order:=25)> Public Str_Tekiyo As String                                                                '基本情報：適用
        ''' <summary> ケース数　  </summary>
        <XmlElement("NH026", Order:=26)> Public Str_TotalCaseSuu As String                                                          '基本情報：数量
        ''' <summary> 総数(入り数)  </summary>
        <XmlElement("NH027", Order:=27)> Public Str_TotalSuu As String                                                              '基本情報：総数
        ''' <summary> 総数(納品数)  </summary>
        <XmlElement("NH028", Order:=28)> Public Str_TotalNouhinSuu As String                                                        '基本情報：納品数
        ''' <summary>金額</summary>
        <XmlElement("NH029", Order:=29)> Public Str_TotalKin As String                                                              '基本情報：金額
        ''' <summary>源価額：金額１</summary>
        <XmlElement("NM026", Order:=1000)> Public Str_TaxGenkaKin1 As String                                                        '明細情報：源価額：金額１
        ''' <summary>源価額：金額２</summary>
        <XmlElement("NM027", Order:=1001)> Public Str_TaxGenkaKin2 As String                                                        '明細情報：源価額：金額２
        ''' <summary>源価額：金額３</summary>
        <XmlElement("NM028", Order:=1002)> Public Str_TaxGenkaKin3 As String                                                        '明細情報：源価額：金額３
        ''' <summary>売上額：金額１</summary>
        <XmlElement("NM029", Order:=1003)> Public Str_TaxBaikaKin1 As String                                                        '明細情報：売上額：金額１
        ''' <summary>売上額：金額２</summary>
        <XmlElement("NM030", Order:=1004)> Public Str_TaxBaikaKin2 As String                                                        '明細情報：売上額：金額２
        ''' <summary>売上額：金額３</summary>
        <XmlElement("NM031", Order:=1005)> Public Str_TaxBaikaKin3 As String                                                        '明細情報：売上額：金額３
        'システム項目(1000番台)
        ''' <summary>伝票発行済フラグ</summary>
        <XmlElement("PRNT", Order:=1006)> Public Str_DenpyouPrint As String                                                         '伝票発行済みフラグ
        ''' <summary>得意先別伝票処理区分</summary>
        <XmlElement("DWS", Order:=1007)> Public Int_DenpyouWriteStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE           '得意先伝票処理区分
        ''' <summary>明細行対応レコードID</summary>
        <XmlElement("MID", Order:=1008)> Public Int64_MeisaiID() As Long                                                                               '明細行対応レコードID
        ''' <summary>データ登録日時</summary>
        <XmlElement("INPUTDATE", Order:=1009)> Public Date_DataInputLastDay As Date                                                                     'データ追加・変更日時
        ''' <summary>顧客リンク番号Ⅱ</summary>
        <XmlElement("CLN02", Order:=1010)> Public Str_Customer_LinkNo2 As String                                                        '保守用・顧客リンク番号２
        ''' <summary>ファイル上の項目名称（固定・バイナリファイル用）</summary>
        <XmlIgnore()> Public Str_ReadFName As String                                                                                '固定長-バイナリファイル用・読み込み時項目名称
#Enable Warning BC42311 'XML コメントの <returns> 要素が無効です。
#Enable Warning BC42313 'XML コメントの <param> タグが、関数のシグニチャにない <param> を参照しています。
#End Region

#Region "クリア処理"
        ''' <summary>
        ''' Sets the state every new header starts from. Serialized straight away, a fresh instance
        ''' carries only DKIND, SubNo, five Date elements (DAY01, DAY02, SDAY, NH023, INPUTDATE),
        ''' PRNT and DWS. Every other String and the MID array are Nothing, and XmlSerializer leaves
        ''' those out of the output. A constructor runs once per instance, so these defaults come
        ''' back only by creating a new object, not by reusing an old one.
        ''' </summary>
        Public Sub New()
            ' Stamps the layout kind. Each of the four constructors in this file assigns a
            ' different member here (D_Gyousai, D_Type_C, D_Type_E, D_Sports). DKIND is therefore
            ' the written field that tells which header class produced a record. Changing it on an
            ' instance does not change which fields that instance has.
            Int_DenpyouKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai                          'データファイル分類区分
            ' Nothing is used for every text field of a new slip. An XmlElement String that is
            ' Nothing produces no element on output, and an element missing on input leaves the
            ' field at Nothing.
            Str_JisyaDenpyouNo = Nothing                                                                            '自社伝票番号
            Str_CustomerLinkNo = Nothing                                                                            '顧客リンク番号
            Str_CustomerName = Nothing                                                                              '顧客名
            ' The field is an Integer despite its Str_ prefix. Visual Basic's implicit
            ' string-to-number conversion turns the literal "0" into 0, which compiles only with
            ' Option Strict Off. The result equals the Integer default, so SubNo is always
            ' written, as 0, until a caller sets another number.
            Str_DenpyouSubKind = "0"                                                                                '伝票枝番
            Str_AitesakiDenpyouNo = Nothing                                                                         '相手先伝票番号
            ' Nothing for a Date gives Date.MinValue (0001-01-01 00:00:00), not an absent value.
            ' Date is a value type, so DAY01 is still written on serialization. A consumer that
            ' wants to tell an unset issue date apart has to compare against Date.MinValue.
            Date_Day01 = Nothing                                                                                    '発行日
            ' Date_Day02 exists only in this layout. It starts at Date.MinValue like the other
            ' dates and is written as DAY02 at Order 7, between DAY01 and SDAY.
            Date_Day02 = Nothing
            Date_SeikyuDay = Nothing                                                                                '請求日
            ' The two code and name pairs (NH009 with NH010, NH011 with NH012) are independent
            ' strings. Nothing in this class links a code to its name or the first pair to the
            ' second, so either may be filled while the other stays Nothing.
            Str_TCode1 = Nothing                                                                                    '基本情報：得意先コード(1)
            Str_TokuisakiName = Nothing                                                                             '基本情報：得意先名
            Str_TCode2 = Nothing                                                                                    '基本情報：得意先コード(2)
            Str_TokuisakiName2 = Nothing                                                                            '基本情報：得意先名2
            Str_OtodokesakiCode = Nothing                                                                           '基本情報：お届け先コード
            Str_OtodokesakiName = Nothing                                                                           '基本情報：お届け先名
            ' The delivery code, name and address are separate free strings. No part of this class
            ' checks or combines them, and any of them left at Nothing is simply missing from the
            ' XML.
            Str_OtodokesakiAddress = Nothing                                                                        '基本情報：お届け先住所
            Str_TorihikisakiName = Nothing                                                                          '基本情報：取引先名（依頼者）
            Str_DenpyouKindName = Nothing                                                                           '基本情報：伝票種類
            Str_TorihikisakiKbun = Nothing                                                                          '基本情報：不動産取引区分
            Str_OderNo = Nothing                                                                                    '基本情報：オーダー番号
            Str_BunruiCode = Nothing                                                                                '基本情報：分類コード
            Str_DenpyouKbn = Nothing                                                                                '基本情報：伝票区分
            Str_TorihikisakiCode = Nothing                                                                          '基本情報：取引先コード
            ' A fourth Date field, so a new record also carries Date.MinValue in NH023 and the
            ' element is always present in the output.
            Date_JitunouhinDay = Nothing                                                                            '基本情報：実納品日
            Str_MeisaiBikou = Nothing                                                                               '基本情報：備考
            Str_Tekiyo = Nothing                                                                                    '基本情報：適用
            ' Quantities and the total amount are kept as text. This class does no parsing or
            ' formatting, so whatever string a reader stores here is written back unchanged. Any
            ' arithmetic on these values needs an explicit conversion by the caller.
            Str_TotalCaseSuu = Nothing                                                                              '基本情報：数量
            Str_TotalSuu = Nothing                                                                                  '基本情報：入り数
            Str_TotalNouhinSuu = Nothing                                                                            '基本情報：納品数
            Str_TotalKin = Nothing                                                                                  '基本情報：金額
            ' First of the six NM amount fields. Their Order values 1000 to 1005 place them after
            ' every NH element, whose Order goes up to 29. The gap between 29 and 1000 does no
            ' harm, because XmlSerializer only sorts by Order and does not need consecutive
            ' numbers.
            Str_TaxGenkaKin1 = Nothing                                                                              '明細情報：源価額：金額１
            Str_TaxGenkaKin2 = Nothing                                                                              '明細情報：源価額：金額２
            Str_TaxGenkaKin3 = Nothing                                                                              '明細情報：源価額：金額３
            Str_TaxBaikaKin1 = Nothing                                                                              '明細情報：売上額：金額１
            Str_TaxBaikaKin2 = Nothing                                                                              '明細情報：売上額：金額２
            Str_TaxBaikaKin3 = Nothing                                                                              '明細情報：売上額：金額３
            ' The printed flag starts as the text "0" instead of Nothing, so PRNT appears in every
            ' serialized record even before anything else is filled in. The flag is a String, so
            ' tests on it compare text, not a Boolean or a number.
            Str_DenpyouPrint = "0"                                                                                  '伝票発行済みフラグ
            ' The default write style for a new record, written in DWS. Together with DKIND, SubNo
            ' and PRNT, it is one of the few fields this constructor sets to something other than
            ' Nothing.
            Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA                'データ処理区分
            ' Nothing means no linked detail rows, and XmlSerializer then writes no MID element at
            ' all. The array field carries XmlElement rather than XmlArray, so a filled array is
            ' written flat, one MID element per item with no wrapper. For example, {5, 9} yields
            ' two MID elements, 5 then 9, placed between DWS at Order 1007 and INPUTDATE at 1009.
            Int64_MeisaiID = Nothing                                                                                'ＯＣＲ対応レコードＩＤ
            ' The last-change timestamp starts at Date.MinValue. Nothing in this class updates it,
            ' so it stays at the minimum date until a caller assigns a real time.
            Date_DataInputLastDay = Nothing                                                                         'データ追加・変更日時
            Str_Customer_LinkNo2 = Nothing                                                                          '保守用・顧客リンク番号
            ' Str_ReadFName carries XmlIgnore, so it never reaches the XML and is lost on a
            ' serialize and deserialize round trip. Clone still copies it, because MemberwiseClone
            ' copies every field.
            Str_ReadFName = Nothing                                                                                 '読み込み時・読み込みファイル名称（固定長テキストファイル用）
        End Sub

        ''' <summary>
        ''' Returns a shallow copy typed as this class. Strings are immutable and the Date, Integer
        ''' and enum fields are values, so reassigning any of them on the copy leaves the original
        ''' as it was. The MID array is the exception, because both objects point at the same array.
        ''' After c = h.Clone(), setting c.Int64_MeisaiID(0) = 7 also changes h, whereas
        ''' c.Int64_MeisaiID = New Long() {7} does not.
        ''' </summary>
        Public Function Clone() As NSDTbl_Uriage_Header_Gyousai_Info
            ' MemberwiseClone returns Object but creates an instance of the same runtime type as
            ' Me, so the DirectCast always succeeds.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_Uriage_Header_Gyousai_Info)
        End Function

        ''' <summary>
        ''' Explicit ICloneable implementation kept Private. Callers holding the concrete type see
        ''' only the typed Clone, while code working through ICloneable gets the same shallow copy
        ''' as Object.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
#End Region
    End Class
#End Region

#Region "家具フォーマット"
    ''' <summary>
    ''' Header of one 家具 layout slip. Compared with the 業務委託料明細 class, it drops the second date, the
    ''' code pairs and the delivery fields. It adds two 分類 strings and separate 源価 and 売上 totals,
    ''' and it numbers its NM amounts at Order 17 to 22, directly after the NH block. Order 16 is
    ''' unused, which only leaves a gap between NH016 and NM017. The system fields start again at
    ''' 1000.
    ''' </summary>
    Public Class NSDTbl_Uriage_Header_TypeC_Info
        Implements ICloneable

#Region "項目の定義"
        ''' <summary>データファイル分類区分</summary>
        <XmlElement("DKIND", Order:=0)> Public Int_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND            'データファイル分類区分
        ''' <summary>自社伝票番号</summary>
        <XmlElement("JDNO", Order:=1)> Public Str_JisyaDenpyouNo As String                                                          '自社伝票番号
        ''' <summary>顧客リンク番号</summary>
        <XmlElement("CuNO", Order:=2)> Public Str_CustomerLinkNo As String                                                          '顧客リンク番号
        ''' <summary>顧客名</summary>
        <XmlElement("CuNAME", Order:=3)> Public Str_CustomerName As String                                                          '顧客名
        ''' <summary>伝票枝番</summary>
        <XmlElement("SubNo", Order:=4)> Public Str_DenpyouSubKind As Integer                                                        '伝票枝番
        ''' <summary>相手先伝票番号</summary>
        <XmlElement("ADNO", Order:=5)> Public Str_AitesakiDenpyouNo As String                                                       '相手先伝票番号
        ''' <summary>伝票発行日</summary>
        <XmlElement("DAY01", Order:=6)> Public Date_Day01 As Date                                                                   '伝票発行日
        ''' <summary>請求日</summary>
        <XmlElement("SDAY", Order:=7)> Public Date_SeikyuDay As Date                                                                '請求日
        ''' <summary>得意先名（ヘッダ層）</summary>
        <XmlElement("NH009", Order:=8)> Public Str_TokuisakiName As String                                                          '基本情報：得意先名
        ''' <summary>取引先名（依頼者）</summary>
        <XmlElement("NH010", Order:=9)> Public Str_TorihikisakiName As String                                                       '基本情報：取引先名（依頼者）
        ''' <summary>分類名A</summary>
        <XmlElement("NH011", Order:=10)> Public Str_BunruiCodeA As String                                                           '基本情報：分類A
        ''' <summary>分類名B</summary>
        <XmlElement("NH012", Order:=11)> Public Str_BunruiCodeB As String                                                           '基本情報：分類B
        ''' <summary>適用名</summary>
        <XmlElement("NH013", Order:=12)> Public Str_Tekiyo As String                                                                '基本情報：適用
        ''' <summary>総数量</summary>
        <XmlElement("NH014", Order:=13)> Public Str_TotalSuu As String                                                              '基本情報：総数量
        ''' <summary>総源価額</summary>
        <XmlElement("NH015", Order:=14)> Public Str_TotalGenka As String                                                            '基本情報：総源価額
        ''' <summary>総売上額</summary>
        <XmlElement("NH016", Order:=15)> Public Str_TotalBaika As String                                                            '基本情報：総売上額
        ''' <summary>源価額：金額１</summary>
        <XmlElement("NM017", Order:=17)> Public Str_TaxGenkaKin1 As String                                                          '明細情報：源価額：金額１
        ''' <summary>源価額：金額２</summary>
        <XmlElement("NM018", Order:=18)> Public Str_TaxGenkaKin2 As String                                                          '明細情報：源価額：金額２
        ''' <summary>源価額：金額３</summary>
        <XmlElement("NM019", Order:=19)> Public Str_TaxGenkaKin3 As String                                                          '明細情報：源価額：金額３
        ''' <summary>売上額：金額１</summary>
        <XmlElement("NM020", Order:=20)> Public Str_TaxBaikaKin1 As String                                                          '明細情報：売上額：金額１
        ''' <summary>売上額：金額２</summary>
        <XmlElement("NM021", Order:=21)> Public Str_TaxBaikaKin2 As String                                                          '明細情報：売上額：金額２
        ''' <summary>売上額：金額３</summary>
        <XmlElement("NM022", Order:=22)> Public Str_TaxBaikaKin3 As String                                                          '明細情報：売上額：金額３
        'システム項目(1000番台)
        ''' <summary>伝票発行済フラグ</summary>
        <XmlElement("PRNT", Order:=1000)> Public Str_DenpyouPrint As String                                                         '伝票発行済みフラグ
        ''' <summary>得意先別伝票処理区分</summary>
        <XmlElement("DWS", Order:=1001)> Public Int_DenpyouWriteStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE           '得意先伝票処理区分
        ''' <summary>明細行対応レコードID</summary>
        <XmlElement("MID", Order:=1002)> Public Int64_MeisaiID() As Long                                                                               '明細行対応レコードID
        ''' <summary>データ登録日時</summary>
        <XmlElement("INPUTDATE", Order:=1003)> Public Date_DataInputLastDay As Date                                                                     'データ追加・変更日時
        ''' <summary>顧客リンク番号Ⅱ</summary>
        <XmlElement("CLN02", Order:=1004)> Public Str_Customer_LinkNo2 As String                                                        '保守用・顧客リンク番号２
        ''' <summary>ファイル上の項目名称（固定・バイナリファイル用）</summary>
        <XmlIgnore()> Public Str_ReadFName As String                                                                                '固定長-バイナリファイル用・読み込み時項目名称
#Enable Warning BC42311 'XML コメントの <returns> 要素が無効です。
#Enable Warning BC42313 'XML コメントの <param> タグが、関数のシグニチャにない <param> を参照しています。
#End Region

#Region "クリア処理"
        ''' <summary>
        ''' Follows the same default pattern as the 業務委託料明細 constructor. Every other String and the
        ''' MID array start as Nothing and are omitted from the XML, and the three Date fields start
        ''' at Date.MinValue. Only DKIND, SubNo, PRNT and DWS get explicit values.
        ''' </summary>
        Public Sub New()
            ' D_Type_C marks records built by this class. Among the defaults shared by all four
            ' layouts, this kind value is the only one that differs.
            Int_DenpyouKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C                            'データファイル分類区分
            Str_JisyaDenpyouNo = Nothing                                                                            '自社伝票番号
            Str_CustomerLinkNo = Nothing                                                                            '顧客リンク番号
            Str_CustomerName = Nothing                                                                              '顧客名
            ' As in the other classes, the Integer field receives the string "0" through implicit
            ' conversion and ends up as 0, the same as its default.
            Str_DenpyouSubKind = "0"                                                                                '伝票枝番
            Str_AitesakiDenpyouNo = Nothing                                                                         '相手先伝票番号
            Date_Day01 = Nothing                                                                                    '発行日
            Date_SeikyuDay = Nothing                                                                                '請求日
            Str_TokuisakiName = Nothing                                                                             '基本情報：得意先名
            Str_TorihikisakiName = Nothing                                                                          '基本情報：取引先名（依頼者）
            ' 分類A and 分類B are independent strings, and this class creates no link between them.
            ' Either may stay Nothing and is then absent from the XML.
            Str_BunruiCodeA = Nothing                                                                               '基本情報：分類名A
            Str_BunruiCodeB = Nothing                                                                               '基本情報：分類名B
            Str_Tekiyo = Nothing                                                                                    '基本情報：適用
            Str_TotalSuu = Nothing                                                                                  '基本情報：総数量
            ' The two totals, 源価 in NH015 and 売上 in NH016, are plain text. Nothing here computes
            ' them from the NM amount fields below. If the NM amounts are changed after the totals
            ' were filled, the totals keep their old text.
            Str_TotalGenka = Nothing                                                                                '基本情報：総源価額
            Str_TotalBaika = Nothing                                                                                '基本情報：総売上額
            ' NM017 is written right after NH016 because Order 17 is the next value used after 15.
            ' The tag digits and the Order agree from here to NM022.
            Str_TaxGenkaKin1 = Nothing                                                                              '明細情報：源価額：金額１
            Str_TaxGenkaKin2 = Nothing                                                                              '明細情報：源価額：金額２
            Str_TaxGenkaKin3 = Nothing                                                                              '明細情報：源価額：金額３
            Str_TaxBaikaKin1 = Nothing                                                                              '明細情報：売上額：金額１
            Str_TaxBaikaKin2 = Nothing                                                                              '明細情報：売上額：金額２
            Str_TaxBaikaKin3 = Nothing                                                                              '明細情報：売上額：金額３
            ' "0" again makes PRNT present in every new record of this layout, exactly as in the
            ' 業務委託料明細 class.
            Str_DenpyouPrint = "0"                                                                                  '伝票発行済みフラグ
            Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA                'データ処理区分
            ' With no IDs the MID element is left out. A filled array is written flat, one MID per
            ' item, between DWS at Order 1002 and INPUTDATE at 1004.
            Int64_MeisaiID = Nothing                                                                                'ＯＣＲ対応レコードＩＤ
            Date_DataInputLastDay = Nothing                                                                         'データ追加・変更日時
            Str_Customer_LinkNo2 = Nothing                                                                          '保守用・顧客リンク番号
            ' Not serialized because of XmlIgnore, so after deserialization this field is always
            ' Nothing, whatever it held when the record was written.
            Str_ReadFName = Nothing                                                                                 '読み込み時・読み込みファイル名称（固定長テキストファイル用）
        End Sub

        ''' <summary>
        ''' Shallow copy with the same rules as in the other classes: field values are copied, but
        ''' the MID array is shared between the original and the copy.
        ''' </summary>
        Public Function Clone() As NSDTbl_Uriage_Header_TypeC_Info
            ' The cast cannot fail, because MemberwiseClone creates an object of Me's own runtime
            ' type.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_Uriage_Header_TypeC_Info)
        End Function

        ''' <summary>
        ''' Private explicit interface member, reached only through an ICloneable reference, that
        ''' delegates to the typed Clone.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
#End Region
    End Class
#End Region

#Region "スポーツフォーマット"
    ''' <summary>
    ''' Header of the first sports layout, whose constructor stamps D_Type_E. It adds delivery-area,
    ''' billing-month, order, order-shop and receipt-confirmer fields. Order 19 is skipped: NH019
    ''' has Order 18 and NH020 has Order 20, so the Order trails the tag number by one up to NH019
    ''' and equals it from NH020 on. The written sequence is still NH009 through NH024, then NM025
    ''' to NM030, then the system fields from 1000.
    ''' </summary>
    Public Class NSDTbl_Uriage_Header_TypeE_Info
        Implements ICloneable

#Region "項目の定義"
        ''' <summary>データファイル分類区分</summary>
        <XmlElement("DKIND", Order:=0)> Public Int_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND            'データファイル分類区分
        ''' <summary>自社伝票番号</summary>
        <XmlElement("JDNO", Order:=1)> Public Str_JisyaDenpyouNo As String                                                          '自社伝票番号
        ''' <summary>顧客リンク番号</summary>
        <XmlElement("CuNO", Order:=2)> Public Str_CustomerLinkNo As String                                                          '顧客リンク番号
        ''' <summary>顧客名</summary>
        <XmlElement("CuNAME", Order:=3)> Public Str_CustomerName As String                                                          '顧客名
        ''' <summary>伝票枝番</summary>
        <XmlElement("SubNo", Order:=4)> Public Str_DenpyouSubKind As Integer                                                        '伝票枝番
        ''' <summary>相手先伝票番号</summary>
        <XmlElement("ADNO", Order:=5)> Public Str_AitesakiDenpyouNo As String                                                       '相手先伝票番号
        ''' <summary>伝票発行日</summary>
        <XmlElement("DAY01", Order:=6)> Public Date_Day01 As Date                                                                   '基本情報：発行日
        ''' <summary>請求日</summary>
        <XmlElement("SDAY", Order:=7)> Public Date_SeikyuDay As Date                                                                '基本情報：請求日
        ''' <summary>得意先名（ヘッダ層）</summary>
        <XmlElement("NH009", Order:=8)> Public Str_TokuisakiName As String                                                          '基本情報：得意先名
        ''' <summary>納品先地区名(東名阪福 その他)</summary>
        <XmlElement("NH010", Order:=9)> Public Str_NouhinArea As String                                                             '基本情報：納品先地区名
        ''' <summary>取引先コード</summary>
        <XmlElement("NH011", Order:=10)> Public Str_TorihikisakiCode As String                                                      '基本情報：取引先コード
        ''' <summary>取引先名（依頼者）</summary>
        <XmlElement("NH012", Order:=11)> Public Str_TorihikisakiName As String                                                      '基本情報：取引先名（依頼者）
        ''' <summary>請求月</summary>
        <XmlElement("NH013", Order:=12)> Public Str_SeikyuMonth As String                                                           '基本情報：請求月
        ''' <summary>オーダー名</summary>
        <XmlElement("NH014", Order:=13)> Public Str_OderName As String                                                              '基本情報：オーダー名
        ''' <summary>オーダー番号</summary>
        <XmlElement("NH015", Order:=14)> Public Str_OderNo As String                                                                '基本情報：オーダー番号
        ''' <summary>納品区分</summary>
        <XmlElement("NH016", Order:=15)> Public Str_NouhinKbn As String                                                             '基本情報：納品区分
        ''' <summary>オーダー店コード</summary>
        <XmlElement("NH017", Order:=16)> Public Str_OderShopCode As String                                                          '基本情報：オーダー店コード
        ''' <summary>オーダー店名</summary>
        <XmlElement("NH018", Order:=17)> Public Str_OderShopName As String                                                          '基本情報：オーダー店名
        ''' <summary>CD</summary>
        <XmlElement("NH019", Order:=18)> Public Str_CD As String                                                                    '基本情報：ＣＤ
        ''' <summary>適用</summary>
        <XmlElement("NH020", Order:=20)> Public Str_Tekiyo As String                                                                '基本情報：適用
        ''' <summary>数量</summary>
        <XmlElement("NH021", Order:=21)> Public Str_TotalSuu As String                                                              '基本情報：数量
        ''' <summary>金額</summary>
        <XmlElement("NH022", Order:=22)> Public Str_TotalKin As String                                                              '基本情報：金額
        ''' <summary>受領確認者コード</summary>
        <XmlElement("NH023", Order:=23)> Public Str_JuryoukakuninCode As String                                                     '基本情報：受領確認者コード
        ''' <summary>受領確認者名</summary>
        <XmlElement("NH024", Order:=24)> Public Str_JuryoukakuninName As String                                                     '基本情報：受領確認者名
        ''' <summary>源価額：金額１</summary>
        <XmlElement("NM025", Order:=25)> Public Str_TaxGenkaKin1 As String                                                          '明細情報：源価額：金額１
        ''' <summary>源価額：金額２</summary>
        <XmlElement("NM026", Order:=26)> Public Str_TaxGenkaKin2 As String                                                          '明細情報：源価額：金額２
        ''' <summary>源価額：金額３</summary>
        <XmlElement("NM027", Order:=27)> Public Str_TaxGenkaKin3 As String                                                          '明細情報：源価額：金額３
        ''' <summary>売上額：金額１</summary>
        <XmlElement("NM028", Order:=28)> Public Str_TaxBaikaKin1 As String                                                          '明細情報：売上額：金額１
        ''' <summary>売上額：金額２</summary>
        <XmlElement("NM029", Order:=29)> Public Str_TaxBaikaKin2 As String                                                          '明細情報：売上額：金額２
        ''' <summary>売上額：金額３</summary>
        <XmlElement("NM030", Order:=30)> Public Str_TaxBaikaKin3 As String                                                          '明細情報：売上額：金額３
        'システム項目(1000番台)
        ''' <summary>伝票発行済フラグ</summary>
        <XmlElement("PRNT", Order:=1000)> Public Str_DenpyouPrint As String                                                         '伝票発行済みフラグ
        ''' <summary>得意先別伝票処理区分</summary>
        <XmlElement("DWS", Order:=1001)> Public Int_DenpyouWriteStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE           '得意先伝票処理区分
        ''' <summary>明細行対応レコードID</summary>
        <XmlElement("MID", Order:=1002)> Public Int64_MeisaiID() As Long                                                                               '明細行対応レコードID
        ''' <summary>データ登録日時</summary>
        <XmlElement("INPUTDATE", Order:=1003)> Public Date_DataInputLastDay As Date                                                                     'データ追加・変更日時
        ''' <summary>顧客リンク番号Ⅱ</summary>
        <XmlElement("CLN02", Order:=1004)> Public Str_Customer_LinkNo2 As String                                                        '保守用・顧客リンク番号２
        ''' <summary>ファイル上の項目名称（固定・バイナリファイル用）</summary>
        <XmlIgnore()> Public Str_ReadFName As String                                                                                '固定長-バイナリファイル用・読み込み時項目名称
#Enable Warning BC42311 'XML コメントの <returns> 要素が無効です。
#Enable Warning BC42313 'XML コメントの <param> タグが、関数のシグニチャにない <param> を参照しています。
#End Region

#Region "クリア処理"
        ''' <summary>
        ''' Defaults for a new sports header. Three Dates start at Date.MinValue and are always
        ''' written. Every other String and the MID array are Nothing and omitted, while DKIND,
        ''' SubNo, PRNT and DWS receive explicit values.
        ''' </summary>
        Public Sub New()
            ' D_Type_E is what distinguishes a serialized record of this class from the second
            ' sports layout further down, whose constructor stamps D_Sports.
            Int_DenpyouKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E                            'データファイル分類区分
            Str_JisyaDenpyouNo = Nothing                                                                            '自社伝票番号
            Str_CustomerLinkNo = Nothing                                                                            '顧客リンク番号
            Str_CustomerName = Nothing                                                                              '顧客名
            ' The string "0" is converted to the Integer 0, so SubNo is written as 0 until set.
            Str_DenpyouSubKind = "0"                                                                                '伝票枝番
            Str_AitesakiDenpyouNo = Nothing                                                                         '相手先伝票番号
            Date_Day01 = Nothing                                                                                    '発行日
            Date_SeikyuDay = Nothing                                                                                '請求日
            Str_TokuisakiName = Nothing                                                                             '基本情報：得意先名
            ' The delivery area is free text held as a String. No list of allowed areas is checked
            ' here, so any value, or Nothing, passes through to NH010 unchanged.
            Str_NouhinArea = Nothing                                                                                '基本情報：納品先地区名
            Str_TorihikisakiCode = Nothing                                                                          '基本情報：取引先コード
            Str_TorihikisakiName = Nothing                                                                          '基本情報：取引先名（依頼者）
            ' The billing month is a String separate from the Date_SeikyuDay billing date, and
            ' nothing here derives one from the other. A new record therefore has SDAY at
            ' Date.MinValue and no NH013 element at all.
            Str_SeikyuMonth = Nothing                                                                               '基本情報：請求月
            Str_OderName = Nothing                                                                                  '基本情報：オーダー名
            Str_OderNo = Nothing                                                                                    '基本情報：オーダー番号
            Str_NouhinKbn = Nothing                                                                                 '基本情報：納品区分
            ' The order-shop code and name form another independent pair of strings, with no
            ' lookup or check between them in this class.
            Str_OderShopCode = Nothing                                                                              '基本情報：オーダー店コード
            Str_OderShopName = Nothing                                                                              '基本情報：オーダー店名
            ' Written as NH019 at Order 18. It is the last element before the unused Order 19, so
            ' inserting a new field with Order 19 would place it between NH019 and NH020.
            Str_CD = Nothing                                                                                        '基本情報：ＣＤ
            Str_Tekiyo = Nothing                                                                                    '基本情報：適用
            ' Quantity and amount are text, as in the other layouts. Values such as "12" or
            ' "3,000" are stored and written exactly as given, with no numeric check.
            Str_TotalSuu = Nothing                                                                                  '基本情報：数量
            Str_TotalKin = Nothing                                                                                  '基本情報：金額
            ' The receipt-confirmer code and name are independent strings. Each one is omitted
            ' from the XML while it is Nothing.
            Str_JuryoukakuninCode = Nothing                                                                         '基本情報：受領確認者コード
            Str_JuryoukakuninName = Nothing                                                                         '基本情報：受領確認者名
            ' NM025 takes Order 25, directly after NH024 at Order 24, so the NM amounts follow the
            ' header block with no gap in this layout.
            Str_TaxGenkaKin1 = Nothing                                                                              '明細情報：源価額：金額１
            Str_TaxGenkaKin2 = Nothing                                                                              '明細情報：源価額：金額２
            Str_TaxGenkaKin3 = Nothing                                                                              '明細情報：源価額：金額３
            Str_TaxBaikaKin1 = Nothing                                                                              '明細情報：売上額：金額１
            Str_TaxBaikaKin2 = Nothing                                                                              '明細情報：売上額：金額２
            Str_TaxBaikaKin3 = Nothing                                                                              '明細情報：売上額：金額３
            ' PRNT starts as the text "0" here too, so it is always present in the output.
            Str_DenpyouPrint = "0"                                                                                  '伝票発行済みフラグ
            Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA                'データ処理区分
            ' No detail IDs by default. When set, each array item becomes its own MID element
            ' between DWS at Order 1001 and INPUTDATE at 1003, and the array is shared by any
            ' Clone.
            Int64_MeisaiID = Nothing                                                                                'ＯＣＲ対応レコードＩＤ
            Date_DataInputLastDay = Nothing                                                                         'データ追加・変更日時
            Str_Customer_LinkNo2 = Nothing                                                                          '保守用・顧客リンク番号
            ' XmlIgnore keeps this out of the XML, so it only lives in memory and in clones.
            Str_ReadFName = Nothing                                                                                 '読み込み時・読み込みファイル名称（固定長テキストファイル用）
        End Sub

        ''' <summary>
        ''' Shallow copy: reassigning fields on the copy does not touch the original, but changing
        ''' an item inside the shared MID array does.
        ''' </summary>
        Public Function Clone() As NSDTbl_Uriage_Header_TypeE_Info
            ' Always succeeds, because MemberwiseClone returns an instance of Me's runtime type.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_Uriage_Header_TypeE_Info)
        End Function

        ''' <summary>
        ''' Satisfies ICloneable by returning the typed Clone's result as Object.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
#End Region
    End Class
#End Region

#Region "スポーツフォーマット"
    ''' <summary>
    ''' Header of the second sports layout, stamped D_Sports. Order 8 is unused: DAY01 and SDAY end
    ''' at 7 and NH009 starts at 9, after which each tag number equals its Order up to NM029. It
    ''' holds freight and freight type, plus a tax-excluded amount, tax and total as separate
    ''' strings, and a spare NH016 string. Its NM024 to NM029 fields keep the Str_TaxGenkaKin and
    ''' Str_TaxBaikaKin names of the other layouts, while their summaries describe items A to C.
    ''' </summary>
    Public Class NSDTbl_Uriage_Header_Sports_Info
        Implements ICloneable

#Region "項目の定義"
        ''' <summary>データファイル分類区分</summary>
        <XmlElement("DKIND", Order:=0)> Public Int_DenpyouKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND            'データファイル分類区分
        ''' <summary>自社伝票番号</summary>
        <XmlElement("JDNO", Order:=1)> Public Str_JisyaDenpyouNo As String                                                          '自社伝票番号
        ''' <summary>顧客リンク番号</summary>
        <XmlElement("CuNO", Order:=2)> Public Str_CustomerLinkNo As String                                                          '顧客リンク番号
        ''' <summary>顧客名</summary>
        <XmlElement("CuNAME", Order:=3)> Public Str_CustomerName As String                                                          '顧客名
        ''' <summary>伝票枝番</summary>
        <XmlElement("SubNo", Order:=4)> Public Str_DenpyouSubKind As Integer                                                        '伝票枝番
        ''' <summary>相手先伝票番号</summary>
        <XmlElement("ADNO", Order:=5)> Public Str_AitesakiDenpyouNo As String                                                       '相手先伝票番号
        ''' <summary>伝票発行日</summary>
        <XmlElement("DAY01", Order:=6)> Public Date_Day01 As Date                                                                   '基本情報：発行日
        ''' <summary>請求日</summary>
        <XmlElement("SDAY", Order:=7)> Public Date_SeikyuDay As Date                                                                '基本情報：請求日
        ''' <summary>得意先名（ヘッダ層）</summary>
        <XmlElement("NH009", Order:=9)> Public Str_TokuisakiName As String                                                          '基本情報：得意先名
        ''' <summary>光(1)タイトル項目A(品名)</summary>
        <XmlElement("NH010", Order:=10)> Public Str_Title_Field_A As String                                                        '基本情報：光(1)タイトル(品名)
        ''' <summary>光(1)内容項目A(品名)</summary>
        <XmlElement("NH011", Order:=11)> Public Str_Contens_Field_A As String                                                       '基本情報：光(1)内容(品名)
        ''' <summary>IN(2)取引先コード</summary>
        <XmlElement("NH012", Order:=12)> Public Str_TorihikisakiCode As String                                                     '基本情報：IN(2)取引先コード
        ''' <summary>IN(2)取引先名称</summary>
        <XmlElement("NH013", Order:=13)> Public Str_TorihikisakiName As String                                                      '基本情報：IN(2)取引先名称
        ''' <summary>OUT(3)送り先備考</summary>
        <XmlElement("NH014", Order:=14)> Public Str_OkuriBikou As String                                                            '基本情報：OUT(3)送先備考
        ''' <summary>運送方法</summary>
        <XmlElement("NH015", Order:=15)> Public Str_UnsouHouhou As String                                                           '基本情報：運送方法
        ''' <summary>なし(項目用意確保)</summary>
        <XmlElement("NH016", Order:=16)> Public Str_Field_d As String                                                               '基本情報：なし
        ''' <summary>goo(5)庶務課</summary>
        <XmlElement("NH017", Order:=17)> Public Str_Syogakari As String                                                             '基本情報：goo(5)庶務課
        ''' <summary>総数(入数)</summary>
        <XmlElement("NH018", Order:=18)> Public Str_TotalSuu As String                                                              '基本情報：総数(入数)
        ''' <summary>運賃</summary>
        <XmlElement("NH019", Order:=19)> Public Str_Untin As String                                                                 '基本情報：運賃
        ''' <summary>運賃区分</summary>
        <XmlElement("NH020", Order:=20)> Public Str_UntinKbn As String                                                              '基本情報：運賃区分
        ''' <summary>金額(消費税除外)</summary>
        <XmlElement("NH021", Order:=21)> Public Str_TotalKin As String                                                              '基本情報：金額(消費税除外)
        ''' <summary>消費税</summary>
        <XmlElement("NH022", Order:=22)> Public Str_TotalTax As String                                                              '基本情報：消費税
        ''' <summary>計</summary>
        <XmlElement("NH023", Order:=23)> Public Str_Total As String                                                                 '基本情報：計
        ''' <summary>源価額：項目A(品名)</summary>
        <XmlElement("NM024", Order:=24)> Public Str_TaxGenkaKin1 As String                                                          '明細情報：源価額：項目A(品名)
        ''' <summary>源価額：項目B(入数)</summary>
        <XmlElement("NM025", Order:=25)> Public Str_TaxGenkaKin2 As String                                                          '明細情報：源価額：項目B(入数)
        ''' <summary>源価額：項目C(数量)</summary>
        <XmlElement("NM026", Order:=26)> Public Str_TaxGenkaKin3 As String                                                          '明細情報：源価額：項目C(数量)
        ''' <summary>売上額：項目A(品名)</summary>
        <XmlElement("NM027", Order:=27)> Public Str_TaxBaikaKin1 As String                                                          '明細情報：売上額：項目A(品名)
        ''' <summary>売上額：項目B(入数)</summary>
        <XmlElement("NM028", Order:=28)> Public Str_TaxBaikaKin2 As String                                                          '明細情報：売上額：項目B(入数)
        ''' <summary>売上額：項目C(数量)</summary>
        <XmlElement("NM029", Order:=29)> Public Str_TaxBaikaKin3 As String                                                          '明細情報：売上額：項目C(数量)
        'システム項目(1000番台)
        ''' <summary>伝票発行済フラグ</summary>
        <XmlElement("PRNT", Order:=1000)> Public Str_DenpyouPrint As String                                                         '伝票発行済みフラグ
        ''' <summary>得意先別伝票処理区分</summary>
        <XmlElement("DWS", Order:=1001)> Public Int_DenpyouWriteStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE             '得意先伝票処理区分
        ''' <summary>明細行対応レコードID</summary>
        <XmlElement("MID", Order:=1002)> Public Int64_MeisaiID() As Long                                                                               '明細行対応レコードID
        ''' <summary>データ登録日時</summary>
        <XmlElement("INPUTDATE", Order:=1003)> Public Date_DataInputLastDay As Date                                                                     'データ追加・変更日時
        ''' <summary>顧客リンク番号Ⅱ</summary>
        <XmlElement("CLN02", Order:=1004)> Public Str_Customer_LinkNo2 As String                                                        '保守用・顧客リンク番号２
        ''' <summary>ファイル上の項目名称（固定・バイナリファイル用）</summary>
        <XmlIgnore()> Public Str_ReadFName As String                                                                                '固定長-バイナリファイル用・読み込み時項目名称
#Enable Warning BC42311 'XML コメントの <returns> 要素が無効です。
#Enable Warning BC42313 'XML コメントの <param> タグが、関数のシグニチャにない <param> を参照しています。
#End Region

#Region "クリア処理"
        ''' <summary>
        ''' Defaults for this layout follow the same pattern: three Dates at Date.MinValue, DKIND,
        ''' SubNo, PRNT and DWS set explicitly, and everything else Nothing and therefore absent
        ''' from the XML.
        ''' </summary>
        Public Sub New()
            ' D_Sports identifies records of this class. It is the value that separates them from
            ' D_Type_E records, which share the same region title above.
            Int_DenpyouKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports                            'データファイル分類区分
            Str_JisyaDenpyouNo = Nothing                                                                            '自社伝票番号
            Str_CustomerLinkNo = Nothing                                                                            '顧客リンク番号
            Str_CustomerName = Nothing                                                                              '顧客名
            ' The Integer receives "0" by implicit conversion and so starts at 0, like its
            ' default.
            Str_DenpyouSubKind = "0"                                                                                '伝票枝番
            Str_AitesakiDenpyouNo = Nothing                                                                         '相手先伝票番号
            Date_Day01 = Nothing                                                                                    '発行日
            Date_SeikyuDay = Nothing                                                                                '請求日
            Str_TokuisakiName = Nothing                                                                             '基本情報：得意先名
            ' The A title and the A contents are two separate strings written as NH010 and NH011.
            ' Nothing pairs or validates them here.
            Str_Title_Field_A = Nothing                                                                             '基本情報：光(1)タイトル(品名)
            Str_Contens_Field_A = Nothing                                                                           '基本情報：光(1)内容(品名)
            ' Code and name of the business partner, again two independent strings with no lookup
            ' between them.
            Str_TorihikisakiCode = Nothing                                                                          '基本情報：IN(2)取引先コード
            Str_TorihikisakiName = Nothing                                                                          '基本情報：IN(2)取引先名称
            Str_OkuriBikou = Nothing                                                                                '基本情報：OUT(3)送先備考
            Str_UnsouHouhou = Nothing                                                                               '基本情報：運送方法
            ' Str_Field_d is serialized as NH016 like any other String. Left at Nothing, it is
            ' simply omitted, so its tag slot stays reserved in the Order without appearing in the
            ' output.
            Str_Field_d = Nothing                                                                                   '基本情報：なし
            Str_Syogakari = Nothing                                                                                 '基本情報：goo(5)庶務課
            Str_TotalSuu = Nothing                                                                                  '基本情報：総数(入数)
            ' Freight and its type are text fields at NH019 and NH020. No amount in this class is
            ' computed from them.
            Str_Untin = Nothing                                                                                     '基本情報：運賃
            Str_UntinKbn = Nothing                                                                                  '基本情報：運賃区分
            ' NH021, NH022 and NH023 are independent strings, and this class never adds the
            ' tax-excluded amount and the tax to form 計. Values such as "1000", "100" and "1100"
            ' agree only if the caller writes all three, and editing one later leaves the others
            ' unchanged.
            Str_TotalKin = Nothing                                                                                  '基本情報：金額(消費税除外)
            Str_TotalTax = Nothing                                                                                  '基本情報：消費税
            Str_Total = Nothing                                                                                     '基本情報：計
            ' First of the NM fields at Order 24, placed right after NH023. As in the other
            ' layouts, they are plain strings with no numeric handling.
            Str_TaxGenkaKin1 = Nothing                                                                              '明細情報：源価額：項目A(品名)
            Str_TaxGenkaKin2 = Nothing                                                                              '明細情報：源価額：項目B(入数)
            Str_TaxGenkaKin3 = Nothing                                                                              '明細情報：源価額：項目C(数量)
            Str_TaxBaikaKin1 = Nothing                                                                              '明細情報：売上額：項目A(品名)
            Str_TaxBaikaKin2 = Nothing                                                                              '明細情報：売上額：項目B(入数)
            Str_TaxBaikaKin3 = Nothing                                                                              '明細情報：売上額：項目C(数量)
            ' "0" gives PRNT a value in every new record, so the element is always written.
            Str_DenpyouPrint = "0"                                                                                  '伝票発行済みフラグ
            ' The same default write style as in the other three layouts. It is written in DWS at
            ' Order 1001, ahead of MID and INPUTDATE.
            Int_DenpyouWriteStyle = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA                '得意先伝票処理区分
            ' Nothing writes no MID elements. A filled array is written one MID per item and is
            ' shared with any copy made by Clone.
            Int64_MeisaiID = Nothing                                                                                'ＯＣＲ対応レコードＩＤ
            Date_DataInputLastDay = Nothing                                                                         'データ追加・変更日時
            Str_Customer_LinkNo2 = Nothing                                                                          '保守用・顧客リンク番号
            ' Excluded from the XML by XmlIgnore, so it never survives a serialize and deserialize
            ' round trip.
            Str_ReadFName = Nothing                                                                                 '読み込み時・読み込みファイル名称（固定長テキストファイル用）
        End Sub

        ''' <summary>
        ''' Shallow copy: the strings, Dates and enums are copied by value or are immutable, but the
        ''' MID array reference is copied, so both objects see the same IDs.
        ''' </summary>
        Public Function Clone() As NSDTbl_Uriage_Header_Sports_Info
            ' The DirectCast always succeeds, because MemberwiseClone keeps the runtime type of
            ' Me.
            Return DirectCast(Me.MemberwiseClone(), NSDTbl_Uriage_Header_Sports_Info)
        End Function

        ''' <summary>
        ''' Private explicit ICloneable member that hands back the typed Clone's result as Object.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Me.Clone()
        End Function
#End Region
    End Class
#End Region

End Class
