<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_MyCompanyInfo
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
        Me.Lbl_Denpyou = New System.Windows.Forms.Label()
        Me.Cmb_Denpyou = New System.Windows.Forms.ComboBox()
        Me.DGV_Item = New System.Windows.Forms.DataGridView()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Lbl_Denpyou
        '
        Me.Lbl_Denpyou.Location = New System.Drawing.Point(12, 15)
        Me.Lbl_Denpyou.Name = "Lbl_Denpyou"
        Me.Lbl_Denpyou.Size = New System.Drawing.Size(100, 20)
        Me.Lbl_Denpyou.TabIndex = 0
        Me.Lbl_Denpyou.Text = "伝票の種類"
        '
        'Cmb_Denpyou
        '
        Me.Cmb_Denpyou.Location = New System.Drawing.Point(120, 12)
        Me.Cmb_Denpyou.Name = "Cmb_Denpyou"
        Me.Cmb_Denpyou.Size = New System.Drawing.Size(388, 20)
        Me.Cmb_Denpyou.TabIndex = 1
        Me.Cmb_Denpyou.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'DGV_Item
        '
        Me.DGV_Item.Location = New System.Drawing.Point(12, 44)
        Me.DGV_Item.Name = "DGV_Item"
        Me.DGV_Item.Size = New System.Drawing.Size(496, 326)
        Me.DGV_Item.TabIndex = 2
        Me.DGV_Item.AllowUserToAddRows = False
        Me.DGV_Item.AllowUserToDeleteRows = False
        Me.DGV_Item.RowHeadersVisible = False
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(342, 380)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 26)
        Me.OK_Button.TabIndex = 3
        Me.OK_Button.Text = "登録"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(428, 380)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 26)
        Me.Cancel_Button.TabIndex = 4
        Me.Cancel_Button.Text = "閉じる"
        '
        'Dialog_MyCompanyInfo
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 420)
        Me.Controls.Add(Me.Lbl_Denpyou)
        Me.Controls.Add(Me.Cmb_Denpyou)
        Me.Controls.Add(Me.DGV_Item)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_MyCompanyInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "自社情報"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Denpyou As System.Windows.Forms.Label
    Friend WithEvents Cmb_Denpyou As System.Windows.Forms.ComboBox
    Friend WithEvents DGV_Item As System.Windows.Forms.DataGridView
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
