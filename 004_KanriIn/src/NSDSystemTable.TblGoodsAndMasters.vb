Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "商品繰り返し定義"
    ''' <summary>
    ''' 商品種別 電気(16)
    ''' <para>繰り返し定義フォーマットクラス</para>
    ''' </summary>
    ''' <remarks></remarks>
    <XmlRoot("GT016")> _
	Public Class NSDTbl_GoodsTypeEInfo
		Implements ICloneable

        ''' <summary>[GTKIND] 商品種別</summary>
        <XmlElement("GTKIND", Order:=0)> _
        Public Int_GoodsKind As Integer = 16

        ''' <summary>[N001] No</summary>
        <XmlElement("N001", Order:=1)> _
        Public Str_No As String = Nothing

        ''' <summary>[N002] 品名 </summary>
        <XmlElement("N002", Order:=2)> _
        Public Str_HinName As String = Nothing                         '品名

        ''' <summary>[N003] 型式 </summary>
        <XmlElement("N003", Order:=3)> _
        Public Str_KataBan As String = Nothing                         '型式

        ''' <summary>[N004] コード </summary>
        <XmlElement("N004", Order:=4)> _
        Public Str_Code As String = Nothing                            'コード

        ''' <summary>[N005] 発注No </summary>
        <XmlElement("N005", Order:=5)> _
        Public Str_HatyuNo As String = Nothing                         '発注No

        ''' <summary>[N006] 明細チェック </summary>
        <XmlElement("N006", Order:=6)> _
        Public Str_MeisaiCheck As String = Nothing                     '明細チェック

        ''' <summary>[N007] 明細摘要 </summary>
        <XmlElement("N007", Order:=7)> _
        Public Str_MeisaiTekiyou As String = Nothing                     '明細摘要

        ''' <summary>[N008] 備考 </summary>
        <XmlElement("N008", Order:=8)> _
        Public Str_Bikou As String = Nothing                           ' 備考

        ''' <summary>[N009] コード取得 </summary>
        <XmlElement("N009", Order:=9)> _
        Public Str_DGetCode As String = Nothing                           'コード取得

        ''' <summary>[N990] 備考 </summary>
        <XmlElement("N990", Order:=990)> _
        Public Str_Memo As String = Nothing

        ''' <summary>[N999] 有効/無効 </summary>
        <XmlElement("N999", Order:=999)> _
        Public Int_UseKind As Integer = 0

        ''' <summary> [LINKPARENTID] 連動データID </summary>
        <XmlElement("LPID", Order:=1000)> _
        Public Int64_LinkDataParentID As Long

        ''' <summary>
        ''' XmlSerializer rejects a type where some serialized members carry Order and others do
        ''' not, so any new field needs an Order too. INPUTDATE is written last, after LPID at 1000.
        ''' If never set it holds DateTime.MinValue and is written as 0001-01-01T00:00:00.
        ''' </summary>
        <XmlElement("INPUTDATE", Order:=1001)> _
        Public Date_DataInputLastDay As System.DateTime

        ''' <summary>
        ''' Deep Copyします
        ''' </summary>
        ''' <returns>コピーした結果のクラス情報</returns>
        ''' <remarks></remarks>
        Public Function Clone() As NSDSystemTable.NSDTbl_GoodsTypeEInfo
            ' MemberwiseClone copies each field as it stands. That gives an independent copy here
            ' only because every field is a String, Integer, Long or DateTime, so no mutable
            ' object is shared. A field of array, list or class type added later would be shared
            ' by the original and the copy.
            Return DirectCast(MemberwiseClone(), NSDSystemTable.NSDTbl_GoodsTypeEInfo)
        End Function
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' This implementation is private and returns Object. It forwards to the typed Clone,
            ' so a caller going through ICloneable gets the same copy as a direct caller.
            Return Me.Clone
        End Function

    End Class

    ''' <summary>
    ''' 商品種別 スポーツ(18)
    ''' <para>繰り返し定義フォーマットクラス</para>
    ''' </summary>
    ''' <remarks></remarks>
    <XmlRoot("GT018")> _
	Public Class NSDTbl_GoodsSportsInfo
		Implements ICloneable

        ''' <summary>[GTKIND] 商品種別</summary>
        <XmlElement("GTKIND", Order:=0)> _
        Public Int_GoodsKind As Integer = 18

        ''' <summary>[N001] No</summary>
        <XmlElement("N001", Order:=1)> _
        Public Str_No As String = Nothing

        ''' <summary>[N002] 品名 </summary>
        <XmlElement("N002", Order:=2)> _
        Public Str_HinName As String = Nothing                         '品名

        ''' <summary>[N003] 品番 </summary>
        <XmlElement("N003", Order:=3)> _
        Public Str_Hinban As String = Nothing                         '品番

        ''' <summary>[N004] 規格 </summary>
        <XmlElement("N004", Order:=4)> _
        Public Str_Kikaku As String = Nothing                            '規格

        ''' <summary>[N005] サイズ1 </summary>
        <XmlElement("N005", Order:=5)> _
        Public Str_Size1 As String = Nothing                         'サイズ1

        ''' <summary>[N006] サイズ2 </summary>
        <XmlElement("N006", Order:=6)> _
        Public Str_Size2 As String = Nothing                     'サイズ2

        ''' <summary>[N007] サイズ3 </summary>
        <XmlElement("N007", Order:=7)> _
        Public Str_Size3 As String = Nothing                     'サイズ3

        ''' <summary>[N008] サイズ4 </summary>
        <XmlElement("N008", Order:=8)> _
        Public Str_Size4 As String = Nothing                           'サイズ4

        ''' <summary>[N009] 単位 </summary>
        <XmlElement("N009", Order:=9)> _
        Public Str_Tani As String = Nothing                           '単位

        ''' <summary>[N010] 暮蘭 </summary>
        <XmlElement("N010", Order:=10)> _
        Public Str_Kuran As String = Nothing                           '暮蘭

        ''' <summary>[N011] 明細備考 </summary>
        <XmlElement("N011", Order:=11)> _
        Public Str_MeisaiBikou As String = Nothing                     '明細備考

        ''' <summary>[N012] 備考 </summary>
        <XmlElement("N012", Order:=12)> _
        Public Str_Bikou As String = Nothing                           ' 備考

        ''' <summary>[N013] コード取得 </summary>
        <XmlElement("N013", Order:=13)> _
        Public Str_DGetCode As String = Nothing                           'コード取得

        ''' <summary>[N990] 備考 </summary>
        <XmlElement("N990", Order:=990)> _
        Public Str_Memo As String = Nothing

        ''' <summary>[N999] 有効/無効 </summary>
        <XmlElement("N999", Order:=999)> _
        Public Int_UseKind As Integer = 0

        ''' <summary> [LINKPARENTID] 連動データID </summary>
        <XmlElement("LPID", Order:=1000)> _
        Public Int64_LinkDataParentID As Long

        ''' <summary>
        ''' GTKIND starts at 18 to match the GT018 root. XmlSerializer runs the parameterless
        ''' constructor before reading, so a document without GTKIND keeps 18. A document with
        ''' GTKIND overrides it.
        ''' </summary>
        <XmlElement("INPUTDATE", Order:=1001)> _
        Public Date_DataInputLastDay As System.DateTime

        ''' <summary>
        '''  Deep Copyします 
        ''' </summary>
        ''' <returns>コピーした結果のクラス状態</returns>
        ''' <remarks></remarks>
        Public Function Clone() As NSDSystemTable.NSDTbl_GoodsSportsInfo
            ' The member-wise copy is complete only while every field stays a string or value
            ' type. Any reference-type field would be shared with the original.
            Return DirectCast(MemberwiseClone(), NSDSystemTable.NSDTbl_GoodsSportsInfo)
        End Function
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Forwards to the typed Clone for callers holding only an ICloneable reference.
            Return Me.Clone
        End Function

    End Class

    ''' <summary>
    ''' 商品種別 ターン(19)
    ''' <para>繰り返し定義フォーマットクラス</para>
    ''' </summary>
    ''' <remarks></remarks>
    <XmlRoot("GT019")> _
	Public Class NSDTbl_GoodsTurnaroundInfo
		Implements ICloneable

        ''' <summary>[GTKIND] 商品種別</summary>
        <XmlElement("GTKIND", Order:=0)> _
        Public Int_GoodsKind As Integer = 19

        ''' <summary>[N001] No</summary>
        <XmlElement("N001", Order:=1)> _
        Public Str_No As String = Nothing

        ''' <summary>[N002] 品名 </summary>
        <XmlElement("N002", Order:=2)> _
        Public Str_HinName As String = Nothing                         '品名

        ''' <summary>[N003] 規格 </summary>
        <XmlElement("N003", Order:=3)> _
        Public Str_Kikaku As String = Nothing                            '規格

        ''' <summary>[N004] SCode </summary>
        <XmlElement("N004", Order:=4)> _
        Public Str_SCode As String = Nothing                         'SCode

        ''' <summary>[N005] カラー </summary>
        <XmlElement("N005", Order:=5)> _
        Public Str_Color As String = Nothing                         'カラー

        ''' <summary>[N006] サイズ </summary>
        <XmlElement("N006", Order:=6)> _
        Public Str_Size As String = Nothing                           'サイズ

        ''' <summary>[N007] 単位 </summary>
        <XmlElement("N007", Order:=7)> _
        Public Str_Tani As String = Nothing                           '単位

        ''' <summary>[N008] 明細備考 </summary>
        <XmlElement("N008", Order:=8)> _
        Public Str_MeisaiBikou As String = Nothing                     '明細備考

        ''' <summary>[N009] コード取得 </summary>
        <XmlElement("N009", Order:=9)> _
        Public Str_DGetCode As String = Nothing                           'コード取得

        ''' <summary>[N990] 備考 </summary>
        <XmlElement("N990", Order:=990)> _
        Public Str_Memo As String = Nothing

        ''' <summary>[N999] 有効/無効 </summary>
        <XmlElement("N999", Order:=999)> _
        Public Int_UseKind As Integer = 0

        ''' <summary> [LINKPARENTID] 連動データID </summary>
        <XmlElement("LPID", Order:=1000)> _
        Public Int64_LinkDataParentID As Long

        ''' <summary>
        ''' GTKIND starts at 19 to match the GT019 root and survives a read that omits it. Order
        ''' 1001 keeps INPUTDATE after LPID.
        ''' </summary>
        <XmlElement("INPUTDATE", Order:=1001)> _
        Public Date_DataInputLastDay As System.DateTime

        ''' <summary>
        '''  Deep Copyします
        ''' </summary>
        ''' <returns>コピーした結果のクラス情報</returns>
        ''' <remarks></remarks>
        Public Function Clone() As NSDSystemTable.NSDTbl_GoodsTurnaroundInfo
            ' All fields are strings or value types, so the member-wise copy does not share
            ' mutable state with the original.
            Return DirectCast(MemberwiseClone(), NSDSystemTable.NSDTbl_GoodsTurnaroundInfo)

        End Function
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Same copy as the typed Clone, returned as Object.
            Return Me.Clone
        End Function

    End Class

    ''' <summary>
    ''' 商品種別 ヤマト(20)
    ''' <para>繰り返し定義フォーマットクラス</para>
    ''' </summary>
    ''' <remarks></remarks>
    <XmlRoot("GT020")> _
	Public Class NSDTbl_GoodsGaldenexInfo
		Implements ICloneable

        ''' <summary>[GTKIND] 商品種別</summary>
        <XmlElement("GTKIND", Order:=0)> _
        Public Int_GoodsKind As Integer = 20

        ''' <summary>[N001] No</summary>
        <XmlElement("N001", Order:=1)> _
        Public Str_No As String = Nothing

        ''' <summary>[N002] 品名 </summary>
        <XmlElement("N002", Order:=2)> _
        Public Str_HinName As String = Nothing                         '品名

        ''' <summary>[N003] クール </summary>
        <XmlElement("N003", Order:=3)> _
        Public Str_Cool As String = Nothing                         'クール

        ''' <summary>[N990] 備考 </summary>
        <XmlElement("N990", Order:=990)> _
        Public Str_Memo As String = Nothing

        ''' <summary>[N999] 有効/無効 </summary>
        <XmlElement("N999", Order:=999)> _
        Public Int_UseKind As Integer = 0

        ''' <summary> [LINKPARENTID] 連動データID </summary>
        <XmlElement("LPID", Order:=1000)> _
        Public Int64_LinkDataParentID As Long

        ''' <summary>
        ''' GTKIND starts at 20 to match GT020. This record has only No, name and cool fields before
        ''' the shared tail of N990, N999, LPID and INPUTDATE.
        ''' </summary>
        <XmlElement("INPUTDATE", Order:=1001)> _
        Public Date_DataInputLastDay As System.DateTime

        ''' <summary>
        '''  Deep Copyします
        ''' </summary>
        ''' <returns>コピーした結果のクラス状態</returns>
        ''' <remarks></remarks>
        Public Function Clone() As NSDSystemTable.NSDTbl_GoodsGaldenexInfo
            ' Member-wise copy. It is independent only while no field of reference type other than
            ' String is added.
            Return DirectCast(MemberwiseClone(), NSDSystemTable.NSDTbl_GoodsGaldenexInfo)
        End Function
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Forwards to the typed Clone.
            Return Me.Clone
        End Function

    End Class

    ''' <summary>
    ''' 商品種別 佐川(21)
    ''' <para>繰り返し定義フォーマットクラス</para>
    ''' </summary>
    ''' <remarks></remarks>
    <XmlRoot("GT021")> _
	Public Class NSDTbl_GoodsSagawaInfo
		Implements ICloneable


        ''' <summary>[GTKIND] 商品種別</summary>
        <XmlElement("GTKIND", Order:=0)> _
        Public Int_GoodsKind As Integer = 21

        ''' <summary>[N001] No</summary>
        <XmlElement("N001", Order:=1)> _
        Public Str_No As String = Nothing

        ''' <summary>[N002] 品名 </summary>
        <XmlElement("N002", Order:=2)> _
        Public Str_HinName As String = Nothing                         '品名

        ''' <summary>[N003] 輸送物名 </summary>
        <XmlElement("N003", Order:=3)> _
        Public Str_Waremono As String = Nothing                         '輸送物名

        ''' <summary>[N004] 精密機器 </summary>
        <XmlElement("N004", Order:=4)> _
        Public Str_Seimitu As String = Nothing                            '精密機器

        ''' <summary>[N005] 食品 </summary>
        <XmlElement("N005", Order:=5)> _
        Public Str_Syokuhin As String = Nothing                         '食品

        ''' <summary>[N006] その他 </summary>
        <XmlElement("N006", Order:=6)> _
        Public Str_Sonota As String = Nothing                     'その他

        ''' <summary>[N007] クール </summary>
        <XmlElement("N007", Order:=7)> _
        Public Str_Cool As String = Nothing                     'クール

        ''' <summary>[N008] 用量区分 </summary>
        <XmlElement("N008", Order:=8)> _
        Public Str_YouryouKbn As String = Nothing                           '用量区分

        ''' <summary>[N009] 用量 </summary>
        <XmlElement("N009", Order:=9)> _
        Public Str_Youryou As String = Nothing                           '用量

        ''' <summary>[N990] 備考 </summary>
        <XmlElement("N990", Order:=990)> _
        Public Str_Memo As String = Nothing

        ''' <summary>[N999] 有効/無効 </summary>
        <XmlElement("N999", Order:=999)> _
        Public Int_UseKind As Integer = 0

        ''' <summary> [LINKPARENTID] 連動データID </summary>
        <XmlElement("LPID", Order:=1000)> _
        Public Int64_LinkDataParentID As Long

        ''' <summary>
        ''' GTKIND starts at 21 to match GT021. Order 1001 keeps INPUTDATE behind LPID, so the
        ''' shared tail is written in the same sequence as in the other goods records.
        ''' </summary>
        <XmlElement("INPUTDATE", Order:=1001)> _
        Public Date_DataInputLastDay As System.DateTime

        ''' <summary>
        '''  Deep Copyします 
        ''' </summary>
        ''' <returns>コピーした結果のクラス状態</returns>
        ''' <remarks></remarks>
        Public Function Clone() As NSDSystemTable.NSDTbl_GoodsSagawaInfo
            ' All fields are strings or value types, so this copy shares nothing mutable with the
            ' original.
            Return DirectCast(MemberwiseClone(), NSDSystemTable.NSDTbl_GoodsSagawaInfo)
        End Function
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Forwards to the typed Clone for ICloneable callers.
            Return Me.Clone
        End Function

    End Class

    ''' <summary>
    ''' 商品種別 西濃(22)
    ''' <para>繰り返し定義フォーマットクラス</para>
    ''' </summary>
    ''' <remarks></remarks>
    <XmlRoot("GT022")> _
	Public Class NSDTbl_GoodsSeinouInfo

		Implements ICloneable

        ''' <summary>[GTKIND] 商品種別</summary>
        <XmlElement("GTKIND", Order:=0)> _
        Public Int_GoodsKind As Integer = 22

        ''' <summary>[N001] No</summary>
        <XmlElement("N001", Order:=1)> _
        Public Str_No As String = Nothing

        ''' <summary>[N002] 品名 </summary>
        <XmlElement("N002", Order:=2)> _
        Public Str_HinName As String = Nothing                         '品名

        ''' <summary>[N990] 備考 </summary>
        <XmlElement("N990", Order:=990)> _
        Public Str_Memo As String = Nothing

        ''' <summary>[N999] 有効/無効 </summary>
        <XmlElement("N999", Order:=999)> _
        Public Int_UseKind As Integer = 0

        ''' <summary> [LINKPARENTID] 連動データID </summary>
        <XmlElement("LPID", Order:=1000)> _
        Public Int64_LinkDataParentID As Long

        ''' <summary>
        ''' GTKIND starts at 22 to match GT022. This is the smallest goods record, with only No and
        ''' name ahead of the shared tail.
        ''' </summary>
        <XmlElement("INPUTDATE", Order:=1001)> _
        Public Date_DataInputLastDay As System.DateTime

        ''' <summary>
        '''  Deep Copyします
        ''' </summary>
        ''' <returns>コピーした結果のクラス状態</returns>
        ''' <remarks></remarks>
        Public Function Clone() As NSDSystemTable.NSDTbl_GoodsSeinouInfo
            ' Member-wise copy, which is complete while every field is a string or value type.
            Return DirectCast(MemberwiseClone(), NSDSystemTable.NSDTbl_GoodsSeinouInfo)
        End Function
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Forwards to the typed Clone.
            Return Me.Clone
        End Function

    End Class

    ''' <summary>
    ''' 商品種別 郵便局(23)
    ''' <para>繰り返し定義フォーマットクラス</para>
    ''' </summary>
    ''' <remarks></remarks>
    <XmlRoot("GT023")> _
	Public Class NSDTbl_GoodsYubinInfo

		Implements ICloneable

        ''' <summary>[GTKIND] 商品種別</summary>
        <XmlElement("GTKIND", Order:=0)> _
        Public Int_GoodsKind As Integer = 23

        ''' <summary>[N001] No</summary>
        <XmlElement("N001", Order:=1)> _
        Public Str_No As String = Nothing

        ''' <summary>[N002] 品番 </summary>
        <XmlElement("N002", Order:=2)> _
        Public Str_HinBan As String = Nothing                         '品番

        ''' <summary>[N003] 品名 </summary>
        <XmlElement("N003", Order:=3)> _
        Public Str_HinName As String = Nothing                         '品名

        ''' <summary>[N004] カラー </summary>
        <XmlElement("N004", Order:=4)> _
        Public Str_Color As String = Nothing                            'カラー

        ''' <summary>[N005] サイズ </summary>
        <XmlElement("N005", Order:=5)> _
        Public Str_Size As String = Nothing                         'サイズ

        ''' <summary>[N006] クール </summary>
        <XmlElement("N006", Order:=6)> _
        Public Str_Cool As String = Nothing                     'クール

        ''' <summary>[N007] 輸送物 </summary>
        <XmlElement("N007", Order:=7)> _
        Public Str_Waremono As String = Nothing                     '輸送物

        ''' <summary>[N008] 生物 </summary>
        <XmlElement("N008", Order:=8)> _
        Public Str_Namamono As String = Nothing                           '生物

        ''' <summary>[N009] ビン </summary>
        <XmlElement("N009", Order:=9)> _
        Public Str_Bin As String = Nothing                           'ビン

        ''' <summary>[N010] 逆さま厳禁 </summary>
        <XmlElement("N010", Order:=10)> _
        Public Str_Sakasama As String = Nothing                           '逆さま厳禁

        ''' <summary>[N011] 下積み厳禁 </summary>
        <XmlElement("N011", Order:=11)> _
        Public Str_Shitazumi As String = Nothing                           '下積み厳禁

        ''' <summary>[N012] セキュリティー </summary>
        <XmlElement("N012", Order:=12)> _
        Public Str_Security As String = Nothing                           'セキュリティー

        ''' <summary>[N990] 備考 </summary>
        <XmlElement("N990", Order:=990)> _
        Public Str_Memo As String = Nothing

        ''' <summary>[N999] 有効/無効 </summary>
        <XmlElement("N999", Order:=999)> _
        Public Int_UseKind As Integer = 0

        ''' <summary> [LINKPARENTID] 連動データID </summary>
        <XmlElement("LPID", Order:=1000)> _
        Public Int64_LinkDataParentID As Long

        ''' <summary>
        ''' GTKIND starts at 23 to match GT023. Here N002 is the item number and N003 the name, the
        ''' reverse of the sports record, so the same tag does not carry the same field across goods
        ''' types.
        ''' </summary>
        <XmlElement("INPUTDATE", Order:=1001)> _
        Public Date_DataInputLastDay As System.DateTime

        ''' <summary>
        '''  Deep Copyします
        ''' </summary>
        ''' <returns>コピーした結果のクラス状態</returns>
        ''' <remarks></remarks>
        Public Function Clone() As NSDSystemTable.NSDTbl_GoodsYubinInfo
            ' All fields are strings or value types, so the member-wise copy is independent of the
            ' original.
            Return DirectCast(MemberwiseClone(), NSDSystemTable.NSDTbl_GoodsYubinInfo)
        End Function
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Forwards to the typed Clone.
            Return Me.Clone
        End Function

    End Class

