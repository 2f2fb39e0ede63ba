''' <summary>
''' システムファイルへのアクセス＆各種共通プロシージャー
''' </summary>
''' <remarks>2016年9月18日・新規作成</remarks>
Friend Module Mdl_SystemFileCommon

    ''' <summary>
    ''' ファイル、レジストリー、環境変数の書き込み・読み込み・削除（保存）に失敗時のリトライ回数
    ''' </summary>
    Public IntPub_FileReadWriteRetryCount As Integer = 5

    ''' <summary>
    ''' 書き込み・読み込み・削除（保存）に失敗してから再実行するまでの時間間隔（ミリ秒）
    ''' </summary>
    Public IntPub_FileReadWriteRetryTime As Integer = 10

#Region "システム環境共通"

    ''' <summary>
    ''' Shift-JISコード（.net の標準エンコーディングはUNICODE）を扱う場合の準備用
    ''' </summary>
    Public Sub setCodePagesEncodingProvider()
    End Sub

#End Region

End Module
