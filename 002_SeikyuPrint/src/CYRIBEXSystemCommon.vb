''' <summary>
''' Groups a system name, a three-part version number and a program name as public string fields,
''' each Nothing until assigned.
''' </summary>
Public Class CYRIBEXSystemCommon
    Public SystemName As String = Nothing                       'システム名
    Public VersionMajorNo As String = Nothing                   'メジャー番号
    Public VersionMinorNo As String = Nothing                   'マイナー番号
    Public VersionRevisionNo As String = Nothing                'リビジョン番号
    Public PGName As String = Nothing                           'ソフト名
End Class
