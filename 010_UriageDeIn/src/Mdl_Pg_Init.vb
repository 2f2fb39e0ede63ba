' Holds two integer values as Friend fields, readable and writable anywhere in this assembly.
Option Explicit On
Option Strict On

Friend Module Mdl_Pg_Init
    ''' <summary>
    ''' プログラムシリアル番号
    ''' </summary>
    Friend IntPub_ProgramSerialNo As Integer = 76348539
    Friend IntPub_ProgramSerialNoDummy As Integer = 34684753
End Module
