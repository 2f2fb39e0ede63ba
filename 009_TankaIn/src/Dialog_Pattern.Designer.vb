<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_Pattern
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Lbl_Pattern = New System.Windows.Forms.Label()
        Me.Lst_Pattern = New System.Windows.Forms.ListBox()
        Me.Lbl_Name = New System.Windows.Forms.Label()
        Me.Txt_Name = New System.Windows.Forms.TextBox()
        Me.Lbl_Item = New System.Windows.Forms.Label()
        Me.Clb_Item = New System.Windows.Forms.CheckedListBox()
        Me.Btn_Add = New System.Windows.Forms.Button()
        Me.Btn_Write = New System.Windows.Forms.Button()
        Me.Btn_Delete = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Lbl_Pattern
        '
        Me.Lbl_Pattern.AutoSize = True
        Me.Lbl_Pattern.Location = New System.Drawing.Point(12, 9)
        Me.Lbl_Pattern.Name = "Lbl_Pattern"
        Me.Lbl_Pattern.Text = "出力パターン"
        '
        'Lst_Pattern
        '
        Me.Lst_Pattern.FormattingEnabled = True
        Me.Lst_Pattern.ItemHeight = 12
        Me.Lst_Pattern.Location = New System.Drawing.Point(12, 27)
        Me.Lst_Pattern.Name = "Lst_Pattern"
        Me.Lst_Pattern.Size = New System.Drawing.Size(180, 280)
        Me.Lst_Pattern.TabIndex = 0
        '
        'Lbl_Name
        '
        Me.Lbl_Name.AutoSize = True
        Me.Lbl_Name.Location = New System.Drawing.Point(204, 9)
        Me.Lbl_Name.Name = "Lbl_Name"
        Me.Lbl_Name.Text = "パターン名"
        '
        'Txt_Name
        '
        Me.Txt_Name.Location = New System.Drawing.Point(204, 27)
        Me.Txt_Name.Name = "Txt_Name"
        Me.Txt_Name.Size = New System.Drawing.Size(240, 19)
        Me.Txt_Name.TabIndex = 1
        '
        'Lbl_Item
        '
        Me.Lbl_Item.AutoSize = True
        Me.Lbl_Item.Location = New System.Drawing.Point(204, 52)
        Me.Lbl_Item.Name = "Lbl_Item"
        Me.Lbl_Item.Text = "出力する項目"
        '
        'Clb_Item
        '
        Me.Clb_Item.CheckOnClick = True
        Me.Clb_Item.FormattingEnabled = True
        Me.Clb_Item.Location = New System.Drawing.Point(204, 70)
        Me.Clb_Item.Name = "Clb_Item"
        Me.Clb_Item.Size = New System.Drawing.Size(240, 237)
        Me.Clb_Item.TabIndex = 2
        '
        'Btn_Add
        '
        Me.Btn_Add.Location = New System.Drawing.Point(12, 318)
        Me.Btn_Add.Name = "Btn_Add"
        Me.Btn_Add.Size = New System.Drawing.Size(80, 23)
        Me.Btn_Add.TabIndex = 3
        Me.Btn_Add.Text = "追加"
        '
        'Btn_Write
        '
        Me.Btn_Write.Location = New System.Drawing.Point(98, 318)
        Me.Btn_Write.Name = "Btn_Write"
        Me.Btn_Write.Size = New System.Drawing.Size(80, 23)
        Me.Btn_Write.TabIndex = 4
        Me.Btn_Write.Text = "登録"
        '
        'Btn_Delete
        '
        Me.Btn_Delete.Location = New System.Drawing.Point(184, 318)
        Me.Btn_Delete.Name = "Btn_Delete"
        Me.Btn_Delete.Size = New System.Drawing.Size(80, 23)
        Me.Btn_Delete.TabIndex = 5
        Me.Btn_Delete.Text = "削除"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(290, 318)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(74, 23)
        Me.OK_Button.TabIndex = 6
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(370, 318)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(74, 23)
        Me.Cancel_Button.TabIndex = 7
        Me.Cancel_Button.Text = "キャンセル"
        '
        'Dialog_Pattern
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(456, 353)
        Me.Controls.Add(Me.Lbl_Pattern)
        Me.Controls.Add(Me.Lst_Pattern)
        Me.Controls.Add(Me.Lbl_Name)
        Me.Controls.Add(Me.Txt_Name)
        Me.Controls.Add(Me.Lbl_Item)
        Me.Controls.Add(Me.Clb_Item)
        Me.Controls.Add(Me.Btn_Add)
        Me.Controls.Add(Me.Btn_Write)
        Me.Controls.Add(Me.Btn_Delete)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_Pattern"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "出力パターンの編集"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Pattern As System.Windows.Forms.Label
    Friend WithEvents Lst_Pattern As System.Windows.Forms.ListBox
    Friend WithEvents Lbl_Name As System.Windows.Forms.Label
    Friend WithEvents Txt_Name As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Item As System.Windows.Forms.Label
    Friend WithEvents Clb_Item As System.Windows.Forms.CheckedListBox
    Friend WithEvents Btn_Add As System.Windows.Forms.Button
    Friend WithEvents Btn_Write As System.Windows.Forms.Button
    Friend WithEvents Btn_Delete As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
