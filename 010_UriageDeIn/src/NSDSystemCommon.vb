' Holds a system name, three version number parts and PGName as public string fields, each
' starting as Nothing until a caller assigns it.
Option Strict Off
Option Explicit On
Public Class NSDSystemCommon
    Public SystemName As String = Nothing
    Public VersionMajorNo As String = Nothing
    Public VersionMinorNo As String = Nothing
    Public VersionRevisionNo As String = Nothing
    Public PGName As String = Nothing
End Class
