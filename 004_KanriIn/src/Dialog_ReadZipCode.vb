Option Explicit On

''' <summary>
''' 圧縮ファイル読込。gz で圧縮したデータのファイルを選び、展開してデータ用フォルダに置く
''' (「台帳.NSD.gz」は「台帳.NSD」になる)。置いたデータで台帳の情報を作り直す。
''' </summary>
Public Class Dialog_ReadZipCode

    Private Sub Dialog_ReadZipCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call Init_PGControl(Me)

            Using WinControl As New NSDClass.NSD_WindowsStartPosition
                WinControl.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_File.Click
        Try
            Using Dlg As New OpenFileDialog
                Dlg.Title = "圧縮ファイルを選択してください。"
                ' The filter joins a dot to CstPubStr_GZipFileExName, which holds the extension
                ' without its leading dot.
                Dlg.Filter = "圧縮ファイル(*." & CstPubStr_GZipFileExName & ")|*." & CstPubStr_GZipFileExName & "|すべてのファイル(*.*)|*.*"
                ' Opens the file dialog at whatever path is already typed in.
                Dlg.FileName = Txt_File.Text
                If Dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Txt_File.Text = Dlg.FileName
                End If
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
            Dim StrFile As String = Txt_File.Text.Trim
            ' The chosen file must exist. Otherwise the user is asked again and nothing is
            ' touched.
            If String.IsNullOrEmpty(StrFile) OrElse System.IO.File.Exists(StrFile) = False Then
                Call NSDMsgBox("圧縮ファイルを選択してください。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Exit Sub
            End If

            '展開したファイルの名前(.gz を除く)
            Dim StrName As String = System.IO.Path.GetFileName(StrFile)
            ' Drops the extension and its dot, ignoring case. For example, "台帳.NSD.gz" (9
            ' characters) loses 3 and becomes "台帳.NSD". A name without the extension is kept as it
            ' is.
            If StrName.EndsWith("." & CstPubStr_GZipFileExName, StringComparison.OrdinalIgnoreCase) Then
                StrName = StrName.Substring(0, StrName.Length - CstPubStr_GZipFileExName.Length - 1)
            End If
            Dim StrDest As String = Nothing
            Using ClsFile As New NSDFile
                ' The destination is the data folder plus that name. FileMode.Create later
                ' replaces any existing file of the same name.
                StrDest = ClsFile.AddLastDirectorySeparatorChar(ClsPub_PgInfo.Str_SystemDataFolder) & StrName
            End Using

            If NSDMsgBox("「" & StrName & "」をデータ用フォルダに読み込みます。" & vbCrLf & "よろしいですか？", _
                         MessageBoxButtons.YesNo, Nothing, _
                         MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            Dim BlnOk As Boolean = False
            ' All data files are closed first, so the file being replaced is not held open by this
            ' program.
            Call ClsPub_DataFile.CloseAllFile()
            Try
                ' Streams the decompressed bytes into the destination. Any I/O error, or a source
                ' that is not gzip data, sets BlnOk to False, and whatever was already written to
                ' the destination remains.
                Using FsIn As New System.IO.FileStream(StrFile, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                    Using GzIn As New System.IO.Compression.GZipStream(FsIn, System.IO.Compression.CompressionMode.Decompress)
                        Using FsOut As New System.IO.FileStream(StrDest, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                            GzIn.CopyTo(FsOut)
                        End Using
                    End Using
                End Using
                BlnOk = True
            Catch ex As Exception
                BlnOk = False
            End Try
            ' Rebuilds the data file information from the folder after the files were closed, on
            ' success and failure alike.
            Using ClsMainInit As New Cls_Main_Init
                Call ClsMainInit.InitDataFileInfo(ClsPub_PgInfo.Str_SystemDataFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)
            End Using
            Me.Cursor = Cursors.Default

            If BlnOk Then
                ' Shows where the file was placed. The dialog stays open afterwards.
                Lbl_Info.Text = StrDest
                Call NSDMsgBox("「" & StrName & "」を読み込みました。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
            Else
                Call NSDMsgBox("圧縮ファイルを読み込めませんでした。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            End If
        Catch ex As Exception

        Finally
            ' Restores the cursor even when an exception skips the normal reset.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
