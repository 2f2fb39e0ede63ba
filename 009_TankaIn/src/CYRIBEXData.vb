Public Class CYRIBEXData

    ''' <summary>
    ''' Values are implicit, counting from 0 in declaration order, so inserting or reordering
    ''' members renumbers every later one.
    ''' </summary>
    Public Enum CYRIBEX_DATA_STYLE
        STYLE_ENUM 'enum:列挙型（integer,stringの列挙を設定可能）
        STYLE_BYTE ' Byte
        STYLE_SBYTE 'sbyte
        STYLE_USHORT 'ushort
        STYLE_SHORT 'short
        STYLE_UINTEGER 'UInteger,uint 符号なし32ビット整数
        STYLE_INTEGER ' Integer,int 符号付き32ビット整数
        STYLE_ULONG ' ULong 符号なし64ビット整数
        STYLE_LONG ' Long 符号付き64ビット整数
        STYLE_SINGLE ' Single
        STYLE_DOUBLE ' Double
        STYLE_CHAR ' Char
        STYLE_STRING  'String
        STYLE_BOOLEAN ' Boolean
        STYLE_DATE ' Date 指定した時間にのみ使用
        STYLE_DATETIME ' Date 過去から未来までの時間
        STYLE_DECIMAL 'decimal
        ''' <summary>
        ''' These get their own values, though Int16 to UInt64 are the same types as Short to ULong.
        ''' </summary>
        STYLE_INT16 'Int16
        STYLE_INT32 'Int32
        STYLE_INT64 'Int64
        STYLE_UINT16 'UInt16
        STYLE_UINT32 'UInt32
        STYLE_UINT64 'UInt64
        STYLE_INTPTR 'IntPtr
        STYLE_UINTPTR ' UIntPtr
        STYLE_OBJECT 'object
    End Enum
End Class
