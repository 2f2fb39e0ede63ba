''' <summary>
''' Fields are per-instance, start as Nothing; readers must handle unset values.
''' </summary>
Public Class CYRIBEXSystemCommon
    '重要
    ' システム名
    Public SystemName As String = Nothing
    ' メジャーNo.
    Public VersionMajorNo As String = Nothing       '７に設定
    ' マイナーNo.
    Public VersionMinorNo As String = Nothing       '１に設定
    ' リビジョンNo.
    Public VersionRevisionNo As String = Nothing    '５に設定
    ' プログラム名
    Public PGName As String = Nothing
End Class
