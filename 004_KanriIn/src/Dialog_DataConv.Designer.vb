<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_DataConv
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
        Me.Lbl_Kind = New System.Windows.Forms.Label()
        Me.Cmb_Kind = New System.Windows.Forms.ComboBox()
        Me.Lbl_File = New System.Windows.Forms.Label()
        Me.Txt_File = New System.Windows.Forms.TextBox()
        Me.Btn_File = New System.Windows.Forms.Button()
        Me.Lbl_After = New System.Windows.Forms.Label()
        Me.Txt_After = New System.Windows.Forms.TextBox()
        Me.Btn_After = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Lbl_Kind
        '
        Me.Lbl_Kind.Location = New System.Drawing.Point(12, 15)
        Me.Lbl_Kind.Name = "Lbl_Kind"
        Me.Lbl_Kind.Size = New System.Drawing.Size(100, 20)
        Me.Lbl_Kind.TabIndex = 0
        Me.Lbl_Kind.Text = "伝票の種類"
        '
        'Cmb_Kind
        '
        Me.Cmb_Kind.Location = New System.Drawing.Point(120, 12)
        Me.Cmb_Kind.Name = "Cmb_Kind"
        Me.Cmb_Kind.Size = New System.Drawing.Size(328, 20)
        Me.Cmb_Kind.TabIndex = 1
        Me.Cmb_Kind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Lbl_File
        '
        Me.Lbl_File.Location = New System.Drawing.Point(12, 44)
        Me.Lbl_File.Name = "Lbl_File"
        Me.Lbl_File.Size = New System.Drawing.Size(436, 20)
        Me.Lbl_File.TabIndex = 2
        Me.Lbl_File.Text = "旧データのファイル"
        '
        'Txt_File
        '
        Me.Txt_File.Location = New System.Drawing.Point(12, 64)
        Me.Txt_File.Name = "Txt_File"
        Me.Txt_File.Size = New System.Drawing.Size(400, 19)
        Me.Txt_File.TabIndex = 3
        Me.Txt_File.Text = ""
        '
        'Btn_File
        '
        Me.Btn_File.Location = New System.Drawing.Point(418, 62)
        Me.Btn_File.Name = "Btn_File"
        Me.Btn_File.Size = New System.Drawing.Size(30, 23)
        Me.Btn_File.TabIndex = 4
        Me.Btn_File.Text = "..."
        '
        'Lbl_After
        '
        Me.Lbl_After.Location = New System.Drawing.Point(12, 94)
        Me.Lbl_After.Name = "Lbl_After"
        Me.Lbl_After.Size = New System.Drawing.Size(436, 20)
        Me.Lbl_After.TabIndex = 5
        Me.Lbl_After.Text = "変換後のファイル"
        '
        'Txt_After
        '
        Me.Txt_After.Location = New System.Drawing.Point(12, 114)
        Me.Txt_After.Name = "Txt_After"
        Me.Txt_After.Size = New System.Drawing.Size(400, 19)
        Me.Txt_After.TabIndex = 6
        Me.Txt_After.Text = ""
        '
        'Btn_After
        '
        Me.Btn_After.Location = New System.Drawing.Point(418, 112)
        Me.Btn_After.Name = "Btn_After"
        Me.Btn_After.Size = New System.Drawing.Size(30, 23)
        Me.Btn_After.TabIndex = 7
        Me.Btn_After.Text = "..."
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(282, 160)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 26)
        Me.OK_Button.TabIndex = 8
        Me.OK_Button.Text = "変換"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(368, 160)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 26)
        Me.Cancel_Button.TabIndex = 9
        Me.Cancel_Button.Text = "閉じる"
        '
        'Dialog_DataConv
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 200)
        Me.Controls.Add(Me.Lbl_Kind)
        Me.Controls.Add(Me.Cmb_Kind)
        Me.Controls.Add(Me.Lbl_File)
        Me.Controls.Add(Me.Txt_File)
        Me.Controls.Add(Me.Btn_File)
        Me.Controls.Add(Me.Lbl_After)
        Me.Controls.Add(Me.Txt_After)
        Me.Controls.Add(Me.Btn_After)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_DataConv"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "旧データの変換"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Kind As System.Windows.Forms.Label
    Friend WithEvents Cmb_Kind As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_File As System.Windows.Forms.Label
    Friend WithEvents Txt_File As System.Windows.Forms.TextBox
    Friend WithEvents Btn_File As System.Windows.Forms.Button
    Friend WithEvents Lbl_After As System.Windows.Forms.Label
    Friend WithEvents Txt_After As System.Windows.Forms.TextBox
    Friend WithEvents Btn_After As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
