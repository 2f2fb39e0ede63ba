<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_SetPrinter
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
        Me.Cmb_Pattern = New System.Windows.Forms.ComboBox()
        Me.Lbl_PrinterName = New System.Windows.Forms.Label()
        Me.Cmb_PrinterName = New System.Windows.Forms.ComboBox()
        Me.Chk_PaperKind = New System.Windows.Forms.CheckBox()
        Me.Cmb_PaperKind = New System.Windows.Forms.ComboBox()
        Me.Chk_Landscape = New System.Windows.Forms.CheckBox()
        Me.RB_Landscape01 = New System.Windows.Forms.RadioButton()
        Me.RB_Landscape02 = New System.Windows.Forms.RadioButton()
        Me.Lbl_PrintCount = New System.Windows.Forms.Label()
        Me.NUD_PrintCount = New System.Windows.Forms.NumericUpDown()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.NUD_PrintCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Lbl_Pattern.Location = New System.Drawing.Point(12, 15)
        Me.Lbl_Pattern.Size = New System.Drawing.Size(100, 20)
        Me.Lbl_Pattern.Text = "印刷パターン"
        Me.Cmb_Pattern.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Pattern.Location = New System.Drawing.Point(120, 12)
        Me.Cmb_Pattern.Size = New System.Drawing.Size(300, 20)
        Me.Lbl_PrinterName.Location = New System.Drawing.Point(12, 45)
        Me.Lbl_PrinterName.Size = New System.Drawing.Size(100, 20)
        Me.Lbl_PrinterName.Text = "プリンター名"
        Me.Cmb_PrinterName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_PrinterName.Location = New System.Drawing.Point(120, 42)
        Me.Cmb_PrinterName.Size = New System.Drawing.Size(300, 20)
        Me.Chk_PaperKind.Location = New System.Drawing.Point(12, 75)
        Me.Chk_PaperKind.Size = New System.Drawing.Size(100, 20)
        Me.Chk_PaperKind.Text = "用紙指定"
        Me.Cmb_PaperKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_PaperKind.Location = New System.Drawing.Point(120, 72)
        Me.Cmb_PaperKind.Size = New System.Drawing.Size(300, 20)
        Me.Chk_Landscape.Location = New System.Drawing.Point(12, 105)
        Me.Chk_Landscape.Size = New System.Drawing.Size(100, 20)
        Me.Chk_Landscape.Text = "印刷の向き"
        Me.RB_Landscape01.Checked = True
        Me.RB_Landscape01.Location = New System.Drawing.Point(120, 105)
        Me.RB_Landscape01.Size = New System.Drawing.Size(80, 20)
        Me.RB_Landscape01.Text = "縦"
        Me.RB_Landscape02.Location = New System.Drawing.Point(210, 105)
        Me.RB_Landscape02.Size = New System.Drawing.Size(80, 20)
        Me.RB_Landscape02.Text = "横"
        Me.Lbl_PrintCount.Location = New System.Drawing.Point(12, 135)
        Me.Lbl_PrintCount.Size = New System.Drawing.Size(100, 20)
        Me.Lbl_PrintCount.Text = "印刷部数"
        Me.NUD_PrintCount.Location = New System.Drawing.Point(120, 133)
        Me.NUD_PrintCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NUD_PrintCount.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NUD_PrintCount.Size = New System.Drawing.Size(60, 20)
        Me.NUD_PrintCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.OK_Button.Location = New System.Drawing.Point(254, 170)
        Me.OK_Button.Size = New System.Drawing.Size(80, 26)
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(340, 170)
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 26)
        Me.Cancel_Button.Text = "キャンセル"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(434, 208)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Lbl_Pattern, Me.Cmb_Pattern, Me.Lbl_PrinterName, Me.Cmb_PrinterName, Me.Chk_PaperKind, Me.Cmb_PaperKind, Me.Chk_Landscape, Me.RB_Landscape01, Me.RB_Landscape02, Me.Lbl_PrintCount, Me.NUD_PrintCount, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_SetPrinter"
        Me.ShowInTaskbar = False
        Me.Text = "プリンター設定"
        CType(Me.NUD_PrintCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Lbl_Pattern As System.Windows.Forms.Label
    Friend WithEvents Cmb_Pattern As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_PrinterName As System.Windows.Forms.Label
    Friend WithEvents Cmb_PrinterName As System.Windows.Forms.ComboBox
    Friend WithEvents Chk_PaperKind As System.Windows.Forms.CheckBox
    Friend WithEvents Cmb_PaperKind As System.Windows.Forms.ComboBox
    Friend WithEvents Chk_Landscape As System.Windows.Forms.CheckBox
    Friend WithEvents RB_Landscape01 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Landscape02 As System.Windows.Forms.RadioButton
    Friend WithEvents Lbl_PrintCount As System.Windows.Forms.Label
    Friend WithEvents NUD_PrintCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
