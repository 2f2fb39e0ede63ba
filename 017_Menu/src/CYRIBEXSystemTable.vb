' Keeps state that table-handling code reads and sets, together with fixed maximum lengths for
' code fields. The three public fields have no accessors or checks here, so any caller can replace
' them or leave them Nothing. The constants are grouped by category: customer codes, goods codes,
' other master codes, the sales header and postal codes. Because they are public constants, other
' code can read them directly on the class without creating an instance.
Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "テーブルファイル名"
    ''' <summary>
    ''' Array of CYRIBEXDataFile.NSD_FILE_NO values. As a public array field it is Nothing until
    ''' assigned, and anyone holding a reference can change its elements in place.
    ''' </summary>
    Public IntPub_TableFileNo As CYRIBEXDataFile.NSD_FILE_NO()
#End Region

#Region "画面出力情報リスト"
    ''' <summary>
    ''' The list is an untyped ArrayList, so each element comes back as Object and readers must cast
    ''' it. An element of the wrong type fails only at that cast, not when it is added. The field is
    ''' Nothing until some code creates the list.
    ''' </summary>
    Public ClsPub_OutInfoClassList As ArrayList
#End Region

#Region "登録用アイテム"
    ''' <summary>
    ''' Array of the nested NSDWrite_ItemNames type, reached through the Menu namespace. Like the
    ''' fields above, it is Nothing until assigned.
    ''' </summary>
    Public ClsPub_WriteTableItemListInfo As Menu.NSDSystemTable.NSDWrite_ItemNames()
#End Region

#Region "伝票数関連"
#End Region


#Region "データが入っているのお伝票のデータ種類"
#End Region


#Region "システムテーブルクラス"
#Region "顧客情報サーチクラス"
#Region "基本情報"
#End Region

#Region "届け先一覧"
#End Region

#Region "百貨店１情報"
#End Region

#Region "百貨店２情報"
#End Region

#Region "家具情報"
#End Region

#Region "貸与情報"
#End Region

#Region "業者委託情報"
#End Region

#Region "Typeクレクリ情報"
#End Region

#Region "TypeE情報"
#End Region

#Region "スポーツ情報"
#End Region

#Region "ターンアラウンド情報"
#End Region

#End Region

#Region "商品サーチクラス"
#Region "基本情報"
#End Region

#Region "百貨店１情報"
#End Region

#Region "百貨店２情報"
#End Region

#Region "家具情報"
#End Region

#Region "貸与情報"
#End Region

#Region "業者委託情報"
#End Region

#Region "Typeクレクリ情報"
#End Region

#Region "TypeE情報"
#End Region

#Region "スポーツ情報"
#End Region

#Region "ターンアラウンド情報"
#End Region

#Region "大和情報"
#End Region

#Region "佐川情報"
#End Region

#Region "西濃情報"
#End Region

#Region "ユーパック情報"
#End Region

#End Region

#Region "その他サーチクラス"
#Region "納品先"
#End Region

#Region "PB"
#End Region

#Region "システム担当者"
#End Region

#Region "車両"
#End Region

#Region "荷姿"
#End Region

#Region "廃棄物名称"
#End Region

#Region "有害物質"
#End Region

#Region "処分方法"
#End Region

#Region "種類"
#End Region

#Region "単位"
#End Region

#Region "備考"
#End Region

#Region "業種別"
#End Region

#Region "入金方法"
#End Region

#Region "入金伝票"
#End Region

#Region "入金明細"
#End Region

#Region "采権"
#End Region

#Region "単価"
#End Region

#Region "分類"
#End Region

#End Region

#Region "売上伝票関連"

#Region "ヘッダー"
#Region "売上情報ヘッダークラス"

#End Region
#End Region

#Region "明細"

#Region "明細入力（共通情報）"
#End Region

#Region "明細入力（百貨店１）"
#End Region

#Region "明細入力（百貨店２）"
#End Region

#Region "明細入力（家具）"
#End Region

#Region "明細入力（貸与）"
#End Region

#Region "明細入力（業者委託）"
#End Region

#Region "明細入力（TypeC）"
#End Region

#Region "明細入力（TypeE）"
#End Region

#Region "明細入力（スポーツ）"
#End Region

#Region "明細入力（ターンアラウンド）"
#End Region

#End Region
#End Region

#Region "マニフェスト"
#Region "マニフェスト登録"
#Region "マニフェスト情報クラス"
#End Region


#Region "【材料登録】"
#Region "【材料登録】マニフェスト処分情報"
#End Region


#Region "【材料登録】産業廃棄物A（ノンストップ）"
#End Region

#Region "【材料登録】産業廃棄物A（積替施設）"
#End Region

#Region "【材料登録】建設関連廃棄物データ"
#End Region
#End Region

#End Region
#End Region

#Region "郵便番号"
#End Region

#End Region

#Region "コードカウント"
#Region "顧客情報関連"
    ''' <summary>
    ''' 得意先コードの長さ
    ''' </summary>
    Public Const CstIntPub_CustomerCommonInfo_No_MaxLength As Integer = 10

    ''' <summary>
    ''' 送り状宛名情報のコード 最長(9桁)
    ''' </summary>
    Public Const CstIntPub_CustomerCommonOkurijyoAtenaInfo_No_MaxLength As Integer = 9
    ''' <summary>
    ''' 送り状届け先情報のコード 最長(9桁)
    ''' </summary>
    Public Const CstIntPub_CustomerCommonOkurijyoOtodokeInfo_No_MaxLength As Integer = 9
    ''' <summary>
    ''' 送り状依頼主情報のコード 最長(9桁)
    ''' </summary>
    Public Const CstIntPub_CustomerCommonOkurijyoIrainushiInfo_No_MaxLength As Integer = 9

    ''' <summary>
    ''' Each MaxLength is a Const, so its value is copied into every assembly that uses it at
    ''' compile time. After changing one, rebuild all callers, or they keep the old length. With
    ''' these 8-character limits, a code such as 12345678 fits exactly, and 123456789 is one
    ''' character too long.
    ''' </summary>
    Public Const CstIntPub_CustomerHyakaten1Info_No_MaxLength As Integer = 8
    Public Const CstIntPub_CustomerHyakaten02Info_No_MaxLength As Integer = 8
    Public Const CstIntPub_CustomerKaguInfo_No_MaxLength As Integer = 8
    Public Const CstIntPub_CustomerKashiInfo_No_MaxLength As Integer = 8
    Public Const CstIntPub_CustomerGyousaiInfo_No_MaxLength As Integer = 8
    Public Const CstIntPub_CustomerTypeCInfo_No_MaxLength As Integer = 8
    Public Const CstIntPub_CustomerTypeEInfo_No_MaxLength As Integer = 8
    Public Const CstIntPub_CustomerSportsInfo_No_MaxLength As Integer = 8
    ''' <summary>
    ''' Turnaround allows 9, one more than the 8 used by the business-type customer codes just
    ''' above.
    ''' </summary>
    Public Const CstIntPub_CustomerTurnaroundInfo_No_MaxLength As Integer = 9
    ''' <summary>
    ''' Every limit from here to the end of the customer group is 9, the same as the Okurijyo codes
    ''' documented above.
    ''' </summary>
    Public Const CstIntPub_CustomerGaldenexOtodokeInfo_No_MaxLength As Integer = 9
    Public Const CstIntPub_CustomerGaldenexIrainushiInfo_No_MaxLength As Integer = 9
    Public Const CstIntPub_CustomerGaldenexNouenInfo_No_MaxLength As Integer = 9
    Public Const CstIntPub_CustomerSagawaOtodokeInfo_No_MaxLength As Integer = 9
    Public Const CstIntPub_CustomerSagawaIrainushiInfo_No_MaxLength As Integer = 9
    Public Const CstIntPub_CustomerSeinouOtodokeInfo_No_MaxLength As Integer = 9
    Public Const CstIntPub_CustomerSeinouIrainushiInfo_No_MaxLength As Integer = 9
    Public Const CstIntPub_CustomerYupackOtodokeInfo_No_MaxLength As Integer = 9
    Public Const CstIntPub_CustomerYupackIrainushiInfo_No_MaxLength As Integer = 9
    Public Const CstIntPub_CustomerOtodokeList_No_MaxLength As Integer = 9
#End Region

#Region "商品情報関連"
    ''' <summary>
    ''' Every goods code in this group is limited to 8, including Turnaround, while the customer
    ''' Turnaround code allows 9.
    ''' </summary>
    Public Const CstIntPub_GoodsCommonInfo_No_MaxLength As Integer = 8
    Public Const CstIntPub_GoodsHyakaten1Info_No_MaxLength As Integer = 8
    Public Const CstIntPub_GoodsHyakaten02Info_No_MaxLength As Integer = 8
    Public Const CstIntPub_GoodsKaguInfo_No_MaxLength As Integer = 8
    Public Const CstIntPub_GoodsKashiInfo_No_MaxLength As Integer = 8
    Public Const CstIntPub_GoodsGyousaiInfo_No_MaxLength As Integer = 8
    Public Const CstIntPub_GoodsTypeCInfo_No_MaxLength As Integer = 8
    Public Const CstIntPub_GoodsTypeEInfo_No_MaxLength As Integer = 8
    Public Const CstIntPub_GoodsSportsInfo_No_MaxLength As Integer = 8
    Public Const CstIntPub_GoodsTurnaroundInfo_No_MaxLength As Integer = 8
    Public Const CstIntPub_GoodsGaldenexInfo_No_MaxLength As Integer = 8
    Public Const CstIntPub_GoodsSagawaInfo_No_MaxLength As Integer = 8
    Public Const CstIntPub_GoodsSeinouInfo_No_MaxLength As Integer = 8
    Public Const CstIntPub_GoodsYubinInfo_No_MaxLength As Integer = 8
#End Region

#Region "その他情報関連"
    ''' <summary>
    ''' Most codes in this group allow 10 characters. The exceptions are NyuukinStyle, Nyuukin,
    ''' NyuukinMeisai and Saiken.
    ''' </summary>
    Public Const CstIntPub_OtodokeInfo_No_MaxLength As Integer = 10
    Public Const CstIntPub_PBInfo_No_MaxLength As Integer = 10
    Public Const CstIntPub_Tantousya_No_MaxLength As Integer = 10
    Public Const CstIntPub_Syaryou_No_MaxLength As Integer = 10
    Public Const CstIntPub_Nisugata_No_MaxLength As Integer = 10
    Public Const CstIntPub_HaikibutuName_No_MaxLength As Integer = 10
    Public Const CstIntPub_ToxicSubstance_No_MaxLength As Integer = 10
    Public Const CstIntPub_DisposalMethod_No_MaxLength As Integer = 10
    Public Const CstIntPub_Kind_No_MaxLength As Integer = 10
    Public Const CstIntPub_Unit_No_MaxLength As Integer = 10
    Public Const CstIntPub_Bikou_No_MaxLength As Integer = 10
    Public Const CstIntPub_Gyousyu_No_MaxLength As Integer = 10
    ''' <summary>
    ''' At 3, NyuukinStyle has the shortest limit in the class, so a value like 100 fits and 1000
    ''' does not.
    ''' </summary>
    Public Const CstIntPub_NyuukinStyle_No_MaxLength As Integer = 3
    ''' <summary>
    ''' Nyuukin, NyuukinMeisai and Saiken allow 8, two fewer than the neighbouring codes. Check
    ''' these when sizing shared input fields.
    ''' </summary>
    Public Const CstIntPub_Nyuukin_No_MaxLength As Integer = 8
    Public Const CstIntPub_NyuukinMeisai_No_MaxLength As Integer = 8
    Public Const CstIntPub_Saiken_No_MaxLength As Integer = 8
    Public Const CstIntPub_Tanka_No_MaxLength As Integer = 10
    Public Const CstIntPub_Bunrui_No_MaxLength As Integer = 10
#End Region


#Region "売上関連"
    ''' <summary>
    ''' The sales header code is limited to 8, two fewer than the 10 of the customer common code.
    ''' </summary>
    Public Const CstIntPub_UriageCommonHeader_No_MaxLength As Integer = 8
#End Region

#Region "郵便番号"
    ''' <summary>
    ''' The postal code limit is 8. It is a separate constant, so changing it affects only code that
    ''' reads this one.
    ''' </summary>
    Public Const CstIntPub_ZipCode_No_MaxLength As Integer = 8
#End Region


#End Region

End Class
