' Shows Windows Forms message boxes under a resolved title and pads short prompts. GetMyAppTitle
' returns StrPub_MsgAppTitleName when it is set, and otherwise the executing assembly's title
' attribute. The first CYRIBEXMsgBox overload appends full-width spaces to the last prompt line
' when no line is as long as the title, then calls MessageBox.Show with or without an owner. The
' overload that takes a control moves the call onto that control's thread when needed and then
' reuses the first. Errors are swallowed and give DialogResult.None.
Option Explicit On

Module Mdl_Msg
    ' ===========================================================================
    '   機能：アプリケーション名を返す
    ' ---------------------------------------------------------------------------
    '   返値：アプリケーション名称
    ' ===========================================================================
    Public Function GetMyAppTitle() As String
        ' Stays Nothing if the title lookup throws.
        GetMyAppTitle = Nothing

        Try


            ' A name set through SetMsgAppTitleName takes priority over the assembly attribute.
            If Not IsNullOrEmpty_Trim(StrPub_MsgAppTitleName) Then
                GetMyAppTitle = StrPub_MsgAppTitleName
            Else
                ' If the assembly has no AssemblyTitleAttribute, GetCustomAttribute yields Nothing
                ' and reading Title throws. The exception is caught and Nothing is returned.
                GetMyAppTitle = _
              CType(System.Attribute.GetCustomAttribute(
                System.Reflection.Assembly.GetExecutingAssembly(),
                GetType(System.Reflection.AssemblyTitleAttribute)), 
                  System.Reflection.AssemblyTitleAttribute).Title
            End If


        Catch ex As Exception
        End Try
    End Function


    ' ===========================================================================
    '   機能：メッセージボックスを表示する
    ' ---------------------------------------------------------------------------
    '   引数：Prompt                メッセージ本文   (必須)
    '   　　：Buttons               ボタン数値       (省略可能)
    '   　　：Title                 タイトル         (省略可能)
    '   　　：DefaultButton         既定値ボタン     (省略可能)
    '   　　：W_onwer               親画面           (省略可能)
    ' ---------------------------------------------------------------------------
    '   返値：ダイアログの処理結果
    ' ===========================================================================
    Public Function CYRIBEXMsgBox(ByVal Prompt As Object,
                       Optional Buttons As MessageBoxButtons = MessageBoxButtons.OK,
                       Optional Title As Object = Nothing,
                       Optional IconNo As MessageBoxIcon = MessageBoxIcon.None,
                       Optional DefaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1,
                       Optional W_onwer As IWin32Window = Nothing) As DialogResult
        ' Nothing here is DialogResult.None. It is returned when any step throws, for example a
        ' Nothing prompt or a Nothing app title, and then no box is shown.
        CYRIBEXMsgBox = Nothing

        Try
            Dim StrWk_Title As String = Nothing
            ' Title is converted to String implicitly; Nothing selects the application-title
            ' branch below.
            If Not Title Is Nothing Then
                StrWk_Title = Title
            End If

            If StrWk_Title Is Nothing Then

                Dim StrWk_Prompt As String = Prompt

                '最後の改行した以降の文字数が所定の長さに満たない場合、空白を追加する
                Dim StrWk_Array As String() =
                    StrWk_Prompt.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(vbLf)

                ' CRLF and lone CR are first turned into LF, so each line break of any style
                ' splits exactly once.
                Dim BlnWk_SpcFlg As Boolean = False
                ' Padding is needed only if every line is shorter than the title.
                For Each StrWk_Val In StrWk_Array
                    If StrWk_Val.Length >= GetMyAppTitle.Length Then
                        BlnWk_SpcFlg = True
                        Exit For
                    End If
                Next

                If BlnWk_SpcFlg = False Then
                    ' For example, with a title of length 10 and the prompt "Hello" (5), the gap
                    ' is 5. With an icon it drops to 0 and nothing is added; without an icon five
                    ' full-width spaces are appended.
                    Dim IntWk_Dd As Integer = GetMyAppTitle.Length -
                        StrWk_Array(StrWk_Array.Length - 1).Length
                    ' An icon takes up width, so five fewer padding characters are added.
                    If IconNo <> MessageBoxIcon.None Then IntWk_Dd = IntWk_Dd - 5
                    If IntWk_Dd > 0 Then
                        For intWk_Cnt As Integer = 0 To IntWk_Dd - 1
                            StrWk_Prompt &= "　"
                        Next
                    End If
                End If

                ' Without an owner the box is shown unowned; otherwise the owner overload of
                ' MessageBox.Show is used.
                If W_onwer Is Nothing Then
                    CYRIBEXMsgBox =
                        MessageBox.Show(StrWk_Prompt, GetMyAppTitle,
                                         Buttons, IconNo, DefaultButton)
                Else
                    CYRIBEXMsgBox =
                        MessageBox.Show(W_onwer, StrWk_Prompt, GetMyAppTitle,
                                         Buttons, IconNo, DefaultButton)
                End If
            Else

                ' This branch mirrors the one above but measures against the caller's title.
                Dim StrWk_Prompt As String = Prompt

                '最後の改行した以降の文字数が所定の長さに満たない場合、空白を追加する
                Dim StrWk_Array As String() =
                    CStr(Prompt).Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(vbLf)

                Dim BlnWk_SpcFlg As Boolean = False
                For Each StrWk_Val In StrWk_Array
                    ' An empty title matches on the first line because every length is at least 0,
                    ' so no padding is added.
                    If StrWk_Val.Length >= StrWk_Title.Length Then
                        BlnWk_SpcFlg = True
                        Exit For
                    End If
                Next

                If BlnWk_SpcFlg = False Then
                    Dim IntWk_Dd As Integer = StrWk_Title.Length -
                        StrWk_Array(StrWk_Array.Length - 1).Length
                    If IconNo <> MessageBoxIcon.None Then IntWk_Dd = IntWk_Dd - 5
                    If IntWk_Dd > 0 Then
                        For intWk_Cnt As Integer = 0 To IntWk_Dd - 1
                            StrWk_Prompt &= "　"
                        Next
                    End If
                End If

                If W_onwer Is Nothing Then
                    CYRIBEXMsgBox =
                        MessageBox.Show(StrWk_Prompt, StrWk_Title,
                                         Buttons, IconNo, DefaultButton)
                Else
                    CYRIBEXMsgBox =
                        MessageBox.Show(W_onwer, StrWk_Prompt, StrWk_Title,
                                         Buttons, IconNo, DefaultButton)
                End If
            End If


        Catch ex As Exception
        End Try
    End Function
    ' ===========================================================================
    '   機能：メッセージボックスを表示する
    ' ---------------------------------------------------------------------------
    '   引数：Prompt                メッセージ本文   (必須)
    '   　　：Buttons               ボタン数値       (省略可能)
    '   　　：Title                 タイトル         (省略可能)
    '   　　：DefaultButton         既定値ボタン     (省略可能)
    '   　　：W_onwer               親画面           (省略可能)
    ' ---------------------------------------------------------------------------
    '   返値：ダイアログの処理結果
    ' ===========================================================================
    Public Function CYRIBEXMsgBox(Val_Ctrl As System.Windows.Forms.Control,
                              ByVal Prompt As Object,
                       Optional Buttons As MessageBoxButtons = MessageBoxButtons.OK,
                       Optional Title As Object = Nothing,
                       Optional IconNo As MessageBoxIcon = MessageBoxIcon.None,
                       Optional DefaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1,
                       Optional W_onwer As IWin32Window = Nothing) As DialogResult
        ' Returns DialogResult.None when Val_Ctrl is Nothing, because reading InvokeRequired
        ' throws and the exception is caught.
        CYRIBEXMsgBox = Nothing

        Try

            ' InvokeRequired is True when the caller is not on the thread that created Val_Ctrl.
            If Val_Ctrl.InvokeRequired Then
                Dim StrWk_Prompt As String = Nothing

                If Not Prompt Is Nothing Then
                    StrWk_Prompt = Prompt
                End If
                Dim StrWk_Title As String = Nothing
                If Not Title Is Nothing Then
                    StrWk_Title = Title
                End If

                ' The lambda calls the overload without Val_Ctrl on the UI thread and keeps its
                ' result. Prompt and Title are converted to String first.
                Dim DrWk_Result As DialogResult = DialogResult.None
                ' Control.Invoke blocks until the delegate has finished, so DrWk_Result is set
                ' before it is read on the next line.
                Val_Ctrl.Invoke(New MethodInvoker(Sub() DrWk_Result = CYRIBEXMsgBox(StrWk_Prompt, Buttons, StrWk_Title, IconNo, DefaultButton, W_onwer)))
                CYRIBEXMsgBox = DrWk_Result
            Else
                ' On the control's own thread the call is direct, and Prompt and Title are passed
                ' unconverted.
                CYRIBEXMsgBox = CYRIBEXMsgBox(Prompt, Buttons, Title, IconNo, DefaultButton, W_onwer)
            End If

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' The parameter list must stay identical to the control-less CYRIBEXMsgBox overload, or
    ''' AddressOf can no longer bind to it.
    ''' </summary>
    Delegate Sub SetMsgBox_Invoke(ByVal Prompt As Object,
                       ByVal Buttons As MessageBoxButtons,
                        ByVal Title As Object,
                       ByVal IconNo As MessageBoxIcon,
                       ByVal DefaultButton As MessageBoxDefaultButton,
                       ByVal W_onwer As IWin32Window
                        )

End Module
