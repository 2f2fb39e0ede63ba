' Reports whether a string is Nothing, empty, or whitespace only.
#Region "导入/新增命名空间/Namespace"
Imports System
#End Region

Module Mdl_String
    ''' <summary>
    ''' 判断字串是否为空
    ''' </summary>
    ''' <param name="StrVal_Data">输入的字串资料</param>
    ''' <returns>(布尔量)回传是否为空的判断结果</returns>
    ''' <remarks>(布尔量)回传是否为空的判断结果</remarks>
    Friend Function IsNullOrEmpty_Trim(ByVal StrVal_Data As String) As Boolean
        IsNullOrEmpty_Trim = True
        Try
            ' AndAlso skips Trim when the value is Nothing; "  " trims to empty, so the result
            ' stays True.
            If Not String.IsNullOrEmpty(StrVal_Data) AndAlso Not String.IsNullOrEmpty(StrVal_Data.Trim) Then
                IsNullOrEmpty_Trim = False
            End If
        Catch ex As Exception

        End Try
    End Function

End Module
