''' <summary>
''' 字符串处理用到的函数
''' </summary>
Friend Module Mdl_String

    ''' <summary>
    ''' 增加函数功能:判断字符串是否为空OrNull
    ''' </summary>
    ''' <param name="StrVal_Data">需要判断的字符串</param>
    ''' <returns>为空或NULL:True;其它:False</returns>
    Friend Function IsNullOrEmpty_Trim(StrVal_Data As String) As Boolean

        ' Starts as True, so any early exit or caught exception reports the string as empty.
        Dim Bln_RtnError As Boolean = True

        Try
            If String.IsNullOrEmpty(StrVal_Data) Then Exit Try
            ' Input of only whitespace, such as "  ", trims to empty and also counts as empty.
            If String.IsNullOrEmpty(StrVal_Data.Trim) Then Exit Try
            Bln_RtnError = False
        Catch ex As Exception
        End Try

        Return Bln_RtnError

    End Function

End Module
