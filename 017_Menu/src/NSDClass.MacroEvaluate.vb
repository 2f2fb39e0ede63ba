' Evaluates macro calculation expressions built from bracketed operands with operator text between
' them, such as an operand, an operator and another operand. GetOneCalc scans the expression once
' and fills two shared lists: operand entries for each bracket pair, and operator entries for the
' text between pairs. Both lists are passed by reference into GetCalcValue, which reduces them
' from their far end. It either applies a lone operator to a lone operand, or combines the last
' two operands with the last operator and pops one entry from each list. String operands keep
' their enclosing double quotes in the lists. GetCalcValue strips those quotes before operating
' and puts the left operand's quotes back on the result, and the left or only operand's value
' style picks numeric or string handling.
Imports System.Xml.XPath
Imports SyneLin

Partial Public Class NSDClass
    Partial Public Class NSDMacro
        Implements IDisposable

#Region "評価・計算メソッド群"
        ''' <summary>計算式を評価する</summary>
        ''' <param name="ClsRef_CalcData">計算式内部クラスリスト</param>
        ''' <param name="ClsRef_Calc">計算式演算子内部クラスリスト</param>
        ''' <returns>True:計算式を評価成功　False:計算式の評価に失敗</returns>
        Private Function GetCalcValue(ByRef ClsRef_CalcData As ArrayList, _
                                      ByRef ClsRef_Calc As ArrayList, _
                                      Optional ByVal BlnVal_QuoteCheck As Boolean = True) As Boolean
            ' Stays False unless one of the two reduction shapes below completes. An empty list
            ' jumps to Calc_Exit with False. One operand with two or more operators matches
            ' neither branch, so the function returns False and leaves both lists untouched.
            Dim BlnLoc_Result As Boolean = False

            ' Any exception is passed on to the caller.
            Try
                '計算データが存在しない場合
                If ClsRef_CalcData.Count = 0 Then
                    GoTo Calc_Exit
                End If

                '計算式がない場合
                If ClsRef_Calc.Count = 0 Then
                    GoTo Calc_Exit
                End If

                '計算データがひとつの場合
                If ClsRef_CalcData.Count = 1 _
                AndAlso ClsRef_Calc.Count = 1 Then
                    ' Unary shape: exactly one operand and one operator, as when an operator
                    ' precedes the first operand. The result is written back into that operand
                    ' entry in place.
                    Dim ClsLoc_RInfo As NSDKakkoInfo
                    Dim ClsLoc_CInfo As NSDKakkoInfo

                    ClsLoc_RInfo = CType(ClsRef_CalcData(0), NSDKakkoInfo)
                    ClsLoc_CInfo = CType(ClsRef_Calc(0), NSDKakkoInfo)

                    With ClsLoc_RInfo
                        Dim ObjLoc_Value As Object       '値
                        ' The quote markers record whether a quote was removed, so it can be put
                        ' back around the result. They stay Nothing for numbers or when
                        ' BlnVal_QuoteCheck is False, and concatenating Nothing adds no
                        ' characters.
                        Dim StrLoc_PreQuote As String = Nothing '文頭引用符
                        Dim StrLoc_SufQuote As String = Nothing '文尾引用符

                        '値代入
                        ObjLoc_Value = .Obj_Value

                        ' Quotes are only stripped from String-style values. For example, "ab" in
                        ' quotes becomes ab with both markers set. Two quotes alone become Nothing
                        ' with both markers set, because the first removal leaves a single quote
                        ' that the second removal takes. A lone quote sets only the opening
                        ' marker.
                        Select Case .Int_ValueStyle
                            Case NSDValueStyle.Style_Number
                            Case NSDValueStyle.Style_String
                                If BlnVal_QuoteCheck = True Then
                                    '文頭・文尾引用符の検索と削除
                                    If ObjLoc_Value IsNot Nothing _
                                    AndAlso ObjLoc_Value.ToString.StartsWith("""") = True Then
                                        StrLoc_PreQuote = """"
                                        If ObjLoc_Value.ToString.Length = 1 Then
                                            ObjLoc_Value = Nothing
                                        Else
                                            ObjLoc_Value = ObjLoc_Value.ToString.Substring(1)
                                        End If
                                    End If
                                    If ObjLoc_Value IsNot Nothing _
                                    AndAlso ObjLoc_Value.ToString.EndsWith("""") = True Then
                                        StrLoc_SufQuote = """"
                                        If ObjLoc_Value.ToString.Length = 1 Then
                                            ObjLoc_Value = Nothing
                                        Else
                                            ObjLoc_Value = ObjLoc_Value.ToString.Substring(0, ObjLoc_Value.ToString.Length - 1)
                                        End If
                                    End If
                                End If
                        End Select

                        ' Operator cases with no body (UnKnown, AND, OR, XOR, MID, LEFT, RIGHT,
                        ' FORMAT, DATEFORMAT) leave the operand as it was. The operator is still
                        ' cleared below and True is returned.
                        Select Case ClsLoc_CInfo.Int_OperatorStyle
                            Case NSDOperatorStyle.Operator_UnKnown

                            Case NSDOperatorStyle.Operator_Not
                                Select Case .Int_ValueStyle
                                    Case NSDValueStyle.Style_Number
                                        ' The Not of the converted numeric value; for strings, Not
                                        ' is applied to the quote-stripped value, and the result
                                        ' is rewrapped in the saved quotes.
                                        .Obj_Value = Not Mdl_LowLevelFunction.ConvertDecial(.Obj_Value)
                                    Case NSDValueStyle.Style_String
                                        .Obj_Value = Not ObjLoc_Value
                                        .Obj_Value = StrLoc_PreQuote & .Obj_Value & StrLoc_SufQuote
                                End Select

                            ' With no left operand, Raising, Multiplication, Division and Rest all
                            ' turn a numeric operand into 0 and leave strings unchanged.
                            Case NSDOperatorStyle.Operator_Raising
                                Select Case .Int_ValueStyle
                                    Case NSDValueStyle.Style_Number
                                        .Obj_Value = 0
                                    Case NSDValueStyle.Style_String

                                End Select

                            Case NSDOperatorStyle.Operator_Multiplication
                                Select Case .Int_ValueStyle
                                    Case NSDValueStyle.Style_Number
                                        .Obj_Value = 0
                                    Case NSDValueStyle.Style_String

                                End Select

                            Case NSDOperatorStyle.Operator_Division
                                Select Case .Int_ValueStyle
                                    Case NSDValueStyle.Style_Number
                                        .Obj_Value = 0
                                    Case NSDValueStyle.Style_String

                                End Select

                            Case NSDOperatorStyle.Operator_Rest
                                Select Case .Int_ValueStyle
                                    Case NSDValueStyle.Style_Number
                                        .Obj_Value = 0
                                    Case NSDValueStyle.Style_String

                                End Select

                            Case NSDOperatorStyle.Operator_Plus
                                Select Case .Int_ValueStyle
                                    Case NSDValueStyle.Style_Number
                                        ' A unary Plus only passes the number through
                                        ' ConvertDecial, so its value is normalised but not
                                        ' otherwise changed.
                                        .Obj_Value = Mdl_LowLevelFunction.ConvertDecial(.Obj_Value)
                                    Case NSDValueStyle.Style_String
                                End Select

                            Case NSDOperatorStyle.Operator_Minus
                                Select Case .Int_ValueStyle
                                    Case NSDValueStyle.Style_Number
                                        ' A unary Minus flips the sign by multiplying the
                                        ' converted value by -1.
                                        .Obj_Value = Mdl_LowLevelFunction.ConvertDecial(.Obj_Value) * (-1)
                                    Case NSDValueStyle.Style_String
                                End Select

                            Case NSDOperatorStyle.Operator_AND

                            Case NSDOperatorStyle.Operator_OR

                            Case NSDOperatorStyle.Operator_XOR

                            Case NSDOperatorStyle.Operator_FIX
                                Select Case .Int_ValueStyle
                                    Case NSDValueStyle.Style_Number
                                        ' Fix truncates toward zero, so 3.7 becomes 3 and -3.7
                                        ' becomes -3, where Int would give -4.
                                        .Obj_Value = Fix(Mdl_LowLevelFunction.ConvertDecial(.Obj_Value))
                                    Case NSDValueStyle.Style_String

                                End Select

                            ' The trim operators work on the quote-stripped text, so spaces just
                            ' inside the quotes are removed: a quoted " ab " becomes a quoted
                            ' "ab". Empty content leaves only the saved quote markers, and numbers
                            ' are left untouched.
                            Case NSDOperatorStyle.Operator_TRIM
                                Select Case .Int_ValueStyle
                                    Case NSDValueStyle.Style_Number
                                    Case NSDValueStyle.Style_String
                                        If ObjLoc_Value IsNot Nothing Then
                                            .Obj_Value = ObjLoc_Value.ToString.Trim
                                            .Obj_Value = StrLoc_PreQuote & .Obj_Value & StrLoc_SufQuote
                                        Else
                                            .Obj_Value = StrLoc_PreQuote & StrLoc_SufQuote
                                        End If
                                End Select

                            ' Same as TRIM, but only trailing whitespace inside the quotes is
                            ' removed.
                            Case NSDOperatorStyle.Operator_TRIMEND
                                Select Case .Int_ValueStyle
                                    Case NSDValueStyle.Style_Number
                                    Case NSDValueStyle.Style_String
                                        If ObjLoc_Value IsNot Nothing Then
                                            .Obj_Value = ObjLoc_Value.ToString.TrimEnd
                                            .Obj_Value = StrLoc_PreQuote & .Obj_Value & StrLoc_SufQuote
                                        Else
                                            .Obj_Value = StrLoc_PreQuote & StrLoc_SufQuote
                                        End If
                                End Select

                            ' Same as TRIM, but only leading whitespace inside the quotes is
                            ' removed.
                            Case NSDOperatorStyle.Operator_TRIMSTART
                                Select Case .Int_ValueStyle
                                    Case NSDValueStyle.Style_Number
                                    Case NSDValueStyle.Style_String
                                        If ObjLoc_Value IsNot Nothing Then
                                            .Obj_Value = ObjLoc_Value.ToString.TrimStart
                                            .Obj_Value = StrLoc_PreQuote & .Obj_Value & StrLoc_SufQuote
                                        Else
                                            .Obj_Value = StrLoc_PreQuote & StrLoc_SufQuote
                                        End If
                                End Select

                            ' Counts the characters of the quote-stripped value, so a quoted abc
                            ' gives 3, not 5. For numbers, the raw value's ToString is counted,
                            ' and Nothing gives 0. The style becomes Number so that later
                            ' operators treat the length numerically.
                            Case NSDOperatorStyle.Operator_LEN
                                If ObjLoc_Value IsNot Nothing Then
                                    .Obj_Value = Len(ObjLoc_Value.ToString)
                                Else
                                    .Obj_Value = 0
                                End If
                                .Int_ValueStyle = NSDValueStyle.Style_Number

                            Case NSDOperatorStyle.Operator_MID

                            Case NSDOperatorStyle.Operator_LEFT

                            Case NSDOperatorStyle.Operator_RIGHT

                            ' Removes trailing zeros after the decimal point, and the point itself
                            ' when nothing else remains after it. Text without a period is kept
                            ' unchanged.
                            Case NSDOperatorStyle.Operator_DCZERO
                                If ObjLoc_Value IsNot Nothing Then
                                    Dim StrLoc_Val As String = ObjLoc_Value.ToString
                                    Dim IntLoc_PeriodIndex As Integer
                                    Dim IntLoc_PreZero As Integer

                                    IntLoc_PeriodIndex = StrLoc_Val.IndexOf("."c)
                                    If IntLoc_PeriodIndex = -1 Then
                                        .Obj_Value = StrLoc_Val
                                    Else
                                        IntLoc_PreZero = StrLoc_Val.Length
                                        ' The scan walks back from the last character. A period is
                                        ' known to exist, so the scan stops at it at the latest.
                                        ' Example 12.500: the zeros at indexes 5 and 4 are
                                        ' dropped, and the 5 stops the scan, giving 12.5. Example
                                        ' 3.00: both zeros and the period are dropped, giving 3.
                                        Do While True
                                            Select Case StrLoc_Val.Substring(IntLoc_PreZero - 1, 1)
                                                Case "."
                                                    IntLoc_PreZero -= 1
                                                    Exit Do
                                                Case "0"
                                                    IntLoc_PreZero -= 1
                                                Case Else
                                                    Exit Do
                                            End Select
                                        Loop
                                        .Obj_Value = StrLoc_Val.Substring(0, IntLoc_PreZero)
                                    End If
                                End If
                                ' The style is forced to Number even when the value was Nothing
                                ' and left unchanged.
                                .Int_ValueStyle = NSDValueStyle.Style_Number

                            ' Converts the value with ToString without adding quotes, and marks
                            ' the operand as a String.
                            Case NSDOperatorStyle.Operator_STRING
                                If ObjLoc_Value IsNot Nothing Then
                                    Dim StrLoc_String As String
                                    StrLoc_String = ObjLoc_Value.ToString
                                    .Obj_Value = StrLoc_String
                                End If
                                .Int_ValueStyle = NSDValueStyle.Style_String

                            Case NSDOperatorStyle.Operator_FORMAT

                            Case NSDOperatorStyle.Operator_DATEFORMAT

                        End Select
                    End With
                    ' The unary step consumes its operator. The operand list keeps its single
                    ' entry, which now holds the result, so later calls treat it as a plain
                    ' operand.
                    ClsRef_Calc.Clear()

                    BlnLoc_Result = True
                ElseIf ClsRef_CalcData.Count >= 2 Then

                    Dim ObjLoc_RValue As Object
                    Dim ObjLoc_CValue As Object
                    Dim ClsLoc_RInfo As NSDKakkoInfo
                    Dim ClsLoc_RInfo_Before As NSDKakkoInfo
                    Dim ClsLoc_CInfo As NSDKakkoInfo
                    Dim IntLoc_CalcDataIndex As Integer = ClsRef_CalcData.Count - 1

                    ClsLoc_RInfo = Nothing
                    ClsLoc_RInfo_Before = Nothing
                    ClsLoc_CInfo = Nothing

                    '演算用データの取得
                    With ClsRef_CalcData
                        ' The right operand is the last entry and the left operand is the one
                        ' before it, and the last operator entry stands between them. The result
                        ' is written into the left entry and the right entry is popped afterwards.
                        ClsLoc_RInfo = CType(.Item(.Count - 1), NSDKakkoInfo)
                        ClsLoc_RInfo_Before = CType(.Item(.Count - 2), NSDKakkoInfo)
                    End With
                    With ClsRef_Calc
                        ClsLoc_CInfo = CType(.Item(.Count - 1), NSDKakkoInfo)
                    End With

                    With ClsLoc_RInfo_Before
                        Dim StrLoc_PreQuote As String = Nothing '文頭引用符
                        Dim StrLoc_SufQuote As String = Nothing '文尾引用符

                        '値を代入
                        ObjLoc_RValue = .Obj_Value
                        ' The right operand's raw value is captured here, before any quote
                        ' stripping.
                        ObjLoc_CValue = ClsLoc_RInfo.Obj_Value

                        ' Only the left operand's style is checked. When it is a String, quotes
                        ' are stripped from both sides, but only the left side's markers are kept.
                        ' So quoted ab joined with quoted cd gives one quoted abcd, not two pairs.
                        Select Case .Int_ValueStyle
                            Case NSDValueStyle.Style_Number
                            Case NSDValueStyle.Style_String
                                If BlnVal_QuoteCheck = True Then
                                    '文頭・文尾引用符の検索と削除
                                    If ObjLoc_RValue IsNot Nothing _
                                    AndAlso ObjLoc_RValue.ToString.StartsWith("""") = True Then
                                        StrLoc_PreQuote = """"
                                        If ObjLoc_RValue.ToString.Length = 1 Then
                                            ObjLoc_RValue = Nothing
                                        Else
                                            ObjLoc_RValue = ObjLoc_RValue.ToString.Substring(1)
                                        End If
                                    End If
                                    If ObjLoc_RValue IsNot Nothing _
                                    AndAlso ObjLoc_RValue.ToString.EndsWith("""") = True Then
                                        StrLoc_SufQuote = """"
                                        If ObjLoc_RValue.ToString.Length = 1 Then
                                            ObjLoc_RValue = Nothing
                                        Else
                                            ObjLoc_RValue = ObjLoc_RValue.ToString.Substring(0, ObjLoc_RValue.ToString.Length - 1)
                                        End If
                                    End If

                                    If ObjLoc_CValue IsNot Nothing _
                                    AndAlso ObjLoc_CValue.ToString.StartsWith("""") = True Then
                                        If ObjLoc_CValue.ToString.Length = 1 Then
                                            ObjLoc_CValue = Nothing
                                        Else
                                            ObjLoc_CValue = ObjLoc_CValue.ToString.Substring(1)
                                        End If
                                    End If
                                    If ObjLoc_CValue IsNot Nothing _
                                    AndAlso ObjLoc_CValue.ToString.EndsWith("""") = True Then
                                        If ObjLoc_CValue.ToString.Length = 1 Then
                                            ObjLoc_CValue = Nothing
                                        Else
                                            ObjLoc_CValue = ObjLoc_CValue.ToString.Substring(0, ObjLoc_CValue.ToString.Length - 1)
                                        End If
                                    End If
                                End If
                        End Select

                        ' Cases with no body leave the left value unchanged, yet the right operand
                        ' and the operator are still popped below, so the right value is dropped.
                        Select Case ClsLoc_CInfo.Int_OperatorStyle
                            Case NSDOperatorStyle.Operator_UnKnown

                            Case NSDOperatorStyle.Operator_Not

                            Case NSDOperatorStyle.Operator_Raising
                                Select Case .Int_ValueStyle
                                    Case NSDValueStyle.Style_Number
                                        ' Raising uses the ^ operator, which in Visual Basic
                                        ' yields a Double whatever the operand types are.
                                        .Obj_Value = (Mdl_LowLevelFunction.ConvertDecial(.Obj_Value) ^ Mdl_LowLevelFunction.ConvertDecial(ClsLoc_RInfo.Obj_Value))
                                    Case NSDValueStyle.Style_String

                                End Select

                            Case NSDOperatorStyle.Operator_Multiplication
                                Select Case .Int_ValueStyle
                                    Case NSDValueStyle.Style_Number
                                        .Obj_Value = Mdl_LowLevelFunction.ConvertDecial(.Obj_Value) * Mdl_LowLevelFunction.ConvertDecial(ClsLoc_RInfo.Obj_Value)
                                    Case NSDValueStyle.Style_String

                                End Select

                            Case NSDOperatorStyle.Operator_Division
                                Select Case .Int_ValueStyle
                                    Case NSDValueStyle.Style_Number
                                        ' A zero on either side yields 0 instead of dividing, so
                                        ' 0/4 and 4/0 both give 0, while 6/4 gives 1.5.
                                        If Mdl_LowLevelFunction.ConvertDecial(.Obj_Value) = 0 OrElse Mdl_LowLevelFunction.ConvertDecial(ClsLoc_RInfo.Obj_Value) = 0 Then
                                            .Obj_Value = 0
                                        Else
                                            .Obj_Value = Mdl_LowLevelFunction.ConvertDecial(.Obj_Value) / Mdl_LowLevelFunction.ConvertDecial(ClsLoc_RInfo.Obj_Value)
                                        End If
                                    Case NSDValueStyle.Style_String

                                End Select

                            Case NSDOperatorStyle.Operator_Rest
                                Select Case .Int_ValueStyle
                                    Case NSDValueStyle.Style_Number
                                        ' Rest uses the same zero guard, so 7 Mod 3 gives 1 and 7
                                        ' Mod 0 gives 0.
                                        If Mdl_LowLevelFunction.ConvertDecial(.Obj_Value) = 0 OrElse Mdl_LowLevelFunction.ConvertDecial(ClsLoc_RInfo.Obj_Value) = 0 Then
                                            .Obj_Value = 0
                                        Else
                                            .Obj_Value = Mdl_LowLevelFunction.ConvertDecial(.Obj_Value) Mod Mdl_LowLevelFunction.ConvertDecial(ClsLoc_RInfo.Obj_Value)
                                        End If
                                    Case NSDValueStyle.Style_String
                                End Select

                            Case NSDOperatorStyle.Operator_Plus
                                Select Case .Int_ValueStyle
                                    Case NSDValueStyle.Style_Number
                                        .Obj_Value = Mdl_LowLevelFunction.ConvertDecial(.Obj_Value) + Mdl_LowLevelFunction.ConvertDecial(ClsLoc_RInfo.Obj_Value)
                                    Case NSDValueStyle.Style_String
                                        ' When joining strings, a Nothing side contributes
                                        ' nothing. An empty quoted left joined with a quoted x
                                        ' gives a quoted x, and when both sides are Nothing only
                                        ' the left's quote markers remain.
                                        If ObjLoc_RValue Is Nothing Then
                                            If ObjLoc_CValue IsNot Nothing Then
                                                ObjLoc_RValue = ObjLoc_CValue.ToString
                                            End If
                                        Else
                                            If ObjLoc_CValue IsNot Nothing Then
                                                ObjLoc_RValue = ObjLoc_RValue.ToString & ObjLoc_CValue.ToString
                                            End If
                                        End If
                                        .Obj_Value = StrLoc_PreQuote & ObjLoc_RValue & StrLoc_SufQuote
                                End Select

                            Case NSDOperatorStyle.Operator_Minus
                                Select Case .Int_ValueStyle
                                    Case NSDValueStyle.Style_Number
                                        .Obj_Value = Mdl_LowLevelFunction.ConvertDecial(.Obj_Value) - Mdl_LowLevelFunction.ConvertDecial(ClsLoc_RInfo.Obj_Value)
                                    Case NSDValueStyle.Style_String
                                End Select

                            Case NSDOperatorStyle.Operator_AND
                                Select Case .Int_ValueStyle
                                    Case NSDValueStyle.Style_Number
                                        ' For numbers, AND combines the converted values with the
                                        ' And operator. For strings it joins the two texts exactly
                                        ' as Plus does.
                                        .Obj_Value = Mdl_LowLevelFunction.ConvertDecial(.Obj_Value) And Mdl_LowLevelFunction.ConvertDecial(ClsLoc_RInfo.Obj_Value)
                                    Case NSDValueStyle.Style_String
                                        If ObjLoc_RValue Is Nothing Then
                                            If ObjLoc_CValue IsNot Nothing Then
                                                ObjLoc_RValue = ObjLoc_CValue.ToString
                                            End If
                                        Else
                                            If ObjLoc_CValue IsNot Nothing Then
                                                ObjLoc_RValue = ObjLoc_RValue.ToString & ObjLoc_CValue.ToString
                                            End If
                                        End If
                                        .Obj_Value = StrLoc_PreQuote & ObjLoc_RValue & StrLoc_SufQuote
                                End Select

                            Case NSDOperatorStyle.Operator_OR
                                Select Case .Int_ValueStyle
                                    Case NSDValueStyle.Style_Number
                                        ' OR is applied only to numeric operands; a String left
                                        ' operand is left unchanged.
                                        .Obj_Value = Mdl_LowLevelFunction.ConvertDecial(.Obj_Value) Or Mdl_LowLevelFunction.ConvertDecial(ClsLoc_RInfo.Obj_Value)
                                    Case NSDValueStyle.Style_String

                                End Select

                            Case NSDOperatorStyle.Operator_XOR
                                Select Case .Int_ValueStyle
                                    Case NSDValueStyle.Style_Number
                                        ' XOR is applied only to numeric operands; a String left
                                        ' operand is left unchanged.
                                        .Obj_Value = Mdl_LowLevelFunction.ConvertDecial(.Obj_Value) Xor Mdl_LowLevelFunction.ConvertDecial(ClsLoc_RInfo.Obj_Value)
                                    Case NSDValueStyle.Style_String

                                End Select

                            Case NSDOperatorStyle.Operator_FIX

                            Case NSDOperatorStyle.Operator_TRIM

                            Case NSDOperatorStyle.Operator_TRIMEND

                            Case NSDOperatorStyle.Operator_TRIMSTART

                            Case NSDOperatorStyle.Operator_LEN

                            Case NSDOperatorStyle.Operator_MID

                            Case NSDOperatorStyle.Operator_LEFT

                            Case NSDOperatorStyle.Operator_RIGHT

                            Case NSDOperatorStyle.Operator_DCZERO

                            Case NSDOperatorStyle.Operator_STRING

                            Case NSDOperatorStyle.Operator_FORMAT

                            Case NSDOperatorStyle.Operator_DATEFORMAT

                        End Select

                    End With

                    ' Pops the right operand and the operator just applied. Each binary call
                    ' therefore shrinks both lists by one, folding the expression from its right
                    ' end.
                    ClsRef_CalcData.RemoveAt(CType(ClsRef_CalcData.Count - 1, Integer))
                    ClsRef_Calc.RemoveAt(CType(ClsRef_Calc.Count - 1, Integer))
                    BlnLoc_Result = True

                End If

            Catch ex As Exception
                Throw
            End Try

Calc_Exit:
            Return BlnLoc_Result
        End Function

        ''' <summary>ひとつの計算式を評価し、計算データリスト・計算式リストを生成する</summary>
        ''' <param name="StrVal_CalcData">評価する計算式</param>
        ''' <param name="ClsRef_CalcValue">生成する計算データリスト</param>
        ''' <param name="ClsRef_Calc">生成する計算式リスト</param>
        ''' <returns>True:生成成功　False:生成失敗</returns>
        Private Function GetOneCalc(ByVal StrVal_CalcData As String, _
                                    ByRef ClsRef_CalcValue As ArrayList, _
                                    ByRef ClsRef_Calc As ArrayList) As Boolean
            ' Becomes True only when the whole scan and the final reduction finish. The empty
            ' Catch turns any exception into False and leaves the lists as far as they were built.
            Dim BlnLoc_Result As Boolean = False

            Try
                ' True between an unquoted "[" and its "]", so characters inside an operand are
                ' not read as operator text.
                Dim BlnLoc_KakkoStart As Boolean = False  '"["が存在した場合、True
                ' Toggled by every double quote, so brackets inside quoted text neither open nor
                ' close an operand.
                Dim BlnLoc_QuoteStart As Boolean = False  '文字列開始文字"""が存在した場合、True
                ' Accumulates the operator text between operands until GetOperatorNo recognises it
                ' or the next "[" flushes it.
                Dim StrLoc_Contents As String = Nothing   '演算子調査文字列
                ' Start index of the pending operator text, and -1 while none is pending.
                Dim IntLoc_CharIndex As Integer = -1      '演算子が始まる文字位置
                Dim ClsLoc_KakkoInfo_Start, ClsLoc_KakkoInfo As NSDKakkoInfo
                Dim IntLoc_Calc As Integer
                Dim HaveCalcInfo As NSDKakkoInfo
                Dim IntLoc_ContentsIndex As Integer
                Dim StrLoc_Contents_Base As String
                Dim StrLoc_String As String
                Dim StrLoc_Charactor As String
                Dim BlnLoc_VarFlg As Boolean
                Dim Int_ValueStlye As NSDValueStyle
                Dim ClsLoc_Variable As NSDVariableInfo

                '付加情報クラスリストの初期化
                If ClsRef_CalcValue Is Nothing Then ClsRef_CalcValue = New ArrayList
                ' The lists are ByRef outputs. They are created when Nothing and always cleared,
                ' so the caller gets only this expression's entries.
                ClsRef_CalcValue.Clear()
                '付加情報リストの初期化
                If ClsRef_Calc Is Nothing Then ClsRef_Calc = New ArrayList
                ClsRef_Calc.Clear()

                '計算式がない場合、解析を飛ばす
                If String.IsNullOrEmpty(StrVal_CalcData) = True Then GoTo Ret_Calc

                StrLoc_Contents_Base = StrVal_CalcData
                'ひとつの文字列を取り出す
                For IntLoc_ContentsIndex = 0 To StrLoc_Contents_Base.Length - 1
                    StrLoc_Charactor = StrLoc_Contents_Base.Substring(IntLoc_ContentsIndex, 1)

                    Select Case StrLoc_Charactor
                        Case "["

                            ' A "[" inside quoted text is treated as ordinary text and opens no
                            ' operand.
                            If BlnLoc_QuoteStart = True Then
                                '文字列中の場合、何もしない
                            Else
                                BlnLoc_KakkoStart = True

                                'ひとつ前の計算内容がある場合
                                If String.IsNullOrEmpty(StrLoc_Contents) = False Then
                                    ' Pending operator text that was not yet recognised is flushed
                                    ' here, with no next character given. Trimming stops spaces
                                    ' between operands from counting as an operator, and
                                    ' whitespace-only text is dropped.
                                    StrLoc_Contents = StrLoc_Contents.Trim

                                    If String.IsNullOrEmpty(StrLoc_Contents) = False Then
                                        '演算子情報クラスを生成し、情報を代入していく
                                        HaveCalcInfo = New NSDKakkoInfo
                                        With HaveCalcInfo
                                            .Int_StartPoint = IntLoc_CharIndex
                                            .Int_EndPoint = IntLoc_ContentsIndex
                                            ' The Boolean result of GetOperatorNo is not checked
                                            ' here. The entry's style and number are filled
                                            ' through the ByRef arguments either way.
                                            GetOperatorNo(StrLoc_Contents, .Int_OperatorStyle, .Int_OperatorNo, Nothing)

                                            If ClsRef_Calc.Count <> 0 Then
                                                'すでに計算項目がある場合、そのひとつ前の計算項目と比較して演算子に優先度がある場合、計算を行う
                                                IntLoc_Calc = ClsRef_Calc.Count - 1
                                                Dim HaveCalcInfo_Before As NSDKakkoInfo
                                                HaveCalcInfo_Before = CType(ClsRef_Calc(IntLoc_Calc), NSDKakkoInfo)

                                                ' Precedence step: the previous operator is reduced
                                                ' first when the new operator's number is the same
                                                ' or higher. A lower number therefore binds tighter,
                                                ' and equal numbers evaluate left to right. The
                                                ' reduction runs before the next operand is pushed,
                                                ' so it folds the two latest operands, and only one
                                                ' pending operator is reduced at this point.
                                                If HaveCalcInfo.Int_OperatorNo >= HaveCalcInfo_Before.Int_OperatorNo Then
                                                    GetCalcValue(ClsRef_CalcValue, ClsRef_Calc)
                                                End If
                                            End If
                                        End With
                                        ' The operator is added only after any reduction, so the
                                        ' stacks keep the order operand, operator, operand.
                                        ClsRef_Calc.Add(HaveCalcInfo)
                                    End If

                                    ' Clears the pending operator text so the next run of
                                    ' characters starts fresh.
                                    IntLoc_CharIndex = -1
                                    StrLoc_Contents = Nothing
                                End If

                                ' The operand entry gets only its start index now. Its end, text,
                                ' value and style are filled in when the matching "]" is reached.
                                ClsLoc_KakkoInfo_Start = New NSDKakkoInfo
                                ClsLoc_KakkoInfo_Start.Int_StartPoint = IntLoc_ContentsIndex
                                ClsRef_CalcValue.Add(ClsLoc_KakkoInfo_Start)
                            End If

                        Case "]"
                            If BlnLoc_QuoteStart = True Then
                                '文字列中の場合、何もしない
                            Else
                                BlnLoc_KakkoStart = False

                                '計算データの"]"判定

                                '終了文字の"]"の入力
                                With ClsRef_CalcValue
                                    Dim CalcValueInfo As NSDKakkoInfo
                                    Dim IntLoc_LastValue As Integer

                                    ' A "]" completes the most recently opened operand. If no
                                    ' operand exists yet, Item(-1) throws, and the outer Catch
                                    ' turns that into a False result.
                                    IntLoc_LastValue = .Count - 1
                                    CalcValueInfo = CType(.Item(IntLoc_LastValue), NSDKakkoInfo)

                                    With CalcValueInfo
                                        .Int_EndPoint = IntLoc_ContentsIndex
                                        ' The text between the brackets: for "[12]" at indexes 0
                                        ' to 3, Substring(1, 2) gives "12". Obj_Value starts as
                                        ' this raw text, including any quotes.
                                        .Str_Contents = StrVal_CalcData.Substring(.Int_StartPoint + 1, .Int_EndPoint - .Int_StartPoint - 1)
                                        .Obj_Value = .Str_Contents

                                        BlnLoc_VarFlg = False
                                        Int_ValueStlye = NSDValueStyle.Style_UnKnown
                                        ' Text starting with "$" or equal to "値" is looked up
                                        ' through GetVariableInfo, and the variable's value and
                                        ' style replace the raw text. If the lookup leaves
                                        ' ClsLoc_Variable as Nothing, the member access throws and
                                        ' the Catch turns it into False.
                                        If String.IsNullOrEmpty(.Str_Contents) = False _
                                        AndAlso (.Str_Contents.StartsWith("$") = True OrElse .Str_Contents = "値") Then
                                            ClsLoc_Variable = Nothing
                                            GetVariableInfo(.Str_Contents, ClsLoc_Variable, True)
                                            .Obj_Value = ClsLoc_Variable.ObjCls_Value
                                            Int_ValueStlye = ClsLoc_Variable.IntCls_ValueStyle
                                            BlnLoc_VarFlg = True
                                        End If

                                        ' Style resolution order: a known variable style wins.
                                        ' Otherwise text starting and ending with a quote is a
                                        ' String, and anything else, including empty text, is a
                                        ' Number. A single quote character both starts and ends
                                        ' with a quote, so it counts as a String.
                                        If BlnLoc_VarFlg = False OrElse .Int_ValueStyle = NSDValueStyle.Style_UnKnown Then
                                            If Int_ValueStlye = NSDValueStyle.Style_UnKnown Then
                                                If String.IsNullOrEmpty(.Str_Contents) = False _
                                                AndAlso .Str_Contents.StartsWith("""") = True _
                                                AndAlso .Str_Contents.EndsWith("""") = True Then
                                                    .Int_ValueStyle = NSDValueStyle.Style_String
                                                Else
                                                    .Int_ValueStyle = NSDValueStyle.Style_Number
                                                End If
                                            Else
                                                .Int_ValueStyle = Int_ValueStlye
                                            End If
                                        End If

                                    End With

                                    ' One operator with one operand means a prefix operator stood
                                    ' before the first operand, so it is applied as soon as that
                                    ' operand closes.
                                    If ClsRef_Calc.Count = 1 AndAlso ClsRef_CalcValue.Count = 1 Then
                                        GetCalcValue(ClsRef_CalcValue, ClsRef_Calc)
                                    End If
                                End With

                            End If

                        Case """"
                            ' The quote flag toggles even inside brackets, so a "]" within quoted
                            ' operand text does not close the operand. For ["a]b"] the operand
                            ' text is "a]b" in quotes.
                            BlnLoc_QuoteStart = Not BlnLoc_QuoteStart

                        Case Else
                            ' Characters inside brackets are skipped here because the operand text
                            ' is later taken by Substring from the bracket positions.
                            If BlnLoc_KakkoStart Then
                                '括弧内の場合、何もしない
                            Else
                                '文字判定

                                If IntLoc_CharIndex = -1 Then
                                    ' Records where the pending operator text began, for the
                                    ' operator entry's start point.
                                    IntLoc_CharIndex = IntLoc_ContentsIndex
                                End If

                                StrLoc_Contents = StrLoc_Contents & StrLoc_Charactor
                                StrLoc_String = Nothing

                                ' The next character is passed to GetOperatorNo as a lookahead,
                                ' and it is Nothing at the end of the expression.
                                If IntLoc_ContentsIndex + 1 <= StrLoc_Contents_Base.Length - 1 Then
                                    StrLoc_String = StrLoc_Contents_Base.Substring(IntLoc_ContentsIndex + 1, 1)
                                End If

                                ClsLoc_KakkoInfo = New NSDKakkoInfo
                                With ClsLoc_KakkoInfo
                                    .Int_StartPoint = IntLoc_CharIndex
                                    .Int_EndPoint = IntLoc_ContentsIndex

                                    ' Text recognised with the lookahead is recorded immediately,
                                    ' without the precedence check done at "["; unrecognised text
                                    ' keeps growing one character at a time.
                                    If GetOperatorNo(StrLoc_Contents, .Int_OperatorStyle, .Int_OperatorNo, StrLoc_String) Then
                                        ClsRef_Calc.Add(ClsLoc_KakkoInfo)
                                        IntLoc_CharIndex = -1
                                        StrLoc_Contents = Nothing
                                    End If
                                End With

                            End If

                    End Select
                Next

Ret_Calc:
                ' If any operator and operand remain, one GetCalcValue call folds the top of the
                ' stacks. With both lists empty, as for an empty expression, nothing is evaluated
                ' and the function still returns True.
                If ClsRef_Calc.Count >= 1 AndAlso ClsRef_CalcValue.Count >= 1 Then
                    GetCalcValue(ClsRef_CalcValue, ClsRef_Calc)
                End If

                BlnLoc_Result = True

            Catch ex As Exception
            End Try

            Return BlnLoc_Result
        End Function
#End Region

    End Class

End Class
