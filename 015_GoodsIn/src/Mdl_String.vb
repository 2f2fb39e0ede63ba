Module Mdl_String

#Region "Methods"
    ''' <summary>
    ''' Checks if the StrVal_Data is Nothing, empty or only whitespace.
    ''' </summary>
    ''' <param name="StrVal_Data">The string value to be checked.</param>
    ''' <returns>Return True if the specified value is Nothing, empty or only whitespace; False otherwise.</returns>
    Friend Function IsNullOrEmpty_Trim(ByVal StrVal_Data As String) As Boolean

        ' Starts True, so an exception inside the Try also reports the value as missing.
        Dim bln_Result As Boolean = True

        Try

            ' AndAlso skips Trim() when the value is Nothing; "  " trims to "" and stays True.
            If Not String.IsNullOrEmpty(StrVal_Data) AndAlso
               Not String.IsNullOrEmpty(StrVal_Data.Trim()) Then

                bln_Result = False

            End If

        Catch ex As Exception

        End Try

        Return bln_Result

    End Function

#End Region

End Module
