Option Explicit On

Imports System


Public Class CYRIBEXSystemCommon
    'System Information
    Public SystemName As String = Nothing           'System Name
    ''' <summary>
    ''' Versions are strings that start as Nothing, so check before parsing them as numbers.
    ''' </summary>
    Public VersionMajorNo As String = Nothing       'Version Major No
    Public VersionMinorNo As String = Nothing       'Version Minor No
    Public VersionRevisionNo As String = Nothing    'Version Revision No

    'Program Information
    Public PGName As String = Nothing               'Program Name

End Class
