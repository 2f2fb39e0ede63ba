Option Strict Off
Option Explicit On

' 項目番号(フィールド番号)の列挙。GetFieldName_～ が IntVal_FieldNo と比べるもの。
' 項目番号は各テーブルの _TextIndex の並びと同じ(項目 N ＝ テキストボックス N)。
Partial Public Class NSDSystemTableWrite

    ''' <summary>売上伝票ヘッダ(スポーツ)の項目番号</summary>
    Private Enum Field_Kind As Integer
        ''' <summary>
        ''' Every member is bound to a header text box index rather than a literal. Inserting or
        ''' moving an entry in NSD_Uriage_Header_Sports_Info_TextIndex therefore renumbers the
        ''' matching member here without any edit, and the listing order in this enum decides no
        ''' value.
        ''' </summary>
        Str_JisyaDenpyouNo = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_JisyaDenpyouNo         '自社伝票№
        Str_CustomerLinkNo = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_CustomerLinkNo         '得意先№
        Str_CustomerName = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_CustomerName             '得意先名
        Str_DenpyouSubKind = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_DenpyouSubKind         '伝票種類
        Str_AitesakiDenpyouNo = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_AitesakiDenpyouNo   '伝票番号
        ''' <summary>
        ''' The Date_, Int_ and Int64_ prefixes do not change the member's type. Every member, like
        ''' the Str_ ones, is an Integer field number taken from the header index.
        ''' </summary>
        Date_Day01 = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_Day01                         '年月日
        Str_TokuisakiName = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TokuisakiName
        Str_Title_Field_A = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_Title_Field_A
        Str_Contens_Field_A = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_Contens_Field_A
        Str_TorihikisakiCode = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TorihikisakiCode
        Str_TorihikisakiName = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TorihikisakiName
        Str_OkuriBikou = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_OkuriBikou
        Str_UnsouHouhou = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_UnsouHouhou
        Str_Field_d = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_Field_d
        Str_Syogakari = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_Syogakari
        Str_TotalSuu = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TotalSuu
        Str_Untin = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_Untin
        Str_UntinKbn = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_UntinKbn
        Str_TotalKin = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TotalKin
        Str_TotalTax = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TotalTax
        Str_Total = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_Total
        Date_SeikyuDay = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_SeikyuDay                 '請求日
        ''' <summary>
        ''' The three cost tax amounts and three sale tax amounts have similarly named members in
        ''' both detail enums below. Each enum draws on its own table's index, so those members may
        ''' hold different numbers in each enum.
        ''' </summary>
        Str_TaxGenkaKin1 = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TaxGenkaKin1
        Str_TaxGenkaKin2 = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TaxGenkaKin2
        Str_TaxGenkaKin3 = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TaxGenkaKin3
        Str_TaxBaikaKin1 = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TaxBaikaKin1
        Str_TaxBaikaKin2 = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TaxBaikaKin2
        Str_TaxBaikaKin3 = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_TaxBaikaKin3
        Str_DenpyouPrint = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_DenpyouPrint
        Int_DenpyouWriteStyle = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_DenpyouWriteStyle
        Int64_MeisaiID = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_MeisaiID
        Date_DataInputLastDay = NSD_Uriage_Header_Sports_Info_TextIndex.Txt_DataInputLastDay
    End Enum

    ''' <summary>売上伝票明細(スポーツ)の項目番号</summary>
    Private Enum Uriage_Meisai_Sports As Integer
        ''' <summary>
        ''' The Column_ names here repeat in Uriage_Meisai_Turnaround, so code must qualify them
        ''' with the enum name. Column_GYONO of one enum and Column_GYONO of the other are separate
        ''' members whose numbers come from different index enums.
        ''' </summary>
        Column_DATAMAGAKI_LINKNO = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_DAtamagaki_LinkNo  '伝票ID
        Column_GYONO = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_GyouNo                         '行番号
        Column_GOODS_LINKNO = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Goods_LinkNo            '商品№
        Column_HINNAME = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_HinName
        Column_HINBAN = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_HinBan
        ''' <summary>
        ''' Sizes and quantities are listed as four size-then-quantity pairs. Only the index values,
        ''' not this listing order, decide each member's number.
        ''' </summary>
        Column_SIZE1 = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Size1
        Column_SUU1 = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Suu1
        Column_SIZE2 = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Size2
        Column_SUU2 = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Suu2
        Column_SIZE3 = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Size3
        Column_SUU3 = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Suu3
        Column_SIZE4 = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Size4
        Column_SUU4 = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Suu4
        Column_TOTALSUU = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TotalSuu
        Column_KIKAKU = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Kikaku
        Column_UNIT = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Unit
        Column_SPACE = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Space
        Column_TANKA = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Tanka
        Column_KIN = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Kin
        Column_BIKOU = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Bikou
        Column_TAX_GENKAKIN1 = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxGenkaKin1
        Column_TAX_GENKAKIN2 = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxGenkaKin2
        Column_TAX_GENKAKIN3 = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxGenkaKin3
        Column_TAX_BAIKAKIN1 = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxBaikaKin1
        Column_TAX_BAIKAKIN2 = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxBaikaKin2
        Column_TAX_BAIKAKIN3 = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_TaxBaikaKin3
        Column_MEMO = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Memo
        ''' <summary>
        ''' Column_DATAINPUT_LASTDAY is listed last here, as it is in the turnaround enum and as
        ''' Date_DataInputLastDay is in the header. Because the values come from the index enums,
        ''' being last does not by itself make it the highest number.
        ''' </summary>
        Column_DATAINPUT_LASTDAY = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_DataInputLastDay
    End Enum

    ''' <summary>売上伝票明細(ターンアラウンド)の項目番号</summary>
    Private Enum Uriage_Meisai_Turnaround As Integer
        ''' <summary>
        ''' Compared with the sports detail enum, this one has a single Column_SIZE and Column_SUU
        ''' and adds cost and sale unit prices and amounts. Members that share a name with the
        ''' sports enum still take their numbers from the turnaround index.
        ''' </summary>
        Column_DATAMAGAKI_LINKNO = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_DAtamagaki_LinkNo
        Column_GYONO = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_GyouNo
        Column_GOODS_LINKNO = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Goods_LinkNo
        Column_HINNAME = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_HinName
        Column_KIKAKU = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Kikaku
        Column_GOODSCODE = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_GoodsCode
        Column_COLOR = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Color
        Column_IRISUU = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_IriSuu
        Column_SIZE = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Size
        Column_CASESUU = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_CaseSuu
        Column_UNIT = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Unit
        Column_TEISEI_SUU = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TeiseiSuu
        Column_SUU = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Suu
        Column_HIKIAI = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Hikiai
        Column_KBN = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_KBN
        Column_GENKATANKA = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_GenkaTanka
        Column_GENKAKIN = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_GenkaKin
        Column_TEISEIGENKAKIN = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TeiseiGenkaKin
        Column_BaikaTanka = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_BaikaTanka
        Column_BAIKAKIN = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_BaikaKin
        Column_TEISEIBAIKAKIN = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TeiseiBaikaKin
        Column_BIKOU = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Bikou
        Column_TAX_GENKAKIN1 = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxGenkaKin1
        Column_TAX_GENKAKIN2 = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxGenkaKin2
        Column_TAX_GENKAKIN3 = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxGenkaKin3
        Column_TAX_BAIKAKIN1 = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxBaikaKin1
        Column_TAX_BAIKAKIN2 = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxBaikaKin2
        Column_TAX_BAIKAKIN3 = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxBaikaKin3
        Column_MEMO = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Memo
        Column_DATAINPUT_LASTDAY = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_DataInputLastDay
    End Enum

    ''' <summary>商品(共通)テーブルの項目番号(明細の商品№の連動先)</summary>
    Private Enum Goods As Integer
        ''' <summary>
        ''' Goods has one member, the number field of the common goods index, which is the field a
        ''' detail line's goods number links to.
        ''' </summary>
        Column_GOODS_LINKID = CYRIBEX_GoodsCommonInfo_TextIndex.Txt_No                         '商品№
    End Enum

    ''' <summary>得意先(共通)テーブルの項目番号(伝票ヘッダの得意先の連動先)</summary>
    Private Enum SysTbl_Jdn_Pos As Integer
        ''' <summary>
        ''' SysTbl_Jdn_Pos, StrNo and KEI_TOKUISAKI all take Txt_No and Txt_RName from the common
        ''' customer index. Their first members are equal, their second members are equal, and a
        ''' change to that index moves all three together.
        ''' </summary>
        TokuisakiNo = NSD_CustomerCommonInfo_TextIndex.Txt_No                              '得意先№
        TokuisakiName = NSD_CustomerCommonInfo_TextIndex.Txt_RName                         '得意先名(略称)
    End Enum

    ''' <summary>得意先(共通)テーブルの項目番号(ターンアラウンドのヘッダの連動先)</summary>
    Private Enum StrNo As Integer
        ''' <summary>
        ''' CustorName holds the value of Txt_No, the customer number field, and CustorRyakuName
        ''' holds the value of Txt_RName.
        ''' </summary>
        CustorName = NSD_CustomerCommonInfo_TextIndex.Txt_No                               '得意先№
        CustorRyakuName = NSD_CustomerCommonInfo_TextIndex.Txt_RName                       '得意先名(略称)
    End Enum

    ''' <summary>得意先(共通)テーブルの項目番号(業際のヘッダの連動先)</summary>
    Private Enum KEI_TOKUISAKI As Integer
        T = NSD_CustomerCommonInfo_TextIndex.Txt_No                                        '得意先№
        NM = NSD_CustomerCommonInfo_TextIndex.Txt_RName                                    '得意先名(略称)
    End Enum

    ''' <summary>お届け先テーブルの項目番号(業際のヘッダのお届け先の連動先)</summary>
    Private Enum TOKUISAKI_OTODOKE As Integer
        ''' <summary>
        ''' The Gyousai customer method in this class links its delivery code, name and address to
        ''' Tbl_OtodokeInfo with the literals 1, 2 and 5 rather than these members. A change to
        ''' NSD_OtodokeInfo_TextIndex updates CD, NM and ADD3 but leaves those literals as they are.
        ''' </summary>
        CD = NSD_OtodokeInfo_TextIndex.Txt_No                                              'お届先コード
        NM = NSD_OtodokeInfo_TextIndex.Txt_Name                                            'お届先名
        ADD3 = NSD_OtodokeInfo_TextIndex.Txt_Address                                       'お届先住所
    End Enum

    ''' <summary>
    ''' 伝票の大分類番号(NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO と同じ番号)。
    ''' 大分類ごとの伝票明細移動情報の配列の上限に使う。
    ''' </summary>
    Private Enum NSD_DENPYOU_STYLE_NO As Integer
        ''' <summary>
        ''' With MAX_Index itself as the upper bound, a VB array declared this way gets indices 0
        ''' through MAX_Index. For example, a MAX_Index of 5 gives six slots.
        ''' </summary>
        STYLE_Manifest_Galdenex_ShukkaraiIraisyo = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.MAX_Index   '最後の大分類
    End Enum

