''' <summary>
''' Decides whether a string counts as blank, treating Nothing, an empty string and whitespace-only
''' text alike.
''' </summary>
Module Mdl_String
    ''=========================================================
    ''' <summary>
    '''  空白の場合True
    ''' </summary>
    ''' <hisotry>2014.05.26</hisotry>
    '''=========================================================
    Friend Function IsNullOrEmpty_Trim(ByVal StrVal_Data As String) As Boolean
        IsNullOrEmpty_Trim = True '何かあればTrueとする

        Try

            ' AndAlso short-circuits, so Trim runs only on a non-Nothing value; for example "  "
            ' trims to empty and the result stays True.
            If String.IsNullOrEmpty(StrVal_Data) = False AndAlso _
                String.IsNullOrEmpty(StrVal_Data.Trim) = False Then

                IsNullOrEmpty_Trim = False
            End If


        Catch ex As Exception

        End Try

    End Function


End Module
