Partial Class Dialog_TankaWrite
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーで変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        OK_Button = New System.Windows.Forms.Button
        Cancel_Button = New System.Windows.Forms.Button
        GB_Search = New SyneLin.NSDGroupBox
        Btn_HelpList_Write = New System.Windows.Forms.Button
        P_Search = New System.Windows.Forms.Panel
        P_NUD = New System.Windows.Forms.Panel
        NUD_DispData = New System.Windows.Forms.NumericUpDown
        Btn_FirstData = New System.Windows.Forms.Button
        Btn_NextData = New System.Windows.Forms.Button
        Btn_BeforeData = New System.Windows.Forms.Button
        Lbl_MaxDataCount = New System.Windows.Forms.Label
        Btn_LastData = New System.Windows.Forms.Button
        Txt_Search05 = New System.Windows.Forms.TextBox
        Txt_Search04 = New System.Windows.Forms.TextBox
        Txt_Search03 = New System.Windows.Forms.TextBox
        Txt_Search02 = New System.Windows.Forms.TextBox
        Cmb_SearchKeyName = New System.Windows.Forms.ComboBox
        Txt_Search01 = New System.Windows.Forms.TextBox
        Btn_HelpList = New System.Windows.Forms.Button
        GB_CustomerGp = New SyneLin.NSDGroupBox
        Btn_GroupNo_Write = New System.Windows.Forms.Button
        Lbl_GroupNo_Help = New System.Windows.Forms.Label
        Btn_GroupNo_Help = New System.Windows.Forms.Button
        Lbl_GroupNo = New System.Windows.Forms.Label
        Txt_GroupNo = New System.Windows.Forms.TextBox
        P_SelectStd = New System.Windows.Forms.Panel
        Cmb_SelectStd = New System.Windows.Forms.ComboBox
        Lbl_SelectStd = New System.Windows.Forms.Label
        StatusStrip1 = New System.Windows.Forms.StatusStrip
        ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        GB_Tanka = New SyneLin.NSDGroupBox
        Lbl_GenTanka5 = New System.Windows.Forms.Label
        Txt_GenTanka5 = New System.Windows.Forms.TextBox
        Lbl_GenTanka4 = New System.Windows.Forms.Label
        Lbl_TankaIrisuu = New System.Windows.Forms.Label
        Txt_TankaIrisuu5 = New System.Windows.Forms.TextBox
        Txt_GenTanka4 = New System.Windows.Forms.TextBox
        Lbl_GenTanka2 = New System.Windows.Forms.Label
        Lbl_Irisuu = New System.Windows.Forms.Label
        Lbl_GenTanka3 = New System.Windows.Forms.Label
        Lbl_Tanka = New System.Windows.Forms.Label
        Lbl_TankaIrisuu5 = New System.Windows.Forms.Label
        Txt_TankaIrisuu4 = New System.Windows.Forms.TextBox
        Txt_Irisuu5 = New System.Windows.Forms.TextBox
        Txt_TankaIrisuu1 = New System.Windows.Forms.TextBox
        Txt_TankaIrisuu3 = New System.Windows.Forms.TextBox
        Lbl_TankaIrisuu4 = New System.Windows.Forms.Label
        Txt_Tanka5 = New System.Windows.Forms.TextBox
        Txt_GenTanka1 = New System.Windows.Forms.TextBox
        Lbl_5 = New System.Windows.Forms.Label
        NsdShape5 = New SyneLin.NSDShape
        Txt_Irisuu4 = New System.Windows.Forms.TextBox
        Txt_GenTanka2 = New System.Windows.Forms.TextBox
        Txt_GenTanka3 = New System.Windows.Forms.TextBox
        Lbl_TankaIrisuu3 = New System.Windows.Forms.Label
        Lbl_GenTanka1 = New System.Windows.Forms.Label
        Txt_TankaIrisuu2 = New System.Windows.Forms.TextBox
        Lbl_4 = New System.Windows.Forms.Label
        Txt_Rate = New System.Windows.Forms.TextBox
        Txt_Tanka4 = New System.Windows.Forms.TextBox
        Txt_Irisuu3 = New System.Windows.Forms.TextBox
        NsdShape4 = New SyneLin.NSDShape
        Txt_GoodsID = New System.Windows.Forms.TextBox
        Txt_CustomerID = New System.Windows.Forms.TextBox
        Txt_Memo = New System.Windows.Forms.TextBox
        Txt_UseKind = New System.Windows.Forms.TextBox
        Cmb_UseKind = New System.Windows.Forms.ComboBox
        Txt_Irisuu2 = New System.Windows.Forms.TextBox
        Lbl_3 = New System.Windows.Forms.Label
        Txt_LastWriteDay = New System.Windows.Forms.TextBox
        Txt_Tanka3 = New System.Windows.Forms.TextBox
        Txt_DataKbn = New System.Windows.Forms.TextBox
        NsdShape3 = New SyneLin.NSDShape
        Chk_GenTanka = New System.Windows.Forms.CheckBox
        Txt_Tanka1 = New System.Windows.Forms.TextBox
        Lbl_1 = New System.Windows.Forms.Label
        Lbl_2 = New System.Windows.Forms.Label
        Txt_Irisuu1 = New System.Windows.Forms.TextBox
        Lbl_TankaIrisuu2 = New System.Windows.Forms.Label
        NsdShape1 = New SyneLin.NSDShape
        Txt_Tanka2 = New System.Windows.Forms.TextBox
        NsdShape2 = New SyneLin.NSDShape
        P_Tax = New System.Windows.Forms.Panel
        Lbl_Tax_Ritu = New System.Windows.Forms.Label
        Cmb_TaxKbn = New System.Windows.Forms.ComboBox
        Lbl_TaxKbn = New System.Windows.Forms.Label
        Txt_TaxKbn = New System.Windows.Forms.TextBox
        Lbl_SelectNameValue = New System.Windows.Forms.Label
        Lbl_SelectName = New System.Windows.Forms.Label
        P_KeyInfo = New System.Windows.Forms.Panel
        Timer_SetFocus = New System.Windows.Forms.Timer(Me.components)
        Lbl_SelectDataName = New System.Windows.Forms.Label
        GB_Search.SuspendLayout()
        P_Search.SuspendLayout()
        P_NUD.SuspendLayout()
        CType(NUD_DispData, System.ComponentModel.ISupportInitialize).BeginInit()
        GB_CustomerGp.SuspendLayout()
        P_SelectStd.SuspendLayout()
        StatusStrip1.SuspendLayout()
        GB_Tanka.SuspendLayout()
        P_Tax.SuspendLayout()
        SuspendLayout()
        '
        'OK_Button
        '
        OK_Button.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        OK_Button.Enabled = False
        OK_Button.Location = New System.Drawing.Point(553, -190)
        OK_Button.Name = "OK_Button"
        OK_Button.Size = New System.Drawing.Size(67, 21)
        OK_Button.TabIndex = 0
        OK_Button.Text = "登録"
        OK_Button.Visible = False
        '
        'Cancel_Button
        '
        Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Cancel_Button.Enabled = False
        Cancel_Button.Location = New System.Drawing.Point(574, 155)
        Cancel_Button.Name = "Cancel_Button"
        Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Cancel_Button.TabIndex = 1
        Cancel_Button.Text = "キャンセル"
        Cancel_Button.Visible = False
        '
        'GB_Search
        '
        GB_Search.Border3D = False
        GB_Search.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        GB_Search.BorderColor = System.Drawing.Color.White
        GB_Search.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        GB_Search.BorderWidth = 1
        GB_Search.Controls.Add(Btn_HelpList_Write)
        GB_Search.Controls.Add(P_Search)
        GB_Search.Controls.Add(Txt_Search05)
        GB_Search.Controls.Add(Txt_Search04)
        GB_Search.Controls.Add(Txt_Search03)
        GB_Search.Controls.Add(Txt_Search02)
        GB_Search.Controls.Add(Cmb_SearchKeyName)
        GB_Search.Controls.Add(Txt_Search01)
        GB_Search.Controls.Add(Btn_HelpList)
        GB_Search.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        GB_Search.Location = New System.Drawing.Point(6, 69)
        GB_Search.Name = "GB_Search"
        GB_Search.Size = New System.Drawing.Size(622, 63)
        GB_Search.TabIndex = 20
        GB_Search.TabStop = False
        GB_Search.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.ToumeiTextBack
        '
        'Btn_HelpList_Write
        '
        Btn_HelpList_Write.BackColor = System.Drawing.SystemColors.Control
        Btn_HelpList_Write.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Btn_HelpList_Write.Location = New System.Drawing.Point(592, 16)
        Btn_HelpList_Write.Name = "Btn_HelpList_Write"
        Btn_HelpList_Write.Size = New System.Drawing.Size(17, 18)
        Btn_HelpList_Write.TabIndex = 35
        Btn_HelpList_Write.TabStop = False
        Btn_HelpList_Write.UseVisualStyleBackColor = False
        '
        'P_Search
        '
        P_Search.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        P_Search.Controls.Add(P_NUD)
        P_Search.Controls.Add(Btn_FirstData)
        P_Search.Controls.Add(Btn_NextData)
        P_Search.Controls.Add(Btn_BeforeData)
        P_Search.Controls.Add(Lbl_MaxDataCount)
        P_Search.Controls.Add(Btn_LastData)
        P_Search.Location = New System.Drawing.Point(150, 37)
        P_Search.Name = "P_Search"
        P_Search.Size = New System.Drawing.Size(422, 20)
        P_Search.TabIndex = 3
        '
        'P_NUD
        '
        P_NUD.Controls.Add(NUD_DispData)
        P_NUD.Location = New System.Drawing.Point(140, 1)
        P_NUD.Name = "P_NUD"
        P_NUD.Size = New System.Drawing.Size(78, 20)
        P_NUD.TabIndex = 6
        '
        'NUD_DispData
        '
        NUD_DispData.Dock = System.Windows.Forms.DockStyle.Fill
        NUD_DispData.ForeColor = System.Drawing.Color.Black
        NUD_DispData.Location = New System.Drawing.Point(0, 0)
        NUD_DispData.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        NUD_DispData.Name = "NUD_DispData"
        NUD_DispData.Size = New System.Drawing.Size(78, 19)
        NUD_DispData.TabIndex = 0
        NUD_DispData.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Btn_FirstData
        '
        Btn_FirstData.ForeColor = System.Drawing.Color.Black
        Btn_FirstData.Location = New System.Drawing.Point(1, 0)
        Btn_FirstData.Name = "Btn_FirstData"
        Btn_FirstData.Size = New System.Drawing.Size(56, 19)
        Btn_FirstData.TabIndex = 0
        Btn_FirstData.Text = "|<先頭"
        Btn_FirstData.UseVisualStyleBackColor = True
        '
        'Btn_NextData
        '
        Btn_NextData.ForeColor = System.Drawing.Color.Black
        Btn_NextData.Location = New System.Drawing.Point(319, 0)
        Btn_NextData.Name = "Btn_NextData"
        Btn_NextData.Size = New System.Drawing.Size(47, 19)
        Btn_NextData.TabIndex = 4
        Btn_NextData.Text = "次へ>"
        Btn_NextData.UseVisualStyleBackColor = True
        '
        'Btn_BeforeData
        '
        Btn_BeforeData.ForeColor = System.Drawing.Color.Black
        Btn_BeforeData.Location = New System.Drawing.Point(59, 0)
        Btn_BeforeData.Name = "Btn_BeforeData"
        Btn_BeforeData.Size = New System.Drawing.Size(48, 19)
        Btn_BeforeData.TabIndex = 1
        Btn_BeforeData.Text = "<前へ"
        Btn_BeforeData.UseVisualStyleBackColor = True
        '
        'Lbl_MaxDataCount
        '
        Lbl_MaxDataCount.ForeColor = System.Drawing.Color.Black
        Lbl_MaxDataCount.Location = New System.Drawing.Point(221, 3)
        Lbl_MaxDataCount.Name = "Lbl_MaxDataCount"
        Lbl_MaxDataCount.Size = New System.Drawing.Size(78, 14)
        Lbl_MaxDataCount.TabIndex = 3
        Lbl_MaxDataCount.Text = "/999999"
        '
        'Btn_LastData
        '
        Btn_LastData.ForeColor = System.Drawing.Color.Black
        Btn_LastData.Location = New System.Drawing.Point(369, 0)
        Btn_LastData.Name = "Btn_LastData"
        Btn_LastData.Size = New System.Drawing.Size(53, 19)
        Btn_LastData.TabIndex = 5
        Btn_LastData.Text = "最終>|"
        Btn_LastData.UseVisualStyleBackColor = True
        '
        'Txt_Search05
        '
        Txt_Search05.HideSelection = False
        Txt_Search05.Location = New System.Drawing.Point(553, 87)
        Txt_Search05.Name = "Txt_Search05"
        Txt_Search05.Size = New System.Drawing.Size(260, 19)
        Txt_Search05.TabIndex = 34
        '
        'Txt_Search04
        '
        Txt_Search04.HideSelection = False
        Txt_Search04.Location = New System.Drawing.Point(617, 65)
        Txt_Search04.Name = "Txt_Search04"
        Txt_Search04.Size = New System.Drawing.Size(260, 19)
        Txt_Search04.TabIndex = 33
        '
        'Txt_Search03
        '
        Txt_Search03.HideSelection = False
        Txt_Search03.Location = New System.Drawing.Point(675, 37)
        Txt_Search03.Name = "Txt_Search03"
        Txt_Search03.Size = New System.Drawing.Size(260, 19)
        Txt_Search03.TabIndex = 32
        '
        'Txt_Search02
        '
        Txt_Search02.HideSelection = False
        Txt_Search02.Location = New System.Drawing.Point(675, 16)
        Txt_Search02.Name = "Txt_Search02"
        Txt_Search02.Size = New System.Drawing.Size(260, 19)
        Txt_Search02.TabIndex = 31
        '
        'Cmb_SearchKeyName
        '
        Cmb_SearchKeyName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Cmb_SearchKeyName.FormattingEnabled = True
        Cmb_SearchKeyName.Location = New System.Drawing.Point(6, 16)
        Cmb_SearchKeyName.Name = "Cmb_SearchKeyName"
        Cmb_SearchKeyName.Size = New System.Drawing.Size(138, 20)
        Cmb_SearchKeyName.TabIndex = 2
        '
        'Txt_Search01
        '
        Txt_Search01.Location = New System.Drawing.Point(150, 16)
        Txt_Search01.Name = "Txt_Search01"
        Txt_Search01.Size = New System.Drawing.Size(422, 19)
        Txt_Search01.TabIndex = 0
        '
        'Btn_HelpList
        '
        Btn_HelpList.BackColor = System.Drawing.SystemColors.Control
        Btn_HelpList.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Btn_HelpList.Location = New System.Drawing.Point(574, 16)
        Btn_HelpList.Name = "Btn_HelpList"
        Btn_HelpList.Size = New System.Drawing.Size(17, 18)
        Btn_HelpList.TabIndex = 1
        Btn_HelpList.TabStop = False
        Btn_HelpList.UseVisualStyleBackColor = False
        '
        'GB_CustomerGp
        '
        GB_CustomerGp.Border3D = False
        GB_CustomerGp.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        GB_CustomerGp.BorderColor = System.Drawing.Color.White
        GB_CustomerGp.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        GB_CustomerGp.BorderWidth = 1
        GB_CustomerGp.Controls.Add(Btn_GroupNo_Write)
        GB_CustomerGp.Controls.Add(Lbl_GroupNo_Help)
        GB_CustomerGp.Controls.Add(Btn_GroupNo_Help)
        GB_CustomerGp.Controls.Add(Lbl_GroupNo)
        GB_CustomerGp.Controls.Add(Txt_GroupNo)
        GB_CustomerGp.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        GB_CustomerGp.Location = New System.Drawing.Point(665, 40)
        GB_CustomerGp.Name = "GB_CustomerGp"
        GB_CustomerGp.Size = New System.Drawing.Size(622, 63)
        GB_CustomerGp.TabIndex = 21
        GB_CustomerGp.TabStop = False
        GB_CustomerGp.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.ToumeiTextBack
        '
        'Btn_GroupNo_Write
        '
        Btn_GroupNo_Write.BackColor = System.Drawing.SystemColors.Control
        Btn_GroupNo_Write.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Btn_GroupNo_Write.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Btn_GroupNo_Write.ImageKey = "(なし)"
        Btn_GroupNo_Write.Location = New System.Drawing.Point(117, 13)
        Btn_GroupNo_Write.Name = "Btn_GroupNo_Write"
        Btn_GroupNo_Write.Size = New System.Drawing.Size(17, 18)
        Btn_GroupNo_Write.TabIndex = 69
        Btn_GroupNo_Write.TabStop = False
        Btn_GroupNo_Write.UseVisualStyleBackColor = False
        '
        'Lbl_GroupNo_Help
        '
        Lbl_GroupNo_Help.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Lbl_GroupNo_Help.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Lbl_GroupNo_Help.Location = New System.Drawing.Point(140, 13)
        Lbl_GroupNo_Help.Name = "Lbl_GroupNo_Help"
        Lbl_GroupNo_Help.Size = New System.Drawing.Size(58, 19)
        Lbl_GroupNo_Help.TabIndex = 67
        Lbl_GroupNo_Help.Text = "[指定なし]"
        Lbl_GroupNo_Help.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Btn_GroupNo_Help
        '
        Btn_GroupNo_Help.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Btn_GroupNo_Help.Location = New System.Drawing.Point(100, 13)
        Btn_GroupNo_Help.Name = "Btn_GroupNo_Help"
        Btn_GroupNo_Help.Size = New System.Drawing.Size(17, 18)
        Btn_GroupNo_Help.TabIndex = 68
        Btn_GroupNo_Help.TabStop = False
        Btn_GroupNo_Help.UseVisualStyleBackColor = True
        '
        'Lbl_GroupNo
        '
        Lbl_GroupNo.AutoSize = True
        Lbl_GroupNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Lbl_GroupNo.Location = New System.Drawing.Point(6, 16)
        Lbl_GroupNo.Name = "Lbl_GroupNo"
        Lbl_GroupNo.Size = New System.Drawing.Size(55, 12)
        Lbl_GroupNo.TabIndex = 0
        Lbl_GroupNo.Text = "グループ№"
        '
        'Txt_GroupNo
        '
        Txt_GroupNo.Location = New System.Drawing.Point(71, 13)
        Txt_GroupNo.Name = "Txt_GroupNo"
        Txt_GroupNo.Size = New System.Drawing.Size(24, 19)
        Txt_GroupNo.TabIndex = 1
        '
        'P_SelectStd
        '
        P_SelectStd.Controls.Add(Cmb_SelectStd)
        P_SelectStd.Controls.Add(Lbl_SelectStd)
        P_SelectStd.Location = New System.Drawing.Point(6, 32)
        P_SelectStd.Name = "P_SelectStd"
        P_SelectStd.Size = New System.Drawing.Size(622, 31)
        P_SelectStd.TabIndex = 22
        '
        'Cmb_SelectStd
        '
        Cmb_SelectStd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Cmb_SelectStd.FormattingEnabled = True
        Cmb_SelectStd.Location = New System.Drawing.Point(69, 6)
        Cmb_SelectStd.Name = "Cmb_SelectStd"
        Cmb_SelectStd.Size = New System.Drawing.Size(140, 20)
        Cmb_SelectStd.TabIndex = 1
        '
        'Lbl_SelectStd
        '
        Lbl_SelectStd.AutoSize = True
        Lbl_SelectStd.Location = New System.Drawing.Point(4, 9)
        Lbl_SelectStd.Name = "Lbl_SelectStd"
        Lbl_SelectStd.Size = New System.Drawing.Size(59, 12)
        Lbl_SelectStd.TabIndex = 0
        Lbl_SelectStd.Text = "選択種類："
        '
        'StatusStrip1
        '
        StatusStrip1.AutoSize = False
        StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripStatusLabel1, ToolStripStatusLabel2})
        StatusStrip1.Location = New System.Drawing.Point(0, 599)
        StatusStrip1.Name = "StatusStrip1"
        StatusStrip1.Size = New System.Drawing.Size(634, 23)
        StatusStrip1.SizingGrip = False
        StatusStrip1.TabIndex = 23
        StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        ToolStripStatusLabel1.Size = New System.Drawing.Size(119, 18)
        ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'ToolStripStatusLabel2
        '
        ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        ToolStripStatusLabel2.Size = New System.Drawing.Size(119, 18)
        ToolStripStatusLabel2.Text = "ToolStripStatusLabel2"
        '
        'GB_Tanka
        '
        GB_Tanka.Border3D = False
        GB_Tanka.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        GB_Tanka.BorderColor = System.Drawing.Color.White
        GB_Tanka.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        GB_Tanka.BorderWidth = 1
        GB_Tanka.Controls.Add(Lbl_GenTanka5)
        GB_Tanka.Controls.Add(Txt_GenTanka5)
        GB_Tanka.Controls.Add(Lbl_GenTanka4)
        GB_Tanka.Controls.Add(Lbl_TankaIrisuu)
        GB_Tanka.Controls.Add(Txt_TankaIrisuu5)
        GB_Tanka.Controls.Add(Txt_GenTanka4)
        GB_Tanka.Controls.Add(Lbl_GenTanka2)
        GB_Tanka.Controls.Add(Lbl_Irisuu)
        GB_Tanka.Controls.Add(Lbl_GenTanka3)
        GB_Tanka.Controls.Add(OK_Button)
        GB_Tanka.Controls.Add(Lbl_Tanka)
        GB_Tanka.Controls.Add(Lbl_TankaIrisuu5)
        GB_Tanka.Controls.Add(Txt_TankaIrisuu4)
        GB_Tanka.Controls.Add(Txt_Irisuu5)
        GB_Tanka.Controls.Add(Txt_TankaIrisuu1)
        GB_Tanka.Controls.Add(Txt_TankaIrisuu3)
        GB_Tanka.Controls.Add(Lbl_TankaIrisuu4)
        GB_Tanka.Controls.Add(Txt_Tanka5)
        GB_Tanka.Controls.Add(Txt_GenTanka1)
        GB_Tanka.Controls.Add(Lbl_5)
        GB_Tanka.Controls.Add(NsdShape5)
        GB_Tanka.Controls.Add(Txt_Irisuu4)
        GB_Tanka.Controls.Add(Txt_GenTanka2)
        GB_Tanka.Controls.Add(Txt_GenTanka3)
        GB_Tanka.Controls.Add(Lbl_TankaIrisuu3)
        GB_Tanka.Controls.Add(Lbl_GenTanka1)
        GB_Tanka.Controls.Add(Txt_TankaIrisuu2)
        GB_Tanka.Controls.Add(Lbl_4)
        GB_Tanka.Controls.Add(Txt_Rate)
        GB_Tanka.Controls.Add(Txt_Tanka4)
        GB_Tanka.Controls.Add(Txt_Irisuu3)
        GB_Tanka.Controls.Add(NsdShape4)
        GB_Tanka.Controls.Add(Cancel_Button)
        GB_Tanka.Controls.Add(Txt_GoodsID)
        GB_Tanka.Controls.Add(Txt_CustomerID)
        GB_Tanka.Controls.Add(Txt_Memo)
        GB_Tanka.Controls.Add(Txt_UseKind)
        GB_Tanka.Controls.Add(Cmb_UseKind)
        GB_Tanka.Controls.Add(Txt_Irisuu2)
        GB_Tanka.Controls.Add(Lbl_3)
        GB_Tanka.Controls.Add(Txt_LastWriteDay)
        GB_Tanka.Controls.Add(Txt_Tanka3)
        GB_Tanka.Controls.Add(Txt_DataKbn)
        GB_Tanka.Controls.Add(NsdShape3)
        GB_Tanka.Controls.Add(Chk_GenTanka)
        GB_Tanka.Controls.Add(Txt_Tanka1)
        GB_Tanka.Controls.Add(Lbl_1)
        GB_Tanka.Controls.Add(Lbl_2)
        GB_Tanka.Controls.Add(Txt_Irisuu1)
        GB_Tanka.Controls.Add(Lbl_TankaIrisuu2)
        GB_Tanka.Controls.Add(NsdShape1)
        GB_Tanka.Controls.Add(Txt_Tanka2)
        GB_Tanka.Controls.Add(NsdShape2)
        GB_Tanka.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        GB_Tanka.Location = New System.Drawing.Point(6, 169)
        GB_Tanka.Name = "GB_Tanka"
        GB_Tanka.Size = New System.Drawing.Size(622, 182)
        GB_Tanka.TabIndex = 24
        GB_Tanka.TabStop = False
        GB_Tanka.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.ToumeiTextBack
        '
        'Lbl_GenTanka5
        '
        Lbl_GenTanka5.AutoSize = True
        Lbl_GenTanka5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Lbl_GenTanka5.Location = New System.Drawing.Point(317, 362)
        Lbl_GenTanka5.Name = "Lbl_GenTanka5"
        Lbl_GenTanka5.Size = New System.Drawing.Size(70, 12)
        Lbl_GenTanka5.TabIndex = 84
        Lbl_GenTanka5.Text = "原単価⑤(&I)："
        Lbl_GenTanka5.Visible = False
        '
        'Txt_GenTanka5
        '
        Txt_GenTanka5.Location = New System.Drawing.Point(131, 156)
        Txt_GenTanka5.Name = "Txt_GenTanka5"
        Txt_GenTanka5.Size = New System.Drawing.Size(80, 19)
        Txt_GenTanka5.TabIndex = 85
        Txt_GenTanka5.Text = "999,999,999.00"
        Txt_GenTanka5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_GenTanka4
        '
        Lbl_GenTanka4.AutoSize = True
        Lbl_GenTanka4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Lbl_GenTanka4.Location = New System.Drawing.Point(223, 362)
        Lbl_GenTanka4.Name = "Lbl_GenTanka4"
        Lbl_GenTanka4.Size = New System.Drawing.Size(75, 12)
        Lbl_GenTanka4.TabIndex = 82
        Lbl_GenTanka4.Text = "原単価④(&G)："
        Lbl_GenTanka4.Visible = False
        '
        'Lbl_TankaIrisuu
        '
        Lbl_TankaIrisuu.AutoSize = True
        Lbl_TankaIrisuu.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Lbl_TankaIrisuu.Location = New System.Drawing.Point(470, 37)
        Lbl_TankaIrisuu.Name = "Lbl_TankaIrisuu"
        Lbl_TankaIrisuu.Size = New System.Drawing.Size(65, 12)
        Lbl_TankaIrisuu.TabIndex = 59
        Lbl_TankaIrisuu.Text = "単位別入数"
        '
        'Txt_TankaIrisuu5
        '
        Txt_TankaIrisuu5.Location = New System.Drawing.Point(469, 156)
        Txt_TankaIrisuu5.Name = "Txt_TankaIrisuu5"
        Txt_TankaIrisuu5.Size = New System.Drawing.Size(66, 19)
        Txt_TankaIrisuu5.TabIndex = 69
        Txt_TankaIrisuu5.Text = "123,456,789"
        Txt_TankaIrisuu5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_GenTanka4
        '
        Txt_GenTanka4.Location = New System.Drawing.Point(131, 131)
        Txt_GenTanka4.Name = "Txt_GenTanka4"
        Txt_GenTanka4.Size = New System.Drawing.Size(80, 19)
        Txt_GenTanka4.TabIndex = 83
        Txt_GenTanka4.Text = "999,999,999.00"
        Txt_GenTanka4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_GenTanka2
        '
        Lbl_GenTanka2.AutoSize = True
        Lbl_GenTanka2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Lbl_GenTanka2.Location = New System.Drawing.Point(26, 365)
        Lbl_GenTanka2.Name = "Lbl_GenTanka2"
        Lbl_GenTanka2.Size = New System.Drawing.Size(75, 12)
        Lbl_GenTanka2.TabIndex = 78
        Lbl_GenTanka2.Text = "原単価②(&D)："
        Lbl_GenTanka2.Visible = False
        '
        'Lbl_Irisuu
        '
        Lbl_Irisuu.AutoSize = True
        Lbl_Irisuu.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Lbl_Irisuu.Location = New System.Drawing.Point(358, 37)
        Lbl_Irisuu.Name = "Lbl_Irisuu"
        Lbl_Irisuu.Size = New System.Drawing.Size(29, 12)
        Lbl_Irisuu.TabIndex = 53
        Lbl_Irisuu.Text = "入数"
        '
        'Lbl_GenTanka3
        '
        Lbl_GenTanka3.AutoSize = True
        Lbl_GenTanka3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Lbl_GenTanka3.Location = New System.Drawing.Point(133, 362)
        Lbl_GenTanka3.Name = "Lbl_GenTanka3"
        Lbl_GenTanka3.Size = New System.Drawing.Size(74, 12)
        Lbl_GenTanka3.TabIndex = 80
        Lbl_GenTanka3.Text = "原単価③(&E)："
        Lbl_GenTanka3.Visible = False
        '
        'Lbl_Tanka
        '
        Lbl_Tanka.AutoSize = True
        Lbl_Tanka.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Lbl_Tanka.Location = New System.Drawing.Point(269, 37)
        Lbl_Tanka.Name = "Lbl_Tanka"
        Lbl_Tanka.Size = New System.Drawing.Size(41, 12)
        Lbl_Tanka.TabIndex = 44
        Lbl_Tanka.Text = "売単価"
        '
        'Lbl_TankaIrisuu5
        '
        Lbl_TankaIrisuu5.AutoSize = True
        Lbl_TankaIrisuu5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Lbl_TankaIrisuu5.Location = New System.Drawing.Point(406, 159)
        Lbl_TankaIrisuu5.Name = "Lbl_TankaIrisuu5"
        Lbl_TankaIrisuu5.Size = New System.Drawing.Size(57, 12)
        Lbl_TankaIrisuu5.TabIndex = 66
        Lbl_TankaIrisuu5.Text = "④の入数："
        '
        'Txt_TankaIrisuu4
        '
        Txt_TankaIrisuu4.Location = New System.Drawing.Point(469, 131)
        Txt_TankaIrisuu4.Name = "Txt_TankaIrisuu4"
        Txt_TankaIrisuu4.Size = New System.Drawing.Size(66, 19)
        Txt_TankaIrisuu4.TabIndex = 68
        Txt_TankaIrisuu4.Text = "123,456,789"
        Txt_TankaIrisuu4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Irisuu5
        '
        Txt_Irisuu5.Location = New System.Drawing.Point(321, 156)
        Txt_Irisuu5.Name = "Txt_Irisuu5"
        Txt_Irisuu5.Size = New System.Drawing.Size(66, 19)
        Txt_Irisuu5.TabIndex = 61
        Txt_Irisuu5.Text = "123,456,789"
        Txt_Irisuu5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TankaIrisuu1
        '
        Txt_TankaIrisuu1.Enabled = False
        Txt_TankaIrisuu1.Location = New System.Drawing.Point(469, 56)
        Txt_TankaIrisuu1.Name = "Txt_TankaIrisuu1"
        Txt_TankaIrisuu1.Size = New System.Drawing.Size(66, 19)
        Txt_TankaIrisuu1.TabIndex = 70
        Txt_TankaIrisuu1.Text = "123,456,789"
        Txt_TankaIrisuu1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Txt_TankaIrisuu1.Visible = False
        '
        'Txt_TankaIrisuu3
        '
        Txt_TankaIrisuu3.Location = New System.Drawing.Point(469, 106)
        Txt_TankaIrisuu3.Name = "Txt_TankaIrisuu3"
        Txt_TankaIrisuu3.Size = New System.Drawing.Size(66, 19)
        Txt_TankaIrisuu3.TabIndex = 67
        Txt_TankaIrisuu3.Text = "123,456,789"
        Txt_TankaIrisuu3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_TankaIrisuu4
        '
        Lbl_TankaIrisuu4.AutoSize = True
        Lbl_TankaIrisuu4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Lbl_TankaIrisuu4.Location = New System.Drawing.Point(406, 134)
        Lbl_TankaIrisuu4.Name = "Lbl_TankaIrisuu4"
        Lbl_TankaIrisuu4.Size = New System.Drawing.Size(57, 12)
        Lbl_TankaIrisuu4.TabIndex = 65
        Lbl_TankaIrisuu4.Text = "③の入数："
        '
        'Txt_Tanka5
        '
        Txt_Tanka5.Location = New System.Drawing.Point(230, 156)
        Txt_Tanka5.Name = "Txt_Tanka5"
        Txt_Tanka5.Size = New System.Drawing.Size(80, 19)
        Txt_Tanka5.TabIndex = 48
        Txt_Tanka5.Text = "999,999,999.00"
        Txt_Tanka5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_GenTanka1
        '
        Txt_GenTanka1.Location = New System.Drawing.Point(131, 56)
        Txt_GenTanka1.Name = "Txt_GenTanka1"
        Txt_GenTanka1.Size = New System.Drawing.Size(80, 19)
        Txt_GenTanka1.TabIndex = 64
        Txt_GenTanka1.Text = "999,999,999.00"
        Txt_GenTanka1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_5
        '
        Lbl_5.AutoSize = True
        Lbl_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Lbl_5.Location = New System.Drawing.Point(26, 161)
        Lbl_5.Name = "Lbl_5"
        Lbl_5.Size = New System.Drawing.Size(71, 12)
        Lbl_5.TabIndex = 42
        Lbl_5.Text = "単価⑤　　　："
        '
        'NsdShape5
        '
        Me.NsdShape5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        NsdShape5.EditMode = False
        NsdShape5.EditModeHeight = 7
        NsdShape5.EditModeStyle = SyneLin.NSDShape.NSD_Shape_EditMode_Style.RECT_CORNER
        NsdShape5.EditModeWidth = 7
        NsdShape5.FrameColor = System.Drawing.Color.Black
        NsdShape5.Hosei_X = 0
        NsdShape5.Hosei_Y = 0
        NsdShape5.LineArrowSize = 5
        NsdShape5.LineEndArrowStyle = SyneLin.NSDShape.NSD_Shape_Line_Arrow_Style.NONE
        NsdShape5.LineSlantingStyle = SyneLin.NSDShape.NSD_Shape_Line_Slanting_Style.NONE
        NsdShape5.LineStartArrowStyle = SyneLin.NSDShape.NSD_Shape_Line_Arrow_Style.NONE
        NsdShape5.LineWidth = 1
        NsdShape5.Location = New System.Drawing.Point(16, 153)
        Me.NsdShape5.Name = "NsdShape5"
        NsdShape5.PicBox = Nothing
        NsdShape5.Select_X = 0
        NsdShape5.Select_Y = 1
        NsdShape5.ShapeStyle = SyneLin.NSDShape.NSD_Shape_Style.Line
        Me.NsdShape5.Size = New System.Drawing.Size(534, 25)
        Me.NsdShape5.TabIndex = 62
        NsdShape5.UsePicBox = False
        NsdShape5.ViewChangeLock = False
        '
        'Txt_Irisuu4
        '
        Txt_Irisuu4.Location = New System.Drawing.Point(321, 131)
        Txt_Irisuu4.Name = "Txt_Irisuu4"
        Txt_Irisuu4.Size = New System.Drawing.Size(66, 19)
        Txt_Irisuu4.TabIndex = 60
        Txt_Irisuu4.Text = "123,456,789"
        Txt_Irisuu4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_GenTanka2
        '
        Txt_GenTanka2.Location = New System.Drawing.Point(131, 82)
        Txt_GenTanka2.Name = "Txt_GenTanka2"
        Txt_GenTanka2.Size = New System.Drawing.Size(80, 19)
        Txt_GenTanka2.TabIndex = 79
        Txt_GenTanka2.Text = "999,999,999.00"
        Txt_GenTanka2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_GenTanka3
        '
        Txt_GenTanka3.Location = New System.Drawing.Point(131, 106)
        Txt_GenTanka3.Name = "Txt_GenTanka3"
        Txt_GenTanka3.Size = New System.Drawing.Size(80, 19)
        Txt_GenTanka3.TabIndex = 81
        Txt_GenTanka3.Text = "999,999,999.00"
        Txt_GenTanka3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_TankaIrisuu3
        '
        Lbl_TankaIrisuu3.AutoSize = True
        Lbl_TankaIrisuu3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Lbl_TankaIrisuu3.Location = New System.Drawing.Point(406, 109)
        Lbl_TankaIrisuu3.Name = "Lbl_TankaIrisuu3"
        Lbl_TankaIrisuu3.Size = New System.Drawing.Size(57, 12)
        Lbl_TankaIrisuu3.TabIndex = 64
        Lbl_TankaIrisuu3.Text = "②の入数："
        '
        'Lbl_GenTanka1
        '
        Lbl_GenTanka1.AutoSize = True
        Lbl_GenTanka1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Lbl_GenTanka1.Location = New System.Drawing.Point(166, 37)
        Lbl_GenTanka1.Name = "Lbl_GenTanka1"
        Lbl_GenTanka1.Size = New System.Drawing.Size(41, 12)
        Lbl_GenTanka1.TabIndex = 63
        Lbl_GenTanka1.Text = "原単価"
        '
        'Txt_TankaIrisuu2
        '
        Txt_TankaIrisuu2.Location = New System.Drawing.Point(469, 82)
        Txt_TankaIrisuu2.Name = "Txt_TankaIrisuu2"
        Txt_TankaIrisuu2.Size = New System.Drawing.Size(64, 19)
        Txt_TankaIrisuu2.TabIndex = 63
        Txt_TankaIrisuu2.Text = "123,456,789"
        Txt_TankaIrisuu2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_4
        '
        Lbl_4.AutoSize = True
        Lbl_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Lbl_4.Location = New System.Drawing.Point(26, 139)
        Lbl_4.Name = "Lbl_4"
        Lbl_4.Size = New System.Drawing.Size(71, 12)
        Lbl_4.TabIndex = 41
        Lbl_4.Text = "単価④　　　："
        '
        'Txt_Rate
        '
        Txt_Rate.Enabled = False
        Txt_Rate.Location = New System.Drawing.Point(563, 289)
        Txt_Rate.Name = "Txt_Rate"
        Txt_Rate.Size = New System.Drawing.Size(29, 19)
        Txt_Rate.TabIndex = 77
        Txt_Rate.Visible = False
        '
        'Txt_Tanka4
        '
        Txt_Tanka4.Location = New System.Drawing.Point(230, 131)
        Txt_Tanka4.Name = "Txt_Tanka4"
        Txt_Tanka4.Size = New System.Drawing.Size(80, 19)
        Txt_Tanka4.TabIndex = 47
        Txt_Tanka4.Text = "999,999,999.00"
        Txt_Tanka4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Irisuu3
        '
        Txt_Irisuu3.Location = New System.Drawing.Point(321, 106)
        Txt_Irisuu3.Name = "Txt_Irisuu3"
        Txt_Irisuu3.Size = New System.Drawing.Size(66, 19)
        Txt_Irisuu3.TabIndex = 59
        Txt_Irisuu3.Text = "123,456,789"
        Txt_Irisuu3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'NsdShape4
        '
        Me.NsdShape4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        NsdShape4.EditMode = False
        NsdShape4.EditModeHeight = 7
        NsdShape4.EditModeStyle = SyneLin.NSDShape.NSD_Shape_EditMode_Style.RECT_CORNER
        NsdShape4.EditModeWidth = 7
        NsdShape4.FrameColor = System.Drawing.Color.Black
        NsdShape4.Hosei_X = 0
        NsdShape4.Hosei_Y = 0
        NsdShape4.LineArrowSize = 5
        NsdShape4.LineEndArrowStyle = SyneLin.NSDShape.NSD_Shape_Line_Arrow_Style.NONE
        NsdShape4.LineSlantingStyle = SyneLin.NSDShape.NSD_Shape_Line_Slanting_Style.NONE
        NsdShape4.LineStartArrowStyle = SyneLin.NSDShape.NSD_Shape_Line_Arrow_Style.NONE
        NsdShape4.LineWidth = 1
        NsdShape4.Location = New System.Drawing.Point(16, 128)
        Me.NsdShape4.Name = "NsdShape4"
        NsdShape4.PicBox = Nothing
        NsdShape4.Select_X = 0
        NsdShape4.Select_Y = 1
        NsdShape4.ShapeStyle = SyneLin.NSDShape.NSD_Shape_Style.Line
        Me.NsdShape4.Size = New System.Drawing.Size(534, 25)
        Me.NsdShape4.TabIndex = 61
        NsdShape4.UsePicBox = False
        NsdShape4.ViewChangeLock = False
        '
        'Txt_GoodsID
        '
        Txt_GoodsID.Enabled = False
        Txt_GoodsID.Location = New System.Drawing.Point(576, 194)
        Txt_GoodsID.Name = "Txt_GoodsID"
        Txt_GoodsID.Size = New System.Drawing.Size(29, 19)
        Txt_GoodsID.TabIndex = 76
        Txt_GoodsID.Visible = False
        '
        'Txt_CustomerID
        '
        Txt_CustomerID.Enabled = False
        Txt_CustomerID.Location = New System.Drawing.Point(576, 169)
        Txt_CustomerID.Name = "Txt_CustomerID"
        Txt_CustomerID.Size = New System.Drawing.Size(29, 19)
        Txt_CustomerID.TabIndex = 75
        Txt_CustomerID.Visible = False
        '
        'Txt_Memo
        '
        Txt_Memo.Enabled = False
        Txt_Memo.Location = New System.Drawing.Point(469, 220)
        Txt_Memo.Multiline = True
        Txt_Memo.Name = "Txt_Memo"
        Txt_Memo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Txt_Memo.Size = New System.Drawing.Size(75, 36)
        Txt_Memo.TabIndex = 71
        Txt_Memo.Visible = False
        Txt_Memo.WordWrap = False
        '
        'Txt_UseKind
        '
        Txt_UseKind.Enabled = False
        Txt_UseKind.Location = New System.Drawing.Point(469, 263)
        Txt_UseKind.Name = "Txt_UseKind"
        Txt_UseKind.Size = New System.Drawing.Size(23, 19)
        Txt_UseKind.TabIndex = 72
        Txt_UseKind.Text = "0"
        Txt_UseKind.Visible = False
        '
        'Cmb_UseKind
        '
        Cmb_UseKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Cmb_UseKind.Enabled = False
        Cmb_UseKind.FormattingEnabled = True
        Cmb_UseKind.Location = New System.Drawing.Point(498, 263)
        Cmb_UseKind.Name = "Cmb_UseKind"
        Cmb_UseKind.Size = New System.Drawing.Size(78, 20)
        Cmb_UseKind.TabIndex = 73
        Cmb_UseKind.Visible = False
        '
        'Txt_Irisuu2
        '
        Txt_Irisuu2.Location = New System.Drawing.Point(321, 82)
        Txt_Irisuu2.Name = "Txt_Irisuu2"
        Txt_Irisuu2.Size = New System.Drawing.Size(66, 19)
        Txt_Irisuu2.TabIndex = 58
        Txt_Irisuu2.Text = "123,456,789"
        Txt_Irisuu2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_3
        '
        Lbl_3.AutoSize = True
        Lbl_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Lbl_3.Location = New System.Drawing.Point(26, 111)
        Lbl_3.Name = "Lbl_3"
        Lbl_3.Size = New System.Drawing.Size(71, 12)
        Lbl_3.TabIndex = 40
        Lbl_3.Text = "単価③　　　："
        '
        'Txt_LastWriteDay
        '
        Txt_LastWriteDay.Enabled = False
        Txt_LastWriteDay.Location = New System.Drawing.Point(469, 289)
        Txt_LastWriteDay.Name = "Txt_LastWriteDay"
        Txt_LastWriteDay.Size = New System.Drawing.Size(74, 19)
        Txt_LastWriteDay.TabIndex = 74
        Txt_LastWriteDay.Visible = False
        '
        'Txt_Tanka3
        '
        Txt_Tanka3.Location = New System.Drawing.Point(230, 106)
        Txt_Tanka3.Name = "Txt_Tanka3"
        Txt_Tanka3.Size = New System.Drawing.Size(80, 19)
        Txt_Tanka3.TabIndex = 46
        Txt_Tanka3.Text = "999,999,999.00"
        Txt_Tanka3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_DataKbn
        '
        Txt_DataKbn.Enabled = False
        Txt_DataKbn.Location = New System.Drawing.Point(587, 136)
        Txt_DataKbn.Name = "Txt_DataKbn"
        Txt_DataKbn.Size = New System.Drawing.Size(29, 19)
        Txt_DataKbn.TabIndex = 70
        Txt_DataKbn.Visible = False
        '
        'NsdShape3
        '
        Me.NsdShape3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        NsdShape3.EditMode = False
        NsdShape3.EditModeHeight = 7
        NsdShape3.EditModeStyle = SyneLin.NSDShape.NSD_Shape_EditMode_Style.RECT_CORNER
        NsdShape3.EditModeWidth = 7
        NsdShape3.FrameColor = System.Drawing.Color.Black
        NsdShape3.Hosei_X = 0
        NsdShape3.Hosei_Y = 0
        NsdShape3.LineArrowSize = 5
        NsdShape3.LineEndArrowStyle = SyneLin.NSDShape.NSD_Shape_Line_Arrow_Style.NONE
        NsdShape3.LineSlantingStyle = SyneLin.NSDShape.NSD_Shape_Line_Slanting_Style.NONE
        NsdShape3.LineStartArrowStyle = SyneLin.NSDShape.NSD_Shape_Line_Arrow_Style.NONE
        NsdShape3.LineWidth = 1
        NsdShape3.Location = New System.Drawing.Point(16, 103)
        Me.NsdShape3.Name = "NsdShape3"
        NsdShape3.PicBox = Nothing
        NsdShape3.Select_X = 0
        NsdShape3.Select_Y = 1
        NsdShape3.ShapeStyle = SyneLin.NSDShape.NSD_Shape_Style.Line
        Me.NsdShape3.Size = New System.Drawing.Size(534, 25)
        Me.NsdShape3.TabIndex = 60
        NsdShape3.UsePicBox = False
        NsdShape3.ViewChangeLock = False
        '
        'Chk_GenTanka
        '
        Chk_GenTanka.AutoSize = True
        Chk_GenTanka.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Chk_GenTanka.Location = New System.Drawing.Point(16, 13)
        Chk_GenTanka.Name = "Chk_GenTanka"
        Chk_GenTanka.Size = New System.Drawing.Size(112, 16)
        Chk_GenTanka.TabIndex = 69
        Chk_GenTanka.Text = "原単価を設定する"
        Chk_GenTanka.UseVisualStyleBackColor = False
        '
        'Txt_Tanka1
        '
        Txt_Tanka1.Location = New System.Drawing.Point(230, 56)
        Txt_Tanka1.Name = "Txt_Tanka1"
        Txt_Tanka1.Size = New System.Drawing.Size(80, 19)
        Txt_Tanka1.TabIndex = 44
        Txt_Tanka1.Text = "999,999,999.00"
        Txt_Tanka1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_1
        '
        Lbl_1.AutoSize = True
        Lbl_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Lbl_1.Location = New System.Drawing.Point(26, 59)
        Lbl_1.Name = "Lbl_1"
        Lbl_1.Size = New System.Drawing.Size(71, 12)
        Lbl_1.TabIndex = 38
        Lbl_1.Text = "単価①　　　："
        '
        'Lbl_2
        '
        Lbl_2.AutoSize = True
        Lbl_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Lbl_2.Location = New System.Drawing.Point(26, 86)
        Lbl_2.Name = "Lbl_2"
        Lbl_2.Size = New System.Drawing.Size(71, 12)
        Lbl_2.TabIndex = 39
        Lbl_2.Text = "単価②　　　："
        '
        'Txt_Irisuu1
        '
        Txt_Irisuu1.Location = New System.Drawing.Point(321, 56)
        Txt_Irisuu1.Name = "Txt_Irisuu1"
        Txt_Irisuu1.Size = New System.Drawing.Size(66, 19)
        Txt_Irisuu1.TabIndex = 57
        Txt_Irisuu1.Text = "123,456,789"
        Txt_Irisuu1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_TankaIrisuu2
        '
        Lbl_TankaIrisuu2.AutoSize = True
        Lbl_TankaIrisuu2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Lbl_TankaIrisuu2.Location = New System.Drawing.Point(406, 84)
        Lbl_TankaIrisuu2.Name = "Lbl_TankaIrisuu2"
        Lbl_TankaIrisuu2.Size = New System.Drawing.Size(57, 12)
        Lbl_TankaIrisuu2.TabIndex = 52
        Lbl_TankaIrisuu2.Text = "①の入数："
        '
        'NsdShape1
        '
        Me.NsdShape1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        NsdShape1.EditMode = False
        NsdShape1.EditModeHeight = 7
        NsdShape1.EditModeStyle = SyneLin.NSDShape.NSD_Shape_EditMode_Style.RECT_CORNER
        NsdShape1.EditModeWidth = 7
        NsdShape1.FrameColor = System.Drawing.Color.Black
        NsdShape1.Hosei_X = 0
        NsdShape1.Hosei_Y = 0
        NsdShape1.LineArrowSize = 5
        NsdShape1.LineEndArrowStyle = SyneLin.NSDShape.NSD_Shape_Line_Arrow_Style.NONE
        NsdShape1.LineSlantingStyle = SyneLin.NSDShape.NSD_Shape_Line_Slanting_Style.NONE
        NsdShape1.LineStartArrowStyle = SyneLin.NSDShape.NSD_Shape_Line_Arrow_Style.NONE
        NsdShape1.LineWidth = 1
        NsdShape1.Location = New System.Drawing.Point(16, 53)
        Me.NsdShape1.Name = "NsdShape1"
        NsdShape1.PicBox = Nothing
        NsdShape1.Select_X = 0
        NsdShape1.Select_Y = 1
        NsdShape1.ShapeStyle = SyneLin.NSDShape.NSD_Shape_Style.Line
        Me.NsdShape1.Size = New System.Drawing.Size(534, 25)
        Me.NsdShape1.TabIndex = 43
        NsdShape1.UsePicBox = False
        NsdShape1.ViewChangeLock = False
        '
        'Txt_Tanka2
        '
        Txt_Tanka2.Location = New System.Drawing.Point(230, 82)
        Txt_Tanka2.Name = "Txt_Tanka2"
        Txt_Tanka2.Size = New System.Drawing.Size(80, 19)
        Txt_Tanka2.TabIndex = 45
        Txt_Tanka2.Text = "999,999,999.00"
        Txt_Tanka2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'NsdShape2
        '
        Me.NsdShape2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        NsdShape2.EditMode = False
        NsdShape2.EditModeHeight = 7
        NsdShape2.EditModeStyle = SyneLin.NSDShape.NSD_Shape_EditMode_Style.RECT_CORNER
        NsdShape2.EditModeWidth = 7
        NsdShape2.FrameColor = System.Drawing.Color.Black
        NsdShape2.Hosei_X = 0
        NsdShape2.Hosei_Y = 0
        NsdShape2.LineArrowSize = 5
        NsdShape2.LineEndArrowStyle = SyneLin.NSDShape.NSD_Shape_Line_Arrow_Style.NONE
        NsdShape2.LineSlantingStyle = SyneLin.NSDShape.NSD_Shape_Line_Slanting_Style.NONE
        NsdShape2.LineStartArrowStyle = SyneLin.NSDShape.NSD_Shape_Line_Arrow_Style.NONE
        NsdShape2.LineWidth = 1
        NsdShape2.Location = New System.Drawing.Point(16, 78)
        Me.NsdShape2.Name = "NsdShape2"
        NsdShape2.PicBox = Nothing
        NsdShape2.Select_X = 0
        NsdShape2.Select_Y = 1
        NsdShape2.ShapeStyle = SyneLin.NSDShape.NSD_Shape_Style.Line
        Me.NsdShape2.Size = New System.Drawing.Size(534, 25)
        Me.NsdShape2.TabIndex = 58
        NsdShape2.UsePicBox = False
        NsdShape2.ViewChangeLock = False
        '
        'P_Tax
        '
        P_Tax.Controls.Add(Lbl_Tax_Ritu)
        P_Tax.Controls.Add(Cmb_TaxKbn)
        P_Tax.Controls.Add(Lbl_TaxKbn)
        P_Tax.Controls.Add(Txt_TaxKbn)
        P_Tax.Location = New System.Drawing.Point(22, 367)
        P_Tax.Name = "P_Tax"
        P_Tax.Size = New System.Drawing.Size(394, 28)
        P_Tax.TabIndex = 87
        '
        'Lbl_Tax_Ritu
        '
        Lbl_Tax_Ritu.AutoSize = True
        Lbl_Tax_Ritu.Location = New System.Drawing.Point(244, 8)
        Lbl_Tax_Ritu.Name = "Lbl_Tax_Ritu"
        Lbl_Tax_Ritu.Size = New System.Drawing.Size(35, 12)
        Lbl_Tax_Ritu.TabIndex = 72
        Lbl_Tax_Ritu.Text = "税率："
        '
        'Cmb_TaxKbn
        '
        Cmb_TaxKbn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Cmb_TaxKbn.FormattingEnabled = True
        Cmb_TaxKbn.Location = New System.Drawing.Point(138, 5)
        Cmb_TaxKbn.Name = "Cmb_TaxKbn"
        Cmb_TaxKbn.Size = New System.Drawing.Size(94, 20)
        Cmb_TaxKbn.TabIndex = 67
        '
        'Lbl_TaxKbn
        '
        Lbl_TaxKbn.AutoSize = True
        Lbl_TaxKbn.BackColor = System.Drawing.SystemColors.Control
        Lbl_TaxKbn.Location = New System.Drawing.Point(10, 8)
        Lbl_TaxKbn.Name = "Lbl_TaxKbn"
        Lbl_TaxKbn.Size = New System.Drawing.Size(74, 12)
        Lbl_TaxKbn.TabIndex = 65
        Lbl_TaxKbn.Text = "税金区分(&J)："
        '
        'Txt_TaxKbn
        '
        Txt_TaxKbn.Location = New System.Drawing.Point(115, 5)
        Txt_TaxKbn.Name = "Txt_TaxKbn"
        Txt_TaxKbn.Size = New System.Drawing.Size(17, 19)
        Txt_TaxKbn.TabIndex = 66
        Txt_TaxKbn.Text = "0"
        Txt_TaxKbn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_SelectNameValue
        '
        Lbl_SelectNameValue.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Lbl_SelectNameValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Lbl_SelectNameValue.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Lbl_SelectNameValue.Location = New System.Drawing.Point(64, 141)
        Lbl_SelectNameValue.Name = "Lbl_SelectNameValue"
        Lbl_SelectNameValue.Size = New System.Drawing.Size(58, 19)
        Lbl_SelectNameValue.TabIndex = 70
        Lbl_SelectNameValue.Text = "[指定なし]"
        Lbl_SelectNameValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl_SelectName
        '
        Lbl_SelectName.AutoSize = True
        Lbl_SelectName.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Lbl_SelectName.Location = New System.Drawing.Point(9, 144)
        Lbl_SelectName.Name = "Lbl_SelectName"
        Lbl_SelectName.Size = New System.Drawing.Size(43, 13)
        Lbl_SelectName.TabIndex = 69
        Lbl_SelectName.Text = "Label1"
        '
        'P_KeyInfo
        '
        P_KeyInfo.Location = New System.Drawing.Point(6, 558)
        P_KeyInfo.Name = "P_KeyInfo"
        P_KeyInfo.Size = New System.Drawing.Size(622, 38)
        P_KeyInfo.TabIndex = 71
        '
        'Timer_SetFocus
        '
        '
        'Lbl_SelectDataName
        '
        Lbl_SelectDataName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Lbl_SelectDataName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Lbl_SelectDataName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Lbl_SelectDataName.Location = New System.Drawing.Point(6, 7)
        Lbl_SelectDataName.Name = "Lbl_SelectDataName"
        Lbl_SelectDataName.Size = New System.Drawing.Size(116, 20)
        Lbl_SelectDataName.TabIndex = 73
        Lbl_SelectDataName.Text = "選択データ名"
        Lbl_SelectDataName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Dialog_TankaWrite
        '
        AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        CancelButton = Me.Cancel_Button
        ClientSize = New System.Drawing.Size(634, 622)
        Me.Controls.Add(Lbl_SelectDataName)
        Me.Controls.Add(P_KeyInfo)
        Me.Controls.Add(Lbl_SelectNameValue)
        Me.Controls.Add(Lbl_SelectName)
        Me.Controls.Add(GB_Tanka)
        Me.Controls.Add(StatusStrip1)
        Me.Controls.Add(P_SelectStd)
        Me.Controls.Add(GB_Search)
        Me.Controls.Add(GB_CustomerGp)
        Me.Controls.Add(P_Tax)
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "Dialog_TankaWrite"
        ShowInTaskbar = False
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Text = "取引先商品単価設定"
        GB_Search.ResumeLayout(False)
        GB_Search.PerformLayout()
        P_Search.ResumeLayout(False)
        P_NUD.ResumeLayout(False)
        CType(NUD_DispData, System.ComponentModel.ISupportInitialize).EndInit()
        GB_CustomerGp.ResumeLayout(False)
        GB_CustomerGp.PerformLayout()
        P_SelectStd.ResumeLayout(False)
        P_SelectStd.PerformLayout()
        StatusStrip1.ResumeLayout(False)
        StatusStrip1.PerformLayout()
        GB_Tanka.ResumeLayout(False)
        GB_Tanka.PerformLayout()
        P_Tax.ResumeLayout(False)
        P_Tax.PerformLayout()
        ResumeLayout(False)
        PerformLayout()

    End Sub

End Class
