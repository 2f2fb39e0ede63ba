''' <summary>
''' Holds two mutable integer fields, shared across the whole assembly through Friend access.
''' </summary>
Module Mdl_Pg_Init
    Friend IntPub_ProgramSerialNo As Integer = 76348539
    Friend IntPub_ProgramSerialNoDummy As Integer = 34684753
End Module
