'*****************************************************************
'* NSDPrintOut の入れ子の型
'*****************************************************************
Partial Public Class NSDPrintOut

    ''' <summary>色・背景スタイルの配列(NSDBorderKind で引く2要素)のうち、線の色の要素</summary>
    Public Enum NSDColorKind As Integer
        ''' <summary>
        ''' Equals NSDBorderKind.Border, so one index picks the line color element.
        ''' </summary>
        StrokeColor = NSDBorderKind.Border      '線（塗り潰しのブラシは Origin）
    End Enum

End Class
