Imports System

Public Class CYRIBEXData

    ''' <summary>
    ''' Members take implicit Integer values from zero in declaration order, so STYLE_ENUM is 0 and
    ''' STYLE_OBJECT is 25; inserting or reordering members shifts every later value.
    ''' </summary>
    Public Enum CYRIBEX_DATA_STYLE
        STYLE_ENUM
        STYLE_BYTE
        STYLE_SBYTE
        STYLE_USHORT
        STYLE_SHORT
        STYLE_UINTEGER
        STYLE_INTEGER
        STYLE_ULONG
        STYLE_LONG
        STYLE_SINGLE
        STYLE_DOUBLE
        STYLE_CHAR
        STYLE_STRING
        STYLE_BOOLEAN
        STYLE_DATE
        STYLE_DATETIME
        STYLE_DECIMAL
        ''' <summary>
        ''' These get values distinct from STYLE_SHORT, STYLE_INTEGER and STYLE_LONG and their
        ''' unsigned members, though Int16 and Short name the same .NET type.
        ''' </summary>
        STYLE_INT16
        STYLE_INT32
        STYLE_INT64
        STYLE_UINT16
        STYLE_UINT32
        STYLE_UINT64
        STYLE_INTPTR
        STYLE_UINTPTR
        STYLE_OBJECT
    End Enum
End Class
