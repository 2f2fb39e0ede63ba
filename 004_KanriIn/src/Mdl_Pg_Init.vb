''' <summary>
''' Holds two integer values shared with code in the same assembly.
''' </summary>
Module Mdl_Pg_Init

    Friend IntPub_ProgramSerialNo As Integer = 76348539
    Friend IntPub_ProgramSerialNoDummy As Integer = 34684753

End Module
