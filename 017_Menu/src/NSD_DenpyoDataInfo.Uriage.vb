''' <summary>
''' 売上伝票入力(010)の伝票本体の種類と、TypeE伝票のヘッダ・フッタ項目番号
''' </summary>
Partial Public Class NSD_DenpyoDataInfo

    ''' <summary>
    ''' 伝票本体の種類: 伝票テーブルの項目情報(TableCtrlIndex)を引くスタイル番号。
    ''' 売上伝票ヘッダの種類(NSD_URIAGE_DENPYOU_HEADER_KIND)と同じ番号
    ''' </summary>
    Public Enum CYRIBEX_DenpyouBodyType
        ''' <summary>
        ''' Each member takes its number from the matching header kind, so a cast between this enum
        ''' and NSD_URIAGE_DENPYOU_HEADER_KIND keeps the value, and renumbering a header kind
        ''' renumbers the body type too.
        ''' </summary>
        Type_TypeGyousai_Info = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai
        Type_TypeC_Info = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C
        Type_TypeE_Info = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E
        Type_TypeSports_Info = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports
        Type_TypeTurnaroundInfo = NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
    End Enum

    ''' <summary>
    ''' TypeE伝票ヘッダの項目: テーブル上の項目位置(ヘッダパネルのテキスト番号も同じ並び)
    ''' </summary>
    Public Enum NSD_EXCLUSIVE_DENPYOU_HEADER_LARGE_KIND_NO
        ''' <summary>
        ''' Numbers start at 5 and skip 6, so a loop from the first to the last member also visits a
        ''' number that names no member.
        ''' </summary>
        D_CusSel = 5        '得意先区分
        D_Gyousyu = 7       '請求区分(伝票属性)
        D_Sale = 8
        D_Hin = 9
        D_UriKong = 10      '税区分
        D_SeiSel = 11       '請求分類
        D_SyoZei = 12       '消費税計算区分
        D_KazeiSel = 13     '課税区分
        D_Medi = 14
        D_PayHou = 15
        D_PayJou = 16
    End Enum

    ''' <summary>
    ''' TypeE伝票フッタの項目: テーブル上の項目位置(フッタパネルのテキスト番号も同じ並び)
    ''' </summary>
    Public Enum NSD_EXCLUSIVE_DENPYOU_FOOTER_LALGE_KIND_NO
        ''' <summary>
        ''' Footer numbers continue at 17, right after the header's last item 16, so the two enums
        ''' index one table without overlap.
        ''' </summary>
        D_HeadSuu = 17
        D_Nuki = 18
        D_Head_HeadTax_Kin1 = 19
        D_Head_HeadTax_Kin2 = 20
        D_Head_HeadTax_Kin3 = 21
        ''' <summary>
        ''' Number 22 is skipped here, so the footer numbers are not contiguous either.
        ''' </summary>
        D_Head_SeizouKak1 = 23
        D_Head_SeizouKak2 = 24
        D_Head_SeizouKak3 = 25
        D_Head_BaiKaKak1 = 26
        D_Head_BaiKaKak2 = 27
        D_Head_BaiKaKak3 = 28
        D_Head_CusTax1 = 29
        D_Head_CusTax2 = 30
        D_Head_CusTax3 = 31
        D_HeadTotal = 32
    End Enum

End Class
