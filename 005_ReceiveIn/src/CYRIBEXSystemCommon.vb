''' <summary>
''' Holds a system name, a version split into major, minor and revision strings, and a program name
''' as public fields, each Nothing until a caller assigns it.
''' </summary>
Public Class CYRIBEXSystemCommon
    ' **************************************************************************************************************
    Public SystemName As String            'Systemname
    Public VersionMajorNo As String        'Version
    Public VersionMinorNo As String        'Version
    Public VersionRevisionNo As String     'Version
    Public PGName As String                'プログラム名
    ' **************************************************************************************************************

End Class
