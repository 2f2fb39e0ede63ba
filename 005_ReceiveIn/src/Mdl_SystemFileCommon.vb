Imports CYRIBEX.Feeb.Library
Imports System.IO
''' <summary>
''' These public fields are shared and writable by any caller. With the defaults, five attempts
''' sleeping 10 ms each add up to 50 ms of waiting.
''' </summary>
Module Mdl_SystemFileCommon

    Public Sub setCodePagesEncodingProvider()
    End Sub

    'Accessing Data Files: 
    'Specifies how some actions are to be rereading or rewriting the file 
    'when Read/Write action fails or to be deleting after delay  
    'This constants of these scenarios are defined here.

    ''' <summary>
    ''' Number of retries needed when there is some error in Read/Write file handling.
    ''' </summary>
    Public IntPub_FileReadWriteRetryCount As Integer = 5
    ''' <summary> 
    ''' Time in milliseconds for which the thread should sleep after each attempt for Read/Write file handling.
    ''' </summary>
    Public IntPub_FileReadWriteRetryTime As Integer = 10

 
End Module
