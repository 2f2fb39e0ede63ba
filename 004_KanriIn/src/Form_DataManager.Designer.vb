<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_DataManager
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
        Me.Lbl_DataFolder = New System.Windows.Forms.Label()
        Me.DGV_Data = New System.Windows.Forms.DataGridView()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Lbl_DataFolder
        '
        Me.Lbl_DataFolder.Location = New System.Drawing.Point(12, 12)
        Me.Lbl_DataFolder.Name = "Lbl_DataFolder"
        Me.Lbl_DataFolder.Size = New System.Drawing.Size(536, 20)
        Me.Lbl_DataFolder.TabIndex = 0
        Me.Lbl_DataFolder.Text = ""
        '
        'DGV_Data
        '
        Me.DGV_Data.Location = New System.Drawing.Point(12, 36)
        Me.DGV_Data.Name = "DGV_Data"
        Me.DGV_Data.Size = New System.Drawing.Size(536, 316)
        Me.DGV_Data.TabIndex = 1
        Me.DGV_Data.AllowUserToAddRows = False
        Me.DGV_Data.AllowUserToDeleteRows = False
        Me.DGV_Data.ReadOnly = True
        Me.DGV_Data.RowHeadersVisible = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(468, 362)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 26)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "閉じる"
        '
        'Form_DataManager
        '
        Me.CancelButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 400)
        Me.Controls.Add(Me.Lbl_DataFolder)
        Me.Controls.Add(Me.DGV_Data)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_DataManager"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "データ管理"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_DataFolder As System.Windows.Forms.Label
    Friend WithEvents DGV_Data As System.Windows.Forms.DataGridView
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