#End Region

#Region "その他"
    ''' <summary>
    ''' 汎用 御届け先
    ''' <para>繰り返し定義フォーマットクラス - OT 御届け先</para>
    ''' </summary>
    ''' <remarks></remarks>
    <XmlRoot("Ot")> _
	Public Class NSDTbl_OtodokeInfo
		Implements ICloneable

        ''' <summary> [LINKPARENTID] 連動データID </summary>
        <XmlElement("N000", Order:=0)> _
        Public Int64_CustomerLinkID As Long = -1

        ''' <summary>[N001] No</summary>
        <XmlElement("N001", Order:=1)> _
        Public Str_No As String = Nothing

        ''' <summary>[N002] 名称 </summary>
        <XmlElement("N002", Order:=2)> _
        Public Str_Name As String = Nothing                         '名称

        ''' <summary>[N003] 名称かな </summary>
        <XmlElement("N003", Order:=3)> _
        Public Str_KanaName As String = Nothing                            '名称かな

        ''' <summary>[N004] 郵便番号 </summary>
        <XmlElement("N004", Order:=4)> _
        Public Str_ZipCode As String = Nothing                         '郵便番号

        ''' <summary>[N005] 住所 </summary>
        <XmlElement("N005", Order:=5)> _
        Public Str_Address As String = Nothing                     '住所

        ''' <summary>[N006] TEL1 </summary>
        <XmlElement("N006", Order:=6)> _
        Public Str_Tel_1 As String = Nothing                     'TEL1

        ''' <summary>[N007] TEL2 </summary>
        <XmlElement("N007", Order:=7)> _
        Public Str_Tel_2 As String = Nothing                           'TEL2

        ''' <summary>[N008] E-Mail </summary>
        <XmlElement("N008", Order:=8)> _
        Public Str_EMail As String = Nothing                           'E-Mail

        ''' <summary>[N009] 摘要 </summary>
        <XmlElement("N009", Order:=9)> _
        Public Str_Memo As String = Nothing

        ''' <summary>[N999] 有効/無効 </summary>
        <XmlElement("N999", Order:=999)> _
        Public Int_UseKind As Integer = 0

        ''' <summary>
        ''' This record has no LPID, so INPUTDATE takes Order 1000 here instead of 1001. The link ID
        ''' is written first as N000 and holds -1, not 0, until it is set.
        ''' </summary>
        <XmlElement("INPUTDATE", Order:=1000)> _
        Public Date_DataInputLastDay As System.DateTime

        ''' <summary>
        '''  Deep Copyします
        ''' </summary>
        ''' <returns>コピーした結果のクラス状態</returns>
        ''' <remarks></remarks>
        Public Function Clone() As NSDSystemTable.NSDTbl_OtodokeInfo
            ' The copy keeps the link ID, including the -1 default, so a copied destination points
            ' at the same parent until the ID is changed.
            Return DirectCast(MemberwiseClone(), NSDSystemTable.NSDTbl_OtodokeInfo)
        End Function
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Forwards to the typed Clone.
            Return Me.Clone
        End Function

    End Class

    ''' <summary>
    ''' 汎用 PB
    ''' <para>繰り返し定義フォーマットクラス - PB</para>
    ''' </summary>
    ''' <remarks></remarks>
    <XmlRoot("PB")> _
	Public Class NSDTbl_PBInfo
		Implements ICloneable

        ''' <summary>[N001] No</summary>
        <XmlElement("N001", Order:=1)> _
        Public Str_No As String = Nothing

        ''' <summary>[N002] 会社名 </summary>
        <XmlElement("N002", Order:=2)> _
        Public Str_Name As String = Nothing                         '会社名

        ''' <summary>[N003] 担当者名 </summary>
        <XmlElement("N003", Order:=3)> _
        Public Str_PersonalName As String = Nothing                            '担当者名

        ''' <summary>[N004] 担当者かな </summary>
        <XmlElement("N004", Order:=4)> _
        Public Str_KanaName As String = Nothing                         '担当者かな

        ''' <summary>[N005] 郵便番号 </summary>
        <XmlElement("N005", Order:=5)> _
        Public Str_ZipCode As String = Nothing                     '郵便番号

        ''' <summary>[N006] 住所1 </summary>
        <XmlElement("N006", Order:=6)> _
        Public Str_Address_1 As String = Nothing                     '住所1

        ''' <summary>[N007] 住所2 </summary>
        <XmlElement("N007", Order:=7)> _
        Public Str_Address_2 As String = Nothing                           '住所2

        ''' <summary>[N008] TEL1 </summary>
        <XmlElement("N008", Order:=8)> _
        Public Str_Tel_1 As String = Nothing                           'TEL1

        ''' <summary>[N009] TEL2 </summary>
        <XmlElement("N009", Order:=9)> _
        Public Str_Tel_2 As String = Nothing

        ''' <summary>[N010] TEL3 </summary>
        <XmlElement("N010", Order:=10)> _
        Public Str_Tel_3 As String = Nothing

        ''' <summary>[N011] 業種 </summary>
        <XmlElement("N011", Order:=15)> _
        Public Str_Gyousyu As String = Nothing

        ''' <summary>[N012] DE出場所NO </summary>
        <XmlElement("N012", Order:=16)> _
        Public Str_DE_Place_No As String = Nothing

        ''' <summary>[N013] 回収No </summary>
        <XmlElement("N013", Order:=17)> _
        Public Str_Collection_No As String = Nothing

        ''' <summary>[N014] 分類1 </summary>
        <XmlElement("N014", Order:=11)> _
        Public Str_Bunrui1 As String = Nothing

        ''' <summary>[N015] URL </summary>
        <XmlElement("N015", Order:=12)> _
        Public Str_URL As String = Nothing

        ''' <summary>[N016] E-MAIL </summary>
        <XmlElement("N016", Order:=13)> _
        Public Str_EMail As String = Nothing

        ''' <summary>[N017] 摘要 </summary>
        <XmlElement("N017", Order:=14)> _
        Public Str_Memo As String = Nothing

        ''' <summary>[N999] 有効/無効 </summary>
        <XmlElement("N999", Order:=999)> _
        Public Int_UseKind As Integer = 0

        ''' <summary>
        ''' Elements are written in Order sequence, not tag sequence. That gives N001 to N010, then
        ''' N014 to N017 (Order 11 to 14), then N011 to N013 (Order 15 to 17), then N999 and
        ''' INPUTDATE. Changing any Order value changes the written element sequence.
        ''' </summary>
        <XmlElement("INPUTDATE", Order:=1000)> _
        Public Date_DataInputLastDay As System.DateTime

        ''' <summary>
        '''  Deep Copyします
        ''' </summary>
        ''' <returns>コピーした結果のクラス状態</returns>
        ''' <remarks></remarks>
        Public Function Clone() As NSDSystemTable.NSDTbl_PBInfo
            ' Member-wise copy. Every field is a string or value type, so the copy is independent.
            Return DirectCast(MemberwiseClone(), NSDSystemTable.NSDTbl_PBInfo)
        End Function
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Forwards to the typed Clone.
            Return Me.Clone
        End Function


    End Class

