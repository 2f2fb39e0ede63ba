''' <summary>
''' Shares two public integers, defaulting to 5 and 10, that any code in the program can read or
''' reassign.
''' </summary>
Module Mdl_SystemFileCommon
    '檔案讀寫重試次數
    Public IntPub_FileReadWriteRetryCount As Integer = 5
    '檔案讀寫重試間隔時間
    Public IntPub_FileReadWriteRetryTime As Integer = 10


    '檔案操作相關功能
    '設定CodePagesEncoding
    Public Sub setCodePagesEncodingProvider()
    End Sub



End Module
