''' <summary>
''' Holds five public string fields for a system name, major, minor and revision version numbers and
''' PGName, which the constructor sets to Nothing.
''' </summary>
Public Class CYRIBEXSystemCommon
    Public SystemName As String
    Public VersionMajorNo As String
    Public VersionMinorNo As String
    Public VersionRevisionNo As String
    Public PGName As String

    Public Sub New()
        Me.SystemName = Nothing
        Me.VersionMajorNo = Nothing
        Me.VersionMinorNo = Nothing
        Me.VersionRevisionNo = Nothing
        Me.PGName = Nothing
    End Sub

End Class
