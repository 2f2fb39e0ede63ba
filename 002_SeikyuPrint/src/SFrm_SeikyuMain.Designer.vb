Partial Class SFrm_SeikyuMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SFrm_SeikyuMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.TSMI_File = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_PrintOut = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.TSMI_End = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_Visible = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_InputTxtSize = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_InputTxtSize_01 = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_InputTxtSize_02 = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_InputTxtSize_03 = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_InputTxtSize_04 = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_InputTxtSize_05 = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_InputTxtSize_06 = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_DispColor = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.TSMI_DispSize = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_Size_Normal = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_Size_Middle = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_Size_Large = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_Tool = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_PrintLayout = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_SetPrinter = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_HELP = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_HELP_Contents = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.TSMI_HELP_HP = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.TSMI_HELP_Version = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.PBar_Out = New System.Windows.Forms.ProgressBar
        Me.WA_01 = New SyneLin.WaitAnime
        Me.GB_PrintStyle = New SyneLin.NSDGroupBox
        Me.RB_PrintStyle03 = New System.Windows.Forms.RadioButton
        Me.RB_PrintStyle01 = New System.Windows.Forms.RadioButton
        Me.RB_PrintStyle02 = New System.Windows.Forms.RadioButton
        Me.GB_PrintCheck = New SyneLin.NSDGroupBox
        Me.RB_Check1 = New System.Windows.Forms.RadioButton
        Me.RB_Check2 = New System.Windows.Forms.RadioButton
        Me.P_KeyInfo = New System.Windows.Forms.Panel
        Me.GB_PrintDay = New SyneLin.NSDGroupBox
        Me.Btn_PrintOutDay_Help = New System.Windows.Forms.Button
        Me.Txt_PrintOutDay = New System.Windows.Forms.TextBox
        Me.Lbl_PrintOutDay = New System.Windows.Forms.Label
        Me.Btn_PrintSimeDay_Help = New System.Windows.Forms.Button
        Me.Txt_PrintSimeDay = New System.Windows.Forms.TextBox
        Me.Lbl_PrintSimeDay = New System.Windows.Forms.Label
        Me.Btn_GroupNo_Help = New System.Windows.Forms.Button
        Me.Lbl_GroupNo_Help = New System.Windows.Forms.Label
        Me.Txt_GroupNo = New System.Windows.Forms.TextBox
        Me.Lbl_GroupNo = New System.Windows.Forms.Label
        Me.GB_Customer = New SyneLin.NSDGroupBox
        Me.Btn_Customer2_Help = New System.Windows.Forms.Button
        Me.Lbl_Customer2_Help = New System.Windows.Forms.Label
        Me.Txt_Customer2 = New System.Windows.Forms.TextBox
        Me.Lbl_Customer2 = New System.Windows.Forms.Label
        Me.Btn_Customer1_Help = New System.Windows.Forms.Button
        Me.Lbl_Customer1_Help = New System.Windows.Forms.Label
        Me.Txt_Customer1 = New System.Windows.Forms.TextBox
        Me.Lbl_Customer1 = New System.Windows.Forms.Label
        Me.GB_SeikyuDay = New SyneLin.NSDGroupBox
        Me.Btn_SeikyuDay_Help = New System.Windows.Forms.Button
        Me.Txt_SeikyuDay = New System.Windows.Forms.TextBox
        Me.Lbl_SeikyuDay = New System.Windows.Forms.Label
        Me.Txt_SeikyuDay_Sime = New System.Windows.Forms.TextBox
        Me.Lbl_SeikyuDay_Sime = New System.Windows.Forms.Label
        Me.Lbl_Customer = New System.Windows.Forms.Label
        Me.GB_SeikyuZero = New SyneLin.NSDGroupBox
        Me.RB_SeikyuZero01 = New System.Windows.Forms.RadioButton
        Me.RB_SeikyuZero02 = New System.Windows.Forms.RadioButton
        Me.TSMI_Used_Move = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GB_PrintStyle.SuspendLayout()
        Me.GB_PrintCheck.SuspendLayout()
        Me.GB_PrintDay.SuspendLayout()
        Me.GB_Customer.SuspendLayout()
        Me.GB_SeikyuDay.SuspendLayout()
        Me.GB_SeikyuZero.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_File, Me.TSMI_Visible, Me.TSMI_Tool, Me.TSMI_HELP})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(520, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'TSMI_File
        '
        Me.TSMI_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_PrintOut, Me.ToolStripSeparator1, Me.TSMI_End})
        Me.TSMI_File.Name = "TSMI_File"
        Me.TSMI_File.Size = New System.Drawing.Size(67, 20)
        Me.TSMI_File.Text = "ファイル(&F)"
        '
        'TSMI_PrintOut
        '
        Me.TSMI_PrintOut.Name = "TSMI_PrintOut"
        Me.TSMI_PrintOut.Size = New System.Drawing.Size(113, 22)
        Me.TSMI_PrintOut.Text = "印刷(&P)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(110, 6)
        '
        'TSMI_End
        '
        Me.TSMI_End.Name = "TSMI_End"
        Me.TSMI_End.Size = New System.Drawing.Size(113, 22)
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
        Me.TSMI_Tool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_PrintLayout, Me.TSMI_SetPrinter})
        Me.TSMI_Tool.Name = "TSMI_Tool"
        Me.TSMI_Tool.Size = New System.Drawing.Size(60, 20)
        Me.TSMI_Tool.Text = "ツール(&T)"
        '
        'TSMI_PrintLayout
        '
        Me.TSMI_PrintLayout.Name = "TSMI_PrintLayout"
        Me.TSMI_PrintLayout.Size = New System.Drawing.Size(156, 22)
        Me.TSMI_PrintLayout.Text = "レイアウト設定(&L)"
        '
        'TSMI_SetPrinter
        '
        Me.TSMI_SetPrinter.Name = "TSMI_SetPrinter"
        Me.TSMI_SetPrinter.Size = New System.Drawing.Size(156, 22)
        Me.TSMI_SetPrinter.Text = "印刷設定(&P)"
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
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 782)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(520, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 4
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
        Me.PBar_Out.Location = New System.Drawing.Point(9, 704)
        Me.PBar_Out.Name = "PBar_Out"
        Me.PBar_Out.Size = New System.Drawing.Size(468, 15)
        Me.PBar_Out.TabIndex = 6
        '
        'WA_01
        '
        Me.WA_01.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WA_01.BackColor = System.Drawing.Color.DarkGray
        Me.WA_01.BrushColor = System.Drawing.Color.Black
        Me.WA_01.Enabled = False
        Me.WA_01.Location = New System.Drawing.Point(487, 697)
        Me.WA_01.Margin = New System.Windows.Forms.Padding(0)
        Me.WA_01.Name = "WA_01"
        Me.WA_01.PaintEllipseStyle = SyneLin.WaitAnime.PAINT_ELLIPSE_STYLE.PES_START
        Me.WA_01.PaintStyle = SyneLin.WaitAnime.PAINT_STYLE.PS_ELLIPSE
        Me.WA_01.PieBackColor = System.Drawing.Color.White
        Me.WA_01.Size = New System.Drawing.Size(23, 22)
        Me.WA_01.SweepAngle = 36
        Me.WA_01.TabIndex = 5
        Me.WA_01.TimerEnabled = False
        Me.WA_01.TimerInterval = 100
        Me.WA_01.TimerStyle = SyneLin.WaitAnime.NSD_TIMER_STYLE.NT_START
        Me.WA_01.Visible = False
        '
        'GB_PrintStyle
        '
        Me.GB_PrintStyle.BackColor = System.Drawing.SystemColors.Control
        Me.GB_PrintStyle.Border3D = False
        Me.GB_PrintStyle.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_PrintStyle.BorderColor = System.Drawing.Color.White
        Me.GB_PrintStyle.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_PrintStyle.BorderWidth = 1
        Me.GB_PrintStyle.Controls.Add(Me.RB_PrintStyle03)
        Me.GB_PrintStyle.Controls.Add(Me.RB_PrintStyle01)
        Me.GB_PrintStyle.Controls.Add(Me.RB_PrintStyle02)
        Me.GB_PrintStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GB_PrintStyle.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_PrintStyle.Location = New System.Drawing.Point(10, 461)
        Me.GB_PrintStyle.Name = "GB_PrintStyle"
        Me.GB_PrintStyle.Size = New System.Drawing.Size(498, 42)
        Me.GB_PrintStyle.TabIndex = 3
        Me.GB_PrintStyle.TabStop = False
        Me.GB_PrintStyle.Text = "発行区分"
        Me.GB_PrintStyle.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.TBS_EXTEND
        '
        'RB_PrintStyle03
        '
        Me.RB_PrintStyle03.AutoSize = True
        Me.RB_PrintStyle03.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RB_PrintStyle03.ForeColor = System.Drawing.Color.Black
        Me.RB_PrintStyle03.Location = New System.Drawing.Point(280, 16)
        Me.RB_PrintStyle03.Name = "RB_PrintStyle03"
        Me.RB_PrintStyle03.Size = New System.Drawing.Size(82, 16)
        Me.RB_PrintStyle03.TabIndex = 2
        Me.RB_PrintStyle03.Text = "全て発行(&L)"
        Me.RB_PrintStyle03.UseVisualStyleBackColor = False
        '
        'RB_PrintStyle01
        '
        Me.RB_PrintStyle01.AutoSize = True
        Me.RB_PrintStyle01.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RB_PrintStyle01.Checked = True
        Me.RB_PrintStyle01.ForeColor = System.Drawing.Color.Black
        Me.RB_PrintStyle01.Location = New System.Drawing.Point(26, 16)
        Me.RB_PrintStyle01.Name = "RB_PrintStyle01"
        Me.RB_PrintStyle01.Size = New System.Drawing.Size(86, 16)
        Me.RB_PrintStyle01.TabIndex = 0
        Me.RB_PrintStyle01.TabStop = True
        Me.RB_PrintStyle01.Text = "新規発行(&J)"
        Me.RB_PrintStyle01.UseVisualStyleBackColor = False
        '
        'RB_PrintStyle02
        '
        Me.RB_PrintStyle02.AutoSize = True
        Me.RB_PrintStyle02.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RB_PrintStyle02.ForeColor = System.Drawing.Color.Black
        Me.RB_PrintStyle02.Location = New System.Drawing.Point(159, 16)
        Me.RB_PrintStyle02.Name = "RB_PrintStyle02"
        Me.RB_PrintStyle02.Size = New System.Drawing.Size(74, 16)
        Me.RB_PrintStyle02.TabIndex = 1
        Me.RB_PrintStyle02.Text = "再発行(&K)"
        Me.RB_PrintStyle02.UseVisualStyleBackColor = False
        '
        'GB_PrintCheck
        '
        Me.GB_PrintCheck.BackColor = System.Drawing.SystemColors.Control
        Me.GB_PrintCheck.Border3D = False
        Me.GB_PrintCheck.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_PrintCheck.BorderColor = System.Drawing.Color.White
        Me.GB_PrintCheck.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_PrintCheck.BorderWidth = 1
        Me.GB_PrintCheck.Controls.Add(Me.RB_Check1)
        Me.GB_PrintCheck.Controls.Add(Me.RB_Check2)
        Me.GB_PrintCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GB_PrintCheck.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_PrintCheck.Location = New System.Drawing.Point(10, 520)
        Me.GB_PrintCheck.Name = "GB_PrintCheck"
        Me.GB_PrintCheck.Size = New System.Drawing.Size(498, 42)
        Me.GB_PrintCheck.TabIndex = 4
        Me.GB_PrintCheck.TabStop = False
        Me.GB_PrintCheck.Text = "再発行区分"
        Me.GB_PrintCheck.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.TBS_EXTEND
        '
        'RB_Check1
        '
        Me.RB_Check1.AutoSize = True
        Me.RB_Check1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RB_Check1.Checked = True
        Me.RB_Check1.ForeColor = System.Drawing.Color.Black
        Me.RB_Check1.Location = New System.Drawing.Point(25, 16)
        Me.RB_Check1.Name = "RB_Check1"
        Me.RB_Check1.Size = New System.Drawing.Size(218, 16)
        Me.RB_Check1.TabIndex = 0
        Me.RB_Check1.TabStop = True
        Me.RB_Check1.Text = "債権内容に変更があるときのみ発行(&N)"
        Me.RB_Check1.UseVisualStyleBackColor = False
        '
        'RB_Check2
        '
        Me.RB_Check2.AutoSize = True
        Me.RB_Check2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RB_Check2.ForeColor = System.Drawing.Color.Black
        Me.RB_Check2.Location = New System.Drawing.Point(280, 16)
        Me.RB_Check2.Name = "RB_Check2"
        Me.RB_Check2.Size = New System.Drawing.Size(85, 16)
        Me.RB_Check2.TabIndex = 1
        Me.RB_Check2.Text = "全て発行(&M)"
        Me.RB_Check2.UseVisualStyleBackColor = False
        '
        'P_KeyInfo
        '
        Me.P_KeyInfo.Location = New System.Drawing.Point(8, 730)
        Me.P_KeyInfo.Name = "P_KeyInfo"
        Me.P_KeyInfo.Size = New System.Drawing.Size(499, 38)
        Me.P_KeyInfo.TabIndex = 24
        '
        'GB_PrintDay
        '
        Me.GB_PrintDay.BackColor = System.Drawing.SystemColors.Control
        Me.GB_PrintDay.Border3D = False
        Me.GB_PrintDay.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_PrintDay.BorderColor = System.Drawing.Color.White
        Me.GB_PrintDay.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_PrintDay.BorderWidth = 1
        Me.GB_PrintDay.Controls.Add(Me.Btn_PrintOutDay_Help)
        Me.GB_PrintDay.Controls.Add(Me.Txt_PrintOutDay)
        Me.GB_PrintDay.Controls.Add(Me.Lbl_PrintOutDay)
        Me.GB_PrintDay.Controls.Add(Me.Btn_PrintSimeDay_Help)
        Me.GB_PrintDay.Controls.Add(Me.Txt_PrintSimeDay)
        Me.GB_PrintDay.Controls.Add(Me.Lbl_PrintSimeDay)
        Me.GB_PrintDay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GB_PrintDay.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_PrintDay.Location = New System.Drawing.Point(10, 362)
        Me.GB_PrintDay.Name = "GB_PrintDay"
        Me.GB_PrintDay.Size = New System.Drawing.Size(498, 71)
        Me.GB_PrintDay.TabIndex = 2
        Me.GB_PrintDay.TabStop = False
        Me.GB_PrintDay.Text = "印刷日"
        Me.GB_PrintDay.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.TBS_EXTEND
        '
        'Btn_PrintOutDay_Help
        '
        Me.Btn_PrintOutDay_Help.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_PrintOutDay_Help.Location = New System.Drawing.Point(217, 41)
        Me.Btn_PrintOutDay_Help.Name = "Btn_PrintOutDay_Help"
        Me.Btn_PrintOutDay_Help.Size = New System.Drawing.Size(17, 18)
        Me.Btn_PrintOutDay_Help.TabIndex = 5
        Me.Btn_PrintOutDay_Help.TabStop = False
        Me.Btn_PrintOutDay_Help.UseVisualStyleBackColor = True
        '
        'Txt_PrintOutDay
        '
        Me.Txt_PrintOutDay.Location = New System.Drawing.Point(146, 41)
        Me.Txt_PrintOutDay.Name = "Txt_PrintOutDay"
        Me.Txt_PrintOutDay.Size = New System.Drawing.Size(67, 19)
        Me.Txt_PrintOutDay.TabIndex = 4
        '
        'Lbl_PrintOutDay
        '
        Me.Lbl_PrintOutDay.AutoSize = True
        Me.Lbl_PrintOutDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_PrintOutDay.ForeColor = System.Drawing.Color.Black
        Me.Lbl_PrintOutDay.Location = New System.Drawing.Point(26, 44)
        Me.Lbl_PrintOutDay.Name = "Lbl_PrintOutDay"
        Me.Lbl_PrintOutDay.Size = New System.Drawing.Size(58, 12)
        Me.Lbl_PrintOutDay.TabIndex = 3
        Me.Lbl_PrintOutDay.Text = "発行日(&I)："
        '
        'Btn_PrintSimeDay_Help
        '
        Me.Btn_PrintSimeDay_Help.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_PrintSimeDay_Help.Location = New System.Drawing.Point(217, 15)
        Me.Btn_PrintSimeDay_Help.Name = "Btn_PrintSimeDay_Help"
        Me.Btn_PrintSimeDay_Help.Size = New System.Drawing.Size(17, 18)
        Me.Btn_PrintSimeDay_Help.TabIndex = 2
        Me.Btn_PrintSimeDay_Help.TabStop = False
        Me.Btn_PrintSimeDay_Help.UseVisualStyleBackColor = True
        '
        'Txt_PrintSimeDay
        '
        Me.Txt_PrintSimeDay.Location = New System.Drawing.Point(146, 15)
        Me.Txt_PrintSimeDay.Name = "Txt_PrintSimeDay"
        Me.Txt_PrintSimeDay.Size = New System.Drawing.Size(67, 19)
        Me.Txt_PrintSimeDay.TabIndex = 1
        '
        'Lbl_PrintSimeDay
        '
        Me.Lbl_PrintSimeDay.AutoSize = True
        Me.Lbl_PrintSimeDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_PrintSimeDay.ForeColor = System.Drawing.Color.Black
        Me.Lbl_PrintSimeDay.Location = New System.Drawing.Point(26, 18)
        Me.Lbl_PrintSimeDay.Name = "Lbl_PrintSimeDay"
        Me.Lbl_PrintSimeDay.Size = New System.Drawing.Size(74, 12)
        Me.Lbl_PrintSimeDay.TabIndex = 0
        Me.Lbl_PrintSimeDay.Text = "印刷締日(&E)："
        '
        'Btn_GroupNo_Help
        '
        Me.Btn_GroupNo_Help.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_GroupNo_Help.Location = New System.Drawing.Point(180, 67)
        Me.Btn_GroupNo_Help.Name = "Btn_GroupNo_Help"
        Me.Btn_GroupNo_Help.Size = New System.Drawing.Size(17, 18)
        Me.Btn_GroupNo_Help.TabIndex = 10
        Me.Btn_GroupNo_Help.TabStop = False
        Me.Btn_GroupNo_Help.UseVisualStyleBackColor = True
        '
        'Lbl_GroupNo_Help
        '
        Me.Lbl_GroupNo_Help.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl_GroupNo_Help.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_GroupNo_Help.Location = New System.Drawing.Point(201, 67)
        Me.Lbl_GroupNo_Help.Name = "Lbl_GroupNo_Help"
        Me.Lbl_GroupNo_Help.Size = New System.Drawing.Size(58, 19)
        Me.Lbl_GroupNo_Help.TabIndex = 11
        Me.Lbl_GroupNo_Help.Text = "グループ指定なし"
        Me.Lbl_GroupNo_Help.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Txt_GroupNo
        '
        Me.Txt_GroupNo.Location = New System.Drawing.Point(146, 67)
        Me.Txt_GroupNo.Name = "Txt_GroupNo"
        Me.Txt_GroupNo.Size = New System.Drawing.Size(30, 19)
        Me.Txt_GroupNo.TabIndex = 9
        Me.Txt_GroupNo.Text = "0"
        Me.Txt_GroupNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_GroupNo
        '
        Me.Lbl_GroupNo.AutoSize = True
        Me.Lbl_GroupNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_GroupNo.ForeColor = System.Drawing.Color.Black
        Me.Lbl_GroupNo.Location = New System.Drawing.Point(26, 70)
        Me.Lbl_GroupNo.Name = "Lbl_GroupNo"
        Me.Lbl_GroupNo.Size = New System.Drawing.Size(113, 12)
        Me.Lbl_GroupNo.TabIndex = 8
        Me.Lbl_GroupNo.Text = "取引先グループ№(&G)："
        '
        'GB_Customer
        '
        Me.GB_Customer.BackColor = System.Drawing.SystemColors.Control
        Me.GB_Customer.Border3D = False
        Me.GB_Customer.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Customer.BorderColor = System.Drawing.Color.White
        Me.GB_Customer.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Customer.BorderWidth = 1
        Me.GB_Customer.Controls.Add(Me.Btn_GroupNo_Help)
        Me.GB_Customer.Controls.Add(Me.Btn_Customer2_Help)
        Me.GB_Customer.Controls.Add(Me.Lbl_GroupNo_Help)
        Me.GB_Customer.Controls.Add(Me.Txt_GroupNo)
        Me.GB_Customer.Controls.Add(Me.Lbl_Customer2_Help)
        Me.GB_Customer.Controls.Add(Me.Lbl_GroupNo)
        Me.GB_Customer.Controls.Add(Me.Txt_Customer2)
        Me.GB_Customer.Controls.Add(Me.Lbl_Customer2)
        Me.GB_Customer.Controls.Add(Me.Btn_Customer1_Help)
        Me.GB_Customer.Controls.Add(Me.Lbl_Customer1_Help)
        Me.GB_Customer.Controls.Add(Me.Txt_Customer1)
        Me.GB_Customer.Controls.Add(Me.Lbl_Customer1)
        Me.GB_Customer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GB_Customer.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Customer.Location = New System.Drawing.Point(10, 209)
        Me.GB_Customer.Name = "GB_Customer"
        Me.GB_Customer.Size = New System.Drawing.Size(498, 97)
        Me.GB_Customer.TabIndex = 1
        Me.GB_Customer.TabStop = False
        Me.GB_Customer.Text = "取引先"
        Me.GB_Customer.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.TBS_EXTEND
        '
        'Btn_Customer2_Help
        '
        Me.Btn_Customer2_Help.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Customer2_Help.Location = New System.Drawing.Point(218, 41)
        Me.Btn_Customer2_Help.Name = "Btn_Customer2_Help"
        Me.Btn_Customer2_Help.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Customer2_Help.TabIndex = 6
        Me.Btn_Customer2_Help.TabStop = False
        Me.Btn_Customer2_Help.UseVisualStyleBackColor = True
        '
        'Lbl_Customer2_Help
        '
        Me.Lbl_Customer2_Help.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl_Customer2_Help.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Customer2_Help.Location = New System.Drawing.Point(239, 41)
        Me.Lbl_Customer2_Help.Name = "Lbl_Customer2_Help"
        Me.Lbl_Customer2_Help.Size = New System.Drawing.Size(58, 19)
        Me.Lbl_Customer2_Help.TabIndex = 7
        Me.Lbl_Customer2_Help.Text = StrCst_CustomerNothing
        Me.Lbl_Customer2_Help.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Txt_Customer2
        '
        Me.Txt_Customer2.Location = New System.Drawing.Point(146, 41)
        Me.Txt_Customer2.Name = "Txt_Customer2"
        Me.Txt_Customer2.Size = New System.Drawing.Size(67, 19)
        Me.Txt_Customer2.TabIndex = 5
        '
        'Lbl_Customer2
        '
        Me.Lbl_Customer2.AutoSize = True
        Me.Lbl_Customer2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Customer2.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Customer2.Location = New System.Drawing.Point(50, 44)
        Me.Lbl_Customer2.Name = "Lbl_Customer2"
        Me.Lbl_Customer2.Size = New System.Drawing.Size(39, 12)
        Me.Lbl_Customer2.TabIndex = 4
        Me.Lbl_Customer2.Text = "～(&D)："
        '
        'Btn_Customer1_Help
        '
        Me.Btn_Customer1_Help.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Customer1_Help.Location = New System.Drawing.Point(218, 15)
        Me.Btn_Customer1_Help.Name = "Btn_Customer1_Help"
        Me.Btn_Customer1_Help.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Customer1_Help.TabIndex = 2
        Me.Btn_Customer1_Help.TabStop = False
        Me.Btn_Customer1_Help.UseVisualStyleBackColor = True
        '
        'Lbl_Customer1_Help
        '
        Me.Lbl_Customer1_Help.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl_Customer1_Help.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Customer1_Help.Location = New System.Drawing.Point(239, 15)
        Me.Lbl_Customer1_Help.Name = "Lbl_Customer1_Help"
        Me.Lbl_Customer1_Help.Size = New System.Drawing.Size(58, 19)
        Me.Lbl_Customer1_Help.TabIndex = 3
        Me.Lbl_Customer1_Help.Text = StrCst_CustomerNothing
        Me.Lbl_Customer1_Help.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Txt_Customer1
        '
        Me.Txt_Customer1.Location = New System.Drawing.Point(146, 15)
        Me.Txt_Customer1.Name = "Txt_Customer1"
        Me.Txt_Customer1.Size = New System.Drawing.Size(68, 19)
        Me.Txt_Customer1.TabIndex = 1
        '
        'Lbl_Customer1
        '
        Me.Lbl_Customer1.AutoSize = True
        Me.Lbl_Customer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Customer1.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Customer1.Location = New System.Drawing.Point(26, 18)
        Me.Lbl_Customer1.Name = "Lbl_Customer1"
        Me.Lbl_Customer1.Size = New System.Drawing.Size(63, 12)
        Me.Lbl_Customer1.TabIndex = 0
        Me.Lbl_Customer1.Text = "取引先(&C)："
        '
        'GB_SeikyuDay
        '
        Me.GB_SeikyuDay.BackColor = System.Drawing.SystemColors.Control
        Me.GB_SeikyuDay.Border3D = False
        Me.GB_SeikyuDay.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_SeikyuDay.BorderColor = System.Drawing.Color.White
        Me.GB_SeikyuDay.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_SeikyuDay.BorderWidth = 1
        Me.GB_SeikyuDay.Controls.Add(Me.Btn_SeikyuDay_Help)
        Me.GB_SeikyuDay.Controls.Add(Me.Txt_SeikyuDay)
        Me.GB_SeikyuDay.Controls.Add(Me.Lbl_SeikyuDay)
        Me.GB_SeikyuDay.Controls.Add(Me.Txt_SeikyuDay_Sime)
        Me.GB_SeikyuDay.Controls.Add(Me.Lbl_SeikyuDay_Sime)
        Me.GB_SeikyuDay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GB_SeikyuDay.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_SeikyuDay.Location = New System.Drawing.Point(10, 33)
        Me.GB_SeikyuDay.Name = "GB_SeikyuDay"
        Me.GB_SeikyuDay.Size = New System.Drawing.Size(498, 71)
        Me.GB_SeikyuDay.TabIndex = 0
        Me.GB_SeikyuDay.TabStop = False
        Me.GB_SeikyuDay.Text = "請求日"
        Me.GB_SeikyuDay.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.TBS_EXTEND
        '
        'Btn_SeikyuDay_Help
        '
        Me.Btn_SeikyuDay_Help.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_SeikyuDay_Help.Location = New System.Drawing.Point(217, 41)
        Me.Btn_SeikyuDay_Help.Name = "Btn_SeikyuDay_Help"
        Me.Btn_SeikyuDay_Help.Size = New System.Drawing.Size(17, 18)
        Me.Btn_SeikyuDay_Help.TabIndex = 4
        Me.Btn_SeikyuDay_Help.TabStop = False
        Me.Btn_SeikyuDay_Help.UseVisualStyleBackColor = True
        '
        'Txt_SeikyuDay
        '
        Me.Txt_SeikyuDay.Location = New System.Drawing.Point(146, 41)
        Me.Txt_SeikyuDay.Name = "Txt_SeikyuDay"
        Me.Txt_SeikyuDay.Size = New System.Drawing.Size(67, 19)
        Me.Txt_SeikyuDay.TabIndex = 3
        '
        'Lbl_SeikyuDay
        '
        Me.Lbl_SeikyuDay.AutoSize = True
        Me.Lbl_SeikyuDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_SeikyuDay.ForeColor = System.Drawing.Color.Black
        Me.Lbl_SeikyuDay.Location = New System.Drawing.Point(26, 44)
        Me.Lbl_SeikyuDay.Name = "Lbl_SeikyuDay"
        Me.Lbl_SeikyuDay.Size = New System.Drawing.Size(63, 12)
        Me.Lbl_SeikyuDay.TabIndex = 2
        Me.Lbl_SeikyuDay.Text = "請求日(&B)："
        '
        'Txt_SeikyuDay_Sime
        '
        Me.Txt_SeikyuDay_Sime.Location = New System.Drawing.Point(146, 15)
        Me.Txt_SeikyuDay_Sime.MaxLength = 2
        Me.Txt_SeikyuDay_Sime.Name = "Txt_SeikyuDay_Sime"
        Me.Txt_SeikyuDay_Sime.Size = New System.Drawing.Size(19, 19)
        Me.Txt_SeikyuDay_Sime.TabIndex = 1
        '
        'Lbl_SeikyuDay_Sime
        '
        Me.Lbl_SeikyuDay_Sime.AutoSize = True
        Me.Lbl_SeikyuDay_Sime.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_SeikyuDay_Sime.ForeColor = System.Drawing.Color.Black
        Me.Lbl_SeikyuDay_Sime.Location = New System.Drawing.Point(26, 18)
        Me.Lbl_SeikyuDay_Sime.Name = "Lbl_SeikyuDay_Sime"
        Me.Lbl_SeikyuDay_Sime.Size = New System.Drawing.Size(75, 12)
        Me.Lbl_SeikyuDay_Sime.TabIndex = 0
        Me.Lbl_SeikyuDay_Sime.Text = "請求締日(&A)："
        '
        'Lbl_Customer
        '
        Me.Lbl_Customer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl_Customer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Customer.Enabled = False
        Me.Lbl_Customer.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Customer.ForeColor = System.Drawing.Color.Red
        Me.Lbl_Customer.Location = New System.Drawing.Point(554, 571)
        Me.Lbl_Customer.Name = "Lbl_Customer"
        Me.Lbl_Customer.Size = New System.Drawing.Size(228, 34)
        Me.Lbl_Customer.TabIndex = 25
        Me.Lbl_Customer.Text = "グループ指定なし"
        Me.Lbl_Customer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Lbl_Customer.Visible = False
        '
        'GB_SeikyuZero
        '
        Me.GB_SeikyuZero.BackColor = System.Drawing.SystemColors.Control
        Me.GB_SeikyuZero.Border3D = False
        Me.GB_SeikyuZero.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_SeikyuZero.BorderColor = System.Drawing.Color.White
        Me.GB_SeikyuZero.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_SeikyuZero.BorderWidth = 1
        Me.GB_SeikyuZero.Controls.Add(Me.RB_SeikyuZero01)
        Me.GB_SeikyuZero.Controls.Add(Me.RB_SeikyuZero02)
        Me.GB_SeikyuZero.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GB_SeikyuZero.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_SeikyuZero.Location = New System.Drawing.Point(10, 584)
        Me.GB_SeikyuZero.Name = "GB_SeikyuZero"
        Me.GB_SeikyuZero.Size = New System.Drawing.Size(498, 42)
        Me.GB_SeikyuZero.TabIndex = 26
        Me.GB_SeikyuZero.TabStop = False
        Me.GB_SeikyuZero.Text = "請求額0円も印刷"
        Me.GB_SeikyuZero.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.TBS_EXTEND
        '
        'RB_SeikyuZero01
        '
        Me.RB_SeikyuZero01.AutoSize = True
        Me.RB_SeikyuZero01.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RB_SeikyuZero01.Checked = True
        Me.RB_SeikyuZero01.ForeColor = System.Drawing.Color.Black
        Me.RB_SeikyuZero01.Location = New System.Drawing.Point(26, 16)
        Me.RB_SeikyuZero01.Name = "RB_SeikyuZero01"
        Me.RB_SeikyuZero01.Size = New System.Drawing.Size(92, 16)
        Me.RB_SeikyuZero01.TabIndex = 0
        Me.RB_SeikyuZero01.TabStop = True
        Me.RB_SeikyuZero01.Text = "印刷しない(&O)"
        Me.RB_SeikyuZero01.UseVisualStyleBackColor = False
        '
        'RB_SeikyuZero02
        '
        Me.RB_SeikyuZero02.AutoSize = True
        Me.RB_SeikyuZero02.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RB_SeikyuZero02.ForeColor = System.Drawing.Color.Black
        Me.RB_SeikyuZero02.Location = New System.Drawing.Point(159, 16)
        Me.RB_SeikyuZero02.Name = "RB_SeikyuZero02"
        Me.RB_SeikyuZero02.Size = New System.Drawing.Size(81, 16)
        Me.RB_SeikyuZero02.TabIndex = 1
        Me.RB_SeikyuZero02.Text = "印刷する(&P)"
        Me.RB_SeikyuZero02.UseVisualStyleBackColor = False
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
        'SFrm_SeikyuMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 804)
        Me.Controls.Add(Me.GB_SeikyuZero)
        Me.Controls.Add(Me.Lbl_Customer)
        Me.Controls.Add(Me.GB_SeikyuDay)
        Me.Controls.Add(Me.GB_Customer)
        Me.Controls.Add(Me.GB_PrintDay)
        Me.Controls.Add(Me.P_KeyInfo)
        Me.Controls.Add(Me.GB_PrintCheck)
        Me.Controls.Add(Me.GB_PrintStyle)
        Me.Controls.Add(Me.WA_01)
        Me.Controls.Add(Me.PBar_Out)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "SFrm_SeikyuMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "請求書印刷"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GB_PrintStyle.ResumeLayout(False)
        Me.GB_PrintStyle.PerformLayout()
        Me.GB_PrintCheck.ResumeLayout(False)
        Me.GB_PrintCheck.PerformLayout()
        Me.GB_PrintDay.ResumeLayout(False)
        Me.GB_PrintDay.PerformLayout()
        Me.GB_Customer.ResumeLayout(False)
        Me.GB_Customer.PerformLayout()
        Me.GB_SeikyuDay.ResumeLayout(False)
        Me.GB_SeikyuDay.PerformLayout()
        Me.GB_SeikyuZero.ResumeLayout(False)
        Me.GB_SeikyuZero.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
