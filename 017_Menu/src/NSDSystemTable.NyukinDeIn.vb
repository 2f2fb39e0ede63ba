Partial Public Class NSDSystemTable

    ''' <summary>
    ''' 伝票Noの識別(伝票No情報 Int_DenpyoNoStyle の下位16ビット)
    ''' 入金伝票(020 SFrm_NyukinMain)の伝票No入力時の桁埋めで使う(No_2,No_3 は9桁、その他は8桁)
    ''' </summary>
    Public Enum NSD_DENPYOU_NO_SHIKIBETSU As Integer
        No_Order = 0
        No_1 = 1
        No_2 = 2
        No_orderno = 3
        No_3 = 4
    End Enum


    ''' <summary>
    ''' 電話帳情報(NSDTbl_PBInfo)の使用区分 Int_UseKind
    ''' (020 SFrm_CustomerMain のデバッグ用サンプルデータ作成で使う)
    ''' </summary>
    Public Enum CYRIBEX_USE_KIND As Integer
        K_Usual = 0         '通常
        K_Monthly = 1       '月次
        K_TeisiNew = 2      '停止(新規)
    End Enum

End Class
