''' <summary>
''' Holds public, writable retry settings for failed file reads, a count of 5 and a wait value of
''' 10, plus an encoding-provider setup method whose body is empty.
''' </summary>
Module Mdl_SystemFileCommon

    ''' <summary>データの読込み失敗時のリトライ回数</summary>
    Public IntPub_FileReadWriteRetryCount As Integer = 5

    ''' <summary>データの読込み失敗時のリトライ待機時間(値*1000秒)</summary>
    Public IntPub_FileReadWriteRetryTime As Integer = 10

#Region "ファイル処理 - その他"

    ''' <summary>EncodingProviderの設定を行う</summary>
    ''' <remarks>コードページ固有の情報(shift_jisなど)をEncodingで使うための処理</remarks>
    Public Sub setCodePagesEncodingProvider()
        '無症状のため不使用。System.Text.Encoding.GetEncoding("shift_jis") でとれる。
    End Sub
#End Region

End Module
