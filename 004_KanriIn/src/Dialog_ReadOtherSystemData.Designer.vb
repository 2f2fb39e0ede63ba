<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_ReadOtherSystemData
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Cmb_TableName = New System.Windows.Forms.ComboBox()
        Me.Lbl_Name = New System.Windows.Forms.Label()
        Me.Lbl_File = New System.Windows.Forms.Label()
        Me.Txt_File = New System.Windows.Forms.TextBox()
        Me.Btn_File = New System.Windows.Forms.Button()
        Me.DGV_Data = New SyneLin.NSDDataGridView()
        Me.Chk_DataInit = New System.Windows.Forms.CheckBox()
        Me.Btn_FileInfo = New System.Windows.Forms.Button()
        Me.P_Table = New System.Windows.Forms.Panel()
        Me.WA_01 = New SyneLin.WaitAnime()
        Me.Lbl_ReadCount = New System.Windows.Forms.Label()
        Me.Btn_Setting_Read = New System.Windows.Forms.Button()
        Me.Btn_Setting_Write = New System.Windows.Forms.Button()
        CType(Me.DGV_Data, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.P_Table.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(421, 345)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 5
        Me.OK_Button.Text = "取り込み"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(494, 345)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "キャンセル"
        '
        'Cmb_TableName
        '
        Me.Cmb_TableName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cmb_TableName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_TableName.FormattingEnabled = True
        Me.Cmb_TableName.Location = New System.Drawing.Point(65, 12)
        Me.Cmb_TableName.Name = "Cmb_TableName"
        Me.Cmb_TableName.Size = New System.Drawing.Size(486, 20)
        Me.Cmb_TableName.TabIndex = 1
        '
        'Lbl_Name
        '
        Me.Lbl_Name.AutoSize = True
        Me.Lbl_Name.Location = New System.Drawing.Point(12, 15)
        Me.Lbl_Name.Name = "Lbl_Name"
        Me.Lbl_Name.Size = New System.Drawing.Size(47, 12)
        Me.Lbl_Name.TabIndex = 0
        Me.Lbl_Name.Text = "台帳名："
        '
        'Lbl_File
        '
        Me.Lbl_File.AutoSize = True
        Me.Lbl_File.Location = New System.Drawing.Point(0, 4)
        Me.Lbl_File.Name = "Lbl_File"
        Me.Lbl_File.Size = New System.Drawing.Size(97, 12)
        Me.Lbl_File.TabIndex = 0
        Me.Lbl_File.Text = "外部データファイル："
        '
        'Txt_File
        '
        Me.Txt_File.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_File.Location = New System.Drawing.Point(0, 22)
        Me.Txt_File.Name = "Txt_File"
        Me.Txt_File.ReadOnly = True
        Me.Txt_File.Size = New System.Drawing.Size(543, 19)
        Me.Txt_File.TabIndex = 3
        '
        'Btn_File
        '
        Me.Btn_File.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_File.Location = New System.Drawing.Point(476, 0)
        Me.Btn_File.Name = "Btn_File"
        Me.Btn_File.Size = New System.Drawing.Size(67, 21)
        Me.Btn_File.TabIndex = 2
        Me.Btn_File.Text = "参照"
        Me.Btn_File.UseVisualStyleBackColor = True
        '
        'DGV_Data
        '
        Me.DGV_Data.AllowUserToAddRows = False
        Me.DGV_Data.AllowUserToDeleteRows = False
        Me.DGV_Data.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Data.ColSpan = False
        Me.DGV_Data.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Data.DBuffered = False
        Me.DGV_Data.Location = New System.Drawing.Point(0, 47)
        Me.DGV_Data.Name = "DGV_Data"
        Me.DGV_Data.ReadOnly = True
        Me.DGV_Data.RowHeadersVisible = False
        Me.DGV_Data.RowTemplate.Height = 21
        Me.DGV_Data.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGV_Data.Size = New System.Drawing.Size(543, 227)
        Me.DGV_Data.TabIndex = 4
        '
        'Chk_DataInit
        '
        Me.Chk_DataInit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Chk_DataInit.AutoSize = True
        Me.Chk_DataInit.Location = New System.Drawing.Point(3, 280)
        Me.Chk_DataInit.Name = "Chk_DataInit"
        Me.Chk_DataInit.Size = New System.Drawing.Size(218, 16)
        Me.Chk_DataInit.TabIndex = 5
        Me.Chk_DataInit.Text = "データを初期化して外部データを取り込む"
        Me.Chk_DataInit.UseVisualStyleBackColor = True
        '
        'Btn_FileInfo
        '
        Me.Btn_FileInfo.Location = New System.Drawing.Point(114, 0)
        Me.Btn_FileInfo.Name = "Btn_FileInfo"
        Me.Btn_FileInfo.Size = New System.Drawing.Size(80, 21)
        Me.Btn_FileInfo.TabIndex = 1
        Me.Btn_FileInfo.Text = "ファイル詳細"
        Me.Btn_FileInfo.UseVisualStyleBackColor = True
        '
        'P_Table
        '
        Me.P_Table.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_Table.Controls.Add(Me.Btn_File)
        Me.P_Table.Controls.Add(Me.Chk_DataInit)
        Me.P_Table.Controls.Add(Me.Txt_File)
        Me.P_Table.Controls.Add(Me.DGV_Data)
        Me.P_Table.Controls.Add(Me.Lbl_File)
        Me.P_Table.Controls.Add(Me.Btn_FileInfo)
        Me.P_Table.Enabled = False
        Me.P_Table.Location = New System.Drawing.Point(14, 38)
        Me.P_Table.Name = "P_Table"
        Me.P_Table.Size = New System.Drawing.Size(547, 301)
        Me.P_Table.TabIndex = 2
        '
        'WA_01
        '
        Me.WA_01.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.WA_01.BackColor = System.Drawing.Color.DarkGray
        Me.WA_01.BrushColor = System.Drawing.Color.Black
        Me.WA_01.Enabled = False
        Me.WA_01.Location = New System.Drawing.Point(169, 345)
        Me.WA_01.Margin = New System.Windows.Forms.Padding(0)
        Me.WA_01.Name = "WA_01"
        Me.WA_01.PaintEllipseStyle = SyneLin.WaitAnime.PAINT_ELLIPSE_STYLE.Type01
        Me.WA_01.PaintStyle = SyneLin.WaitAnime.PAINT_STYLE.Paint
        Me.WA_01.PieBackColor = System.Drawing.Color.White
        Me.WA_01.Size = New System.Drawing.Size(23, 22)
        Me.WA_01.SweepAngle = 36
        Me.WA_01.TabIndex = 3
        Me.WA_01.TimerEnabled = False
        Me.WA_01.TimerInterval = 100
        Me.WA_01.TimerStyle = SyneLin.WaitAnime.NSD_TIMER_STYLE.CounterClockwise
        Me.WA_01.Visible = False
        '
        'Lbl_ReadCount
        '
        Me.Lbl_ReadCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl_ReadCount.AutoSize = True
        Me.Lbl_ReadCount.Location = New System.Drawing.Point(206, 349)
        Me.Lbl_ReadCount.Name = "Lbl_ReadCount"
        Me.Lbl_ReadCount.Size = New System.Drawing.Size(59, 12)
        Me.Lbl_ReadCount.TabIndex = 4
        Me.Lbl_ReadCount.Text = "読込行数："
        Me.Lbl_ReadCount.Visible = False
        '
        'Btn_Setting_Read
        '
        Me.Btn_Setting_Read.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Setting_Read.Location = New System.Drawing.Point(14, 345)
        Me.Btn_Setting_Read.Name = "Btn_Setting_Read"
        Me.Btn_Setting_Read.Size = New System.Drawing.Size(67, 21)
        Me.Btn_Setting_Read.TabIndex = 7
        Me.Btn_Setting_Read.Text = "設定読込"
        '
        'Btn_Setting_Write
        '
        Me.Btn_Setting_Write.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_Setting_Write.Location = New System.Drawing.Point(87, 345)
        Me.Btn_Setting_Write.Name = "Btn_Setting_Write"
        Me.Btn_Setting_Write.Size = New System.Drawing.Size(67, 21)
        Me.Btn_Setting_Write.TabIndex = 8
        Me.Btn_Setting_Write.Text = "設定保存"
        '
        'Dialog_ReadOtherSystemData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(571, 384)
        Me.Controls.Add(Me.Btn_Setting_Write)
        Me.Controls.Add(Me.Btn_Setting_Read)
        Me.Controls.Add(Me.Lbl_ReadCount)
        Me.Controls.Add(Me.WA_01)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.P_Table)
        Me.Controls.Add(Me.Cmb_TableName)
        Me.Controls.Add(Me.Lbl_Name)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "Dialog_ReadOtherSystemData"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "外部データ取込"
        CType(Me.DGV_Data, System.ComponentModel.ISupportInitialize).EndInit()
        Me.P_Table.ResumeLayout(False)
        Me.P_Table.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Cmb_TableName As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_Name As System.Windows.Forms.Label
    Friend WithEvents Lbl_File As System.Windows.Forms.Label
    Friend WithEvents Txt_File As System.Windows.Forms.TextBox
    Friend WithEvents Btn_File As System.Windows.Forms.Button
    Friend WithEvents DGV_Data As SyneLin.NSDDataGridView
    Friend WithEvents Chk_DataInit As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_FileInfo As System.Windows.Forms.Button
    Friend WithEvents P_Table As System.Windows.Forms.Panel
    Friend WithEvents WA_01 As SyneLin.WaitAnime
    Friend WithEvents Lbl_ReadCount As Label
    Friend WithEvents Btn_Setting_Read As Button
    Friend WithEvents Btn_Setting_Write As Button
End Class
