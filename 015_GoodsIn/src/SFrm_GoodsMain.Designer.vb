Partial Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SFrm_GoodsMain))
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
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer_SetFocus = New System.Windows.Forms.Timer(Me.components)
        Me.Tab_Goods = New System.Windows.Forms.TabControl()
        Me.TabCommon = New System.Windows.Forms.TabPage()
        Me.P_Tax = New System.Windows.Forms.Panel()
        Me.Lbl_TaxKbn = New System.Windows.Forms.Label()
        Me.Lbl_Tax_Ritu = New System.Windows.Forms.Label()
        Me.Txt_TaxKbn = New System.Windows.Forms.TextBox()
        Me.Cmb_TaxKbn = New System.Windows.Forms.ComboBox()
        Me.Lbl_GenTanka5 = New System.Windows.Forms.Label()
        Me.Lbl_GenTanka4 = New System.Windows.Forms.Label()
        Me.Lbl_GenTanka3 = New System.Windows.Forms.Label()
        Me.Lbl_GenTanka2 = New System.Windows.Forms.Label()
        Me.GB_Tanka = New System.Windows.Forms.GroupBox()
        Me.Txt_Irisuu5 = New System.Windows.Forms.TextBox()
        Me.Txt_GenTanka5 = New System.Windows.Forms.TextBox()
        Me.Txt_Irisuu4 = New System.Windows.Forms.TextBox()
        Me.Txt_Irisuu3 = New System.Windows.Forms.TextBox()
        Me.Txt_GenTanka4 = New System.Windows.Forms.TextBox()
        Me.Txt_Irisuu2 = New System.Windows.Forms.TextBox()
        Me.Lbl_GenTanka1 = New System.Windows.Forms.Label()
        Me.Txt_Irisuu1 = New System.Windows.Forms.TextBox()
        Me.Txt_GenTanka3 = New System.Windows.Forms.TextBox()
        Me.Txt_Tanka5 = New System.Windows.Forms.TextBox()
        Me.Txt_Tanka4 = New System.Windows.Forms.TextBox()
        Me.Txt_GenTanka2 = New System.Windows.Forms.TextBox()
        Me.Txt_Tanka3 = New System.Windows.Forms.TextBox()
        Me.Txt_Tanka2 = New System.Windows.Forms.TextBox()
        Me.Txt_Tanka1 = New System.Windows.Forms.TextBox()
        Me.Txt_GenTanka1 = New System.Windows.Forms.TextBox()
        Me.Txt_TankaIrisuu1 = New System.Windows.Forms.TextBox()
        Me.Txt_TankaIrisuu5 = New System.Windows.Forms.TextBox()
        Me.Txt_TankaIrisuu4 = New System.Windows.Forms.TextBox()
        Me.Txt_TankaIrisuu3 = New System.Windows.Forms.TextBox()
        Me.Lbl_TankaIrisuu5 = New System.Windows.Forms.Label()
        Me.Lbl_TankaIrisuu4 = New System.Windows.Forms.Label()
        Me.Lbl_TankaIrisuu3 = New System.Windows.Forms.Label()
        Me.Txt_TankaIrisuu2 = New System.Windows.Forms.TextBox()
        Me.Lbl_TankaIrisuu = New System.Windows.Forms.Label()
        Me.Lbl_Irisuu = New System.Windows.Forms.Label()
        Me.Lbl_Tanka = New System.Windows.Forms.Label()
        Me.Lbl_5 = New System.Windows.Forms.Label()
        Me.Lbl_4 = New System.Windows.Forms.Label()
        Me.Lbl_3 = New System.Windows.Forms.Label()
        Me.Lbl_2 = New System.Windows.Forms.Label()
        Me.Lbl_1 = New System.Windows.Forms.Label()
        Me.Lbl_TankaIrisuu2 = New System.Windows.Forms.Label()
        Me.NsdShape2 = New SyneLin.NSDShape()
        Me.NsdShape1 = New SyneLin.NSDShape()
        Me.NsdShape3 = New SyneLin.NSDShape()
        Me.NsdShape4 = New SyneLin.NSDShape()
        Me.NsdShape5 = New SyneLin.NSDShape()
        Me.TabCommonOther = New System.Windows.Forms.TabPage()
        Me.Btn_Bunrui3_Write = New System.Windows.Forms.Button()
        Me.Btn_Bunrui3_Help = New System.Windows.Forms.Button()
        Me.Btn_Bunrui2_Write = New System.Windows.Forms.Button()
        Me.Btn_Bunrui2_Help = New System.Windows.Forms.Button()
        Me.Btn_Bunrui1_Write = New System.Windows.Forms.Button()
        Me.Btn_Bunrui1_Help = New System.Windows.Forms.Button()
        Me.Lbl_Bunrui3_Help = New System.Windows.Forms.Label()
        Me.Lbl_Bunrui2_Help = New System.Windows.Forms.Label()
        Me.Lbl_Bunrui1_Help = New System.Windows.Forms.Label()
        Me.Txt_Bunrui3 = New System.Windows.Forms.TextBox()
        Me.Txt_Bunrui2 = New System.Windows.Forms.TextBox()
        Me.Txt_Bunrui1 = New System.Windows.Forms.TextBox()
        Me.Lbl_Bunrui3 = New System.Windows.Forms.Label()
        Me.Lbl_Bunrui2 = New System.Windows.Forms.Label()
        Me.Lbl_Bunrui1 = New System.Windows.Forms.Label()
        Me.Txt_Memo = New System.Windows.Forms.TextBox()
        Me.Lbl_UseKind = New System.Windows.Forms.Label()
        Me.Txt_UseKind = New System.Windows.Forms.TextBox()
        Me.Btn_Memo = New System.Windows.Forms.Button()
        Me.Cmb_UseKind = New System.Windows.Forms.ComboBox()
        Me.Lbl_LastWriteDay = New System.Windows.Forms.Label()
        Me.Txt_LinkDataID = New System.Windows.Forms.TextBox()
        Me.Lbl_Memo = New System.Windows.Forms.Label()
        Me.Txt_LastWriteDay = New System.Windows.Forms.TextBox()
        Me.TabHyakkaten01 = New System.Windows.Forms.TabPage()
        Me.NsdG_Hyakaken011 = New GalteDor.NSDG_Hyakaken01()
        Me.TabHyakkatenType2 = New System.Windows.Forms.TabPage()
        Me.NsdG_Hyakaten021 = New GalteDor.NSDG_Hyakaten02()
        Me.TabKagu = New System.Windows.Forms.TabPage()
        Me.NsdG_Kagu1 = New GalteDor.NSDG_Kagu()
        Me.TabKashi = New System.Windows.Forms.TabPage()
        Me.NsdG_Kashi1 = New GalteDor.NSDG_Kashi()
        Me.TabGyousai = New System.Windows.Forms.TabPage()
        Me.NsdG_Gyousai1 = New GalteDor.NSDG_Gyousai()
        Me.TabCType = New System.Windows.Forms.TabPage()
        Me.NsdG_TypeC1 = New GalteDor.NSDG_TypeC()
        Me.TabEType = New System.Windows.Forms.TabPage()
        Me.NsdG_TypeE1 = New GalteDor.NSDG_TypeE()
        Me.TabSports = New System.Windows.Forms.TabPage()
        Me.NsdG_Sports1 = New GalteDor.NSDG_Sports()
        Me.TabTurnaround = New System.Windows.Forms.TabPage()
        Me.NsdG_Turnaround1 = New GalteDor.NSDG_Turnaround()
        Me.TabGaldenex = New System.Windows.Forms.TabPage()
        Me.NsdG_GALDENEX1 = New GalteDor.NSDG_GALDENEX()
        Me.TabSagawa = New System.Windows.Forms.TabPage()
        Me.NsdG_Sagawa1 = New GalteDor.NSDG_Sagawa()
        Me.TabSeinou = New System.Windows.Forms.TabPage()
        Me.NsdG_Seinou1 = New GalteDor.NSDG_Seinou()
        Me.TabYuBin = New System.Windows.Forms.TabPage()
        Me.NsdG_Yubin1 = New GalteDor.NSDG_Yubin()
        Me.GB_Main = New SyneLin.NSDGroupBox()
        Me.Lbl_RName = New System.Windows.Forms.Label()
        Me.Lbl_EditKind = New System.Windows.Forms.Label()
        Me.Lbl_No = New System.Windows.Forms.Label()
        Me.Txt_RName = New System.Windows.Forms.TextBox()
        Me.Txt_No = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Lbl_WriteCount = New System.Windows.Forms.Label()
        Me.GB_Search = New SyneLin.NSDGroupBox()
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
        Me.P_KeyInfo = New System.Windows.Forms.Panel()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.Tab_Goods.SuspendLayout()
        Me.TabCommon.SuspendLayout()
        Me.P_Tax.SuspendLayout()
        Me.GB_Tanka.SuspendLayout()
        Me.TabCommonOther.SuspendLayout()
        Me.TabHyakkaten01.SuspendLayout()
        Me.TabHyakkatenType2.SuspendLayout()
        Me.TabKagu.SuspendLayout()
        Me.TabKashi.SuspendLayout()
        Me.TabGyousai.SuspendLayout()
        Me.TabCType.SuspendLayout()
        Me.TabEType.SuspendLayout()
        Me.TabSports.SuspendLayout()
        Me.TabTurnaround.SuspendLayout()
        Me.TabGaldenex.SuspendLayout()
        Me.TabSagawa.SuspendLayout()
        Me.TabSeinou.SuspendLayout()
        Me.TabYuBin.SuspendLayout()
        Me.GB_Main.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GB_Search.SuspendLayout()
        Me.P_Search.SuspendLayout()
        Me.P_NUD.SuspendLayout()
        CType(Me.NUD_DispData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_File, Me.TSMI_Visible, Me.TSMI_Tool, Me.TSMI_HELP})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(559, 24)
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
        Me.TSMI_Write.Name = "TSMI_Write"
        Me.TSMI_Write.Size = New System.Drawing.Size(117, 22)
        Me.TSMI_Write.Text = "登録(&W)"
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
        Me.TSMI_Tool.Name = "TSMI_Tool"
        Me.TSMI_Tool.Size = New System.Drawing.Size(60, 20)
        Me.TSMI_Tool.Text = "ツール(&T)"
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
        Me.TSMI_HELP_HP.Text = "サンプル工房のホームページ(&N)"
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
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 634)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(559, 23)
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
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Timer_SetFocus
        '
        '
        'Tab_Goods
        '
        Me.Tab_Goods.Controls.Add(Me.TabCommon)
        Me.Tab_Goods.Controls.Add(Me.TabCommonOther)
        Me.Tab_Goods.Controls.Add(Me.TabHyakkaten01)
        Me.Tab_Goods.Controls.Add(Me.TabHyakkatenType2)
        Me.Tab_Goods.Controls.Add(Me.TabKagu)
        Me.Tab_Goods.Controls.Add(Me.TabKashi)
        Me.Tab_Goods.Controls.Add(Me.TabGyousai)
        Me.Tab_Goods.Controls.Add(Me.TabCType)
        Me.Tab_Goods.Controls.Add(Me.TabEType)
        Me.Tab_Goods.Controls.Add(Me.TabSports)
        Me.Tab_Goods.Controls.Add(Me.TabTurnaround)
        Me.Tab_Goods.Controls.Add(Me.TabGaldenex)
        Me.Tab_Goods.Controls.Add(Me.TabSagawa)
        Me.Tab_Goods.Controls.Add(Me.TabSeinou)
        Me.Tab_Goods.Controls.Add(Me.TabYuBin)
        Me.Tab_Goods.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.Tab_Goods.Location = New System.Drawing.Point(6, 203)
        Me.Tab_Goods.Name = "Tab_Goods"
        Me.Tab_Goods.SelectedIndex = 0
        Me.Tab_Goods.Size = New System.Drawing.Size(547, 387)
        Me.Tab_Goods.TabIndex = 18
        '
        'TabCommon
        '
        Me.TabCommon.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabCommon.Controls.Add(Me.P_Tax)
        Me.TabCommon.Controls.Add(Me.Lbl_GenTanka5)
        Me.TabCommon.Controls.Add(Me.Lbl_GenTanka4)
        Me.TabCommon.Controls.Add(Me.Lbl_GenTanka3)
        Me.TabCommon.Controls.Add(Me.Lbl_GenTanka2)
        Me.TabCommon.Controls.Add(Me.GB_Tanka)
        Me.TabCommon.Location = New System.Drawing.Point(4, 22)
        Me.TabCommon.Name = "TabCommon"
        Me.TabCommon.Size = New System.Drawing.Size(539, 361)
        Me.TabCommon.TabIndex = 17
        Me.TabCommon.Text = "単価情報"
        '
        'P_Tax
        '
        Me.P_Tax.Controls.Add(Me.Lbl_TaxKbn)
        Me.P_Tax.Controls.Add(Me.Lbl_Tax_Ritu)
        Me.P_Tax.Controls.Add(Me.Txt_TaxKbn)
        Me.P_Tax.Controls.Add(Me.Cmb_TaxKbn)
        Me.P_Tax.Location = New System.Drawing.Point(16, 162)
        Me.P_Tax.Name = "P_Tax"
        Me.P_Tax.Size = New System.Drawing.Size(394, 28)
        Me.P_Tax.TabIndex = 72
        '
        'Lbl_TaxKbn
        '
        Me.Lbl_TaxKbn.AutoSize = True
        Me.Lbl_TaxKbn.Location = New System.Drawing.Point(3, 6)
        Me.Lbl_TaxKbn.Name = "Lbl_TaxKbn"
        Me.Lbl_TaxKbn.Size = New System.Drawing.Size(74, 12)
        Me.Lbl_TaxKbn.TabIndex = 49
        Me.Lbl_TaxKbn.Text = "税金区分(&J)："
        '
        'Lbl_Tax_Ritu
        '
        Me.Lbl_Tax_Ritu.AutoSize = True
        Me.Lbl_Tax_Ritu.Location = New System.Drawing.Point(230, 6)
        Me.Lbl_Tax_Ritu.Name = "Lbl_Tax_Ritu"
        Me.Lbl_Tax_Ritu.Size = New System.Drawing.Size(38, 12)
        Me.Lbl_Tax_Ritu.TabIndex = 71
        Me.Lbl_Tax_Ritu.Text = "Label1"
        '
        'Txt_TaxKbn
        '
        Me.Txt_TaxKbn.Location = New System.Drawing.Point(96, 3)
        Me.Txt_TaxKbn.Name = "Txt_TaxKbn"
        Me.Txt_TaxKbn.Size = New System.Drawing.Size(17, 19)
        Me.Txt_TaxKbn.TabIndex = 50
        Me.Txt_TaxKbn.Text = "0"
        Me.Txt_TaxKbn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Cmb_TaxKbn
        '
        Me.Cmb_TaxKbn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_TaxKbn.FormattingEnabled = True
        Me.Cmb_TaxKbn.Location = New System.Drawing.Point(119, 3)
        Me.Cmb_TaxKbn.Name = "Cmb_TaxKbn"
        Me.Cmb_TaxKbn.Size = New System.Drawing.Size(94, 20)
        Me.Cmb_TaxKbn.TabIndex = 51
        '
        'Lbl_GenTanka5
        '
        Me.Lbl_GenTanka5.AutoSize = True
        Me.Lbl_GenTanka5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_GenTanka5.Location = New System.Drawing.Point(310, 335)
        Me.Lbl_GenTanka5.Name = "Lbl_GenTanka5"
        Me.Lbl_GenTanka5.Size = New System.Drawing.Size(70, 12)
        Me.Lbl_GenTanka5.TabIndex = 69
        Me.Lbl_GenTanka5.Text = "原単価⑤(&I)："
        '
        'Lbl_GenTanka4
        '
        Me.Lbl_GenTanka4.AutoSize = True
        Me.Lbl_GenTanka4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_GenTanka4.Location = New System.Drawing.Point(202, 335)
        Me.Lbl_GenTanka4.Name = "Lbl_GenTanka4"
        Me.Lbl_GenTanka4.Size = New System.Drawing.Size(75, 12)
        Me.Lbl_GenTanka4.TabIndex = 67
        Me.Lbl_GenTanka4.Text = "原単価④(&G)："
        '
        'Lbl_GenTanka3
        '
        Me.Lbl_GenTanka3.AutoSize = True
        Me.Lbl_GenTanka3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_GenTanka3.Location = New System.Drawing.Point(112, 335)
        Me.Lbl_GenTanka3.Name = "Lbl_GenTanka3"
        Me.Lbl_GenTanka3.Size = New System.Drawing.Size(74, 12)
        Me.Lbl_GenTanka3.TabIndex = 65
        Me.Lbl_GenTanka3.Text = "原単価③(&E)："
        '
        'Lbl_GenTanka2
        '
        Me.Lbl_GenTanka2.AutoSize = True
        Me.Lbl_GenTanka2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_GenTanka2.Location = New System.Drawing.Point(14, 335)
        Me.Lbl_GenTanka2.Name = "Lbl_GenTanka2"
        Me.Lbl_GenTanka2.Size = New System.Drawing.Size(75, 12)
        Me.Lbl_GenTanka2.TabIndex = 63
        Me.Lbl_GenTanka2.Text = "原単価②(&D)："
        '
        'GB_Tanka
        '
        Me.GB_Tanka.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Tanka.Controls.Add(Me.Txt_Irisuu5)
        Me.GB_Tanka.Controls.Add(Me.Txt_GenTanka5)
        Me.GB_Tanka.Controls.Add(Me.Txt_Irisuu4)
        Me.GB_Tanka.Controls.Add(Me.Txt_Irisuu3)
        Me.GB_Tanka.Controls.Add(Me.Txt_GenTanka4)
        Me.GB_Tanka.Controls.Add(Me.Txt_Irisuu2)
        Me.GB_Tanka.Controls.Add(Me.Lbl_GenTanka1)
        Me.GB_Tanka.Controls.Add(Me.Txt_Irisuu1)
        Me.GB_Tanka.Controls.Add(Me.Txt_GenTanka3)
        Me.GB_Tanka.Controls.Add(Me.Txt_Tanka5)
        Me.GB_Tanka.Controls.Add(Me.Txt_Tanka4)
        Me.GB_Tanka.Controls.Add(Me.Txt_GenTanka2)
        Me.GB_Tanka.Controls.Add(Me.Txt_Tanka3)
        Me.GB_Tanka.Controls.Add(Me.Txt_Tanka2)
        Me.GB_Tanka.Controls.Add(Me.Txt_Tanka1)
        Me.GB_Tanka.Controls.Add(Me.Txt_GenTanka1)
        Me.GB_Tanka.Controls.Add(Me.Txt_TankaIrisuu1)
        Me.GB_Tanka.Controls.Add(Me.Txt_TankaIrisuu5)
        Me.GB_Tanka.Controls.Add(Me.Txt_TankaIrisuu4)
        Me.GB_Tanka.Controls.Add(Me.Txt_TankaIrisuu3)
        Me.GB_Tanka.Controls.Add(Me.Lbl_TankaIrisuu5)
        Me.GB_Tanka.Controls.Add(Me.Lbl_TankaIrisuu4)
        Me.GB_Tanka.Controls.Add(Me.Lbl_TankaIrisuu3)
        Me.GB_Tanka.Controls.Add(Me.Txt_TankaIrisuu2)
        Me.GB_Tanka.Controls.Add(Me.Lbl_TankaIrisuu)
        Me.GB_Tanka.Controls.Add(Me.Lbl_Irisuu)
        Me.GB_Tanka.Controls.Add(Me.Lbl_Tanka)
        Me.GB_Tanka.Controls.Add(Me.Lbl_5)
        Me.GB_Tanka.Controls.Add(Me.Lbl_4)
        Me.GB_Tanka.Controls.Add(Me.Lbl_3)
        Me.GB_Tanka.Controls.Add(Me.Lbl_2)
        Me.GB_Tanka.Controls.Add(Me.Lbl_1)
        Me.GB_Tanka.Controls.Add(Me.Lbl_TankaIrisuu2)
        Me.GB_Tanka.Controls.Add(Me.NsdShape2)
        Me.GB_Tanka.Controls.Add(Me.NsdShape1)
        Me.GB_Tanka.Controls.Add(Me.NsdShape3)
        Me.GB_Tanka.Controls.Add(Me.NsdShape4)
        Me.GB_Tanka.Controls.Add(Me.NsdShape5)
        Me.GB_Tanka.Location = New System.Drawing.Point(11, 10)
        Me.GB_Tanka.Name = "GB_Tanka"
        Me.GB_Tanka.Size = New System.Drawing.Size(508, 146)
        Me.GB_Tanka.TabIndex = 62
        Me.GB_Tanka.TabStop = False
        '
        'Txt_Irisuu5
        '
        Me.Txt_Irisuu5.Location = New System.Drawing.Point(283, 118)
        Me.Txt_Irisuu5.Name = "Txt_Irisuu5"
        Me.Txt_Irisuu5.Size = New System.Drawing.Size(66, 19)
        Me.Txt_Irisuu5.TabIndex = 61
        Me.Txt_Irisuu5.Text = "123,456,789"
        Me.Txt_Irisuu5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_GenTanka5
        '
        Me.Txt_GenTanka5.Location = New System.Drawing.Point(101, 118)
        Me.Txt_GenTanka5.Name = "Txt_GenTanka5"
        Me.Txt_GenTanka5.Size = New System.Drawing.Size(80, 19)
        Me.Txt_GenTanka5.TabIndex = 70
        Me.Txt_GenTanka5.Text = "999,999,999.00"
        Me.Txt_GenTanka5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Irisuu4
        '
        Me.Txt_Irisuu4.Location = New System.Drawing.Point(283, 94)
        Me.Txt_Irisuu4.Name = "Txt_Irisuu4"
        Me.Txt_Irisuu4.Size = New System.Drawing.Size(66, 19)
        Me.Txt_Irisuu4.TabIndex = 60
        Me.Txt_Irisuu4.Text = "123,456,789"
        Me.Txt_Irisuu4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Irisuu3
        '
        Me.Txt_Irisuu3.Location = New System.Drawing.Point(283, 70)
        Me.Txt_Irisuu3.Name = "Txt_Irisuu3"
        Me.Txt_Irisuu3.Size = New System.Drawing.Size(66, 19)
        Me.Txt_Irisuu3.TabIndex = 59
        Me.Txt_Irisuu3.Text = "123,456,789"
        Me.Txt_Irisuu3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_GenTanka4
        '
        Me.Txt_GenTanka4.Location = New System.Drawing.Point(101, 94)
        Me.Txt_GenTanka4.Name = "Txt_GenTanka4"
        Me.Txt_GenTanka4.Size = New System.Drawing.Size(80, 19)
        Me.Txt_GenTanka4.TabIndex = 68
        Me.Txt_GenTanka4.Text = "999,999,999.00"
        Me.Txt_GenTanka4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Irisuu2
        '
        Me.Txt_Irisuu2.Location = New System.Drawing.Point(283, 46)
        Me.Txt_Irisuu2.Name = "Txt_Irisuu2"
        Me.Txt_Irisuu2.Size = New System.Drawing.Size(66, 19)
        Me.Txt_Irisuu2.TabIndex = 58
        Me.Txt_Irisuu2.Text = "123,456,789"
        Me.Txt_Irisuu2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_GenTanka1
        '
        Me.Lbl_GenTanka1.AutoSize = True
        Me.Lbl_GenTanka1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_GenTanka1.Location = New System.Drawing.Point(136, 3)
        Me.Lbl_GenTanka1.Name = "Lbl_GenTanka1"
        Me.Lbl_GenTanka1.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_GenTanka1.TabIndex = 36
        Me.Lbl_GenTanka1.Text = "原単価"
        '
        'Txt_Irisuu1
        '
        Me.Txt_Irisuu1.Location = New System.Drawing.Point(283, 22)
        Me.Txt_Irisuu1.Name = "Txt_Irisuu1"
        Me.Txt_Irisuu1.Size = New System.Drawing.Size(66, 19)
        Me.Txt_Irisuu1.TabIndex = 57
        Me.Txt_Irisuu1.Text = "123,456,789"
        Me.Txt_Irisuu1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_GenTanka3
        '
        Me.Txt_GenTanka3.Location = New System.Drawing.Point(101, 70)
        Me.Txt_GenTanka3.Name = "Txt_GenTanka3"
        Me.Txt_GenTanka3.Size = New System.Drawing.Size(80, 19)
        Me.Txt_GenTanka3.TabIndex = 66
        Me.Txt_GenTanka3.Text = "999,999,999.00"
        Me.Txt_GenTanka3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Tanka5
        '
        Me.Txt_Tanka5.Location = New System.Drawing.Point(187, 118)
        Me.Txt_Tanka5.Name = "Txt_Tanka5"
        Me.Txt_Tanka5.Size = New System.Drawing.Size(80, 19)
        Me.Txt_Tanka5.TabIndex = 48
        Me.Txt_Tanka5.Text = "999,999,999.00"
        Me.Txt_Tanka5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Tanka4
        '
        Me.Txt_Tanka4.Location = New System.Drawing.Point(187, 94)
        Me.Txt_Tanka4.Name = "Txt_Tanka4"
        Me.Txt_Tanka4.Size = New System.Drawing.Size(80, 19)
        Me.Txt_Tanka4.TabIndex = 47
        Me.Txt_Tanka4.Text = "999,999,999.00"
        Me.Txt_Tanka4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_GenTanka2
        '
        Me.Txt_GenTanka2.Location = New System.Drawing.Point(101, 46)
        Me.Txt_GenTanka2.Name = "Txt_GenTanka2"
        Me.Txt_GenTanka2.Size = New System.Drawing.Size(80, 19)
        Me.Txt_GenTanka2.TabIndex = 64
        Me.Txt_GenTanka2.Text = "999,999,999.00"
        Me.Txt_GenTanka2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Tanka3
        '
        Me.Txt_Tanka3.Location = New System.Drawing.Point(187, 70)
        Me.Txt_Tanka3.Name = "Txt_Tanka3"
        Me.Txt_Tanka3.Size = New System.Drawing.Size(80, 19)
        Me.Txt_Tanka3.TabIndex = 46
        Me.Txt_Tanka3.Text = "999,999,999.00"
        Me.Txt_Tanka3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Tanka2
        '
        Me.Txt_Tanka2.Location = New System.Drawing.Point(187, 46)
        Me.Txt_Tanka2.Name = "Txt_Tanka2"
        Me.Txt_Tanka2.Size = New System.Drawing.Size(80, 19)
        Me.Txt_Tanka2.TabIndex = 45
        Me.Txt_Tanka2.Text = "999,999,999.00"
        Me.Txt_Tanka2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Tanka1
        '
        Me.Txt_Tanka1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_Tanka1.Location = New System.Drawing.Point(187, 22)
        Me.Txt_Tanka1.Name = "Txt_Tanka1"
        Me.Txt_Tanka1.Size = New System.Drawing.Size(80, 19)
        Me.Txt_Tanka1.TabIndex = 44
        Me.Txt_Tanka1.Text = "999,999,999.00"
        Me.Txt_Tanka1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_GenTanka1
        '
        Me.Txt_GenTanka1.Location = New System.Drawing.Point(101, 22)
        Me.Txt_GenTanka1.Name = "Txt_GenTanka1"
        Me.Txt_GenTanka1.Size = New System.Drawing.Size(80, 19)
        Me.Txt_GenTanka1.TabIndex = 43
        Me.Txt_GenTanka1.Text = "999,999,999.00"
        Me.Txt_GenTanka1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TankaIrisuu1
        '
        Me.Txt_TankaIrisuu1.Enabled = False
        Me.Txt_TankaIrisuu1.Location = New System.Drawing.Point(429, 22)
        Me.Txt_TankaIrisuu1.Name = "Txt_TankaIrisuu1"
        Me.Txt_TankaIrisuu1.Size = New System.Drawing.Size(66, 19)
        Me.Txt_TankaIrisuu1.TabIndex = 70
        Me.Txt_TankaIrisuu1.Text = "123,456,789"
        Me.Txt_TankaIrisuu1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_TankaIrisuu1.Visible = False
        '
        'Txt_TankaIrisuu5
        '
        Me.Txt_TankaIrisuu5.Location = New System.Drawing.Point(429, 118)
        Me.Txt_TankaIrisuu5.Name = "Txt_TankaIrisuu5"
        Me.Txt_TankaIrisuu5.Size = New System.Drawing.Size(66, 19)
        Me.Txt_TankaIrisuu5.TabIndex = 69
        Me.Txt_TankaIrisuu5.Text = "123,456,789"
        Me.Txt_TankaIrisuu5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TankaIrisuu4
        '
        Me.Txt_TankaIrisuu4.Location = New System.Drawing.Point(429, 94)
        Me.Txt_TankaIrisuu4.Name = "Txt_TankaIrisuu4"
        Me.Txt_TankaIrisuu4.Size = New System.Drawing.Size(66, 19)
        Me.Txt_TankaIrisuu4.TabIndex = 68
        Me.Txt_TankaIrisuu4.Text = "123,456,789"
        Me.Txt_TankaIrisuu4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TankaIrisuu3
        '
        Me.Txt_TankaIrisuu3.Location = New System.Drawing.Point(429, 70)
        Me.Txt_TankaIrisuu3.Name = "Txt_TankaIrisuu3"
        Me.Txt_TankaIrisuu3.Size = New System.Drawing.Size(66, 19)
        Me.Txt_TankaIrisuu3.TabIndex = 67
        Me.Txt_TankaIrisuu3.Text = "123,456,789"
        Me.Txt_TankaIrisuu3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_TankaIrisuu5
        '
        Me.Lbl_TankaIrisuu5.AutoSize = True
        Me.Lbl_TankaIrisuu5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_TankaIrisuu5.Location = New System.Drawing.Point(366, 121)
        Me.Lbl_TankaIrisuu5.Name = "Lbl_TankaIrisuu5"
        Me.Lbl_TankaIrisuu5.Size = New System.Drawing.Size(57, 12)
        Me.Lbl_TankaIrisuu5.TabIndex = 66
        Me.Lbl_TankaIrisuu5.Text = "④の入数："
        '
        'Lbl_TankaIrisuu4
        '
        Me.Lbl_TankaIrisuu4.AutoSize = True
        Me.Lbl_TankaIrisuu4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_TankaIrisuu4.Location = New System.Drawing.Point(366, 97)
        Me.Lbl_TankaIrisuu4.Name = "Lbl_TankaIrisuu4"
        Me.Lbl_TankaIrisuu4.Size = New System.Drawing.Size(57, 12)
        Me.Lbl_TankaIrisuu4.TabIndex = 65
        Me.Lbl_TankaIrisuu4.Text = "③の入数："
        '
        'Lbl_TankaIrisuu3
        '
        Me.Lbl_TankaIrisuu3.AutoSize = True
        Me.Lbl_TankaIrisuu3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_TankaIrisuu3.Location = New System.Drawing.Point(366, 73)
        Me.Lbl_TankaIrisuu3.Name = "Lbl_TankaIrisuu3"
        Me.Lbl_TankaIrisuu3.Size = New System.Drawing.Size(57, 12)
        Me.Lbl_TankaIrisuu3.TabIndex = 64
        Me.Lbl_TankaIrisuu3.Text = "②の入数："
        '
        'Txt_TankaIrisuu2
        '
        Me.Txt_TankaIrisuu2.Location = New System.Drawing.Point(429, 46)
        Me.Txt_TankaIrisuu2.Name = "Txt_TankaIrisuu2"
        Me.Txt_TankaIrisuu2.Size = New System.Drawing.Size(66, 19)
        Me.Txt_TankaIrisuu2.TabIndex = 63
        Me.Txt_TankaIrisuu2.Text = "123,456,789"
        Me.Txt_TankaIrisuu2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_TankaIrisuu
        '
        Me.Lbl_TankaIrisuu.AutoSize = True
        Me.Lbl_TankaIrisuu.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_TankaIrisuu.Location = New System.Drawing.Point(427, 4)
        Me.Lbl_TankaIrisuu.Name = "Lbl_TankaIrisuu"
        Me.Lbl_TankaIrisuu.Size = New System.Drawing.Size(65, 12)
        Me.Lbl_TankaIrisuu.TabIndex = 59
        Me.Lbl_TankaIrisuu.Text = "単位別入数"
        '
        'Lbl_Irisuu
        '
        Me.Lbl_Irisuu.AutoSize = True
        Me.Lbl_Irisuu.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Irisuu.Location = New System.Drawing.Point(320, 3)
        Me.Lbl_Irisuu.Name = "Lbl_Irisuu"
        Me.Lbl_Irisuu.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Irisuu.TabIndex = 53
        Me.Lbl_Irisuu.Text = "入数"
        '
        'Lbl_Tanka
        '
        Me.Lbl_Tanka.AutoSize = True
        Me.Lbl_Tanka.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Tanka.Location = New System.Drawing.Point(225, 3)
        Me.Lbl_Tanka.Name = "Lbl_Tanka"
        Me.Lbl_Tanka.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Tanka.TabIndex = 44
        Me.Lbl_Tanka.Text = "売単価"
        '
        'Lbl_5
        '
        Me.Lbl_5.AutoSize = True
        Me.Lbl_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_5.Location = New System.Drawing.Point(8, 119)
        Me.Lbl_5.Name = "Lbl_5"
        Me.Lbl_5.Size = New System.Drawing.Size(71, 12)
        Me.Lbl_5.TabIndex = 42
        Me.Lbl_5.Text = "単価⑤　　　："
        '
        'Lbl_4
        '
        Me.Lbl_4.AutoSize = True
        Me.Lbl_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_4.Location = New System.Drawing.Point(8, 97)
        Me.Lbl_4.Name = "Lbl_4"
        Me.Lbl_4.Size = New System.Drawing.Size(71, 12)
        Me.Lbl_4.TabIndex = 41
        Me.Lbl_4.Text = "単価④　　　："
        '
        'Lbl_3
        '
        Me.Lbl_3.AutoSize = True
        Me.Lbl_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_3.Location = New System.Drawing.Point(8, 73)
        Me.Lbl_3.Name = "Lbl_3"
        Me.Lbl_3.Size = New System.Drawing.Size(71, 12)
        Me.Lbl_3.TabIndex = 40
        Me.Lbl_3.Text = "単価③　　　："
        '
        'Lbl_2
        '
        Me.Lbl_2.AutoSize = True
        Me.Lbl_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_2.Location = New System.Drawing.Point(8, 49)
        Me.Lbl_2.Name = "Lbl_2"
        Me.Lbl_2.Size = New System.Drawing.Size(71, 12)
        Me.Lbl_2.TabIndex = 39
        Me.Lbl_2.Text = "単価②　　　："
        '
        'Lbl_1
        '
        Me.Lbl_1.AutoSize = True
        Me.Lbl_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_1.Location = New System.Drawing.Point(8, 25)
        Me.Lbl_1.Name = "Lbl_1"
        Me.Lbl_1.Size = New System.Drawing.Size(71, 12)
        Me.Lbl_1.TabIndex = 38
        Me.Lbl_1.Text = "単価①　　　："
        '
        'Lbl_TankaIrisuu2
        '
        Me.Lbl_TankaIrisuu2.AutoSize = True
        Me.Lbl_TankaIrisuu2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_TankaIrisuu2.Location = New System.Drawing.Point(366, 49)
        Me.Lbl_TankaIrisuu2.Name = "Lbl_TankaIrisuu2"
        Me.Lbl_TankaIrisuu2.Size = New System.Drawing.Size(57, 12)
        Me.Lbl_TankaIrisuu2.TabIndex = 52
        Me.Lbl_TankaIrisuu2.Text = "①の入数："
        '
        'NsdShape2
        '
        Me.NsdShape2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.NsdShape2.EditMode = False
        Me.NsdShape2.EditModeHeight = 7
        Me.NsdShape2.EditModeStyle = SyneLin.NSDShape.NSD_Shape_EditMode_Style.Mode_Style_None
        Me.NsdShape2.EditModeWidth = 7
        Me.NsdShape2.FrameColor = System.Drawing.Color.Black
        Me.NsdShape2.Hosei_X = 0
        Me.NsdShape2.Hosei_Y = 0
        Me.NsdShape2.LineArrowSize = 5
        Me.NsdShape2.LineEndArrowStyle = SyneLin.NSDShape.NSD_Shape_Line_Arrow_Style.Line_Arrow_Style_None
        Me.NsdShape2.LineSlantingStyle = SyneLin.NSDShape.NSD_Shape_Line_Slanting_Style.Style_None
        Me.NsdShape2.LineStartArrowStyle = SyneLin.NSDShape.NSD_Shape_Line_Arrow_Style.Line_Arrow_Style_None
        Me.NsdShape2.LineWidth = 1
        Me.NsdShape2.Location = New System.Drawing.Point(6, 43)
        Me.NsdShape2.Name = "NsdShape2"
        Me.NsdShape2.PicBox = Nothing
        Me.NsdShape2.Select_X = 0
        Me.NsdShape2.Select_Y = 1
        Me.NsdShape2.ShapeStyle = SyneLin.NSDShape.NSD_Shape_Style.Style_HLine
        Me.NsdShape2.Size = New System.Drawing.Size(496, 25)
        Me.NsdShape2.TabIndex = 58
        Me.NsdShape2.UsePicBox = False
        Me.NsdShape2.ViewChangeLock = False
        '
        'NsdShape1
        '
        Me.NsdShape1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.NsdShape1.EditMode = False
        Me.NsdShape1.EditModeHeight = 7
        Me.NsdShape1.EditModeStyle = SyneLin.NSDShape.NSD_Shape_EditMode_Style.Mode_Style_None
        Me.NsdShape1.EditModeWidth = 7
        Me.NsdShape1.FrameColor = System.Drawing.Color.Black
        Me.NsdShape1.Hosei_X = 0
        Me.NsdShape1.Hosei_Y = 0
        Me.NsdShape1.LineArrowSize = 5
        Me.NsdShape1.LineEndArrowStyle = SyneLin.NSDShape.NSD_Shape_Line_Arrow_Style.Line_Arrow_Style_None
        Me.NsdShape1.LineSlantingStyle = SyneLin.NSDShape.NSD_Shape_Line_Slanting_Style.Style_None
        Me.NsdShape1.LineStartArrowStyle = SyneLin.NSDShape.NSD_Shape_Line_Arrow_Style.Line_Arrow_Style_None
        Me.NsdShape1.LineWidth = 1
        Me.NsdShape1.Location = New System.Drawing.Point(6, 19)
        Me.NsdShape1.Name = "NsdShape1"
        Me.NsdShape1.PicBox = Nothing
        Me.NsdShape1.Select_X = 0
        Me.NsdShape1.Select_Y = 1
        Me.NsdShape1.ShapeStyle = SyneLin.NSDShape.NSD_Shape_Style.Style_HLine
        Me.NsdShape1.Size = New System.Drawing.Size(496, 25)
        Me.NsdShape1.TabIndex = 43
        Me.NsdShape1.UsePicBox = False
        Me.NsdShape1.ViewChangeLock = False
        '
        'NsdShape3
        '
        Me.NsdShape3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.NsdShape3.EditMode = False
        Me.NsdShape3.EditModeHeight = 7
        Me.NsdShape3.EditModeStyle = SyneLin.NSDShape.NSD_Shape_EditMode_Style.Mode_Style_None
        Me.NsdShape3.EditModeWidth = 7
        Me.NsdShape3.FrameColor = System.Drawing.Color.Black
        Me.NsdShape3.Hosei_X = 0
        Me.NsdShape3.Hosei_Y = 0
        Me.NsdShape3.LineArrowSize = 5
        Me.NsdShape3.LineEndArrowStyle = SyneLin.NSDShape.NSD_Shape_Line_Arrow_Style.Line_Arrow_Style_None
        Me.NsdShape3.LineSlantingStyle = SyneLin.NSDShape.NSD_Shape_Line_Slanting_Style.Style_None
        Me.NsdShape3.LineStartArrowStyle = SyneLin.NSDShape.NSD_Shape_Line_Arrow_Style.Line_Arrow_Style_None
        Me.NsdShape3.LineWidth = 1
        Me.NsdShape3.Location = New System.Drawing.Point(6, 67)
        Me.NsdShape3.Name = "NsdShape3"
        Me.NsdShape3.PicBox = Nothing
        Me.NsdShape3.Select_X = 0
        Me.NsdShape3.Select_Y = 1
        Me.NsdShape3.ShapeStyle = SyneLin.NSDShape.NSD_Shape_Style.Style_HLine
        Me.NsdShape3.Size = New System.Drawing.Size(496, 25)
        Me.NsdShape3.TabIndex = 60
        Me.NsdShape3.UsePicBox = False
        Me.NsdShape3.ViewChangeLock = False
        '
        'NsdShape4
        '
        Me.NsdShape4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.NsdShape4.EditMode = False
        Me.NsdShape4.EditModeHeight = 7
        Me.NsdShape4.EditModeStyle = SyneLin.NSDShape.NSD_Shape_EditMode_Style.Mode_Style_None
        Me.NsdShape4.EditModeWidth = 7
        Me.NsdShape4.FrameColor = System.Drawing.Color.Black
        Me.NsdShape4.Hosei_X = 0
        Me.NsdShape4.Hosei_Y = 0
        Me.NsdShape4.LineArrowSize = 5
        Me.NsdShape4.LineEndArrowStyle = SyneLin.NSDShape.NSD_Shape_Line_Arrow_Style.Line_Arrow_Style_None
        Me.NsdShape4.LineSlantingStyle = SyneLin.NSDShape.NSD_Shape_Line_Slanting_Style.Style_None
        Me.NsdShape4.LineStartArrowStyle = SyneLin.NSDShape.NSD_Shape_Line_Arrow_Style.Line_Arrow_Style_None
        Me.NsdShape4.LineWidth = 1
        Me.NsdShape4.Location = New System.Drawing.Point(6, 91)
        Me.NsdShape4.Name = "NsdShape4"
        Me.NsdShape4.PicBox = Nothing
        Me.NsdShape4.Select_X = 0
        Me.NsdShape4.Select_Y = 1
        Me.NsdShape4.ShapeStyle = SyneLin.NSDShape.NSD_Shape_Style.Style_HLine
        Me.NsdShape4.Size = New System.Drawing.Size(496, 25)
        Me.NsdShape4.TabIndex = 61
        Me.NsdShape4.UsePicBox = False
        Me.NsdShape4.ViewChangeLock = False
        '
        'NsdShape5
        '
        Me.NsdShape5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.NsdShape5.EditMode = False
        Me.NsdShape5.EditModeHeight = 7
        Me.NsdShape5.EditModeStyle = SyneLin.NSDShape.NSD_Shape_EditMode_Style.Mode_Style_None
        Me.NsdShape5.EditModeWidth = 7
        Me.NsdShape5.FrameColor = System.Drawing.Color.Black
        Me.NsdShape5.Hosei_X = 0
        Me.NsdShape5.Hosei_Y = 0
        Me.NsdShape5.LineArrowSize = 5
        Me.NsdShape5.LineEndArrowStyle = SyneLin.NSDShape.NSD_Shape_Line_Arrow_Style.Line_Arrow_Style_None
        Me.NsdShape5.LineSlantingStyle = SyneLin.NSDShape.NSD_Shape_Line_Slanting_Style.Style_None
        Me.NsdShape5.LineStartArrowStyle = SyneLin.NSDShape.NSD_Shape_Line_Arrow_Style.Line_Arrow_Style_None
        Me.NsdShape5.LineWidth = 1
        Me.NsdShape5.Location = New System.Drawing.Point(6, 115)
        Me.NsdShape5.Name = "NsdShape5"
        Me.NsdShape5.PicBox = Nothing
        Me.NsdShape5.Select_X = 0
        Me.NsdShape5.Select_Y = 1
        Me.NsdShape5.ShapeStyle = SyneLin.NSDShape.NSD_Shape_Style.Style_HLine
        Me.NsdShape5.Size = New System.Drawing.Size(496, 25)
        Me.NsdShape5.TabIndex = 62
        Me.NsdShape5.UsePicBox = False
        Me.NsdShape5.ViewChangeLock = False
        '
        'TabCommonOther
        '
        Me.TabCommonOther.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabCommonOther.Controls.Add(Me.Btn_Bunrui3_Write)
        Me.TabCommonOther.Controls.Add(Me.Btn_Bunrui3_Help)
        Me.TabCommonOther.Controls.Add(Me.Btn_Bunrui2_Write)
        Me.TabCommonOther.Controls.Add(Me.Btn_Bunrui2_Help)
        Me.TabCommonOther.Controls.Add(Me.Btn_Bunrui1_Write)
        Me.TabCommonOther.Controls.Add(Me.Btn_Bunrui1_Help)
        Me.TabCommonOther.Controls.Add(Me.Lbl_Bunrui3_Help)
        Me.TabCommonOther.Controls.Add(Me.Lbl_Bunrui2_Help)
        Me.TabCommonOther.Controls.Add(Me.Lbl_Bunrui1_Help)
        Me.TabCommonOther.Controls.Add(Me.Txt_Bunrui3)
        Me.TabCommonOther.Controls.Add(Me.Txt_Bunrui2)
        Me.TabCommonOther.Controls.Add(Me.Txt_Bunrui1)
        Me.TabCommonOther.Controls.Add(Me.Lbl_Bunrui3)
        Me.TabCommonOther.Controls.Add(Me.Lbl_Bunrui2)
        Me.TabCommonOther.Controls.Add(Me.Lbl_Bunrui1)
        Me.TabCommonOther.Controls.Add(Me.Txt_Memo)
        Me.TabCommonOther.Controls.Add(Me.Lbl_UseKind)
        Me.TabCommonOther.Controls.Add(Me.Txt_UseKind)
        Me.TabCommonOther.Controls.Add(Me.Btn_Memo)
        Me.TabCommonOther.Controls.Add(Me.Cmb_UseKind)
        Me.TabCommonOther.Controls.Add(Me.Lbl_LastWriteDay)
        Me.TabCommonOther.Controls.Add(Me.Txt_LinkDataID)
        Me.TabCommonOther.Controls.Add(Me.Lbl_Memo)
        Me.TabCommonOther.Controls.Add(Me.Txt_LastWriteDay)
        Me.TabCommonOther.Location = New System.Drawing.Point(4, 22)
        Me.TabCommonOther.Name = "TabCommonOther"
        Me.TabCommonOther.Size = New System.Drawing.Size(539, 361)
        Me.TabCommonOther.TabIndex = 18
        Me.TabCommonOther.Text = "その他"
        '
        'Btn_Bunrui3_Write
        '
        Me.Btn_Bunrui3_Write.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Bunrui3_Write.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Btn_Bunrui3_Write.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Bunrui3_Write.ImageKey = "(なし)"
        Me.Btn_Bunrui3_Write.Location = New System.Drawing.Point(189, 53)
        Me.Btn_Bunrui3_Write.Name = "Btn_Bunrui3_Write"
        Me.Btn_Bunrui3_Write.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Bunrui3_Write.TabIndex = 72
        Me.Btn_Bunrui3_Write.TabStop = False
        Me.Btn_Bunrui3_Write.UseVisualStyleBackColor = False
        '
        'Btn_Bunrui3_Help
        '
        Me.Btn_Bunrui3_Help.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Bunrui3_Help.Location = New System.Drawing.Point(172, 53)
        Me.Btn_Bunrui3_Help.Name = "Btn_Bunrui3_Help"
        Me.Btn_Bunrui3_Help.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Bunrui3_Help.TabIndex = 71
        Me.Btn_Bunrui3_Help.TabStop = False
        Me.Btn_Bunrui3_Help.UseVisualStyleBackColor = True
        '
        'Btn_Bunrui2_Write
        '
        Me.Btn_Bunrui2_Write.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Bunrui2_Write.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Btn_Bunrui2_Write.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Bunrui2_Write.ImageKey = "(なし)"
        Me.Btn_Bunrui2_Write.Location = New System.Drawing.Point(189, 31)
        Me.Btn_Bunrui2_Write.Name = "Btn_Bunrui2_Write"
        Me.Btn_Bunrui2_Write.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Bunrui2_Write.TabIndex = 70
        Me.Btn_Bunrui2_Write.TabStop = False
        Me.Btn_Bunrui2_Write.UseVisualStyleBackColor = False
        '
        'Btn_Bunrui2_Help
        '
        Me.Btn_Bunrui2_Help.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Bunrui2_Help.Location = New System.Drawing.Point(172, 31)
        Me.Btn_Bunrui2_Help.Name = "Btn_Bunrui2_Help"
        Me.Btn_Bunrui2_Help.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Bunrui2_Help.TabIndex = 69
        Me.Btn_Bunrui2_Help.TabStop = False
        Me.Btn_Bunrui2_Help.UseVisualStyleBackColor = True
        '
        'Btn_Bunrui1_Write
        '
        Me.Btn_Bunrui1_Write.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Bunrui1_Write.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Btn_Bunrui1_Write.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Bunrui1_Write.ImageKey = "(なし)"
        Me.Btn_Bunrui1_Write.Location = New System.Drawing.Point(189, 9)
        Me.Btn_Bunrui1_Write.Name = "Btn_Bunrui1_Write"
        Me.Btn_Bunrui1_Write.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Bunrui1_Write.TabIndex = 68
        Me.Btn_Bunrui1_Write.TabStop = False
        Me.Btn_Bunrui1_Write.UseVisualStyleBackColor = False
        '
        'Btn_Bunrui1_Help
        '
        Me.Btn_Bunrui1_Help.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Bunrui1_Help.Location = New System.Drawing.Point(172, 9)
        Me.Btn_Bunrui1_Help.Name = "Btn_Bunrui1_Help"
        Me.Btn_Bunrui1_Help.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Bunrui1_Help.TabIndex = 67
        Me.Btn_Bunrui1_Help.TabStop = False
        Me.Btn_Bunrui1_Help.UseVisualStyleBackColor = True
        '
        'Lbl_Bunrui3_Help
        '
        Me.Lbl_Bunrui3_Help.AutoSize = True
        Me.Lbl_Bunrui3_Help.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl_Bunrui3_Help.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Bunrui3_Help.Location = New System.Drawing.Point(212, 54)
        Me.Lbl_Bunrui3_Help.Name = "Lbl_Bunrui3_Help"
        Me.Lbl_Bunrui3_Help.Size = New System.Drawing.Size(50, 14)
        Me.Lbl_Bunrui3_Help.TabIndex = 44
        Me.Lbl_Bunrui3_Help.Text = "指定なし"
        Me.Lbl_Bunrui3_Help.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl_Bunrui2_Help
        '
        Me.Lbl_Bunrui2_Help.AutoSize = True
        Me.Lbl_Bunrui2_Help.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl_Bunrui2_Help.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Bunrui2_Help.Location = New System.Drawing.Point(212, 33)
        Me.Lbl_Bunrui2_Help.Name = "Lbl_Bunrui2_Help"
        Me.Lbl_Bunrui2_Help.Size = New System.Drawing.Size(50, 14)
        Me.Lbl_Bunrui2_Help.TabIndex = 43
        Me.Lbl_Bunrui2_Help.Text = "指定なし"
        Me.Lbl_Bunrui2_Help.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl_Bunrui1_Help
        '
        Me.Lbl_Bunrui1_Help.AutoSize = True
        Me.Lbl_Bunrui1_Help.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbl_Bunrui1_Help.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Bunrui1_Help.Location = New System.Drawing.Point(212, 12)
        Me.Lbl_Bunrui1_Help.Name = "Lbl_Bunrui1_Help"
        Me.Lbl_Bunrui1_Help.Size = New System.Drawing.Size(50, 14)
        Me.Lbl_Bunrui1_Help.TabIndex = 42
        Me.Lbl_Bunrui1_Help.Text = "指定なし"
        Me.Lbl_Bunrui1_Help.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Txt_Bunrui3
        '
        Me.Txt_Bunrui3.Location = New System.Drawing.Point(92, 53)
        Me.Txt_Bunrui3.Name = "Txt_Bunrui3"
        Me.Txt_Bunrui3.Size = New System.Drawing.Size(74, 19)
        Me.Txt_Bunrui3.TabIndex = 41
        '
        'Txt_Bunrui2
        '
        Me.Txt_Bunrui2.Location = New System.Drawing.Point(91, 30)
        Me.Txt_Bunrui2.Name = "Txt_Bunrui2"
        Me.Txt_Bunrui2.Size = New System.Drawing.Size(74, 19)
        Me.Txt_Bunrui2.TabIndex = 40
        '
        'Txt_Bunrui1
        '
        Me.Txt_Bunrui1.Location = New System.Drawing.Point(92, 9)
        Me.Txt_Bunrui1.Name = "Txt_Bunrui1"
        Me.Txt_Bunrui1.Size = New System.Drawing.Size(74, 19)
        Me.Txt_Bunrui1.TabIndex = 39
        '
        'Lbl_Bunrui3
        '
        Me.Lbl_Bunrui3.AutoSize = True
        Me.Lbl_Bunrui3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Bunrui3.Location = New System.Drawing.Point(9, 56)
        Me.Lbl_Bunrui3.Name = "Lbl_Bunrui3"
        Me.Lbl_Bunrui3.Size = New System.Drawing.Size(62, 12)
        Me.Lbl_Bunrui3.TabIndex = 38
        Me.Lbl_Bunrui3.Text = "分類③(&E)："
        '
        'Lbl_Bunrui2
        '
        Me.Lbl_Bunrui2.AutoSize = True
        Me.Lbl_Bunrui2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Bunrui2.Location = New System.Drawing.Point(9, 33)
        Me.Lbl_Bunrui2.Name = "Lbl_Bunrui2"
        Me.Lbl_Bunrui2.Size = New System.Drawing.Size(63, 12)
        Me.Lbl_Bunrui2.TabIndex = 37
        Me.Lbl_Bunrui2.Text = "分類②(&D)："
        '
        'Lbl_Bunrui1
        '
        Me.Lbl_Bunrui1.AutoSize = True
        Me.Lbl_Bunrui1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Bunrui1.Location = New System.Drawing.Point(9, 12)
        Me.Lbl_Bunrui1.Name = "Lbl_Bunrui1"
        Me.Lbl_Bunrui1.Size = New System.Drawing.Size(63, 12)
        Me.Lbl_Bunrui1.TabIndex = 36
        Me.Lbl_Bunrui1.Text = "分類①(&C)："
        '
        'Txt_Memo
        '
        Me.Txt_Memo.Location = New System.Drawing.Point(91, 75)
        Me.Txt_Memo.Multiline = True
        Me.Txt_Memo.Name = "Txt_Memo"
        Me.Txt_Memo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Txt_Memo.Size = New System.Drawing.Size(347, 104)
        Me.Txt_Memo.TabIndex = 28
        Me.Txt_Memo.WordWrap = False
        '
        'Lbl_UseKind
        '
        Me.Lbl_UseKind.AutoSize = True
        Me.Lbl_UseKind.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_UseKind.Location = New System.Drawing.Point(7, 188)
        Me.Lbl_UseKind.Name = "Lbl_UseKind"
        Me.Lbl_UseKind.Size = New System.Drawing.Size(74, 12)
        Me.Lbl_UseKind.TabIndex = 30
        Me.Lbl_UseKind.Text = "使用種類(&Z)："
        '
        'Txt_UseKind
        '
        Me.Txt_UseKind.Location = New System.Drawing.Point(92, 185)
        Me.Txt_UseKind.Name = "Txt_UseKind"
        Me.Txt_UseKind.Size = New System.Drawing.Size(23, 19)
        Me.Txt_UseKind.TabIndex = 31
        '
        'Btn_Memo
        '
        Me.Btn_Memo.ForeColor = System.Drawing.Color.Black
        Me.Btn_Memo.Location = New System.Drawing.Point(444, 78)
        Me.Btn_Memo.Name = "Btn_Memo"
        Me.Btn_Memo.Size = New System.Drawing.Size(64, 19)
        Me.Btn_Memo.TabIndex = 29
        Me.Btn_Memo.Text = "Memo"
        Me.Btn_Memo.UseVisualStyleBackColor = True
        '
        'Cmb_UseKind
        '
        Me.Cmb_UseKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_UseKind.FormattingEnabled = True
        Me.Cmb_UseKind.Location = New System.Drawing.Point(121, 185)
        Me.Cmb_UseKind.Name = "Cmb_UseKind"
        Me.Cmb_UseKind.Size = New System.Drawing.Size(78, 20)
        Me.Cmb_UseKind.TabIndex = 32
        '
        'Lbl_LastWriteDay
        '
        Me.Lbl_LastWriteDay.AutoSize = True
        Me.Lbl_LastWriteDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_LastWriteDay.Location = New System.Drawing.Point(7, 214)
        Me.Lbl_LastWriteDay.Name = "Lbl_LastWriteDay"
        Me.Lbl_LastWriteDay.Size = New System.Drawing.Size(47, 12)
        Me.Lbl_LastWriteDay.TabIndex = 33
        Me.Lbl_LastWriteDay.Text = "更新日："
        '
        'Txt_LinkDataID
        '
        Me.Txt_LinkDataID.Enabled = False
        Me.Txt_LinkDataID.Location = New System.Drawing.Point(444, 283)
        Me.Txt_LinkDataID.Name = "Txt_LinkDataID"
        Me.Txt_LinkDataID.Size = New System.Drawing.Size(23, 19)
        Me.Txt_LinkDataID.TabIndex = 35
        Me.Txt_LinkDataID.Visible = False
        '
        'Lbl_Memo
        '
        Me.Lbl_Memo.AutoSize = True
        Me.Lbl_Memo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Memo.Location = New System.Drawing.Point(6, 81)
        Me.Lbl_Memo.Name = "Lbl_Memo"
        Me.Lbl_Memo.Size = New System.Drawing.Size(45, 12)
        Me.Lbl_Memo.TabIndex = 27
        Me.Lbl_Memo.Text = "メモ(&M)："
        '
        'Txt_LastWriteDay
        '
        Me.Txt_LastWriteDay.Location = New System.Drawing.Point(92, 211)
        Me.Txt_LastWriteDay.Name = "Txt_LastWriteDay"
        Me.Txt_LastWriteDay.Size = New System.Drawing.Size(74, 19)
        Me.Txt_LastWriteDay.TabIndex = 34
        '
        'TabHyakkaten01
        '
        Me.TabHyakkaten01.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabHyakkaten01.Controls.Add(Me.NsdG_Hyakaken011)
        Me.TabHyakkaten01.Location = New System.Drawing.Point(4, 22)
        Me.TabHyakkaten01.Name = "TabHyakkaten01"
        Me.TabHyakkaten01.Size = New System.Drawing.Size(539, 361)
        Me.TabHyakkaten01.TabIndex = 3
        Me.TabHyakkaten01.Text = "百貨店[仕入]"
        '
        'NsdG_Hyakaken011
        '
        Me.NsdG_Hyakaken011.Location = New System.Drawing.Point(0, 0)
        Me.NsdG_Hyakaken011.Name = "NsdG_Hyakaken011"
        Me.NsdG_Hyakaken011.Size = New System.Drawing.Size(414, 296)
        Me.NsdG_Hyakaken011.TabIndex = 0
        '
        'TabHyakkatenType2
        '
        Me.TabHyakkatenType2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabHyakkatenType2.Controls.Add(Me.NsdG_Hyakaten021)
        Me.TabHyakkatenType2.Location = New System.Drawing.Point(4, 22)
        Me.TabHyakkatenType2.Name = "TabHyakkatenType2"
        Me.TabHyakkatenType2.Size = New System.Drawing.Size(539, 361)
        Me.TabHyakkatenType2.TabIndex = 4
        Me.TabHyakkatenType2.Text = "百貨店[タイプ用Ⅱ型]"
        '
        'NsdG_Hyakaten021
        '
        Me.NsdG_Hyakaten021.Location = New System.Drawing.Point(0, 0)
        Me.NsdG_Hyakaten021.Name = "NsdG_Hyakaten021"
        Me.NsdG_Hyakaten021.Size = New System.Drawing.Size(417, 293)
        Me.NsdG_Hyakaten021.TabIndex = 0
        '
        'TabKagu
        '
        Me.TabKagu.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabKagu.Controls.Add(Me.NsdG_Kagu1)
        Me.TabKagu.Location = New System.Drawing.Point(4, 22)
        Me.TabKagu.Name = "TabKagu"
        Me.TabKagu.Size = New System.Drawing.Size(539, 361)
        Me.TabKagu.TabIndex = 5
        Me.TabKagu.Text = "家具統一伝票"
        '
        'NsdG_Kagu1
        '
        Me.NsdG_Kagu1.Location = New System.Drawing.Point(0, 0)
        Me.NsdG_Kagu1.Name = "NsdG_Kagu1"
        Me.NsdG_Kagu1.Size = New System.Drawing.Size(413, 242)
        Me.NsdG_Kagu1.TabIndex = 0
        '
        'TabKashi
        '
        Me.TabKashi.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabKashi.Controls.Add(Me.NsdG_Kashi1)
        Me.TabKashi.Location = New System.Drawing.Point(4, 22)
        Me.TabKashi.Name = "TabKashi"
        Me.TabKashi.Size = New System.Drawing.Size(539, 361)
        Me.TabKashi.TabIndex = 6
        Me.TabKashi.Text = "菓子統一伝票"
        '
        'NsdG_Kashi1
        '
        Me.NsdG_Kashi1.Location = New System.Drawing.Point(0, 0)
        Me.NsdG_Kashi1.Name = "NsdG_Kashi1"
        Me.NsdG_Kashi1.Size = New System.Drawing.Size(522, 323)
        Me.NsdG_Kashi1.TabIndex = 0
        '
        'TabGyousai
        '
        Me.TabGyousai.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabGyousai.Controls.Add(Me.NsdG_Gyousai1)
        Me.TabGyousai.Location = New System.Drawing.Point(4, 22)
        Me.TabGyousai.Name = "TabGyousai"
        Me.TabGyousai.Size = New System.Drawing.Size(539, 361)
        Me.TabGyousai.TabIndex = 7
        Me.TabGyousai.Text = "業際統一伝票"
        '
        'NsdG_Gyousai1
        '
        Me.NsdG_Gyousai1.Location = New System.Drawing.Point(0, 0)
        Me.NsdG_Gyousai1.Name = "NsdG_Gyousai1"
        Me.NsdG_Gyousai1.Size = New System.Drawing.Size(414, 222)
        Me.NsdG_Gyousai1.TabIndex = 0
        '
        'TabCType
        '
        Me.TabCType.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabCType.Controls.Add(Me.NsdG_TypeC1)
        Me.TabCType.Location = New System.Drawing.Point(4, 22)
        Me.TabCType.Name = "TabCType"
        Me.TabCType.Size = New System.Drawing.Size(539, 361)
        Me.TabCType.TabIndex = 8
        Me.TabCType.Text = "統一伝票C様式"
        '
        'NsdG_TypeC1
        '
        Me.NsdG_TypeC1.Location = New System.Drawing.Point(0, 0)
        Me.NsdG_TypeC1.Name = "NsdG_TypeC1"
        Me.NsdG_TypeC1.Size = New System.Drawing.Size(412, 231)
        Me.NsdG_TypeC1.TabIndex = 0
        '
        'TabEType
        '
        Me.TabEType.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabEType.Controls.Add(Me.NsdG_TypeE1)
        Me.TabEType.Location = New System.Drawing.Point(4, 22)
        Me.TabEType.Name = "TabEType"
        Me.TabEType.Size = New System.Drawing.Size(539, 361)
        Me.TabEType.TabIndex = 9
        Me.TabEType.Text = "統一伝票E様式"
        '
        'NsdG_TypeE1
        '
        Me.NsdG_TypeE1.Location = New System.Drawing.Point(0, 0)
        Me.NsdG_TypeE1.Name = "NsdG_TypeE1"
        Me.NsdG_TypeE1.Size = New System.Drawing.Size(418, 290)
        Me.NsdG_TypeE1.TabIndex = 0
        '
        'TabSports
        '
        Me.TabSports.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabSports.Controls.Add(Me.NsdG_Sports1)
        Me.TabSports.Location = New System.Drawing.Point(4, 22)
        Me.TabSports.Name = "TabSports"
        Me.TabSports.Size = New System.Drawing.Size(539, 361)
        Me.TabSports.TabIndex = 13
        Me.TabSports.Text = "スポーツ統一伝票"
        '
        'NsdG_Sports1
        '
        Me.NsdG_Sports1.Location = New System.Drawing.Point(3, 3)
        Me.NsdG_Sports1.Name = "NsdG_Sports1"
        Me.NsdG_Sports1.Size = New System.Drawing.Size(412, 341)
        Me.NsdG_Sports1.TabIndex = 0
        '
        'TabTurnaround
        '
        Me.TabTurnaround.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabTurnaround.Controls.Add(Me.NsdG_Turnaround1)
        Me.TabTurnaround.Location = New System.Drawing.Point(4, 22)
        Me.TabTurnaround.Name = "TabTurnaround"
        Me.TabTurnaround.Size = New System.Drawing.Size(539, 361)
        Me.TabTurnaround.TabIndex = 11
        Me.TabTurnaround.Text = "ターンアラウンド用"
        '
        'NsdG_Turnaround1
        '
        Me.NsdG_Turnaround1.Location = New System.Drawing.Point(0, 0)
        Me.NsdG_Turnaround1.Name = "NsdG_Turnaround1"
        Me.NsdG_Turnaround1.Size = New System.Drawing.Size(293, 303)
        Me.NsdG_Turnaround1.TabIndex = 0
        '
        'TabGaldenex
        '
        Me.TabGaldenex.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabGaldenex.Controls.Add(Me.NsdG_GALDENEX1)
        Me.TabGaldenex.Location = New System.Drawing.Point(4, 22)
        Me.TabGaldenex.Name = "TabGaldenex"
        Me.TabGaldenex.Size = New System.Drawing.Size(539, 361)
        Me.TabGaldenex.TabIndex = 12
        Me.TabGaldenex.Text = "ヤマト運輸"
        '
        'NsdG_GALDENEX1
        '
        Me.NsdG_GALDENEX1.Location = New System.Drawing.Point(0, 0)
        Me.NsdG_GALDENEX1.Name = "NsdG_GALDENEX1"
        Me.NsdG_GALDENEX1.Size = New System.Drawing.Size(267, 86)
        Me.NsdG_GALDENEX1.TabIndex = 0
        '
        'TabSagawa
        '
        Me.TabSagawa.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabSagawa.Controls.Add(Me.NsdG_Sagawa1)
        Me.TabSagawa.Location = New System.Drawing.Point(4, 22)
        Me.TabSagawa.Name = "TabSagawa"
        Me.TabSagawa.Size = New System.Drawing.Size(539, 361)
        Me.TabSagawa.TabIndex = 14
        Me.TabSagawa.Text = "佐川急便"
        '
        'NsdG_Sagawa1
        '
        Me.NsdG_Sagawa1.Location = New System.Drawing.Point(0, 0)
        Me.NsdG_Sagawa1.Name = "NsdG_Sagawa1"
        Me.NsdG_Sagawa1.Size = New System.Drawing.Size(354, 244)
        Me.NsdG_Sagawa1.TabIndex = 0
        '
        'TabSeinou
        '
        Me.TabSeinou.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabSeinou.Controls.Add(Me.NsdG_Seinou1)
        Me.TabSeinou.Location = New System.Drawing.Point(4, 22)
        Me.TabSeinou.Name = "TabSeinou"
        Me.TabSeinou.Size = New System.Drawing.Size(539, 361)
        Me.TabSeinou.TabIndex = 15
        Me.TabSeinou.Text = "西濃運輸"
        '
        'NsdG_Seinou1
        '
        Me.NsdG_Seinou1.Location = New System.Drawing.Point(0, 0)
        Me.NsdG_Seinou1.Name = "NsdG_Seinou1"
        Me.NsdG_Seinou1.Size = New System.Drawing.Size(345, 60)
        Me.NsdG_Seinou1.TabIndex = 0
        '
        'TabYuBin
        '
        Me.TabYuBin.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabYuBin.Controls.Add(Me.NsdG_Yubin1)
        Me.TabYuBin.Location = New System.Drawing.Point(4, 22)
        Me.TabYuBin.Name = "TabYuBin"
        Me.TabYuBin.Size = New System.Drawing.Size(539, 361)
        Me.TabYuBin.TabIndex = 16
        Me.TabYuBin.Text = "日本郵便"
        '
        'NsdG_Yubin1
        '
        Me.NsdG_Yubin1.Location = New System.Drawing.Point(0, 0)
        Me.NsdG_Yubin1.Name = "NsdG_Yubin1"
        Me.NsdG_Yubin1.Size = New System.Drawing.Size(290, 311)
        Me.NsdG_Yubin1.TabIndex = 0
        '
        'GB_Main
        '
        Me.GB_Main.Border3D = False
        Me.GB_Main.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Main.BorderColor = System.Drawing.Color.White
        Me.GB_Main.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Main.BorderWidth = 1
        Me.GB_Main.Controls.Add(Me.Lbl_RName)
        Me.GB_Main.Controls.Add(Me.Lbl_EditKind)
        Me.GB_Main.Controls.Add(Me.Lbl_No)
        Me.GB_Main.Controls.Add(Me.Txt_RName)
        Me.GB_Main.Controls.Add(Me.Txt_No)
        Me.GB_Main.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Main.Location = New System.Drawing.Point(5, 123)
        Me.GB_Main.Name = "GB_Main"
        Me.GB_Main.Size = New System.Drawing.Size(548, 74)
        Me.GB_Main.TabIndex = 17
        Me.GB_Main.TabStop = False
        Me.GB_Main.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.BackColor_Only
        '
        'Lbl_RName
        '
        Me.Lbl_RName.AutoSize = True
        Me.Lbl_RName.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_RName.Location = New System.Drawing.Point(2, 52)
        Me.Lbl_RName.Name = "Lbl_RName"
        Me.Lbl_RName.Size = New System.Drawing.Size(75, 12)
        Me.Lbl_RName.TabIndex = 3
        Me.Lbl_RName.Text = "商品略称(&B)："
        '
        'Lbl_EditKind
        '
        Me.Lbl_EditKind.AutoSize = True
        Me.Lbl_EditKind.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_EditKind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_EditKind.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_EditKind.ForeColor = System.Drawing.Color.Blue
        Me.Lbl_EditKind.Location = New System.Drawing.Point(8, 3)
        Me.Lbl_EditKind.Name = "Lbl_EditKind"
        Me.Lbl_EditKind.Size = New System.Drawing.Size(56, 17)
        Me.Lbl_EditKind.TabIndex = 0
        Me.Lbl_EditKind.Text = "Label1"
        Me.Lbl_EditKind.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl_No
        '
        Me.Lbl_No.AutoSize = True
        Me.Lbl_No.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_No.Location = New System.Drawing.Point(2, 27)
        Me.Lbl_No.Name = "Lbl_No"
        Me.Lbl_No.Size = New System.Drawing.Size(63, 12)
        Me.Lbl_No.TabIndex = 1
        Me.Lbl_No.Text = "商品№(&A)："
        '
        'Txt_RName
        '
        Me.Txt_RName.Location = New System.Drawing.Point(96, 49)
        Me.Txt_RName.Name = "Txt_RName"
        Me.Txt_RName.Size = New System.Drawing.Size(347, 19)
        Me.Txt_RName.TabIndex = 4
        '
        'Txt_No
        '
        Me.Txt_No.Location = New System.Drawing.Point(96, 24)
        Me.Txt_No.Name = "Txt_No"
        Me.Txt_No.Size = New System.Drawing.Size(74, 19)
        Me.Txt_No.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.Lbl_WriteCount)
        Me.Panel1.Location = New System.Drawing.Point(-1, 96)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(554, 25)
        Me.Panel1.TabIndex = 20
        '
        'Lbl_WriteCount
        '
        Me.Lbl_WriteCount.AutoSize = True
        Me.Lbl_WriteCount.Location = New System.Drawing.Point(10, 6)
        Me.Lbl_WriteCount.Name = "Lbl_WriteCount"
        Me.Lbl_WriteCount.Size = New System.Drawing.Size(67, 12)
        Me.Lbl_WriteCount.TabIndex = 0
        Me.Lbl_WriteCount.Text = "登録数(n件)"
        '
        'GB_Search
        '
        Me.GB_Search.Border3D = False
        Me.GB_Search.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Search.BorderColor = System.Drawing.Color.White
        Me.GB_Search.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Search.BorderWidth = 1
        Me.GB_Search.Controls.Add(Me.P_Search)
        Me.GB_Search.Controls.Add(Me.Txt_Search05)
        Me.GB_Search.Controls.Add(Me.Txt_Search04)
        Me.GB_Search.Controls.Add(Me.Txt_Search03)
        Me.GB_Search.Controls.Add(Me.Txt_Search02)
        Me.GB_Search.Controls.Add(Me.Cmb_SearchKeyName)
        Me.GB_Search.Controls.Add(Me.Txt_Search01)
        Me.GB_Search.Controls.Add(Me.Btn_HelpList)
        Me.GB_Search.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Search.Location = New System.Drawing.Point(5, 30)
        Me.GB_Search.Name = "GB_Search"
        Me.GB_Search.Size = New System.Drawing.Size(548, 63)
        Me.GB_Search.TabIndex = 19
        Me.GB_Search.TabStop = False
        Me.GB_Search.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.BackColor_Only
        '
        'P_Search
        '
        Me.P_Search.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.P_Search.Controls.Add(Me.P_NUD)
        Me.P_Search.Controls.Add(Me.Btn_FirstData)
        Me.P_Search.Controls.Add(Me.Btn_NextData)
        Me.P_Search.Controls.Add(Me.Btn_BeforeData)
        Me.P_Search.Controls.Add(Me.Lbl_MaxDataCount)
        Me.P_Search.Controls.Add(Me.Btn_LastData)
        Me.P_Search.Location = New System.Drawing.Point(150, 37)
        Me.P_Search.Name = "P_Search"
        Me.P_Search.Size = New System.Drawing.Size(392, 20)
        Me.P_Search.TabIndex = 3
        '
        'P_NUD
        '
        Me.P_NUD.Controls.Add(Me.NUD_DispData)
        Me.P_NUD.Location = New System.Drawing.Point(120, 1)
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
        Me.Btn_NextData.ForeColor = System.Drawing.Color.Black
        Me.Btn_NextData.Location = New System.Drawing.Point(265, 0)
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
        Me.Lbl_MaxDataCount.Location = New System.Drawing.Point(201, 3)
        Me.Lbl_MaxDataCount.Name = "Lbl_MaxDataCount"
        Me.Lbl_MaxDataCount.Size = New System.Drawing.Size(78, 14)
        Me.Lbl_MaxDataCount.TabIndex = 3
        Me.Lbl_MaxDataCount.Text = "/999999"
        '
        'Btn_LastData
        '
        Me.Btn_LastData.ForeColor = System.Drawing.Color.Black
        Me.Btn_LastData.Location = New System.Drawing.Point(315, 0)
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
        Me.Txt_Search04.HideSelection = False
        Me.Txt_Search04.Location = New System.Drawing.Point(617, 65)
        Me.Txt_Search04.Name = "Txt_Search04"
        Me.Txt_Search04.Size = New System.Drawing.Size(260, 19)
        Me.Txt_Search04.TabIndex = 33
        '
        'Txt_Search03
        '
        Me.Txt_Search03.HideSelection = False
        Me.Txt_Search03.Location = New System.Drawing.Point(675, 37)
        Me.Txt_Search03.Name = "Txt_Search03"
        Me.Txt_Search03.Size = New System.Drawing.Size(260, 19)
        Me.Txt_Search03.TabIndex = 32
        '
        'Txt_Search02
        '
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
        Me.Txt_Search01.Location = New System.Drawing.Point(150, 16)
        Me.Txt_Search01.Name = "Txt_Search01"
        Me.Txt_Search01.Size = New System.Drawing.Size(374, 19)
        Me.Txt_Search01.TabIndex = 0
        '
        'Btn_HelpList
        '
        Me.Btn_HelpList.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_HelpList.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_HelpList.Location = New System.Drawing.Point(525, 16)
        Me.Btn_HelpList.Name = "Btn_HelpList"
        Me.Btn_HelpList.Size = New System.Drawing.Size(17, 18)
        Me.Btn_HelpList.TabIndex = 1
        Me.Btn_HelpList.TabStop = False
        Me.Btn_HelpList.UseVisualStyleBackColor = False
        '
        'P_KeyInfo
        '
        Me.P_KeyInfo.Location = New System.Drawing.Point(5, 593)
        Me.P_KeyInfo.Name = "P_KeyInfo"
        Me.P_KeyInfo.Size = New System.Drawing.Size(548, 38)
        Me.P_KeyInfo.TabIndex = 21
        '
        'SFrm_GoodsMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(559, 657)
        Me.Controls.Add(Me.P_KeyInfo)
        Me.Controls.Add(Me.Tab_Goods)
        Me.Controls.Add(Me.GB_Main)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GB_Search)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "SFrm_GoodsMain"
        Me.Text = "商品台帳登録"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Tab_Goods.ResumeLayout(False)
        Me.TabCommon.ResumeLayout(False)
        Me.TabCommon.PerformLayout()
        Me.P_Tax.ResumeLayout(False)
        Me.P_Tax.PerformLayout()
        Me.GB_Tanka.ResumeLayout(False)
        Me.GB_Tanka.PerformLayout()
        Me.TabCommonOther.ResumeLayout(False)
        Me.TabCommonOther.PerformLayout()
        Me.TabHyakkaten01.ResumeLayout(False)
        Me.TabHyakkatenType2.ResumeLayout(False)
        Me.TabKagu.ResumeLayout(False)
        Me.TabKashi.ResumeLayout(False)
        Me.TabGyousai.ResumeLayout(False)
        Me.TabCType.ResumeLayout(False)
        Me.TabEType.ResumeLayout(False)
        Me.TabSports.ResumeLayout(False)
        Me.TabTurnaround.ResumeLayout(False)
        Me.TabGaldenex.ResumeLayout(False)
        Me.TabSagawa.ResumeLayout(False)
        Me.TabSeinou.ResumeLayout(False)
        Me.TabYuBin.ResumeLayout(False)
        Me.GB_Main.ResumeLayout(False)
        Me.GB_Main.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GB_Search.ResumeLayout(False)
        Me.GB_Search.PerformLayout()
        Me.P_Search.ResumeLayout(False)
        Me.P_NUD.ResumeLayout(False)
        CType(Me.NUD_DispData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
