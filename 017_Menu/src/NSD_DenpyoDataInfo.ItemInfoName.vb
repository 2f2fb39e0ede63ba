Option Explicit On

Partial Public Class NSD_DenpyoDataInfo

    ''' <summary>
    ''' 項目情報の表示名。項目を値に持つ一覧(外部データ取込の項目指定の行など)は、値を文字列にすると項目名になる。
    ''' </summary>
    Partial Public Class ItemInfo

        Public Overrides Function ToString() As String
            ' Name is returned as it stands, with no fallback text, so an unset Name gives no
            ' display text.
            Return Name
        End Function

    End Class

End Class
