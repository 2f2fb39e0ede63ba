' Turns macro text into runnable statements and runs them. GetMacros splits the text into
' statements and merges each Select Case block into one colon-joined entry. It then replaces
' bracketed column and position placeholders with text from the source data. Calc_UsedSelect runs
' one statement: plain statements go to Calc, and Select statements go to GetSelectContents.
' GetSelectContents picks the branch whose GetCase-normalised label matches the selector, cuts out
' its body with GetSelectContents_Sub, splits it again with GetMacros and runs each part through
' Calc_UsedSelect, so nested blocks recurse. IsFoundCommand is the quote-aware scanner they all
' share, and Cls_VariableList is created on demand and emptied by Dispose.
Partial Public Class NSDClass
    Partial Public Class NSDMacro
        Implements IDisposable

#Region "クラス内変数"
        ''' <summary>文字列操作等が入るクラス宣言</summary>
        Private Cls_String As NSD_StringInfo
        Private Cls_All_VariableList() As ArrayList
        Private StrCls_All_VariableStartString() As String
        ''' <summary>
        ''' One flag per list in Cls_All_VariableList. The All_VariableList setter reallocates it
        ''' all False, and Dispose blanks and releases only the lists whose flag is True.
        ''' </summary>
        Private BlnCls_MyClassInit_All_VariableList() As Boolean

        ''' <summary>
        ''' Holds NSDVariableInfo entries, as the casts in Dispose show. ClearVariableList or
        ''' Calc_UsedSelect creates it when it is Nothing, so callers need not set it up first.
        ''' </summary>
        Private Cls_VariableList As ArrayList
        Private Cls_Value As Object
#End Region

        ''' <summary>
        ''' Releases the string helper and blanks every owned variable entry. Each part checks for
        ''' Nothing before use, so a second call or a partly built object does no harm, and any
        ''' exception is swallowed so Dispose itself never throws.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try
                Try
                    If Not Cls_String Is Nothing Then
                        Cls_String.Dispose()
                        Cls_String = Nothing
                    End If
                    Dim I As Integer = 0
                    Dim II As Integer = 0
                    Dim ObjVarInfo As NSDVariableInfo
                    Dim ObjVariableInfo As NSDVariableInfo
                    ' Each entry's value and name are cleared before the list is emptied, not just
                    ' dropped with the list.
                    If Not Cls_VariableList Is Nothing Then
                        For I = 0 To Cls_VariableList.Count - 1
                            ObjVarInfo = DirectCast(Cls_VariableList.Item(I), NSDVariableInfo)
                            With ObjVarInfo
                                .ObjCls_Value = Nothing
                                .StrCls_Name = Nothing
                            End With
                            ObjVarInfo = Nothing
                        Next
                        Cls_VariableList.Clear()
                    End If
                    Cls_VariableList = Nothing
                    If Not Cls_All_VariableList Is Nothing Then
                        For I = 0 To Cls_All_VariableList.Length - 1
                            ' A list whose flag is False keeps its entries. Only the array that
                            ' refers to it is released at the end.
                            If BlnCls_MyClassInit_All_VariableList(I) Then
                                For II = 0 To Cls_All_VariableList(I).Count - 1
                                    ObjVariableInfo = DirectCast(Cls_All_VariableList(I).Item(II), NSDVariableInfo)
                                    With ObjVariableInfo
                                        .ObjCls_Value = Nothing
                                        .StrCls_Name = Nothing
                                    End With
                                    ObjVariableInfo = Nothing
                                Next
                                Cls_All_VariableList(I).Clear()
                                Cls_All_VariableList(I) = Nothing
                            End If
                        Next
                    End If
                    ' The flag array is dropped together with the list array so the two stay the
                    ' same length, or both Nothing.
                    Cls_All_VariableList = Nothing
                    BlnCls_MyClassInit_All_VariableList = Nothing
                    Cls_Value = Nothing
                Catch ex As Exception
                End Try
            Finally
            End Try
        End Sub

#Region "プロパティ"
        Public Property All_VariableList() As ArrayList()
            Get
                Return Me.Cls_All_VariableList
            End Get
            Set(ByVal value As ArrayList())
                ' Setting the lists also resets ownership. Nothing or an empty array leaves no
                ' flags. Three lists give flags(0..2), all False, so Dispose will not clear them
                ' until a flag is set True.
                Cls_All_VariableList = value
                If Cls_All_VariableList Is Nothing Then
                    BlnCls_MyClassInit_All_VariableList = Nothing
                ElseIf Cls_All_VariableList.Length = 0 Then
                    BlnCls_MyClassInit_All_VariableList = Nothing
                Else
                    ReDim BlnCls_MyClassInit_All_VariableList(Cls_All_VariableList.Length - 1)
                End If
            End Set
        End Property
        Public Property All_VariableStartString() As String()
            Get
                Return Me.StrCls_All_VariableStartString
            End Get
            Set(ByVal value As String())
                StrCls_All_VariableStartString = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Returns the value of the variable "値" shaped by its style. A missing variable gives
        ''' Nothing. A Nothing value gives 0 for number style and Nothing otherwise. A number-style
        ''' value goes through ConvertDecial. Any other style comes back as a string with one pair
        ''' of surrounding double quotes removed. Exceptions also give Nothing.
        ''' </summary>
        Public Function GetValue() As Object
            GetValue = Nothing
            Try
                Dim ObjVarInfo As NSDVariableInfo = Nothing
                ' The third argument False is passed as it stands. The result is judged only by
                ' whether ObjVarInfo comes back set, not by the Boolean result.
                GetVariableInfo("値", ObjVarInfo, False)
                If Not ObjVarInfo Is Nothing Then
                    If ObjVarInfo.ObjCls_Value Is Nothing Then
                        Select Case ObjVarInfo.IntCls_ValueStyle
                            Case NSDValueStyle.Style_Number
                                Return 0
                        End Select
                    ElseIf ObjVarInfo.IntCls_ValueStyle = NSDValueStyle.Style_Number Then
                        ' A number-style value that is not numeric as it stands is retried with
                        ' its surrounding quotes removed, so a stored text of "12" in quotes still
                        ' converts to 12. Anything still not numeric gives 0.
                        If IsNumeric(ObjVarInfo.ObjCls_Value) Then
                            Return ConvertDecial(ObjVarInfo.ObjCls_Value)
                        Else
                            Dim StrTmp As String
                            StrTmp = Cls_String.CheckStartAndLastCutString(NSD_StringInfo.NSD_StartLastStyle.Style_Both, ObjVarInfo.ObjCls_Value.ToString, """", """")
                            If IsNumeric(StrTmp) Then
                                Return ConvertDecial(StrTmp)
                            Else
                                Return 0
                            End If
                        End If
                    Else
                        ' Non-number styles return the text itself, with a leading and trailing
                        ' double quote cut off when both are present.
                        Return Cls_String.CheckStartAndLastCutString(NSD_StringInfo.NSD_StartLastStyle.Style_Both, ObjVarInfo.ObjCls_Value.ToString, """", """")
                    End If
                End If
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' Two passes. The first splits the macro on StrVal_SplitChar and rebuilds it as one entry
        ''' per statement, with each whole Select Case block kept as a single entry. The second
        ''' rewrites placeholders such as [列:数値:n] and [位置:文字:s:l:d] inside each entry, using
        ''' StrVal_SourceData. Nothing or empty macro text returns Nothing.
        ''' </summary>
        Public Function GetMacros(ByVal StrVal_Macro As String, ByVal StrVal_SourceData() As String, ByVal StrVal_SplitChar As String) As String()
            GetMacros = Nothing
            Try
                If String.IsNullOrEmpty(StrVal_Macro) Then
                    Exit Function
                End If
                Using Cls_StringInfo As New NSD_StringInfo
                    Dim StrList_Macros() As String = Cls_StringInfo.NSDSplit(StrVal_Macro, StrVal_SplitChar)
                    Dim StrArr_TmpMacros() As String = Nothing
                    Dim StrTmp_SubMacros As String = Nothing
                    Dim IntTmp_StrArrCount As Integer = 0
                    Dim IntVal_SelectCount As Integer = 0
                    Dim IntTmp_I As Integer = 0
                    ' Only leading spaces and tabs are trimmed from each line. Trailing blanks
                    ' stay part of the statement.
                    Dim MacroSplitChar() As Char = {CChar(Space(1)), Chr(9)}
                    Dim StrTmp_SubData As String
                    For IntTmp_I = 0 To StrList_Macros.Length - 1
                        StrTmp_SubData = Nothing
                        If String.IsNullOrEmpty(StrList_Macros(IntTmp_I)) Then
                            'NOP
                        Else
                            StrTmp_SubData = StrList_Macros(IntTmp_I).TrimStart(MacroSplitChar)
                            If String.IsNullOrEmpty(StrTmp_SubData) Then
                                'NOP
                            Else
                                ' The keyword is searched for anywhere outside quotes in the
                                ' upper-cased line, not just at its start. Because of the ElseIf,
                                ' a line that holds both keywords counts only as an opening.
                                If IsFoundCommand(StrTmp_SubData.ToUpper, "SELECT CASE") <> -1 Then
                                    IntVal_SelectCount += 1
                                ElseIf IsFoundCommand(StrTmp_SubData.ToUpper, "END SELECT") <> -1 Then
                                    IntVal_SelectCount -= 1
                                End If
                                ' While depth is non-zero, each line gets a colon and is held
                                ' back. For example, the lines "Select Case [値]", "Case [1]", "X",
                                ' "End Select" become the single entry "Select Case [値]:Case
                                ' [1]:X:End Select". The closing line gets no colon because depth
                                ' is 0 again.
                                If IntVal_SelectCount <> 0 Then
                                    StrTmp_SubData &= ":"
                                End If
                                StrTmp_SubMacros &= StrTmp_SubData
                                ' At depth zero the accumulated text becomes a new entry. ReDim
                                ' Preserve grows the array by one each time, starting from
                                ' Nothing.
                                If IntVal_SelectCount = 0 Then
                                    'Select Case文間の処理以外なので処理する。
                                    ReDim Preserve StrArr_TmpMacros(IntTmp_StrArrCount)
                                    StrArr_TmpMacros(IntTmp_StrArrCount) = StrTmp_SubMacros
                                    IntTmp_StrArrCount += 1
                                    StrTmp_SubMacros = Nothing
                                End If
                            End If
                        End If
                    Next IntTmp_I
                    ' A block whose End Select never came is still emitted as a last entry, with
                    ' its trailing colon.
                    If Not String.IsNullOrEmpty(StrTmp_SubMacros) Then
                        ReDim Preserve StrArr_TmpMacros(IntTmp_StrArrCount)
                        StrArr_TmpMacros(IntTmp_StrArrCount) = StrTmp_SubMacros
                    End If
                    ' The return value is the same array object, so the substitutions made below
                    ' appear in it. If an exception ends the work part way, the array is still
                    ' returned with whatever was already replaced.
                    GetMacros = StrArr_TmpMacros
                    If Not StrArr_TmpMacros Is Nothing Then
                        ' A second NSDMacro is used only for GetBracketsInfo. Its spans are read
                        ' as Str_Contents including the brackets, with Int_StartPoint and
                        ' Int_EndPoint as indices into the statement.
                        Using ClsNSDMacro As New NSDMacro
                            Dim IntTmp_I2 As Integer = 0
                            Dim IntTmp_I3 As Integer = 0
                            Dim IntTmp_J As Integer = 0
                            Dim IntTmp_K As Integer = 0
                            Dim StrTmp_Style As NSDValueStyle = NSDValueStyle.Style_UnKnown
                            Dim StrTmp_MacroHead As String = Nothing
                            Dim StrTmp_ValueStyle As String = Nothing
                            Dim Arr_NSDKakko As ArrayList
                            Dim ObjNSDKakkoInfo As NSDKakkoInfo
                            Dim IntTmp_SetMacro As Integer
                            Dim IntTmp_ValueStyle As NSDValueStyle
                            Dim StrTmp_ValueStyle2 As String
                            Dim IntTmp_ValueStyleLen As Integer
                            Dim StrTmp_MacroHeadString As String
                            Dim StrTmp_MacroLastString As String
                            Dim StrTmp_SetMacro As String
                            Dim StrArr_MacroSplit() As String
                            For IntTmp_I2 = 0 To StrArr_TmpMacros.Length - 1
                                Arr_NSDKakko = Nothing
                                ClsNSDMacro.GetBracketsInfo(StrArr_TmpMacros(IntTmp_I2), Arr_NSDKakko)
                                ' Spans are taken from last to first. With spans listed in text
                                ' order, replacing a later span cannot move the offsets of spans
                                ' still to be handled.
                                For IntTmp_I3 = Arr_NSDKakko.Count - 1 To 0 Step -1
                                    ObjNSDKakkoInfo = DirectCast(Arr_NSDKakko(IntTmp_I3), NSDKakkoInfo)
                                    If String.IsNullOrEmpty(ObjNSDKakkoInfo.Str_Contents) Then
                                        'NOP
                                    ElseIf ObjNSDKakkoInfo.Str_Contents.StartsWith("[") AndAlso ObjNSDKakkoInfo.Str_Contents.EndsWith("]") Then
                                        ' Brackets starting with "$" are left for the variable
                                        ' handling done later, for example in GetCase.
                                        If ObjNSDKakkoInfo.Str_Contents.StartsWith("[$") Then
                                            'NOP
                                        Else
                                            IntTmp_ValueStyle = NSDValueStyle.Style_UnKnown
                                            IntTmp_SetMacro = -1
                                            StrTmp_ValueStyle2 = Nothing
                                            ' Tries the header "列", then "位置", and for each one
                                            ' the styles from Style_Number to Style_String. After
                                            ' both header and style, an ASCII or a full-width
                                            ' colon is accepted, which gives four spellings per
                                            ' pair.
                                            For IntTmp_J = 0 To 1
                                                Select Case IntTmp_J
                                                    Case 0
                                                        StrTmp_MacroHead = "列"
                                                    Case 1
                                                        StrTmp_MacroHead = "位置"
                                                End Select
                                                For StrTmp_Style = NSDValueStyle.Style_Number To NSDValueStyle.Style_String
                                                    Select Case StrTmp_Style
                                                        Case NSDValueStyle.Style_String
                                                            StrTmp_ValueStyle = "文字"
                                                        Case NSDValueStyle.Style_Number
                                                            StrTmp_ValueStyle = "数値"
                                                    End Select
                                                    If ObjNSDKakkoInfo.Str_Contents.StartsWith("[" & StrTmp_MacroHead & ":" & StrTmp_ValueStyle & ":") OrElse _
                                                        ObjNSDKakkoInfo.Str_Contents.StartsWith("[" & StrTmp_MacroHead & "：" & StrTmp_ValueStyle & ":") OrElse _
                                                        ObjNSDKakkoInfo.Str_Contents.StartsWith("[" & StrTmp_MacroHead & ":" & StrTmp_ValueStyle & "：") OrElse _
                                                        ObjNSDKakkoInfo.Str_Contents.StartsWith("[" & StrTmp_MacroHead & "：" & StrTmp_ValueStyle & "：") Then
                                                        ' Both colon forms are one character long, so the
                                                        ' length taken from the ASCII form fits all four.
                                                        ' For "[列:数値:3]" the prefix "[列:数値:" has length 6,
                                                        ' Substring gives "3]", and dropping the last
                                                        ' character leaves "3".
                                                        IntTmp_ValueStyleLen = String.Concat("[", StrTmp_MacroHead, ":", StrTmp_ValueStyle, ":").Length

                                                        StrTmp_ValueStyle2 = ObjNSDKakkoInfo.Str_Contents.Substring(IntTmp_ValueStyleLen)
                                                        StrTmp_ValueStyle2 = StrTmp_ValueStyle2.Substring(0, StrTmp_ValueStyle2.Length - 1)
                                                        IntTmp_ValueStyle = StrTmp_Style
                                                        IntTmp_SetMacro = IntTmp_J
                                                        Exit For
                                                    End If
                                                Next
                                            Next IntTmp_J

                                            ' Brackets that match no header and style pair are
                                            ' left untouched, and the loop moves on to the next
                                            ' span.
                                            Select Case IntTmp_ValueStyle
                                                Case NSDValueStyle.Style_Number, NSDValueStyle.Style_String
                                                    'NOP
                                                Case Else
                                                    Continue For
                                            End Select

                                            StrTmp_MacroHeadString = Nothing
                                            StrTmp_MacroLastString = Nothing
                                            StrTmp_SetMacro = Nothing

                                            ' A span at position 0 leaves the head as Nothing,
                                            ' which concatenates as an empty string at the
                                            ' rebuild.
                                            If ObjNSDKakkoInfo.Int_StartPoint > 0 Then
                                                StrTmp_MacroHeadString = StrArr_TmpMacros(IntTmp_I2).Substring(0, ObjNSDKakkoInfo.Int_StartPoint)
                                            End If
                                            If ObjNSDKakkoInfo.Int_EndPoint >= 0 Then
                                                StrTmp_MacroLastString = StrArr_TmpMacros(IntTmp_I2).Substring(ObjNSDKakkoInfo.Int_EndPoint + 1)
                                            End If

                                            ' Narrow with locale 1041 turns full-width digits and
                                            ' colons into half-width ones, so "３：５" splits and
                                            ' parses like "3:5".
                                            StrTmp_ValueStyle2 = StrConv(StrTmp_ValueStyle2, VbStrConv.Narrow, 1041)
                                            StrArr_MacroSplit = Cls_StringInfo.NSDSplit(StrTmp_ValueStyle2, ":")
                                            Select Case IntTmp_SetMacro
                                                Case 0
                                                    ' Columns are 1-based into StrVal_SourceData. With
                                                    ' source {"A","B"}, [列:文字:2] becomes ["B"] and
                                                    ' [列:数値:2] becomes [B]. A column of 0, one past the
                                                    ' end or a non-number leaves StrTmp_SetMacro
                                                    ' Nothing, so the placeholder is simply removed from
                                                    ' the statement.
                                                    If (Not String.IsNullOrEmpty(StrArr_MacroSplit(0))) AndAlso _
                                                        (IsNumeric(StrArr_MacroSplit(0))) AndAlso _
                                                        (CInt(StrArr_MacroSplit(0)) > 0) AndAlso _
                                                        (CInt(StrArr_MacroSplit(0)) <= StrVal_SourceData.Length) Then
                                                        Select Case IntTmp_ValueStyle
                                                            Case NSDValueStyle.Style_Number
                                                                StrTmp_SetMacro = "[" & StrVal_SourceData(CInt(StrArr_MacroSplit(0)) - 1) & "]"
                                                            Case NSDValueStyle.Style_String
                                                                StrTmp_SetMacro = "[" & """" & StrVal_SourceData(CInt(StrArr_MacroSplit(0)) - 1) & """" & "]"
                                                        End Select
                                                    End If
                                                Case 1
                                                    Dim IntTmp_StartPoint As Integer = -1
                                                    Dim IntTmp_Length As Integer = -1
                                                    Dim IntTmp_Point As Integer = -1
                                                    ' The fields are start, length and decimals, in that
                                                    ' order. A missing or non-numeric field stays -1.
                                                    ' Start is 0-based because it goes straight to
                                                    ' Substring.
                                                    For IntTmp_K = 0 To StrArr_MacroSplit.Length - 1
                                                        If String.IsNullOrEmpty(StrArr_MacroSplit(IntTmp_K)) Then
                                                            'NOP
                                                        Else
                                                            If IsNumeric(StrArr_MacroSplit(IntTmp_K)) Then
                                                                Select Case IntTmp_K
                                                                    Case 0
                                                                        IntTmp_StartPoint = CInt(StrArr_MacroSplit(IntTmp_K))
                                                                    Case 1
                                                                        IntTmp_Length = CInt(StrArr_MacroSplit(IntTmp_K))
                                                                    Case 2
                                                                        IntTmp_Point = CInt(StrArr_MacroSplit(IntTmp_K))
                                                                End Select
                                                            End If
                                                        End If
                                                    Next IntTmp_K
                                                    ' Fixed positions are always read from
                                                    ' StrVal_SourceData(0). The slice is taken only when
                                                    ' start+length is at most the Length of that text,
                                                    ' start is 0 or more and length is positive.
                                                    If StrVal_SourceData(0) Is Nothing Then
                                                        'NOP
                                                    ElseIf (StrVal_SourceData(0).Length < (IntTmp_StartPoint + IntTmp_Length)) Then
                                                        'NOP
                                                    ElseIf (IntTmp_StartPoint < 0) OrElse (IntTmp_Length <= 0) Then
                                                        'NOP
                                                    Else
                                                        StrTmp_SetMacro = StrVal_SourceData(0).Substring(IntTmp_StartPoint, IntTmp_Length)
                                                        ' For example, with SourceData(0) = "ABC12345XY",
                                                        ' [位置:数値:3:5:2] slices "12345" and inserts a point
                                                        ' two digits from the right, giving "123.45" and
                                                        ' then [123.45]. No point is added when the slice is
                                                        ' not longer than the decimal count.
                                                        If IntTmp_Point > 0 Then
                                                            Dim StrTmp_HeadData As String = Nothing
                                                            Dim StrTmp_LastData As String = Nothing
                                                            If StrTmp_SetMacro.Length > IntTmp_Point Then
                                                                StrTmp_HeadData = StrTmp_SetMacro.Substring(0, StrTmp_SetMacro.Length - IntTmp_Point)
                                                                StrTmp_LastData = StrTmp_SetMacro.Substring(StrTmp_SetMacro.Length - IntTmp_Point)
                                                                StrTmp_SetMacro = StrTmp_HeadData & "." & StrTmp_LastData
                                                            End If
                                                        End If
                                                        Select Case IntTmp_ValueStyle
                                                            Case NSDValueStyle.Style_Number
                                                                StrTmp_SetMacro = "[" & StrTmp_SetMacro & "]"
                                                            Case NSDValueStyle.Style_String
                                                                StrTmp_SetMacro = "[" & """" & StrTmp_SetMacro & """" & "]"
                                                        End Select
                                                    End If
                                            End Select
                                            ' The statement is rebuilt around the span. Only text
                                            ' outside this span changes, which keeps the remaining
                                            ' earlier spans' offsets valid.
                                            StrArr_TmpMacros(IntTmp_I2) = StrTmp_MacroHeadString & StrTmp_SetMacro & StrTmp_MacroLastString
                                        End If
                                    End If
                                Next IntTmp_I3
                            Next IntTmp_I2
                        End Using
                    End If
                End Using
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' Makes sure the shared variable list exists and is empty, and returns True. It returns
        ''' False only if an exception occurs.
        ''' </summary>
        Public Function ClearVariableList() As Boolean
            ClearVariableList = False
            Try
                If Cls_VariableList Is Nothing Then
                    Cls_VariableList = New ArrayList
                End If
                Cls_VariableList.Clear()
                Return True
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' Runs one statement. Text containing SELECT outside quotes goes to GetSelectContents,
        ''' which runs the chosen branch by calling back into this method. Any other text goes to
        ''' Calc with fresh, empty case lists.
        ''' </summary>
        Public Function Calc_UsedSelect(ByVal StrVal_CalcData As String) As Boolean
            Calc_UsedSelect = False
            Dim Arr_Case As New ArrayList
            Dim Arr_CaseContents As New ArrayList
            Try
                ' The list is created here as well, so a first call does not depend on
                ' ClearVariableList having run.
                If Cls_VariableList Is Nothing Then
                    Cls_VariableList = New ArrayList
                Else
                    'NOP
                End If
                Select Case StrVal_CalcData
                    Case Nothing, String.Empty
                        'NOP
                    Case Else
                        ' The search runs on upper-cased text, so "select" in any letter case is
                        ' found. The returned index is where GetSelectContents starts its own
                        ' scan.
                        Dim IntTmp_Point As Integer = IsFoundCommand(StrVal_CalcData.ToUpper, "SELECT")
                        If IntTmp_Point <> -1 Then
                            'Select Case文解析
                            GetSelectContents( _
                                StrVal_CalcData, _
                                IntTmp_Point _
                                )
                        Else
                            'ここにSelect Caseが含まれない演算が通る
                            ' Only a False result from Calc makes this return False. A Select
                            ' block returns True whatever GetSelectContents did, and Nothing or
                            ' empty input returns True with no work.
                            If Calc(StrVal_CalcData, Arr_Case, Arr_CaseContents) Then
                                '計算OK
                                'NOP
                            Else
                                '計算NG
                                GoTo Calc_Exit
                            End If
                        End If
                End Select
                ' An exception skips this line, so the method then returns False, as does the jump
                ' from a failed Calc.
                Return True
            Catch ex As Exception
            End Try
