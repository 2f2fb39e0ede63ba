Option Explicit On

' メッセージボックスの旧名(NSDMsgBox)。フォームのコードはこの名前で呼ぶので、
' Mdl_Msg の CYRIBEXMsgBox にそのまま渡す。
Partial Module Mdl_Msg

    ''' <summary>
    ''' Forwards every argument unchanged to CYRIBEXMsgBox and returns its result, so the defaults
    ''' here (OK button, no title, no icon, first button as default, no owner) apply whenever a
    ''' caller leaves them out.
    ''' </summary>
    Public Function NSDMsgBox(ByVal Prompt As Object,
                       Optional Buttons As MessageBoxButtons = MessageBoxButtons.OK,
                       Optional Title As Object = Nothing,
                       Optional IconNo As MessageBoxIcon = MessageBoxIcon.None,
                       Optional DefaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1,
                       Optional W_onwer As IWin32Window = Nothing) As DialogResult
        Return CYRIBEXMsgBox(Prompt, Buttons, Title, IconNo, DefaultButton, W_onwer)
    End Function

    ''' <summary>
    ''' This overload does the same for callers that pass a control first. The control goes through
    ''' as the first argument of the CYRIBEXMsgBox overload that takes one.
    ''' </summary>
    Public Function NSDMsgBox(Val_Ctrl As System.Windows.Forms.Control,
                              ByVal Prompt As Object,
                       Optional Buttons As MessageBoxButtons = MessageBoxButtons.OK,
                       Optional Title As Object = Nothing,
                       Optional IconNo As MessageBoxIcon = MessageBoxIcon.None,
                       Optional DefaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1,
                       Optional W_onwer As IWin32Window = Nothing) As DialogResult
        Return CYRIBEXMsgBox(Val_Ctrl, Prompt, Buttons, Title, IconNo, DefaultButton, W_onwer)
    End Function

End Module