#End Region

#Region "追加分"
    ''' <summary>
	''' 汎用 担当者
	''' <para>繰り返し定義フォーマットクラス - TANTOUSYA 担当者</para>
	''' </summary>
	''' <remarks></remarks>
	Public Class NSDTbl_Tantousya
		Implements ICloneable


		''' <summary>[N001] No</summary>
		<XmlElement("N001", Order:=0)> _
		Public Str_No As String = Nothing

		''' <summary>[N002] 所属名 </summary>
		<XmlElement("N002", Order:=1)> _
		Public Str_Syozoku As String = Nothing                         '所属名

		''' <summary>[N003] 担当者名 </summary>
		<XmlElement("N003", Order:=2)> _
		Public Str_PersonalName As String = Nothing                            '担当者名

		''' <summary>[N004] 担当者名かな </summary>
		<XmlElement("N004", Order:=3)> _
		Public Str_KanaName As String = Nothing                         '担当者名かな

		''' <summary>[N005] TEL </summary>
		<XmlElement("N005", Order:=4)> _
		Public Str_Tel_1 As String = Nothing                     'TEL

		''' <summary>[N006] 分類1 </summary>
		<XmlElement("N006", Order:=5)> _
		Public Str_Bunrui1 As String = Nothing                     '分類

		''' <summary>[N007] 摘要 </summary>
		<XmlElement("N007", Order:=6)> _
		Public Str_Memo As String = Nothing                     '摘要

		''' <summary>[N999] 有効/無効 </summary>
		<XmlElement("N999", Order:=999)> _
		Public Int_UseKind As Integer = 0

		''' <summary>
		''' This class has no XmlRoot. When serialized as the root object, its element is therefore
		''' named after the class, unlike the goods records with their fixed GTnnn tags. Order
		''' starts at 0 here, and N999 and INPUTDATE follow at 999 and 1000.
		''' </summary>
		<XmlElement("INPUTDATE", Order:=1000)> _
		Public Date_DataInputLastDay As System.DateTime

		''' <summary>
		'''  Deep Copyします
		''' </summary>
		''' <returns>コピーした結果のクラス状態</returns>
		''' <remarks></remarks>
		Public Function Clone() As NSDSystemTable.NSDTbl_Tantousya
			' Member-wise copy. The copy is independent while all fields remain strings or value
			' types.
			Return DirectCast(MemberwiseClone(), NSDSystemTable.NSDTbl_Tantousya)
		End Function
		Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
			' Forwards to the typed Clone.
			Return Me.Clone
		End Function

	End Class

	''' <summary>
	'''  車両
	''' <para>繰り返し定義フォーマットクラス - SYARYOU 車両</para>
	''' </summary>
	''' <remarks></remarks>
	Public Class NSDTbl_Syaryou

		Implements ICloneable


		''' <summary>[N001] No</summary>
		<XmlElement("N001", Order:=0)> _
		Public Str_No As String = Nothing

		''' <summary>[N002] 車両登録NO </summary>
		<XmlElement("N002", Order:=1)> _
		Public Str_SyaryouBangou As String = Nothing                         '車両登録NO

		''' <summary>[N003] 車種 </summary>
		<XmlElement("N003", Order:=2)> _
		Public Str_Syasyu As String = Nothing                            '車種

		''' <summary>[N004] 車種No </summary>
		<XmlElement("N004", Order:=3)> _
		Public Str_SyasyuNo As Integer = Nothing                            '車種No

		''' <summary>[N005] 分類1 </summary>
		<XmlElement("N005", Order:=4)> _
		Public Str_Bunrui1 As String = Nothing                     '分類

		''' <summary>[N006] 摘要 </summary>
		<XmlElement("N006", Order:=5)> _
		Public Str_Memo As String = Nothing                     '摘要

		''' <summary>[N999] 有効/無効 </summary>
		<XmlElement("N999", Order:=999)> _
		Public Int_UseKind As Integer = 0

		''' <summary>
		''' There is no XmlRoot, so the root element name falls back to the class name. N004 is
		''' declared as Integer, so its Nothing initializer stores 0, and it is written as a number,
		''' not an empty element.
		''' </summary>
		<XmlElement("INPUTDATE", Order:=1000)> _
		Public Date_DataInputLastDay As System.DateTime

		''' <summary>
		'''  Deep Copyします
		''' </summary>
		''' <returns>コピーした結果のクラス状態</returns>
		''' <remarks></remarks>
		Public Function Clone() As NSDSystemTable.NSDTbl_Syaryou
			' Member-wise copy. All fields are strings or value types, so nothing mutable is
			' shared.
			Return DirectCast(MemberwiseClone(), NSDSystemTable.NSDTbl_Syaryou)
		End Function
		Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
			' Forwards to the typed Clone.
			Return Me.Clone
		End Function


	End Class

	''' <summary>
	'''  荷姿
	''' <para>繰り返し定義フォーマットクラス - NISUGATA 荷姿</para>
	''' </summary>
	''' <remarks></remarks>
	Public Class NSDTbl_Nisugata

		Implements ICloneable


		''' <summary>[N001] No</summary>
		<XmlElement("N001", Order:=0)> _
		Public Str_No As String = Nothing

		''' <summary>[N002] 内容物 </summary>
		<XmlElement("N002", Order:=1)> _
		Public Str_Contents1 As String = Nothing                         '内容物

		''' <summary>[N003] 容器 </summary>
		<XmlElement("N003", Order:=2)> _
		Public Str_Contents2 As String = Nothing                            '容器

		''' <summary>[N004] 分類 </summary>
		<XmlElement("N004", Order:=3)> _
		Public Str_Bunrui1 As String = Nothing                     '分類

		''' <summary>[N005] 摘要 </summary>
		<XmlElement("N005", Order:=4)> _
		Public Str_Memo As String = Nothing                     '摘要

		''' <summary>[N999] 有効/無効 </summary>
		<XmlElement("N999", Order:=999)> _
		Public Int_UseKind As Integer = 0

		''' <summary>
		''' There is no XmlRoot, so the root element name is the class name. Order runs 0 to 4, then
		''' 999 and 1000, and must stay present on every field.
		''' </summary>
		<XmlElement("INPUTDATE", Order:=1000)> _
		Public Date_DataInputLastDay As System.DateTime

		''' <summary>
		'''  Deep Copyします
		''' </summary>
		''' <returns>コピーした結果のクラス状態</returns>
		''' <remarks></remarks>
		Public Function Clone() As NSDSystemTable.NSDTbl_Nisugata
			' Member-wise copy that is independent while every field is a string or value type.
			Return DirectCast(MemberwiseClone(), NSDSystemTable.NSDTbl_Nisugata)
		End Function
		Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
			' Forwards to the typed Clone.
			Return Me.Clone
		End Function

	End Class

	''' <summary>
	'''  廃棄物名称
	''' <para>繰り返し定義フォーマットクラス - HAIKIBUTUNAME 廃棄物名称</para>
	''' </summary>
	''' <remarks></remarks>
	Public Class NSDTbl_HaikibutuName

		Implements ICloneable

		''' <summary>[N001] No</summary>
		<XmlElement("N001", Order:=0)> _
		Public Str_No As String = Nothing

		''' <summary>[N002] 種別名 </summary>
		<XmlElement("N002", Order:=1)> _
		Public Str_Contents1 As String = Nothing                         '種別名

		''' <summary>[N003] 名称その他 </summary>
		<XmlElement("N003", Order:=2)> _
		Public Str_Contents2 As String = Nothing                            '名称その他

		''' <summary>[N004] 分類 </summary>
		<XmlElement("N004", Order:=3)> _
		Public Str_Bunrui1 As String = Nothing                     '分類

		''' <summary>[N005] 摘要 </summary>
		<XmlElement("N005", Order:=5)> _
		Public Str_Memo As String = Nothing                     '摘要

		''' <summary>[N999] 有効/無効 </summary>
		<XmlElement("N999", Order:=999)> _
		Public Int_UseKind As Integer = 0

		''' <summary>
		''' N005 has Order 5 while N004 has 3, leaving 4 unused. Only the relative sequence matters
		''' to XmlSerializer, so the written sequence is still N001 to N005, then N999 and
		''' INPUTDATE.
		''' </summary>
		<XmlElement("INPUTDATE", Order:=1000)> _
		Public Date_DataInputLastDay As System.DateTime

		''' <summary>
		'''  Deep Copyします
		''' </summary>
		''' <returns>コピーした結果のクラス状態</returns>
		''' <remarks></remarks>
		Public Function Clone() As NSDSystemTable.NSDTbl_HaikibutuName
			' Member-wise copy. All fields are strings or value types.
			Return DirectCast(MemberwiseClone(), NSDSystemTable.NSDTbl_HaikibutuName)
		End Function
		Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
			' Forwards to the typed Clone.
			Return Me.Clone
		End Function

	End Class

	''' <summary>
	'''  有害物質
	''' <para>繰り返し定義フォーマットクラス - TOXICSUBSTANCE 有害物質</para>
	''' </summary>
	''' <remarks></remarks>
	Public Class NSDTbl_ToxicSubstance

		Implements ICloneable

		''' <summary>[N001] No</summary>
		<XmlElement("N001", Order:=0)> _
		Public Str_No As String = Nothing

		''' <summary>[N002] 名称 </summary>
		<XmlElement("N002", Order:=1)> _
		Public Str_Contents1 As String = Nothing                         '名称

		''' <summary>[N003] 名称その他 </summary>
		<XmlElement("N003", Order:=2)> _
		Public Str_Contents2 As String = Nothing                            '名称その他

		''' <summary>[N004] 分類 </summary>
		<XmlElement("N004", Order:=3)> _
		Public Str_Bunrui1 As String = Nothing                     '分類

		''' <summary>[N005] 摘要 </summary>
		<XmlElement("N005", Order:=4)> _
		Public Str_Memo As String = Nothing                     '摘要

		''' <summary>[N999] 有効/無効 </summary>
		<XmlElement("N999", Order:=999)> _
		Public Int_UseKind As Integer = 0

		''' <summary>
		''' There is no XmlRoot, so the root element name is the class name. Every field keeps an
		''' Order value, because XmlSerializer rejects a type that mixes ordered and unordered
		''' members.
		''' </summary>
		<XmlElement("INPUTDATE", Order:=1000)> _
		Public Date_DataInputLastDay As System.DateTime

		''' <summary>
		'''  Deep Copyします
		''' </summary>
		''' <returns>コピーした結果のクラス状態</returns>
		''' <remarks></remarks>
		Public Function Clone() As NSDSystemTable.NSDTbl_ToxicSubstance
			' Member-wise copy that is independent while all fields remain strings or value types.
			Return DirectCast(MemberwiseClone(), NSDSystemTable.NSDTbl_ToxicSubstance)
		End Function
		Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
			' Forwards to the typed Clone.
			Return Me.Clone
		End Function

	End Class

	''' <summary>
	'''  処分方法
	''' <para>繰り返し定義フォーマットクラス - DISPOSALMETHOD 処分方法</para>
	''' </summary>
	''' <remarks></remarks>
	Public Class NSDTbl_DisposalMethod

		Implements ICloneable


		''' <summary>[N001] No</summary>
		<XmlElement("N001", Order:=0)> _
		Public Str_No As String = Nothing

		''' <summary>[N002] 種別 </summary>
		<XmlElement("N002", Order:=1)> _
		Public Str_Contents1 As String = Nothing                         '種別

		''' <summary>[N003] 詳細 </summary>
		<XmlElement("N003", Order:=2)> _
		Public Str_Contents2 As String = Nothing                            '詳細

		''' <summary>[N004] 分類 </summary>
		<XmlElement("N004", Order:=3)> _
		Public Str_Bunrui1 As String = Nothing                     '分類

		''' <summary>[N005] 摘要 </summary>
		<XmlElement("N005", Order:=4)> _
		Public Str_Memo As String = Nothing                     '摘要

		''' <summary>[N999] 有効/無効 </summary>
		<XmlElement("N999", Order:=999)> _
		Public Int_UseKind As Integer = 0

		''' <summary>
		''' There is no XmlRoot, so the root element name is the class name. Order runs 0 to 4, then
		''' 999 and 1000, giving N001 to N005, N999, INPUTDATE.
		''' </summary>
		<XmlElement("INPUTDATE", Order:=1000)> _
		Public Date_DataInputLastDay As System.DateTime

		''' <summary>
		'''  Deep Copyします
		''' </summary>
		''' <returns>コピーした結果のクラス状態</returns>
		''' <remarks></remarks>
		Public Function Clone() As NSDSystemTable.NSDTbl_DisposalMethod
			' Member-wise copy. All fields are strings or value types, so the copy shares nothing
			' mutable.
			Return DirectCast(MemberwiseClone(), NSDSystemTable.NSDTbl_DisposalMethod)
		End Function
		Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
			' Forwards to the typed Clone.
			Return Me.Clone
		End Function

	End Class

#End Region


End Class
