Option Explicit On

Imports System.Reflection

'------------------------------------------------------------------------------
'   構造体(データクラス)のフィールド情報
'   フィールドの型の種類と、データファイルに書くときのバイト数を返す
'   (レコード情報は BitConverter で書くので、そのバイト数と同じ)
'------------------------------------------------------------------------------
Public Class NSDStrcInfo

    'フィールドの型
    Public Enum NSD_FieldType
        Type_Unknown = 0
        ''' <summary>
        ''' Returned for any enum field before its TypeCode is looked at. GetOneFieldSize then takes
        ''' the size from the enum's underlying type.
        ''' </summary>
        Type_Enum
        Type_Byte
        Type_SByte
        Type_UShort
        Type_Short
        Type_UInteger
        Type_Integer
        Type_ULong
        Type_Long
        Type_Single
        Type_Double
        Type_Char
        Type_String
        Type_Boolean
        Type_Date
        Type_Datetime
        Type_Decimal
        Type_Int16
        Type_Int32
        Type_Int64
        Type_UInt16
        Type_UInt32
        Type_UInt64
        Type_Intptr
        Type_UIntptr
    End Enum

    'サイズの種類
    Public Enum NSD_Field_Size_Style
        ''' <summary>
        ''' Fixed-width types give their byte count. Strings and arrays give 0 in this style.
        ''' </summary>
        FieldSize = 0       'ファイル上のバイト数
        ''' <summary>
        ''' Strings are measured as UTF-8 bytes and primitive arrays as length times element size,
        ''' read from the given data object.
        ''' </summary>
        DataSize = 1        'データのバイト数(文字列・配列は値の長さ)
    End Enum

    ''' <summary>フィールドの型の種類を取得する</summary>
    Public Function GetOneFieldType(ByVal ClsVal_Field As FieldInfo) As NSD_FieldType
        ' A Nothing field gives Type_Unknown rather than throwing.
        If ClsVal_Field Is Nothing Then Return NSD_FieldType.Type_Unknown
        Return GetTypeStyle(ClsVal_Field.FieldType)
    End Function

    ''' <summary>フィールドのバイト数とデータ形式を取得する</summary>
    ''' <param name="ClsVal_Field">フィールド</param>
    ''' <param name="IntVal_SizeStyle">FieldSize:ファイル上のバイト数 DataSize:値のバイト数</param>
    ''' <param name="IntRef_DataStyle">フィールドのデータ形式を返す</param>
    ''' <param name="ObjVal_Data">DataSize で文字列・配列の長さを測るときのデータ(なければ 0)</param>
    Public Function GetOneFieldSize(ByVal ClsVal_Field As FieldInfo, _
                                    ByVal IntVal_SizeStyle As NSD_Field_Size_Style, _
                                    ByRef IntRef_DataStyle As NSDData.NSD_DATA_STYLE, _
                                    ByVal ObjVal_Data As Object) As Integer
        Dim IntRtn As Integer = 0
        Try
            ' Returns 0 and leaves IntRef_DataStyle as the caller passed it.
            If ClsVal_Field Is Nothing Then Return 0
            Dim ClsLocal_Type As Type = ClsVal_Field.FieldType
            Dim IntLocal_FieldType As NSD_FieldType = GetTypeStyle(ClsLocal_Type)
            ' The data style is set before any sizing, so it stays set even when a later step
            ' throws and the function returns 0.
            IntRef_DataStyle = ToDataStyle(IntLocal_FieldType)

            ' Swaps in the underlying type, so an Integer-backed enum measures 4 bytes in
            ' ValueSize.
            If ClsLocal_Type.IsEnum Then ClsLocal_Type = [Enum].GetUnderlyingType(ClsLocal_Type)

            Select Case IntLocal_FieldType
                Case NSD_FieldType.Type_String
                    ' FieldSize, or a missing data object, leaves a string at 0, and a Nothing
                    ' value also gives 0. With DataSize, "abc" gives 3 and "日本" gives 6, since
                    ' each of those two characters takes 3 bytes in UTF-8.
                    If IntVal_SizeStyle = NSD_Field_Size_Style.DataSize AndAlso ObjVal_Data IsNot Nothing Then
                        Dim StrLocal_Value As String = CStr(ClsVal_Field.GetValue(ObjVal_Data))
                        If StrLocal_Value IsNot Nothing Then IntRtn = System.Text.Encoding.UTF8.GetByteCount(StrLocal_Value)
                    End If
                Case NSD_FieldType.Type_Unknown
                    ' Arrays are measured only with DataSize and a data object, and only when the
                    ' element type is primitive. An Integer array of 5 gives 5 * 4 = 20. Decimal,
                    ' DateTime or String elements, and every other Unknown field, give 0.
                    If ClsLocal_Type.IsArray AndAlso IntVal_SizeStyle = NSD_Field_Size_Style.DataSize AndAlso ObjVal_Data IsNot Nothing Then
                        Dim ArrLocal As Array = CType(ClsVal_Field.GetValue(ObjVal_Data), Array)
                        Dim ClsLocal_Element As Type = ClsLocal_Type.GetElementType
                        If ArrLocal IsNot Nothing AndAlso ClsLocal_Element.IsPrimitive Then
                            IntRtn = ArrLocal.Length * ValueSize(ClsLocal_Element)
                        End If
                    End If
                Case Else
                    ' Fixed-size types, including enums through their underlying type, return the
                    ' same count in either size style.
                    IntRtn = ValueSize(ClsLocal_Type)
            End Select
        Catch ex As Exception
            ' For example, GetValue throws when ObjVal_Data is not an instance of the field's
            ' declaring type, and the size becomes 0.
            IntRtn = 0
        End Try
        Return IntRtn
    End Function

    '値型のバイト数(BitConverter で書くときのバイト数)
    Private Function ValueSize(ByVal ClsVal_Type As Type) As Integer
        ' Boolean is counted as 1 byte and Char as 2, the way BitConverter.GetBytes writes them.
        ' DateTime is counted as 8 bytes and Decimal as 16.
        Select Case Type.GetTypeCode(ClsVal_Type)
            Case TypeCode.Boolean, TypeCode.Byte, TypeCode.SByte
                Return 1
            Case TypeCode.Int16, TypeCode.UInt16, TypeCode.Char
                Return 2
            Case TypeCode.Int32, TypeCode.UInt32, TypeCode.Single
                Return 4
            Case TypeCode.Int64, TypeCode.UInt64, TypeCode.Double, TypeCode.DateTime
                Return 8
            Case TypeCode.Decimal
                Return 16
        End Select
        ' IntPtr and UIntPtr have TypeCode Object, so they are sized by the process word size: 4
        ' in a 32-bit process, 8 in a 64-bit one. Anything else, including String, gives 0.
        If ClsVal_Type Is GetType(IntPtr) OrElse ClsVal_Type Is GetType(UIntPtr) Then Return IntPtr.Size
        Return 0
    End Function

    Private Function GetTypeStyle(ByVal ClsVal_Type As Type) As NSD_FieldType
        If ClsVal_Type Is Nothing Then Return NSD_FieldType.Type_Unknown
        ' Checked before GetTypeCode, because an enum's TypeCode is that of its underlying integer
        ' and it would otherwise be classified as Type_Integer.
        If ClsVal_Type.IsEnum Then Return NSD_FieldType.Type_Enum
        ' Must come before the Select, since these two types report TypeCode.Object and would fall
        ' through to Type_Unknown.
        If ClsVal_Type Is GetType(IntPtr) Then Return NSD_FieldType.Type_Intptr
        If ClsVal_Type Is GetType(UIntPtr) Then Return NSD_FieldType.Type_UIntptr
        Select Case Type.GetTypeCode(ClsVal_Type)
            Case TypeCode.Byte : Return NSD_FieldType.Type_Byte
            Case TypeCode.SByte : Return NSD_FieldType.Type_SByte
            Case TypeCode.UInt16 : Return NSD_FieldType.Type_UShort
            Case TypeCode.Int16 : Return NSD_FieldType.Type_Short
            Case TypeCode.UInt32 : Return NSD_FieldType.Type_UInteger
            Case TypeCode.Int32 : Return NSD_FieldType.Type_Integer
            Case TypeCode.UInt64 : Return NSD_FieldType.Type_ULong
            Case TypeCode.Int64 : Return NSD_FieldType.Type_Long
            Case TypeCode.Single : Return NSD_FieldType.Type_Single
            Case TypeCode.Double : Return NSD_FieldType.Type_Double
            Case TypeCode.Char : Return NSD_FieldType.Type_Char
            Case TypeCode.String : Return NSD_FieldType.Type_String
            Case TypeCode.Boolean : Return NSD_FieldType.Type_Boolean
            Case TypeCode.DateTime : Return NSD_FieldType.Type_Datetime
            Case TypeCode.Decimal : Return NSD_FieldType.Type_Decimal
        End Select
        ' Arrays, classes, other structures and Nullable types all end here.
        Return NSD_FieldType.Type_Unknown
    End Function

    ''' <summary>
    ''' Each alias member maps to the same style as its counterpart: Type_Int32 and Type_Integer
    ''' both give STYLE_INTEGER.
    ''' </summary>
    Private Function ToDataStyle(ByVal IntVal_FieldType As NSD_FieldType) As NSDData.NSD_DATA_STYLE
        Select Case IntVal_FieldType
            Case NSD_FieldType.Type_Enum : Return NSDData.NSD_DATA_STYLE.STYLE_ENUM
            Case NSD_FieldType.Type_Byte : Return NSDData.NSD_DATA_STYLE.STYLE_BYTE
            Case NSD_FieldType.Type_SByte : Return NSDData.NSD_DATA_STYLE.STYLE_SBYTE
            Case NSD_FieldType.Type_UShort, NSD_FieldType.Type_UInt16 : Return NSDData.NSD_DATA_STYLE.STYLE_USHORT
            Case NSD_FieldType.Type_Short, NSD_FieldType.Type_Int16 : Return NSDData.NSD_DATA_STYLE.STYLE_SHORT
            Case NSD_FieldType.Type_UInteger, NSD_FieldType.Type_UInt32 : Return NSDData.NSD_DATA_STYLE.STYLE_UINTEGER
            Case NSD_FieldType.Type_Integer, NSD_FieldType.Type_Int32 : Return NSDData.NSD_DATA_STYLE.STYLE_INTEGER
            Case NSD_FieldType.Type_ULong, NSD_FieldType.Type_UInt64 : Return NSDData.NSD_DATA_STYLE.STYLE_ULONG
            Case NSD_FieldType.Type_Long, NSD_FieldType.Type_Int64 : Return NSDData.NSD_DATA_STYLE.STYLE_LONG
            Case NSD_FieldType.Type_Single : Return NSDData.NSD_DATA_STYLE.STYLE_SINGLE
            Case NSD_FieldType.Type_Double : Return NSDData.NSD_DATA_STYLE.STYLE_DOUBLE
            Case NSD_FieldType.Type_Char : Return NSDData.NSD_DATA_STYLE.STYLE_CHAR
            Case NSD_FieldType.Type_String : Return NSDData.NSD_DATA_STYLE.STYLE_STRING
            Case NSD_FieldType.Type_Boolean : Return NSDData.NSD_DATA_STYLE.STYLE_BOOLEAN
            Case NSD_FieldType.Type_Date : Return NSDData.NSD_DATA_STYLE.STYLE_DATE
            Case NSD_FieldType.Type_Datetime : Return NSDData.NSD_DATA_STYLE.STYLE_DATETIME
            Case NSD_FieldType.Type_Decimal : Return NSDData.NSD_DATA_STYLE.STYLE_DECIMAL
            Case NSD_FieldType.Type_Intptr : Return NSDData.NSD_DATA_STYLE.STYLE_INTPTR
            Case NSD_FieldType.Type_UIntptr : Return NSDData.NSD_DATA_STYLE.STYLE_UINTPTR
        End Select
        ' Type_Unknown, and any member without a case, becomes STYLE_OBJECT.
        Return NSDData.NSD_DATA_STYLE.STYLE_OBJECT
    End Function

End Class
