''' <summary>
''' Holds public, changeable defaults for file read/write retries: five retries, waiting ten
''' milliseconds each.
''' </summary>
Module Mdl_SystemFileCommon
#Region "寫入讀取檔案共用變數"
    Public IntPub_FileReadWriteRetryCount As Integer = 5 '檔案讀寫重試次數
    Public IntPub_FileReadWriteRetryTime As Integer = 10   '檔案讀寫每次等待時間(毫秒)
#End Region

    Public Sub setCodePagesEncodingProvider()
    End Sub

End Module
