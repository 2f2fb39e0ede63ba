''' <summary>
''' 売上伝票入力(010)が伝票番号の桁数を決める伝票番号スタイル(伝票番号情報 Int_DenpyoNoStyle の下位16ビット)
''' </summary>
Partial Public Class NSDSystemTable

    ''' <summary>
    ''' 伝票番号スタイル: 番号スタイル(NSD_DENPYOU_NO_STYLE)と同じく1ビットずつ
    ''' </summary>
    Public Enum CYRIBEXDenpyoNo_Style
        Style_Hyaku = 1
        Style_Sen = 2
        Style_Man = 4
        Style_Juu = 8
        Style_Hyaku11 = 16
    End Enum

End Class
