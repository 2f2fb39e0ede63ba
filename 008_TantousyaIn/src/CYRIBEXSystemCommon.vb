' Holds a program's system name, version parts and program name as public string fields with no
' logic, so callers fill and read them directly.
Option Strict On

''' ------------------------------------------------------------------------------
''' <summary>
''' システム共通クラス
''' </summary>
''' ------------------------------------------------------------------------------
Public Class CYRIBEXSystemCommon

    '----システムバージョン情報(各PG用)共通部------------------------------------
    Public SystemName As String                        'システム名
    ''' <summary>
    ''' Version parts are strings, so comparing them as numbers needs an explicit conversion, since
    ''' Option Strict On forbids implicit ones.
    ''' </summary>
    Public VersionMajorNo As String                    'バージョン 上位							
    Public VersionMinorNo As String                    'バージョン 下位							
    Public VersionRevisionNo As String                    'バージョン 改訂No							
    Public PGName As String                    'バージョン PG名						
    '-------------------------------------------------------------------------------

End Class
