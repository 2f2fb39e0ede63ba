Option Explicit On

''' <summary>
''' 検索キーの再作成。選んだ台帳の検索キーファイルを、データから作り直す(ClsPub_DataFile.RefreshSearchKey)。
''' </summary>
Public Class Dialog_KeyRefresh

    Private Sub Dialog_KeyRefresh_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call Init_PGControl(Me)

            Clb_Table.Items.Clear()
            ' Each list item is the NSD_DataFileInfoName object itself, displayed through its
            ' ToString. OK reads Name and TableNo back from the checked items.
            For Each Info As NSDDataFile.NSD_DataFileInfoName In ClsKanriMain.GetUseTableList()
                Clb_Table.Items.Add(Info)
            Next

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
            If Clb_Table.CheckedItems.Count = 0 Then
                Call NSDMsgBox("検索キーを再作成する台帳を選択してください。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Exit Sub
            End If

            If NSDMsgBox("選択した台帳の検索キーを再作成します。" & vbCrLf & "よろしいですか？", _
                         MessageBoxButtons.YesNo, Nothing, _
                         MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            ' Both buttons are disabled while the rebuild runs. The Finally block re-enables them
            ' and resets the cursor on any exit from this method.
            Me.Cursor = Cursors.WaitCursor
            OK_Button.Enabled = False
            Cancel_Button.Enabled = False

            Dim StrNgName As String = Nothing
            For Each Info As NSDDataFile.NSD_DataFileInfoName In Clb_Table.CheckedItems
                Lbl_Info.Text = Info.Name & " の検索キーを再作成しています。"
                ' Lets the label repaint before the rebuild of this table blocks the UI thread.
                Application.DoEvents()

                Dim ClsFileInfo As NSDDataFile.NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(Info.TableNo)
                Dim IntErrNo As NSDDataFile.NSD_DATAFILE_ERROR_NO = NSDDataFile.NSD_DATAFILE_ERROR_NO.ERR_SUCCESS
                ' A table with no file info, or whose rebuild returns False, has its name added to
                ' StrNgName. The remaining checked tables are still processed.
                If ClsFileInfo Is Nothing OrElse ClsPub_DataFile.RefreshSearchKey(ClsFileInfo.FileNo, -1, IntErrNo) = False Then
                    ' Each failure adds a line break and then the name. For example, two failed
                    ' tables A and B give the message text followed by CRLF A CRLF B, one name per
                    ' line.
                    StrNgName = StrNgName & vbCrLf & Info.Name
                End If
            Next

            ' The dialog stays open after the run, so more tables can be chosen; only Cancel
            ' closes it.
            Lbl_Info.Text = Nothing
            If String.IsNullOrEmpty(StrNgName) Then
                Call NSDMsgBox("検索キーを再作成しました。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
            Else
                Call NSDMsgBox("次の台帳の検索キーを再作成できませんでした。" & StrNgName, _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            End If

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
            OK_Button.Enabled = True
            Cancel_Button.Enabled = True
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
