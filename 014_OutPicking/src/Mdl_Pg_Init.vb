' Declares two Friend Int32 fields with fixed starting values, which any code in the same assembly
' can read or reassign.
Imports Microsoft.Win32
Imports System.Data.OleDb

Module Mdl_Pg_Init

    Friend IntPub_ProgramSerialNo As Int32 = 76348539
    Friend IntPub_ProgramSerialNoDummy As Int32 = 34684753

End Module
