Option Explicit On

''' <summary>
''' 低レベルの変換関数。ここには SFrm_RegKeyInput が使う CloneStringValue だけを書く。
''' </summary>
Module Mdl_LowLevelFunction
    ''' <summary>文字列の複製を返す(Nothing は Nothing)</summary>
    Public Function CloneStringValue(ByVal StrVal_Value As String) As String
        CloneStringValue = Nothing
        Try
            If StrVal_Value IsNot Nothing Then
                CloneStringValue = String.Copy(StrVal_Value)
            End If
        Catch ex As Exception
        End Try
    End Function
End Module
