Partial Public Class NSD_DenpyoDataInfo

    ''' <summary>
    ''' 旧データ変換で、項目の対応が決まらない時に使う旧データ位置の種類
    ''' (変換側の配列 DataIndex_2(0 To 2) の添字)
    ''' </summary>
    Public Enum NSD_DENPYOU_HEADER_STYLE
        ''' <summary>旧データの項目</summary>
        NSD_DEPYOU_HEADER_STYLE_OLDDATA = 0
        ''' <summary>明細番号</summary>
        NSD_DEPYOU_HEADER_STYLE_MEISAI_NO = 1
        ''' <summary>旧データの項目(内線)</summary>
        NSD_DEPYOU_HEADER_STYLE_OLDDATA_NAISEN = 2
    End Enum

End Class
