''' <summary>
''' Holds shared retry count and retry interval settings for file reads and writes.
''' </summary>
Module Mdl_SystemFileCommon

    ''' <summary>ﾘﾄﾗｲ回数</summary>
    Public IntPub_FileReadWriteRetryCount As Integer = 5
    ''' <summary>ﾘﾄﾗｲ間隔</summary>
    Public IntPub_FileReadWriteRetryTime As Integer = 10

    Public Sub setCodePagesEncodingProvider()

    End Sub

End Module
