''' <summary>
''' Treats Nothing, empty and whitespace-only strings alike as empty.
''' </summary>
Module Mdl_String

    ''' <summary>
    ''' 字符串|空|空白
    ''' </summary>
    ''' <returns>字符串|空|空白=True,否则=False</returns>
    Friend Function IsNullOrEmpty_Trim(ByVal StrVal_Data As String) As Boolean
        Dim Bln_Return As Boolean = True
        Try
            ' Short-circuit AndAlso keeps Trim off Nothing; for example "  " trims to empty, so
            ' the result stays True.
            If Not (String.IsNullOrEmpty(StrVal_Data)) _
                AndAlso Not (String.IsNullOrEmpty(StrVal_Data.Trim)) Then
                Bln_Return = False '字符串不是空或"",是空白字符串的情况排除
            End If
        Catch ex As Exception

        End Try
        Return Bln_Return
    End Function
End Module
