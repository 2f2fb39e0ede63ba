''' <summary>
''' 入金伝票ヘッダーの項目番号(Int_HeaderTextIndexList の添字)
''' SFrm_NyukinMain_ExControl のヘッダー項目の並び(0:伝票No 1:入金日 2:入金予定日 3:得意先 ...)による
''' </summary>
Public Class NSDDenpyouLinkTextInfo

    Public Enum IntCls_DenpyouLinkTextInfo As Integer
        '伝票発行日(入金日)
        TEXT_INDEX_DENPYOU_HAKKOUBI = 1
    End Enum

End Class
