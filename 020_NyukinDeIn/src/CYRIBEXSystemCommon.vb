''' <summary>
''' Holds shared system identity values as public fields (the system name, the version split into
''' major, minor and revision strings, and the program name), which callers fill in after
''' construction.
''' </summary>
Public Class CYRIBEXSystemCommon
    ' ============================================================
    ' システムの共通引数
    ' --------------------
    Public SystemName As String        ' システム名
    Public VersionMajorNo As String    ' バージョンMajorNo
    Public VersionMinorNo As String    ' バージョンMinorNo
    Public VersionRevisionNo As String ' バージョンRevisionNo
    Public PGName As String            ' PG名
    ' ============================================================
    Sub New()
        ' All five fields start as Nothing, so any reader must handle an unset value.
        Me.SystemName = Nothing
        Me.VersionMajorNo = Nothing
        Me.VersionMinorNo = Nothing
        Me.VersionRevisionNo = Nothing
        Me.PGName = Nothing
    End Sub
End Class
