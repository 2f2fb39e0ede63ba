''' <summary>
''' Defines a nested enumeration of data styles, one per primitive or common .NET type, numbered
''' consecutively from zero.
''' </summary>
Public Class NSDData

    Public Enum NSD_DATA_STYLE
        STYLE_ENUM = 0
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
        ''' Numbering continues after STYLE_DECIMAL (16), so STYLE_INT16 is 17, a value distinct
        ''' from STYLE_SHORT (4) even though Short and Int16 are the same .NET type.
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
