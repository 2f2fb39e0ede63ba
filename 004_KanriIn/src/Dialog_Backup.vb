Option Explicit On

''' <summary>
''' データのバックアップと復元。データ用フォルダを、選んだフォルダの下に日時の名前のフォルダで写す。
''' 復元は、選んだバックアップのフォルダをデータ用フォルダに写し戻す。
''' </summary>
Public Class Dialog_Backup

    Private Sub Dialog_Backup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Common control setup runs first, then the dialog is centered. Any exception is caught,
        ' so the dialog still opens.
        Try
            Call Init_PGControl(Me)

            Using WinControl As New NSDClass.NSD_WindowsStartPosition
                WinControl.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using
        Catch ex As Exception

        End Try
    End Sub

    Private Function SelectFolder(ByVal StrVal_Description As String, ByVal StrVal_Folder As String) As String
        ' The folder passed in is both the starting folder and the result when the user cancels,
        ' so the text box keeps its previous value.
        SelectFolder = StrVal_Folder
        Using Dlg As New FolderBrowserDialog
            Dlg.Description = StrVal_Description
            Dlg.SelectedPath = StrVal_Folder
            Dlg.ShowNewFolderButton = True
            If Dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                SelectFolder = Dlg.SelectedPath
            End If
        End Using
    End Function

    Private Sub Btn_BackupFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_BackupFolder.Click
        Try
            Txt_BackupFolder.Text = SelectFolder("バックアップ先のフォルダを選択してください。", Txt_BackupFolder.Text)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_RestoreFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_RestoreFolder.Click
        Try
            Txt_RestoreFolder.Text = SelectFolder("復元するバックアップのフォルダを選択してください。", Txt_RestoreFolder.Text)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Backup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Backup.Click
        Try
            Call Backup()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>バックアップする(作ったフォルダ名を返す。できなかったら Nothing)</summary>
    Friend Function Backup() As String
        ' Nothing is returned on empty input, on a failed create or copy, and on an exception.
        ' Only a completed copy returns the new folder path.
        Backup = Nothing
        Try
            Dim StrFolder As String = Txt_BackupFolder.Text.Trim
            If String.IsNullOrEmpty(StrFolder) Then
                Call NSDMsgBox("バックアップ先のフォルダを入力してください。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Exit Function
            End If

            Dim StrDataFolder As String = ClsPub_PgInfo.Str_SystemDataFolder
            Using ClsFile As New NSDFile
                ' The trailing separator is removed first because Path.GetFileName returns an
                ' empty string for a path ending in a separator. For example, backup folder D:\Bk
                ' and data folder C:\App\Data\ give D:\Bk\Data_ followed by 14 digits, from the
                ' year down to the second. Two backups in the same second get the same name.
                Dim StrDest As String = ClsFile.AddLastDirectorySeparatorChar(StrFolder) & _
                    System.IO.Path.GetFileName(ClsFile.DeleteLastDirectorySeparatorChar(StrDataFolder)) & "_" & Now.ToString("yyyyMMddHHmmss")

                Me.Cursor = Cursors.WaitCursor
                ' OrElse means the copy is not attempted when the folder cannot be created.
                If CreateFolder(StrDest) = False OrElse CopyFolder(StrDataFolder, StrDest, True) = False Then
                    Me.Cursor = Cursors.Default
                    Call NSDMsgBox("バックアップできませんでした。", _
                                   MessageBoxButtons.OK, Nothing, _
                                   MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                    Exit Function
                End If
                Me.Cursor = Cursors.Default

                Call NSDMsgBox("「" & StrDest & "」にバックアップしました。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Backup = StrDest
            End Using
        Catch ex As Exception

        Finally
            ' The cursor is also reset here for the exception path, which skips the explicit
            ' resets.
            Me.Cursor = Cursors.Default
        End Try
    End Function

    Private Sub Btn_Restore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Restore.Click
        Try
            Call Restore()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>復元する(できたら True)</summary>
    Friend Function Restore() As Boolean
        ' True is returned only after the copy succeeded and the table info was rebuilt.
        Restore = False
        Try
            Dim StrFolder As String = Txt_RestoreFolder.Text.Trim
            If String.IsNullOrEmpty(StrFolder) Then
                Call NSDMsgBox("復元するバックアップのフォルダを入力してください。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Exit Function
            End If

            Dim StrDataFolder As String = ClsPub_PgInfo.Str_SystemDataFolder
            Using ClsFile As New NSDFile
                Dim DataFile As New NSDDataFile
                ' A folder is accepted as a backup only if it holds the file named by
                ' GetManagementFileName. No other part of its contents is checked.
                If ClsFile.IsFile(ClsFile.AddLastDirectorySeparatorChar(StrFolder) & DataFile.GetManagementFileName) = False Then
                    Call NSDMsgBox("選択したフォルダはバックアップのフォルダではありません。", _
                                   MessageBoxButtons.OK, Nothing, _
                                   MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                    Exit Function
                End If
            End Using

            ' Button2 (No) is the default, so pressing Enter cancels the restore.
            If NSDMsgBox("データ用フォルダのデータをバックアップのデータに置き換えます。" & vbCrLf & "よろしいですか？", _
                         MessageBoxButtons.YesNo, Nothing, _
                         MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2, Me) = Windows.Forms.DialogResult.No Then
                Exit Function
            End If

            Me.Cursor = Cursors.WaitCursor
            '開いているデータファイルを閉じてから置き換え、置き換えたデータで台帳の情報を作り直す
            Call ClsPub_DataFile.CloseAllFile()
            ' The copy result is kept instead of being checked right away, so the table info is
            ' rebuilt from whatever the data folder now holds, even when the copy failed.
            Dim BlnCopy As Boolean = CopyFolder(StrFolder, StrDataFolder, True)
            Using ClsMainInit As New Cls_Main_Init
                ' The rebuild uses both the data folder and the client data folder from
                ' ClsPub_PgInfo, with the data-writing program style.
                Call ClsMainInit.InitDataFileInfo(ClsPub_PgInfo.Str_SystemDataFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)
            End Using
            If BlnCopy = False Then
                Me.Cursor = Cursors.Default
                Call NSDMsgBox("復元できませんでした。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                Exit Function
            End If
            Me.Cursor = Cursors.Default

            Call NSDMsgBox("復元しました。", _
                           MessageBoxButtons.OK, Nothing, _
                           MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
            Restore = True
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel closes the dialog with a Cancel result and does not touch any data.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
