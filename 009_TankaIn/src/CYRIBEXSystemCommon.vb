' Plain holder of system name, three version-number parts and program name, all strings.
Imports System

Public Class CYRIBEXSystemCommon
    Public SystemName As String
    Public VersionMajorNo As String
    Public VersionMinorNo As String
    Public VersionRevisionNo As String
    Public PGName As String
End Class
