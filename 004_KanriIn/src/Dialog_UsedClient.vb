Option Explicit On

''' <summary>
''' 使用クライアント。データ用フォルダを使えるクライアントの数を超えたとき、クライアント確認ファイル
''' (ClsPub_PG_AnyClient.ClientFile)に記録されたクライアントを一覧にし、選んだものを削除する。
''' 削除したときは DeleteClient が True になる(呼び出し元がプログラムを再起動する)。
''' </summary>
Public Class Dialog_UsedClient

    ''' <summary>
    ''' Set to True only after the remaining entries have been written back to the client file. It
    ''' stays False after Cancel, after the confirmation is answered No, or if the write fails.
    ''' </summary>
    Private BlnCls_DeleteClient As Boolean = False

    ''' <summary>クライアントを削除したか</summary>
    Public ReadOnly Property DeleteClient() As Boolean
        Get
            Return BlnCls_DeleteClient
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing when the shared client object is absent. Load treats this like a missing
    ''' file, so the list stays empty.
    ''' </summary>
    Private Function GetClientFile() As String
        If ClsPub_PG_AnyClient Is Nothing Then Return Nothing
        Return ClsPub_PG_AnyClient.ClientFile
    End Function

    Private Sub Dialog_UsedClient_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call Init_PGControl(Me)

            ' Each line is trimmed, and blank lines and repeats are skipped. For example, the
            ' lines "A", " A ", "" and "B" show as two entries, A and B.
            Lst_Client.Items.Clear()
            Dim StrFile As String = GetClientFile()
            If String.IsNullOrEmpty(StrFile) = False AndAlso System.IO.File.Exists(StrFile) Then
                For Each StrLine As String In System.IO.File.ReadAllLines(StrFile, System.Text.Encoding.UTF8)
                    If StrLine.Trim.Length > 0 AndAlso Lst_Client.Items.Contains(StrLine.Trim) = False Then
                        Lst_Client.Items.Add(StrLine.Trim)
                    End If
                Next
            End If

            Using WinControl As New NSDClass.NSD_WindowsStartPosition
                WinControl.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using

        Catch ex As Exception

        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            Call OK_Button_Click_Sub()
        Catch ex As Exception

        End Try
    End Sub

    Friend Sub OK_Button_Click_Sub()
        Try
            If Lst_Client.SelectedIndex < 0 Then
                Call NSDMsgBox("削除するクライアントを選択してください。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Exit Sub
            End If

            ' Button2 (No) is the default, so pressing Enter on the prompt does not delete.
            If NSDMsgBox("「" & CStr(Lst_Client.SelectedItem) & "」を削除します。" & vbCrLf & "よろしいですか？", _
                         MessageBoxButtons.YesNo, Nothing, _
                         MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Me) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            ' The selected entry is removed from the list first, and then the whole remaining list
            ' replaces the file. The file therefore ends up holding the trimmed, de-duplicated
            ' entries shown here, not its original lines.
            Lst_Client.Items.RemoveAt(Lst_Client.SelectedIndex)
            Dim StrList As New List(Of String)
            For Each Item As Object In Lst_Client.Items
                StrList.Add(CStr(Item))
            Next
            ' If GetClientFile returns Nothing here, WriteAllLines throws, and DeleteClient stays
            ' False.
            System.IO.File.WriteAllLines(GetClientFile(), StrList.ToArray, System.Text.Encoding.UTF8)
            BlnCls_DeleteClient = True

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
