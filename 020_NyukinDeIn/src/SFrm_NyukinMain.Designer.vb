Partial Class SFrm_NyukinMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SFrm_NyukinMain))
        Me.Lbl_DenpyouNo = New System.Windows.Forms.Label
        Me.Txt_JisyaDenpyouNo = New System.Windows.Forms.TextBox
        Me.Lbl_NCustomer = New System.Windows.Forms.Label
        Me.Txt_NCustomer = New System.Windows.Forms.TextBox
        Me.Txt_N_Name = New System.Windows.Forms.TextBox
        Me.Txt_Memo = New System.Windows.Forms.TextBox
        Me.File_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_Write = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_New = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_Print = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_Delete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.TSMI_End = New System.Windows.Forms.ToolStripMenuItem
        Me.EditMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.Row_ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.RowAdd_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RowDelete_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Page_ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.PageAdd_ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.PageDelete_ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RowPage_ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.AddItem_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddBarcode_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddString_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddNo_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetItem_ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteItem_ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.Point_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PointList_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.PointListLeftOrRight_ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Left_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Right_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_Visible = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_InputTxtSize = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_InputTxtSize_01 = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_InputTxtSize_02 = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_InputTxtSize_03 = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_InputTxtSize_04 = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_InputTxtSize_05 = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_InputTxtSize_06 = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_DispColor = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.TSMI_DispSize = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_Size_Normal = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_Size_Middle = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_Size_Large = New System.Windows.Forms.ToolStripMenuItem
        Me.Tool_ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_SettingFileList = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.TSMI_ReadDataStructure = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.TSMI_PrintLayout = New System.Windows.Forms.ToolStripMenuItem
        Me.TSMI_SerPrinter = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.TSMI_Option = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.HELP_ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.TSMI_Used_Move = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.HPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.GB_Search = New SyneLin.NSDGroupBox
        Me.Txt_Search05 = New System.Windows.Forms.TextBox
        Me.Txt_Search04 = New System.Windows.Forms.TextBox
        Me.Txt_Search03 = New System.Windows.Forms.TextBox
        Me.Txt_Search02 = New System.Windows.Forms.TextBox
        Me.P_Search = New System.Windows.Forms.Panel
        Me.P_NUD = New System.Windows.Forms.Panel
        Me.NUD_DispData = New System.Windows.Forms.NumericUpDown
        Me.Btn_FirstData = New System.Windows.Forms.Button
        Me.Btn_NextData = New System.Windows.Forms.Button
        Me.Btn_BeforeData = New System.Windows.Forms.Button
        Me.Lbl_MaxDataCount = New System.Windows.Forms.Label
        Me.Btn_LastData = New System.Windows.Forms.Button
        Me.Cmb_SearchKeyName = New System.Windows.Forms.ComboBox
        Me.Txt_Search01 = New System.Windows.Forms.TextBox
        Me.Btn_HelpList = New System.Windows.Forms.Button
        Me.Lbl_M_Memo = New System.Windows.Forms.Label
        Me.Lbl_M_TegataDay = New System.Windows.Forms.Label
        Me.Lbl_M_Money = New System.Windows.Forms.Label
        Me.Lbl_M_Kbn = New System.Windows.Forms.Label
        Me.Lbl_GyouNo = New System.Windows.Forms.Label
        Me.P_Meisai = New System.Windows.Forms.Panel
        Me.Txt_TantousyaName = New System.Windows.Forms.TextBox
        Me.Txt_H_MeisaiID = New System.Windows.Forms.TextBox
        Me.Txt_H_TotalMoney = New System.Windows.Forms.TextBox
        Me.Btn_Write_Tantousya = New System.Windows.Forms.Button
        Me.Btn_Help_Tantousya = New System.Windows.Forms.Button
        Me.Lbl_Tantousya = New System.Windows.Forms.Label
        Me.Txt_H_WriteDate = New System.Windows.Forms.TextBox
        Me.Txt_Tantousya = New System.Windows.Forms.TextBox
        Me.Lbl_Memo = New System.Windows.Forms.Label
        Me.Btn_Help_NyukinPDay = New System.Windows.Forms.Button
        Me.Txt_NyukinPDay = New System.Windows.Forms.TextBox
        Me.Lbl_NyukinPDay = New System.Windows.Forms.Label
        Me.Btn_Help_NyukinDay = New System.Windows.Forms.Button
        Me.Txt_NyukinDay = New System.Windows.Forms.TextBox
        Me.Lbl_NyukinDay = New System.Windows.Forms.Label
        Me.Btn_Write_NCustomer = New System.Windows.Forms.Button
        Me.Btn_Help_NCustomer = New System.Windows.Forms.Button
        Me.GB_SaikenInfo = New System.Windows.Forms.GroupBox
        Me.Lbl_SaikenMsg = New System.Windows.Forms.Label
        Me.Lbl_Saiken07_Kin = New System.Windows.Forms.Label
        Me.Lbl_Saiken06_Kin = New System.Windows.Forms.Label
        Me.Lbl_Saiken05_Kin = New System.Windows.Forms.Label
        Me.Lbl_Saiken04_Kin = New System.Windows.Forms.Label
        Me.Lbl_Saiken03_Kin = New System.Windows.Forms.Label
        Me.Lbl_Saiken02_Kin = New System.Windows.Forms.Label
        Me.Lbl_Saiken01_Kin = New System.Windows.Forms.Label
        Me.Lbl_Saiken07 = New System.Windows.Forms.Label
        Me.Lbl_Saiken06 = New System.Windows.Forms.Label
        Me.Lbl_Saiken05 = New System.Windows.Forms.Label
        Me.Lbl_Saiken04 = New System.Windows.Forms.Label
        Me.Lbl_Saiken03 = New System.Windows.Forms.Label
        Me.Lbl_Saiken02 = New System.Windows.Forms.Label
        Me.Lbl_Saiken01 = New System.Windows.Forms.Label
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Btn_End = New System.Windows.Forms.Button
        Me.Btn_Write = New System.Windows.Forms.Button
        Me.Btn_New = New System.Windows.Forms.Button
        Me.Cmb_DenpyouKind = New System.Windows.Forms.ComboBox
        Me.Lbl_EditKind = New System.Windows.Forms.Label
        Me.P_Total = New System.Windows.Forms.Panel
        Me.Lbl_TotalKin = New System.Windows.Forms.Label
        Me.Lbl_Total = New System.Windows.Forms.Label
        Me.P_KeyInfo = New System.Windows.Forms.Panel
        Me.GB_Denpyou = New SyneLin.NSDGroupBox
        Me.GB_Customer = New SyneLin.NSDGroupBox
        Me.GB_Meisai = New SyneLin.NSDGroupBox
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.GB_Search.SuspendLayout()
        Me.P_Search.SuspendLayout()
        Me.P_NUD.SuspendLayout()
        CType(Me.NUD_DispData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB_SaikenInfo.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.P_Total.SuspendLayout()
        Me.GB_Denpyou.SuspendLayout()
        Me.GB_Customer.SuspendLayout()
        Me.GB_Meisai.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lbl_DenpyouNo
        '
        Me.Lbl_DenpyouNo.AutoSize = True
        Me.Lbl_DenpyouNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_DenpyouNo.Location = New System.Drawing.Point(85, 10)
        Me.Lbl_DenpyouNo.Name = "Lbl_DenpyouNo"
        Me.Lbl_DenpyouNo.Size = New System.Drawing.Size(47, 12)
        Me.Lbl_DenpyouNo.TabIndex = 0
        Me.Lbl_DenpyouNo.Text = "伝票№："
        '
        'Txt_JisyaDenpyouNo
        '
        Me.Txt_JisyaDenpyouNo.Location = New System.Drawing.Point(138, 7)
        Me.Txt_JisyaDenpyouNo.Name = "Txt_JisyaDenpyouNo"
        Me.Txt_JisyaDenpyouNo.Size = New System.Drawing.Size(69, 19)
        Me.Txt_JisyaDenpyouNo.TabIndex = 1
        Me.Txt_JisyaDenpyouNo.Text = "999999999"
        '
        'Lbl_NCustomer
        '
        Me.Lbl_NCustomer.AutoSize = True
        Me.Lbl_NCustomer.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_NCustomer.Location = New System.Drawing.Point(16, 35)
        Me.Lbl_NCustomer.Name = "Lbl_NCustomer"
        Me.Lbl_NCustomer.Size = New System.Drawing.Size(47, 12)
        Me.Lbl_NCustomer.TabIndex = 2
        Me.Lbl_NCustomer.Text = "入金先："
        '
        'Txt_NCustomer
        '
        Me.Txt_NCustomer.Location = New System.Drawing.Point(69, 32)
        Me.Txt_NCustomer.Name = "Txt_NCustomer"
        Me.Txt_NCustomer.Size = New System.Drawing.Size(69, 19)
        Me.Txt_NCustomer.TabIndex = 3
        '
        'Txt_N_Name
        '
        Me.Txt_N_Name.Location = New System.Drawing.Point(185, 32)
        Me.Txt_N_Name.Name = "Txt_N_Name"
        Me.Txt_N_Name.Size = New System.Drawing.Size(547, 19)
        Me.Txt_N_Name.TabIndex = 4
        '
        'Txt_Memo
        '
        Me.Txt_Memo.Location = New System.Drawing.Point(69, 82)
        Me.Txt_Memo.Name = "Txt_Memo"
        Me.Txt_Memo.Size = New System.Drawing.Size(663, 19)
        Me.Txt_Memo.TabIndex = 5
        '
        'File_ToolStripMenuItem
        '
        Me.File_ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_Write, Me.TSMI_New, Me.TSMI_Print, Me.TSMI_Delete, Me.ToolStripSeparator2, Me.TSMI_End})
        Me.File_ToolStripMenuItem.Name = "File_ToolStripMenuItem"
        Me.File_ToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.File_ToolStripMenuItem.Text = "ファイル(&F)"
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
        'TSMI_Print
        '
        Me.TSMI_Print.Enabled = False
        Me.TSMI_Print.Name = "TSMI_Print"
        Me.TSMI_Print.Size = New System.Drawing.Size(117, 22)
        Me.TSMI_Print.Text = "印刷(&P)"
        Me.TSMI_Print.Visible = False
        '
        'TSMI_Delete
        '
        Me.TSMI_Delete.Name = "TSMI_Delete"
        Me.TSMI_Delete.Size = New System.Drawing.Size(117, 22)
        Me.TSMI_Delete.Text = "削除(&D)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(114, 6)
        '
        'TSMI_End
        '
        Me.TSMI_End.Name = "TSMI_End"
        Me.TSMI_End.Size = New System.Drawing.Size(117, 22)
        Me.TSMI_End.Text = "終了(&X)"
        '
        'EditMenu
        '
        Me.EditMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Row_ToolStripMenuItem3, Me.Page_ToolStripMenuItem3, Me.RowPage_ToolStripSeparator1, Me.AddItem_ToolStripMenuItem, Me.SetItem_ToolStripMenuItem3, Me.DeleteItem_ToolStripMenuItem4, Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem, Me.ToolStripSeparator6, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.ToolStripSeparator7, Me.SelectAllToolStripMenuItem})
        Me.EditMenu.Enabled = False
        Me.EditMenu.Name = "EditMenu"
        Me.EditMenu.Size = New System.Drawing.Size(57, 20)
        Me.EditMenu.Text = "編集(&E)"
        Me.EditMenu.Visible = False
        '
        'Row_ToolStripMenuItem3
        '
        Me.Row_ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RowAdd_ToolStripMenuItem, Me.RowDelete_ToolStripMenuItem})
        Me.Row_ToolStripMenuItem3.Name = "Row_ToolStripMenuItem3"
        Me.Row_ToolStripMenuItem3.Size = New System.Drawing.Size(189, 22)
        Me.Row_ToolStripMenuItem3.Text = "データ"
        '
        'RowAdd_ToolStripMenuItem
        '
        Me.RowAdd_ToolStripMenuItem.Name = "RowAdd_ToolStripMenuItem"
        Me.RowAdd_ToolStripMenuItem.Size = New System.Drawing.Size(98, 22)
        Me.RowAdd_ToolStripMenuItem.Text = "挿入"
        '
        'RowDelete_ToolStripMenuItem
        '
        Me.RowDelete_ToolStripMenuItem.Name = "RowDelete_ToolStripMenuItem"
        Me.RowDelete_ToolStripMenuItem.Size = New System.Drawing.Size(98, 22)
        Me.RowDelete_ToolStripMenuItem.Text = "削除"
        '
        'Page_ToolStripMenuItem3
        '
        Me.Page_ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PageAdd_ToolStripMenuItem1, Me.PageDelete_ToolStripMenuItem1})
        Me.Page_ToolStripMenuItem3.Name = "Page_ToolStripMenuItem3"
        Me.Page_ToolStripMenuItem3.Size = New System.Drawing.Size(189, 22)
        Me.Page_ToolStripMenuItem3.Text = "ページ"
        '
        'PageAdd_ToolStripMenuItem1
        '
        Me.PageAdd_ToolStripMenuItem1.Name = "PageAdd_ToolStripMenuItem1"
        Me.PageAdd_ToolStripMenuItem1.Size = New System.Drawing.Size(98, 22)
        Me.PageAdd_ToolStripMenuItem1.Text = "追加"
        '
        'PageDelete_ToolStripMenuItem1
        '
        Me.PageDelete_ToolStripMenuItem1.Name = "PageDelete_ToolStripMenuItem1"
        Me.PageDelete_ToolStripMenuItem1.Size = New System.Drawing.Size(98, 22)
        Me.PageDelete_ToolStripMenuItem1.Text = "削除"
        '
        'RowPage_ToolStripSeparator1
        '
        Me.RowPage_ToolStripSeparator1.Name = "RowPage_ToolStripSeparator1"
        Me.RowPage_ToolStripSeparator1.Size = New System.Drawing.Size(186, 6)
        '
        'AddItem_ToolStripMenuItem
        '
        Me.AddItem_ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddBarcode_ToolStripMenuItem, Me.AddString_ToolStripMenuItem, Me.AddNo_ToolStripMenuItem})
        Me.AddItem_ToolStripMenuItem.Name = "AddItem_ToolStripMenuItem"
        Me.AddItem_ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.AddItem_ToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.AddItem_ToolStripMenuItem.Text = "項目の追加(&A)"
        '
        'AddBarcode_ToolStripMenuItem
        '
        Me.AddBarcode_ToolStripMenuItem.Name = "AddBarcode_ToolStripMenuItem"
        Me.AddBarcode_ToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.AddBarcode_ToolStripMenuItem.Text = "バーコードの追加(&B)"
        '
        'AddString_ToolStripMenuItem
        '
        Me.AddString_ToolStripMenuItem.Name = "AddString_ToolStripMenuItem"
        Me.AddString_ToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.AddString_ToolStripMenuItem.Text = "文字の追加(&S)"
        '
        'AddNo_ToolStripMenuItem
        '
        Me.AddNo_ToolStripMenuItem.Name = "AddNo_ToolStripMenuItem"
        Me.AddNo_ToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.AddNo_ToolStripMenuItem.Text = "番号の追加(&N)"
        '
        'SetItem_ToolStripMenuItem3
        '
        Me.SetItem_ToolStripMenuItem3.Enabled = False
        Me.SetItem_ToolStripMenuItem3.Name = "SetItem_ToolStripMenuItem3"
        Me.SetItem_ToolStripMenuItem3.Size = New System.Drawing.Size(189, 22)
        Me.SetItem_ToolStripMenuItem3.Text = "項目の設定(&S)"
        '
        'DeleteItem_ToolStripMenuItem4
        '
        Me.DeleteItem_ToolStripMenuItem4.Enabled = False
        Me.DeleteItem_ToolStripMenuItem4.Name = "DeleteItem_ToolStripMenuItem4"
        Me.DeleteItem_ToolStripMenuItem4.Size = New System.Drawing.Size(189, 22)
        Me.DeleteItem_ToolStripMenuItem4.Text = "項目の削除(&D)"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Image = CType(resources.GetObject("UndoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UndoToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.UndoToolStripMenuItem.Text = "元に戻す(&U)"
        Me.UndoToolStripMenuItem.Visible = False
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Image = CType(resources.GetObject("RedoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RedoToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.RedoToolStripMenuItem.Text = "やり直し(&R)"
        Me.RedoToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(186, 6)
        Me.ToolStripSeparator6.Visible = False
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Image = CType(resources.GetObject("CutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CutToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.CutToolStripMenuItem.Text = "切り取り(&T)"
        Me.CutToolStripMenuItem.Visible = False
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.CopyToolStripMenuItem.Text = "コピー(&C)"
        Me.CopyToolStripMenuItem.Visible = False
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Image = CType(resources.GetObject("PasteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.PasteToolStripMenuItem.Text = "貼り付け(&P)"
        Me.PasteToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(186, 6)
        Me.ToolStripSeparator7.Visible = False
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Enabled = False
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.SelectAllToolStripMenuItem.Text = "すべて選択(&A)"
        Me.SelectAllToolStripMenuItem.Visible = False
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Point_ToolStripMenuItem, Me.PointList_ToolStripMenuItem, Me.ToolStripSeparator10, Me.PointListLeftOrRight_ToolStripMenuItem1, Me.ToolStripSeparator15, Me.ToolBarToolStripMenuItem, Me.StatusBarToolStripMenuItem})
        Me.ViewMenu.Enabled = False
        Me.ViewMenu.Name = "ViewMenu"
        Me.ViewMenu.Size = New System.Drawing.Size(58, 20)
        Me.ViewMenu.Text = "表示(&V)"
        Me.ViewMenu.Visible = False
        '
        'Point_ToolStripMenuItem
        '
        Me.Point_ToolStripMenuItem.Name = "Point_ToolStripMenuItem"
        Me.Point_ToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.Point_ToolStripMenuItem.Text = "グループ表示設定(P)"
        '
        'PointList_ToolStripMenuItem
        '
        Me.PointList_ToolStripMenuItem.Name = "PointList_ToolStripMenuItem"
        Me.PointList_ToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.PointList_ToolStripMenuItem.Text = "ポイントリストをグループ化(&G)"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(205, 6)
        '
        'PointListLeftOrRight_ToolStripMenuItem1
        '
        Me.PointListLeftOrRight_ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Left_ToolStripMenuItem, Me.Right_ToolStripMenuItem})
        Me.PointListLeftOrRight_ToolStripMenuItem1.Name = "PointListLeftOrRight_ToolStripMenuItem1"
        Me.PointListLeftOrRight_ToolStripMenuItem1.Size = New System.Drawing.Size(208, 22)
        Me.PointListLeftOrRight_ToolStripMenuItem1.Text = "ポイントリストの表示位置"
        '
        'Left_ToolStripMenuItem
        '
        Me.Left_ToolStripMenuItem.Name = "Left_ToolStripMenuItem"
        Me.Left_ToolStripMenuItem.Size = New System.Drawing.Size(86, 22)
        Me.Left_ToolStripMenuItem.Text = "左"
        '
        'Right_ToolStripMenuItem
        '
        Me.Right_ToolStripMenuItem.Name = "Right_ToolStripMenuItem"
        Me.Right_ToolStripMenuItem.Size = New System.Drawing.Size(86, 22)
        Me.Right_ToolStripMenuItem.Text = "右"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(205, 6)
        '
        'ToolBarToolStripMenuItem
        '
        Me.ToolBarToolStripMenuItem.Checked = True
        Me.ToolBarToolStripMenuItem.CheckOnClick = True
        Me.ToolBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarToolStripMenuItem.Name = "ToolBarToolStripMenuItem"
        Me.ToolBarToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ToolBarToolStripMenuItem.Text = "ツール バー(&T)"
        Me.ToolBarToolStripMenuItem.Visible = False
        '
        'StatusBarToolStripMenuItem
        '
        Me.StatusBarToolStripMenuItem.Checked = True
        Me.StatusBarToolStripMenuItem.CheckOnClick = True
        Me.StatusBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StatusBarToolStripMenuItem.Name = "StatusBarToolStripMenuItem"
        Me.StatusBarToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.StatusBarToolStripMenuItem.Text = "ステータス バー(&S)"
        '
        'TSMI_Visible
        '
        Me.TSMI_Visible.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_InputTxtSize, Me.TSMI_DispColor, Me.ToolStripSeparator1, Me.TSMI_DispSize})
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(179, 6)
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
        'Tool_ToolStripMenuItem1
        '
        Me.Tool_ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_SettingFileList, Me.ToolStripSeparator3, Me.TSMI_ReadDataStructure, Me.ToolStripSeparator4, Me.TSMI_PrintLayout, Me.TSMI_SerPrinter, Me.ToolStripSeparator5, Me.TSMI_Option})
        Me.Tool_ToolStripMenuItem1.Name = "Tool_ToolStripMenuItem1"
        Me.Tool_ToolStripMenuItem1.Size = New System.Drawing.Size(60, 20)
        Me.Tool_ToolStripMenuItem1.Text = "ツール(&T)"
        Me.Tool_ToolStripMenuItem1.Visible = False
        '
        'TSMI_SettingFileList
        '
        Me.TSMI_SettingFileList.Enabled = False
        Me.TSMI_SettingFileList.Name = "TSMI_SettingFileList"
        Me.TSMI_SettingFileList.Size = New System.Drawing.Size(205, 22)
        Me.TSMI_SettingFileList.Text = "設定ファイルリストの設定(&S)"
        Me.TSMI_SettingFileList.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(202, 6)
        Me.ToolStripSeparator3.Visible = False
        '
        'TSMI_ReadDataStructure
        '
        Me.TSMI_ReadDataStructure.Enabled = False
        Me.TSMI_ReadDataStructure.Name = "TSMI_ReadDataStructure"
        Me.TSMI_ReadDataStructure.Size = New System.Drawing.Size(205, 22)
        Me.TSMI_ReadDataStructure.Text = "読込データ構造設定(&D)"
        Me.TSMI_ReadDataStructure.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(202, 6)
        Me.ToolStripSeparator4.Visible = False
        '
        'TSMI_PrintLayout
        '
        Me.TSMI_PrintLayout.Name = "TSMI_PrintLayout"
        Me.TSMI_PrintLayout.Size = New System.Drawing.Size(205, 22)
        Me.TSMI_PrintLayout.Text = "レイアウト設定(&L)"
        '
        'TSMI_SerPrinter
        '
        Me.TSMI_SerPrinter.Name = "TSMI_SerPrinter"
        Me.TSMI_SerPrinter.Size = New System.Drawing.Size(205, 22)
        Me.TSMI_SerPrinter.Text = "印刷設定(&P)"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(202, 6)
        '
        'TSMI_Option
        '
        Me.TSMI_Option.Name = "TSMI_Option"
        Me.TSMI_Option.Size = New System.Drawing.Size(205, 22)
        Me.TSMI_Option.Text = "オプション(&O)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HELP_ContentsToolStripMenuItem, Me.ToolStripSeparator11, Me.TSMI_Used_Move, Me.ToolStripSeparator9, Me.HPToolStripMenuItem, Me.ToolStripSeparator8, Me.ToolStripMenuItem2})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(65, 20)
        Me.ToolStripMenuItem1.Text = "ヘルプ(&H)"
        '
        'HELP_ContentsToolStripMenuItem
        '
        Me.HELP_ContentsToolStripMenuItem.Name = "HELP_ContentsToolStripMenuItem"
        Me.HELP_ContentsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.HELP_ContentsToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.HELP_ContentsToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(238, 6)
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
        'HPToolStripMenuItem
        '
        Me.HPToolStripMenuItem.Image = CType(resources.GetObject("HPToolStripMenuItem.Image"), System.Drawing.Image)
        Me.HPToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.HPToolStripMenuItem.Name = "HPToolStripMenuItem"
        Me.HPToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.HPToolStripMenuItem.Text = "seltarioのホームページ(&N)"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(238, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem2.Text = "バージョン情報(&A)..."
        '
        'GB_Search
        '
        Me.GB_Search.Border3D = False
        Me.GB_Search.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Search.BorderColor = System.Drawing.Color.White
        Me.GB_Search.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Search.BorderWidth = 1
        Me.GB_Search.Controls.Add(Me.Txt_Search05)
        Me.GB_Search.Controls.Add(Me.Txt_Search04)
        Me.GB_Search.Controls.Add(Me.Txt_Search03)
        Me.GB_Search.Controls.Add(Me.Txt_Search02)
        Me.GB_Search.Controls.Add(Me.P_Search)
        Me.GB_Search.Controls.Add(Me.Cmb_SearchKeyName)
        Me.GB_Search.Controls.Add(Me.Txt_Search01)
        Me.GB_Search.Controls.Add(Me.Btn_HelpList)
        Me.GB_Search.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Search.Location = New System.Drawing.Point(12, 29)
        Me.GB_Search.Name = "GB_Search"
        Me.GB_Search.Size = New System.Drawing.Size(766, 50)
        Me.GB_Search.TabIndex = 26
        Me.GB_Search.TabStop = False
        Me.GB_Search.TextBackStyle = SyneLin.CYRIBEXGroupBox.CYRIBEXGroupBox_TextBackStyle.Shadow
        '
        'Txt_Search05
        '
        Me.Txt_Search05.Enabled = False
        Me.Txt_Search05.HideSelection = False
        Me.Txt_Search05.Location = New System.Drawing.Point(810, 98)
        Me.Txt_Search05.Name = "Txt_Search05"
        Me.Txt_Search05.Size = New System.Drawing.Size(260, 19)
        Me.Txt_Search05.TabIndex = 38
        Me.Txt_Search05.Visible = False
        '
        'Txt_Search04
        '
        Me.Txt_Search04.Enabled = False
        Me.Txt_Search04.HideSelection = False
        Me.Txt_Search04.Location = New System.Drawing.Point(810, 73)
        Me.Txt_Search04.Name = "Txt_Search04"
        Me.Txt_Search04.Size = New System.Drawing.Size(260, 19)
        Me.Txt_Search04.TabIndex = 37
        Me.Txt_Search04.Visible = False
        '
        'Txt_Search03
        '
        Me.Txt_Search03.Enabled = False
        Me.Txt_Search03.HideSelection = False
        Me.Txt_Search03.Location = New System.Drawing.Point(810, 48)
        Me.Txt_Search03.Name = "Txt_Search03"
        Me.Txt_Search03.Size = New System.Drawing.Size(260, 19)
        Me.Txt_Search03.TabIndex = 36
        Me.Txt_Search03.Visible = False
        '
        'Txt_Search02
        '
        Me.Txt_Search02.Enabled = False
        Me.Txt_Search02.HideSelection = False
        Me.Txt_Search02.Location = New System.Drawing.Point(810, 27)
        Me.Txt_Search02.Name = "Txt_Search02"
        Me.Txt_Search02.Size = New System.Drawing.Size(260, 19)
        Me.Txt_Search02.TabIndex = 35
        Me.Txt_Search02.Visible = False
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
        Me.P_Search.Location = New System.Drawing.Point(158, 26)
        Me.P_Search.Name = "P_Search"
        Me.P_Search.Size = New System.Drawing.Size(574, 20)
        Me.P_Search.TabIndex = 6
        '
        'P_NUD
        '
        Me.P_NUD.Controls.Add(Me.NUD_DispData)
        Me.P_NUD.Location = New System.Drawing.Point(111, 1)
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
        Me.NUD_DispData.TabIndex = 3
        Me.NUD_DispData.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Btn_FirstData
        '
        Me.Btn_FirstData.ForeColor = System.Drawing.Color.Black
        Me.Btn_FirstData.Location = New System.Drawing.Point(1, 0)
        Me.Btn_FirstData.Name = "Btn_FirstData"
        Me.Btn_FirstData.Size = New System.Drawing.Size(56, 19)
        Me.Btn_FirstData.TabIndex = 1
        Me.Btn_FirstData.Text = "|<先頭"
        Me.Btn_FirstData.UseVisualStyleBackColor = True
        '
        'Btn_NextData
        '
        Me.Btn_NextData.ForeColor = System.Drawing.Color.Black
        Me.Btn_NextData.Location = New System.Drawing.Point(296, 0)
        Me.Btn_NextData.Name = "Btn_NextData"
        Me.Btn_NextData.Size = New System.Drawing.Size(47, 19)
        Me.Btn_NextData.TabIndex = 5
        Me.Btn_NextData.Text = "次へ>"
        Me.Btn_NextData.UseVisualStyleBackColor = True
        '
        'Btn_BeforeData
        '
        Me.Btn_BeforeData.ForeColor = System.Drawing.Color.Black
        Me.Btn_BeforeData.Location = New System.Drawing.Point(59, 0)
        Me.Btn_BeforeData.Name = "Btn_BeforeData"
        Me.Btn_BeforeData.Size = New System.Drawing.Size(48, 19)
        Me.Btn_BeforeData.TabIndex = 2
        Me.Btn_BeforeData.Text = "<前へ"
        Me.Btn_BeforeData.UseVisualStyleBackColor = True
        '
        'Lbl_MaxDataCount
        '
        Me.Lbl_MaxDataCount.ForeColor = System.Drawing.Color.Black
        Me.Lbl_MaxDataCount.Location = New System.Drawing.Point(192, 3)
        Me.Lbl_MaxDataCount.Name = "Lbl_MaxDataCount"
        Me.Lbl_MaxDataCount.Size = New System.Drawing.Size(78, 14)
        Me.Lbl_MaxDataCount.TabIndex = 4
        Me.Lbl_MaxDataCount.Text = "/999999"
        '
        'Btn_LastData
        '
        Me.Btn_LastData.ForeColor = System.Drawing.Color.Black
        Me.Btn_LastData.Location = New System.Drawing.Point(346, 0)
        Me.Btn_LastData.Name = "Btn_LastData"
        Me.Btn_LastData.Size = New System.Drawing.Size(53, 19)
        Me.Btn_LastData.TabIndex = 0
        Me.Btn_LastData.Text = "最終>|"
        Me.Btn_LastData.UseVisualStyleBackColor = True
        '
        'Cmb_SearchKeyName
        '
        Me.Cmb_SearchKeyName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_SearchKeyName.FormattingEnabled = True
        Me.Cmb_SearchKeyName.Location = New System.Drawing.Point(14, 7)
        Me.Cmb_SearchKeyName.Name = "Cmb_SearchKeyName"
        Me.Cmb_SearchKeyName.Size = New System.Drawing.Size(138, 20)
        Me.Cmb_SearchKeyName.TabIndex = 5
        '
        'Txt_Search01
        '
        Me.Txt_Search01.Location = New System.Drawing.Point(158, 7)
        Me.Txt_Search01.Name = "Txt_Search01"
        Me.Txt_Search01.Size = New System.Drawing.Size(574, 19)
        Me.Txt_Search01.TabIndex = 3
        '
        'Btn_HelpList
        '
        Me.Btn_HelpList.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_HelpList.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_HelpList.Location = New System.Drawing.Point(738, 7)
        Me.Btn_HelpList.Name = "Btn_HelpList"
        Me.Btn_HelpList.Size = New System.Drawing.Size(17, 18)
        Me.Btn_HelpList.TabIndex = 4
        Me.Btn_HelpList.TabStop = False
        Me.Btn_HelpList.UseVisualStyleBackColor = False
        '
        'Lbl_M_Memo
        '
        Me.Lbl_M_Memo.AutoSize = True
        Me.Lbl_M_Memo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_M_Memo.Location = New System.Drawing.Point(368, 8)
        Me.Lbl_M_Memo.Name = "Lbl_M_Memo"
        Me.Lbl_M_Memo.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_M_Memo.TabIndex = 5
        Me.Lbl_M_Memo.Text = "備考"
        '
        'Lbl_M_TegataDay
        '
        Me.Lbl_M_TegataDay.AutoSize = True
        Me.Lbl_M_TegataDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_M_TegataDay.Location = New System.Drawing.Point(288, 8)
        Me.Lbl_M_TegataDay.Name = "Lbl_M_TegataDay"
        Me.Lbl_M_TegataDay.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_M_TegataDay.TabIndex = 4
        Me.Lbl_M_TegataDay.Text = "手形期日"
        '
        'Lbl_M_Money
        '
        Me.Lbl_M_Money.AutoSize = True
        Me.Lbl_M_Money.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_M_Money.Location = New System.Drawing.Point(238, 8)
        Me.Lbl_M_Money.Name = "Lbl_M_Money"
        Me.Lbl_M_Money.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_M_Money.TabIndex = 3
        Me.Lbl_M_Money.Text = "金額"
        '
        'Lbl_M_Kbn
        '
        Me.Lbl_M_Kbn.AutoSize = True
        Me.Lbl_M_Kbn.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_M_Kbn.Location = New System.Drawing.Point(34, 8)
        Me.Lbl_M_Kbn.Name = "Lbl_M_Kbn"
        Me.Lbl_M_Kbn.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_M_Kbn.TabIndex = 2
        Me.Lbl_M_Kbn.Text = "入金区分"
        '
        'Lbl_GyouNo
        '
        Me.Lbl_GyouNo.AutoSize = True
        Me.Lbl_GyouNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_GyouNo.Location = New System.Drawing.Point(7, 8)
        Me.Lbl_GyouNo.Name = "Lbl_GyouNo"
        Me.Lbl_GyouNo.Size = New System.Drawing.Size(17, 12)
        Me.Lbl_GyouNo.TabIndex = 1
        Me.Lbl_GyouNo.Text = "行"
        '
        'P_Meisai
        '
        Me.P_Meisai.AutoScroll = True
        Me.P_Meisai.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.P_Meisai.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.P_Meisai.Location = New System.Drawing.Point(3, 26)
        Me.P_Meisai.Name = "P_Meisai"
        Me.P_Meisai.Size = New System.Drawing.Size(760, 146)
        Me.P_Meisai.TabIndex = 0
        '
        'Txt_TantousyaName
        '
        Me.Txt_TantousyaName.Location = New System.Drawing.Point(184, 58)
        Me.Txt_TantousyaName.Name = "Txt_TantousyaName"
        Me.Txt_TantousyaName.ReadOnly = True
        Me.Txt_TantousyaName.Size = New System.Drawing.Size(548, 19)
        Me.Txt_TantousyaName.TabIndex = 46
        '
        'Txt_H_MeisaiID
        '
        Me.Txt_H_MeisaiID.Location = New System.Drawing.Point(548, 4)
        Me.Txt_H_MeisaiID.Name = "Txt_H_MeisaiID"
        Me.Txt_H_MeisaiID.Size = New System.Drawing.Size(21, 19)
        Me.Txt_H_MeisaiID.TabIndex = 45
        Me.Txt_H_MeisaiID.TabStop = False
        '
        'Txt_H_TotalMoney
        '
        Me.Txt_H_TotalMoney.Location = New System.Drawing.Point(575, 3)
        Me.Txt_H_TotalMoney.Name = "Txt_H_TotalMoney"
        Me.Txt_H_TotalMoney.Size = New System.Drawing.Size(18, 19)
        Me.Txt_H_TotalMoney.TabIndex = 44
        Me.Txt_H_TotalMoney.TabStop = False
        Me.Txt_H_TotalMoney.Text = "9,999,999,999"
        Me.Txt_H_TotalMoney.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Btn_Write_Tantousya
        '
        Me.Btn_Write_Tantousya.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Write_Tantousya.Location = New System.Drawing.Point(159, 58)
        Me.Btn_Write_Tantousya.Name = "Btn_Write_Tantousya"
        Me.Btn_Write_Tantousya.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Write_Tantousya.TabIndex = 43
        Me.Btn_Write_Tantousya.UseVisualStyleBackColor = True
        '
        'Btn_Help_Tantousya
        '
        Me.Btn_Help_Tantousya.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Help_Tantousya.Location = New System.Drawing.Point(140, 58)
        Me.Btn_Help_Tantousya.Name = "Btn_Help_Tantousya"
        Me.Btn_Help_Tantousya.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Help_Tantousya.TabIndex = 42
        Me.Btn_Help_Tantousya.UseVisualStyleBackColor = True
        '
        'Lbl_Tantousya
        '
        Me.Lbl_Tantousya.AutoSize = True
        Me.Lbl_Tantousya.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Tantousya.Location = New System.Drawing.Point(17, 60)
        Me.Lbl_Tantousya.Name = "Lbl_Tantousya"
        Me.Lbl_Tantousya.Size = New System.Drawing.Size(47, 12)
        Me.Lbl_Tantousya.TabIndex = 41
        Me.Lbl_Tantousya.Text = "担当者："
        '
        'Txt_H_WriteDate
        '
        Me.Txt_H_WriteDate.Location = New System.Drawing.Point(521, 4)
        Me.Txt_H_WriteDate.Name = "Txt_H_WriteDate"
        Me.Txt_H_WriteDate.Size = New System.Drawing.Size(21, 19)
        Me.Txt_H_WriteDate.TabIndex = 40
        Me.Txt_H_WriteDate.TabStop = False
        '
        'Txt_Tantousya
        '
        Me.Txt_Tantousya.Location = New System.Drawing.Point(69, 57)
        Me.Txt_Tantousya.Name = "Txt_Tantousya"
        Me.Txt_Tantousya.Size = New System.Drawing.Size(69, 19)
        Me.Txt_Tantousya.TabIndex = 39
        '
        'Lbl_Memo
        '
        Me.Lbl_Memo.AutoSize = True
        Me.Lbl_Memo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Memo.Location = New System.Drawing.Point(16, 85)
        Me.Lbl_Memo.Name = "Lbl_Memo"
        Me.Lbl_Memo.Size = New System.Drawing.Size(28, 12)
        Me.Lbl_Memo.TabIndex = 38
        Me.Lbl_Memo.Text = "メモ："
        '
        'Btn_Help_NyukinPDay
        '
        Me.Btn_Help_NyukinPDay.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Help_NyukinPDay.Location = New System.Drawing.Point(329, 8)
        Me.Btn_Help_NyukinPDay.Name = "Btn_Help_NyukinPDay"
        Me.Btn_Help_NyukinPDay.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Help_NyukinPDay.TabIndex = 37
        Me.Btn_Help_NyukinPDay.UseVisualStyleBackColor = True
        '
        'Txt_NyukinPDay
        '
        Me.Txt_NyukinPDay.Location = New System.Drawing.Point(259, 7)
        Me.Txt_NyukinPDay.Name = "Txt_NyukinPDay"
        Me.Txt_NyukinPDay.Size = New System.Drawing.Size(69, 19)
        Me.Txt_NyukinPDay.TabIndex = 36
        '
        'Lbl_NyukinPDay
        '
        Me.Lbl_NyukinPDay.AutoSize = True
        Me.Lbl_NyukinPDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_NyukinPDay.Location = New System.Drawing.Point(182, 11)
        Me.Lbl_NyukinPDay.Name = "Lbl_NyukinPDay"
        Me.Lbl_NyukinPDay.Size = New System.Drawing.Size(71, 12)
        Me.Lbl_NyukinPDay.TabIndex = 35
        Me.Lbl_NyukinPDay.Text = "入金処理日："
        '
        'Btn_Help_NyukinDay
        '
        Me.Btn_Help_NyukinDay.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Help_NyukinDay.Location = New System.Drawing.Point(140, 8)
        Me.Btn_Help_NyukinDay.Name = "Btn_Help_NyukinDay"
        Me.Btn_Help_NyukinDay.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Help_NyukinDay.TabIndex = 34
        Me.Btn_Help_NyukinDay.UseVisualStyleBackColor = True
        '
        'Txt_NyukinDay
        '
        Me.Txt_NyukinDay.Location = New System.Drawing.Point(70, 7)
        Me.Txt_NyukinDay.Name = "Txt_NyukinDay"
        Me.Txt_NyukinDay.Size = New System.Drawing.Size(69, 19)
        Me.Txt_NyukinDay.TabIndex = 33
        '
        'Lbl_NyukinDay
        '
        Me.Lbl_NyukinDay.AutoSize = True
        Me.Lbl_NyukinDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_NyukinDay.Location = New System.Drawing.Point(17, 10)
        Me.Lbl_NyukinDay.Name = "Lbl_NyukinDay"
        Me.Lbl_NyukinDay.Size = New System.Drawing.Size(47, 12)
        Me.Lbl_NyukinDay.TabIndex = 32
        Me.Lbl_NyukinDay.Text = "入金日："
        '
        'Btn_Write_NCustomer
        '
        Me.Btn_Write_NCustomer.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Write_NCustomer.Location = New System.Drawing.Point(159, 32)
        Me.Btn_Write_NCustomer.Name = "Btn_Write_NCustomer"
        Me.Btn_Write_NCustomer.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Write_NCustomer.TabIndex = 31
        Me.Btn_Write_NCustomer.UseVisualStyleBackColor = True
        '
        'Btn_Help_NCustomer
        '
        Me.Btn_Help_NCustomer.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Help_NCustomer.Location = New System.Drawing.Point(140, 32)
        Me.Btn_Help_NCustomer.Name = "Btn_Help_NCustomer"
        Me.Btn_Help_NCustomer.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Help_NCustomer.TabIndex = 30
        Me.Btn_Help_NCustomer.UseVisualStyleBackColor = True
        '
        'GB_SaikenInfo
        '
        Me.GB_SaikenInfo.Controls.Add(Me.Lbl_SaikenMsg)
        Me.GB_SaikenInfo.Controls.Add(Me.Lbl_Saiken07_Kin)
        Me.GB_SaikenInfo.Controls.Add(Me.Lbl_Saiken06_Kin)
        Me.GB_SaikenInfo.Controls.Add(Me.Lbl_Saiken05_Kin)
        Me.GB_SaikenInfo.Controls.Add(Me.Lbl_Saiken04_Kin)
        Me.GB_SaikenInfo.Controls.Add(Me.Lbl_Saiken03_Kin)
        Me.GB_SaikenInfo.Controls.Add(Me.Lbl_Saiken02_Kin)
        Me.GB_SaikenInfo.Controls.Add(Me.Lbl_Saiken01_Kin)
        Me.GB_SaikenInfo.Controls.Add(Me.Lbl_Saiken07)
        Me.GB_SaikenInfo.Controls.Add(Me.Lbl_Saiken06)
        Me.GB_SaikenInfo.Controls.Add(Me.Lbl_Saiken05)
        Me.GB_SaikenInfo.Controls.Add(Me.Lbl_Saiken04)
        Me.GB_SaikenInfo.Controls.Add(Me.Lbl_Saiken03)
        Me.GB_SaikenInfo.Controls.Add(Me.Lbl_Saiken02)
        Me.GB_SaikenInfo.Controls.Add(Me.Lbl_Saiken01)
        Me.GB_SaikenInfo.Location = New System.Drawing.Point(12, 454)
        Me.GB_SaikenInfo.Name = "GB_SaikenInfo"
        Me.GB_SaikenInfo.Size = New System.Drawing.Size(766, 69)
        Me.GB_SaikenInfo.TabIndex = 29
        Me.GB_SaikenInfo.TabStop = False
        Me.GB_SaikenInfo.Text = "請求情報"
        '
        'Lbl_SaikenMsg
        '
        Me.Lbl_SaikenMsg.AutoSize = True
        Me.Lbl_SaikenMsg.Enabled = False
        Me.Lbl_SaikenMsg.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_SaikenMsg.ForeColor = System.Drawing.Color.Red
        Me.Lbl_SaikenMsg.Location = New System.Drawing.Point(191, 44)
        Me.Lbl_SaikenMsg.Name = "Lbl_SaikenMsg"
        Me.Lbl_SaikenMsg.Size = New System.Drawing.Size(107, 12)
        Me.Lbl_SaikenMsg.TabIndex = 14
        Me.Lbl_SaikenMsg.Text = "入力後の請求残高"
        Me.Lbl_SaikenMsg.Visible = False
        '
        'Lbl_Saiken07_Kin
        '
        Me.Lbl_Saiken07_Kin.BackColor = System.Drawing.Color.White
        Me.Lbl_Saiken07_Kin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Saiken07_Kin.Enabled = False
        Me.Lbl_Saiken07_Kin.Location = New System.Drawing.Point(678, 41)
        Me.Lbl_Saiken07_Kin.Name = "Lbl_Saiken07_Kin"
        Me.Lbl_Saiken07_Kin.Size = New System.Drawing.Size(77, 18)
        Me.Lbl_Saiken07_Kin.TabIndex = 13
        Me.Lbl_Saiken07_Kin.Text = "9,999,999,999"
        Me.Lbl_Saiken07_Kin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lbl_Saiken07_Kin.Visible = False
        '
        'Lbl_Saiken06_Kin
        '
        Me.Lbl_Saiken06_Kin.BackColor = System.Drawing.Color.White
        Me.Lbl_Saiken06_Kin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Saiken06_Kin.Enabled = False
        Me.Lbl_Saiken06_Kin.Location = New System.Drawing.Point(578, 41)
        Me.Lbl_Saiken06_Kin.Name = "Lbl_Saiken06_Kin"
        Me.Lbl_Saiken06_Kin.Size = New System.Drawing.Size(77, 18)
        Me.Lbl_Saiken06_Kin.TabIndex = 12
        Me.Lbl_Saiken06_Kin.Text = "9,999,999,999"
        Me.Lbl_Saiken06_Kin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lbl_Saiken06_Kin.Visible = False
        '
        'Lbl_Saiken05_Kin
        '
        Me.Lbl_Saiken05_Kin.BackColor = System.Drawing.Color.White
        Me.Lbl_Saiken05_Kin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Saiken05_Kin.Enabled = False
        Me.Lbl_Saiken05_Kin.Location = New System.Drawing.Point(484, 41)
        Me.Lbl_Saiken05_Kin.Name = "Lbl_Saiken05_Kin"
        Me.Lbl_Saiken05_Kin.Size = New System.Drawing.Size(77, 18)
        Me.Lbl_Saiken05_Kin.TabIndex = 11
        Me.Lbl_Saiken05_Kin.Text = "9,999,999,999"
        Me.Lbl_Saiken05_Kin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lbl_Saiken05_Kin.Visible = False
        '
        'Lbl_Saiken04_Kin
        '
        Me.Lbl_Saiken04_Kin.BackColor = System.Drawing.Color.White
        Me.Lbl_Saiken04_Kin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Saiken04_Kin.Enabled = False
        Me.Lbl_Saiken04_Kin.Location = New System.Drawing.Point(399, 41)
        Me.Lbl_Saiken04_Kin.Name = "Lbl_Saiken04_Kin"
        Me.Lbl_Saiken04_Kin.Size = New System.Drawing.Size(77, 18)
        Me.Lbl_Saiken04_Kin.TabIndex = 10
        Me.Lbl_Saiken04_Kin.Text = "9,999,999,999"
        Me.Lbl_Saiken04_Kin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lbl_Saiken04_Kin.Visible = False
        '
        'Lbl_Saiken03_Kin
        '
        Me.Lbl_Saiken03_Kin.BackColor = System.Drawing.Color.White
        Me.Lbl_Saiken03_Kin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Saiken03_Kin.Enabled = False
        Me.Lbl_Saiken03_Kin.Location = New System.Drawing.Point(312, 41)
        Me.Lbl_Saiken03_Kin.Name = "Lbl_Saiken03_Kin"
        Me.Lbl_Saiken03_Kin.Size = New System.Drawing.Size(77, 18)
        Me.Lbl_Saiken03_Kin.TabIndex = 9
        Me.Lbl_Saiken03_Kin.Text = "9,999,999,999"
        Me.Lbl_Saiken03_Kin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lbl_Saiken03_Kin.Visible = False
        '
        'Lbl_Saiken02_Kin
        '
        Me.Lbl_Saiken02_Kin.BackColor = System.Drawing.Color.White
        Me.Lbl_Saiken02_Kin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Saiken02_Kin.Location = New System.Drawing.Point(96, 41)
        Me.Lbl_Saiken02_Kin.Name = "Lbl_Saiken02_Kin"
        Me.Lbl_Saiken02_Kin.Size = New System.Drawing.Size(77, 18)
        Me.Lbl_Saiken02_Kin.TabIndex = 8
        Me.Lbl_Saiken02_Kin.Text = "9,999,999,999"
        Me.Lbl_Saiken02_Kin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_Saiken01_Kin
        '
        Me.Lbl_Saiken01_Kin.BackColor = System.Drawing.Color.White
        Me.Lbl_Saiken01_Kin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Saiken01_Kin.Location = New System.Drawing.Point(13, 41)
        Me.Lbl_Saiken01_Kin.Name = "Lbl_Saiken01_Kin"
        Me.Lbl_Saiken01_Kin.Size = New System.Drawing.Size(77, 18)
        Me.Lbl_Saiken01_Kin.TabIndex = 7
        Me.Lbl_Saiken01_Kin.Text = "9999/99/99"
        Me.Lbl_Saiken01_Kin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl_Saiken07
        '
        Me.Lbl_Saiken07.AutoSize = True
        Me.Lbl_Saiken07.Enabled = False
        Me.Lbl_Saiken07.Location = New System.Drawing.Point(659, 19)
        Me.Lbl_Saiken07.Name = "Lbl_Saiken07"
        Me.Lbl_Saiken07.Size = New System.Drawing.Size(99, 12)
        Me.Lbl_Saiken07.TabIndex = 6
        Me.Lbl_Saiken07.Text = "入力後の請求残高"
        Me.Lbl_Saiken07.Visible = False
        '
        'Lbl_Saiken06
        '
        Me.Lbl_Saiken06.AutoSize = True
        Me.Lbl_Saiken06.Enabled = False
        Me.Lbl_Saiken06.Location = New System.Drawing.Point(566, 19)
        Me.Lbl_Saiken06.Name = "Lbl_Saiken06"
        Me.Lbl_Saiken06.Size = New System.Drawing.Size(89, 12)
        Me.Lbl_Saiken06.TabIndex = 5
        Me.Lbl_Saiken06.Text = "今回入金合計額"
        Me.Lbl_Saiken06.Visible = False
        '
        'Lbl_Saiken05
        '
        Me.Lbl_Saiken05.AutoSize = True
        Me.Lbl_Saiken05.Enabled = False
        Me.Lbl_Saiken05.Location = New System.Drawing.Point(508, 19)
        Me.Lbl_Saiken05.Name = "Lbl_Saiken05"
        Me.Lbl_Saiken05.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Saiken05.TabIndex = 4
        Me.Lbl_Saiken05.Text = "請求残高"
        Me.Lbl_Saiken05.Visible = False
        '
        'Lbl_Saiken04
        '
        Me.Lbl_Saiken04.AutoSize = True
        Me.Lbl_Saiken04.Enabled = False
        Me.Lbl_Saiken04.Location = New System.Drawing.Point(400, 19)
        Me.Lbl_Saiken04.Name = "Lbl_Saiken04"
        Me.Lbl_Saiken04.Size = New System.Drawing.Size(77, 12)
        Me.Lbl_Saiken04.TabIndex = 3
        Me.Lbl_Saiken04.Text = "今回消費税額"
        Me.Lbl_Saiken04.Visible = False
        '
        'Lbl_Saiken03
        '
        Me.Lbl_Saiken03.AutoSize = True
        Me.Lbl_Saiken03.Enabled = False
        Me.Lbl_Saiken03.Location = New System.Drawing.Point(324, 19)
        Me.Lbl_Saiken03.Name = "Lbl_Saiken03"
        Me.Lbl_Saiken03.Size = New System.Drawing.Size(65, 12)
        Me.Lbl_Saiken03.TabIndex = 2
        Me.Lbl_Saiken03.Text = "今回売上額"
        Me.Lbl_Saiken03.Visible = False
        '
        'Lbl_Saiken02
        '
        Me.Lbl_Saiken02.AutoSize = True
        Me.Lbl_Saiken02.Location = New System.Drawing.Point(132, 19)
        Me.Lbl_Saiken02.Name = "Lbl_Saiken02"
        Me.Lbl_Saiken02.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Saiken02.TabIndex = 1
        Me.Lbl_Saiken02.Text = "請求額"
        '
        'Lbl_Saiken01
        '
        Me.Lbl_Saiken01.AutoSize = True
        Me.Lbl_Saiken01.Location = New System.Drawing.Point(13, 19)
        Me.Lbl_Saiken01.Name = "Lbl_Saiken01"
        Me.Lbl_Saiken01.Size = New System.Drawing.Size(77, 12)
        Me.Lbl_Saiken01.TabIndex = 0
        Me.Lbl_Saiken01.Text = "最終請求〆日"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 575)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(791, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 30
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(119, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'Btn_End
        '
        Me.Btn_End.Enabled = False
        Me.Btn_End.Location = New System.Drawing.Point(966, 440)
        Me.Btn_End.Name = "Btn_End"
        Me.Btn_End.Size = New System.Drawing.Size(58, 23)
        Me.Btn_End.TabIndex = 32
        Me.Btn_End.Text = "閉じる"
        Me.Btn_End.UseVisualStyleBackColor = True
        Me.Btn_End.Visible = False
        '
        'Btn_Write
        '
        Me.Btn_Write.Enabled = False
        Me.Btn_Write.Location = New System.Drawing.Point(865, 440)
        Me.Btn_Write.Name = "Btn_Write"
        Me.Btn_Write.Size = New System.Drawing.Size(56, 23)
        Me.Btn_Write.TabIndex = 33
        Me.Btn_Write.Text = "登録"
        Me.Btn_Write.UseVisualStyleBackColor = True
        Me.Btn_Write.Visible = False
        '
        'Btn_New
        '
        Me.Btn_New.Enabled = False
        Me.Btn_New.Location = New System.Drawing.Point(965, 463)
        Me.Btn_New.Name = "Btn_New"
        Me.Btn_New.Size = New System.Drawing.Size(59, 23)
        Me.Btn_New.TabIndex = 31
        Me.Btn_New.Text = "新規"
        Me.Btn_New.UseVisualStyleBackColor = True
        Me.Btn_New.Visible = False
        '
        'Cmb_DenpyouKind
        '
        Me.Cmb_DenpyouKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_DenpyouKind.Enabled = False
        Me.Cmb_DenpyouKind.FormattingEnabled = True
        Me.Cmb_DenpyouKind.Location = New System.Drawing.Point(927, 443)
        Me.Cmb_DenpyouKind.Name = "Cmb_DenpyouKind"
        Me.Cmb_DenpyouKind.Size = New System.Drawing.Size(36, 20)
        Me.Cmb_DenpyouKind.TabIndex = 34
        Me.Cmb_DenpyouKind.Visible = False
        '
        'Lbl_EditKind
        '
        Me.Lbl_EditKind.AutoSize = True
        Me.Lbl_EditKind.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_EditKind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_EditKind.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_EditKind.ForeColor = System.Drawing.Color.Blue
        Me.Lbl_EditKind.Location = New System.Drawing.Point(14, 7)
        Me.Lbl_EditKind.Name = "Lbl_EditKind"
        Me.Lbl_EditKind.Size = New System.Drawing.Size(56, 17)
        Me.Lbl_EditKind.TabIndex = 36
        Me.Lbl_EditKind.Text = "Label1"
        Me.Lbl_EditKind.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'P_Total
        '
        Me.P_Total.Controls.Add(Me.Lbl_TotalKin)
        Me.P_Total.Controls.Add(Me.Lbl_Total)
        Me.P_Total.Location = New System.Drawing.Point(12, 427)
        Me.P_Total.Name = "P_Total"
        Me.P_Total.Size = New System.Drawing.Size(766, 21)
        Me.P_Total.TabIndex = 37
        '
        'Lbl_TotalKin
        '
        Me.Lbl_TotalKin.BackColor = System.Drawing.Color.White
        Me.Lbl_TotalKin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_TotalKin.Location = New System.Drawing.Point(182, 0)
        Me.Lbl_TotalKin.Name = "Lbl_TotalKin"
        Me.Lbl_TotalKin.Size = New System.Drawing.Size(85, 18)
        Me.Lbl_TotalKin.TabIndex = 12
        Me.Lbl_TotalKin.Text = "9,999,999,999"
        Me.Lbl_TotalKin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_Total
        '
        Me.Lbl_Total.AutoSize = True
        Me.Lbl_Total.Location = New System.Drawing.Point(139, 3)
        Me.Lbl_Total.Name = "Lbl_Total"
        Me.Lbl_Total.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Total.TabIndex = 0
        Me.Lbl_Total.Text = "合計"
        '
        'P_KeyInfo
        '
        Me.P_KeyInfo.Location = New System.Drawing.Point(12, 529)
        Me.P_KeyInfo.Name = "P_KeyInfo"
        Me.P_KeyInfo.Size = New System.Drawing.Size(766, 38)
        Me.P_KeyInfo.TabIndex = 76
        '
        'GB_Denpyou
        '
        Me.GB_Denpyou.Border3D = False
        Me.GB_Denpyou.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Denpyou.BorderColor = System.Drawing.Color.White
        Me.GB_Denpyou.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Denpyou.BorderWidth = 1
        Me.GB_Denpyou.Controls.Add(Me.Lbl_EditKind)
        Me.GB_Denpyou.Controls.Add(Me.Txt_JisyaDenpyouNo)
        Me.GB_Denpyou.Controls.Add(Me.Lbl_DenpyouNo)
        Me.GB_Denpyou.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Denpyou.Location = New System.Drawing.Point(12, 91)
        Me.GB_Denpyou.Name = "GB_Denpyou"
        Me.GB_Denpyou.Size = New System.Drawing.Size(766, 33)
        Me.GB_Denpyou.TabIndex = 77
        Me.GB_Denpyou.TabStop = False
        Me.GB_Denpyou.TextBackStyle = SyneLin.CYRIBEXGroupBox.CYRIBEXGroupBox_TextBackStyle.Shadow
        '
        'GB_Customer
        '
        Me.GB_Customer.Border3D = False
        Me.GB_Customer.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Customer.BorderColor = System.Drawing.Color.White
        Me.GB_Customer.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Customer.BorderWidth = 1
        Me.GB_Customer.Controls.Add(Me.Txt_TantousyaName)
        Me.GB_Customer.Controls.Add(Me.Txt_N_Name)
        Me.GB_Customer.Controls.Add(Me.Txt_H_MeisaiID)
        Me.GB_Customer.Controls.Add(Me.Txt_NCustomer)
        Me.GB_Customer.Controls.Add(Me.Txt_H_TotalMoney)
        Me.GB_Customer.Controls.Add(Me.Lbl_NCustomer)
        Me.GB_Customer.Controls.Add(Me.Btn_Write_Tantousya)
        Me.GB_Customer.Controls.Add(Me.Btn_Help_NCustomer)
        Me.GB_Customer.Controls.Add(Me.Btn_Help_Tantousya)
        Me.GB_Customer.Controls.Add(Me.Txt_Memo)
        Me.GB_Customer.Controls.Add(Me.Lbl_Tantousya)
        Me.GB_Customer.Controls.Add(Me.Btn_Write_NCustomer)
        Me.GB_Customer.Controls.Add(Me.Txt_H_WriteDate)
        Me.GB_Customer.Controls.Add(Me.Lbl_NyukinDay)
        Me.GB_Customer.Controls.Add(Me.Txt_Tantousya)
        Me.GB_Customer.Controls.Add(Me.Txt_NyukinDay)
        Me.GB_Customer.Controls.Add(Me.Lbl_Memo)
        Me.GB_Customer.Controls.Add(Me.Btn_Help_NyukinDay)
        Me.GB_Customer.Controls.Add(Me.Btn_Help_NyukinPDay)
        Me.GB_Customer.Controls.Add(Me.Lbl_NyukinPDay)
        Me.GB_Customer.Controls.Add(Me.Txt_NyukinPDay)
        Me.GB_Customer.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Customer.Location = New System.Drawing.Point(12, 130)
        Me.GB_Customer.Name = "GB_Customer"
        Me.GB_Customer.Size = New System.Drawing.Size(766, 110)
        Me.GB_Customer.TabIndex = 78
        Me.GB_Customer.TabStop = False
        Me.GB_Customer.TextBackStyle = SyneLin.CYRIBEXGroupBox.CYRIBEXGroupBox_TextBackStyle.Shadow
        '
        'GB_Meisai
        '
        Me.GB_Meisai.Border3D = False
        Me.GB_Meisai.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Meisai.BorderColor = System.Drawing.Color.White
        Me.GB_Meisai.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Meisai.BorderWidth = 1
        Me.GB_Meisai.Controls.Add(Me.P_Meisai)
        Me.GB_Meisai.Controls.Add(Me.Lbl_M_Memo)
        Me.GB_Meisai.Controls.Add(Me.Lbl_M_Money)
        Me.GB_Meisai.Controls.Add(Me.Lbl_M_TegataDay)
        Me.GB_Meisai.Controls.Add(Me.Lbl_GyouNo)
        Me.GB_Meisai.Controls.Add(Me.Lbl_M_Kbn)
        Me.GB_Meisai.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Meisai.Location = New System.Drawing.Point(12, 246)
        Me.GB_Meisai.Name = "GB_Meisai"
        Me.GB_Meisai.Size = New System.Drawing.Size(766, 175)
        Me.GB_Meisai.TabIndex = 79
        Me.GB_Meisai.TabStop = False
        Me.GB_Meisai.TextBackStyle = SyneLin.CYRIBEXGroupBox.CYRIBEXGroupBox_TextBackStyle.Shadow
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.SystemColors.Control
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.File_ToolStripMenuItem, Me.EditMenu, Me.TSMI_Visible, Me.Tool_ToolStripMenuItem1, Me.ViewMenu, Me.ToolStripMenuItem1})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(791, 24)
        Me.MenuStrip.TabIndex = 80
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'SFrm_NyukinMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(791, 597)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.GB_Meisai)
        Me.Controls.Add(Me.GB_Customer)
        Me.Controls.Add(Me.GB_Denpyou)
        Me.Controls.Add(Me.P_KeyInfo)
        Me.Controls.Add(Me.P_Total)
        Me.Controls.Add(Me.Cmb_DenpyouKind)
        Me.Controls.Add(Me.Btn_End)
        Me.Controls.Add(Me.Btn_Write)
        Me.Controls.Add(Me.Btn_New)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GB_SaikenInfo)
        Me.Controls.Add(Me.GB_Search)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "SFrm_NyukinMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "入金伝票入力"
        Me.GB_Search.ResumeLayout(False)
        Me.GB_Search.PerformLayout()
        Me.P_Search.ResumeLayout(False)
        Me.P_NUD.ResumeLayout(False)
        CType(Me.NUD_DispData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB_SaikenInfo.ResumeLayout(False)
        Me.GB_SaikenInfo.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.P_Total.ResumeLayout(False)
        Me.P_Total.PerformLayout()
        Me.GB_Denpyou.ResumeLayout(False)
        Me.GB_Denpyou.PerformLayout()
        Me.GB_Customer.ResumeLayout(False)
        Me.GB_Customer.PerformLayout()
        Me.GB_Meisai.ResumeLayout(False)
        Me.GB_Meisai.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
