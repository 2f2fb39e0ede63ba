<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_DataInit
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
        Me.Clb_Table = New System.Windows.Forms.CheckedListBox()
        Me.Chk_NoReset = New System.Windows.Forms.CheckBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Lbl_Title
        '
        Me.Lbl_Title.Location = New System.Drawing.Point(12, 12)
        Me.Lbl_Title.Name = "Lbl_Title"
        Me.Lbl_Title.Size = New System.Drawing.Size(356, 20)
        Me.Lbl_Title.TabIndex = 0
        Me.Lbl_Title.Text = "初期化する台帳を選択してください。"
        '
        'Clb_Table
        '
        Me.Clb_Table.Location = New System.Drawing.Point(12, 36)
        Me.Clb_Table.Name = "Clb_Table"
        Me.Clb_Table.Size = New System.Drawing.Size(356, 280)
        Me.Clb_Table.TabIndex = 1
        Me.Clb_Table.CheckOnClick = True
        '
        'Chk_NoReset
        '
        Me.Chk_NoReset.Location = New System.Drawing.Point(12, 326)
        Me.Chk_NoReset.Name = "Chk_NoReset"
        Me.Chk_NoReset.Size = New System.Drawing.Size(356, 20)
        Me.Chk_NoReset.TabIndex = 2
        Me.Chk_NoReset.Text = "番号を初期化する"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(202, 360)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 26)
        Me.OK_Button.TabIndex = 3
        Me.OK_Button.Text = "初期化"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(288, 360)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 26)
        Me.Cancel_Button.TabIndex = 4
        Me.Cancel_Button.Text = "閉じる"
        '
        'Dialog_DataInit
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 400)
        Me.Controls.Add(Me.Lbl_Title)
        Me.Controls.Add(Me.Clb_Table)
        Me.Controls.Add(Me.Chk_NoReset)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_DataInit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "データの初期化"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Title As System.Windows.Forms.Label
    Friend WithEvents Clb_Table As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_NoReset As System.Windows.Forms.CheckBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
