Option Explicit On

''' <summary>
''' 郵便番号データの読込。郵便番号の CSV(追加分などのファイル)の行を、郵便番号の台帳に書き足す。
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
                Dlg.Title = "郵便番号データ(CSV)のファイルを選択してください。"
                Dlg.Filter = "CSV ファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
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
            If String.IsNullOrEmpty(StrFile) OrElse System.IO.File.Exists(StrFile) = False Then
                Call NSDMsgBox("郵便番号データ(CSV)のファイルを選択してください。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Exit Sub
            End If

            If NSDMsgBox("郵便番号データを読み込みます。" & vbCrLf & "よろしいですか？", _
                         MessageBoxButtons.YesNo, Nothing, _
                         MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            OK_Button.Enabled = False

            Dim ClsFileInfo As NSDDataFile.NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(NSDSystemTable.TableNo.Tbl_ZipCode)
            Dim IntCount As Integer = 0
            Dim BlnOk As Boolean = False
            If ClsFileInfo IsNot Nothing Then
                Using ClsKanri As New ClsKanriMain
                    ClsKanri.GetDataLable = Lbl_Info
                    BlnOk = ClsKanri.Write_ZipCodeCsv(StrFile, IntCount)
                End Using
            End If

            Me.Cursor = Cursors.Default
            If BlnOk Then
                Call NSDMsgBox("郵便番号データを読み込みました。(" & IntCount.ToString & " 件)", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
            Else
                Call NSDMsgBox("郵便番号データを読み込めませんでした。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            End If
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
            OK_Button.Enabled = True
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
