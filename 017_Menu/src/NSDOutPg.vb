Option Strict Off
Option Explicit On

''' <summary>
''' データの出力（Excel など）で使う情報のクラス
''' 他の部分が使うメンバーは、同じ名前の Partial クラスとして別ファイルに足す。
''' </summary>
Partial Public Class NSDOutPg

    ''' <summary>
    ''' 出力するセルの罫線の種類
    ''' </summary>
    Public Enum NSD_Out_BorderStyle As Integer
        Style_None = 0      '無罫線
        Style_Line = 1      '実線
        Style_HalfLine = 2  '点線
    End Enum

End Class
