<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_FileInfo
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
        Me.Lbl_Delimiters = New System.Windows.Forms.Label()
        Me.Cmb_Delimiters = New System.Windows.Forms.ComboBox()
        Me.Txt_Delimiters = New System.Windows.Forms.TextBox()
        Me.Lbl_Encode = New System.Windows.Forms.Label()
        Me.Cmb_Encode = New System.Windows.Forms.ComboBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Lbl_Delimiters
        '
        Me.Lbl_Delimiters.Location = New System.Drawing.Point(12, 15)
        Me.Lbl_Delimiters.Name = "Lbl_Delimiters"
        Me.Lbl_Delimiters.Size = New System.Drawing.Size(100, 20)
        Me.Lbl_Delimiters.TabIndex = 0
        Me.Lbl_Delimiters.Text = "区切り文字"
        '
        'Cmb_Delimiters
        '
        Me.Cmb_Delimiters.Location = New System.Drawing.Point(120, 12)
        Me.Cmb_Delimiters.Name = "Cmb_Delimiters"
        Me.Cmb_Delimiters.Size = New System.Drawing.Size(130, 20)
        Me.Cmb_Delimiters.TabIndex = 1
        Me.Cmb_Delimiters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Txt_Delimiters
        '
        Me.Txt_Delimiters.Location = New System.Drawing.Point(258, 12)
        Me.Txt_Delimiters.Name = "Txt_Delimiters"
        Me.Txt_Delimiters.Size = New System.Drawing.Size(70, 19)
        Me.Txt_Delimiters.TabIndex = 2
        Me.Txt_Delimiters.Text = ""
        Me.Txt_Delimiters.MaxLength = 1
        '
        'Lbl_Encode
        '
        Me.Lbl_Encode.Location = New System.Drawing.Point(12, 47)
        Me.Lbl_Encode.Name = "Lbl_Encode"
        Me.Lbl_Encode.Size = New System.Drawing.Size(100, 20)
        Me.Lbl_Encode.TabIndex = 3
        Me.Lbl_Encode.Text = "文字コード"
        '
        'Cmb_Encode
        '
        Me.Cmb_Encode.Location = New System.Drawing.Point(120, 44)
        Me.Cmb_Encode.Name = "Cmb_Encode"
        Me.Cmb_Encode.Size = New System.Drawing.Size(208, 20)
        Me.Cmb_Encode.TabIndex = 4
        Me.Cmb_Encode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(162, 112)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 26)
        Me.OK_Button.TabIndex = 5
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(248, 112)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 26)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "キャンセル"
        '
        'Dialog_FileInfo
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(340, 150)
        Me.Controls.Add(Me.Lbl_Delimiters)
        Me.Controls.Add(Me.Cmb_Delimiters)
        Me.Controls.Add(Me.Txt_Delimiters)
        Me.Controls.Add(Me.Lbl_Encode)
        Me.Controls.Add(Me.Cmb_Encode)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_FileInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ファイルの詳細"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Delimiters As System.Windows.Forms.Label
    Friend WithEvents Cmb_Delimiters As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_Delimiters As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Encode As System.Windows.Forms.Label
    Friend WithEvents Cmb_Encode As System.Windows.Forms.ComboBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
