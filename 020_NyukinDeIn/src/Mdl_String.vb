''' <summary>
''' Reports whether a string is Nothing, empty or only whitespace after trimming; it starts from
''' True, so any exception during the checks also yields True.
''' </summary>
Module Mdl_String
    Friend Function IsNullOrEmpty_Trim(ByVal StrVal_Data As String) As Boolean
        Dim RtnB As Boolean = True
        Try
            If Not String.IsNullOrEmpty(StrVal_Data) Then
                If Not String.IsNullOrEmpty(StrVal_Data.Trim) Then
                    RtnB = False
                End If
            End If
        Catch ex As Exception
        End Try
        Return RtnB
    End Function

End Module