Calc_Exit:
        End Function

        ''' <summary>
        ''' Returns the index of the first match of StrVal_FoundData outside double quotes, or -1.
        ''' Each quote flips the in-string state, so for the text "A:B":C a search for ":" gives 5,
        ''' not 2. The match is case-sensitive, which is why callers upper-case first. Quote state
        ''' is counted only from IntVal_StartIndex, so the start must lie outside quoted text.
        ''' </summary>
        Private Function IsFoundCommand(ByVal StrVal_Data As String, ByVal StrVal_FoundData As String, Optional ByVal IntVal_StartIndex As Integer = 0) As Integer
            IsFoundCommand = -1
            Dim StrTmp_Char As String
            Dim BlnTmp_InputString As Boolean = False
            Dim IntTmp_I As Integer
            Const CstBln_InString As Boolean = True
            Const CstBln_NotString As Boolean = False
            Try
                For IntTmp_I = IntVal_StartIndex To StrVal_Data.Length - 1

                    StrTmp_Char = StrVal_Data.Substring(IntTmp_I, 1)
                    ' The quote character itself is never tested as the start of a match.
                    If StrTmp_Char = """" Then
                        '文字列の抽出開始か終了
                        BlnTmp_InputString = (Not BlnTmp_InputString)
                    Else
                        If BlnTmp_InputString = CstBln_NotString Then
                            '文字列を抽出していない場合
                            If StrVal_Data.Substring(IntTmp_I).StartsWith(StrVal_FoundData) Then
                                '検索すべき対象発見
                                IsFoundCommand = IntTmp_I
                                Exit For
                            End If
                        ElseIf BlnTmp_InputString = CstBln_InString Then
                            '文字列扱い
                        End If
                    End If
                Next IntTmp_I
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' The data starts at SELECT. The method first reads the selector label after " CASE " and
        ''' normalises it with GetCase. It then walks the top-level ":CASE " labels and runs the
        ''' body of the first one whose normalised text equals the selector, or of a CASE ELSE
        ''' reached first. It returns Nothing in every case.
        ''' </summary>
        Private Function GetSelectContents(ByVal StrVal_Data As String, ByVal IntVal_StartPoint As Integer) As String
            GetSelectContents = Nothing
            Dim StrTmp_Data As String
            Try
                StrTmp_Data = StrVal_Data.Substring(IntVal_StartPoint)
                Dim StrTmp_Char As String
                Dim BlnTmp_InputString As Boolean = False
                Dim IntTmp_I As Integer = 0
                Dim StrTmp_SubData As String = Nothing
                Dim StrTmp_CaseContents As String = Nothing
                Const CstBln_InString As Boolean = True
                Const CstBln_NotString As Boolean = False
                'Select Case文に一致するCase文の検索
                While IntTmp_I <= StrTmp_Data.Length - 1
                    ' The leading space makes this match the CASE of "SELECT CASE" and not a later
                    ' ":CASE " label.
                    If BlnTmp_InputString = CstBln_NotString Then
                        'Case文の取得開始
                        StrTmp_SubData = " CASE "
                        If String.Compare(StrTmp_Data.ToUpper, IntTmp_I, StrTmp_SubData, 0, StrTmp_SubData.Length) = 0 Then
                            'Select Case文のCase判定
                            Dim IntTmp_Case As Integer = IsFoundCommand(StrTmp_Data, ":", IntTmp_I)
                            'Case文の[]変換後の比較文字列作成
                            Dim StrTmp_CalcCase As String = StrTmp_Data.Substring(IntTmp_I, IntTmp_Case - IntTmp_I)
                            ' The selector runs from " CASE" up to the next colon outside quotes.
                            ' For " CASE [値]" with 値 holding 5, GetCase gives "CASE [5]".
                            StrTmp_CaseContents = GetCase(StrTmp_CalcCase)
                            ' Skips past " CASE". The quote toggle and increment below are
                            ' bypassed, so the second loop starts inside the selector with the
                            ' quote state unchanged.
                            IntTmp_I += 5
                            Exit While
                        End If
                    End If
                    StrTmp_Char = StrTmp_Data.Substring(IntTmp_I, 1)
                    If StrTmp_Char = """" Then
                        '文字列の抽出開始か終了
                        BlnTmp_InputString = (Not BlnTmp_InputString)
                    Else
                        'NOP
                    End If
                    IntTmp_I += 1
                End While
                ' Without a selector, no branch runs.
                If Not String.IsNullOrEmpty(StrTmp_CaseContents) Then
                    'CaseとCaseContentsが一致していれば
                    Dim IntTmp_SelectCount As Integer = 0
                    ' Depth counting keeps labels of nested Select blocks from being read as this
                    ' block's labels. Only at depth zero is a ":CASE " compared.
                    While IntTmp_I <= StrTmp_Data.Length - 1
                        If BlnTmp_InputString = CstBln_NotString Then
                            StrTmp_SubData = ":SELECT "
                            If String.Compare(StrTmp_Data.ToUpper, IntTmp_I, StrTmp_SubData, 0, StrTmp_SubData.Length) = 0 Then
                                IntTmp_SelectCount += 1
                            End If
                            StrTmp_SubData = ":END SELECT"
                            If String.Compare(StrTmp_Data.ToUpper, IntTmp_I, StrTmp_SubData, 0, StrTmp_SubData.Length) = 0 Then
                                IntTmp_SelectCount -= 1
                            End If
                            If IntTmp_SelectCount = 0 Then
                                'Select Case文間の処理以外なので処理する。
                                StrTmp_SubData = ":CASE "
                                If String.Compare(StrTmp_Data.ToUpper, IntTmp_I, StrTmp_SubData, 0, StrTmp_SubData.Length) = 0 Then
                                    ' The colon search starts one past the label's leading colon,
                                    ' so it finds the colon that ends the label.
                                    Dim IntTmp_Case As Integer = IsFoundCommand(StrTmp_Data, ":", IntTmp_I + 1)
                                    'Case文の[]変換後の比較文字列作成
                                    Dim StrTmp_CalcCase As String = StrTmp_Data.Substring(IntTmp_I, IntTmp_Case - IntTmp_I)
                                    StrTmp_CalcCase = GetCase(StrTmp_CalcCase)
                                    ' Labels are compared after normalising. A bare label like
                                    ' ":CASE 1" keeps its original text and so never equals a
                                    ' bracketed selector. Because scanning stops at the first hit,
                                    ' a CASE ELSE placed before the matching label wins.
                                    If StrTmp_CalcCase = StrTmp_CaseContents OrElse StrTmp_CalcCase = "CASE ELSE" Then
                                        ' For "SELECT CASE [値]:CASE [1]:X:CASE [5]:Y:END SELECT"
                                        ' with 値 = 5, the body starts at the colon after "CASE
                                        ' [5]" and the Sub returns ":Y:". Splitting that on ":"
                                        ' gives the single statement "Y".
                                        Dim StrTmp_SelectCaseMacro As String = GetSelectContents_Sub(StrTmp_Data, IntTmp_Case)
                                        ' Nothing as the source data means no column or position
                                        ' placeholders are filled in this pass. Each statement,
                                        ' nested Select blocks included, is run recursively.
                                        Dim StrTmp_Macros() As String = GetMacros(StrTmp_SelectCaseMacro, Nothing, ":")
                                        If Not StrTmp_Macros Is Nothing Then
                                            Dim IntTmp_MacroI As Integer
                                            For IntTmp_MacroI = 0 To StrTmp_Macros.Length - 1
                                                Calc_UsedSelect(StrTmp_Macros(IntTmp_MacroI))
                                            Next IntTmp_MacroI
                                        End If
                                        ' Only one branch of a block ever runs.
                                        IntTmp_I += 1
                                        Exit While
                                    Else
                                        'OK
                                    End If
                                End If
                            End If
                        End If
                        StrTmp_Char = StrTmp_Data.Substring(IntTmp_I, 1)
                        If StrTmp_Char = """" Then
                            '文字列の抽出開始か終了
                            BlnTmp_InputString = (Not BlnTmp_InputString)
                        Else
                            'NOP
                        End If
                        IntTmp_I += 1
                    End While
                End If
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' Starting at the colon that ends the chosen label, returns the branch body. It stops
        ''' before the next top-level ":CASE " (without its colon), or after the colon of the
        ''' top-level ":END SELECT". It returns Nothing if neither is found.
        ''' </summary>
        Private Function GetSelectContents_Sub(ByVal StrVal_Data As String, ByVal IntVal_StartPoint As Integer) As String
            GetSelectContents_Sub = Nothing
            Try
                Dim StrTmp_Data As String = StrVal_Data.Substring(IntVal_StartPoint)
                Dim StrTmp_Char As String
                Dim BlnTmp_InputString As Boolean = False
                Dim IntTmp_I As Integer = 0
                Dim StrTmp_SubData As String = Nothing
                Dim StrTmp_CaseContents As String = Nothing
                Const CstBln_InString As Boolean = True
                Const CstBln_NotString As Boolean = False
                '直近のSelect Case文内のSelect Case文数を計算
                Dim IntTmp_SelectCount As Integer = 0
                Dim IntTmp_SelectCaseCount As Integer = 0
                ' Each nested ":SELECT " raises the depth. While the depth is above zero, only
                ' ":END SELECT" is looked for, so a nested block's labels and ending are copied
                ' whole into the body.
                While IntTmp_I <= StrTmp_Data.Length - 1
                    If BlnTmp_InputString = CstBln_NotString Then
                        StrTmp_SubData = ":SELECT "
                        If String.Compare(StrTmp_Data.ToUpper, IntTmp_I, StrTmp_SubData, 0, StrTmp_SubData.Length) = 0 Then
                            IntTmp_SelectCount += 1
                            IntTmp_SelectCaseCount += 1
                        End If
                        If IntTmp_SelectCount > 0 Then
                            StrTmp_SubData = ":END SELECT"
                            If String.Compare(StrTmp_Data.ToUpper, IntTmp_I, StrTmp_SubData, 0, StrTmp_SubData.Length) = 0 Then
                                IntTmp_SelectCount -= 1
                            End If
                        ElseIf IntTmp_SelectCount = 0 Then
                            'Select Case文間の処理以外なので処理する。
                            StrTmp_SubData = ":CASE "
                            If String.Compare(StrTmp_Data.ToUpper, IntTmp_I, StrTmp_SubData, 0, StrTmp_SubData.Length) = 0 Then
                                ' For ":X:CASE [2]:Y" the result is ":X". The colon that starts
                                ' the next label is left out.
                                GetSelectContents_Sub = StrTmp_Data.Substring(0, IntTmp_I)
                                Exit While
                            End If
                            StrTmp_SubData = ":END SELECT"
                            If String.Compare(StrTmp_Data.ToUpper, IntTmp_I, StrTmp_SubData, 0, StrTmp_SubData.Length) = 0 Then
                                ' Only the colon before END SELECT is kept. A nested Select keeps
                                ' its own ":END SELECT" inside the body, so it stays closed.
                                If IntTmp_SelectCaseCount = 0 Then
                                    GetSelectContents_Sub = StrTmp_Data.Substring(0, IntTmp_I + 1)
                                Else
                                    GetSelectContents_Sub = StrTmp_Data.Substring(0, IntTmp_I + 1)
                                End If
                                Exit While
                            End If
                        End If
                    End If
                    StrTmp_Char = StrTmp_Data.Substring(IntTmp_I, 1)
                    If StrTmp_Char = """" Then
                        '文字列の抽出開始か終了
                        BlnTmp_InputString = (Not BlnTmp_InputString)
                    Else
                        'NOP
                    End If
                    IntTmp_I += 1
                End While
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' Normalises a Case label for comparison. Without both "[" and "]" outside quotes, the
        ''' text is returned unchanged, except that ":CASE ELSE" in any letter case becomes "CASE
        ''' ELSE". With brackets, everything outside the first pair is dropped, and the result is
        ''' "CASE [" plus the bracket text or the variable's value plus "]".
        ''' </summary>
        Public Function GetCase(ByVal StrVal_Case As String) As String
            GetCase = StrVal_Case
            Try
                ' Both searches start at index 0 and return the first bracket outside quotes, so
                ' only the first pair in the label counts.
                Dim IntTmp_Kakko As Integer = IsFoundCommand(GetCase, "[")
                Dim IntTmp_ClosedKakko As Integer = IsFoundCommand(GetCase, "]")
                If IntTmp_Kakko = -1 OrElse IntTmp_ClosedKakko = -1 Then
                    If String.IsNullOrEmpty(GetCase) Then
                        'NOP
                    ElseIf GetCase.ToUpper = ":CASE ELSE" Then
                        GetCase = "CASE ELSE"
                    Else
                        'NOP
                    End If
                Else
                    'OK
                    Dim StrTmp_Case As String = GetCase.Substring(IntTmp_Kakko + 1, IntTmp_ClosedKakko - (IntTmp_Kakko + 1))
                    ' "値" and names starting with "$" are looked up. A found, non-Nothing value
                    ' gives for example "CASE [5]". An unknown variable or a Nothing value gives
                    ' "CASE []". Any other bracket text, such as "[5]", is kept literally, so
                    ' ":CASE [5]" also gives "CASE [5]" and can match.
                    If StrTmp_Case = "値" OrElse StrTmp_Case.StartsWith("$") Then
                        '[]内のマクロ変換
                        GetCase = "[]"
                        Dim ObjVariableInfo As NSDVariableInfo = Nothing
                        If GetVariableInfo(StrTmp_Case, ObjVariableInfo, False) Then
                            If Not ObjVariableInfo Is Nothing AndAlso Not ObjVariableInfo.ObjCls_Value Is Nothing Then
                                GetCase = "[" & ObjVariableInfo.ObjCls_Value & "]"
                            End If
                        End If
                        GetCase = "CASE " & GetCase
                    Else
                        'マクロ以外は一自由文字列として比較
                        GetCase = "CASE " & "[" & StrTmp_Case & "]"
                    End If
                End If
            Catch ex As Exception
                'NOP
            End Try
        End Function

    End Class
End Class
