<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_GroupInfo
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
        Me.Lst_Group = New System.Windows.Forms.ListBox()
        Me.Lbl_Name = New System.Windows.Forms.Label()
        Me.Txt_Name = New System.Windows.Forms.TextBox()
        Me.Lbl_Style = New System.Windows.Forms.Label()
        Me.Cmb_Style = New System.Windows.Forms.ComboBox()
        Me.Btn_Add = New System.Windows.Forms.Button()
        Me.Btn_Change = New System.Windows.Forms.Button()
        Me.Btn_CalcPrint = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Lst_Group
        '
        Me.Lst_Group.Location = New System.Drawing.Point(12, 12)
        Me.Lst_Group.Name = "Lst_Group"
        Me.Lst_Group.Size = New System.Drawing.Size(436, 244)
        Me.Lst_Group.TabIndex = 0
        '
        'Lbl_Name
        '
        Me.Lbl_Name.Location = New System.Drawing.Point(12, 269)
        Me.Lbl_Name.Name = "Lbl_Name"
        Me.Lbl_Name.Size = New System.Drawing.Size(80, 20)
        Me.Lbl_Name.TabIndex = 1
        Me.Lbl_Name.Text = "グループ名"
        '
        'Txt_Name
        '
        Me.Txt_Name.Location = New System.Drawing.Point(96, 266)
        Me.Txt_Name.Name = "Txt_Name"
        Me.Txt_Name.Size = New System.Drawing.Size(352, 19)
        Me.Txt_Name.TabIndex = 2
        Me.Txt_Name.Text = ""
        '
        'Lbl_Style
        '
        Me.Lbl_Style.Location = New System.Drawing.Point(12, 297)
        Me.Lbl_Style.Name = "Lbl_Style"
        Me.Lbl_Style.Size = New System.Drawing.Size(80, 20)
        Me.Lbl_Style.TabIndex = 3
        Me.Lbl_Style.Text = "対象帳票"
        '
        'Cmb_Style
        '
        Me.Cmb_Style.Location = New System.Drawing.Point(96, 294)
        Me.Cmb_Style.Name = "Cmb_Style"
        Me.Cmb_Style.Size = New System.Drawing.Size(352, 20)
        Me.Cmb_Style.TabIndex = 4
        Me.Cmb_Style.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Btn_Add
        '
        Me.Btn_Add.Location = New System.Drawing.Point(12, 324)
        Me.Btn_Add.Name = "Btn_Add"
        Me.Btn_Add.Size = New System.Drawing.Size(80, 26)
        Me.Btn_Add.TabIndex = 5
        Me.Btn_Add.Text = "追加"
        '
        'Btn_Change
        '
        Me.Btn_Change.Location = New System.Drawing.Point(98, 324)
        Me.Btn_Change.Name = "Btn_Change"
        Me.Btn_Change.Size = New System.Drawing.Size(80, 26)
        Me.Btn_Change.TabIndex = 6
        Me.Btn_Change.Text = "変更"
        '
        'Btn_CalcPrint
        '
        Me.Btn_CalcPrint.Location = New System.Drawing.Point(184, 324)
        Me.Btn_CalcPrint.Name = "Btn_CalcPrint"
        Me.Btn_CalcPrint.Size = New System.Drawing.Size(120, 26)
        Me.Btn_CalcPrint.TabIndex = 7
        Me.Btn_CalcPrint.Text = "計算&&印刷設定"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(282, 362)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 26)
        Me.OK_Button.TabIndex = 8
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(368, 362)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 26)
        Me.Cancel_Button.TabIndex = 9
        Me.Cancel_Button.Text = "閉じる"
        '
        'Dialog_GroupInfo
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 400)
        Me.Controls.Add(Me.Lst_Group)
        Me.Controls.Add(Me.Lbl_Name)
        Me.Controls.Add(Me.Txt_Name)
        Me.Controls.Add(Me.Lbl_Style)
        Me.Controls.Add(Me.Cmb_Style)
        Me.Controls.Add(Me.Btn_Add)
        Me.Controls.Add(Me.Btn_Change)
        Me.Controls.Add(Me.Btn_CalcPrint)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_GroupInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "取引先グループ"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lst_Group As System.Windows.Forms.ListBox
    Friend WithEvents Lbl_Name As System.Windows.Forms.Label
    Friend WithEvents Txt_Name As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Style As System.Windows.Forms.Label
    Friend WithEvents Cmb_Style As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_Add As System.Windows.Forms.Button
    Friend WithEvents Btn_Change As System.Windows.Forms.Button
    Friend WithEvents Btn_CalcPrint As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
