' Nests in NSDData an enumeration naming data-type kinds, each pinned to a distinct integer from 0
' to 25.
Imports Microsoft.VisualBasic
Imports System

Public Class NSDData

#Region "Enum Style 種類"
    ''' <summary>
    ''' Explicit values keep each member's integer stable; VB aliases such as INTEGER and INT32
    ''' still get separate members and numbers.
    ''' </summary>
    Public Enum NSD_DATA_STYLE
        STYLE_ENUM = 0
        STYLE_BYTE = 1
        STYLE_SBYTE = 2
        STYLE_USHORT = 3
        STYLE_SHORT = 4
        STYLE_UINTEGER = 5
        STYLE_INTEGER = 6
        STYLE_ULONG = 7
        STYLE_LONG = 8
        STYLE_SINGLE = 9
        STYLE_DOUBLE = 10
        STYLE_CHAR = 11
        STYLE_STRING = 12
        STYLE_BOOLEAN = 13
        STYLE_DATE = 14
        STYLE_DATETIME = 15
        STYLE_DECIMAL = 16
        STYLE_INT16 = 17
        STYLE_INT32 = 18
        STYLE_INT64 = 19
        STYLE_UINT16 = 20
        STYLE_UINT32 = 21
        STYLE_UINT64 = 22
        STYLE_INTPTR = 23
        STYLE_UINTPTR = 24
        STYLE_OBJECT = 25
    End Enum
#End Region

End Class
