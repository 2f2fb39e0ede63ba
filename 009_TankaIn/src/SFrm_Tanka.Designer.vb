Partial Class SFrm_Tanka
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SFrm_Tanka))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.TSMI_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Write = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_New = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.TSMI_ChangeNo = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_HELP = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_HELP_Contents = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_Used_Move = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_HELP_HP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_HELP_Version = New System.Windows.Forms.ToolStripMenuItem()
        Me.P_SelectStd = New System.Windows.Forms.Panel()
        Me.Cmb_SelectStd = New System.Windows.Forms.ComboBox()
        Me.Lbl_SelectStd = New System.Windows.Forms.Label()
        Me.GB_Tanka = New SyneLin.CYRIBEXGroupBox()
        Me.Btn_OutPut = New System.Windows.Forms.Button()
        Me.Btn_Delete = New System.Windows.Forms.Button()
        Me.Btn_Edit = New System.Windows.Forms.Button()
        Me.LV_Data = New System.Windows.Forms.ListView()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GB_Search = New SyneLin.CYRIBEXGroupBox()
        Me.Btn_HelpList_Write = New System.Windows.Forms.Button()
        Me.P_Search = New System.Windows.Forms.Panel()
        Me.P_NUD = New System.Windows.Forms.Panel()
        Me.NUD_DispData = New System.Windows.Forms.NumericUpDown()
        Me.Btn_FirstData = New System.Windows.Forms.Button()
        Me.Btn_NextData = New System.Windows.Forms.Button()
        Me.Btn_BeforeData = New System.Windows.Forms.Button()
        Me.Lbl_MaxDataCount = New System.Windows.Forms.Label()
        Me.Btn_LastData = New System.Windows.Forms.Button()
        Me.Txt_Search05 = New System.Windows.Forms.TextBox()
        Me.Txt_Search04 = New System.Windows.Forms.TextBox()
        Me.Txt_Search03 = New System.Windows.Forms.TextBox()
        Me.Txt_Search02 = New System.Windows.Forms.TextBox()
        Me.Cmb_SearchKeyName = New System.Windows.Forms.ComboBox()
        Me.Txt_Search01 = New System.Windows.Forms.TextBox()
        Me.Btn_HelpList = New System.Windows.Forms.Button()
        Me.Timer_SetFocus = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Lbl_GroupNo = New System.Windows.Forms.Label()
        Me.Txt_GroupNo = New System.Windows.Forms.TextBox()
        Me.Btn_GroupNo_Write = New System.Windows.Forms.Button()
        Me.Btn_GroupNo_Help = New System.Windows.Forms.Button()
        Me.Lbl_GroupNo_Help = New System.Windows.Forms.Label()
        Me.GB_CustomerGp = New SyneLin.NSDGroupBox()
        Me.Txt_No = New System.Windows.Forms.TextBox()
        Me.Lbl_SelectName = New System.Windows.Forms.Label()
        Me.Lbl_SelectNameValue = New System.Windows.Forms.Label()
        Me.P_KeyInfo = New System.Windows.Forms.Panel()
        Me.MenuStrip1.SuspendLayout()
        Me.P_SelectStd.SuspendLayout()
        Me.GB_Tanka.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GB_Search.SuspendLayout()
        Me.P_Search.SuspendLayout()
        Me.P_NUD.SuspendLayout()
        CType(Me.NUD_DispData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB_CustomerGp.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_File, Me.TSMI_Visible, Me.TSMI_Tool, Me.TSMI_HELP})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(641, 24)
        Me.MenuStrip1.TabIndex = 12
        Me.MenuStrip1.Text = "ファイル(&F)"
        '
        'TSMI_File
        '
        Me.TSMI_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_Write, Me.TSMI_New, Me.ToolStripSeparator1, Me.TSMI_End})
        Me.TSMI_File.Name = "TSMI_File"
        Me.TSMI_File.Size = New System.Drawing.Size(67, 20)
        Me.TSMI_File.Text = "ファイル(&F)"
        '
        'TSMI_Write
        '
        Me.TSMI_Write.Enabled = False
        Me.TSMI_Write.Name = "TSMI_Write"
        Me.TSMI_Write.Size = New System.Drawing.Size(117, 22)
        Me.TSMI_Write.Text = "登録(&W)"
        Me.TSMI_Write.Visible = False
        '
        'TSMI_New
        '
        Me.TSMI_New.Name = "TSMI_New"
        Me.TSMI_New.Size = New System.Drawing.Size(117, 22)
        Me.TSMI_New.Text = "新規(&N)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(114, 6)
        '
        'TSMI_End
        '
        Me.TSMI_End.Name = "TSMI_End"
        Me.TSMI_End.Size = New System.Drawing.Size(117, 22)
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
        Me.TSMI_Tool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_ChangeNo})
        Me.TSMI_Tool.Enabled = False
        Me.TSMI_Tool.Name = "TSMI_Tool"
        Me.TSMI_Tool.Size = New System.Drawing.Size(60, 20)
        Me.TSMI_Tool.Text = "ツール(&T)"
        Me.TSMI_Tool.Visible = False
        '
        'TSMI_ChangeNo
        '
        Me.TSMI_ChangeNo.Name = "TSMI_ChangeNo"
        Me.TSMI_ChangeNo.Size = New System.Drawing.Size(126, 22)
        Me.TSMI_ChangeNo.Text = "№変更(&C)"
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
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(238, 6)
        '
        'TSMI_Used_Move
        '
        Me.TSMI_Used_Move.Name = "TSMI_Used_Move"
        Me.TSMI_Used_Move.Size = New System.Drawing.Size(241, 22)
        Me.TSMI_Used_Move.Text = "使用方法（動画）(&Y)"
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
        Me.TSMI_HELP_HP.Text = "サンプル社のホームページ(&N)"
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
        'P_SelectStd
        '
        Me.P_SelectStd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_SelectStd.Controls.Add(Me.Cmb_SelectStd)
        Me.P_SelectStd.Controls.Add(Me.Lbl_SelectStd)
        Me.P_SelectStd.Location = New System.Drawing.Point(0, 29)
        Me.P_SelectStd.Name = "P_SelectStd"
        Me.P_SelectStd.Size = New System.Drawing.Size(632, 31)
        Me.P_SelectStd.TabIndex = 0
        '
        'Cmb_SelectStd
        '
        Me.Cmb_SelectStd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_SelectStd.FormattingEnabled = True
        Me.Cmb_SelectStd.Location = New System.Drawing.Point(77, 6)
        Me.Cmb_SelectStd.Name = "Cmb_SelectStd"
        Me.Cmb_SelectStd.Size = New System.Drawing.Size(140, 20)
        Me.Cmb_SelectStd.TabIndex = 1
        '
        'Lbl_SelectStd
        '
        Me.Lbl_SelectStd.AutoSize = True
        Me.Lbl_SelectStd.Location = New System.Drawing.Point(12, 9)
        Me.Lbl_SelectStd.Name = "Lbl_SelectStd"
        Me.Lbl_SelectStd.Size = New System.Drawing.Size(59, 12)
        Me.Lbl_SelectStd.TabIndex = 0
        Me.Lbl_SelectStd.Text = "選択基準："
        '
        'GB_Tanka
        '
        Me.GB_Tanka.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GB_Tanka.Border3D = False
        Me.GB_Tanka.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Tanka.BorderColor = System.Drawing.Color.White
        Me.GB_Tanka.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Tanka.BorderWidth = 1
        Me.GB_Tanka.Controls.Add(Me.Btn_OutPut)
        Me.GB_Tanka.Controls.Add(Me.Btn_Delete)
        Me.GB_Tanka.Controls.Add(Me.Btn_Edit)
        Me.GB_Tanka.Controls.Add(Me.LV_Data)
        Me.GB_Tanka.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Tanka.Location = New System.Drawing.Point(10, 161)
        Me.GB_Tanka.Name = "GB_Tanka"
        Me.GB_Tanka.Size = New System.Drawing.Size(622, 263)
        Me.GB_Tanka.TabIndex = 3
        Me.GB_Tanka.TabStop = False
        Me.GB_Tanka.Text = "単価一覧"
        Me.GB_Tanka.TextBackStyle = SyneLin.CYRIBEXGroupBox.CYRIBEXGroupBox_TextBackStyle.GBTB_DefBackColor
        '
        'Btn_OutPut
        '
        Me.Btn_OutPut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_OutPut.Enabled = False
        Me.Btn_OutPut.Location = New System.Drawing.Point(546, 19)
        Me.Btn_OutPut.Name = "Btn_OutPut"
        Me.Btn_OutPut.Size = New System.Drawing.Size(70, 23)
        Me.Btn_OutPut.TabIndex = 3
        Me.Btn_OutPut.Text = "出力"
        Me.Btn_OutPut.UseVisualStyleBackColor = True
        '
        'Btn_Delete
        '
        Me.Btn_Delete.Enabled = False
        Me.Btn_Delete.Location = New System.Drawing.Point(82, 19)
        Me.Btn_Delete.Name = "Btn_Delete"
        Me.Btn_Delete.Size = New System.Drawing.Size(70, 23)
        Me.Btn_Delete.TabIndex = 2
        Me.Btn_Delete.Text = "削除"
        Me.Btn_Delete.UseVisualStyleBackColor = True
        '
        'Btn_Edit
        '
        Me.Btn_Edit.Enabled = False
        Me.Btn_Edit.Location = New System.Drawing.Point(6, 19)
        Me.Btn_Edit.Name = "Btn_Edit"
        Me.Btn_Edit.Size = New System.Drawing.Size(70, 23)
        Me.Btn_Edit.TabIndex = 1
        Me.Btn_Edit.Text = "編集"
        Me.Btn_Edit.UseVisualStyleBackColor = True
        '
        'LV_Data
        '
        Me.LV_Data.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LV_Data.FullRowSelect = True
        Me.LV_Data.GridLines = True
        Me.LV_Data.HideSelection = False
        Me.LV_Data.Location = New System.Drawing.Point(6, 48)
        Me.LV_Data.MultiSelect = False
        Me.LV_Data.Name = "LV_Data"
        Me.LV_Data.Size = New System.Drawing.Size(610, 209)
        Me.LV_Data.TabIndex = 0
        Me.LV_Data.UseCompatibleStateImageBehavior = False
        Me.LV_Data.View = System.Windows.Forms.View.Details
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 469)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(641, 23)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 16
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(119, 18)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.ForeColor = System.Drawing.Color.Blue
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(119, 18)
        Me.ToolStripStatusLabel2.Text = "ToolStripStatusLabel2"
        '
        'GB_Search
        '
        Me.GB_Search.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GB_Search.Border3D = False
        Me.GB_Search.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Search.BorderColor = System.Drawing.Color.White
        Me.GB_Search.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Search.BorderWidth = 1
        Me.GB_Search.Controls.Add(Me.Btn_HelpList_Write)
        Me.GB_Search.Controls.Add(Me.P_Search)
        Me.GB_Search.Controls.Add(Me.Txt_Search05)
        Me.GB_Search.Controls.Add(Me.Txt_Search04)
        Me.GB_Search.Controls.Add(Me.Txt_Search03)
        Me.GB_Search.Controls.Add(Me.Txt_Search02)
        Me.GB_Search.Controls.Add(Me.Cmb_SearchKeyName)
        Me.GB_Search.Controls.Add(Me.Txt_Search01)
        Me.GB_Search.Controls.Add(Me.Btn_HelpList)
        Me.GB_Search.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Search.Location = New System.Drawing.Point(10, 64)
        Me.GB_Search.Name = "GB_Search"
        Me.GB_Search.Size = New System.Drawing.Size(622, 63)
        Me.GB_Search.TabIndex = 1
        Me.GB_Search.TabStop = False
        Me.GB_Search.TextBackStyle = SyneLin.CYRIBEXGroupBox.CYRIBEXGroupBox_TextBackStyle.GBTB_DefBackColor
        '
        'Btn_HelpList_Write
        '
        Me.Btn_HelpList_Write.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_HelpList_Write.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_HelpList_Write.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_HelpList_Write.Location = New System.Drawing.Point(592, 16)
        Me.Btn_HelpList_Write.Name = "Btn_HelpList_Write"
        Me.Btn_HelpList_Write.Size = New System.Drawing.Size(17, 18)
        Me.Btn_HelpList_Write.TabIndex = 35
        Me.Btn_HelpList_Write.TabStop = False
        Me.Btn_HelpList_Write.UseVisualStyleBackColor = False
        '
        'P_Search
        '
        Me.P_Search.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_Search.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.P_Search.Controls.Add(Me.P_NUD)
        Me.P_Search.Controls.Add(Me.Btn_FirstData)
        Me.P_Search.Controls.Add(Me.Btn_NextData)
        Me.P_Search.Controls.Add(Me.Btn_BeforeData)
        Me.P_Search.Controls.Add(Me.Lbl_MaxDataCount)
        Me.P_Search.Controls.Add(Me.Btn_LastData)
        Me.P_Search.Location = New System.Drawing.Point(150, 37)
        Me.P_Search.Name = "P_Search"
        Me.P_Search.Size = New System.Drawing.Size(422, 20)
        Me.P_Search.TabIndex = 3
        '
        'P_NUD
        '
        Me.P_NUD.Controls.Add(Me.NUD_DispData)
        Me.P_NUD.Location = New System.Drawing.Point(140, 1)
        Me.P_NUD.Name = "P_NUD"
        Me.P_NUD.Size = New System.Drawing.Size(78, 20)
        Me.P_NUD.TabIndex = 6
        '
        'NUD_DispData
        '
        Me.NUD_DispData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NUD_DispData.ForeColor = System.Drawing.Color.Black
        Me.NUD_DispData.Location = New System.Drawing.Point(0, 0)
        Me.NUD_DispData.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.NUD_DispData.Name = "NUD_DispData"
        Me.NUD_DispData.Size = New System.Drawing.Size(78, 19)
        Me.NUD_DispData.TabIndex = 0
        Me.NUD_DispData.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Btn_FirstData
        '
        Me.Btn_FirstData.ForeColor = System.Drawing.Color.Black
        Me.Btn_FirstData.Location = New System.Drawing.Point(1, 0)
        Me.Btn_FirstData.Name = "Btn_FirstData"
        Me.Btn_FirstData.Size = New System.Drawing.Size(56, 19)
        Me.Btn_FirstData.TabIndex = 0
        Me.Btn_FirstData.Text = "|<先頭"
        Me.Btn_FirstData.UseVisualStyleBackColor = True
        '
        'Btn_NextData
        '
        Me.Btn_NextData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_NextData.ForeColor = System.Drawing.Color.Black
        Me.Btn_NextData.Location = New System.Drawing.Point(319, 0)
        Me.Btn_NextData.Name = "Btn_NextData"
        Me.Btn_NextData.Size = New System.Drawing.Size(47, 19)
        Me.Btn_NextData.TabIndex = 4
        Me.Btn_NextData.Text = "次へ>"
        Me.Btn_NextData.UseVisualStyleBackColor = True
        '
        'Btn_BeforeData
        '
        Me.Btn_BeforeData.ForeColor = System.Drawing.Color.Black
        Me.Btn_BeforeData.Location = New System.Drawing.Point(59, 0)
        Me.Btn_BeforeData.Name = "Btn_BeforeData"
        Me.Btn_BeforeData.Size = New System.Drawing.Size(48, 19)
        Me.Btn_BeforeData.TabIndex = 1
        Me.Btn_BeforeData.Text = "<前へ"
        Me.Btn_BeforeData.UseVisualStyleBackColor = True
        '
        'Lbl_MaxDataCount
        '
        Me.Lbl_MaxDataCount.ForeColor = System.Drawing.Color.Black
        Me.Lbl_MaxDataCount.Location = New System.Drawing.Point(221, 3)
        Me.Lbl_MaxDataCount.Name = "Lbl_MaxDataCount"
        Me.Lbl_MaxDataCount.Size = New System.Drawing.Size(78, 14)
        Me.Lbl_MaxDataCount.TabIndex = 3
        Me.Lbl_MaxDataCount.Text = "/999999"
        '
        'Btn_LastData
        '
        Me.Btn_LastData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_LastData.ForeColor = System.Drawing.Color.Black
        Me.Btn_LastData.Location = New System.Drawing.Point(369, 0)
        Me.Btn_LastData.Name = "Btn_LastData"
        Me.Btn_LastData.Size = New System.Drawing.Size(53, 19)
        Me.Btn_LastData.TabIndex = 5
        Me.Btn_LastData.Text = "最終>|"
        Me.Btn_LastData.UseVisualStyleBackColor = True
        '
        'Txt_Search05
        '
        Me.Txt_Search05.HideSelection = False
        Me.Txt_Search05.Location = New System.Drawing.Point(553, 87)
        Me.Txt_Search05.Name = "Txt_Search05"
        Me.Txt_Search05.Size = New System.Drawing.Size(260, 19)
        Me.Txt_Search05.TabIndex = 34
        '
        'Txt_Search04
        '
        Me.Txt_Search04.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Search04.HideSelection = False
        Me.Txt_Search04.Location = New System.Drawing.Point(617, 65)
        Me.Txt_Search04.Name = "Txt_Search04"
        Me.Txt_Search04.Size = New System.Drawing.Size(260, 19)
        Me.Txt_Search04.TabIndex = 33
        '
        'Txt_Search03
        '
        Me.Txt_Search03.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Search03.HideSelection = False
        Me.Txt_Search03.Location = New System.Drawing.Point(675, 37)
        Me.Txt_Search03.Name = "Txt_Search03"
        Me.Txt_Search03.Size = New System.Drawing.Size(260, 19)
        Me.Txt_Search03.TabIndex = 32
        '
        'Txt_Search02
        '
        Me.Txt_Search02.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Search02.HideSelection = False
        Me.Txt_Search02.Location = New System.Drawing.Point(675, 16)
        Me.Txt_Search02.Name = "Txt_Search02"
        Me.Txt_Search02.Size = New System.Drawing.Size(260, 19)
        Me.Txt_Search02.TabIndex = 31
        '
        'Cmb_SearchKeyName
        '
        Me.Cmb_SearchKeyName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_SearchKeyName.FormattingEnabled = True
        Me.Cmb_SearchKeyName.Location = New System.Drawing.Point(6, 16)
        Me.Cmb_SearchKeyName.Name = "Cmb_SearchKeyName"
        Me.Cmb_SearchKeyName.Size = New System.Drawing.Size(138, 20)
        Me.Cmb_SearchKeyName.TabIndex = 2
        '
        'Txt_Search01
        '
        Me.Txt_Search01.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_Search01.Location = New System.Drawing.Point(150, 16)
        Me.Txt_Search01.Name = "Txt_Search01"
        Me.Txt_Search01.Size = New System.Drawing.Size(422, 19)
        Me.Txt_Search01.TabIndex = 0
        '
        'Btn_HelpList
        '
        Me.Btn_HelpList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_HelpList.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_HelpList.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_HelpList.Location = New System.Drawing.Point(574, 16)
        Me.Btn_HelpList.Name = "Btn_HelpList"
        Me.Btn_HelpList.Size = New System.Drawing.Size(17, 18)
        Me.Btn_HelpList.TabIndex = 1
        Me.Btn_HelpList.TabStop = False
        Me.Btn_HelpList.UseVisualStyleBackColor = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Lbl_GroupNo
        '
        Me.Lbl_GroupNo.AutoSize = True
        Me.Lbl_GroupNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_GroupNo.Location = New System.Drawing.Point(6, 16)
        Me.Lbl_GroupNo.Name = "Lbl_GroupNo"
        Me.Lbl_GroupNo.Size = New System.Drawing.Size(55, 12)
        Me.Lbl_GroupNo.TabIndex = 0
        Me.Lbl_GroupNo.Text = "グループ№"
        '
        'Txt_GroupNo
        '
        Me.Txt_GroupNo.Location = New System.Drawing.Point(71, 13)
        Me.Txt_GroupNo.Name = "Txt_GroupNo"
        Me.Txt_GroupNo.Size = New System.Drawing.Size(24, 19)
        Me.Txt_GroupNo.TabIndex = 1
        Me.Txt_GroupNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Btn_GroupNo_Write
        '
        Me.Btn_GroupNo_Write.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_GroupNo_Write.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Btn_GroupNo_Write.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_GroupNo_Write.ImageKey = "(なし)"
        Me.Btn_GroupNo_Write.Location = New System.Drawing.Point(117, 13)
        Me.Btn_GroupNo_Write.Name = "Btn_GroupNo_Write"
        Me.Btn_GroupNo_Write.Size = New System.Drawing.Size(17, 18)
        Me.Btn_GroupNo_Write.TabIndex = 69
        Me.Btn_GroupNo_Write.TabStop = False
        Me.Btn_GroupNo_Write.UseVisualStyleBackColor = False
        '
        'Btn_GroupNo_Help
        '
        Me.Btn_GroupNo_Help.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_GroupNo_Help.Location = New System.Drawing.Point(100, 13)
        Me.Btn_GroupNo_Help.Name = "Btn_GroupNo_Help"
        Me.Btn_GroupNo_Help.Size = New System.Drawing.Size(17, 18)
        Me.Btn_GroupNo_Help.TabIndex = 68
        Me.Btn_GroupNo_Help.TabStop = False
        Me.Btn_GroupNo_Help.UseVisualStyleBackColor = True
        '
        'Lbl_GroupNo_Help
        '
        Me.Lbl_GroupNo_Help.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl_GroupNo_Help.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_GroupNo_Help.Location = New System.Drawing.Point(140, 13)
        Me.Lbl_GroupNo_Help.Name = "Lbl_GroupNo_Help"
        Me.Lbl_GroupNo_Help.Size = New System.Drawing.Size(58, 19)
        Me.Lbl_GroupNo_Help.TabIndex = 67
        Me.Lbl_GroupNo_Help.Text = "[指定なし]"
        Me.Lbl_GroupNo_Help.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GB_CustomerGp
        '
        Me.GB_CustomerGp.Border3D = False
        Me.GB_CustomerGp.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_CustomerGp.BorderColor = System.Drawing.Color.White
        Me.GB_CustomerGp.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_CustomerGp.BorderWidth = 1
        Me.GB_CustomerGp.Controls.Add(Me.Btn_GroupNo_Write)
        Me.GB_CustomerGp.Controls.Add(Me.Lbl_GroupNo_Help)
        Me.GB_CustomerGp.Controls.Add(Me.Btn_GroupNo_Help)
        Me.GB_CustomerGp.Controls.Add(Me.Lbl_GroupNo)
        Me.GB_CustomerGp.Controls.Add(Me.Txt_GroupNo)
        Me.GB_CustomerGp.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_CustomerGp.Location = New System.Drawing.Point(669, 77)
        Me.GB_CustomerGp.Name = "GB_CustomerGp"
        Me.GB_CustomerGp.Size = New System.Drawing.Size(392, 78)
        Me.GB_CustomerGp.TabIndex = 2
        Me.GB_CustomerGp.TabStop = False
        Me.GB_CustomerGp.TextBackStyle = SyneLin.CYRIBEXGroupBox.CYRIBEXGroupBox_TextBackStyle.GBTB_DefBackColor
        '
        'Txt_No
        '
        Me.Txt_No.Enabled = False
        Me.Txt_No.Location = New System.Drawing.Point(760, 200)
        Me.Txt_No.Name = "Txt_No"
        Me.Txt_No.Size = New System.Drawing.Size(26, 19)
        Me.Txt_No.TabIndex = 17
        Me.Txt_No.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_No.Visible = False
        '
        'Lbl_SelectName
        '
        Me.Lbl_SelectName.AutoSize = True
        Me.Lbl_SelectName.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_SelectName.Location = New System.Drawing.Point(13, 137)
        Me.Lbl_SelectName.Name = "Lbl_SelectName"
        Me.Lbl_SelectName.Size = New System.Drawing.Size(43, 13)
        Me.Lbl_SelectName.TabIndex = 18
        Me.Lbl_SelectName.Text = "Label1"
        '
        'Lbl_SelectNameValue
        '
        Me.Lbl_SelectNameValue.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl_SelectNameValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_SelectNameValue.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_SelectNameValue.Location = New System.Drawing.Point(62, 135)
        Me.Lbl_SelectNameValue.Name = "Lbl_SelectNameValue"
        Me.Lbl_SelectNameValue.Size = New System.Drawing.Size(58, 19)
        Me.Lbl_SelectNameValue.TabIndex = 68
        Me.Lbl_SelectNameValue.Text = "[指定なし]"
        Me.Lbl_SelectNameValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'P_KeyInfo
        '
        Me.P_KeyInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_KeyInfo.Location = New System.Drawing.Point(10, 428)
        Me.P_KeyInfo.Name = "P_KeyInfo"
        Me.P_KeyInfo.Size = New System.Drawing.Size(622, 38)
        Me.P_KeyInfo.TabIndex = 69
        '
        'SFrm_Tanka
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(641, 492)
        Me.Controls.Add(Me.P_KeyInfo)
        Me.Controls.Add(Me.Lbl_SelectNameValue)
        Me.Controls.Add(Me.Lbl_SelectName)
        Me.Controls.Add(Me.Txt_No)
        Me.Controls.Add(Me.GB_Search)
        Me.Controls.Add(Me.GB_CustomerGp)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GB_Tanka)
        Me.Controls.Add(Me.P_SelectStd)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "SFrm_Tanka"
        Me.Text = "Form1"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.P_SelectStd.ResumeLayout(False)
        Me.P_SelectStd.PerformLayout()
        Me.GB_Tanka.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GB_Search.ResumeLayout(False)
        Me.GB_Search.PerformLayout()
        Me.P_Search.ResumeLayout(False)
        Me.P_NUD.ResumeLayout(False)
        CType(Me.NUD_DispData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB_CustomerGp.ResumeLayout(False)
        Me.GB_CustomerGp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
