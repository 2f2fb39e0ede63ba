Module Mdl_String

    '判斷字串是否為空或空白
    Friend Function IsNullOrEmpty_Trim(ByVal StrVal_Data As String) As Boolean
        IsNullOrEmpty_Trim = True
        Try
            ' AndAlso skips Trim on Nothing; Nothing, empty or whitespace-only text stays True.
            If (String.IsNullOrEmpty(StrVal_Data) = False) AndAlso (String.IsNullOrEmpty(StrVal_Data.Trim) = False) Then
                IsNullOrEmpty_Trim = False
            End If
        Catch ex As Exception
        End Try
    End Function

End Module
