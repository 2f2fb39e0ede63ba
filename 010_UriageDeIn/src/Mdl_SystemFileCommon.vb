''' <summary>
''' Retry settings are shared Public fields, so any change applies to every caller.
''' </summary>
Module Mdl_SystemFileCommon

    ''' <summary>
    ''' 共用ファイル再読込・再読込回数変数
    ''' </summary>
    Public IntPub_FileReadWriteRetryCount As Integer = 5

    ''' <summary>
    ''' 共用ファイル再読込・再読込間隔変数
    ''' </summary>
    Public IntPub_FileReadWriteRetryTime As Integer = 10


    ''' <summary>
    ''' CodePagesEncodingProviderの設定（現在は処理なし）
    ''' </summary>
    Public Sub setCodePagesEncodingProvider()

    End Sub

End Module
