' Reads public fields of any object by reflection to build text keys and formatted dates, converts
' incoming values to a field's type, and fetches the first record for a search key.
' GetFieldObjectValue splits a '+'-joined field list and pulls each field through
' GetOneFieldValue, which turns date fields into fixed-pattern text. It then concatenates the
' pieces with any quoted literals. GetValue_SettingFieldValue goes the other way, choosing a
' conversion from the field's type name and sending date fields to GetDateValue, which repairs
' loose or partial date text into a DateTime. The key builders and GetDateValue switch the current
' thread to the invariant culture and put the caller's culture back in Finally, while the key
' builders and GetFirstData reset the shared error number through SetErrorNo before working.
Imports System.Threading
Imports System.Globalization
Imports System.Text

Partial Public Class NSDDataFile

    Implements IDisposable
    ''' <summary>
    ''' 指定されたオブジェクトから、フィールド名リストで指定されたフィールドの値を結合して得る
    ''' </summary>
    ''' <param name="ClsVal_Obj">クラス</param>
    ''' <param name="ObjVal_FieldName">フィールド名[+'文字] 以下結合する、文字の場合はシングルクォーテーションで囲む</param>
    ''' <returns>結合データ</returns>
    ''' <remarks>'+'を特殊処理に利用する場合には'+'で扱う</remarks>
    Private Function GetFieldObjectValue(ClsVal_Obj As Object, ObjVal_FieldName As Object) As Object
        ' The result stays Nothing when ClsVal_Obj is Nothing. Otherwise each '+' piece is
        ' appended with &, which treats a Nothing running value or a Nothing field value as empty
        ' text, so the result is a String.
        Dim StrArr_FieldList() As String
        Dim ObjVal_Value As Object
        Dim IntVal_I As Integer
        Dim ObjVal_RetValue As Object
        Dim OCulture As CultureInfo
        ObjVal_RetValue = Nothing

        ' Resets the shared error number so a caller sees ERR_SUCCESS unless the catch below
        ' replaces it.
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        '日付にスラッシュを挿入しない為にはカルチャーをInvariantに設定する必要がある
        OCulture = System.Globalization.CultureInfo.CurrentCulture
        Try
            ' The caller's culture, saved just above, comes back in Finally even when a field read
            ' throws, so the invariant culture never leaks out of this call.
            System.Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
            If ClsVal_Obj IsNot Nothing Then
                ' The list is split before quotes are examined, so a literal cannot contain '+'.
                ' Example: "CODE+'-'+NO" with CODE = "A1" and NO = 5 gives "A1-5".
                StrArr_FieldList = ObjVal_FieldName.ToString.Split("+"c)
                For IntVal_I = 0 To StrArr_FieldList.Length - 1
                    ' A piece holding an apostrophe anywhere is taken as literal text with every
                    ' apostrophe removed, not as a field name.
                    If StrArr_FieldList(IntVal_I).IndexOf("'"c) <> -1 Then
                        ObjVal_RetValue = ObjVal_RetValue & StrArr_FieldList(IntVal_I).Replace("'", "")
                    Else
                        ' STYLE_AUTO returns a date field as date-only or date-time text depending
                        ' on its time part. An unknown field name yields Nothing, which appends
                        ' nothing.
                        ObjVal_Value = GetOneFieldValue(ClsVal_Obj, StrArr_FieldList(IntVal_I), _
                                                            NSD_DATAFILE_DATEFIELD_GET_VALUE_STYLE.STYLE_AUTO)
                        ObjVal_RetValue = ObjVal_RetValue & ObjVal_Value
                    End If
                Next
            End If
        Catch ex As Exception
            ' The key built up to the failing piece is still returned alongside the error number.
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_FIELD_OBJECT_VALUE)
        Finally
            System.Threading.Thread.CurrentThread.CurrentCulture = OCulture
        End Try
        Return ObjVal_RetValue
    End Function

    ''' <summary>
    ''' 指定されたオブジェクトから、フィールド名リストで指定されたフィールドの値を結合して得る
    ''' </summary>
    ''' <param name="ClsVal_Obj">クラス</param>
    ''' <param name="ObjVal_FieldName">フィールド名[+'文字] 以下結合する、文字の場合はシングルクォーテーションで囲む</param>
    ''' <param name="ObjVal_LengthInfo">FieldNameの文字列毎の不足している桁数　区切り文字で指定する</param>
    ''' <returns>結合データ</returns>
    ''' <remarks>'+'を特殊処理に利用する場合には'+'で扱う</remarks>
    Public Function GetFieldObjectValue(ClsVal_Obj As Object, ObjVal_FieldName As Object, ObjVal_LengthInfo As Object) As Object

        Dim StrArr_FieldList() As String
        Dim StrArr_LengthList() As String
        Dim ObjVal_Value As Object
        Dim IntVal_I As Integer
        Dim ObjVal_RetValue As Object
        Dim OCulture As CultureInfo
        ObjVal_RetValue = Nothing

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        '日付にスラッシュを挿入しない為にはカルチャーをInvariantに設定する必要がある
        OCulture = System.Globalization.CultureInfo.CurrentCulture
        Try
            System.Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
            If ClsVal_Obj IsNot Nothing Then
                StrArr_FieldList = ObjVal_FieldName.ToString.Split("+"c)
                ' Without length info the list stays Nothing, and the ReDim Preserve below then
                ' creates it with every slot Nothing.
                If ObjVal_LengthInfo IsNot Nothing Then
                    StrArr_LengthList = ObjVal_LengthInfo.ToString.Split("+"c)
                End If
                ' Lengths are matched to pieces by position, literals included: extra lengths are
                ' dropped and missing ones become Nothing, which means no padding. Example: fields
                ' "A+'-'+B" with lengths "5++3" pad A to 5, skip the literal's empty slot and pad
                ' B to 3.
                ReDim Preserve StrArr_LengthList(StrArr_FieldList.Length - 1)
                For IntVal_I = 0 To StrArr_FieldList.Length - 1
                    If StrArr_FieldList(IntVal_I).IndexOf("'"c) <> -1 Then
                        ObjVal_RetValue = ObjVal_RetValue & StrArr_FieldList(IntVal_I).Replace("'", "")
                    Else
                        ' Padding happens only for a non-empty numeric length. CInt rounds a
                        ' fractional length to the nearest even integer, so "2.5" becomes 2.
                        If Not String.IsNullOrEmpty(StrArr_LengthList(IntVal_I)) AndAlso IsNumeric(StrArr_LengthList(IntVal_I)) Then
                            ' PadLeft sets a total width, e.g. value 7 with length "3" gives
                            ' "007"; longer values are not cut. A Nothing field value is padded
                            ' as empty text. A negative length throws here, the catch records the
                            ' error, and the key built so far is returned.
                            ObjVal_RetValue = ObjVal_RetValue & Convert.ToString(GetOneFieldValue(ClsVal_Obj, StrArr_FieldList(IntVal_I), _
                                              NSD_DATAFILE_DATEFIELD_GET_VALUE_STYLE.STYLE_AUTO)).PadLeft(CInt(StrArr_LengthList(IntVal_I)), "0"c)
                        Else
                            ObjVal_Value = GetOneFieldValue(ClsVal_Obj, StrArr_FieldList(IntVal_I), _
                                                                NSD_DATAFILE_DATEFIELD_GET_VALUE_STYLE.STYLE_AUTO)
                            ObjVal_RetValue = ObjVal_RetValue & ObjVal_Value
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_FIELD_OBJECT_VALUE)
        Finally
            System.Threading.Thread.CurrentThread.CurrentCulture = OCulture
        End Try
        Return ObjVal_RetValue
    End Function

    ''' <summary>
    ''' 指定されたオブジェクトから  指定されたフィールドの値を得る
    ''' </summary>
    ''' <param name="ObjRef_Object">オブジェクト</param>
    ''' <param name="StrVal_FieldName">フィールド名</param>
    ''' <param name="IntVal_DateFieldGetValue">日付項目取得時の戻り値設定方法</param>
    ''' <returns>フィールド値  Nothing:エラー発生</returns>
    ''' <remarks>日付を取得する場合はキャストしない(SetAclオブジェクトおよびUrlCreateオブジェクト参照)
    ''' 　　　　 Date型の場合、Date='0:00:00' 　DateTime型の場合、DateTime='0:00:00' の場合
    ''' </remarks>
    Public Function GetOneFieldValue(ByRef ObjRef_Object As Object, ByVal StrVal_FieldName As String, _
                                       Optional ByVal IntVal_DateFieldGetValue As NSD_DATAFILE_DATEFIELD_GET_VALUE_STYLE = _
                                        NSD_DATAFILE_DATEFIELD_GET_VALUE_STYLE.STYLE_AUTO) As Object

        ' Type.GetField with a name only finds public fields and matches the name
        ' case-sensitively. A missing field, a Nothing object or any exception gives the same
        ' Nothing result as a field that holds Nothing.
        Dim ObjVal_RefObjectValue As Object
        Dim ObjVal_RetValue As Object
        Dim ObjVal_ObjDate As Object
        Dim BlnVal_DateOnlyFlg As Boolean
        Dim StrVal_Hour As String

        ObjVal_RetValue = Nothing
        Try
            Dim ClsVal_OneField As Reflection.FieldInfo = ObjRef_Object.GetType.GetField(StrVal_FieldName)
            If ClsVal_OneField IsNot Nothing Then
                'Date型または DateTime型かチェック
                If IsDateField(ClsVal_OneField) Then
                    ObjVal_ObjDate = ClsVal_OneField.GetValue(ObjRef_Object)

                    'Dateオブジェクトの時の処理
                    'ObjDateがNothingか、MinValueならばDate型変数への代入は行わない。
                    If ObjVal_ObjDate IsNot Nothing AndAlso Not (DateTime.MinValue = ObjVal_ObjDate) Then
                        Dim OClsDate As NSDDate = Nothing
                        ' An exception from NSDDate is swallowed by the inner catch and leaves the
                        ' result Nothing.
                        Try
                            OClsDate = New NSDDate
                            ' The style only picks the pattern handed to NSDDate.DateFormat. A
                            ' style value outside the four cases leaves the result Nothing.
                            Select Case IntVal_DateFieldGetValue
                                Case NSD_DATAFILE_DATEFIELD_GET_VALUE_STYLE.STYLE_AUTO
                                    '日付型にふさわしい文字列を生成する
                                    '0:00:00ならばDate型、それ以外ならばDateTime型として出力する
                                    BlnVal_DateOnlyFlg = False
                                    ' The long-time text decides the pattern. "0:00:00" and
                                    ' "00:00:00" both stand for midnight, covering cultures whose
                                    ' hour has one or two digits. For example, 2024-05-01 00:00
                                    ' takes the date-only pattern and 2024-05-01 09:30 the
                                    ' date-time one.
                                    StrVal_Hour = FormatDateTime(ObjVal_ObjDate, DateFormat.LongTime)
                                    If StrVal_Hour = "0:00:00" OrElse StrVal_Hour = "00:00:00" Then BlnVal_DateOnlyFlg = True
                                    If BlnVal_DateOnlyFlg Then
                                        ObjVal_RetValue = OClsDate.DateFormat(ObjVal_ObjDate, "yyyy/MM/dd")
                                    Else
                                        ObjVal_RetValue = OClsDate.DateFormat(ObjVal_ObjDate, "yyyy/MM/dd HH:mm:ss")
                                    End If
                                Case NSD_DATAFILE_DATEFIELD_GET_VALUE_STYLE.STYLE_DATE
                                    ObjVal_RetValue = OClsDate.DateFormat(ObjVal_ObjDate, "yyyy/MM/dd")

                                Case NSD_DATAFILE_DATEFIELD_GET_VALUE_STYLE.STYLE_DATETIME
                                    ObjVal_RetValue = OClsDate.DateFormat(ObjVal_ObjDate, "yyyy/MM/dd HH:mm:ss")

                                Case NSD_DATAFILE_DATEFIELD_GET_VALUE_STYLE.STYLE_TIME
                                    ObjVal_RetValue = OClsDate.DateFormat(ObjVal_ObjDate, "HH:mm:ss")

                            End Select
                        Catch ex As Exception
                        Finally
                            OClsDate = Nothing
                        End Try
                    End If

                Else
                    'DateTime,Date以外の時の処理
                    ObjVal_RefObjectValue = ClsVal_OneField.GetValue(ObjRef_Object)
                    ' Non-date values are returned exactly as read, with no conversion or
                    ' formatting.
                    ObjVal_RetValue = ObjVal_RefObjectValue
                End If
            End If
        Catch ex As Exception
        End Try
        Return ObjVal_RetValue
    End Function

    ''' <summary>
    ''' 各フィールドの型にふさわしい値を生成する
    ''' </summary>
    ''' <param name="ClsRef_OneField">対象フィールドの情報</param>
    ''' <param name="ObjRef_Value">値</param>
    ''' <returns>値</returns>
    Public Function GetValue_SettingFieldValue(ByRef ClsRef_OneField As Reflection.FieldInfo, _
                                               ByRef ObjRef_Value As Object) As Object
        ' The conversion is chosen from the upper-cased runtime type name, e.g. an Int32 field
        ' gives "INT32" and a DateTime field "DATETIME". A conversion that throws, such as "abc"
        ' into Int32, is swallowed and Nothing is returned. A Nothing value still goes through
        ' Convert, which yields 0, False, an empty string or a null character.
        Dim ObjVal_RetValue As Object
        Dim IntVal_Size As Integer

        ObjVal_RetValue = Nothing
        Try
            Select Case ClsRef_OneField.FieldType.Name.ToUpper
                Case "DATE", "DATETIME"
                    ' Date fields skip Convert and are rebuilt by GetDateValue, which accepts
                    ' partial or out-of-range text.
                    ObjVal_RetValue = GetDateValue(ObjRef_Value)

                Case "BYTE"
                    ObjVal_RetValue = Convert.ToByte(ObjRef_Value)
                Case "SBYTE"
                    ObjVal_RetValue = Convert.ToSByte(ObjRef_Value)
                Case "USHORT"
                    ObjVal_RetValue = Convert.ToUInt16(ObjRef_Value)
                Case "SHORT"
                    ObjVal_RetValue = Convert.ToInt16(ObjRef_Value)
                Case "UINTEGER"
                    '環境依存
                    IntVal_Size = Runtime.InteropServices.Marshal.SizeOf(Of UInt32)(0)
                    If IntVal_Size = 4 Then
                        ObjVal_RetValue = Convert.ToUInt32(ObjRef_Value)
                    ElseIf IntVal_Size = 8 Then
                        ObjVal_RetValue = Convert.ToUInt64(ObjRef_Value)
                    ElseIf IntVal_Size > 8 Then
                        ObjVal_RetValue = Convert.ToUInt64(ObjRef_Value)
                    Else
                        ObjVal_RetValue = Convert.ToUInt32(ObjRef_Value)
                    End If
                Case "INTEGER"
                    '環境依存
                    IntVal_Size = Runtime.InteropServices.Marshal.SizeOf(Of Int32)(0)
                    If IntVal_Size = 4 Then
                        ObjVal_RetValue = Convert.ToInt32(ObjRef_Value)
                    ElseIf IntVal_Size = 8 Then
                        ObjVal_RetValue = Convert.ToInt64(ObjRef_Value)
                    ElseIf IntVal_Size > 8 Then
                        ObjVal_RetValue = Convert.ToInt64(ObjRef_Value)
                    Else
                        ObjVal_RetValue = Convert.ToInt32(ObjRef_Value)
                    End If
                Case "ULONG"
                    ObjVal_RetValue = Convert.ToUInt64(ObjRef_Value)
                Case "LONG", "INT64"
                    ObjVal_RetValue = Convert.ToInt64(ObjRef_Value)
                Case "SINGLE"
                    ObjVal_RetValue = Convert.ToSingle(ObjRef_Value)
                Case "DOUBLE"
                    ObjVal_RetValue = Convert.ToDouble(ObjRef_Value)
                Case "CHAR"
                    ObjVal_RetValue = Convert.ToChar(ObjRef_Value)
                Case "STRING"
                    ObjVal_RetValue = Convert.ToString(ObjRef_Value)
                Case "BOOLEAN"
                    ObjVal_RetValue = Convert.ToBoolean(ObjRef_Value)

                Case "DECIMAL"
                    ObjVal_RetValue = Convert.ToDecimal(ObjRef_Value)

                Case "INT16"
                    ObjVal_RetValue = Convert.ToInt16(ObjRef_Value)
                Case "INT32"
                    ObjVal_RetValue = Convert.ToInt32(ObjRef_Value)
                Case "UINT16"
                    ObjVal_RetValue = Convert.ToUInt16(ObjRef_Value)
                Case "UINT32"
                    ObjVal_RetValue = Convert.ToUInt32(ObjRef_Value)
                Case "UINT64"
                    ObjVal_RetValue = Convert.ToUInt64(ObjRef_Value)
                Case "INTPTR"
                    ' IntPtr and UIntPtr fields receive a 64-bit integer value, not a
                    ' pointer-typed value.
                    ObjVal_RetValue = Convert.ToInt64(ObjRef_Value)
                Case "UINTPTR"
                    ObjVal_RetValue = Convert.ToUInt64(ObjRef_Value)
                Case Else
                    ' Any other type name, including enums and nullable types, gets the value
                    ' passed through unchanged.
                    ObjVal_RetValue = ObjRef_Value
            End Select
        Catch ex As Exception
        End Try
        Return ObjVal_RetValue
    End Function
    ''' <summary>
    ''' 日付の値を生成する
    ''' </summary>
    ''' <param name="ObjRef_Value">値</param>
    ''' <returns>日付オブジェクト</returns>
    Private Function GetDateValue(ByRef ObjRef_Value As Object) As Object
        ' A value that already parses as a three-part date is converted directly. Other text is
        ' split into year, month and day, clamped, and stepped back to a real calendar day.
        ' Nothing input or a bare prefix gives Nothing, and both catch blocks keep whatever was
        ' assigned before a failure.
        Dim StrVal_DateValue As String
        Dim BlnVal_SetDefault As Boolean
        Dim StrArr_Value() As String
        Dim StrVal_SeparataChar As String
        Dim IntVal_YearValue As Integer
        Dim IntVal_MonthValue As Integer
        Dim IntVal_DayValue As Integer
        Dim StrVal_Year As String
        Dim StrVal_Month As String
        Dim StrVal_Day As String

        Dim ObjVal_RetValue As Object = Nothing
        Dim OCulture As CultureInfo
        Try
            OCulture = System.Globalization.CultureInfo.CurrentCulture
            Try
                ' IsDate and Convert.ToDateTime below parse under the invariant culture, and
                ' Finally restores the caller's culture. The outer catch covers a failure before
                ' the culture is saved.
                System.Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
                ' A search key text holding only the use-kind prefix ("10", "100") has no date: Nothing,
                ' which stands before every date (GetArgumentInfo puts a blank end after every date).
                If ObjRef_Value IsNot Nothing AndAlso Not Text.RegularExpressions.Regex.IsMatch(ObjRef_Value.ToString, "^\d{2,3}$") Then

                    StrVal_DateValue = ObjRef_Value.ToString.Clone
                    ' The pattern is unanchored and strips the first two characters, e.g.
                    ' "102024/05/01 10:00:00" becomes "2024/05/01 10:00:00".
                    If Text.RegularExpressions.Regex.IsMatch(StrVal_DateValue, "\d\d\d\d\d\d[/-]\d\d[/-]\d\d[ ]\d\d[:]\d\d[:]\d\d") Then
                        StrVal_DateValue = StrVal_DateValue.Substring(2)
                    End If

                    ' Any run of five or more digits also drops the first two characters, e.g.
                    ' "1020240501" becomes "20240501". This runs after the previous step, so the
                    ' text can be shortened twice.
                    If Text.RegularExpressions.Regex.IsMatch(StrVal_DateValue, "\d\d\d\d\d\d*") Then
                        StrVal_DateValue = StrVal_DateValue.Substring(2)
                    End If

                    BlnVal_SetDefault = False
                    StrVal_SeparataChar = "/"
                    ' A hyphen anywhere switches the separator, so "2024-05-01" and "2024/05/01"
                    ' both split into three parts.
                    If StrVal_DateValue.IndexOf("-") <> -1 Then
                        StrVal_SeparataChar = "-"
                    End If
                    StrArr_Value = StrVal_DateValue.Split(StrVal_SeparataChar)
                    ' IsDate tests the original value, while the parts come from the shortened
                    ' text. Only a valid original whose first part has at most four characters is
                    ' converted directly, e.g. "2024/05/01" gives 1 May 2024.
                    If IsDate(ObjRef_Value) Then
                        If StrArr_Value.Length = 3 Then
                            If StrArr_Value(0).Length > 4 Then
                                '20010101などの４桁百未満の数値が書式変換により発生する
                                StrArr_Value(0) = StrArr_Value(0).Substring(StrArr_Value(0).Length - 4)
                                BlnVal_SetDefault = True
                            Else
                                ObjVal_RetValue = Convert.ToDateTime(ObjRef_Value)
                            End If
                        Else
                            ' Valid dates without exactly three parts, and every value IsDate
                            ' rejects (such as "2023/02/31"), take the repair path below.
                            BlnVal_SetDefault = True
                        End If
                    Else
                        BlnVal_SetDefault = True
                    End If
                    If BlnVal_SetDefault Then
                        IntVal_YearValue = 0
                        IntVal_MonthValue = 0
                        IntVal_DayValue = 0
                        StrVal_Year = Nothing
                        StrVal_Month = Nothing
                        StrVal_Day = Nothing

                        '0-2は現在を利用するために年は0をセットする
                        Select Case StrArr_Value.Length
                            Case 1
                                If StrArr_Value(0).StartsWith("00") Then
                                    StrArr_Value(0) = StrArr_Value(0).Substring(2)
                                End If
                                ' After a leading "00" is removed, eight or more characters are
                                ' read as yyyyMMdd, four as yyMM and six as yyMMdd. Any other
                                ' length sets nothing and ends as 1 January of the current year.
                                If Not String.IsNullOrEmpty(StrArr_Value(0)) Then
                                    If StrArr_Value(0).Length >= 8 Then
                                        '20010101などの８桁以上の値が書式変換により発生する
                                        StrVal_Year = StrArr_Value(0).Substring(0, 4)
                                        StrVal_Month = StrArr_Value(0).Substring(4, 2)
                                        StrVal_Day = StrArr_Value(0).Substring(6, 2)
                                    Else
                                        Select Case StrArr_Value(0).Length
                                            Case 4
                                                'F565、クライアントから漢字4桁がセットされる
                                                StrVal_Year = StrArr_Value(0).Substring(0, 2)
                                                StrVal_Month = StrArr_Value(0).Substring(2, 2)
                                            Case 6
                                                'G565 クライアントから漢字6桁がセットされる
                                                StrVal_Year = StrArr_Value(0).Substring(0, 2)
                                                StrVal_Month = StrArr_Value(0).Substring(2, 2)
                                                StrVal_Day = StrArr_Value(0).Substring(4, 2)
                                        End Select
                                    End If
                                End If
                            Case 2
                                StrVal_Year = StrArr_Value(0)
                                StrVal_Month = StrArr_Value(1)
                            Case Else
                                If StrArr_Value.Length >= 3 Then
                                    StrVal_Year = StrArr_Value(0)
                                    StrVal_Month = StrArr_Value(1)
                                    StrVal_Day = StrArr_Value(2)
                                End If
                        End Select
                        ' IsNumeric guards CInt, so a non-numeric part stays 0 and is replaced by
                        ' the defaults below.
                        If IsNumeric(StrVal_Year) Then IntVal_YearValue = CInt(StrVal_Year)
                        If IsNumeric(StrVal_Month) Then IntVal_MonthValue = CInt(StrVal_Month)

                        '日付の項目がスペースの場合が考えられるのでスペースをはずす
                        If Not String.IsNullOrEmpty(StrVal_Day) Then
                            ' Appending a space before splitting keeps only the text before the
                            ' first space, e.g. "05 10:00:00" gives "05".
                            StrVal_Day = (StrVal_Day & " ").Split(" "c)(0)
                        End If
                        If IsNumeric(StrVal_Day) Then IntVal_DayValue = CInt(StrVal_Day)
                        ' Day 0 becomes 1 and 32 or more becomes 31; month 0 becomes 1 and 13 or
                        ' more becomes 12. Values below zero are not clamped.
                        Select Case IntVal_DayValue
                            Case 0
                                IntVal_DayValue = 1
                            Case Is >= 32
                                IntVal_DayValue = 31
                        End Select
                        Select Case IntVal_MonthValue
                            Case 0
                                IntVal_MonthValue = 1
                            Case Is >= 13
                                IntVal_MonthValue = 12
                        End Select

                        ' A missing or zero year is replaced by the current year from the clock.
                        If IntVal_YearValue = 0 Then IntVal_YearValue = Year(Now)
                        'ユーザーが明らかに誤った日付を入力した時を考慮
                        '但し開始年が0の時はエラーにならないので　例01/02/31と照会マスタに設定する必要あり
                        Do
                            ObjVal_RetValue = IntVal_YearValue.ToString + "/" + IntVal_MonthValue.ToString + "/" + IntVal_DayValue.ToString
                            If IsDate(ObjVal_RetValue) Then Exit Do
                            If IntVal_DayValue <= 28 Then
                                Exit Do
                            End If
                            IntVal_DayValue = IntVal_DayValue - 1
                        Loop
                        ' If this conversion throws, the catch leaves the "y/m/d" text built by
                        ' the loop as the return value instead of a date.
                        ObjVal_RetValue = Convert.ToDateTime(ObjVal_RetValue)
                    End If
                End If
            Catch ex As Exception
            Finally
                System.Threading.Thread.CurrentThread.CurrentCulture = OCulture
            End Try
        Catch ex As Exception
        End Try
        Return ObjVal_RetValue
    End Function


    ''' <summary>
    ''' 引数により渡されたフィールドがDate型またはDateTime型かチェックする
    ''' </summary>
    ''' <param name="ClsRef_OneField">チェック対象情報</param>
    ''' <returns>True:日付型   False:日付型以外(DateTime,Date型でない)</returns>
    Public Function IsDateField(ByRef ClsRef_OneField As Reflection.FieldInfo) As Boolean
        ' The test matches on Type.Name, so a DateTime field gives True, while a Nullable(Of
        ' DateTime) field, named "Nullable`1", gives False. A Nothing argument throws inside the
        ' Try and also gives False.
        Dim BlnVal_RetValue As Boolean
        BlnVal_RetValue = False
        Try
            Select Case ClsRef_OneField.FieldType.Name.ToUpper
                Case "DATE", "DATETIME"
                    BlnVal_RetValue = True
            End Select
        Catch ex As Exception
        End Try
        Return BlnVal_RetValue
    End Function
    ''' <summary>
    ''' 指定されたレコードを得る
    ''' </summary>
    ''' <param name="StrVal_SearchKeyName">検索キー名</param>
    ''' <param name="ClsVal_FileInfo">データ定義体</param>
    ''' <param name="ObjRef_Class">出力クラス</param>
    ''' <param name="Int32Ref_ChangeCount">変換回数</param>
    ''' <returns>True:成功 False:失敗　該当レコード無し</returns>
    ''' <remarks>検索キーの前にFirstをつけた物</remarks>
    Public Function GetFirstData(ByVal StrVal_SearchKeyName As String, ByVal ClsVal_FileInfo As NSD_DataFileInfo, _
                                 ByRef ObjRef_Class As Object, ByRef Int32Ref_ChangeCount As Integer) As Boolean

        ' The error number is reset at entry. This method sets ERR_GET_FIRST_DATA only when an
        ' exception escapes the calls below; a search that finds nothing just returns False.
        Dim BlnVal_RetCode As Boolean
        BlnVal_RetCode = False
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            ' Non-memory files turn the key name into an index number and pass that index's search
            ' info to the other GetFirstData overload. Int32Ref_ChangeCount is not passed on this
            ' path.
            If Not ClsVal_FileInfo.IsMemorySearch Then
                Dim IntVal_IndexNo As Integer
                '検索キーに対するIndex番号を得る
                IntVal_IndexNo = GetSearchNameIndexNo(StrVal_SearchKeyName, ClsVal_FileInfo)
                If GetFirstData(ClsVal_FileInfo.SearchInfo(IntVal_IndexNo), IntVal_IndexNo, _
                                ClsVal_FileInfo, ObjRef_Class) Then
                    BlnVal_RetCode = True
                End If
            Else
                Dim LongVal_OffsetNumber As Long
                Dim LongArr_ByteInfo() As Long

                ' The offset starts at -1 and is used only after GetFirstData_MemorySearch reports
                ' success. Read_DataFile then reads the record at that offset from the file's
                ' number into ObjRef_Class.
                LongVal_OffsetNumber = -1
                '検索キーを得る
                If GetFirstData_MemorySearch(StrVal_SearchKeyName, ClsVal_FileInfo, LongVal_OffsetNumber) Then
                    If Read_DataFile(ObjRef_Class, Int32Ref_ChangeCount, _
                                     ClsVal_FileInfo.FileNo, LongVal_OffsetNumber, LongArr_ByteInfo) Then
                        BlnVal_RetCode = True
                    End If
                End If
            End If

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_FIRST_DATA)
        End Try
        Return BlnVal_RetCode
    End Function
End Class
