<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Backup
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Lbl_Backup = New System.Windows.Forms.Label()
        Me.Txt_BackupFolder = New System.Windows.Forms.TextBox()
        Me.Btn_BackupFolder = New System.Windows.Forms.Button()
        Me.Btn_Backup = New System.Windows.Forms.Button()
        Me.Lbl_Restore = New System.Windows.Forms.Label()
        Me.Txt_RestoreFolder = New System.Windows.Forms.TextBox()
        Me.Btn_RestoreFolder = New System.Windows.Forms.Button()
        Me.Btn_Restore = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Lbl_Backup
        '
        Me.Lbl_Backup.Location = New System.Drawing.Point(12, 12)
        Me.Lbl_Backup.Name = "Lbl_Backup"
        Me.Lbl_Backup.Size = New System.Drawing.Size(436, 20)
        Me.Lbl_Backup.TabIndex = 0
        Me.Lbl_Backup.Text = "バックアップ先のフォルダ"
        '
        'Txt_BackupFolder
        '
        Me.Txt_BackupFolder.Location = New System.Drawing.Point(12, 34)
        Me.Txt_BackupFolder.Name = "Txt_BackupFolder"
        Me.Txt_BackupFolder.Size = New System.Drawing.Size(360, 19)
        Me.Txt_BackupFolder.TabIndex = 1
        Me.Txt_BackupFolder.Text = ""
        '
        'Btn_BackupFolder
        '
        Me.Btn_BackupFolder.Location = New System.Drawing.Point(378, 32)
        Me.Btn_BackupFolder.Name = "Btn_BackupFolder"
        Me.Btn_BackupFolder.Size = New System.Drawing.Size(30, 23)
        Me.Btn_BackupFolder.TabIndex = 2
        Me.Btn_BackupFolder.Text = "..."
        '
        'Btn_Backup
        '
        Me.Btn_Backup.Location = New System.Drawing.Point(12, 60)
        Me.Btn_Backup.Name = "Btn_Backup"
        Me.Btn_Backup.Size = New System.Drawing.Size(120, 26)
        Me.Btn_Backup.TabIndex = 3
        Me.Btn_Backup.Text = "バックアップ"
        '
        'Lbl_Restore
        '
        Me.Lbl_Restore.Location = New System.Drawing.Point(12, 100)
        Me.Lbl_Restore.Name = "Lbl_Restore"
        Me.Lbl_Restore.Size = New System.Drawing.Size(436, 20)
        Me.Lbl_Restore.TabIndex = 4
        Me.Lbl_Restore.Text = "復元するバックアップのフォルダ"
        '
        'Txt_RestoreFolder
        '
        Me.Txt_RestoreFolder.Location = New System.Drawing.Point(12, 122)
        Me.Txt_RestoreFolder.Name = "Txt_RestoreFolder"
        Me.Txt_RestoreFolder.Size = New System.Drawing.Size(360, 19)
        Me.Txt_RestoreFolder.TabIndex = 5
        Me.Txt_RestoreFolder.Text = ""
        '
        'Btn_RestoreFolder
        '
        Me.Btn_RestoreFolder.Location = New System.Drawing.Point(378, 120)
        Me.Btn_RestoreFolder.Name = "Btn_RestoreFolder"
        Me.Btn_RestoreFolder.Size = New System.Drawing.Size(30, 23)
        Me.Btn_RestoreFolder.TabIndex = 6
        Me.Btn_RestoreFolder.Text = "..."
        '
        'Btn_Restore
        '
        Me.Btn_Restore.Location = New System.Drawing.Point(12, 148)
        Me.Btn_Restore.Name = "Btn_Restore"
        Me.Btn_Restore.Size = New System.Drawing.Size(120, 26)
        Me.Btn_Restore.TabIndex = 7
        Me.Btn_Restore.Text = "復元"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(368, 176)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 26)
        Me.Cancel_Button.TabIndex = 8
        Me.Cancel_Button.Text = "閉じる"
        '
        'Dialog_Backup
        '
        Me.CancelButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 210)
        Me.Controls.Add(Me.Lbl_Backup)
        Me.Controls.Add(Me.Txt_BackupFolder)
        Me.Controls.Add(Me.Btn_BackupFolder)
        Me.Controls.Add(Me.Btn_Backup)
        Me.Controls.Add(Me.Lbl_Restore)
        Me.Controls.Add(Me.Txt_RestoreFolder)
        Me.Controls.Add(Me.Btn_RestoreFolder)
        Me.Controls.Add(Me.Btn_Restore)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Backup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "データのバックアップと復元"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Backup As System.Windows.Forms.Label
    Friend WithEvents Txt_BackupFolder As System.Windows.Forms.TextBox
    Friend WithEvents Btn_BackupFolder As System.Windows.Forms.Button
    Friend WithEvents Btn_Backup As System.Windows.Forms.Button
    Friend WithEvents Lbl_Restore As System.Windows.Forms.Label
    Friend WithEvents Txt_RestoreFolder As System.Windows.Forms.TextBox
    Friend WithEvents Btn_RestoreFolder As System.Windows.Forms.Button
    Friend WithEvents Btn_Restore As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
