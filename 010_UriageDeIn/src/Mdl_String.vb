Imports System.DateTime

Module Mdl_String

    ''' <summary>
    ''' 文字項目の確認 ＝ NULLチェック ＆ NULL長さチェック
    ''' </summary>
    ''' <param name="StrVal_Data">【 I/ー】確認する文字列</param>
    ''' <returns>Boolean True - 文字項目なし ➔ 処理を抜ける、 False - 文字項目あり</returns>
    Friend Function IsNullOrEmpty_Trim(ByVal StrVal_Data As String) As Boolean

        ' Starts True, so Nothing or a caught exception counts as missing.
        IsNullOrEmpty_Trim = True

        Try
            If Not String.IsNullOrEmpty(StrVal_Data) Then
                ' Trim makes blank-only text count as missing.
                If Not String.IsNullOrEmpty(StrVal_Data.Trim()) Then
                    IsNullOrEmpty_Trim = False
                End If
            End If

        Catch ex As Exception

        End Try

    End Function

End Module
