''' <summary>
''' Tests whether a string is null, empty or only whitespace, returning True for blank input.
''' </summary>
Friend Module Mdl_String
    ''' <summary>
    ''' 文字列がnullか空文字かスペースのみの場合、true
    ''' </summary>
    Friend Function IsNullOrEmpty_Trim(StrVal_Data As String) As Boolean
        ' Starts True, so null input or any caught exception reports blank.
        Dim RtnBln As Boolean = True
        Try
            If String.IsNullOrEmpty(StrVal_Data) = False Then
                If String.IsNullOrEmpty(StrVal_Data.Trim()) = False Then
                    RtnBln = False
                End If
            End If
        Catch ex As Exception
            'なんもせんでいいっしょ
        End Try
        Return RtnBln
    End Function

End Module
