' Declares, inside the partial NSDSystemTable, the record classes that XmlSerializer reads and
' writes for several master tables, payment slips and their detail rows, billing receivable
' summaries and unit prices. Each class maps its public fields to short element names, and the
' Order values fix the element sequence, with the last-input date placed last at order 1000 in
' every class. Each class also offers a typed shallow Clone and routes ICloneable.Clone to it. The
' unit price class adds two lookups: GetGoodsStyleNo first folds a goods kind onto a supported
' kind or KIND_UNKNOWN. GetTankaDataInfo then turns that kind into a settings record giving the
' number of price columns, the decimal places and the cost and tax options.
Option Explicit On
Imports System.Xml.Serialization

Partial Public Class NSDSystemTable
  Implements IDisposable

#Region "列挙型追記"
  ''' <summary>
  ''' Holds one row of a numbered master: two content texts, a category and a memo. XmlSerializer
  ''' writes the fields in Order sequence. String fields left Nothing are left out of the output.
  ''' The Integer and Date fields are always written, and a Date set to Nothing is the type's
  ''' default value rather than a null.
  ''' </summary>
  Public Class NSDTbl_Kind : Implements ICloneable
    '' <summary>データテーブル№</summary>
    <XmlElement("N001", Order:=0)> _
    Public Str_No As String = Nothing
    '' <summary>データ内容１</summary>
    <XmlElement("N002", Order:=1)> _
    Public Str_Contents1 As String = Nothing
    '' <summary>データ内容２</summary>
    <XmlElement("N003", Order:=2)> _
    Public Str_Contents2 As String = Nothing
    '' <summary>データ分類①</summary>
    <XmlElement("N004", Order:=3)> _
    Public Str_Bunrui1 As String = Nothing
    '' <summary>備考</summary>
    <XmlElement("N005", Order:=4)> _
    Public Str_Memo As String = Nothing
    '' <summary>使用区分</summary>
    <XmlElement("N999", Order:=999)> _
    Public Int_UseKind As Integer = 0
    '' <summary>最終データ入力日付け</summary>
    <XmlElement("INPUTDATE", Order:=1000)> _
    Public Date_DataInputLastDay As Date = Nothing
    '' <summary>クローンを返します。内容は変更可能</summary>
    Public Function Clone() As NSDTbl_Kind
      '' <summary>MemberwiseClone() をパブリックにしたいので定義する</summary>
      Return DirectCast(Me.MemberwiseClone(), NSDTbl_Kind)
    End Function
    '' <summary>ICloneable.Clone をクラス内で隠蔽し独自のClone()を使わせる</summary>
    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
      ' Interface callers land here and get the same shallow copy as the typed Clone. Because this
      ' implementation is Private, code that holds the class type sees only the typed Clone.
      Return Me.Clone()
    End Function
  End Class
  ''' <summary>
  ''' Same layout and serialization rules as NSDTbl_Kind, except that the two content texts become a
  ''' unit mark and a unit name. Element names N001 to N005 mean different fields in different
  ''' classes, so XML must be read back with the class it was written with.
  ''' </summary>
  Public Class NSDTbl_Unit : Implements ICloneable
    '' <summary>データテーブル№</summary>
    <XmlElement("N001", Order:=0)> _
    Public Str_No As String = Nothing
    '' <summary>単位記号</summary>
    <XmlElement("N002", Order:=1)> _
    Public Str_UnitMark As String = Nothing
    '' <summary>単位1</summary>
    <XmlElement("N003", Order:=2)> _
    Public Str_UnitName As String = Nothing
    '' <summary>データ分類①</summary>
    <XmlElement("N004", Order:=3)> _
    Public Str_Bunrui1 As String = Nothing
    '' <summary>備考</summary>
    <XmlElement("N005", Order:=4)> _
    Public Str_Memo As String = Nothing
    '' <summary>使用区分</summary>
    <XmlElement("N999", Order:=999)> _
    Public Int_UseKind As Integer = 0
    '' <summary>最終データ入力日付け</summary>
    <XmlElement("INPUTDATE", Order:=1000)> _
    Public Date_DataInputLastDay As Date = Nothing
    '' <summary>クローンを返します。内容は変更可能</summary>
    Public Function Clone() As NSDTbl_Unit
      '' <summary>MemberwiseClone() をパブリックにしたいので定義する</summary>
      Return DirectCast(Me.MemberwiseClone(), NSDTbl_Unit)
    End Function
    '' <summary>ICloneable.Clone をクラス内で隠蔽し独自のClone()を使わせる</summary>
    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
      ' The copy is shallow, but every field here is a string, Integer or Date, so editing a field
      ' on the copy leaves the original unchanged.
      Return Me.Clone()
    End Function
  End Class
  ''' <summary>
  ''' Holds up to ten content lines plus a category and a memo for a remark entry. Orders 0 to 12
  ''' follow declaration order. A field inserted in the middle needs an unused Order and element
  ''' name, or the later ones must be shifted.
  ''' </summary>
  Public Class NSDTbl_Bikou : Implements ICloneable
    '' <summary>データNo</summary>
    <XmlElement("N001", Order:=0)> _
    Public Str_No As String = Nothing
    '' <summary>内容1</summary>
    <XmlElement("N002", Order:=1)> _
    Public Str_Contents1 As String = Nothing
    '' <summary>内容2</summary>
    <XmlElement("N003", Order:=2)> _
    Public Str_Contents2 As String = Nothing
    '' <summary>内容3</summary>
    <XmlElement("N004", Order:=3)> _
    Public Str_Contents3 As String = Nothing
    '' <summary>内容4</summary>
    <XmlElement("N005", Order:=4)> _
    Public Str_Contents4 As String = Nothing
    '' <summary>内容5</summary>
    <XmlElement("N006", Order:=5)> _
    Public Str_Contents5 As String = Nothing
    '' <summary>内容6</summary>
    <XmlElement("N007", Order:=6)> _
    Public Str_Contents6 As String = Nothing
    '' <summary>内容7</summary>
    <XmlElement("N008", Order:=7)> _
    Public Str_Contents7 As String = Nothing
    '' <summary>内容8</summary>
    <XmlElement("N009", Order:=8)> _
    Public Str_Contents8 As String = Nothing
    '' <summary>内容9</summary>
    <XmlElement("N010", Order:=9)> _
    Public Str_Contents9 As String = Nothing
    '' <summary>内容10</summary>
    <XmlElement("N011", Order:=10)> _
    Public Str_Contents10 As String = Nothing
    '' <summary>備考分類１</summary>
    <XmlElement("N012", Order:=11)> _
    Public Str_Bunrui1 As String = Nothing
    '' <summary>備考</summary>
    <XmlElement("N013", Order:=12)> _
    Public Str_Memo As String = Nothing
    '' <summary>使用区分</summary>
    <XmlElement("N999", Order:=999)> _
    Public Int_UseKind As Integer = 0
    '' <summary>最終データ入力日付け</summary>
    <XmlElement("INPUTDATE", Order:=1000)> _
    Public Date_DataInputLastDay As Date = Nothing
    '' <summary>クローンを返します。内容は変更可能</summary>
    Public Function Clone() As NSDTbl_Bikou
      '' <summary>MemberwiseClone() をパブリックにしたいので定義する</summary>
      Return DirectCast(Me.MemberwiseClone(), NSDTbl_Bikou)
    End Function
    '' <summary>ICloneable.Clone をクラス内で隠蔽し独自のClone()を使わせる</summary>
    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
      Return Me.Clone()
    End Function
  End Class
  ''' <summary>
  ''' Pairs two classification codes with their names. The third category is kept in Str_Bunrui1 at
  ''' element N006, while the Bunrui field in the other master classes uses N004 or N012, so element
  ''' numbers do not line up across classes.
  ''' </summary>
  Public Class NSDTbl_Gyousyu : Implements ICloneable
    '' <summary>データテーブルNo</summary>
    <XmlElement("N001", Order:=0)> _
    Public Str_No As String = Nothing
    '' <summary>分類コード1</summary>
    <XmlElement("N002", Order:=1)> _
    Public Str_Classification01 As String = Nothing
    '' <summary>分類名１</summary>
    <XmlElement("N003", Order:=2)> _
    Public Str_Classification_Name01 As String = Nothing
    '' <summary>分類コード2</summary>
    <XmlElement("N004", Order:=3)> _
    Public Str_Classification02 As String = Nothing
    '' <summary> 分類名2 </summary>
    <XmlElement("N005", Order:=4)> _
    Public Str_Classification_Name02 As String = Nothing
    '' <summary>分類3</summary>
    <XmlElement("N006", Order:=5)> _
    Public Str_Bunrui1 As String = Nothing
    '' <summary>備考</summary>
    <XmlElement("N007", Order:=6)> _
    Public Str_Memo As String = Nothing
    '' <summary>使用区分</summary>
    <XmlElement("N999", Order:=999)> _
    Public Int_UseKind As Integer = 0
    '' <summary>最終データ入力日付け</summary>
    <XmlElement("INPUTDATE", Order:=1000)> _
    Public Date_DataInputLastDay As Date = Nothing

    '' <summary>クローンを返します。内容は変更可能</summary>
    Public Function Clone() As NSDTbl_Gyousyu
      '' <summary>MemberwiseClone() をパブリックにしたいので定義する</summary>
      Return DirectCast(Me.MemberwiseClone(), NSDTbl_Gyousyu)
    End Function
    '' <summary>ICloneable.Clone をクラス内で隠蔽し独自のClone()を使わせる</summary>
    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
      Return Me.Clone()
    End Function
  End Class

  ''' <summary>
  ''' Describes one payment style. Int_Kbn holds the same tally class that the nested
  ''' NSD_NYUUKIN_SYUUKEI_KBN enum lists, but as a plain Integer. XML therefore carries a number
  ''' rather than a member name, and nothing here checks its range.
  ''' </summary>
  Public Class NSDTbl_NyuukinStyle : Implements ICloneable
    '' <summary>入金スタイルコード</summary>
    <XmlElement("N001", Order:=0)> _
    Public Str_No As String = Nothing
    '' <summary>入金スタイル名</summary>
    <XmlElement("N002", Order:=1)> _
    Public Str_Name As String = Nothing
    '' <summary>入金集計区分</summary>
    <XmlElement("N003", Order:=2)> _
    Public Int_Kbn As Integer = 0
    '' <summary>備考</summary>
    <XmlElement("N004", Order:=3)> _
    Public Str_Memo As String = Nothing
    '' <summary>使用区分</summary>
    <XmlElement("N999", Order:=999)> _
    Public Int_UseKind As Integer = 0
    '' <summary>最終データ入力日付け</summary>
    <XmlElement("INPUTDATE", Order:=1000)> _
    Public Date_DataInputLastDay As Date = Nothing

    '' <summary>クローンを返します。内容は変更可能</summary>
    Public Function Clone() As NSDTbl_NyuukinStyle
      '' <summary>MemberwiseClone() をパブリックにしたいので定義する</summary>
      Return DirectCast(Me.MemberwiseClone(), NSDTbl_NyuukinStyle)
    End Function
    '' <summary>ICloneable.Clone をクラス内で隠蔽し独自のClone()を使わせる</summary>
    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
      Return Me.Clone()
    End Function
    '' <summary>
    '' 入金集計区分
    '' </summary>
    Public Enum NSD_NYUUKIN_SYUUKEI_KBN
      ''' <summary>
      ''' Counting starts at 0, and the next two members take 1 and 2 implicitly.
      ''' </summary>
      KBN_0 = 0
      KBN_1
      KBN_2
      ''' <summary>
      ''' MaxIndex is an alias of KBN_2 with value 2, so a loop from KBN_0 to MaxIndex visits three
      ''' classes. A class added after KBN_2 must also move this alias.
      ''' </summary>
      MaxIndex = KBN_2
    End Enum
  End Class
  ''' <summary>
  ''' Header of one payment slip: dates, payer and staff links with their names, a memo, the total
  ''' as a Long, and the IDs of its detail rows in Int64_MeisaiID. The slip kind defaults to a
  ''' constant from Mdl_SystemMain. Because the array field carries XmlElement, XmlSerializer writes
  ''' one MID element per ID with no wrapper element, and an array left as Nothing writes no MID
  ''' elements.
  ''' </summary>
  Public Class NSDTbl_NyuukinDenpyou : Implements ICloneable
    '' <summary>伝票種類</summary>
    <XmlElement("DKIND", Order:=0)> _
    Public Int_DenpyouKind As Integer = Mdl_SystemMain.CstIntPub_DStyle_NyukinDenpyou
    '' <summary>自社伝票№</summary>
    <XmlElement("JDNO", Order:=1)> _
    Public Str_JisyaDenpyouNo As String = Nothing
    '' <summary>入金日</summary>
    <XmlElement("NDAY", Order:=2)> _
    Public Date_NyukinDay As Date = Nothing
    '' <summary>入金日(処理)</summary>
    <XmlElement("NPDAY", Order:=3)> _
    Public Date_NyukinProcessDay As Date = Nothing
    '' <summary>入金先リンクNo.</summary>
    <XmlElement("NY004", Order:=4)> _
    Public Str_Nyukin_LinkNo As String = Nothing
    '' <summary>入金先名</summary>
    <XmlElement("NY005", Order:=5)> _
    Public Str_NyukinName As String = Nothing
    '' <summary>入金担当者リンクNo．</summary>
    <XmlElement("NY006", Order:=6)> _
    Public Str_NyukinTantousya_LinkNo As String = Nothing
    '' <summary>入金担当者名</summary>
    <XmlElement("NY007", Order:=7)> _
    Public Str_NyukinTantousyaName As String = Nothing
    '' <summary>備考</summary>
    <XmlElement("NY008", Order:=8)> _
    Public Str_Memo As String = Nothing
    '' <summary>入金額</summary>
    <XmlElement("NY009", Order:=9)> _
    Public Int_NyukinTotalMoney As Long = 0
    '' <summary>明細ID配列</summary>
    <XmlElement("MID", Order:=999)> _
    Public Int64_MeisaiID() As Int64 = Nothing
    '' <summary>最終データ入力日付け</summary>
    <XmlElement("INPUTDATE", Order:=1000)> _
    Public Date_DataInputLastDay As Date = Nothing
    '' <summary>クローンを返します。内容は変更可能</summary>
    Public Function Clone() As NSDTbl_NyuukinDenpyou
      '' <summary>MemberwiseClone() をパブリックにしたいので定義する</summary>
      Return DirectCast(Me.MemberwiseClone(), NSDTbl_NyuukinDenpyou)
    End Function
    '' <summary>ICloneable.Clone をクラス内で隠蔽し独自のClone()を使わせる</summary>
    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
      ' The copy shares the Int64_MeisaiID array with the original, because MemberwiseClone copies
      ' the array reference. Assigning a new array to the copy is isolated, but writing into the
      ' shared array's elements changes both slips.
      Return Me.Clone()
    End Function
  End Class
  ''' <summary>
  ''' One detail row of a payment: a link to a sales-slip row, the line number, the payment style
  ''' link and name, the amount, a date and a memo. Orders start at 1 and jump to 91 for the memo,
  ''' since XmlSerializer needs only ascending values, not a continuous run. The amount is text here
  ''' while the slip header total is a Long, so summing rows into Int_NyukinTotalMoney would require
  ''' parsing each Str_NyukinMoney.
  ''' </summary>
  Public Class NSDTbl_NyuukinMeisai : Implements ICloneable
    '' <summary>売上伝票明細行Id_付随データ明細行id</summary>
    <XmlElement("NM01", Order:=1)> _
    Public Str_DAtamagaki_LinkNo As String = Nothing
    '' <summary>行No.</summary>
    <XmlElement("NM02", Order:=2)> _
    Public Str_GyouNo As String = Nothing
    '' <summary>入金スタイル_Id</summary>
    <XmlElement("NM03", Order:=3)> _
    Public Str_NyukinStyle_LinkNo As String = Nothing
    '' <summary>入金スタイル名</summary>
    <XmlElement("NM04", Order:=4)> _
    Public Str_NyukinStyleName As String = Nothing
    '' <summary>入金金額</summary>
    <XmlElement("NM05", Order:=5)> _
    Public Str_NyukinMoney As String = Nothing
    '' <summary>日付</summary>
    <XmlElement("NM06", Order:=6)> _
    Public Date_Day As Date = Nothing
    '' <summary>備考</summary>
    <XmlElement("NY091", Order:=91)> _
    Public Str_Memo As String = Nothing
    '' <summary>最終データ入力日付け</summary>
    <XmlElement("INPUTDATE", Order:=1000)> _
    Public Date_DataInputLastDay As Date = Nothing
    '' <summary>クローンを返します。内容は変更可能</summary>
    Public Function Clone() As NSDTbl_NyuukinMeisai
      '' <summary>MemberwiseClone() をパブリックにしたいので定義する</summary>
      Return DirectCast(Me.MemberwiseClone(), NSDTbl_NyuukinMeisai)
    End Function
    '' <summary>ICloneable.Clone をクラス内で隠蔽し独自のClone()を使わせる</summary>
    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
      Return Me.Clone()
    End Function
  End Class
  ''' <summary>
  ''' Holds one billing period's receivable figures for a billing link: start, end and process
  ''' dates, counts, the carried-over balance, three payment amounts, four sales amounts, tax
  ''' amounts, the payment and sales totals and the resulting balance. All amounts are Long and
  ''' default to 0. Nothing in this class computes the totals or checks them against their parts.
  ''' </summary>
  Public Class NSDTbl_Saiken : Implements ICloneable
    '' <summary>請求先リンクNo.</summary>
    <XmlElement("SA001", Order:=1)> _
    Public Str_Seikyu_LinkNo As String = Nothing
    '' <summary>請求開始日(処理)</summary>
    <XmlElement("SA002", Order:=2)> _
    Public Date_Seikyu_StartDay As Date = Nothing
    '' <summary>請求終了日(処理)</summary>
    <XmlElement("SA003", Order:=3)> _
    Public Date_Seikyu_EndDay As Date = Nothing
    '' <summary>請求処理日</summary>
    <XmlElement("SA004", Order:=4)> _
    Public Date_Seikyu_ProcessDay As Date = Nothing
    '' <summary>売上件数</summary>
    <XmlElement("SA005", Order:=5)> _
    Public Int_UriageCount As Integer = 0
    '' <summary>入金件数</summary>
    <XmlElement("SA006", Order:=6)> _
    Public Int_NyukinCount As Integer = 0
    '' <summary>繰越金額 (前回残高)</summary>
    <XmlElement("SA007", Order:=7)> _
    Public Int_KurikosiMoney As Long = 0
    '' <summary>入金金額1</summary>
    <XmlElement("SA008", Order:=8)> _
    Public Int_NyuukinMoney1 As Long = 0
    '' <summary>入金金額2</summary>
    <XmlElement("SA009", Order:=9)> _
    Public Int_NyuukinMoney2 As Long = 0
    '' <summary>入金金額3</summary>
    <XmlElement("SA010", Order:=10)> _
    Public Int_NyuukinMoney3 As Long = 0
    '' <summary>売上金額1</summary>
    <XmlElement("SA011", Order:=11)> _
    Public Int_UriagekinMoney1 As Long = 0
    '' <summary>売上金額2</summary>
    <XmlElement("SA012", Order:=12)> _
    Public Int_UriagekinMoney2 As Long = 0
    '' <summary>売上金額3</summary>
    <XmlElement("SA013", Order:=13)> _
    Public Int_UriagekinMoney3 As Long = 0
    '' <summary>売上金額4</summary>
    <XmlElement("SA014", Order:=14)> _
    Public Int_UriagekinMoney4 As Long = 0
    '' <summary>消費税金額</summary>
    <XmlElement("SA015", Order:=15)> _
    Public Int_UriageTax As Long = 0
    '' <summary>入金計</summary>
    <XmlElement("SA016", Order:=16)> _
    Public Int_TotalNyuukinMoney As Long = 0
    '' <summary>(今回)売上計</summary>
    <XmlElement("SA017", Order:=17)> _
    Public Int_TotalUriagekinMoney As Long = 0
    '' <summary>請求額(残高)</summary>
    <XmlElement("SA018", Order:=18)> _
    Public Int_SeikyuMoney As Long = 0
    '' <summary>売上金額内消費税額1</summary>
    <XmlElement("SA019", Order:=19)> _
    Public Int_UriageTax1 As Long = 0
    '' <summary>売上金額内消費税額2</summary>
    <XmlElement("SA020", Order:=20)> _
    Public Int_UriageTax2 As Long = 0
    '' <summary>売上金額内消費税額3</summary>
    <XmlElement("SA021", Order:=21)> _
    Public Int_UriageTax3 As Long = 0
    '' <summary>備考</summary>
    <XmlElement("NY091", Order:=91)> _
    Public Str_Memo As String = Nothing
    '' <summary>使用区分</summary>
    <XmlElement("N999", Order:=999)> _
    Public Int_UseKind As Integer = 0
    '' <summary>最終データ入力日付け</summary>
    <XmlElement("INPUTDATE", Order:=1000)> _
    Public Date_DataInputLastDay As Date = Nothing
    '*******************************************************************************************************
    '' <summary>クローンを返します。内容は変更可能</summary>
    Public Function Clone() As NSDTbl_Saiken
      '' <summary>MemberwiseClone() をパブリックにしたいので定義する</summary>
      Return DirectCast(Me.MemberwiseClone(), NSDTbl_Saiken)
    End Function
    '' <summary>ICloneable.Clone をクラス内で隠蔽し独自のClone()を使わせる</summary>
    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
      Return Me.Clone()
    End Function
    '*******************************************************************************************************
  End Class
#End Region
#Region "システムテーブル 単価"
  Partial Public Class NSDTbl_Tanka : Implements ICloneable
    '' <summary>データ区分</summary>
    <XmlElement("N000", Order:=0)> _
    Public Str_DataKbn As String = "1"
    '' <summary>得意先ID(顧客ID)</summary>
    <XmlElement("N001", Order:=1)> _
    Public Str_CustomerID As String = Nothing
    '' <summary>商品ID</summary>
    <XmlElement("N002", Order:=2)> _
    Public Str_GoodsID As String = Nothing
    '' <summary>商品単位種類(行数)</summary>
    <XmlElement("N003", Order:=3)> _
    Public Int_GoodsStyle As Integer = 0
    '' <summary>原価単価使用有無(ON,OFF)</summary>
    <XmlElement("N004", Order:=4)> _
    Public Bln_GenkaTanka As Boolean = False
    '' <summary>原価単価1</summary>
    <XmlElement("N005", Order:=5)> _
    Public Str_GenkaTanka1 As String = Nothing
    '' <summary>原価単価2</summary>
    <XmlElement("N006", Order:=6)> _
    Public Str_GenkaTanka2 As String = Nothing
    '' <summary>原価単価3</summary>
    <XmlElement("N007", Order:=7)> _
    Public Str_GenkaTanka3 As String = Nothing
    '' <summary>原価単価4</summary>
    <XmlElement("N008", Order:=8)> _
    Public Str_GenkaTanka4 As String = Nothing
    '' <summary>原価単価5</summary>
    <XmlElement("N009", Order:=9)> _
    Public Str_GenkaTanka5 As String = Nothing
    '' <summary>卸し単価1</summary>
    <XmlElement("N010", Order:=10)> _
    Public Str_Tanka1 As String = Nothing
    '' <summary>入数1</summary>
    <XmlElement("N011", Order:=11)> _
    Public Str_Irisuu1 As String = "1"
    '' <summary>単価入数1</summary>
    <XmlElement("N012", Order:=12)> _
    Public Str_TankaIrisuu1 As String = Nothing
    '' <summary>卸し単価2</summary>
    <XmlElement("N013", Order:=13)> _
    Public Str_Tanka2 As String = Nothing
    '' <summary>入数2</summary>
    <XmlElement("N014", Order:=14)> _
    Public Str_Irisuu2 As String = Nothing
    '' <summary>単価入数2</summary>
    <XmlElement("N015", Order:=15)> _
    Public Str_TankaIrisuu2 As String = Nothing
    '' <summary>卸し単価3</summary>
    <XmlElement("N016", Order:=16)> _
    Public Str_Tanka3 As String = Nothing
    '' <summary>入数3</summary>
    <XmlElement("N017", Order:=17)> _
    Public Str_Irisuu3 As String = Nothing
    '' <summary>単価入数3</summary>
    <XmlElement("N018", Order:=18)> _
    Public Str_TankaIrisuu3 As String = Nothing
    '' <summary>卸し単価4</summary>
    <XmlElement("N019", Order:=19)> _
    Public Str_Tanka4 As String = Nothing
    '' <summary>入数4</summary>
    <XmlElement("N020", Order:=20)> _
    Public Str_Irisuu4 As String = Nothing
    '' <summary>単価入数4</summary>
    <XmlElement("N021", Order:=21)> _
    Public Str_TankaIrisuu4 As String = Nothing
    '' <summary>卸し単価5</summary>
    <XmlElement("N022", Order:=22)> _
    Public Str_Tanka5 As String = Nothing
    '' <summary>入数5</summary>
    <XmlElement("N023", Order:=23)> _
    Public Str_Irisuu5 As String = Nothing
    '' <summary>卸し単価入数5</summary>
    <XmlElement("N024", Order:=24)> _
    Public Str_TankaIrisuu5 As String = Nothing
    '' <summary>消費税区分</summary>
    <XmlElement("N025", Order:=25)> _
    Public Str_TaxKind As String = "1"
    '' <summary>消費税率</summary>
    <XmlElement("N026", Order:=26)> _
    Public Str_Rate As String = "100"
    '' <summary>備考</summary>
    <XmlElement("N027", Order:=27)> _
    Public Str_Memo As String = Nothing
    '' <summary>使用区分</summary>
    <XmlElement("N028", Order:=28)> _
    Public Int_UseKind As Integer = 0
    '' <summary>最終データ入力日付け</summary>
    <XmlElement("INPUTDATE", Order:=1000)> _
    Public Date_DataInputLastDay As Date = Nothing
    '*******************************************************************************************************
    '' <summary>クローンを返します。内容は変更可能</summary>
    Public Function Clone() As NSDTbl_Tanka
      '' <summary>MemberwiseClone() をパブリックにしたいので定義する</summary>
      Return DirectCast(Me.MemberwiseClone(), NSDTbl_Tanka)
    End Function
    '' <summary>ICloneable.Clone をクラス内で隠蔽し独自のClone()を使わせる</summary>
    Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
      ' All unit price fields are strings, Integer, Boolean or Date, so this shallow copy is
      ' independent of its source. New instances start with Str_DataKbn, Str_Irisuu1 and
      ' Str_TaxKind as "1" and Str_Rate as "100", and a copy keeps whatever values its source
      ' held.
      Return Me.Clone()
    End Function
    '*******************************************************************************************************
    '' <summary>商品区分により、データ構造を返す</summary>
    '' <param_what>入力値_列挙型_NSD_GOODS_KIND</param_what>
    '' <returns_what>型_NSD_TankaInfo_DataInfo</returns_what>
    Public Function GetTankaDataInfo(ByVal IntVal_GoodsStyle As NSD_GOODS_KIND) As NSD_TankaInfo_DataInfo
      ' Presetting the result means an unknown kind, or an exception raised before the New below,
      ' returns Nothing.
      GetTankaDataInfo = Nothing

      ' Any exception is caught and dropped, so the caller never sees the error and gets whatever
      ' result had been assigned up to that point.
      Try

        '' 商品区分のチェック
        Dim IntVal_GetGoodsStyleNo As NSD_GOODS_KIND = GetGoodsStyleNo(IntVal_GoodsStyle)
        ' Because the kind is folded first, KIND_SPORT2 arrives here as KIND_SPORT1 and reuses
        ' that branch. Kinds that GetGoodsStyleNo does not list stop here without a settings
        ' record.
        If (IntVal_GetGoodsStyleNo = NSD_GOODS_KIND.KIND_UNKNOWN) Then Exit Function

        '' 戻り値の作成
        GetTankaDataInfo = New NSD_TankaInfo_DataInfo
        '' 構造体の作成
        With GetTankaDataInfo
          ''-----------------------------------------------------------------------------------------------------------------------------------
          Select Case IntVal_GetGoodsStyleNo
            ''-----------------------------------------------------------------------------------------------------------------------------------
            Case NSD_GOODS_KIND.KIND_HYAKKATEN_1
              ' Every kind that passes the check above has its own Case below, and each Case sets
              ' all five members, so no accepted kind leaves a field at its default.
              .Bln_GenkaTanka_Used = True
              .Int_GenkaDecimalPoint = 0
              ' One price column with no decimals, plus a cost price that also has no decimals.
              .Int_TankaCount = 1
              .Int_TankaDecimalPoint = 0
              .Bln_TaxKbn_Used = True
              ''-----------------------------------------------------------------------------------------------------------------------------------
            Case NSD_GOODS_KIND.KIND_HYAKKATEN_TYPE2
              .Bln_GenkaTanka_Used = True
              ' Same as KIND_HYAKKATEN_1 except that the cost price keeps 2 decimal places. These
              ' five values match the nested NSD_Tanka_Hyakaten02Info enum.
              .Int_GenkaDecimalPoint = 2
              .Int_TankaCount = 1
              .Int_TankaDecimalPoint = 0
              .Bln_TaxKbn_Used = True
              ''-----------------------------------------------------------------------------------------------------------------------------------
            Case NSD_GOODS_KIND.KIND_KAGU
              ' Identical settings to KIND_HYAKKATEN_TYPE2. Each kind keeps its own Case, so one
              ' can change without affecting the other.
              .Bln_GenkaTanka_Used = True
              .Int_GenkaDecimalPoint = 2
              .Int_TankaCount = 1
              .Int_TankaDecimalPoint = 0
              .Bln_TaxKbn_Used = True
              ''-----------------------------------------------------------------------------------------------------------------------------------
            Case NSD_GOODS_KIND.KIND_KASHI
              .Bln_GenkaTanka_Used = False
              .Int_GenkaDecimalPoint = 0
              ' The only kind with Int_TankaCount of 3; every other kind here has 0 or 1. The unit
              ' price class holds up to five sets of price, pack-count and price-per-pack fields.
              ' This kind uses no cost price.
              .Int_TankaCount = 3
              .Int_TankaDecimalPoint = 0
              .Bln_TaxKbn_Used = True
              ''-----------------------------------------------------------------------------------------------------------------------------------
            Case NSD_GOODS_KIND.KIND_GYOUSAI
              ' These five values equal the nested NSD_Tanka_GyousaiInfo enum: no cost price, one
              ' price column, no decimals, and tax class used. In that enum the Booleans are
              ' stored as integers, with True as -1 and False as 0.
              .Bln_GenkaTanka_Used = False
              .Int_GenkaDecimalPoint = 0
              .Int_TankaCount = 1
              .Int_TankaDecimalPoint = 0
              .Bln_TaxKbn_Used = True
              ''-----------------------------------------------------------------------------------------------------------------------------------
            Case NSD_GOODS_KIND.KIND_TYPE_C
              ' Identical settings to KIND_HYAKKATEN_TYPE2 and KIND_KAGU.
              .Bln_GenkaTanka_Used = True
              .Int_GenkaDecimalPoint = 2
              .Int_TankaCount = 1
              .Int_TankaDecimalPoint = 0
              .Bln_TaxKbn_Used = True
              ''-----------------------------------------------------------------------------------------------------------------------------------
            Case NSD_GOODS_KIND.KIND_TYPE_E
              .Bln_GenkaTanka_Used = False
              .Int_GenkaDecimalPoint = 0
              .Int_TankaCount = 1
              ' The only kind whose sale price has 2 decimal places while the cost price is
              ' unused.
              .Int_TankaDecimalPoint = 2
              .Bln_TaxKbn_Used = True
              ''-----------------------------------------------------------------------------------------------------------------------------------
            Case NSD_GOODS_KIND.KIND_SPORT1
              ' Also reached for KIND_SPORT2, which GetGoodsStyleNo folds into KIND_SPORT1.
              .Bln_GenkaTanka_Used = False
              .Int_GenkaDecimalPoint = 0
              .Int_TankaCount = 1
              .Int_TankaDecimalPoint = 0
              .Bln_TaxKbn_Used = True
              ''-----------------------------------------------------------------------------------------------------------------------------------
            Case NSD_GOODS_KIND.KIND_TURNAROUND
              ' Again the same settings as KIND_HYAKKATEN_TYPE2.
              .Bln_GenkaTanka_Used = True
              .Int_GenkaDecimalPoint = 2
              .Int_TankaCount = 1
              .Int_TankaDecimalPoint = 0
              .Bln_TaxKbn_Used = True
              ''-----------------------------------------------------------------------------------------------------------------------------------
            Case NSD_GOODS_KIND.KIND_GALDENEX
              .Bln_GenkaTanka_Used = False
              .Int_GenkaDecimalPoint = 0
              ' Zero price columns and no tax class. KIND_SAGAWA and KIND_SEINOU below get the
              ' same all-off settings.
              .Int_TankaCount = 0
              .Int_TankaDecimalPoint = 0
              .Bln_TaxKbn_Used = False
              ''-----------------------------------------------------------------------------------------------------------------------------------
            Case NSD_GOODS_KIND.KIND_SAGAWA
              .Bln_GenkaTanka_Used = False
              .Int_GenkaDecimalPoint = 0
              .Int_TankaCount = 0
              .Int_TankaDecimalPoint = 0
              .Bln_TaxKbn_Used = False
              ''-----------------------------------------------------------------------------------------------------------------------------------
            Case NSD_GOODS_KIND.KIND_SEINOU
              .Bln_GenkaTanka_Used = False
              .Int_GenkaDecimalPoint = 0
              .Int_TankaCount = 0
              .Int_TankaDecimalPoint = 0
              .Bln_TaxKbn_Used = False
              ''-----------------------------------------------------------------------------------------------------------------------------------
            Case NSD_GOODS_KIND.KIND_YUBIN
              .Bln_GenkaTanka_Used = False
              .Int_GenkaDecimalPoint = 0
              .Int_TankaCount = 1
              ' KIND_YUBIN is the only kind with a negative decimal setting, -1, together with one
              ' price column and no tax class. Code that reads Int_TankaDecimalPoint must accept
              ' values below 0.
              .Int_TankaDecimalPoint = -1
              .Bln_TaxKbn_Used = False
              ''-----------------------------------------------------------------------------------------------------------------------------------
          End Select
          ''-----------------------------------------------------------------------------------------------------------------------------------
        End With

      Catch ex As Exception

      End Try
    End Function
    '*******************************************************************************************************
    '' <summary>商品区分をチェックし、単価データで使用する商品区分を返す</summary>
    '' <param_what>入力値_列挙型</param_what>
    '' <returns_what>型_NSD_GOODS_KIND</returns_what>
    '' <returns_otherwise_valueRange>KIND_UNKNOWN</returns_otherwise_valueRange>
    Public Function GetGoodsStyleNo(ByVal IntVal_Kind As NSD_GOODS_KIND) As NSD_GOODS_KIND
      ' Starting from the input means every listed Case with an empty body returns the kind
      ' unchanged. VB Select Case runs only the matching branch, so an empty Case does not fall
      ' into the next one.
      GetGoodsStyleNo = IntVal_Kind

      Try
        Select Case GetGoodsStyleNo
          Case NSD_GOODS_KIND.KIND_HYAKKATEN_1
          Case NSD_GOODS_KIND.KIND_HYAKKATEN_TYPE2
          Case NSD_GOODS_KIND.KIND_KAGU
          Case NSD_GOODS_KIND.KIND_KASHI
          Case NSD_GOODS_KIND.KIND_GYOUSAI
          Case NSD_GOODS_KIND.KIND_TYPE_C
          Case NSD_GOODS_KIND.KIND_TYPE_E
          Case NSD_GOODS_KIND.KIND_SPORT1
            ' This assignment leaves the value as it was, because the input is already
            ' KIND_SPORT1.
            GetGoodsStyleNo = NSD_GOODS_KIND.KIND_SPORT1
          Case NSD_GOODS_KIND.KIND_SPORT2
            ' KIND_SPORT2 is folded onto KIND_SPORT1. For example, GetTankaDataInfo(KIND_SPORT2)
            ' yields no cost price, one price column, no decimals and tax class used.
            GetGoodsStyleNo = NSD_GOODS_KIND.KIND_SPORT1
          Case NSD_GOODS_KIND.KIND_TURNAROUND
          Case NSD_GOODS_KIND.KIND_GALDENEX
          Case NSD_GOODS_KIND.KIND_SAGAWA
          Case NSD_GOODS_KIND.KIND_SEINOU
          Case NSD_GOODS_KIND.KIND_YUBIN
          ' Any unlisted value, including KIND_UNKNOWN itself and integers cast to the enum
          ' outside its members, becomes KIND_UNKNOWN, for which GetTankaDataInfo returns no
          ' settings.
          Case Else : GetGoodsStyleNo = NSD_GOODS_KIND.KIND_UNKNOWN
        End Select
      Catch ex As Exception

      End Try
    End Function
    ''==================================================================================================================================
    '注：　列挙型使い方は、等しい(=)でつなげて比較する事  and でつなげて比較しないこと
    <XmlType("NSD_TDS")> _
    Public Enum NSD_TANKA_DATA_STYLE
      '' <summary>単価テーブルのデータの種類(得意先グループ)</summary>
      <XmlEnum("1")> _
      Style_CustomerGroup = 0
      '' <summary>単価テーブルのデータの種類(得意先)</summary>
      <XmlEnum("0")> _
      Style_Customer
      '' <summary>単価テーブルのデータの種類(商品)</summary>
      <XmlEnum("2")> _
      Style_Goods
      ''' <summary>
      ''' MAXINDEX has the same value, 2, and the same XML text as Style_Goods, so the two names are
      ''' interchangeable. For the first two members the code number and the XML text differ:
      ''' Style_CustomerGroup is 0 in code but "1" in XML, and Style_Customer is 1 in code but "0"
      ''' in XML. Stored integers and serialized texts must therefore not be mixed.
      ''' </summary>
      <XmlEnum("2")> _
      MAXINDEX = Style_Goods
    End Enum
    '*******************************************************************************************************
    '' <summary>伝票で使用する単価の詳細</summary>
    Public Enum NSD_Tanka_GyousaiInfo
      '' <summary>原価単価の使用有無</summary>
      GenkaTanka_Used = False
      '' <summary>原価単価の小数点位置　汎用とは計算方法が違うので注意　1の位から右により桁数が多い位置を指す</summary>
      GenkaDecimalPoint = 0
      '' <summary>単価の数</summary>
      TankaCount = 1
      '' <summary>単価の小数点位置　汎用とは計算方法が違うので注意　1の位から右により桁数が多い位置を指す</summary>
      TankaDecimalPoint = 0
      '' <summary>消費税区分の使用有無</summary>
      TaxKbn_Used = True
    End Enum
    '' <summary>伝票で使用する単価の詳細</summary>
    Public Enum NSD_Tanka_Hyakaten02Info
      '' <summary>原価単価の使用有無</summary>
      GenkaTanka_Used = True
      '' <summary>原価単価の小数点位置　汎用とは計算方法が違うので注意　1の位から右により桁数が多い位置を指す</summary>
      GenkaDecimalPoint = 2
      '' <summary>単価の数</summary>
      TankaCount = 1
      '' <summary>単価の小数点位置　汎用とは計算方法が違うので注意　1の位から右により桁数が多い位置を指す</summary>
      TankaDecimalPoint = 0
      '' <summary>消費税区分の使用有無</summary>
      TaxKbn_Used = True
    End Enum
    '*******************************************************************************************************
  End Class
#End Region

End Class
