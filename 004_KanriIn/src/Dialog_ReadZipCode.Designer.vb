<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_ReadZipCode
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
        Me.Lbl_File = New System.Windows.Forms.Label()
        Me.Txt_File = New System.Windows.Forms.TextBox()
        Me.Btn_File = New System.Windows.Forms.Button()
        Me.Lbl_Info = New System.Windows.Forms.Label()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Lbl_File
        '
        Me.Lbl_File.Location = New System.Drawing.Point(12, 12)
        Me.Lbl_File.Name = "Lbl_File"
        Me.Lbl_File.Size = New System.Drawing.Size(436, 20)
        Me.Lbl_File.TabIndex = 0
        Me.Lbl_File.Text = "読み込む圧縮ファイル(gz)"
        '
        'Txt_File
        '
        Me.Txt_File.Location = New System.Drawing.Point(12, 34)
        Me.Txt_File.Name = "Txt_File"
        Me.Txt_File.Size = New System.Drawing.Size(400, 19)
        Me.Txt_File.TabIndex = 1
        Me.Txt_File.Text = ""
        '
        'Btn_File
        '
        Me.Btn_File.Location = New System.Drawing.Point(418, 32)
        Me.Btn_File.Name = "Btn_File"
        Me.Btn_File.Size = New System.Drawing.Size(30, 23)
        Me.Btn_File.TabIndex = 2
        Me.Btn_File.Text = "..."
        '
        'Lbl_Info
        '
        Me.Lbl_Info.Location = New System.Drawing.Point(12, 64)
        Me.Lbl_Info.Name = "Lbl_Info"
        Me.Lbl_Info.Size = New System.Drawing.Size(436, 20)
        Me.Lbl_Info.TabIndex = 3
        Me.Lbl_Info.Text = ""
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(282, 110)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 26)
        Me.OK_Button.TabIndex = 4
        Me.OK_Button.Text = "読込"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(368, 110)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 26)
        Me.Cancel_Button.TabIndex = 5
        Me.Cancel_Button.Text = "閉じる"
        '
        'Dialog_ReadZipCode
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 150)
        Me.Controls.Add(Me.Lbl_File)
        Me.Controls.Add(Me.Txt_File)
        Me.Controls.Add(Me.Btn_File)
        Me.Controls.Add(Me.Lbl_Info)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_ReadZipCode"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "圧縮ファイル読込"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_File As System.Windows.Forms.Label
    Friend WithEvents Txt_File As System.Windows.Forms.TextBox
    Friend WithEvents Btn_File As System.Windows.Forms.Button
    Friend WithEvents Lbl_Info As System.Windows.Forms.Label
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
