<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Color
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
        Me.Lbl_InputTextBackColor = New System.Windows.Forms.Label()
        Me.Btn_InputTextBackColor = New System.Windows.Forms.Button()
        Me.Lbl_TextForColor = New System.Windows.Forms.Label()
        Me.Btn_TextForColor = New System.Windows.Forms.Button()
        Me.Lbl_TitleForColor = New System.Windows.Forms.Label()
        Me.Btn_TitleForColor = New System.Windows.Forms.Button()
        Me.Lbl_ChangeBackColor = New System.Windows.Forms.Label()
        Me.Btn_ChangeBackColor = New System.Windows.Forms.Button()
        Me.Btn_Default = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Lbl_InputTextBackColor
        '
        Me.Lbl_InputTextBackColor.Location = New System.Drawing.Point(12, 15)
        Me.Lbl_InputTextBackColor.Name = "Lbl_InputTextBackColor"
        Me.Lbl_InputTextBackColor.Size = New System.Drawing.Size(200, 20)
        Me.Lbl_InputTextBackColor.TabIndex = 0
        Me.Lbl_InputTextBackColor.Text = "入力欄の背景色"
        '
        'Btn_InputTextBackColor
        '
        Me.Btn_InputTextBackColor.Location = New System.Drawing.Point(220, 12)
        Me.Btn_InputTextBackColor.Name = "Btn_InputTextBackColor"
        Me.Btn_InputTextBackColor.Size = New System.Drawing.Size(108, 23)
        Me.Btn_InputTextBackColor.TabIndex = 1
        Me.Btn_InputTextBackColor.Text = ""
        '
        'Lbl_TextForColor
        '
        Me.Lbl_TextForColor.Location = New System.Drawing.Point(12, 44)
        Me.Lbl_TextForColor.Name = "Lbl_TextForColor"
        Me.Lbl_TextForColor.Size = New System.Drawing.Size(200, 20)
        Me.Lbl_TextForColor.TabIndex = 2
        Me.Lbl_TextForColor.Text = "文字色"
        '
        'Btn_TextForColor
        '
        Me.Btn_TextForColor.Location = New System.Drawing.Point(220, 41)
        Me.Btn_TextForColor.Name = "Btn_TextForColor"
        Me.Btn_TextForColor.Size = New System.Drawing.Size(108, 23)
        Me.Btn_TextForColor.TabIndex = 3
        Me.Btn_TextForColor.Text = ""
        '
        'Lbl_TitleForColor
        '
        Me.Lbl_TitleForColor.Location = New System.Drawing.Point(12, 73)
        Me.Lbl_TitleForColor.Name = "Lbl_TitleForColor"
        Me.Lbl_TitleForColor.Size = New System.Drawing.Size(200, 20)
        Me.Lbl_TitleForColor.TabIndex = 4
        Me.Lbl_TitleForColor.Text = "項目名の文字色"
        '
        'Btn_TitleForColor
        '
        Me.Btn_TitleForColor.Location = New System.Drawing.Point(220, 70)
        Me.Btn_TitleForColor.Name = "Btn_TitleForColor"
        Me.Btn_TitleForColor.Size = New System.Drawing.Size(108, 23)
        Me.Btn_TitleForColor.TabIndex = 5
        Me.Btn_TitleForColor.Text = ""
        '
        'Lbl_ChangeBackColor
        '
        Me.Lbl_ChangeBackColor.Location = New System.Drawing.Point(12, 102)
        Me.Lbl_ChangeBackColor.Name = "Lbl_ChangeBackColor"
        Me.Lbl_ChangeBackColor.Size = New System.Drawing.Size(200, 20)
        Me.Lbl_ChangeBackColor.TabIndex = 6
        Me.Lbl_ChangeBackColor.Text = "変更した入力欄の背景色"
        '
        'Btn_ChangeBackColor
        '
        Me.Btn_ChangeBackColor.Location = New System.Drawing.Point(220, 99)
        Me.Btn_ChangeBackColor.Name = "Btn_ChangeBackColor"
        Me.Btn_ChangeBackColor.Size = New System.Drawing.Size(108, 23)
        Me.Btn_ChangeBackColor.TabIndex = 7
        Me.Btn_ChangeBackColor.Text = ""
        '
        'Btn_Default
        '
        Me.Btn_Default.Location = New System.Drawing.Point(12, 162)
        Me.Btn_Default.Name = "Btn_Default"
        Me.Btn_Default.Size = New System.Drawing.Size(100, 26)
        Me.Btn_Default.TabIndex = 8
        Me.Btn_Default.Text = "初期値に戻す"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(162, 162)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 26)
        Me.OK_Button.TabIndex = 9
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(248, 162)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 26)
        Me.Cancel_Button.TabIndex = 10
        Me.Cancel_Button.Text = "キャンセル"
        '
        'Dialog_Color
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(340, 200)
        Me.Controls.Add(Me.Lbl_InputTextBackColor)
        Me.Controls.Add(Me.Btn_InputTextBackColor)
        Me.Controls.Add(Me.Lbl_TextForColor)
        Me.Controls.Add(Me.Btn_TextForColor)
        Me.Controls.Add(Me.Lbl_TitleForColor)
        Me.Controls.Add(Me.Btn_TitleForColor)
        Me.Controls.Add(Me.Lbl_ChangeBackColor)
        Me.Controls.Add(Me.Btn_ChangeBackColor)
        Me.Controls.Add(Me.Btn_Default)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Color"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "表示色の設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_InputTextBackColor As System.Windows.Forms.Label
    Friend WithEvents Btn_InputTextBackColor As System.Windows.Forms.Button
    Friend WithEvents Lbl_TextForColor As System.Windows.Forms.Label
    Friend WithEvents Btn_TextForColor As System.Windows.Forms.Button
    Friend WithEvents Lbl_TitleForColor As System.Windows.Forms.Label
    Friend WithEvents Btn_TitleForColor As System.Windows.Forms.Button
    Friend WithEvents Lbl_ChangeBackColor As System.Windows.Forms.Label
    Friend WithEvents Btn_ChangeBackColor As System.Windows.Forms.Button
    Friend WithEvents Btn_Default As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
