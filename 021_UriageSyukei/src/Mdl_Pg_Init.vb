' Declares two Friend integer fields, readable and writable anywhere in this assembly.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports SyneLin

Module Mdl_Pg_Init
    ' 最新バージョン時のシリアルNo
    Friend IntPub_ProgramSerialNo As Integer = 76348539
    Friend IntPub_ProgramSerialNoDummy As Integer = 34684753

End Module
