<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_PrnCoord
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
        Me.Lbl_PatternName = New System.Windows.Forms.Label()
        Me.Txt_PatternName = New System.Windows.Forms.TextBox()
        Me.Lbl_Margin = New System.Windows.Forms.Label()
        Me.NUD_MarginTop = New System.Windows.Forms.NumericUpDown()
        Me.NUD_MarginLeft = New System.Windows.Forms.NumericUpDown()
        Me.DGV_Item = New System.Windows.Forms.DataGridView()
        Me.Btn_ReturnStd = New System.Windows.Forms.Button()
        Me.Btn_Preview = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.NUD_MarginTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_MarginLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Item, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Lbl_Pattern.Location = New System.Drawing.Point(12, 15)
        Me.Lbl_Pattern.Size = New System.Drawing.Size(90, 20)
        Me.Lbl_Pattern.Text = "印刷パターン"
        Me.Cmb_Pattern.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Pattern.Location = New System.Drawing.Point(110, 12)
        Me.Cmb_Pattern.Size = New System.Drawing.Size(220, 20)
        Me.Lbl_PatternName.Location = New System.Drawing.Point(340, 15)
        Me.Lbl_PatternName.Size = New System.Drawing.Size(60, 20)
        Me.Lbl_PatternName.Text = "名称"
        Me.Txt_PatternName.Location = New System.Drawing.Point(400, 12)
        Me.Txt_PatternName.Size = New System.Drawing.Size(220, 20)
        Me.Lbl_Margin.Location = New System.Drawing.Point(12, 45)
        Me.Lbl_Margin.Size = New System.Drawing.Size(90, 20)
        Me.Lbl_Margin.Text = "余白(上・左)"
        Me.NUD_MarginTop.DecimalPlaces = 1
        Me.NUD_MarginTop.Minimum = New Decimal(New Integer() {300, 0, 0, -2147483648})
        Me.NUD_MarginTop.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.NUD_MarginTop.Location = New System.Drawing.Point(110, 43)
        Me.NUD_MarginTop.Size = New System.Drawing.Size(80, 20)
        Me.NUD_MarginLeft.DecimalPlaces = 1
        Me.NUD_MarginLeft.Minimum = New Decimal(New Integer() {300, 0, 0, -2147483648})
        Me.NUD_MarginLeft.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.NUD_MarginLeft.Location = New System.Drawing.Point(200, 43)
        Me.NUD_MarginLeft.Size = New System.Drawing.Size(80, 20)
        Me.DGV_Item.AllowUserToAddRows = False
        Me.DGV_Item.AllowUserToDeleteRows = False
        Me.DGV_Item.Location = New System.Drawing.Point(12, 75)
        Me.DGV_Item.Size = New System.Drawing.Size(608, 330)
        Me.Btn_ReturnStd.Location = New System.Drawing.Point(12, 415)
        Me.Btn_ReturnStd.Size = New System.Drawing.Size(100, 26)
        Me.Btn_ReturnStd.Text = "標準に戻す"
        Me.Btn_Preview.Location = New System.Drawing.Point(118, 415)
        Me.Btn_Preview.Size = New System.Drawing.Size(110, 26)
        Me.Btn_Preview.Text = "印刷プレビュー"
        Me.OK_Button.Location = New System.Drawing.Point(454, 415)
        Me.OK_Button.Size = New System.Drawing.Size(80, 26)
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(540, 415)
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 26)
        Me.Cancel_Button.Text = "キャンセル"
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(632, 452)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Lbl_Pattern, Me.Cmb_Pattern, Me.Lbl_PatternName, Me.Txt_PatternName, Me.Lbl_Margin, Me.NUD_MarginTop, Me.NUD_MarginLeft, Me.DGV_Item, Me.Btn_ReturnStd, Me.Btn_Preview, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_PrnCoord"
        Me.ShowInTaskbar = False
        Me.Text = "印刷項目設定"
        CType(Me.NUD_MarginTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_MarginLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Item, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Lbl_Pattern As System.Windows.Forms.Label
    Friend WithEvents Cmb_Pattern As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_PatternName As System.Windows.Forms.Label
    Friend WithEvents Txt_PatternName As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Margin As System.Windows.Forms.Label
    Friend WithEvents NUD_MarginTop As System.Windows.Forms.NumericUpDown
    Friend WithEvents NUD_MarginLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents DGV_Item As System.Windows.Forms.DataGridView
    Friend WithEvents Btn_ReturnStd As System.Windows.Forms.Button
    Friend WithEvents Btn_Preview As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
