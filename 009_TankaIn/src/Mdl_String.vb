''' <summary>
''' Returns True for a Nothing, empty or all-whitespace string by testing it raw and then trimmed;
''' the flag starts True and turns False only when both tests find text, so any exception leaves it
''' True.
''' </summary>
Module Mdl_String

    ''' <summary>指定文字列がNullか空白か調べる(Trimを使用)</summary>
    ''' <param name="StrVal_Data">調べる文字列</param>
    ''' <returns>True:Nullか空白/False:Nullではなく空白でもない</returns>
    Friend Function IsNullOrEmpty_Trim(ByVal StrVal_Data As String) As Boolean
        Dim blnRtn_Exists As Boolean = True

        Try
            '値があることを確認して返す
            If (String.IsNullOrEmpty(StrVal_Data) = False) AndAlso (String.IsNullOrEmpty(StrVal_Data.Trim) = False) Then
                blnRtn_Exists = False
            End If
        Catch ex As Exception

        End Try

        Return blnRtn_Exists
    End Function

End Module
