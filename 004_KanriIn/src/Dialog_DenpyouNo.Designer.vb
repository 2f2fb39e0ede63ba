<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_DenpyouNo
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
        Me.Lbl_Title = New System.Windows.Forms.Label()
        Me.Lbl_NoStyle = New System.Windows.Forms.Label()
        Me.Cmb_NoStyle = New System.Windows.Forms.ComboBox()
        Me.Lbl_YmdField = New System.Windows.Forms.Label()
        Me.Cmb_YmdField = New System.Windows.Forms.ComboBox()
        Me.Lbl_StartNo = New System.Windows.Forms.Label()
        Me.Txt_StartNo = New System.Windows.Forms.TextBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Lbl_Title
        '
        Me.Lbl_Title.Location = New System.Drawing.Point(12, 12)
        Me.Lbl_Title.Name = "Lbl_Title"
        Me.Lbl_Title.Size = New System.Drawing.Size(350, 20)
        Me.Lbl_Title.TabIndex = 0
        Me.Lbl_Title.Text = ""
        '
        'Lbl_NoStyle
        '
        Me.Lbl_NoStyle.Location = New System.Drawing.Point(12, 47)
        Me.Lbl_NoStyle.Name = "Lbl_NoStyle"
        Me.Lbl_NoStyle.Size = New System.Drawing.Size(100, 20)
        Me.Lbl_NoStyle.TabIndex = 1
        Me.Lbl_NoStyle.Text = "伝票番号の種類"
        '
        'Cmb_NoStyle
        '
        Me.Cmb_NoStyle.Location = New System.Drawing.Point(120, 44)
        Me.Cmb_NoStyle.Name = "Cmb_NoStyle"
        Me.Cmb_NoStyle.Size = New System.Drawing.Size(240, 20)
        Me.Cmb_NoStyle.TabIndex = 2
        Me.Cmb_NoStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Lbl_YmdField
        '
        Me.Lbl_YmdField.Location = New System.Drawing.Point(12, 79)
        Me.Lbl_YmdField.Name = "Lbl_YmdField"
        Me.Lbl_YmdField.Size = New System.Drawing.Size(100, 20)
        Me.Lbl_YmdField.TabIndex = 3
        Me.Lbl_YmdField.Text = "日付の種類"
        '
        'Cmb_YmdField
        '
        Me.Cmb_YmdField.Location = New System.Drawing.Point(120, 76)
        Me.Cmb_YmdField.Name = "Cmb_YmdField"
        Me.Cmb_YmdField.Size = New System.Drawing.Size(240, 20)
        Me.Cmb_YmdField.TabIndex = 4
        Me.Cmb_YmdField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Lbl_StartNo
        '
        Me.Lbl_StartNo.Location = New System.Drawing.Point(12, 111)
        Me.Lbl_StartNo.Name = "Lbl_StartNo"
        Me.Lbl_StartNo.Size = New System.Drawing.Size(100, 20)
        Me.Lbl_StartNo.TabIndex = 5
        Me.Lbl_StartNo.Text = "開始番号"
        '
        'Txt_StartNo
        '
        Me.Txt_StartNo.Location = New System.Drawing.Point(120, 108)
        Me.Txt_StartNo.Name = "Txt_StartNo"
        Me.Txt_StartNo.Size = New System.Drawing.Size(120, 19)
        Me.Txt_StartNo.TabIndex = 6
        Me.Txt_StartNo.Text = "1"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(196, 148)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 26)
        Me.OK_Button.TabIndex = 7
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(282, 148)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 26)
        Me.Cancel_Button.TabIndex = 8
        Me.Cancel_Button.Text = "キャンセル"
        '
        'Dialog_DenpyouNo
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 190)
        Me.Controls.Add(Me.Lbl_Title)
        Me.Controls.Add(Me.Lbl_NoStyle)
        Me.Controls.Add(Me.Cmb_NoStyle)
        Me.Controls.Add(Me.Lbl_YmdField)
        Me.Controls.Add(Me.Cmb_YmdField)
        Me.Controls.Add(Me.Lbl_StartNo)
        Me.Controls.Add(Me.Txt_StartNo)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_DenpyouNo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "伝票番号の設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Title As System.Windows.Forms.Label
    Friend WithEvents Lbl_NoStyle As System.Windows.Forms.Label
    Friend WithEvents Cmb_NoStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_YmdField As System.Windows.Forms.Label
    Friend WithEvents Cmb_YmdField As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_StartNo As System.Windows.Forms.Label
    Friend WithEvents Txt_StartNo As System.Windows.Forms.TextBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
