Option Explicit On

''' <summary>
''' データ管理。データ用フォルダと、台帳ごとのデータファイルと件数を一覧にする。
''' </summary>
Public Class Form_DataManager

    Private Sub Form_DataManager_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call Init_PGControl(Me)

            Lbl_DataFolder.Text = "データ用フォルダ：" & ClsPub_PgInfo.Str_SystemDataFolder

            ' Columns are cleared and rebuilt on every load. The file column fills the remaining
            ' width, and counts are right-aligned.
            With DGV_Data
                .Columns.Clear()
                .Columns.Add("Col_Name", "台帳")
                .Columns.Add("Col_File", "ファイル")
                .Columns.Add("Col_Count", "件数")
                .Columns(0).Width = 160
                .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .Columns(2).Width = 80
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End With

            ' Adds one row per table that GetUseTableList returns. GetDataCount is called only
            ' when the data file exists on disk, so a table with no file shows a count of 0
            ' instead of failing.
            For Each Info As NSDDataFile.NSD_DataFileInfoName In ClsKanriMain.GetUseTableList()
                Dim ClsFileInfo As NSDDataFile.NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(Info.TableNo)
                Dim StrCount As String = "0"
                If System.IO.File.Exists(ClsFileInfo.FullPath) Then
                    StrCount = ClsPub_DataFile.GetDataCount(ClsFileInfo).ToString
                End If
                DGV_Data.Rows.Add(Info.Name, ClsFileInfo.FileName, StrCount)
            Next

            Using WinControl As New NSDClass.NSD_WindowsStartPosition
                WinControl.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
