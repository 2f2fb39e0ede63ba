Partial Class SFrm_Main
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SFrm_Main))
        Me.Lbl_TableName = New System.Windows.Forms.Label()
        Me.Cmb_Table = New System.Windows.Forms.ComboBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.TSMI_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Out = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_End = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Visible = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_InputTxtSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_InputTxtSize_01 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_InputTxtSize_02 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_InputTxtSize_03 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_InputTxtSize_04 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_InputTxtSize_05 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_InputTxtSize_06 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_DispColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_DispSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Size_Normal = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Size_Middle = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Size_Large = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_HELP = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_HELP_Contents = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_HELP_HP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_HELP_Version = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PBar_Out = New System.Windows.Forms.ProgressBar()
        Me.WA_01 = New SyneLin.WaitAnime()
        Me.GB_OutStyle = New SyneLin.NSDGroupBox()
        Me.Cmb_OutStyle = New System.Windows.Forms.ComboBox()
        Me.GB_Ornament = New SyneLin.NSDGroupBox()
        Me.RB_Ornament01 = New System.Windows.Forms.RadioButton()
        Me.RB_Ornament02 = New System.Windows.Forms.RadioButton()
        Me.GB_Pattern = New SyneLin.NSDGroupBox()
        Me.Cmb_Pattern = New System.Windows.Forms.ComboBox()
        Me.GB_SelectOut = New SyneLin.NSDGroupBox()
        Me.Cmb_UseKind = New System.Windows.Forms.ComboBox()
        Me.Txt_UseKind = New System.Windows.Forms.TextBox()
        Me.Lbl_UseKind = New System.Windows.Forms.Label()
        Me.GB_SelectIn = New SyneLin.NSDGroupBox()
        Me.Chk_AutoNoCount = New System.Windows.Forms.CheckBox()
        Me.P_SelectOut = New System.Windows.Forms.Panel()
        Me.Lbl_Dummy = New System.Windows.Forms.Label()
        Me.GB_Start = New SyneLin.NSDGroupBox()
        Me.Btn_Start_Help_05 = New System.Windows.Forms.Button()
        Me.Btn_Start_Help_04 = New System.Windows.Forms.Button()
        Me.Btn_Start_Help_03 = New System.Windows.Forms.Button()
        Me.Btn_Start_Help_02 = New System.Windows.Forms.Button()
        Me.Btn_Start_Help_01 = New System.Windows.Forms.Button()
        Me.Txt_Start_05 = New System.Windows.Forms.TextBox()
        Me.Txt_Start_04 = New System.Windows.Forms.TextBox()
        Me.Txt_Start_03 = New System.Windows.Forms.TextBox()
        Me.Txt_Start_02 = New System.Windows.Forms.TextBox()
        Me.Txt_Start_01 = New System.Windows.Forms.TextBox()
        Me.Lbl_Start_05 = New System.Windows.Forms.Label()
        Me.Lbl_Start_04 = New System.Windows.Forms.Label()
        Me.Lbl_Start_03 = New System.Windows.Forms.Label()
        Me.Lbl_Start_02 = New System.Windows.Forms.Label()
        Me.Lbl_Start_01 = New System.Windows.Forms.Label()
        Me.GB_End = New SyneLin.NSDGroupBox()
        Me.Btn_End_Help_05 = New System.Windows.Forms.Button()
        Me.Btn_End_Help_04 = New System.Windows.Forms.Button()
        Me.Btn_End_Help_03 = New System.Windows.Forms.Button()
        Me.Btn_End_Help_02 = New System.Windows.Forms.Button()
        Me.Btn_End_Help_01 = New System.Windows.Forms.Button()
        Me.Txt_End_05 = New System.Windows.Forms.TextBox()
        Me.Txt_End_04 = New System.Windows.Forms.TextBox()
        Me.Txt_End_03 = New System.Windows.Forms.TextBox()
        Me.Txt_End_02 = New System.Windows.Forms.TextBox()
        Me.Txt_End_01 = New System.Windows.Forms.TextBox()
        Me.Lbl_End_05 = New System.Windows.Forms.Label()
        Me.Lbl_End_04 = New System.Windows.Forms.Label()
        Me.Lbl_End_03 = New System.Windows.Forms.Label()
        Me.Lbl_End_02 = New System.Windows.Forms.Label()
        Me.Lbl_End_01 = New System.Windows.Forms.Label()
        Me.Lbl_Key = New System.Windows.Forms.Label()
        Me.Cmb_Key = New System.Windows.Forms.ComboBox()
        Me.RB_SelectOut02 = New System.Windows.Forms.RadioButton()
        Me.RB_SelectOut01 = New System.Windows.Forms.RadioButton()
        Me.Lbl_CustomerGroup = New System.Windows.Forms.Label()
        Me.GB_DenpyouSelectOut = New SyneLin.NSDGroupBox()
        Me.Lbl_DataKind = New System.Windows.Forms.Label()
        Me.Lbl_GroupNo_Help = New System.Windows.Forms.Label()
        Me.Btn_Help_CustomerGroup = New System.Windows.Forms.Button()
        Me.Txt_CustomerGroup = New System.Windows.Forms.TextBox()
        Me.Cmb_DataKind = New System.Windows.Forms.ComboBox()
        Me.P_KeyInfo = New System.Windows.Forms.Panel()
        Me.GB_Suu = New SyneLin.NSDGroupBox()
        Me.Cmb_Suu = New System.Windows.Forms.ComboBox()
        Me.TSMI_Used_Move = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GB_OutStyle.SuspendLayout()
        Me.GB_Ornament.SuspendLayout()
        Me.GB_Pattern.SuspendLayout()
        Me.GB_SelectOut.SuspendLayout()
        Me.GB_SelectIn.SuspendLayout()
        Me.P_SelectOut.SuspendLayout()
        Me.GB_Start.SuspendLayout()
        Me.GB_End.SuspendLayout()
        Me.GB_DenpyouSelectOut.SuspendLayout()
        Me.GB_Suu.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lbl_TableName
        '
        Me.Lbl_TableName.AutoSize = True
        Me.Lbl_TableName.Enabled = False
        Me.Lbl_TableName.Location = New System.Drawing.Point(570, 32)
        Me.Lbl_TableName.Name = "Lbl_TableName"
        Me.Lbl_TableName.Size = New System.Drawing.Size(63, 12)
        Me.Lbl_TableName.TabIndex = 0
        Me.Lbl_TableName.Text = "台帳名(&A)："
        Me.Lbl_TableName.Visible = False
        '
        'Cmb_Table
        '
        Me.Cmb_Table.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Table.Enabled = False
        Me.Cmb_Table.FormattingEnabled = True
        Me.Cmb_Table.Location = New System.Drawing.Point(661, 29)
        Me.Cmb_Table.Name = "Cmb_Table"
        Me.Cmb_Table.Size = New System.Drawing.Size(339, 20)
        Me.Cmb_Table.TabIndex = 1
        Me.Cmb_Table.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_File, Me.TSMI_Visible, Me.TSMI_Tool, Me.TSMI_HELP})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(512, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'TSMI_File
        '
        Me.TSMI_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_Out, Me.ToolStripSeparator1, Me.TSMI_End})
        Me.TSMI_File.Name = "TSMI_File"
        Me.TSMI_File.Size = New System.Drawing.Size(67, 20)
        Me.TSMI_File.Text = "ファイル(&F)"
        '
        'TSMI_Out
        '
        Me.TSMI_Out.Name = "TSMI_Out"
        Me.TSMI_Out.Size = New System.Drawing.Size(115, 22)
        Me.TSMI_Out.Text = "出力(&O)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(112, 6)
        '
        'TSMI_End
        '
        Me.TSMI_End.Name = "TSMI_End"
        Me.TSMI_End.Size = New System.Drawing.Size(115, 22)
        Me.TSMI_End.Text = "終了(&X)"
        '
        'TSMI_Visible
        '
        Me.TSMI_Visible.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_InputTxtSize, Me.TSMI_DispColor, Me.ToolStripSeparator2, Me.TSMI_DispSize})
        Me.TSMI_Visible.Name = "TSMI_Visible"
        Me.TSMI_Visible.Size = New System.Drawing.Size(58, 20)
        Me.TSMI_Visible.Text = "表示(&V)"
        '
        'TSMI_InputTxtSize
        '
        Me.TSMI_InputTxtSize.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_InputTxtSize_01, Me.TSMI_InputTxtSize_02, Me.TSMI_InputTxtSize_03, Me.TSMI_InputTxtSize_04, Me.TSMI_InputTxtSize_05, Me.TSMI_InputTxtSize_06})
        Me.TSMI_InputTxtSize.Name = "TSMI_InputTxtSize"
        Me.TSMI_InputTxtSize.Size = New System.Drawing.Size(182, 22)
        Me.TSMI_InputTxtSize.Text = "入力テキストのサイズ(&I)"
        '
        'TSMI_InputTxtSize_01
        '
        Me.TSMI_InputTxtSize_01.Name = "TSMI_InputTxtSize_01"
        Me.TSMI_InputTxtSize_01.Size = New System.Drawing.Size(114, 22)
        Me.TSMI_InputTxtSize_01.Text = "標準"
        '
        'TSMI_InputTxtSize_02
        '
        Me.TSMI_InputTxtSize_02.Name = "TSMI_InputTxtSize_02"
        Me.TSMI_InputTxtSize_02.Size = New System.Drawing.Size(114, 22)
        Me.TSMI_InputTxtSize_02.Text = "01Point"
        '
        'TSMI_InputTxtSize_03
        '
        Me.TSMI_InputTxtSize_03.Name = "TSMI_InputTxtSize_03"
        Me.TSMI_InputTxtSize_03.Size = New System.Drawing.Size(114, 22)
        Me.TSMI_InputTxtSize_03.Text = "02Point"
        '
        'TSMI_InputTxtSize_04
        '
        Me.TSMI_InputTxtSize_04.Name = "TSMI_InputTxtSize_04"
        Me.TSMI_InputTxtSize_04.Size = New System.Drawing.Size(114, 22)
        Me.TSMI_InputTxtSize_04.Text = "03Point"
        '
        'TSMI_InputTxtSize_05
        '
        Me.TSMI_InputTxtSize_05.Name = "TSMI_InputTxtSize_05"
        Me.TSMI_InputTxtSize_05.Size = New System.Drawing.Size(114, 22)
        Me.TSMI_InputTxtSize_05.Text = "04Point"
        '
        'TSMI_InputTxtSize_06
        '
        Me.TSMI_InputTxtSize_06.Name = "TSMI_InputTxtSize_06"
        Me.TSMI_InputTxtSize_06.Size = New System.Drawing.Size(114, 22)
        Me.TSMI_InputTxtSize_06.Text = "05Point"
        '
        'TSMI_DispColor
        '
        Me.TSMI_DispColor.Name = "TSMI_DispColor"
        Me.TSMI_DispColor.Size = New System.Drawing.Size(182, 22)
        Me.TSMI_DispColor.Text = "色の設定(&C)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(179, 6)
        '
        'TSMI_DispSize
        '
        Me.TSMI_DispSize.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_Size_Normal, Me.TSMI_Size_Middle, Me.TSMI_Size_Large})
        Me.TSMI_DispSize.Name = "TSMI_DispSize"
        Me.TSMI_DispSize.Size = New System.Drawing.Size(182, 22)
        Me.TSMI_DispSize.Text = "画面サイズ(&S)"
        '
        'TSMI_Size_Normal
        '
        Me.TSMI_Size_Normal.Name = "TSMI_Size_Normal"
        Me.TSMI_Size_Normal.Size = New System.Drawing.Size(98, 22)
        Me.TSMI_Size_Normal.Text = "標準"
        '
        'TSMI_Size_Middle
        '
        Me.TSMI_Size_Middle.Name = "TSMI_Size_Middle"
        Me.TSMI_Size_Middle.Size = New System.Drawing.Size(98, 22)
        Me.TSMI_Size_Middle.Text = "中"
        '
        'TSMI_Size_Large
        '
        Me.TSMI_Size_Large.Name = "TSMI_Size_Large"
        Me.TSMI_Size_Large.Size = New System.Drawing.Size(98, 22)
        Me.TSMI_Size_Large.Text = "大"
        '
        'TSMI_Tool
        '
        Me.TSMI_Tool.Name = "TSMI_Tool"
        Me.TSMI_Tool.Size = New System.Drawing.Size(60, 20)
        Me.TSMI_Tool.Text = "ツール(&T)"
        Me.TSMI_Tool.Visible = False
        '
        'TSMI_HELP
        '
        Me.TSMI_HELP.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_HELP_Contents, Me.ToolStripSeparator3, Me.TSMI_Used_Move, Me.ToolStripSeparator9, Me.TSMI_HELP_HP, Me.ToolStripSeparator8, Me.TSMI_HELP_Version})
        Me.TSMI_HELP.Name = "TSMI_HELP"
        Me.TSMI_HELP.Size = New System.Drawing.Size(65, 20)
        Me.TSMI_HELP.Text = "ヘルプ(&H)"
        '
        'TSMI_HELP_Contents
        '
        Me.TSMI_HELP_Contents.Name = "TSMI_HELP_Contents"
        Me.TSMI_HELP_Contents.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.TSMI_HELP_Contents.Size = New System.Drawing.Size(241, 22)
        Me.TSMI_HELP_Contents.Text = "ヘルプ(&H)"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(238, 6)
        '
        'TSMI_HELP_HP
        '
        Me.TSMI_HELP_HP.Image = CType(resources.GetObject("TSMI_HELP_HP.Image"), System.Drawing.Image)
        Me.TSMI_HELP_HP.ImageTransparentColor = System.Drawing.Color.Black
        Me.TSMI_HELP_HP.Name = "TSMI_HELP_HP"
        Me.TSMI_HELP_HP.Size = New System.Drawing.Size(241, 22)
        Me.TSMI_HELP_HP.Text = "サンプル商会のホームページ(&N)"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(238, 6)
        '
        'TSMI_HELP_Version
        '
        Me.TSMI_HELP_Version.Name = "TSMI_HELP_Version"
        Me.TSMI_HELP_Version.Size = New System.Drawing.Size(241, 22)
        Me.TSMI_HELP_Version.Text = "バージョン情報(&A)..."
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 847)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(512, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 10
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(119, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'PBar_Out
        '
        Me.PBar_Out.Location = New System.Drawing.Point(6, 777)
        Me.PBar_Out.Name = "PBar_Out"
        Me.PBar_Out.Size = New System.Drawing.Size(452, 15)
        Me.PBar_Out.TabIndex = 9
        '
        'WA_01
        '
        Me.WA_01.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WA_01.BackColor = System.Drawing.Color.DarkGray
        Me.WA_01.BrushColor = System.Drawing.Color.Black
        Me.WA_01.Enabled = False
        Me.WA_01.Location = New System.Drawing.Point(470, 770)
        Me.WA_01.Margin = New System.Windows.Forms.Padding(0)
        Me.WA_01.Name = "WA_01"
        Me.WA_01.PaintEllipseStyle = SyneLin.WaitAnime.PAINT_ELLIPSE_STYLE.STYLE_NOMAL
        Me.WA_01.PaintStyle = SyneLin.WaitAnime.PAINT_STYLE.STYLE_PIE
        Me.WA_01.PieBackColor = System.Drawing.Color.White
        Me.WA_01.Size = New System.Drawing.Size(23, 22)
        Me.WA_01.SweepAngle = 36
        Me.WA_01.TabIndex = 7
        Me.WA_01.TimerEnabled = False
        Me.WA_01.TimerInterval = 100
        Me.WA_01.TimerStyle = SyneLin.WaitAnime.NSD_TIMER_STYLE.STYLE_OUT
        Me.WA_01.Visible = False
        '
        'GB_OutStyle
        '
        Me.GB_OutStyle.BackColor = System.Drawing.SystemColors.Control
        Me.GB_OutStyle.Border3D = False
        Me.GB_OutStyle.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_OutStyle.BorderColor = System.Drawing.Color.White
        Me.GB_OutStyle.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_OutStyle.BorderWidth = 1
        Me.GB_OutStyle.Controls.Add(Me.Cmb_OutStyle)
        Me.GB_OutStyle.Controls.Add(Me.GB_Ornament)
        Me.GB_OutStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GB_OutStyle.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_OutStyle.Location = New System.Drawing.Point(7, 651)
        Me.GB_OutStyle.Name = "GB_OutStyle"
        Me.GB_OutStyle.Size = New System.Drawing.Size(499, 71)
        Me.GB_OutStyle.TabIndex = 6
        Me.GB_OutStyle.TabStop = False
        Me.GB_OutStyle.Text = "出力先"
        Me.GB_OutStyle.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.STYLE_GROUPBOXREAL
        '
        'Cmb_OutStyle
        '
        Me.Cmb_OutStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_OutStyle.FormattingEnabled = True
        Me.Cmb_OutStyle.Location = New System.Drawing.Point(13, 18)
        Me.Cmb_OutStyle.Name = "Cmb_OutStyle"
        Me.Cmb_OutStyle.Size = New System.Drawing.Size(170, 20)
        Me.Cmb_OutStyle.TabIndex = 0
        '
        'GB_Ornament
        '
        Me.GB_Ornament.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Ornament.Border3D = False
        Me.GB_Ornament.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Ornament.BorderColor = System.Drawing.Color.White
        Me.GB_Ornament.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Ornament.BorderWidth = 1
        Me.GB_Ornament.Controls.Add(Me.RB_Ornament01)
        Me.GB_Ornament.Controls.Add(Me.RB_Ornament02)
        Me.GB_Ornament.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GB_Ornament.GBBackColor = System.Drawing.SystemColors.Control
        Me.GB_Ornament.Location = New System.Drawing.Point(203, 18)
        Me.GB_Ornament.Name = "GB_Ornament"
        Me.GB_Ornament.Size = New System.Drawing.Size(279, 44)
        Me.GB_Ornament.TabIndex = 1
        Me.GB_Ornament.TabStop = False
        Me.GB_Ornament.Text = "装飾"
        Me.GB_Ornament.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.STYLE_GROUPBOXREAL
        '
        'RB_Ornament01
        '
        Me.RB_Ornament01.AutoSize = True
        Me.RB_Ornament01.BackColor = System.Drawing.SystemColors.Control
        Me.RB_Ornament01.Checked = True
        Me.RB_Ornament01.ForeColor = System.Drawing.Color.Black
        Me.RB_Ornament01.Location = New System.Drawing.Point(26, 18)
        Me.RB_Ornament01.Name = "RB_Ornament01"
        Me.RB_Ornament01.Size = New System.Drawing.Size(66, 16)
        Me.RB_Ornament01.TabIndex = 0
        Me.RB_Ornament01.TabStop = True
        Me.RB_Ornament01.Text = "装飾なし"
        Me.RB_Ornament01.UseVisualStyleBackColor = False
        '
        'RB_Ornament02
        '
        Me.RB_Ornament02.AutoSize = True
        Me.RB_Ornament02.BackColor = System.Drawing.SystemColors.Control
        Me.RB_Ornament02.ForeColor = System.Drawing.Color.Black
        Me.RB_Ornament02.Location = New System.Drawing.Point(136, 18)
        Me.RB_Ornament02.Name = "RB_Ornament02"
        Me.RB_Ornament02.Size = New System.Drawing.Size(65, 16)
        Me.RB_Ornament02.TabIndex = 1
        Me.RB_Ornament02.Text = "装飾あり"
        Me.RB_Ornament02.UseVisualStyleBackColor = False
        '
        'GB_Pattern
        '
        Me.GB_Pattern.BackColor = System.Drawing.SystemColors.Control
        Me.GB_Pattern.Border3D = False
        Me.GB_Pattern.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Pattern.BorderColor = System.Drawing.Color.White
        Me.GB_Pattern.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Pattern.BorderWidth = 1
        Me.GB_Pattern.Controls.Add(Me.Cmb_Pattern)
        Me.GB_Pattern.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GB_Pattern.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Pattern.Location = New System.Drawing.Point(7, 599)
        Me.GB_Pattern.Name = "GB_Pattern"
        Me.GB_Pattern.Size = New System.Drawing.Size(499, 46)
        Me.GB_Pattern.TabIndex = 5
        Me.GB_Pattern.TabStop = False
        Me.GB_Pattern.Text = "出力パターン"
        Me.GB_Pattern.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.STYLE_GROUPBOXREAL
        '
        'Cmb_Pattern
        '
        Me.Cmb_Pattern.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Pattern.FormattingEnabled = True
        Me.Cmb_Pattern.Location = New System.Drawing.Point(14, 18)
        Me.Cmb_Pattern.Name = "Cmb_Pattern"
        Me.Cmb_Pattern.Size = New System.Drawing.Size(465, 20)
        Me.Cmb_Pattern.TabIndex = 0
        '
        'GB_SelectOut
        '
        Me.GB_SelectOut.BackColor = System.Drawing.SystemColors.Control
        Me.GB_SelectOut.Border3D = False
        Me.GB_SelectOut.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_SelectOut.BorderColor = System.Drawing.Color.White
        Me.GB_SelectOut.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_SelectOut.BorderWidth = 1
        Me.GB_SelectOut.Controls.Add(Me.Cmb_UseKind)
        Me.GB_SelectOut.Controls.Add(Me.Txt_UseKind)
        Me.GB_SelectOut.Controls.Add(Me.Lbl_UseKind)
        Me.GB_SelectOut.Controls.Add(Me.GB_SelectIn)
        Me.GB_SelectOut.Controls.Add(Me.Lbl_Key)
        Me.GB_SelectOut.Controls.Add(Me.Cmb_Key)
        Me.GB_SelectOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GB_SelectOut.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_SelectOut.Location = New System.Drawing.Point(7, 116)
        Me.GB_SelectOut.Name = "GB_SelectOut"
        Me.GB_SelectOut.Size = New System.Drawing.Size(498, 423)
        Me.GB_SelectOut.TabIndex = 4
        Me.GB_SelectOut.TabStop = False
        Me.GB_SelectOut.Text = "出力範囲"
        Me.GB_SelectOut.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.STYLE_GROUPBOXREAL
        '
        'Cmb_UseKind
        '
        Me.Cmb_UseKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_UseKind.FormattingEnabled = True
        Me.Cmb_UseKind.Location = New System.Drawing.Point(109, 394)
        Me.Cmb_UseKind.Name = "Cmb_UseKind"
        Me.Cmb_UseKind.Size = New System.Drawing.Size(82, 20)
        Me.Cmb_UseKind.TabIndex = 5
        '
        'Txt_UseKind
        '
        Me.Txt_UseKind.Location = New System.Drawing.Point(75, 394)
        Me.Txt_UseKind.Name = "Txt_UseKind"
        Me.Txt_UseKind.Size = New System.Drawing.Size(28, 19)
        Me.Txt_UseKind.TabIndex = 4
        Me.Txt_UseKind.Text = "0"
        '
        'Lbl_UseKind
        '
        Me.Lbl_UseKind.AutoSize = True
        Me.Lbl_UseKind.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_UseKind.ForeColor = System.Drawing.Color.Black
        Me.Lbl_UseKind.Location = New System.Drawing.Point(16, 397)
        Me.Lbl_UseKind.Name = "Lbl_UseKind"
        Me.Lbl_UseKind.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_UseKind.TabIndex = 3
        Me.Lbl_UseKind.Text = "使用種類"
        '
        'GB_SelectIn
        '
        Me.GB_SelectIn.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_SelectIn.Border3D = False
        Me.GB_SelectIn.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_SelectIn.BorderColor = System.Drawing.Color.White
        Me.GB_SelectIn.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_SelectIn.BorderWidth = 1
        Me.GB_SelectIn.Controls.Add(Me.Chk_AutoNoCount)
        Me.GB_SelectIn.Controls.Add(Me.P_SelectOut)
        Me.GB_SelectIn.GBBackColor = System.Drawing.SystemColors.Control
        Me.GB_SelectIn.Location = New System.Drawing.Point(13, 46)
        Me.GB_SelectIn.Name = "GB_SelectIn"
        Me.GB_SelectIn.Size = New System.Drawing.Size(479, 341)
        Me.GB_SelectIn.TabIndex = 2
        Me.GB_SelectIn.TabStop = False
        Me.GB_SelectIn.Text = "範囲選択"
        Me.GB_SelectIn.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.STYLE_GROUPBOXREAL
        '
        'Chk_AutoNoCount
        '
        Me.Chk_AutoNoCount.AutoSize = True
        Me.Chk_AutoNoCount.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_AutoNoCount.Checked = True
        Me.Chk_AutoNoCount.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_AutoNoCount.Enabled = False
        Me.Chk_AutoNoCount.ForeColor = System.Drawing.Color.Black
        Me.Chk_AutoNoCount.Location = New System.Drawing.Point(6, 18)
        Me.Chk_AutoNoCount.Name = "Chk_AutoNoCount"
        Me.Chk_AutoNoCount.Size = New System.Drawing.Size(96, 16)
        Me.Chk_AutoNoCount.TabIndex = 2
        Me.Chk_AutoNoCount.Text = "桁数自動調整"
        Me.Chk_AutoNoCount.UseVisualStyleBackColor = False
        '
        'P_SelectOut
        '
        Me.P_SelectOut.BackColor = System.Drawing.SystemColors.Control
        Me.P_SelectOut.Controls.Add(Me.Lbl_Dummy)
        Me.P_SelectOut.Controls.Add(Me.GB_Start)
        Me.P_SelectOut.Controls.Add(Me.GB_End)
        Me.P_SelectOut.Enabled = False
        Me.P_SelectOut.Location = New System.Drawing.Point(5, 40)
        Me.P_SelectOut.Name = "P_SelectOut"
        Me.P_SelectOut.Size = New System.Drawing.Size(464, 295)
        Me.P_SelectOut.TabIndex = 3
        '
        'Lbl_Dummy
        '
        Me.Lbl_Dummy.AutoSize = True
        Me.Lbl_Dummy.Location = New System.Drawing.Point(388, 154)
        Me.Lbl_Dummy.Name = "Lbl_Dummy"
        Me.Lbl_Dummy.Size = New System.Drawing.Size(0, 12)
        Me.Lbl_Dummy.TabIndex = 4
        Me.Lbl_Dummy.Visible = False
        '
        'GB_Start
        '
        Me.GB_Start.BackColor = System.Drawing.SystemColors.Control
        Me.GB_Start.Border3D = False
        Me.GB_Start.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Start.BorderColor = System.Drawing.Color.White
        Me.GB_Start.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Start.BorderWidth = 1
        Me.GB_Start.Controls.Add(Me.Btn_Start_Help_05)
        Me.GB_Start.Controls.Add(Me.Btn_Start_Help_04)
        Me.GB_Start.Controls.Add(Me.Btn_Start_Help_03)
        Me.GB_Start.Controls.Add(Me.Btn_Start_Help_02)
        Me.GB_Start.Controls.Add(Me.Btn_Start_Help_01)
        Me.GB_Start.Controls.Add(Me.Txt_Start_05)
        Me.GB_Start.Controls.Add(Me.Txt_Start_04)
        Me.GB_Start.Controls.Add(Me.Txt_Start_03)
        Me.GB_Start.Controls.Add(Me.Txt_Start_02)
        Me.GB_Start.Controls.Add(Me.Txt_Start_01)
        Me.GB_Start.Controls.Add(Me.Lbl_Start_05)
        Me.GB_Start.Controls.Add(Me.Lbl_Start_04)
        Me.GB_Start.Controls.Add(Me.Lbl_Start_03)
        Me.GB_Start.Controls.Add(Me.Lbl_Start_02)
        Me.GB_Start.Controls.Add(Me.Lbl_Start_01)
        Me.GB_Start.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Start.Location = New System.Drawing.Point(3, 3)
        Me.GB_Start.Name = "GB_Start"
        Me.GB_Start.Size = New System.Drawing.Size(458, 141)
        Me.GB_Start.TabIndex = 0
        Me.GB_Start.TabStop = False
        Me.GB_Start.Text = "開始"
        Me.GB_Start.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.STYLE_GROUPBOXREAL
        '
        'Btn_Start_Help_05
        '
        Me.Btn_Start_Help_05.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Start_Help_05.Location = New System.Drawing.Point(423, 116)
        Me.Btn_Start_Help_05.Name = "Btn_Start_Help_05"
        Me.Btn_Start_Help_05.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Start_Help_05.TabIndex = 15
        Me.Btn_Start_Help_05.TabStop = False
        Me.Btn_Start_Help_05.UseVisualStyleBackColor = True
        '
        'Btn_Start_Help_04
        '
        Me.Btn_Start_Help_04.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Start_Help_04.Location = New System.Drawing.Point(423, 90)
        Me.Btn_Start_Help_04.Name = "Btn_Start_Help_04"
        Me.Btn_Start_Help_04.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Start_Help_04.TabIndex = 14
        Me.Btn_Start_Help_04.TabStop = False
        Me.Btn_Start_Help_04.UseVisualStyleBackColor = True
        '
        'Btn_Start_Help_03
        '
        Me.Btn_Start_Help_03.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Start_Help_03.Location = New System.Drawing.Point(423, 66)
        Me.Btn_Start_Help_03.Name = "Btn_Start_Help_03"
        Me.Btn_Start_Help_03.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Start_Help_03.TabIndex = 13
        Me.Btn_Start_Help_03.TabStop = False
        Me.Btn_Start_Help_03.UseVisualStyleBackColor = True
        '
        'Btn_Start_Help_02
        '
        Me.Btn_Start_Help_02.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Start_Help_02.Location = New System.Drawing.Point(423, 40)
        Me.Btn_Start_Help_02.Name = "Btn_Start_Help_02"
        Me.Btn_Start_Help_02.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Start_Help_02.TabIndex = 12
        Me.Btn_Start_Help_02.TabStop = False
        Me.Btn_Start_Help_02.UseVisualStyleBackColor = True
        '
        'Btn_Start_Help_01
        '
        Me.Btn_Start_Help_01.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Start_Help_01.Location = New System.Drawing.Point(423, 16)
        Me.Btn_Start_Help_01.Name = "Btn_Start_Help_01"
        Me.Btn_Start_Help_01.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Start_Help_01.TabIndex = 11
        Me.Btn_Start_Help_01.TabStop = False
        Me.Btn_Start_Help_01.UseVisualStyleBackColor = True
        '
        'Txt_Start_05
        '
        Me.Txt_Start_05.Location = New System.Drawing.Point(74, 116)
        Me.Txt_Start_05.Name = "Txt_Start_05"
        Me.Txt_Start_05.Size = New System.Drawing.Size(342, 19)
        Me.Txt_Start_05.TabIndex = 9
        '
        'Txt_Start_04
        '
        Me.Txt_Start_04.Location = New System.Drawing.Point(74, 90)
        Me.Txt_Start_04.Name = "Txt_Start_04"
        Me.Txt_Start_04.Size = New System.Drawing.Size(342, 19)
        Me.Txt_Start_04.TabIndex = 8
        '
        'Txt_Start_03
        '
        Me.Txt_Start_03.Location = New System.Drawing.Point(74, 65)
        Me.Txt_Start_03.Name = "Txt_Start_03"
        Me.Txt_Start_03.Size = New System.Drawing.Size(342, 19)
        Me.Txt_Start_03.TabIndex = 7
        '
        'Txt_Start_02
        '
        Me.Txt_Start_02.Location = New System.Drawing.Point(74, 40)
        Me.Txt_Start_02.Name = "Txt_Start_02"
        Me.Txt_Start_02.Size = New System.Drawing.Size(342, 19)
        Me.Txt_Start_02.TabIndex = 6
        '
        'Txt_Start_01
        '
        Me.Txt_Start_01.Location = New System.Drawing.Point(74, 15)
        Me.Txt_Start_01.Name = "Txt_Start_01"
        Me.Txt_Start_01.Size = New System.Drawing.Size(342, 19)
        Me.Txt_Start_01.TabIndex = 5
        '
        'Lbl_Start_05
        '
        Me.Lbl_Start_05.AutoSize = True
        Me.Lbl_Start_05.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Start_05.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Start_05.Location = New System.Drawing.Point(6, 104)
        Me.Lbl_Start_05.Name = "Lbl_Start_05"
        Me.Lbl_Start_05.Size = New System.Drawing.Size(38, 12)
        Me.Lbl_Start_05.TabIndex = 4
        Me.Lbl_Start_05.Text = "Label5"
        '
        'Lbl_Start_04
        '
        Me.Lbl_Start_04.AutoSize = True
        Me.Lbl_Start_04.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Start_04.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Start_04.Location = New System.Drawing.Point(6, 82)
        Me.Lbl_Start_04.Name = "Lbl_Start_04"
        Me.Lbl_Start_04.Size = New System.Drawing.Size(38, 12)
        Me.Lbl_Start_04.TabIndex = 3
        Me.Lbl_Start_04.Text = "Label4"
        '
        'Lbl_Start_03
        '
        Me.Lbl_Start_03.AutoSize = True
        Me.Lbl_Start_03.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Start_03.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Start_03.Location = New System.Drawing.Point(6, 60)
        Me.Lbl_Start_03.Name = "Lbl_Start_03"
        Me.Lbl_Start_03.Size = New System.Drawing.Size(38, 12)
        Me.Lbl_Start_03.TabIndex = 2
        Me.Lbl_Start_03.Text = "Label3"
        '
        'Lbl_Start_02
        '
        Me.Lbl_Start_02.AutoSize = True
        Me.Lbl_Start_02.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Start_02.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Start_02.Location = New System.Drawing.Point(6, 36)
        Me.Lbl_Start_02.Name = "Lbl_Start_02"
        Me.Lbl_Start_02.Size = New System.Drawing.Size(38, 12)
        Me.Lbl_Start_02.TabIndex = 1
        Me.Lbl_Start_02.Text = "Label2"
        '
        'Lbl_Start_01
        '
        Me.Lbl_Start_01.AutoSize = True
        Me.Lbl_Start_01.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Start_01.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Start_01.Location = New System.Drawing.Point(6, 15)
        Me.Lbl_Start_01.Name = "Lbl_Start_01"
        Me.Lbl_Start_01.Size = New System.Drawing.Size(38, 12)
        Me.Lbl_Start_01.TabIndex = 0
        Me.Lbl_Start_01.Text = "Label2"
        '
        'GB_End
        '
        Me.GB_End.BackColor = System.Drawing.SystemColors.Control
        Me.GB_End.Border3D = False
        Me.GB_End.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_End.BorderColor = System.Drawing.Color.White
        Me.GB_End.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_End.BorderWidth = 1
        Me.GB_End.Controls.Add(Me.Btn_End_Help_05)
        Me.GB_End.Controls.Add(Me.Btn_End_Help_04)
        Me.GB_End.Controls.Add(Me.Btn_End_Help_03)
        Me.GB_End.Controls.Add(Me.Btn_End_Help_02)
        Me.GB_End.Controls.Add(Me.Btn_End_Help_01)
        Me.GB_End.Controls.Add(Me.Txt_End_05)
        Me.GB_End.Controls.Add(Me.Txt_End_04)
        Me.GB_End.Controls.Add(Me.Txt_End_03)
        Me.GB_End.Controls.Add(Me.Txt_End_02)
        Me.GB_End.Controls.Add(Me.Txt_End_01)
        Me.GB_End.Controls.Add(Me.Lbl_End_05)
        Me.GB_End.Controls.Add(Me.Lbl_End_04)
        Me.GB_End.Controls.Add(Me.Lbl_End_03)
        Me.GB_End.Controls.Add(Me.Lbl_End_02)
        Me.GB_End.Controls.Add(Me.Lbl_End_01)
        Me.GB_End.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_End.Location = New System.Drawing.Point(3, 166)
        Me.GB_End.Name = "GB_End"
        Me.GB_End.Size = New System.Drawing.Size(458, 141)
        Me.GB_End.TabIndex = 3
        Me.GB_End.TabStop = False
        Me.GB_End.Text = "終了"
        Me.GB_End.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.STYLE_GROUPBOXREAL
        '
        'Btn_End_Help_05
        '
        Me.Btn_End_Help_05.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_End_Help_05.Location = New System.Drawing.Point(423, 116)
        Me.Btn_End_Help_05.Name = "Btn_End_Help_05"
        Me.Btn_End_Help_05.Size = New System.Drawing.Size(17, 18)
        Me.Btn_End_Help_05.TabIndex = 15
        Me.Btn_End_Help_05.TabStop = False
        Me.Btn_End_Help_05.UseVisualStyleBackColor = True
        '
        'Btn_End_Help_04
        '
        Me.Btn_End_Help_04.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_End_Help_04.Location = New System.Drawing.Point(423, 90)
        Me.Btn_End_Help_04.Name = "Btn_End_Help_04"
        Me.Btn_End_Help_04.Size = New System.Drawing.Size(17, 18)
        Me.Btn_End_Help_04.TabIndex = 14
        Me.Btn_End_Help_04.TabStop = False
        Me.Btn_End_Help_04.UseVisualStyleBackColor = True
        '
        'Btn_End_Help_03
        '
        Me.Btn_End_Help_03.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_End_Help_03.Location = New System.Drawing.Point(423, 63)
        Me.Btn_End_Help_03.Name = "Btn_End_Help_03"
        Me.Btn_End_Help_03.Size = New System.Drawing.Size(17, 18)
        Me.Btn_End_Help_03.TabIndex = 13
        Me.Btn_End_Help_03.TabStop = False
        Me.Btn_End_Help_03.UseVisualStyleBackColor = True
        '
        'Btn_End_Help_02
        '
        Me.Btn_End_Help_02.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_End_Help_02.Location = New System.Drawing.Point(423, 39)
        Me.Btn_End_Help_02.Name = "Btn_End_Help_02"
        Me.Btn_End_Help_02.Size = New System.Drawing.Size(17, 18)
        Me.Btn_End_Help_02.TabIndex = 12
        Me.Btn_End_Help_02.TabStop = False
        Me.Btn_End_Help_02.UseVisualStyleBackColor = True
        '
        'Btn_End_Help_01
        '
        Me.Btn_End_Help_01.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_End_Help_01.Location = New System.Drawing.Point(423, 15)
        Me.Btn_End_Help_01.Name = "Btn_End_Help_01"
        Me.Btn_End_Help_01.Size = New System.Drawing.Size(17, 18)
        Me.Btn_End_Help_01.TabIndex = 11
        Me.Btn_End_Help_01.TabStop = False
        Me.Btn_End_Help_01.UseVisualStyleBackColor = True
        '
        'Txt_End_05
        '
        Me.Txt_End_05.Location = New System.Drawing.Point(74, 116)
        Me.Txt_End_05.Name = "Txt_End_05"
        Me.Txt_End_05.Size = New System.Drawing.Size(342, 19)
        Me.Txt_End_05.TabIndex = 9
        '
        'Txt_End_04
        '
        Me.Txt_End_04.Location = New System.Drawing.Point(74, 90)
        Me.Txt_End_04.Name = "Txt_End_04"
        Me.Txt_End_04.Size = New System.Drawing.Size(342, 19)
        Me.Txt_End_04.TabIndex = 8
        '
        'Txt_End_03
        '
        Me.Txt_End_03.Location = New System.Drawing.Point(74, 65)
        Me.Txt_End_03.Name = "Txt_End_03"
        Me.Txt_End_03.Size = New System.Drawing.Size(342, 19)
        Me.Txt_End_03.TabIndex = 7
        '
        'Txt_End_02
        '
        Me.Txt_End_02.Location = New System.Drawing.Point(74, 40)
        Me.Txt_End_02.Name = "Txt_End_02"
        Me.Txt_End_02.Size = New System.Drawing.Size(342, 19)
        Me.Txt_End_02.TabIndex = 6
        '
        'Txt_End_01
        '
        Me.Txt_End_01.Location = New System.Drawing.Point(74, 15)
        Me.Txt_End_01.Name = "Txt_End_01"
        Me.Txt_End_01.Size = New System.Drawing.Size(342, 19)
        Me.Txt_End_01.TabIndex = 5
        '
        'Lbl_End_05
        '
        Me.Lbl_End_05.AutoSize = True
        Me.Lbl_End_05.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_End_05.ForeColor = System.Drawing.Color.Black
        Me.Lbl_End_05.Location = New System.Drawing.Point(6, 104)
        Me.Lbl_End_05.Name = "Lbl_End_05"
        Me.Lbl_End_05.Size = New System.Drawing.Size(38, 12)
        Me.Lbl_End_05.TabIndex = 4
        Me.Lbl_End_05.Text = "Label5"
        '
        'Lbl_End_04
        '
        Me.Lbl_End_04.AutoSize = True
        Me.Lbl_End_04.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_End_04.ForeColor = System.Drawing.Color.Black
        Me.Lbl_End_04.Location = New System.Drawing.Point(6, 82)
        Me.Lbl_End_04.Name = "Lbl_End_04"
        Me.Lbl_End_04.Size = New System.Drawing.Size(38, 12)
        Me.Lbl_End_04.TabIndex = 3
        Me.Lbl_End_04.Text = "Label4"
        '
        'Lbl_End_03
        '
        Me.Lbl_End_03.AutoSize = True
        Me.Lbl_End_03.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_End_03.ForeColor = System.Drawing.Color.Black
        Me.Lbl_End_03.Location = New System.Drawing.Point(6, 60)
        Me.Lbl_End_03.Name = "Lbl_End_03"
        Me.Lbl_End_03.Size = New System.Drawing.Size(38, 12)
        Me.Lbl_End_03.TabIndex = 2
        Me.Lbl_End_03.Text = "Label3"
        '
        'Lbl_End_02
        '
        Me.Lbl_End_02.AutoSize = True
        Me.Lbl_End_02.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_End_02.ForeColor = System.Drawing.Color.Black
        Me.Lbl_End_02.Location = New System.Drawing.Point(6, 36)
        Me.Lbl_End_02.Name = "Lbl_End_02"
        Me.Lbl_End_02.Size = New System.Drawing.Size(38, 12)
        Me.Lbl_End_02.TabIndex = 1
        Me.Lbl_End_02.Text = "Label2"
        '
        'Lbl_End_01
        '
        Me.Lbl_End_01.AutoSize = True
        Me.Lbl_End_01.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_End_01.ForeColor = System.Drawing.Color.Black
        Me.Lbl_End_01.Location = New System.Drawing.Point(6, 15)
        Me.Lbl_End_01.Name = "Lbl_End_01"
        Me.Lbl_End_01.Size = New System.Drawing.Size(38, 12)
        Me.Lbl_End_01.TabIndex = 0
        Me.Lbl_End_01.Text = "Label2"
        '
        'Lbl_Key
        '
        Me.Lbl_Key.AutoSize = True
        Me.Lbl_Key.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Key.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Key.Location = New System.Drawing.Point(6, 20)
        Me.Lbl_Key.Name = "Lbl_Key"
        Me.Lbl_Key.Size = New System.Drawing.Size(75, 12)
        Me.Lbl_Key.TabIndex = 0
        Me.Lbl_Key.Text = "検索項目(&B)："
        '
        'Cmb_Key
        '
        Me.Cmb_Key.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Key.FormattingEnabled = True
        Me.Cmb_Key.Location = New System.Drawing.Point(93, 17)
        Me.Cmb_Key.Name = "Cmb_Key"
        Me.Cmb_Key.Size = New System.Drawing.Size(323, 20)
        Me.Cmb_Key.TabIndex = 1
        '
        'RB_SelectOut02
        '
        Me.RB_SelectOut02.AutoSize = True
        Me.RB_SelectOut02.BackColor = System.Drawing.SystemColors.Control
        Me.RB_SelectOut02.Checked = True
        Me.RB_SelectOut02.Enabled = False
        Me.RB_SelectOut02.ForeColor = System.Drawing.Color.Black
        Me.RB_SelectOut02.Location = New System.Drawing.Point(605, 246)
        Me.RB_SelectOut02.Name = "RB_SelectOut02"
        Me.RB_SelectOut02.Size = New System.Drawing.Size(71, 16)
        Me.RB_SelectOut02.TabIndex = 1
        Me.RB_SelectOut02.TabStop = True
        Me.RB_SelectOut02.Text = "選択範囲"
        Me.RB_SelectOut02.UseVisualStyleBackColor = False
        Me.RB_SelectOut02.Visible = False
        '
        'RB_SelectOut01
        '
        Me.RB_SelectOut01.AutoSize = True
        Me.RB_SelectOut01.BackColor = System.Drawing.SystemColors.Control
        Me.RB_SelectOut01.Enabled = False
        Me.RB_SelectOut01.ForeColor = System.Drawing.Color.Black
        Me.RB_SelectOut01.Location = New System.Drawing.Point(605, 224)
        Me.RB_SelectOut01.Name = "RB_SelectOut01"
        Me.RB_SelectOut01.Size = New System.Drawing.Size(59, 16)
        Me.RB_SelectOut01.TabIndex = 0
        Me.RB_SelectOut01.Text = "全範囲"
        Me.RB_SelectOut01.UseVisualStyleBackColor = False
        Me.RB_SelectOut01.Visible = False
        '
        'Lbl_CustomerGroup
        '
        Me.Lbl_CustomerGroup.AutoSize = True
        Me.Lbl_CustomerGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_CustomerGroup.Location = New System.Drawing.Point(11, 19)
        Me.Lbl_CustomerGroup.Name = "Lbl_CustomerGroup"
        Me.Lbl_CustomerGroup.Size = New System.Drawing.Size(113, 12)
        Me.Lbl_CustomerGroup.TabIndex = 2
        Me.Lbl_CustomerGroup.Text = "取引先グループ№(&G)："
        '
        'GB_DenpyouSelectOut
        '
        Me.GB_DenpyouSelectOut.BackColor = System.Drawing.SystemColors.Control
        Me.GB_DenpyouSelectOut.Border3D = False
        Me.GB_DenpyouSelectOut.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_DenpyouSelectOut.BorderColor = System.Drawing.Color.White
        Me.GB_DenpyouSelectOut.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_DenpyouSelectOut.BorderWidth = 1
        Me.GB_DenpyouSelectOut.Controls.Add(Me.Lbl_DataKind)
        Me.GB_DenpyouSelectOut.Controls.Add(Me.Lbl_GroupNo_Help)
        Me.GB_DenpyouSelectOut.Controls.Add(Me.Btn_Help_CustomerGroup)
        Me.GB_DenpyouSelectOut.Controls.Add(Me.Txt_CustomerGroup)
        Me.GB_DenpyouSelectOut.Controls.Add(Me.Lbl_CustomerGroup)
        Me.GB_DenpyouSelectOut.Controls.Add(Me.Cmb_DataKind)
        Me.GB_DenpyouSelectOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GB_DenpyouSelectOut.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_DenpyouSelectOut.Location = New System.Drawing.Point(7, 33)
        Me.GB_DenpyouSelectOut.Name = "GB_DenpyouSelectOut"
        Me.GB_DenpyouSelectOut.Size = New System.Drawing.Size(499, 73)
        Me.GB_DenpyouSelectOut.TabIndex = 11
        Me.GB_DenpyouSelectOut.TabStop = False
        Me.GB_DenpyouSelectOut.Text = "伝票出力範囲"
        Me.GB_DenpyouSelectOut.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.STYLE_GROUPBOXREAL
        '
        'Lbl_DataKind
        '
        Me.Lbl_DataKind.AutoSize = True
        Me.Lbl_DataKind.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_DataKind.Location = New System.Drawing.Point(12, 44)
        Me.Lbl_DataKind.Name = "Lbl_DataKind"
        Me.Lbl_DataKind.Size = New System.Drawing.Size(79, 12)
        Me.Lbl_DataKind.TabIndex = 15
        Me.Lbl_DataKind.Text = "データ種類(&D)："
        '
        'Lbl_GroupNo_Help
        '
        Me.Lbl_GroupNo_Help.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl_GroupNo_Help.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_GroupNo_Help.Location = New System.Drawing.Point(189, 16)
        Me.Lbl_GroupNo_Help.Name = "Lbl_GroupNo_Help"
        Me.Lbl_GroupNo_Help.Size = New System.Drawing.Size(106, 19)
        Me.Lbl_GroupNo_Help.TabIndex = 14
        Me.Lbl_GroupNo_Help.Text = "グループ指定なし"
        Me.Lbl_GroupNo_Help.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Btn_Help_CustomerGroup
        '
        Me.Btn_Help_CustomerGroup.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Help_CustomerGroup.Location = New System.Drawing.Point(166, 16)
        Me.Btn_Help_CustomerGroup.Name = "Btn_Help_CustomerGroup"
        Me.Btn_Help_CustomerGroup.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Help_CustomerGroup.TabIndex = 13
        Me.Btn_Help_CustomerGroup.TabStop = False
        Me.Btn_Help_CustomerGroup.UseVisualStyleBackColor = True
        '
        'Txt_CustomerGroup
        '
        Me.Txt_CustomerGroup.Location = New System.Drawing.Point(130, 15)
        Me.Txt_CustomerGroup.Name = "Txt_CustomerGroup"
        Me.Txt_CustomerGroup.Size = New System.Drawing.Size(30, 19)
        Me.Txt_CustomerGroup.TabIndex = 12
        Me.Txt_CustomerGroup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Cmb_DataKind
        '
        Me.Cmb_DataKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_DataKind.FormattingEnabled = True
        Me.Cmb_DataKind.Location = New System.Drawing.Point(130, 41)
        Me.Cmb_DataKind.Name = "Cmb_DataKind"
        Me.Cmb_DataKind.Size = New System.Drawing.Size(305, 20)
        Me.Cmb_DataKind.TabIndex = 0
        '
        'P_KeyInfo
        '
        Me.P_KeyInfo.Location = New System.Drawing.Point(7, 802)
        Me.P_KeyInfo.Name = "P_KeyInfo"
        Me.P_KeyInfo.Size = New System.Drawing.Size(499, 38)
        Me.P_KeyInfo.TabIndex = 23
        '
        'GB_Suu
        '
        Me.GB_Suu.BackColor = System.Drawing.SystemColors.Control
        Me.GB_Suu.Border3D = False
        Me.GB_Suu.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Suu.BorderColor = System.Drawing.Color.White
        Me.GB_Suu.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Suu.BorderWidth = 1
        Me.GB_Suu.Controls.Add(Me.Cmb_Suu)
        Me.GB_Suu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GB_Suu.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Suu.Location = New System.Drawing.Point(7, 547)
        Me.GB_Suu.Name = "GB_Suu"
        Me.GB_Suu.Size = New System.Drawing.Size(499, 46)
        Me.GB_Suu.TabIndex = 24
        Me.GB_Suu.TabStop = False
        Me.GB_Suu.Text = "出力数量"
        Me.GB_Suu.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.STYLE_GROUPBOXREAL
        '
        'Cmb_Suu
        '
        Me.Cmb_Suu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Suu.FormattingEnabled = True
        Me.Cmb_Suu.Location = New System.Drawing.Point(14, 18)
        Me.Cmb_Suu.Name = "Cmb_Suu"
        Me.Cmb_Suu.Size = New System.Drawing.Size(465, 20)
        Me.Cmb_Suu.TabIndex = 0
        '
        'TSMI_Used_Move
        '
        Me.TSMI_Used_Move.Name = "TSMI_Used_Move"
        Me.TSMI_Used_Move.Size = New System.Drawing.Size(241, 22)
        Me.TSMI_Used_Move.Text = "使用方法（動画）(&Y)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(238, 6)
        '
        'SFrm_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(512, 869)
        Me.Controls.Add(Me.GB_Suu)
        Me.Controls.Add(Me.P_KeyInfo)
        Me.Controls.Add(Me.GB_DenpyouSelectOut)
        Me.Controls.Add(Me.RB_SelectOut02)
        Me.Controls.Add(Me.RB_SelectOut01)
        Me.Controls.Add(Me.WA_01)
        Me.Controls.Add(Me.GB_OutStyle)
        Me.Controls.Add(Me.GB_Pattern)
        Me.Controls.Add(Me.PBar_Out)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GB_SelectOut)
        Me.Controls.Add(Me.Cmb_Table)
        Me.Controls.Add(Me.Lbl_TableName)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "SFrm_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ピッキング表出力"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GB_OutStyle.ResumeLayout(False)
        Me.GB_Ornament.ResumeLayout(False)
        Me.GB_Ornament.PerformLayout()
        Me.GB_Pattern.ResumeLayout(False)
        Me.GB_SelectOut.ResumeLayout(False)
        Me.GB_SelectOut.PerformLayout()
        Me.GB_SelectIn.ResumeLayout(False)
        Me.GB_SelectIn.PerformLayout()
        Me.P_SelectOut.ResumeLayout(False)
        Me.P_SelectOut.PerformLayout()
        Me.GB_Start.ResumeLayout(False)
        Me.GB_Start.PerformLayout()
        Me.GB_End.ResumeLayout(False)
        Me.GB_End.PerformLayout()
        Me.GB_DenpyouSelectOut.ResumeLayout(False)
        Me.GB_DenpyouSelectOut.PerformLayout()
        Me.GB_Suu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
