''' <summary>
''' Holds shared identification values for the system: its name, a three-part version number and the
''' program name. All are public String fields that start as Nothing and stay so until some caller
''' assigns them, since the class has no methods.
''' </summary>
Public Class CYRIBEXSystemCommon

    ' システム名
    Public SystemName As String = Nothing
    ' バージョン番号
    ' ***** リビジョン番号   ************************************************************************************
    ' Up  Down  VersionMajorNo   VersionMinorNo  VersionRevisionNo : Update                   : Updater
    ' 0  1       1                        0                    0                      :  0000/00/00 : ************
    ' 1  0       1                        0                    0                      :  0000/00/00 : ************
    ' *************************************************************************************************************
    Public VersionMajorNo As String = Nothing       ' バージョン番号
    ''' <summary>
    ''' Second part of the version, kept as text so that any formatting given is preserved.
    ''' </summary>
    Public VersionMinorNo As String = Nothing       ' リリース番号
    ''' <summary>
    ''' Third and last part of the version, after the major and minor numbers.
    ''' </summary>
    Public VersionRevisionNo As String = Nothing    ' リビジョン番号

    ' プログラム名
    Public PGName As String = Nothing

End Class
