' Evaluates a macro expression string, optionally prefixed by "name=", and stores the result in a
' named macro variable. Calc first removes the assignment target. If the expression has no
' brackets, it hands it straight to GetOneCalc. Otherwise it collapses each closing bracket group,
' or each FORMAT, DATEFORMAT, LEFT, MID or RIGHT call, into a bracketed literal token and then
' calls itself on the rewritten text. The two ByRef ArrayLists are shared by all these calls:
' ClsRef_CalcValue collects NSDKakkoInfo operand values and ClsRef_Calc collects pending
' operators. After GetCalcValue reduces them, GetVariableInfo finds or creates the target variable
' in the list chosen by the name's "$" prefix.
Partial Public Class NSDClass
    Partial Public Class NSDMacro : Implements IDisposable

#Region "関数"
#Region "マクロ処理"
        ''' <summary>計算式に応じた変数計算、出力処理を行う</summary>
        Public Function Calc(ByVal StrVal_CalcData As String, ByRef ClsRef_CalcValue As ArrayList, ByRef ClsRef_Calc As ArrayList) As Boolean
            ' Stays False unless the method reaches its end; any exception is swallowed by the
            ' empty Catch, so the caller only sees False.
            Dim BlnLoc_Ret As Boolean = False

            Try
                Dim StrLoc_CalcData As String = StrVal_CalcData '関数を呼び出し元と同じスタンスで使いたいため、要件以外の変数を使いまわし
                Dim StrLoc_SetVarName As String = Nothing
                Dim IntLoc_SeqNo As Integer
                Dim BlnLoc_KotubFlg As Boolean = False '"フラグ

                ' An empty or Nothing expression leaves through Exit Function, which returns the
                ' default False without touching either list.
                If String.IsNullOrEmpty(StrLoc_CalcData) Then Exit Function

                ' Only a result other than -1 is treated as a found "="; for "x=1+2" the index 1
                ' makes the target "x" and the expression "1+2". Text without "=" is evaluated
                ' with no assignment.
                IntLoc_SeqNo = IsFoundCommand(StrLoc_CalcData, "=", 0)
                If IntLoc_SeqNo <> -1 Then
                    StrLoc_SetVarName = StrLoc_CalcData.Substring(0, IntLoc_SeqNo)
                    ' The expression is cut only when something follows the "="; otherwise the
                    ' text is left as it was.
                    If StrLoc_CalcData.Length > IntLoc_SeqNo + 1 Then
                        StrLoc_CalcData = StrLoc_CalcData.Substring(IntLoc_SeqNo + 1)
                    End If
                End If
                '処理終了チェック
                If String.IsNullOrEmpty(StrLoc_CalcData) Then Exit Function

                '計算処理を行う
                'まずは、開き括弧があるか探す
                Dim BlnLoc_FoundKakkoFlg As Boolean = False
                ' This pre-scan decides whether any bracket pair must be collapsed. It stops at
                ' the first ")" that follows at least one "(", counting only characters outside
                ' double quotes. Because it only stops outside quotes, BlnLoc_KotubFlg is False
                ' whenever the bracket branch below starts.
                If Not String.IsNullOrEmpty(StrLoc_CalcData) Then
                    Dim IntLoc_LoopCnt As Integer
                    Dim IntLoc_KakkoCnt As Integer = 0  '括弧数のカウンタ
                    For IntLoc_LoopCnt = 0 To StrLoc_CalcData.Length - 1
                        Dim StrLoc_Moji As String = StrLoc_CalcData.Substring(IntLoc_LoopCnt, 1)
                        If StrLoc_Moji = "(" Then
                            If Not BlnLoc_KotubFlg Then
                                IntLoc_KakkoCnt += 1
                            End If
                        ElseIf StrLoc_Moji = ")" Then
                            If Not BlnLoc_KotubFlg Then
                                If IntLoc_KakkoCnt > 0 Then
                                    BlnLoc_FoundKakkoFlg = True
                                    Exit For
                                End If
                            End If
                        ElseIf StrLoc_Moji = """" Then '"
                            BlnLoc_KotubFlg = Not BlnLoc_KotubFlg
                        End If
                    Next
                End If

                ' With no bracket pair, the whole expression is one operation chain for
                ' GetOneCalc, which adds to the shared lists.
                If Not BlnLoc_FoundKakkoFlg Then
                    '括弧が無い場合は演算処理のみ処理する
                    Call GetOneCalc(StrLoc_CalcData, ClsRef_CalcValue, ClsRef_Calc)
                Else
                    '括弧がある場合、括弧の処理を処理する
                    Dim IntLoc_LoopCnt As Integer = 0
                    ' Recomputed whenever the text is rewritten, because each collapse changes its
                    ' length.
                    Dim IntLoc_LoopMax As Integer = StrLoc_CalcData.Length - 1
                    ' Holds open-bracket positions, and the last entry is the most recently opened
                    ' bracket, so each ")" closes the nearest preceding "(".
                    Dim ClsLoc_KakkoStack As New ArrayList
                    Dim ClsLoc_KakkoInfo As NSDKakkoInfo
                    Dim StrLoc_OperatorMoji As String
                    Dim ClsLoc_KomegaKakkoInfo As NSDKakkoInfo
                    While IntLoc_LoopCnt <= IntLoc_LoopMax
                        Dim StrLoc_Moji As String = StrLoc_CalcData.Substring(IntLoc_LoopCnt, 1)
                        If StrLoc_Moji = "(" Then
                            If Not BlnLoc_KotubFlg Then
                                StrLoc_OperatorMoji = Nothing
                                ' For a "(" that is not at position 0, all the text before it goes
                                ' to GetOperatorNo. If that text gives one of the five string
                                ' functions, the NSDKakkoInfo is queued on ClsRef_Calc, so the
                                ' matching ")" calls CalcFunction instead of GetOneCalc.
                                If IntLoc_LoopCnt <> 0 Then
                                    StrLoc_OperatorMoji = StrLoc_CalcData.Substring(0, IntLoc_LoopCnt)
                                    ClsLoc_KakkoInfo = New NSDKakkoInfo
                                    ClsLoc_KakkoInfo.Int_StartPoint = 0
                                    ClsLoc_KakkoInfo.Int_EndPoint = IntLoc_LoopCnt
                                    If GetOperatorNo(StrLoc_OperatorMoji, ClsLoc_KakkoInfo.Int_OperatorStyle, ClsLoc_KakkoInfo.Int_OperatorNo, Nothing) = True Then
                                        Select Case ClsLoc_KakkoInfo.Int_OperatorStyle
                                            Case NSDOperatorStyle.Operator_FORMAT, NSDOperatorStyle.Operator_DATEFORMAT, NSDOperatorStyle.Operator_LEFT, NSDOperatorStyle.Operator_MID, NSDOperatorStyle.Operator_RIGHT
                                                '関数の場合受け取り
                                                ClsRef_Calc.Add(ClsLoc_KakkoInfo)
                                        End Select
                                    End If
                                End If
                                '括弧の開始を受け取り
                                ClsLoc_KomegaKakkoInfo = New NSDKakkoInfo
                                ' Only the start is recorded here; the end is filled in when the
                                ' matching ")" arrives.
                                ClsLoc_KomegaKakkoInfo.Int_StartPoint = IntLoc_LoopCnt
                                ClsLoc_KakkoStack.Add(ClsLoc_KomegaKakkoInfo)
                            End If
                        ElseIf StrLoc_Moji = ")" Then
                            If Not BlnLoc_KotubFlg Then
                                '1つの括弧に纏めて処理します
                                Dim IntLoc_StackSeqNo As Integer
                                ' Takes the top stack entry and splits the text into three parts:
                                ' the text before its "(", the contents, and the text after this
                                ' ")". It then evaluates the contents and splices the result back
                                ' in. An unmatched ")" finds an empty stack, so Item(-1) throws
                                ' and Calc returns False.
                                With ClsLoc_KakkoStack
                                    IntLoc_StackSeqNo = .Count - 1
                                    ClsLoc_KakkoInfo = CType(.Item(IntLoc_StackSeqNo), NSDKakkoInfo)

                                    Dim StrLoc_CalcMttomeCode As String = Nothing
                                    Dim StrLoc_CalcCode As String = Nothing
                                    Dim StrLoc_CalcBiriCode As String = Nothing
                                    With ClsLoc_KakkoInfo
                                        '始まりまで戻す
                                        If .Int_StartPoint > 0 Then
                                            StrLoc_CalcMttomeCode = StrLoc_CalcData.Substring(0, .Int_StartPoint)
                                        End If
                                        .Int_EndPoint = IntLoc_LoopCnt
                                        '終わりから戻す
                                        If IntLoc_LoopCnt <> StrLoc_CalcData.Length - 1 Then
                                            StrLoc_CalcBiriCode = StrLoc_CalcData.Substring(IntLoc_LoopCnt + 1)
                                        End If
                                        ' Both brackets are excluded. For "(1+2)*3", start 0 and
                                        ' end 4 give Substring(1, 3) = "1+2".
                                        .Str_Contents = StrLoc_CalcData.Substring(.Int_StartPoint + 1, .Int_EndPoint - .Int_StartPoint - 1)

                                        '計算処理の要素数を取得する
                                        Dim IntLoc_CalcCnt As Integer = -1
                                        ' Only the last queued operator is inspected; if it is a
                                        ' string function, this bracket is taken as that
                                        ' function's argument list.
                                        Dim IntLoc_Calccalc As NSDOperatorStyle = NSDOperatorStyle.Operator_UnKnown
                                        If ClsRef_Calc IsNot Nothing Then
                                            If ClsRef_Calc.Count > 0 Then
                                                IntLoc_CalcCnt = ClsRef_Calc.Count - 1
                                                IntLoc_Calccalc = CType(ClsRef_Calc.Item(IntLoc_CalcCnt), NSDKakkoInfo).Int_OperatorStyle
                                            End If
                                        End If
                                        Select Case IntLoc_Calccalc
                                            Case NSDOperatorStyle.Operator_FORMAT, NSDOperatorStyle.Operator_DATEFORMAT, NSDOperatorStyle.Operator_LEFT, NSDOperatorStyle.Operator_MID, NSDOperatorStyle.Operator_RIGHT
                                                '関数の場合、実行する
                                                Dim StrLoc_CalcValue As String = Nothing

                                                ' Everything before this "(" is discarded, so the
                                                ' rebuilt text starts with the function result.
                                                StrLoc_CalcMttomeCode = Nothing
                                                CalcFunction(IntLoc_Calccalc, .Str_Contents, StrLoc_CalcValue)

                                                Dim ClsLoc_ValueInfo As NSDKakkoInfo = Nothing
                                                ' The function result overwrites the last collected
                                                ' value instead of adding one; a new entry is made
                                                ' only when the list is empty, and the value is
                                                ' always typed as a string.
                                                With ClsRef_CalcValue
                                                    If .Count > 0 Then
                                                        ClsLoc_ValueInfo = CType(.Item(.Count - 1), NSDKakkoInfo)
                                                    Else
                                                        ClsLoc_ValueInfo = New NSDKakkoInfo
                                                        ClsRef_CalcValue.Add(ClsLoc_ValueInfo)
                                                    End If
                                                    ClsLoc_ValueInfo.Obj_Value = StrLoc_CalcValue
                                                    ClsLoc_ValueInfo.Int_ValueStyle = NSDValueStyle.Style_String
                                                End With

                                                '関数のコードを削除する
                                                ClsRef_Calc.RemoveAt(IntLoc_CalcCnt)
                                            Case Else
                                                ' For plain brackets the contents are evaluated as
                                                ' one operation chain, which leaves its value last
                                                ' in ClsRef_CalcValue.
                                                Call GetOneCalc(.Str_Contents, ClsRef_CalcValue, ClsRef_Calc)
                                        End Select

                                        '掛け物を元に組み直す
                                        Dim ClsLoc_CalcInfo As NSDKakkoInfo
                                        ' Turns the last value back into source text wrapped in
                                        ' "[" and "]", so the next pass sees a single operand.
                                        ' Strings get double quotes only on ends that lack them,
                                        ' and a Nothing string becomes an empty quoted literal.
                                        ' Any other value style leaves the code Nothing, so the
                                        ' bracket group simply vanishes from the text.
                                        With ClsRef_CalcValue
                                            If .Count > 0 Then
                                                ClsLoc_CalcInfo = CType(.Item(.Count - 1), NSDKakkoInfo)
                                                Select Case ClsLoc_CalcInfo.Int_ValueStyle
                                                    Case NSDValueStyle.Style_Number
                                                        StrLoc_CalcCode = "[" & ClsLoc_CalcInfo.Obj_Value.ToString & "]"
                                                    Case NSDValueStyle.Style_String
                                                        If ClsLoc_CalcInfo.Obj_Value Is Nothing Then
                                                            StrLoc_CalcCode = "[""""]"
                                                        Else
                                                            Dim StrLoc_StartKotubMoji As String = """"
                                                            Dim StrLoc_LastKotubMoji As String = """"
                                                            If ClsLoc_CalcInfo.Obj_Value.ToString.StartsWith("""") Then StrLoc_StartKotubMoji = Nothing
                                                            If ClsLoc_CalcInfo.Obj_Value.ToString.EndsWith("""") Then StrLoc_LastKotubMoji = Nothing
                                                            StrLoc_CalcCode = "[" & StrLoc_StartKotubMoji & ClsLoc_CalcInfo.Obj_Value & StrLoc_LastKotubMoji & "]"
                                                        End If
                                                End Select

                                                ' For "(1+2)*3" with value 3, this yields "" & "[3]"
                                                ' & "*3" = "[3]*3". The new position is 5 - 2 - 1 =
                                                ' 2, the "]", and the increment at the loop end
                                                ' resumes at "*". Outer stack entries stay valid
                                                ' because the rewrite only changes text from this
                                                ' bracket's start onward.
                                                StrLoc_CalcData = StrLoc_CalcMttomeCode & StrLoc_CalcCode & StrLoc_CalcBiriCode
                                                IntLoc_LoopMax = StrLoc_CalcData.Length - 1
                                                IntLoc_LoopCnt = StrLoc_CalcData.Length - Len(StrLoc_CalcBiriCode) - 1

                                                ' The entry is popped only when a value exists; with
                                                ' an empty value list the bracket stays stacked and
                                                ' the text is unchanged.
                                                ClsLoc_KakkoStack.RemoveAt(IntLoc_StackSeqNo)
                                            End If
                                        End With
                                    End With
                                End With
                            End If
                        ElseIf StrLoc_Moji = """" Then '"
                            ' Toggling on each quote keeps brackets inside string literals from
                            ' acting as grouping.
                            BlnLoc_KotubFlg = Not BlnLoc_KotubFlg
                        End If
                        IntLoc_LoopCnt += 1
                    End While
                    ' Once the groups are collapsed, the rewritten text is evaluated again without
                    ' the "name=" part. A failure there makes this call return False too.
                    If Not Calc(StrLoc_CalcData, ClsRef_CalcValue, ClsRef_Calc) Then Exit Function
                End If

                ' Only the call that saw "=" performs the assignment; the recursive call above has
                ' no target name.
                If Not String.IsNullOrEmpty(StrLoc_SetVarName) Then
                    'setが有れば、処理する
                    Do
                        ' Reduction continues while at least one operator and two values remain,
                        ' so ending the loop depends on GetCalcValue shrinking these lists.
                        If ClsRef_Calc.Count < 1 OrElse ClsRef_CalcValue.Count < 2 Then Exit Do
                        Call GetCalcValue(ClsRef_CalcValue, ClsRef_Calc, True)
                    Loop
                    ' The variable is written only when exactly one value is left; otherwise
                    ' nothing is stored, yet Calc still returns True.
                    If ClsRef_CalcValue.Count = 1 Then
                        Dim ClsLoc_VariableInfo As NSDVariableInfo = Nothing

                        ' Passing True makes GetVariableInfo create the variable when the name is
                        ' new, so assigning a name also declares it.
                        Call GetVariableInfo(StrLoc_SetVarName, ClsLoc_VariableInfo, True)
                        If ClsLoc_VariableInfo IsNot Nothing Then
                            Dim ClsLoc_CalcValue As NSDKakkoInfo = CType(ClsRef_CalcValue(0), NSDKakkoInfo)
                            ' Value and style are copied together so later reads interpret the
                            ' value consistently.
                            ClsLoc_VariableInfo.ObjCls_Value = ClsLoc_CalcValue.Obj_Value
                            ClsLoc_VariableInfo.IntCls_ValueStyle = ClsLoc_CalcValue.Int_ValueStyle
                        End If
                    End If
                End If
                BlnLoc_Ret = True
            Catch ex As Exception
            End Try
            Return BlnLoc_Ret
        End Function

        ''' <summary>変数の情報を取得する</summary>
        ''' <param name="StrVal_CalcData">処理文字列</param>
        ''' <param name="ClsRef_VInfo">取得した変数情報</param>
        ''' <param name="BlnVal_NothingAdd">不明時に追加する場合、True</param>
        Private Function GetVariableInfo(ByVal StrVal_CalcData As String, ByRef ClsRef_VInfo As NSDVariableInfo, ByVal BlnVal_NothingAdd As Boolean) As Boolean
            ' Returns True for any non-empty name, even when nothing was found; ClsRef_VInfo is
            ' then Nothing unless BlnVal_NothingAdd created an entry. An empty name returns False
            ' and leaves ClsRef_VInfo untouched.
            Dim BlnLoc_Ret As Boolean = False

            Try
                If Not String.IsNullOrEmpty(StrVal_CalcData) Then
                    ' Lookup and any new entry use the text returned by CheckStartAndLastCutString
                    ' with Style_Both, "[" and "]", not the raw argument.
                    Dim StrLoc_Moji As String = Cls_String.CheckStartAndLastCutString(NSD_StringInfo.NSD_StartLastStyle.Style_Both, StrVal_CalcData, "[", "]")
                    Dim ClsLoc_VInfo As NSDVariableInfo = Nothing
                    Dim ClsLoc_VList As ArrayList = Nothing
                    ' A leading "$" may select a reserved list. The text after "$" is compared
                    ' with each StrCls_All_VariableStartString entry, and a match picks
                    ' Cls_All_VariableList at the same index, so both collections must stay in the
                    ' same order.
                    If StrLoc_Moji.StartsWith("$") Then
                        '$で始まる場合、予約語の変数タイプの可能性があるので、処理する
                        Dim StrLoc_ErrMoji As String = StrLoc_Moji.Substring(1)
                        If Not IsNothing(StrLoc_ErrMoji) Then
                            Dim IntLoc_LoopCnt As Integer = 0
                            While IntLoc_LoopCnt <= StrCls_All_VariableStartString.Length - 1
                                ' The text is cut to the prefix length before comparing, and the
                                ' cut persists into later iterations. For example, after a
                                ' 3-character prefix is tried, a following 2-character one
                                ' compares the already shortened text cut to 2.
                                If Not String.IsNullOrEmpty(StrLoc_ErrMoji) AndAlso StrLoc_ErrMoji.Length > StrCls_All_VariableStartString(IntLoc_LoopCnt).Length Then
                                    StrLoc_ErrMoji = StrLoc_ErrMoji.Substring(0, StrCls_All_VariableStartString(IntLoc_LoopCnt).Length)
                                End If
                                If StrCls_All_VariableStartString(IntLoc_LoopCnt) = StrLoc_ErrMoji Then
                                    ClsLoc_VList = Cls_All_VariableList(IntLoc_LoopCnt)
                                    Exit While
                                End If
                                IntLoc_LoopCnt += 1
                            End While
                        End If
                    End If
                    ' Names without a matching prefix, including "$" names, fall back to the
                    ' general Cls_VariableList.
                    If ClsLoc_VList Is Nothing Then ClsLoc_VList = Cls_VariableList
                    Dim IntLoc_LoopCount As Integer
                    ' Linear search, so the first entry with an equal name wins and later
                    ' duplicates are never returned.
                    For IntLoc_LoopCount = 0 To ClsLoc_VList.Count - 1
                        Dim ClsLoc_List As NSDVariableInfo = CType(ClsLoc_VList(IntLoc_LoopCount), NSDVariableInfo)
                        If ClsLoc_List.StrCls_Name = StrLoc_Moji Then
                            ClsLoc_VInfo = ClsLoc_List
                            Exit For
                        End If
                    Next
                    ' A created variable has only its name set and is appended to the list the
                    ' name was routed to, so the next lookup of that name finds it.
                    If BlnVal_NothingAdd = True AndAlso ClsLoc_VInfo Is Nothing Then
                        ClsLoc_VInfo = New NSDVariableInfo
                        ClsLoc_VInfo.StrCls_Name = StrLoc_Moji
                        ClsLoc_VList.Add(ClsLoc_VInfo)
                    End If
                    ClsRef_VInfo = ClsLoc_VInfo
                    BlnLoc_Ret = True
                End If
            Catch ex As Exception
            End Try
            Return BlnLoc_Ret
        End Function

#End Region
#End Region
    End Class
End Class
