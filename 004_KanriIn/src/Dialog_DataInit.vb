Option Explicit On

''' <summary>
''' データの初期化。選んだ台帳のデータを全て消して空にする(ClsPub_DataFile.DataFile_Initialization)。
''' 「番号を初期化する」を選ぶと番号も１から付け直す。
''' </summary>
Public Class Dialog_DataInit

    Private Sub Dialog_DataInit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call Init_PGControl(Me)

            ' The list is filled from GetUseTableList, so the management tables are never offered.
            ' Each item is the NSD_DataFileInfoName object itself, which the loop below reads
            ' back.
            Clb_Table.Items.Clear()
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
            ' With nothing checked, no data is touched and the dialog stays open.
            If Clb_Table.CheckedItems.Count = 0 Then
                Call NSDMsgBox("初期化する台帳を選択してください。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Exit Sub
            End If

            ' Button2 (No) is the default, so pressing Enter cancels the deletion.
            If NSDMsgBox("選択した台帳のデータを全て削除します。" & vbCrLf & "よろしいですか？", _
                         MessageBoxButtons.YesNo, Nothing, _
                         MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2, Me) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            Dim StrNgName As String = Nothing
            ' Each checked table is handled independently. A failure on one table does not stop
            ' the rest.
            For Each Info As NSDDataFile.NSD_DataFileInfoName In Clb_Table.CheckedItems
                Dim ClsFileInfo As NSDDataFile.NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(Info.TableNo)
                ' The checkbox value is passed as the second argument with start number 1. A table
                ' without file info counts as a failure.
                If ClsFileInfo Is Nothing OrElse ClsPub_DataFile.DataFile_Initialization(ClsFileInfo.FileNo, Chk_NoReset.Checked, 1) = False Then
                    ' StrNgName starts as Nothing, and concatenating with Nothing adds nothing.
                    ' Each failed name therefore lands on its own line after the message's first
                    ' line.
                    StrNgName = StrNgName & vbCrLf & Info.Name
                End If
            Next

            Me.Cursor = Cursors.Default
            ' The dialog closes with OK only when every table succeeded. Otherwise it stays open
            ' with the same checks, so the user can try again.
            If String.IsNullOrEmpty(StrNgName) Then
                Call NSDMsgBox("データを初期化しました。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Call NSDMsgBox("次の台帳のデータを初期化できませんでした。" & StrNgName, _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            End If

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
