' Declares, inside NSDData, one enumeration naming integer, floating, text, boolean, date, pointer
' and object value kinds.
Option Strict Off
Option Explicit On

Public Class NSDData

    'データの表示形式
	Public Enum NSD_DATA_STYLE

		''' <summary>
		''' With no explicit values, STYLE_ENUM is 0 and each later member is one more, so inserting
		''' or reordering members renumbers those after.
		''' </summary>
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
