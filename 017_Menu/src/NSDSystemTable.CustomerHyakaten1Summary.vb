Partial Public Class NSDSystemTable

    ''' <summary>得意先百貨店情報</summary>
    Partial Public Class NSDSearch_CustomerHyakaten1Info
    End Class


End Class
