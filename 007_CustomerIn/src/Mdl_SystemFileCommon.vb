''' <summary>
''' Shared file read/write retry settings: count 5, time 10.
''' </summary>
Module Mdl_SystemFileCommon

    Public IntPub_FileReadWriteRetryCount As Integer = 5
    Public IntPub_FileReadWriteRetryTime As Integer = 10

    Public Sub setCodePagesEncodingProvider()

    End Sub
End Module