End Class

Partial Public Class NSDSystemTable

    ''' <summary>マニフェスト伝票一覧(出力)の項目の並び(0 から連番)</summary>
    Private Enum Enum_NSDOut_Upd_ManifestDenpyou As Integer
        ''' <summary>
        ''' Only the first member is given a value, and each later one is one more than the one
        ''' before. So Num_GrantDay is 1 and Num_DataInputLastTime is 5, and inserting a member
        ''' shifts every member after it.
        ''' </summary>
        Num_No = 0                          '自社伝票№
        Num_GrantDay                        '交付年月日
        Num_GrantNo                         '交付番号
        Num_GrantTantousya_LinkNo           '交付担当者№
        Num_DataInputLastDay                '更新日
        Num_DataInputLastTime               '更新日時
    End Enum

    ''' <summary>検索キーデータの内部検索スタイル(SearchKeyDataStyle の値。NSD_SEARCH_DATA_STYLE と同じ番号)</summary>
    Private Enum ENm_SearchKeyDataInsideSearchStyle As Integer
        ''' <summary>
        ''' The value is whatever STYLE_NORMAL holds in NSDDataFile.NSD_SEARCH_DATA_STYLE, so the
        ''' two stay equal if that value changes.
        ''' </summary>
        Style_ItemName_Match = NSDDataFile.NSD_SEARCH_DATA_STYLE.STYLE_NORMAL               '項目の値のまま
    End Enum

End Class
