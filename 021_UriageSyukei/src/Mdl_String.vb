''' <summary>
''' Answers whether a string is null, empty or only whitespace, starting from True and clearing it
''' only for text that is still non-empty after trimming.
''' </summary>
Module Mdl_String
    ''' <summary>
    ''' データ値(空白は空文字列と判定:Trim使用)が「Null」また「String.Empty」かどうかを返します。
    ''' </summary>
    ''' <param name="StrVal_Data">Null、String.Empty 判定データ</param>
    ''' <returns>True:「Null」「String.Empty」 ,False:それ以外</returns>
    Friend Function IsNullOrEmpty_Trim(ByVal StrVal_Data As String) As Boolean
        '戻り値　初期化（「Null」「String.Empty」で処理を実装）
        IsNullOrEmpty_Trim = True

        Try
            ' AndAlso short-circuits, so Trim runs only on a non-null string.
            If (String.IsNullOrEmpty(StrVal_Data) = False) AndAlso (String.IsNullOrEmpty(StrVal_Data.Trim) = False) Then
                IsNullOrEmpty_Trim = False

            End If

        Catch ex As Exception

        End Try

    End Function

End Module
