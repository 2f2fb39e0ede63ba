''' <summary>
''' NSD_DATA_STYLE members have no explicit values, so they number from 0 in order (STYLE_ENUM = 0,
''' STYLE_DECIMAL = 16, STYLE_OBJECT = 25); inserting or reordering shifts stored numbers.
''' STYLE_INT32 and STYLE_INTEGER stay distinct values.
''' </summary>
Public Class NSDData
#Region "数値,文字列表示関連"
    ''' <summary>
    ''' 数値データの表示スタイル
    ''' </summary>
    Public Enum NSD_DATA_STYLE
        '整数型などを正しく判断できない要素は以下の定義でカバー
        '列挙
        STYLE_ENUM
        'バイト(Byte)
        STYLE_BYTE
        '符号付きバイト(SByte)
        STYLE_SBYTE
        '符号なし短整数(UInt16)
        STYLE_USHORT
        '符号付き短整数(Int16)
        STYLE_SHORT
        '符号なし整数(UInt32)
        STYLE_UINTEGER
        '符号付き整数(Int32)
        STYLE_INTEGER
        '符号なし長整数(UInt64)
        STYLE_ULONG
        '符号付き長整数(Int64)
        STYLE_LONG
        '単精度浮動小数点数(Single)
        STYLE_SINGLE
        '倍精度浮動小数点数(Double)
        STYLE_DOUBLE
        'Unicode文字(Char)
        STYLE_CHAR
        '文字列(String)
        STYLE_STRING
        '真偽値(Boolean)
        STYLE_BOOLEAN
        '日付
        STYLE_DATE
        '日付と時刻
        STYLE_DATETIME

        'PGCoder対応(2010/08/09)今後はこっちを使用する

        '高精度10進数
        STYLE_DECIMAL
        '符号付き短整数
        STYLE_INT16
        '符号付き整数
        STYLE_INT32
        '符号付き長整数
        STYLE_INT64
        '符号なし短整数
        STYLE_UINT16
        '符号なし整数
        STYLE_UINT32
        '符号なし長整数
        STYLE_UINT64
        'ポインタまたはハンドル(System.IntPtr)
        STYLE_INTPTR
        '符号なしポインタまたはハンドル
        STYLE_UINTPTR
        'オブジェクトの型(Object)
        STYLE_OBJECT
    End Enum
#End Region


End Class
