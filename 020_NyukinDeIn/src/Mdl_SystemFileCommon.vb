''' <summary>
''' Holds shared file read/write retry settings, a count of 5 and a time of 10, that any code in the
''' project can read or change.
''' </summary>
Module Mdl_SystemFileCommon

    Public IntPub_FileReadWriteRetryCount As Integer = 5
    Public IntPub_FileReadWriteRetryTime As Integer = 10

    Public Sub setCodePagesEncodingProvider()
    End Sub


End Module
