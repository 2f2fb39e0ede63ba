Option Explicit On

''' <summary>
''' 起動時のチェック(各プログラムが登録チェックの前に呼ぶ)
''' </summary>
Module Mdl_ACP64
    ''' <summary>デバッガから実行されていれば True(呼び出し側はそこで終了する)</summary>
    Public Function Fnc_IsRunDebug() As Boolean
        ' Defaults to False, so if reading IsAttached throws, the caller continues as if no
        ' debugger were attached.
        Fnc_IsRunDebug = False
        Try
            Fnc_IsRunDebug = System.Diagnostics.Debugger.IsAttached
        Catch ex As Exception
        End Try
    End Function
End Module
