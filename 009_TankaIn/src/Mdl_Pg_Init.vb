''' <summary>
''' Holds two assembly-wide, mutable integer fields: the program serial number and a second value.
''' </summary>
Module Mdl_Pg_Init

    Friend IntPub_ProgramSerialNo As Integer = 76348539    'プログラムシリアルNo
    Friend IntPub_ProgramSerialNoDummy As Integer = 34684753

End Module
