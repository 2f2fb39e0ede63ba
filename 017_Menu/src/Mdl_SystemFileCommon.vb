' Holds module-wide retry count and wait settings for handling file read and write errors.
Imports System.Reflection

Friend Module Mdl_SystemFileCommon
    Public IntPub_FileReadWriteRetryCount As Integer = 5  '执行读写文件时出错的重试次数
    Public IntPub_FileReadWriteRetryTime As Integer = 10  '执行读写文件时出错后重试的等待时间
    ''' <summary>
    ''' 测试使用
    ''' </summary>
    Public Sub setCodePagesEncodingProvider()
    End Sub
End Module
