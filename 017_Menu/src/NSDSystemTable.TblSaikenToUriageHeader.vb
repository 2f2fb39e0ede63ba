' Defines the record types kept inside NSDSystemTable: a receivables summary, a unit-price record,
' a classification record, a common sales-slip header and a department-store slip header. Most are
' mapped to XML by XmlSerializer, with short element names and explicit Order values. Each record
' resets its fields in its constructor, and its Clone makes a shallow MemberwiseClone copy that is
' also reachable through ICloneable. The unit-price record also turns a goods kind into display
' settings. GetTankaDataInfo first normalises the kind through GetGoodsStyleNo, then copies the
' constants of that kind's settings enum into a CYRIBEX_TankaInfo_DataInfo; because those enums
' are chained to one another, one changed constant can change several kinds at once.
Option Explicit On
Imports System
Imports System.Xml.Serialization

Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "未リファクタリング"
    '売上(請求)データファイル売掛金データテーブル
    Partial Public Class CYRIBEXTbl_Saiken : Implements ICloneable

        '金額類を0クリア
        Public Sub New()
            ' CStr(Nothing) yields a null string and CDate(Nothing) yields DateTime's default
            ' value, so a new record has no link number and all three billing dates at that
            ' default.
            Str_Seikyu_LinkNo = CStr(Nothing)           '請求対象先liNo
            Date_Seikyu_StartDay = CDate(Nothing)       '請求計算開始日
            Date_Seikyu_EndDay = CDate(Nothing)         '請求計算終了日
            Date_Seikyu_ProcessDay = CDate(Nothing)     '請求計算処理日

            ' The sales and payment counts start at zero.
            Int_UriageCount = 0
            Int_NyukinCount = 0

            Int_KurikosiMoney = 0               '繰り越し金額
            Int_NyuukinMoney1 = 0               '入金額1
            Int_NyuukinMoney2 = 0
            Int_NyuukinMoney3 = 0
            Int_UriagekinMoney1 = 0             '売り上げ金額
            Int_UriagekinMoney2 = 0
            Int_UriagekinMoney3 = 0
            Int_UriagekinMoney4 = 0
            Int_UriageTax = 0                   '消費税

            ' The totals are simply zeroed here; this constructor does not derive them from the
            ' component amounts above.
            Int_TotalNyuukinMoney = 0           '入金額合計
            Int_TotalUriagekinMoney = 0         '売上額合計
            Int_SeikyuMoney = 0                 '請求額
            Int_UriageTax1 = 0                  '消費税 1
            Int_UriageTax2 = 0                  '消費税 2
            Int_UriageTax3 = 0                  '消費税 3
            Str_Memo = CStr(Nothing)            'メモ

            ' CInt(Nothing) is 0, so the use state starts at zero.
            Int_UseKind = CInt(Nothing)           '使用状態

            Date_DataInputLastDay = CDate(Nothing)
        End Sub

        '売上データ１レコード新データコピー
        Public Function Clone() As CYRIBEXTbl_Saiken
            ' MemberwiseClone copies value fields and shares reference fields. Assigning a new
            ' string to a field of the copy therefore leaves the original unchanged.
            Clone = DirectCast(Me.MemberwiseClone(), CYRIBEXTbl_Saiken)
        End Function
        ''' <summary>
        ''' The private explicit implementation hands ICloneable callers the same copy as the typed
        ''' Clone, while typed callers need no cast.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ICloneable_Clone = Clone()
        End Function

    End Class

    '取引先別単価テーブル
    Public Class NSDTbl_Tanka : Implements ICloneable
        ''' <summary>
        ''' XmlType sets the name under which this enum appears in the XML schema.
        ''' </summary>
        <XmlType("CYRIBEX_TDS")>
        Public Enum NSD_TANKA_DATA_STYLE
            ''' <summary>
            ''' The XmlEnum text, not the numeric value, is what appears in XML. Style_CustomerGroup
            ''' (0) is written as "1" and Style_Customer (1) as "0", so the text "0" reads back as
            ''' Style_Customer.
            ''' </summary>
            <XmlEnum("1")> Style_CustomerGroup = 0
            <XmlEnum("0")> Style_Customer = 1
            <XmlEnum("2")> Style_Goods = 2
            ''' <summary>
            ''' MAXINDEX has the same number and the same XML text as Style_Goods, the highest
            ''' style.
            ''' </summary>
            <XmlEnum("2")> MAXINDEX = 2
        End Enum
        ''' <summary>
        ''' Every element carries an Order, so XmlSerializer writes and expects the elements in
        ''' ascending Order. Renaming a field leaves the XML unchanged, but changing an element name
        ''' string stops existing files from matching.
        ''' </summary>
        <XmlElement("N000", Order:=0)> Public Str_DataKbn As String            'データキーイチ

        <XmlElement("N001", Order:=1)> Public Str_CustomerID As String          '得意先ナンバー
        <XmlElement("N002", Order:=2)> Public Str_GoodsID As String             '商品分類コード

        <XmlElement("N003", Order:=3)> Public Int_GoodsStyle As Integer         '個別商品コード
        <XmlElement("N004", Order:=4)> Public Bln_GenkaTanka As Boolean         '原価単価あり/なし

        ''' <summary>
        ''' Prices are kept as strings and nothing in this class parses them. Up to five cost prices
        ''' are held.
        ''' </summary>
        <XmlElement("N005", Order:=5)> Public Str_GenkaTanka1 As String         '原価単価１
        <XmlElement("N006", Order:=6)> Public Str_GenkaTanka2 As String         '原価単価２
        <XmlElement("N007", Order:=7)> Public Str_GenkaTanka3 As String         '原価単価３
        <XmlElement("N008", Order:=8)> Public Str_GenkaTanka4 As String         '原価単価４
        <XmlElement("N009", Order:=9)> Public Str_GenkaTanka5 As String         '原価単価５

        ''' <summary>
        ''' Each of the five sale-price slots is a triple of price, pieces per pack and unit count,
        ''' numbered 1 to 5 in both field names and element codes.
        ''' </summary>
        <XmlElement("N010", Order:=10)> Public Str_Tanka1 As String              '売り上げ単価１
        <XmlElement("N011", Order:=11)> Public Str_Irisuu1 As String            '売り上げ単価１入り数
        <XmlElement("N012", Order:=12)> Public Str_TankaIrisuu1 As String       '売り上げ単価１の単位数

        <XmlElement("N013", Order:=13)> Public Str_Tanka2 As String             '売り上げ単価２
        <XmlElement("N014", Order:=14)> Public Str_Irisuu2 As String            '売り上げ単価２入り数
        <XmlElement("N015", Order:=15)> Public Str_TankaIrisuu2 As String       '売り上げ単価２の単位数
        <XmlElement("N016", Order:=16)> Public Str_Tanka3 As String             '売り上げ単価3
        <XmlElement("N017", Order:=17)> Public Str_Irisuu3 As String            '売り上げ単価3入り数
        <XmlElement("N018", Order:=18)> Public Str_TankaIrisuu3 As String       '売り上げ単価３の単位数
        <XmlElement("N019", Order:=19)> Public Str_Tanka4 As String             '売り上げ単価4
        <XmlElement("N020", Order:=20)> Public Str_Irisuu4 As String            '売り上げ単価4入り数
        <XmlElement("N021", Order:=21)> Public Str_TankaIrisuu4 As String       '売り上げ単価４の単位数
        <XmlElement("N022", Order:=22)> Public Str_Tanka5 As String             '売り上げ単価5
        <XmlElement("N023", Order:=23)> Public Str_Irisuu5 As String            '売り上げ単価5入り数
        <XmlElement("N024", Order:=24)> Public Str_TankaIrisuu5 As String       '売り上げ単価５の単位数

        <XmlElement("N025", Order:=25)> Public Str_TaxKind As String            '消費税コード
        ''' <summary>
        ''' The constructor starts this at "100", which under the ×100 storage noted on the field
        ''' stands for a factor of 1.00.
        ''' </summary>
        <XmlElement("N026", Order:=26)> Public Str_Rate As String               '消費税掛率(小数点以下は＊100して格納)

        <XmlElement("N027", Order:=27)> Public Str_Memo As String               'メモ
        ''' <summary>
        ''' The constructor leaves this at 0, so a new record is in the 有効 state by the codes listed
        ''' here.
        ''' </summary>
        <XmlElement("N028", Order:=28)> Public Int_UseKind As Integer           '使用状態(0=有効,-1=無効,1=仮)
        ''' <summary>
        ''' Order 1000 keeps INPUTDATE after N028 and leaves room for new elements before it.
        ''' </summary>
        <XmlElement("INPUTDATE", Order:=1000)> Public Date_DataInputLastDay As DateTime

        Public Sub New()
            ' CStr on an enum value gives its number, so this stores "1". That is neither the
            ' member name nor the XmlEnum text "0".
            Str_DataKbn = CStr(NSD_TANKA_DATA_STYLE.Style_Customer)            'データキーのデータ区分はクラスにより固定

            Str_CustomerID = CStr(Nothing)
            Str_GoodsID = CStr(Nothing)

            Int_GoodsStyle = 0
            ' CBool(Nothing) is False.
            Bln_GenkaTanka = CBool(Nothing)

            Str_GenkaTanka1 = CStr(Nothing)
            Str_GenkaTanka2 = CStr(Nothing)
            Str_GenkaTanka3 = CStr(Nothing)
            Str_GenkaTanka4 = CStr(Nothing)
            Str_GenkaTanka5 = CStr(Nothing)

            Str_Tanka1 = CStr(Nothing)
            ' Only the first sale slot gets a default pieces-per-pack of "1"; the other slots
            ' start as null strings.
            Str_Irisuu1 = "1"
            Str_TankaIrisuu1 = CStr(Nothing)

            Str_Tanka2 = CStr(Nothing)
            Str_Irisuu2 = CStr(Nothing)
            Str_TankaIrisuu2 = CStr(Nothing)

            Str_Tanka3 = CStr(Nothing)
            Str_Irisuu3 = CStr(Nothing)
            Str_TankaIrisuu3 = CStr(Nothing)
            Str_Tanka4 = CStr(Nothing)
            Str_Irisuu4 = CStr(Nothing)
            Str_TankaIrisuu4 = CStr(Nothing)

            Str_Tanka5 = CStr(Nothing)
            Str_Irisuu5 = CStr(Nothing)
            Str_TankaIrisuu5 = CStr(Nothing)
            ' New records default to tax kind "1" with the rate at "100".
            Str_TaxKind = "1"
            Str_Rate = "100"

            Str_Memo = CStr(Nothing)
            ' 0 is the 有効 state listed on the field.
            Int_UseKind = CInt(Nothing)

            Date_DataInputLastDay = CDate(Nothing)
        End Sub

        '売上データ１レコード新データコピー
        Public Function Clone() As NSDTbl_Tanka
            ' All fields shown are value types or strings, so in practice the copy can be edited
            ' without affecting the original.
            Clone = DirectCast(Me.MemberwiseClone(), NSDTbl_Tanka)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ICloneable_Clone = Clone()
        End Function

        ''' <summary>
        ''' Returns Nothing for a kind that GetGoodsStyleNo maps to KIND_UNKNOWN, and also when
        ''' anything throws. Otherwise it returns a new object filled from the settings enum of the
        ''' normalised kind. Example: KIND_SPORT2 becomes KIND_SPORT1 and yields cost price False,
        ''' cost decimals 0, one price, price decimals 0 and tax True.
        ''' </summary>
        Public Function GetTankaDataInfo(ByVal IntVal_GoodsStyle As CYRIBEX_GOODS_KIND) As CYRIBEX_TankaInfo_DataInfo
            Dim Goods_Info As CYRIBEX_TankaInfo_DataInfo
            Dim Goods_Style As CYRIBEX_GOODS_KIND

            ' The result is preset to Nothing, so both the early Exit Function and a caught
            ' exception return Nothing.
            GetTankaDataInfo = Nothing
            Try
                ' Normalisation must come first; the Select below has no Case for KIND_SPORT2.
                Goods_Style = GetGoodsStyleNo(IntVal_GoodsStyle)
                If Goods_Style = CYRIBEX_GOODS_KIND.KIND_UNKNOWN Then Exit Function

                ' A fresh instance starts at all False and zero, and only a matching Case
                ' overwrites it.
                Goods_Info = New CYRIBEX_TankaInfo_DataInfo

                With Goods_Info
                    ' This switches on Goods_Style, so KIND_SPORT2 gets the KIND_SPORT1 row. A kind
                    ' that passes the zero check but has no Case here gets the constructor defaults
                    ' of CYRIBEX_TankaInfo_DataInfo.
                    Select Case Goods_Style
                        Case CYRIBEX_GOODS_KIND.KIND_HYAKKATEN_1
                            ' CBool turns an enum value of 0 into False and any other value into
                            ' True, so the -1 values in the chain become True. Hyakaten1 resolves
                            ' to True, 0, 1, 0, True.
                            .Bln_GenkaTanka_Used = CBool(CYRIBEX_Tanka_Hyakaten1Info.GenkaTanka_Used)
                            .Int_GenkaDecimalPoint = CYRIBEX_Tanka_Hyakaten1Info.GenkaDecimalPoint
                            .Int_TankaCount = CYRIBEX_Tanka_Hyakaten1Info.TankaCount
                            .Int_TankaDecimalPoint = CYRIBEX_Tanka_Hyakaten1Info.TankaDecimalPoint
                            .Bln_TaxKbn_Used = CBool(CYRIBEX_Tanka_Hyakaten1Info.TaxKbn_Used)
                        ' Hyakaten02 resolves to True, 2, 1, 0, True.
                        Case CYRIBEX_GOODS_KIND.KIND_HYAKKATEN_TYPE2
                            .Bln_GenkaTanka_Used = CBool(CYRIBEX_Tanka_Hyakaten02Info.GenkaTanka_Used)
                            .Int_GenkaDecimalPoint = CYRIBEX_Tanka_Hyakaten02Info.GenkaDecimalPoint
                            .Int_TankaCount = CYRIBEX_Tanka_Hyakaten02Info.TankaCount
                            .Int_TankaDecimalPoint = CYRIBEX_Tanka_Hyakaten02Info.TankaDecimalPoint
                            .Bln_TaxKbn_Used = CBool(CYRIBEX_Tanka_Hyakaten02Info.TaxKbn_Used)
                        ' Kagu resolves to the same values as Hyakaten02 (True, 2, 1, 0, True)
                        ' through TypeC.
                        Case CYRIBEX_GOODS_KIND.KIND_KAGU
                            .Bln_GenkaTanka_Used = CBool(CYRIBEX_Tanka_KaguInfo.GenkaTanka_Used)
                            .Int_GenkaDecimalPoint = CYRIBEX_Tanka_KaguInfo.GenkaDecimalPoint
                            .Int_TankaCount = CYRIBEX_Tanka_KaguInfo.TankaCount
                            .Int_TankaDecimalPoint = CYRIBEX_Tanka_KaguInfo.TankaDecimalPoint
                            .Bln_TaxKbn_Used = CBool(CYRIBEX_Tanka_KaguInfo.TaxKbn_Used)
                        ' Kashi resolves to False, 0, 3, 0, True; it is the only kind with three
                        ' sale prices.
                        Case CYRIBEX_GOODS_KIND.KIND_KASHI
                            .Bln_GenkaTanka_Used = CBool(CYRIBEX_Tanka_KashiInfo.GenkaTanka_Used)
                            .Int_GenkaDecimalPoint = CYRIBEX_Tanka_KashiInfo.GenkaDecimalPoint
                            .Int_TankaCount = CYRIBEX_Tanka_KashiInfo.TankaCount
                            .Int_TankaDecimalPoint = CYRIBEX_Tanka_KashiInfo.TankaDecimalPoint
                            .Bln_TaxKbn_Used = CBool(CYRIBEX_Tanka_KashiInfo.TaxKbn_Used)
                        ' Gyousai resolves to False, 0, 1, 0, True.
                        Case CYRIBEX_GOODS_KIND.KIND_GYOUSAI
                            .Bln_GenkaTanka_Used = CBool(CYRIBEX_Tanka_GyousaiInfo.GenkaTanka_Used)
                            .Int_GenkaDecimalPoint = CYRIBEX_Tanka_GyousaiInfo.GenkaDecimalPoint
                            .Int_TankaCount = CYRIBEX_Tanka_GyousaiInfo.TankaCount
                            .Int_TankaDecimalPoint = CYRIBEX_Tanka_GyousaiInfo.TankaDecimalPoint
                            .Bln_TaxKbn_Used = CBool(CYRIBEX_Tanka_GyousaiInfo.TaxKbn_Used)
                        ' TypeC resolves to True, 2, 1, 0, True.
                        Case CYRIBEX_GOODS_KIND.KIND_TYPE_C
                            .Bln_GenkaTanka_Used = CBool(CYRIBEX_Tanka_TypeCInfo.GenkaTanka_Used)
                            .Int_GenkaDecimalPoint = CYRIBEX_Tanka_TypeCInfo.GenkaDecimalPoint
                            .Int_TankaCount = CYRIBEX_Tanka_TypeCInfo.TankaCount
                            .Int_TankaDecimalPoint = CYRIBEX_Tanka_TypeCInfo.TankaDecimalPoint
                            .Bln_TaxKbn_Used = CBool(CYRIBEX_Tanka_TypeCInfo.TaxKbn_Used)
                        ' TypeE resolves to False, 0, 1, 2, True; it is the only kind with two
                        ' price decimals.
                        Case CYRIBEX_GOODS_KIND.KIND_TYPE_E
                            .Bln_GenkaTanka_Used = CBool(CYRIBEX_Tanka_TypeEInfo.GenkaTanka_Used)
                            .Int_GenkaDecimalPoint = CYRIBEX_Tanka_TypeEInfo.GenkaDecimalPoint
                            .Int_TankaCount = CYRIBEX_Tanka_TypeEInfo.TankaCount
                            .Int_TankaDecimalPoint = CYRIBEX_Tanka_TypeEInfo.TankaDecimalPoint
                            .Bln_TaxKbn_Used = CBool(CYRIBEX_Tanka_TypeEInfo.TaxKbn_Used)
                        ' Sport resolves to False, 0, 1, 0, True.
                        Case CYRIBEX_GOODS_KIND.KIND_SPORT1
                            .Bln_GenkaTanka_Used = CBool(CYRIBEX_Tanka_SportInfo.GenkaTanka_Used)
                            .Int_GenkaDecimalPoint = CYRIBEX_Tanka_SportInfo.GenkaDecimalPoint
                            .Int_TankaCount = CYRIBEX_Tanka_SportInfo.TankaCount
                            .Int_TankaDecimalPoint = CYRIBEX_Tanka_SportInfo.TankaDecimalPoint
                            .Bln_TaxKbn_Used = CBool(CYRIBEX_Tanka_SportInfo.TaxKbn_Used)
                        ' Turnaround resolves to the Hyakaten02 values (True, 2, 1, 0, True).
                        Case CYRIBEX_GOODS_KIND.KIND_TURNAROUND
                            .Bln_GenkaTanka_Used = CBool(CYRIBEX_Tanka_TurnaroundInfo.GenkaTanka_Used)
                            .Int_GenkaDecimalPoint = CYRIBEX_Tanka_TurnaroundInfo.GenkaDecimalPoint
                            .Int_TankaCount = CYRIBEX_Tanka_TurnaroundInfo.TankaCount
                            .Int_TankaDecimalPoint = CYRIBEX_Tanka_TurnaroundInfo.TankaDecimalPoint
                            .Bln_TaxKbn_Used = CBool(CYRIBEX_Tanka_TurnaroundInfo.TaxKbn_Used)
                        ' Galdenex resolves to False, 0, 0, 0, False, so the caller receives a
                        ' price count of 0.
                        Case CYRIBEX_GOODS_KIND.KIND_GALDENEX
                            .Bln_GenkaTanka_Used = CBool(CYRIBEX_Tanka_GaldenexInfo.GenkaTanka_Used)
                            .Int_GenkaDecimalPoint = CYRIBEX_Tanka_GaldenexInfo.GenkaDecimalPoint
                            .Int_TankaCount = CYRIBEX_Tanka_GaldenexInfo.TankaCount
                            .Int_TankaDecimalPoint = CYRIBEX_Tanka_GaldenexInfo.TankaDecimalPoint
                            .Bln_TaxKbn_Used = CBool(CYRIBEX_Tanka_GaldenexInfo.TaxKbn_Used)
                        Case CYRIBEX_GOODS_KIND.KIND_SAGAWA
                            .Bln_GenkaTanka_Used = CBool(CYRIBEX_Tanka_SagawaInfo.GenkaTanka_Used)
                            .Int_GenkaDecimalPoint = CYRIBEX_Tanka_SagawaInfo.GenkaDecimalPoint
                            .Int_TankaCount = CYRIBEX_Tanka_SagawaInfo.TankaCount
                            .Int_TankaDecimalPoint = CYRIBEX_Tanka_SagawaInfo.TankaDecimalPoint
                            .Bln_TaxKbn_Used = CBool(CYRIBEX_Tanka_SagawaInfo.TaxKbn_Used)
                        Case CYRIBEX_GOODS_KIND.KIND_SEINOU
                            .Bln_GenkaTanka_Used = CBool(CYRIBEX_Tanka_SeinouInfo.GenkaTanka_Used)
                            .Int_GenkaDecimalPoint = CYRIBEX_Tanka_SeinouInfo.GenkaDecimalPoint
                            .Int_TankaCount = CYRIBEX_Tanka_SeinouInfo.TankaCount
                            .Int_TankaDecimalPoint = CYRIBEX_Tanka_SeinouInfo.TankaDecimalPoint
                            .Bln_TaxKbn_Used = CBool(CYRIBEX_Tanka_SeinouInfo.TaxKbn_Used)
                        ' Yubin resolves to False, 0, 1, -1, False. The -1 is copied into
                        ' Int_TankaDecimalPoint unchanged.
                        Case CYRIBEX_GOODS_KIND.KIND_YUBIN
                            .Bln_GenkaTanka_Used = CBool(CYRIBEX_Tanka_YubinInfo.GenkaTanka_Used)
                            .Int_GenkaDecimalPoint = CYRIBEX_Tanka_YubinInfo.GenkaDecimalPoint
                            .Int_TankaCount = CYRIBEX_Tanka_YubinInfo.TankaCount
                            .Int_TankaDecimalPoint = CYRIBEX_Tanka_YubinInfo.TankaDecimalPoint
                            .Bln_TaxKbn_Used = CBool(CYRIBEX_Tanka_YubinInfo.TaxKbn_Used)
                    End Select
                End With

                ' The result is assigned only after the Select finishes, so a throw inside it
                ' still returns Nothing.
                GetTankaDataInfo = Goods_Info
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' Maps a goods kind to the kind whose settings it uses. KIND_SPORT2 folds into
        ''' KIND_SPORT1, listed kinds map to themselves, and anything else becomes KIND_UNKNOWN.
        ''' </summary>
        Public Function GetGoodsStyleNo(ByVal IntVal_Kind As CYRIBEX_GOODS_KIND) As CYRIBEX_GOODS_KIND
            ' The result is preset to the input, so the listed kinds below, whose Case body is
            ' empty, return themselves.
            GetGoodsStyleNo = IntVal_Kind
            Try
                Select Case IntVal_Kind
                    Case CYRIBEX_GOODS_KIND.KIND_SPORT1
                        GetGoodsStyleNo = CYRIBEX_GOODS_KIND.KIND_SPORT1
                    Case CYRIBEX_GOODS_KIND.KIND_SPORT2
                        GetGoodsStyleNo = CYRIBEX_GOODS_KIND.KIND_SPORT1
                    ' A new goods kind must be added both here and in GetTankaDataInfo's Select.
                    ' Without this list it becomes KIND_UNKNOWN, and GetTankaDataInfo returns
                    ' Nothing for it.
                    Case CYRIBEX_GOODS_KIND.KIND_HYAKKATEN_1, CYRIBEX_GOODS_KIND.KIND_HYAKKATEN_TYPE2,
                         CYRIBEX_GOODS_KIND.KIND_KAGU, CYRIBEX_GOODS_KIND.KIND_KASHI, CYRIBEX_GOODS_KIND.KIND_GYOUSAI,
                         CYRIBEX_GOODS_KIND.KIND_TYPE_C, CYRIBEX_GOODS_KIND.KIND_TYPE_E,
                         CYRIBEX_GOODS_KIND.KIND_TURNAROUND, CYRIBEX_GOODS_KIND.KIND_GALDENEX, CYRIBEX_GOODS_KIND.KIND_SAGAWA,
                         CYRIBEX_GOODS_KIND.KIND_SEINOU, CYRIBEX_GOODS_KIND.KIND_YUBIN
                    ' This branch catches KIND_UNKNOWN itself as well as any value not listed
                    ' above.
                    Case Else
                        GetGoodsStyleNo = CYRIBEX_GOODS_KIND.KIND_UNKNOWN
                End Select
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' Hyakaten1 takes its values from Hyakaten02, which takes them from TypeC, which takes
        ''' them from Sport. Sport's TaxKbn_Used of -1 therefore ends up in both flags here.
        ''' </summary>
        Public Enum CYRIBEX_Tanka_Hyakaten1Info
            ''' <summary>
            ''' This takes Hyakaten02's TaxKbn_Used, not its GenkaTanka_Used. Both are -1 today, but
            ''' they would differ if either one changed.
            ''' </summary>
            GenkaTanka_Used = CYRIBEX_Tanka_Hyakaten02Info.TaxKbn_Used
            GenkaDecimalPoint = 0
            TankaCount = CYRIBEX_Tanka_Hyakaten02Info.TankaCount
            TankaDecimalPoint = 0
            TaxKbn_Used = CYRIBEX_Tanka_Hyakaten02Info.TaxKbn_Used     'read From
        End Enum

        ''' <summary>
        ''' Only GenkaDecimalPoint 2 is set here; the rest comes from TypeC. Hyakaten1 and
        ''' Turnaround both read from this enum.
        ''' </summary>
        Public Enum CYRIBEX_Tanka_Hyakaten02Info
            GenkaTanka_Used = CYRIBEX_Tanka_TypeCInfo.GenkaTanka_Used
            GenkaDecimalPoint = 2
            TankaCount = CYRIBEX_Tanka_TypeCInfo.TankaCount
            TankaDecimalPoint = 0
            TaxKbn_Used = CYRIBEX_Tanka_TypeCInfo.TaxKbn_Used   'read From
        End Enum

        ''' <summary>
        ''' Kagu has the same sources as Hyakaten02 but is defined on its own, so editing Hyakaten02
        ''' does not reach Kagu.
        ''' </summary>
        Public Enum CYRIBEX_Tanka_KaguInfo
            GenkaTanka_Used = CYRIBEX_Tanka_TypeCInfo.GenkaTanka_Used
            GenkaDecimalPoint = 2
            TankaCount = CYRIBEX_Tanka_TypeCInfo.TankaCount
            TankaDecimalPoint = 0
            TaxKbn_Used = CYRIBEX_Tanka_TypeCInfo.TaxKbn_Used   'read From
        End Enum

        ''' <summary>
        ''' The price count and cost decimals are fixed here. The cost flag, price decimals and tax
        ''' flag come from Kashi, giving 0, 0 and -1.
        ''' </summary>
        Public Enum CYRIBEX_Tanka_GyousaiInfo
            GenkaTanka_Used = CYRIBEX_Tanka_KashiInfo.GenkaTanka_Used
            GenkaDecimalPoint = 0
            TankaCount = 1
            TankaDecimalPoint = CYRIBEX_Tanka_KashiInfo.TankaDecimalPoint
            TaxKbn_Used = CYRIBEX_Tanka_KashiInfo.TaxKbn_Used   'read From
        End Enum

        ''' <summary>
        ''' GenkaDecimalPoint here feeds every member of Galdenex, Sagawa and Seinou except
        ''' GenkaTanka_Used, and also Yubin's GenkaDecimalPoint and TaxKbn_Used. GenkaTanka_Used
        ''' here feeds Gyousai, TypeE, Galdenex, Sagawa, Seinou and Yubin.
        ''' </summary>
        Public Enum CYRIBEX_Tanka_KashiInfo
            GenkaTanka_Used = 0
            GenkaDecimalPoint = 0
            ''' <summary>
            ''' No other enum reads this count, so changing it affects only Kashi.
            ''' </summary>
            TankaCount = 3
            TankaDecimalPoint = 0
            ''' <summary>
            ''' Resolves to Sport's -1, and Gyousai's TaxKbn_Used reads it in turn.
            ''' </summary>
            TaxKbn_Used = CYRIBEX_Tanka_SportInfo.TaxKbn_Used   'read From
        End Enum
        ''' <summary>
        ''' The cost-price flag is taken from Sport's TaxKbn_Used (-1), so TypeC reports a cost
        ''' price as used. Hyakaten02 and Kagu read from this enum, and through Hyakaten02 so do
        ''' Hyakaten1 and Turnaround.
        ''' </summary>
        Public Enum CYRIBEX_Tanka_TypeCInfo
            GenkaTanka_Used = CYRIBEX_Tanka_SportInfo.TaxKbn_Used
            GenkaDecimalPoint = 2
            TankaCount = 1
            TankaDecimalPoint = 0
            TaxKbn_Used = CYRIBEX_Tanka_SportInfo.TaxKbn_Used   'read From
        End Enum
        ''' <summary>
        ''' Only the price decimals (2) are this enum's own. The cost flag comes from Kashi (0) and
        ''' the tax flag from Sport (-1).
        ''' </summary>
        Public Enum CYRIBEX_Tanka_TypeEInfo
            GenkaTanka_Used = CYRIBEX_Tanka_KashiInfo.GenkaTanka_Used
            GenkaDecimalPoint = 0
            TankaCount = 1
            TankaDecimalPoint = 2
            TaxKbn_Used = CYRIBEX_Tanka_SportInfo.TaxKbn_Used   'read From
        End Enum
        ''' <summary>
        ''' The root of the chain. TaxKbn_Used -1 is the source of every -1 in these enums except
        ''' Yubin's TankaDecimalPoint. Changing it would flip the tax flag of nine kinds and the
        ''' cost flag of five. The references between enums must stay free of cycles for these
        ''' constants to compile.
        ''' </summary>
        Public Enum CYRIBEX_Tanka_SportInfo
            GenkaTanka_Used = 0
            GenkaDecimalPoint = 0
            TankaCount = 1
            TankaDecimalPoint = 0
            TaxKbn_Used = -1    'read From
        End Enum

        ''' <summary>
        ''' Mirrors Hyakaten02 member for member, so it always matches that enum.
        ''' </summary>
        Public Enum CYRIBEX_Tanka_TurnaroundInfo
            GenkaTanka_Used = CYRIBEX_Tanka_Hyakaten02Info.GenkaTanka_Used
            GenkaDecimalPoint = CYRIBEX_Tanka_Hyakaten02Info.GenkaDecimalPoint
            TankaCount = CYRIBEX_Tanka_Hyakaten02Info.TankaCount
            TankaDecimalPoint = CYRIBEX_Tanka_Hyakaten02Info.TankaDecimalPoint
            TaxKbn_Used = CYRIBEX_Tanka_Hyakaten02Info.TaxKbn_Used    'read From
        End Enum

        Public Enum CYRIBEX_Tanka_GaldenexInfo
            GenkaTanka_Used = CYRIBEX_Tanka_KashiInfo.GenkaTanka_Used
            GenkaDecimalPoint = CYRIBEX_Tanka_KashiInfo.GenkaDecimalPoint
            ''' <summary>
            ''' The price count, price decimals and tax flag all read Kashi's GenkaDecimalPoint. If
            ''' that constant became 2, Galdenex, Sagawa and Seinou would get two prices, two price
            ''' decimals and tax True.
            ''' </summary>
            TankaCount = CYRIBEX_Tanka_KashiInfo.GenkaDecimalPoint
            TankaDecimalPoint = CYRIBEX_Tanka_KashiInfo.GenkaDecimalPoint
            TaxKbn_Used = CYRIBEX_Tanka_KashiInfo.GenkaDecimalPoint    'read From
        End Enum

        ''' <summary>
        ''' As with Galdenex, every member resolves to 0 through Kashi.
        ''' </summary>
        Public Enum CYRIBEX_Tanka_SagawaInfo
            GenkaTanka_Used = CYRIBEX_Tanka_KashiInfo.GenkaTanka_Used
            GenkaDecimalPoint = CYRIBEX_Tanka_KashiInfo.GenkaDecimalPoint
            TankaCount = CYRIBEX_Tanka_KashiInfo.GenkaDecimalPoint
            TankaDecimalPoint = CYRIBEX_Tanka_KashiInfo.GenkaDecimalPoint
            TaxKbn_Used = CYRIBEX_Tanka_KashiInfo.GenkaDecimalPoint    'read From
        End Enum

        ''' <summary>
        ''' As with Galdenex, every member resolves to 0 through Kashi.
        ''' </summary>
        Public Enum CYRIBEX_Tanka_SeinouInfo
            GenkaTanka_Used = CYRIBEX_Tanka_KashiInfo.GenkaTanka_Used
            GenkaDecimalPoint = CYRIBEX_Tanka_KashiInfo.GenkaDecimalPoint
            TankaCount = CYRIBEX_Tanka_KashiInfo.GenkaDecimalPoint
            TankaDecimalPoint = CYRIBEX_Tanka_KashiInfo.GenkaDecimalPoint
            TaxKbn_Used = CYRIBEX_Tanka_KashiInfo.GenkaDecimalPoint    'read From
        End Enum
        ''' <summary>
        ''' The cost flag, cost decimals and tax flag come from Kashi (all 0). The price count and
        ''' price decimals are set here.
        ''' </summary>
        Public Enum CYRIBEX_Tanka_YubinInfo
            GenkaTanka_Used = CYRIBEX_Tanka_KashiInfo.GenkaTanka_Used
            GenkaDecimalPoint = CYRIBEX_Tanka_KashiInfo.GenkaDecimalPoint
            TankaCount = 1
            ''' <summary>
            ''' This literal is the only negative price-decimal setting in these enums, and it
            ''' reaches callers as -1.
            ''' </summary>
            TankaDecimalPoint = -1
            TaxKbn_Used = CYRIBEX_Tanka_KashiInfo.GenkaDecimalPoint    'read From
        End Enum

    End Class

    ''' <summary>
    ''' A plain carrier for the resolved settings, with no XML mapping and no Clone.
    ''' GetTankaDataInfo creates a fresh one on each call.
    ''' </summary>
    Public Class CYRIBEX_TankaInfo_DataInfo
        Public Bln_GenkaTanka_Used As Boolean
        Public Int_GenkaDecimalPoint As Integer
        Public Int_TankaCount As Integer
        Public Int_TankaDecimalPoint As Integer
        Public Bln_TaxKbn_Used As Boolean

        Public Sub New()
            Bln_GenkaTanka_Used = False
            Int_GenkaDecimalPoint = 0
            Int_TankaCount = 0
            Int_TankaDecimalPoint = 0
            Bln_TaxKbn_Used = False
        End Sub

    End Class

    ''' <summary>
    ''' A classification record keyed by number and category, with a name, memo, use state and input
    ''' date.
    ''' </summary>
    Public Class NSDTbl_Bunrui : Implements ICloneable
        <XmlElement("N000", Order:=0)> Public Str_No As String
        <XmlElement("N001", Order:=1)> Public Str_Kbun As String
        <XmlElement("N002", Order:=2)> Public Str_Name As String
        ''' <summary>
        ''' The memo and use-state orders jump to 990 and 999, leaving room for new elements in
        ''' order between N002 and them.
        ''' </summary>
        <XmlElement("N990", Order:=990)> Public Str_Memo As String
        <XmlElement("N999", Order:=999)> Public Int_UseKind As Integer
        <XmlElement("INPUTDATE", Order:=1000)> Public Date_DataInputLastDay As DateTime

        Public Sub New()
            Str_No = CStr(Nothing)
            Str_Kbun = CStr(Nothing)
            Str_Name = CStr(Nothing)
            Str_Memo = CStr(Nothing)
            ' CInt(Nothing) sets the use state to 0.
            Int_UseKind = CInt(Nothing)
            Date_DataInputLastDay = CDate(Nothing)
        End Sub

        Public Function Clone() As NSDTbl_Bunrui
            ' Every field is a string, an Integer or a DateTime, so the shallow copy can be edited
            ' without affecting the original.
            Clone = DirectCast(Me.MemberwiseClone(), NSDTbl_Bunrui)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ICloneable_Clone = Clone()
        End Function
    End Class

    ''' <summary>
    ''' Header data shared across slip kinds. Only the fields marked XmlElement are saved; the
    ''' totals below exist only in memory.
    ''' </summary>
    Public Class CYRIBEXTbl_UriageCommonHeader : Implements ICloneable
        <XmlElement("DKIND", Order:=0)> Public Int_DenpyouKind As CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
        <XmlElement("JDNO", Order:=1)> Public Str_JisyaDenpyouNo As String
        <XmlElement("ADNO", Order:=2)> Public Str_AitesakiDenpyouNo As String
        <XmlElement("ADNO2", Order:=3)> Public Str_AitesakiDenpyouNo2 As String 'ver20210419
        <XmlElement("CLN01", Order:=4)> Public Str_CustomerLinkNo As String
        <XmlElement("CLN02", Order:=5)> Public Str_Customer_LinkNo2 As String
        <XmlElement("DAY01", Order:=6)> Public Date_Day01 As DateTime
        <XmlElement("DAY02", Order:=7)> Public Date_Day02 As DateTime
        <XmlElement("DAY03", Order:=8)> Public Date_Day3 As DateTime
        <XmlElement("SDAY", Order:=9)> Public Date_SeikyuDay As DateTime
        ''' <summary>
        ''' The order jumps from 9 to 1001, so new header elements can be inserted before the print
        ''' flag.
        ''' </summary>
        <XmlElement("PRNT", Order:=1001)> Public Str_DenpyouPrint As String
        <XmlElement("DWS", Order:=1002)> Public Int_DenpyouWriteStyle As CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE
        <XmlElement("INPUTDATE", Order:=1003)> Public Date_DataInputLastDay As DateTime

        ''' <summary>
        ''' XmlIgnore fields are neither written nor read. After deserialization they keep the
        ''' values set by the parameterless constructor, which XmlSerializer calls.
        ''' </summary>
        <XmlIgnore> Public Str_TotalGenka As String
        <XmlIgnore> Public Str_TeiseiTotalGenka As String

        <XmlIgnore> Public Str_TotalBaika As String
        <XmlIgnore> Public Str_TeiseiTotalBaika As String

        <XmlIgnore> Public Str_TaxGenkaKin1 As String
        <XmlIgnore> Public Str_TaxGenkaKin2 As String
        <XmlIgnore> Public Str_TaxGenkaKin3 As String
        <XmlIgnore> Public Str_TaxBaikaKin1 As String
        <XmlIgnore> Public Str_TaxBaikaKin2 As String
        <XmlIgnore> Public Str_TaxBaikaKin3 As String

        Public Sub New()
            ' A new header has an unknown slip kind until a caller sets one.
            Int_DenpyouKind = CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Unknown
            Str_JisyaDenpyouNo = CStr(Nothing)
            Str_AitesakiDenpyouNo = CStr(Nothing)
            Str_AitesakiDenpyouNo2 = CStr(Nothing)  'ver20210419
            Str_CustomerLinkNo = CStr(Nothing)
            Str_Customer_LinkNo2 = CStr(Nothing)

            Date_Day01 = CDate(Nothing)
            Date_Day02 = CDate(Nothing)
            Date_Day3 = CDate(Nothing)
            Date_SeikyuDay = CDate(Nothing)
            ' The print flag is a string, and new headers start at "0".
            Str_DenpyouPrint = "0"
            ' New headers start in the input-data write style.
            Int_DenpyouWriteStyle = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA
            Date_DataInputLastDay = CDate(Nothing)

            Str_TotalGenka = CStr(Nothing)
            Str_TeiseiTotalGenka = CStr(Nothing)

            Str_TotalBaika = CStr(Nothing)
            Str_TeiseiTotalBaika = CStr(Nothing)

            Str_TaxGenkaKin1 = CStr(Nothing)
            Str_TaxGenkaKin2 = CStr(Nothing)
            Str_TaxGenkaKin3 = CStr(Nothing)
            Str_TaxBaikaKin1 = CStr(Nothing)
            Str_TaxBaikaKin2 = CStr(Nothing)
            Str_TaxBaikaKin3 = CStr(Nothing)
        End Sub

        Public Function Clone() As CYRIBEXTbl_UriageCommonHeader
            ' Apart from the two enum fields, every field is a string or a DateTime, so editing
            ' the copy leaves the original unchanged.
            Clone = DirectCast(Me.MemberwiseClone(), CYRIBEXTbl_UriageCommonHeader)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ICloneable_Clone = Clone()
        End Function
    End Class
    Partial Public Class NSDTbl_Uriage_Header_Hyakaten01_Info : Implements ICloneable
        ''' <summary>
        ''' Unlike the common header, this one saves its quantity, cost, sales and tax totals as
        ''' NH027 to NM038.
        ''' </summary>
        <XmlElement("DKIND", Order:=0)> Public Int_DenpyouKind As CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND       '伝票種類
        <XmlElement("JDNO", Order:=1)> Public Str_JisyaDenpyouNo As String
        <XmlElement("CuNO", Order:=2)> Public Str_CustomerLinkNo As String
        <XmlElement("CuNAME", Order:=3)> Public Str_CustomerName As String
        ''' <summary>
        ''' Although named with a Str_ prefix, this field is an Integer, so the SubNo element must
        ''' hold a number to be read back.
        ''' </summary>
        <XmlElement("SubNo", Order:=4)> Public Str_DenpyouSubKind As Integer
        <XmlElement("ADNO", Order:=5)> Public Str_AitesakiDenpyouNo As String
        <XmlElement("DAY01", Order:=6)> Public Date_Day01 As DateTime
        <XmlElement("DAY02", Order:=7)> Public Date_Day02 As DateTime
        <XmlElement("SDAY", Order:=8)> Public Date_SeikyuDay As DateTime
        <XmlElement("NH009", Order:=9)> Public Str_HyakatenCode As String
        <XmlElement("NH010", Order:=10)> Public Str_MiseBetu As String
        <XmlElement("NH011", Order:=11)> Public Str_HyakatenName As String
        <XmlElement("NH012", Order:=12)> Public Str_HinbetuNo As String
        <XmlElement("NH013", Order:=13)> Public Str_TaxKind As String
        <XmlElement("NH014", Order:=14)> Public Str_Syubetu1 As String
        <XmlElement("NH015", Order:=15)> Public Str_Syubetu2 As String
        <XmlElement("NH016", Order:=16)> Public Str_TorihikisakiCode As String
        <XmlElement("NH017", Order:=17)> Public Str_TorihikisakiName As String
        <XmlElement("NH018", Order:=18)> Public Str_NouhinArea As String
        <XmlElement("NH019", Order:=19)> Public Str_MisedasiArea As String
        <XmlElement("NH020", Order:=20)> Public Str_UribaArea As String
        <XmlElement("NH021", Order:=21)> Public Str_NaisenTEL As String
        <XmlElement("NH022", Order:=22)> Public Str_Tantousya As String
        <XmlElement("NH023", Order:=23)> Public Str_Meisai_Field_A As String
        <XmlElement("NH024", Order:=24)> Public Str_Field_B As String
        <XmlElement("NH025", Order:=25)> Public Str_Field_C As String
        <XmlElement("NH026", Order:=26)> Public Str_Tekiyo As String
        <XmlElement("NH027", Order:=27)> Public Str_TotalSuu As String
        <XmlElement("NH028", Order:=28)> Public Str_TeiseiTotalSuu As String
        <XmlElement("NH029", Order:=29)> Public Str_TotalGenka As String
        <XmlElement("NH030", Order:=30)> Public Str_TeiseiTotalGenka As String
        <XmlElement("NH031", Order:=31)> Public Str_TotalBaika As String
        <XmlElement("NH032", Order:=32)> Public Str_TeiseiTotalBaika As String
        <XmlElement("NM033", Order:=33)> Public Str_TaxGenkaKin1 As String
        <XmlElement("NM034", Order:=34)> Public Str_TaxGenkaKin2 As String
        <XmlElement("NM035", Order:=35)> Public Str_TaxGenkaKin3 As String
        <XmlElement("NM036", Order:=36)> Public Str_TaxBaikaKin1 As String      '課税売上
        <XmlElement("NM037", Order:=37)> Public Str_TaxBaikaKin2 As String      '非課税売上
        <XmlElement("NM038", Order:=38)> Public Str_TaxBaikaKin3 As String      '売上消費税額
        <XmlElement("PRNT", Order:=1000)> Public Str_DenpyouPrint As String     '印刷フラグ
        <XmlElement("DWS", Order:=1001)> Public Int_DenpyouWriteStyle As CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE
        ''' <summary>
        ''' An array marked XmlElement is written as one MID element per entry, with no wrapper
        ''' element; an empty or null array writes no MID elements.
        ''' </summary>
        <XmlElement("MID", Order:=1002)> Public Int64_MeisaiID() As Long
        <XmlElement("INPUTDATE", Order:=1003)> Public Date_DataInputLastDay As DateTime
        ''' <summary>
        ''' With Order 1004 this element comes after INPUTDATE, making it the last element written.
        ''' </summary>
        <XmlElement("CLN02", Order:=1004)> Public Str_Customer_LinkNo2 As String          '青果連結リンクNo
        ''' <summary>
        ''' The file name is kept only in memory and is never part of the XML.
        ''' </summary>
        <XmlIgnore> Public Str_ReadFName As String

    End Class
#End Region


End Class
