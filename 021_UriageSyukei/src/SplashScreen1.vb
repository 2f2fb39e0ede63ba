Public NotInheritable Class SplashScreen1

    Delegate Sub SetInitMessageDelegate(ByVal msg As String)
    Public Delegate Sub SetVisibleDelegate(ByVal Bln_Visible As Boolean)

#Region "Windowsの実行時に実行する処理"
    ''' <summary>
    ''' フォームが生成されたときに生成する処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SplashScreen1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'フォームにout式のタイトルの参照結果の値を設定する
        If (My.Application.Info.Title <> "") Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ' Falls back to the assembly name when no title is set.
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Call GetNSDSystemVersion(True)
        ' GetNSDSystemVersion runs first because this line reads the IntPub_SystemVersion fields.
        ' For example, 1, 2 and 3 give "Version 1.2.3".
        Version.Text = String.Format("Version {0}.{1:0}.{2:0}", IntPub_SystemVersion_MajorNo, IntPub_SystemVersion_MinorNo, IntPub_SystemVersion_RevisionNo)
        Copyright.Text = My.Application.Info.Copyright
    End Sub
#End Region

#Region "外部から値を更新するサブルーチン"
    Public Sub SetInitMessage(ByVal msg As String)
        ' Invoke runs this method again on the thread that owns the splash form, so a loading
        ' thread can report progress safely. The nested call does the real work, and this outer
        ' call then stops.
        If Me.InvokeRequired Then
            '	    元のメソッドを呼び出す
            Me.Invoke(New SetInitMessageDelegate(AddressOf SetInitMessage), New Object() {msg})
            '	    処理を中断する
            Exit Sub
        End If

        '	Labl1にメッセージを表示する
        Select Case msg
            ' Four exact, case-sensitive command strings control the animation and the form's
            ' visibility. Any other text, including an empty string, is shown as the status
            ' message.
            Case "IMAGE ON"
                PictureBox1.Visible = True
            Case "IMAGE OFF"
                PictureBox1.Visible = False
            Case "VISIBLE OFF"
                Me.Visible = False
            Case "VISIBLE ON"
                Me.Visible = True
            Case Else
                Label1.Text = msg
        End Select
    End Sub
    Public Sub SetVisible(ByVal BlnVal_Visible As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New SetVisibleDelegate(AddressOf SetVisible), New Object() {BlnVal_Visible})
            Exit Sub
        End If

        Me.Visible = BlnVal_Visible
    End Sub

#End Region

End Class
