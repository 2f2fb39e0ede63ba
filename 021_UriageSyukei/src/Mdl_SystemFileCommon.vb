' Holds shared retry settings for file reads and writes blocked by folder locks, five tries ten
' milliseconds apart by default.
Imports System.Text

Module Mdl_SystemFileCommon

#Region "ファイル操作再試行関連"
    Public IntPub_FileReadWriteRetryCount As Integer = 5 '再試行回数（フォルダロックによるファイル読込・書込エラーに対して、再試行回数）
    Public IntPub_FileReadWriteRetryTime As Integer = 10 '再試行の間隔（ミリ秒）

#End Region

#Region "System.Text.Encoding.GetEncoding(932)使用用"
    '※外部参照

    Public Sub setCodePagesEncodingProvider()

    End Sub
#End Region


End Module
