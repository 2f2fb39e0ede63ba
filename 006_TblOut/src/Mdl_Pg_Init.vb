''' <summary>
''' Holds two integer fields shared across the assembly.
''' </summary>
Module Mdl_Pg_Init

    '自己識別用通電チェック
    Friend IntPub_ProgramSerialNo As Integer = 76348539
    ''' <summary>
    ''' Field, not Const, so assembly code may reassign it.
    ''' </summary>
    Friend IntPub_ProgramSerialNoDummy As Integer = 34684753

End Module
