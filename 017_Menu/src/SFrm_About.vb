Option Explicit On

''' <summary>
''' バージョン情報。システム名とバージョン(Version.xml から読んだ値)を表示する。
''' </summary>
Public Class SFrm_About

    ''' <summary>
    ''' Any exception below is swallowed, so labels not yet set keep their designer text.
    ''' </summary>
    Private Sub SFrm_About_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The shared system name and version fields read below are taken after this call.
            Call GetCYRIBEXSystemVersion(True)

            ' An unset or empty system name falls back to the application title.
            If String.IsNullOrEmpty(StrPub_SystemName) Then
                Lbl_Title.Text = GetMyAppTitle()
            Else
                Lbl_Title.Text = StrPub_SystemName
            End If
            Me.Text = Lbl_Title.Text & " のバージョン情報"

            ' For example, 2, 1 and 3 give "Version 2.1.3".
            Lbl_Version.Text = String.Format("Version {0}.{1:0}.{2:0}", IntPub_SystemVersion_MajorNo, IntPub_SystemVersion_MinorNo, IntPub_SystemVersion_RevisionNo)

            Dim Asm As System.Reflection.Assembly = System.Reflection.Assembly.GetEntryAssembly()
            If Asm IsNot Nothing Then
                Dim Attr() As Object = Asm.GetCustomAttributes(GetType(System.Reflection.AssemblyCopyrightAttribute), False)
                If Attr.Length > 0 Then
                    Lbl_Copyright.Text = CType(Attr(0), System.Reflection.AssemblyCopyrightAttribute).Copyright
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
