<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_SeikyuPrnLayout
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
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.GB_Margin = New System.Windows.Forms.GroupBox
        Me.NUD_Margin_Top = New System.Windows.Forms.NumericUpDown
        Me.Lbl_Margin_Top = New System.Windows.Forms.Label
        Me.NUD_Margin_Left = New System.Windows.Forms.NumericUpDown
        Me.Lbl_Margin_Left = New System.Windows.Forms.Label
        Me.GB_Item = New System.Windows.Forms.GroupBox
        Me.Btn_ReturnStd = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.DGV_MyCompany = New System.Windows.Forms.DataGridView
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.DGV_Customer = New System.Windows.Forms.DataGridView
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.DGV_SeikyuMoney = New System.Windows.Forms.DataGridView
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.DGV_Meisai = New System.Windows.Forms.DataGridView
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.DGV_PageTotal = New System.Windows.Forms.DataGridView
        Me.Btn_Image01 = New System.Windows.Forms.Button
        Me.Btn_Printer = New System.Windows.Forms.Button
        Me.GB_Image = New System.Windows.Forms.GroupBox
        Me.Chk_HelpLine = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Btn_Load = New System.Windows.Forms.Button
        Me.Btn_Save = New System.Windows.Forms.Button
        Me.Btn_Keisen = New System.Windows.Forms.Button
        Me.GB_GYOU = New System.Windows.Forms.GroupBox
        Me.NUD_PageMeisaiCount = New System.Windows.Forms.NumericUpDown
        Me.Lbl_PageMeisaiCount = New System.Windows.Forms.Label
        Me.NUD_OneMeisaiCount = New System.Windows.Forms.NumericUpDown
        Me.Lbl_OneMeisaiCount = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GB_Margin.SuspendLayout()
        CType(Me.NUD_Margin_Top, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_Margin_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB_Item.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.DGV_MyCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.DGV_Customer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.DGV_SeikyuMoney, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.DGV_Meisai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.DGV_PageTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB_Image.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GB_GYOU.SuspendLayout()
        CType(Me.NUD_PageMeisaiCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_OneMeisaiCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(756, 581)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'GB_Margin
        '
        Me.GB_Margin.Controls.Add(Me.NUD_Margin_Top)
        Me.GB_Margin.Controls.Add(Me.Lbl_Margin_Top)
        Me.GB_Margin.Controls.Add(Me.NUD_Margin_Left)
        Me.GB_Margin.Controls.Add(Me.Lbl_Margin_Left)
        Me.GB_Margin.Location = New System.Drawing.Point(12, 12)
        Me.GB_Margin.Name = "GB_Margin"
        Me.GB_Margin.Size = New System.Drawing.Size(306, 49)
        Me.GB_Margin.TabIndex = 0
        Me.GB_Margin.TabStop = False
        Me.GB_Margin.Text = "印刷マージン(単位：mm)"
        '
        'NUD_Margin_Top
        '
        Me.NUD_Margin_Top.DecimalPlaces = 2
        Me.NUD_Margin_Top.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NUD_Margin_Top.Location = New System.Drawing.Point(204, 18)
        Me.NUD_Margin_Top.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.NUD_Margin_Top.Minimum = New Decimal(New Integer() {300, 0, 0, -2147483648})
        Me.NUD_Margin_Top.Name = "NUD_Margin_Top"
        Me.NUD_Margin_Top.Size = New System.Drawing.Size(82, 19)
        Me.NUD_Margin_Top.TabIndex = 3
        Me.NUD_Margin_Top.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_Margin_Top
        '
        Me.Lbl_Margin_Top.AutoSize = True
        Me.Lbl_Margin_Top.Location = New System.Drawing.Point(160, 21)
        Me.Lbl_Margin_Top.Name = "Lbl_Margin_Top"
        Me.Lbl_Margin_Top.Size = New System.Drawing.Size(38, 12)
        Me.Lbl_Margin_Top.TabIndex = 2
        Me.Lbl_Margin_Top.Text = "上(&T)："
        '
        'NUD_Margin_Left
        '
        Me.NUD_Margin_Left.DecimalPlaces = 2
        Me.NUD_Margin_Left.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NUD_Margin_Left.Location = New System.Drawing.Point(59, 18)
        Me.NUD_Margin_Left.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.NUD_Margin_Left.Minimum = New Decimal(New Integer() {300, 0, 0, -2147483648})
        Me.NUD_Margin_Left.Name = "NUD_Margin_Left"
        Me.NUD_Margin_Left.Size = New System.Drawing.Size(82, 19)
        Me.NUD_Margin_Left.TabIndex = 1
        Me.NUD_Margin_Left.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_Margin_Left
        '
        Me.Lbl_Margin_Left.AutoSize = True
        Me.Lbl_Margin_Left.Location = New System.Drawing.Point(16, 21)
        Me.Lbl_Margin_Left.Name = "Lbl_Margin_Left"
        Me.Lbl_Margin_Left.Size = New System.Drawing.Size(37, 12)
        Me.Lbl_Margin_Left.TabIndex = 0
        Me.Lbl_Margin_Left.Text = "左(&L)："
        '
        'GB_Item
        '
        Me.GB_Item.Controls.Add(Me.Btn_ReturnStd)
        Me.GB_Item.Controls.Add(Me.TabControl1)
        Me.GB_Item.Location = New System.Drawing.Point(14, 67)
        Me.GB_Item.Name = "GB_Item"
        Me.GB_Item.Size = New System.Drawing.Size(885, 406)
        Me.GB_Item.TabIndex = 4
        Me.GB_Item.TabStop = False
        Me.GB_Item.Text = "各項目印字設定"
        '
        'Btn_ReturnStd
        '
        Me.Btn_ReturnStd.Location = New System.Drawing.Point(787, 13)
        Me.Btn_ReturnStd.Name = "Btn_ReturnStd"
        Me.Btn_ReturnStd.Size = New System.Drawing.Size(85, 29)
        Me.Btn_ReturnStd.TabIndex = 1
        Me.Btn_ReturnStd.Text = "標準に戻す"
        Me.Btn_ReturnStd.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(6, 26)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(873, 369)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.DGV_MyCompany)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(865, 343)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "自社情報欄"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'DGV_MyCompany
        '
        Me.DGV_MyCompany.AllowUserToAddRows = False
        Me.DGV_MyCompany.AllowUserToDeleteRows = False
        Me.DGV_MyCompany.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_MyCompany.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_MyCompany.Location = New System.Drawing.Point(3, 3)
        Me.DGV_MyCompany.MultiSelect = False
        Me.DGV_MyCompany.Name = "DGV_MyCompany"
        Me.DGV_MyCompany.RowTemplate.Height = 21
        Me.DGV_MyCompany.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGV_MyCompany.Size = New System.Drawing.Size(859, 337)
        Me.DGV_MyCompany.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.DGV_Customer)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(865, 343)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "取引先住所欄"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'DGV_Customer
        '
        Me.DGV_Customer.AllowUserToAddRows = False
        Me.DGV_Customer.AllowUserToDeleteRows = False
        Me.DGV_Customer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Customer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_Customer.Location = New System.Drawing.Point(3, 3)
        Me.DGV_Customer.MultiSelect = False
        Me.DGV_Customer.Name = "DGV_Customer"
        Me.DGV_Customer.RowTemplate.Height = 21
        Me.DGV_Customer.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGV_Customer.Size = New System.Drawing.Size(859, 337)
        Me.DGV_Customer.TabIndex = 13
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.DGV_SeikyuMoney)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(865, 343)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "請求額欄"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'DGV_SeikyuMoney
        '
        Me.DGV_SeikyuMoney.AllowUserToAddRows = False
        Me.DGV_SeikyuMoney.AllowUserToDeleteRows = False
        Me.DGV_SeikyuMoney.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_SeikyuMoney.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_SeikyuMoney.Location = New System.Drawing.Point(0, 0)
        Me.DGV_SeikyuMoney.MultiSelect = False
        Me.DGV_SeikyuMoney.Name = "DGV_SeikyuMoney"
        Me.DGV_SeikyuMoney.RowTemplate.Height = 21
        Me.DGV_SeikyuMoney.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGV_SeikyuMoney.Size = New System.Drawing.Size(865, 343)
        Me.DGV_SeikyuMoney.TabIndex = 13
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.DGV_Meisai)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(865, 343)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "明細欄"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'DGV_Meisai
        '
        Me.DGV_Meisai.AllowUserToAddRows = False
        Me.DGV_Meisai.AllowUserToDeleteRows = False
        Me.DGV_Meisai.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Meisai.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_Meisai.Location = New System.Drawing.Point(0, 0)
        Me.DGV_Meisai.MultiSelect = False
        Me.DGV_Meisai.Name = "DGV_Meisai"
        Me.DGV_Meisai.RowTemplate.Height = 21
        Me.DGV_Meisai.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGV_Meisai.Size = New System.Drawing.Size(865, 343)
        Me.DGV_Meisai.TabIndex = 13
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.DGV_PageTotal)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(865, 343)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "頁計欄"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'DGV_PageTotal
        '
        Me.DGV_PageTotal.AllowUserToAddRows = False
        Me.DGV_PageTotal.AllowUserToDeleteRows = False
        Me.DGV_PageTotal.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_PageTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_PageTotal.Location = New System.Drawing.Point(0, 0)
        Me.DGV_PageTotal.MultiSelect = False
        Me.DGV_PageTotal.Name = "DGV_PageTotal"
        Me.DGV_PageTotal.RowTemplate.Height = 21
        Me.DGV_PageTotal.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGV_PageTotal.Size = New System.Drawing.Size(865, 343)
        Me.DGV_PageTotal.TabIndex = 13
        '
        'Btn_Image01
        '
        Me.Btn_Image01.Location = New System.Drawing.Point(174, 18)
        Me.Btn_Image01.Name = "Btn_Image01"
        Me.Btn_Image01.Size = New System.Drawing.Size(467, 61)
        Me.Btn_Image01.TabIndex = 1
        Me.Btn_Image01.Text = "サンプルデータでの印刷イメージ表示"
        Me.Btn_Image01.UseVisualStyleBackColor = True
        '
        'Btn_Printer
        '
        Me.Btn_Printer.Location = New System.Drawing.Point(792, 20)
        Me.Btn_Printer.Name = "Btn_Printer"
        Me.Btn_Printer.Size = New System.Drawing.Size(107, 41)
        Me.Btn_Printer.TabIndex = 3
        Me.Btn_Printer.Text = "プリンター設定"
        Me.Btn_Printer.UseVisualStyleBackColor = True
        '
        'GB_Image
        '
        Me.GB_Image.Controls.Add(Me.Chk_HelpLine)
        Me.GB_Image.Controls.Add(Me.Btn_Image01)
        Me.GB_Image.Location = New System.Drawing.Point(14, 479)
        Me.GB_Image.Name = "GB_Image"
        Me.GB_Image.Size = New System.Drawing.Size(885, 85)
        Me.GB_Image.TabIndex = 5
        Me.GB_Image.TabStop = False
        Me.GB_Image.Text = "イメージ表示"
        '
        'Chk_HelpLine
        '
        Me.Chk_HelpLine.AutoSize = True
        Me.Chk_HelpLine.Location = New System.Drawing.Point(18, 18)
        Me.Chk_HelpLine.Name = "Chk_HelpLine"
        Me.Chk_HelpLine.Size = New System.Drawing.Size(136, 16)
        Me.Chk_HelpLine.TabIndex = 0
        Me.Chk_HelpLine.Text = "行桁のラインを描画する"
        Me.Chk_HelpLine.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Load, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Save, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(14, 581)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel2.TabIndex = 6
        '
        'Btn_Load
        '
        Me.Btn_Load.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Load.Location = New System.Drawing.Point(3, 3)
        Me.Btn_Load.Name = "Btn_Load"
        Me.Btn_Load.Size = New System.Drawing.Size(67, 21)
        Me.Btn_Load.TabIndex = 0
        Me.Btn_Load.Text = "設定読込"
        '
        'Btn_Save
        '
        Me.Btn_Save.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Save.Location = New System.Drawing.Point(76, 3)
        Me.Btn_Save.Name = "Btn_Save"
        Me.Btn_Save.Size = New System.Drawing.Size(67, 21)
        Me.Btn_Save.TabIndex = 1
        Me.Btn_Save.Text = "設定保存"
        '
        'Btn_Keisen
        '
        Me.Btn_Keisen.Location = New System.Drawing.Point(679, 20)
        Me.Btn_Keisen.Name = "Btn_Keisen"
        Me.Btn_Keisen.Size = New System.Drawing.Size(107, 41)
        Me.Btn_Keisen.TabIndex = 2
        Me.Btn_Keisen.Text = "罫線設定"
        Me.Btn_Keisen.UseVisualStyleBackColor = True
        '
        'GB_GYOU
        '
        Me.GB_GYOU.Controls.Add(Me.NUD_PageMeisaiCount)
        Me.GB_GYOU.Controls.Add(Me.Lbl_PageMeisaiCount)
        Me.GB_GYOU.Controls.Add(Me.NUD_OneMeisaiCount)
        Me.GB_GYOU.Controls.Add(Me.Lbl_OneMeisaiCount)
        Me.GB_GYOU.Location = New System.Drawing.Point(324, 12)
        Me.GB_GYOU.Name = "GB_GYOU"
        Me.GB_GYOU.Size = New System.Drawing.Size(349, 49)
        Me.GB_GYOU.TabIndex = 1
        Me.GB_GYOU.TabStop = False
        Me.GB_GYOU.Text = "行数"
        '
        'NUD_PageMeisaiCount
        '
        Me.NUD_PageMeisaiCount.Location = New System.Drawing.Point(285, 19)
        Me.NUD_PageMeisaiCount.Name = "NUD_PageMeisaiCount"
        Me.NUD_PageMeisaiCount.Size = New System.Drawing.Size(46, 19)
        Me.NUD_PageMeisaiCount.TabIndex = 3
        Me.NUD_PageMeisaiCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_PageMeisaiCount
        '
        Me.Lbl_PageMeisaiCount.AutoSize = True
        Me.Lbl_PageMeisaiCount.Location = New System.Drawing.Point(175, 21)
        Me.Lbl_PageMeisaiCount.Name = "Lbl_PageMeisaiCount"
        Me.Lbl_PageMeisaiCount.Size = New System.Drawing.Size(104, 12)
        Me.Lbl_PageMeisaiCount.TabIndex = 2
        Me.Lbl_PageMeisaiCount.Text = "1頁の明細件数(&M)："
        '
        'NUD_OneMeisaiCount
        '
        Me.NUD_OneMeisaiCount.Location = New System.Drawing.Point(112, 18)
        Me.NUD_OneMeisaiCount.Name = "NUD_OneMeisaiCount"
        Me.NUD_OneMeisaiCount.Size = New System.Drawing.Size(45, 19)
        Me.NUD_OneMeisaiCount.TabIndex = 1
        Me.NUD_OneMeisaiCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_OneMeisaiCount
        '
        Me.Lbl_OneMeisaiCount.AutoSize = True
        Me.Lbl_OneMeisaiCount.Location = New System.Drawing.Point(16, 21)
        Me.Lbl_OneMeisaiCount.Name = "Lbl_OneMeisaiCount"
        Me.Lbl_OneMeisaiCount.Size = New System.Drawing.Size(90, 12)
        Me.Lbl_OneMeisaiCount.TabIndex = 0
        Me.Lbl_OneMeisaiCount.Text = "1明細の行数(&K)："
        '
        'Dialog_SeikyuPrnLayout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(914, 619)
        Me.Controls.Add(Me.GB_GYOU)
        Me.Controls.Add(Me.Btn_Keisen)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.GB_Image)
        Me.Controls.Add(Me.Btn_Printer)
        Me.Controls.Add(Me.GB_Item)
        Me.Controls.Add(Me.GB_Margin)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_SeikyuPrnLayout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "請求書印刷レイアウトの設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GB_Margin.ResumeLayout(False)
        Me.GB_Margin.PerformLayout()
        CType(Me.NUD_Margin_Top, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_Margin_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB_Item.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.DGV_MyCompany, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.DGV_Customer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.DGV_SeikyuMoney, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.DGV_Meisai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.DGV_PageTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB_Image.ResumeLayout(False)
        Me.GB_Image.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.GB_GYOU.ResumeLayout(False)
        Me.GB_GYOU.PerformLayout()
        CType(Me.NUD_PageMeisaiCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_OneMeisaiCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GB_Margin As System.Windows.Forms.GroupBox
    Friend WithEvents NUD_Margin_Top As System.Windows.Forms.NumericUpDown
    Friend WithEvents Lbl_Margin_Top As System.Windows.Forms.Label
    Friend WithEvents NUD_Margin_Left As System.Windows.Forms.NumericUpDown
    Friend WithEvents Lbl_Margin_Left As System.Windows.Forms.Label
    Friend WithEvents GB_Item As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_Image01 As System.Windows.Forms.Button
    Friend WithEvents Btn_Printer As System.Windows.Forms.Button
    Friend WithEvents GB_Image As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_ReturnStd As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Btn_Load As System.Windows.Forms.Button
    Friend WithEvents Btn_Save As System.Windows.Forms.Button
    Friend WithEvents Btn_Keisen As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents DGV_MyCompany As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents DGV_Customer As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents DGV_SeikyuMoney As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents DGV_Meisai As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents DGV_PageTotal As System.Windows.Forms.DataGridView
    Friend WithEvents Chk_HelpLine As System.Windows.Forms.CheckBox
    Friend WithEvents GB_GYOU As System.Windows.Forms.GroupBox
    Friend WithEvents NUD_PageMeisaiCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Lbl_PageMeisaiCount As System.Windows.Forms.Label
    Friend WithEvents NUD_OneMeisaiCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Lbl_OneMeisaiCount As System.Windows.Forms.Label

End Class
