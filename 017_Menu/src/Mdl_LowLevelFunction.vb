Option Strict On
Option Explicit On

'------------------------------------------------------------------------------
'   低レベル変換関数
'   値の複製と、文字列・オブジェクト・バイト配列からの数値変換
'   (変換できない値は 0 / 既定値を返す)
'------------------------------------------------------------------------------
Module Mdl_LowLevelFunction

    '文字の種類
    Public Enum NSD_STRING_STYLE
        STRING_STYLE_NOMAL = 0      '半角英数字・半角カナ
        STRING_STYLE_SYMBOL = 1     '半角記号
        STRING_STYLE_ZENKAKU = 2    '全角
    End Enum

    ''' <summary>文字列を複製する(Nothing は Nothing)</summary>
    Public Function CloneStringValue(ByVal StrVal_Data As String) As String
        If StrVal_Data Is Nothing Then Return Nothing
        ' Returns a new string instance with the same characters.
        Return String.Copy(StrVal_Data)
    End Function

    ''' <summary>Integer 配列を複製する(Nothing は Nothing)</summary>
    Public Function CloneInt32s(ByVal IntVal_Data() As Integer) As Integer()
        If IntVal_Data Is Nothing Then Return Nothing
        ' Integers are values, so the clone is fully independent of the source.
        Return CType(IntVal_Data.Clone, Integer())
    End Function

    ''' <summary>値を Int16 に変換する(変換できない場合は 0)</summary>
    Public Function ConvertInt16(ByVal ObjVal_Data As Object) As Int16
        Dim Int16Rtn As Int16 = 0
        Try
            ' The value passes through Decimal, so strings with commas work. An out-of-range value
            ' returns 0 rather than being clamped (40000 gives 0), and fractions are truncated
            ' toward zero (-1.9 gives -1).
            Dim DecLocal_Value As Decimal = ConvertDecial(ObjVal_Data)
            If DecLocal_Value >= Int16.MinValue AndAlso DecLocal_Value <= Int16.MaxValue Then
                Int16Rtn = CShort(Decimal.Truncate(DecLocal_Value))
            End If
        Catch ex As Exception
        End Try
        Return Int16Rtn
    End Function

    ''' <summary>バイト配列の指定位置から Int16 を読む</summary>
    Public Function ConvertInt16(ByVal ByteVal_Data() As Byte, ByVal IntVal_Index As Integer) As Int16
        Try
            ' BitConverter reads in machine byte order. Reading past the end of the array throws
            ' and returns 0.
            Return BitConverter.ToInt16(ByteVal_Data, IntVal_Index)
        Catch ex As Exception
        End Try
        Return 0
    End Function

    ''' <summary>値を Int32 に変換する(変換できない場合は 0)</summary>
    Public Function ConvertInt32(ByVal ObjVal_Data As Object) As Int32
        Dim Int32Rtn As Int32 = 0
        Try
            Dim DecLocal_Value As Decimal = ConvertDecial(ObjVal_Data)
            ' The range is checked in Decimal, so "3,000,000,000" gives 0 instead of overflowing.
            If DecLocal_Value >= Int32.MinValue AndAlso DecLocal_Value <= Int32.MaxValue Then
                Int32Rtn = CInt(Decimal.Truncate(DecLocal_Value))
            End If
        Catch ex As Exception
        End Try
        Return Int32Rtn
    End Function

    ''' <summary>バイト配列の指定位置から Int32 を読む</summary>
    Public Function ConvertInt32(ByVal ByteVal_Data() As Byte, ByVal IntVal_Index As Integer) As Int32
        Try
            Return BitConverter.ToInt32(ByteVal_Data, IntVal_Index)
        Catch ex As Exception
        End Try
        Return 0
    End Function

    ''' <summary>値を Integer に変換する(変換できない場合は 0)</summary>
    Public Function ConvertInteger(ByVal ObjVal_Data As Object) As Integer
        Return ConvertInt32(ObjVal_Data)
    End Function

    ''' <summary>値を Int64 に変換する(変換できない場合は 0)</summary>
    Public Function ConvertInt64(ByVal ObjVal_Data As Object) As Int64
        Dim Int64Rtn As Int64 = 0
        Try
            Dim DecLocal_Value As Decimal = ConvertDecial(ObjVal_Data)
            If DecLocal_Value >= Int64.MinValue AndAlso DecLocal_Value <= Int64.MaxValue Then
                ' The check in Decimal keeps CLng from overflowing; out-of-range values give 0.
                Int64Rtn = CLng(Decimal.Truncate(DecLocal_Value))
            End If
        Catch ex As Exception
        End Try
        Return Int64Rtn
    End Function

    ''' <summary>バイト配列の指定位置から Int64 を読む</summary>
    Public Function ConvertInt64(ByVal ByteVal_Data() As Byte, ByVal IntVal_Index As Integer) As Int64
        Try
            Return BitConverter.ToInt64(ByteVal_Data, IntVal_Index)
        Catch ex As Exception
        End Try
        Return 0
    End Function

    ''' <summary>値を Single に変換する(変換できない場合は 0)</summary>
    Public Function ConvertSing(ByVal ObjVal_Data As Object) As Single
        Dim SngRtn As Single = 0
        Try
            ' CSng can lose precision for large or long Decimal values.
            SngRtn = CSng(ConvertDecial(ObjVal_Data))
        Catch ex As Exception
        End Try
        Return SngRtn
    End Function

    ''' <summary>値を Decimal に変換する(Nothing・空・数値でない文字列は 0)</summary>
    Public Function ConvertDecial(ByVal ObjVal_Data As Object) As Decimal
        Dim DecRtn As Decimal = 0
        Try
            If ObjVal_Data Is Nothing OrElse TypeOf ObjVal_Data Is DBNull Then
                Return 0
            End If
            If TypeOf ObjVal_Data Is String Then
                ' All commas are removed before parsing, so "1,234.5" gives 1234.5 and "1,2,3"
                ' gives 123. Invariant culture means "." is always the decimal point.
                Dim StrLocal_Data As String = CStr(ObjVal_Data).Trim.Replace(",", "")
                If StrLocal_Data.Length = 0 Then Return 0
                If Decimal.TryParse(StrLocal_Data, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, DecRtn) = False Then
                    DecRtn = 0
                End If
            ElseIf TypeOf ObjVal_Data Is Boolean Then
                ' True gives 1 and False gives 0.
                If CBool(ObjVal_Data) Then DecRtn = 1
            Else
                ' Types that Convert.ToDecimal rejects, such as Date, throw here and end as 0.
                DecRtn = Convert.ToDecimal(ObjVal_Data, Globalization.CultureInfo.InvariantCulture)
            End If
        Catch ex As Exception
            DecRtn = 0
        End Try
        Return DecRtn
    End Function

    ''' <summary>値を Boolean に変換する(変換できない場合は既定値)</summary>
    ''' <remarks>数値は 0 以外を True、文字列は "True"/"False" か数値として判定する</remarks>
    Public Function CBool2(ByVal ObjVal_Data As Object, ByVal BlnVal_Default As Boolean) As Boolean
        ' The default is returned for Nothing, DBNull, an unparsable string or a failed
        ' conversion.
        Dim BlnRtn As Boolean = BlnVal_Default
        Try
            If ObjVal_Data Is Nothing OrElse TypeOf ObjVal_Data Is DBNull Then
                Return BlnVal_Default
            End If
            If TypeOf ObjVal_Data Is Boolean Then
                BlnRtn = CBool(ObjVal_Data)
            ElseIf TypeOf ObjVal_Data Is String Then
                Dim StrLocal_Data As String = CStr(ObjVal_Data).Trim
                Dim BlnLocal_Value As Boolean
                Dim DecLocal_Value As Decimal
                ' "true" or "False" in any case parse directly. Otherwise "0" gives False and "2"
                ' gives True, while "yes" keeps the default.
                If Boolean.TryParse(StrLocal_Data, BlnLocal_Value) Then
                    BlnRtn = BlnLocal_Value
                ElseIf Decimal.TryParse(StrLocal_Data, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, DecLocal_Value) Then
                    BlnRtn = (DecLocal_Value <> 0)
                End If
            Else
                BlnRtn = (Convert.ToDecimal(ObjVal_Data, Globalization.CultureInfo.InvariantCulture) <> 0)
            End If
        Catch ex As Exception
            BlnRtn = BlnVal_Default
        End Try
        Return BlnRtn
    End Function

    ''' <summary>文字列の一部を取り出す(長さ 0 は開始位置から最後まで、範囲外は取れる分だけ、Nothing は空文字)</summary>
    Public Function NSDSubstring(ByVal StrVal_Data As String, ByVal IntVal_Start As Integer, ByVal IntVal_Length As Integer) As String
        ' ("abcdef", 2, 3) gives "cde". ("abcdef", 4, 5) gives "ef". A negative start becomes 0,
        ' and a start past the end gives "".
        If String.IsNullOrEmpty(StrVal_Data) Then Return ""
        If IntVal_Start < 0 Then IntVal_Start = 0
        If IntVal_Start >= StrVal_Data.Length Then Return ""
        If IntVal_Length <= 0 OrElse IntVal_Start + IntVal_Length > StrVal_Data.Length Then
            Return StrVal_Data.Substring(IntVal_Start)
        End If
        Return StrVal_Data.Substring(IntVal_Start, IntVal_Length)
    End Function

    ''' <summary>文字の種類を取得する(先頭の１文字で判定)</summary>
    Public Function GetStringStyle(ByVal StrVal_Data As String) As NSD_STRING_STYLE
        If String.IsNullOrEmpty(StrVal_Data) Then Return NSD_STRING_STYLE.STRING_STYLE_NOMAL
        Dim ChrLocal As Char = StrVal_Data.Chars(0)
        Dim IntLocal_Code As Integer = AscW(ChrLocal)
        ' Only the first character is checked. Characters up to &H7E that are letters, digits or
        ' white space are NOMAL; others such as "-" or control characters are SYMBOL.
        If IntLocal_Code <= &H7E Then
            If Char.IsLetterOrDigit(ChrLocal) OrElse Char.IsWhiteSpace(ChrLocal) Then
                Return NSD_STRING_STYLE.STRING_STYLE_NOMAL
            End If
            Return NSD_STRING_STYLE.STRING_STYLE_SYMBOL
        End If
        '半角カナ
        If IntLocal_Code >= &HFF61 AndAlso IntLocal_Code <= &HFF9F Then
            Return NSD_STRING_STYLE.STRING_STYLE_NOMAL
        End If
        Return NSD_STRING_STYLE.STRING_STYLE_ZENKAKU
    End Function

End Module
