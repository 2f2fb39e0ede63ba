Partial Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

    '注意: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentMenuCustomerHyakaten()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SFrm_UriageMain))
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
        Me.ToolStripSeparator5.Visible = False
        '
        'TSMI_Option
        '
        Me.TSMI_Option.Enabled = False
        Me.TSMI_Option.Name = "TSMI_Option"
        Me.TSMI_Option.Size = New System.Drawing.Size(205, 22)
        Me.TSMI_Option.Text = "オプション(&O)"
        Me.TSMI_Option.Visible = False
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
        Me.HPToolStripMenuItem.Text = "サンプル社のホームページ(&N)"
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
        'GB_Denpyou
        '
        Me.GB_Denpyou.Border3D = False
        Me.GB_Denpyou.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Denpyou.BorderColor = System.Drawing.Color.White
        Me.GB_Denpyou.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Denpyou.BorderWidth = 1
        Me.GB_Denpyou.Controls.Add(Me.GB_Msg)
        Me.GB_Denpyou.Controls.Add(Me.Lbl_EditKind)
        Me.GB_Denpyou.Controls.Add(Me.Txt_JisyaDenpyouNo)
        Me.GB_Denpyou.Controls.Add(Me.GB_Customer)
        Me.GB_Denpyou.Controls.Add(Me.Cmb_DenpyouKind)
        Me.GB_Denpyou.Controls.Add(Me.Cmb_PrintPattern)
        Me.GB_Denpyou.Controls.Add(Me.Lbl_DenpyouNo)
        Me.GB_Denpyou.Controls.Add(Me.Lbl_Pattern)
        Me.GB_Denpyou.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Denpyou.Location = New System.Drawing.Point(12, 91)
        Me.GB_Denpyou.Name = "GB_Denpyou"
        Me.GB_Denpyou.Size = New System.Drawing.Size(943, 77)
        Me.GB_Denpyou.TabIndex = 62
        Me.GB_Denpyou.TabStop = False
        Me.GB_Denpyou.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.None
        '
        'GB_Msg
        '
        Me.GB_Msg.Border3D = False
        Me.GB_Msg.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Msg.BorderColor = System.Drawing.Color.White
        Me.GB_Msg.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Msg.BorderWidth = 1
        Me.GB_Msg.Controls.Add(Me.Lbl_SaikenMsg)
        Me.GB_Msg.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Msg.Location = New System.Drawing.Point(685, 10)
        Me.GB_Msg.Name = "GB_Msg"
        Me.GB_Msg.Size = New System.Drawing.Size(252, 60)
        Me.GB_Msg.TabIndex = 75
        Me.GB_Msg.TabStop = False
        Me.GB_Msg.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.Back
        '
        'Lbl_SaikenMsg
        '
        Me.Lbl_SaikenMsg.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_SaikenMsg.Enabled = False
        Me.Lbl_SaikenMsg.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_SaikenMsg.ForeColor = System.Drawing.Color.Red
        Me.Lbl_SaikenMsg.Location = New System.Drawing.Point(6, 4)
        Me.Lbl_SaikenMsg.Name = "Lbl_SaikenMsg"
        Me.Lbl_SaikenMsg.Size = New System.Drawing.Size(239, 48)
        Me.Lbl_SaikenMsg.TabIndex = 74
        Me.Lbl_SaikenMsg.Text = "入力後の請求残高"
        Me.Lbl_SaikenMsg.Visible = False
        '
        'GB_Customer
        '
        Me.GB_Customer.BackColor = System.Drawing.SystemColors.Control
        Me.GB_Customer.Border3D = False
        Me.GB_Customer.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Customer.BorderColor = System.Drawing.Color.White
        Me.GB_Customer.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Customer.BorderWidth = 1
        Me.GB_Customer.Controls.Add(Me.Txt_CustomerName)
        Me.GB_Customer.Controls.Add(Me.Btn_Write_Customer)
        Me.GB_Customer.Controls.Add(Me.Btn_Help_Customer)
        Me.GB_Customer.Controls.Add(Me.Lbl_Customer)
        Me.GB_Customer.Controls.Add(Me.Txt_Customer)
        Me.GB_Customer.GBBackColor = System.Drawing.SystemColors.Control
        Me.GB_Customer.Location = New System.Drawing.Point(6, 37)
        Me.GB_Customer.Name = "GB_Customer"
        Me.GB_Customer.Size = New System.Drawing.Size(673, 33)
        Me.GB_Customer.TabIndex = 73
        Me.GB_Customer.TabStop = False
        Me.GB_Customer.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.Back
        '
        'Txt_CustomerName
        '
        Me.Txt_CustomerName.Location = New System.Drawing.Point(174, 7)
        Me.Txt_CustomerName.Name = "Txt_CustomerName"
        Me.Txt_CustomerName.Size = New System.Drawing.Size(493, 19)
        Me.Txt_CustomerName.TabIndex = 60
        Me.Txt_CustomerName.Text = "999999999"
        '
        'Btn_Write_Customer
        '
        Me.Btn_Write_Customer.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Write_Customer.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Write_Customer.Location = New System.Drawing.Point(151, 8)
        Me.Btn_Write_Customer.Name = "Btn_Write_Customer"
        Me.Btn_Write_Customer.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Write_Customer.TabIndex = 59
        Me.Btn_Write_Customer.TabStop = False
        Me.Btn_Write_Customer.UseVisualStyleBackColor = False
        '
        'Btn_Help_Customer
        '
        Me.Btn_Help_Customer.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Help_Customer.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Help_Customer.Location = New System.Drawing.Point(132, 8)
        Me.Btn_Help_Customer.Name = "Btn_Help_Customer"
        Me.Btn_Help_Customer.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Help_Customer.TabIndex = 58
        Me.Btn_Help_Customer.TabStop = False
        Me.Btn_Help_Customer.UseVisualStyleBackColor = False
        '
        'Lbl_Customer
        '
        Me.Lbl_Customer.AutoSize = True
        Me.Lbl_Customer.Location = New System.Drawing.Point(6, 12)
        Me.Lbl_Customer.Name = "Lbl_Customer"
        Me.Lbl_Customer.Size = New System.Drawing.Size(47, 12)
        Me.Lbl_Customer.TabIndex = 57
        Me.Lbl_Customer.Text = "得意先："
        '
        'Txt_Customer
        '
        Me.Txt_Customer.Location = New System.Drawing.Point(59, 7)
        Me.Txt_Customer.Name = "Txt_Customer"
        Me.Txt_Customer.Size = New System.Drawing.Size(69, 19)
        Me.Txt_Customer.TabIndex = 39
        Me.Txt_Customer.Text = "999999999"
        '
        'Cmb_PrintPattern
        '
        Me.Cmb_PrintPattern.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_PrintPattern.FormattingEnabled = True
        Me.Cmb_PrintPattern.Location = New System.Drawing.Point(603, 10)
        Me.Cmb_PrintPattern.Name = "Cmb_PrintPattern"
        Me.Cmb_PrintPattern.Size = New System.Drawing.Size(76, 20)
        Me.Cmb_PrintPattern.TabIndex = 57
        '
        'Lbl_Pattern
        '
        Me.Lbl_Pattern.AutoSize = True
        Me.Lbl_Pattern.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Pattern.Location = New System.Drawing.Point(530, 13)
        Me.Lbl_Pattern.Name = "Lbl_Pattern"
        Me.Lbl_Pattern.Size = New System.Drawing.Size(67, 12)
        Me.Lbl_Pattern.TabIndex = 56
        Me.Lbl_Pattern.Text = "レイアウト名："
        '
        'GB_Meisai_Hyakaten01
        '
        Me.GB_Meisai_Hyakaten01.BackColor = System.Drawing.SystemColors.Control
        Me.GB_Meisai_Hyakaten01.Border3D = False
        Me.GB_Meisai_Hyakaten01.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Meisai_Hyakaten01.BorderColor = System.Drawing.Color.White
        Me.GB_Meisai_Hyakaten01.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Meisai_Hyakaten01.BorderWidth = 1
        Me.GB_Meisai_Hyakaten01.Controls.Add(Me.P_Meisai_Hyakaten01)
        Me.GB_Meisai_Hyakaten01.Controls.Add(Me.Lbl_Hyakaten01_D)
        Me.GB_Meisai_Hyakaten01.Controls.Add(Me.Lbl_Hyakaten01_BaikaKin)
        Me.GB_Meisai_Hyakaten01.Controls.Add(Me.Lbl_Hyakaten01_TeiseiBaikaKin)
        Me.GB_Meisai_Hyakaten01.Controls.Add(Me.Lbl_Hyakaten01_BaikaTanka)
        Me.GB_Meisai_Hyakaten01.Controls.Add(Me.Lbl_Hyakaten01_Hikiai)
        Me.GB_Meisai_Hyakaten01.Controls.Add(Me.Lbl_Hyakaten01_GenkaKin)
        Me.GB_Meisai_Hyakaten01.Controls.Add(Me.Lbl_Hyakaten01_TeiseiGenkaKin)
        Me.GB_Meisai_Hyakaten01.Controls.Add(Me.Lbl_Hyakaten01_GenkaTanka)
        Me.GB_Meisai_Hyakaten01.Controls.Add(Me.Lbl_Hyakaten01_Unit)
        Me.GB_Meisai_Hyakaten01.Controls.Add(Me.Lbl_Hyakaten01_NouhinSuu)
        Me.GB_Meisai_Hyakaten01.Controls.Add(Me.Lbl_Hyakaten01_TeiseiNouhinSuu)
        Me.GB_Meisai_Hyakaten01.Controls.Add(Me.Lbl_Hyakaten01_HatyuSuu)
        Me.GB_Meisai_Hyakaten01.Controls.Add(Me.Lbl_Hyakaten01_HinName)
        Me.GB_Meisai_Hyakaten01.Controls.Add(Me.Lbl_Hyakaten01_A)
        Me.GB_Meisai_Hyakaten01.Controls.Add(Me.Lbl_Hyakaten01_GoodsNo)
        Me.GB_Meisai_Hyakaten01.Controls.Add(Me.Lbl_Hyakaten01_GyouNo)
        Me.GB_Meisai_Hyakaten01.GBBackColor = System.Drawing.SystemColors.Control
        Me.GB_Meisai_Hyakaten01.Location = New System.Drawing.Point(0, 139)
        Me.GB_Meisai_Hyakaten01.Margin = New System.Windows.Forms.Padding(0)
        Me.GB_Meisai_Hyakaten01.Name = "GB_Meisai_Hyakaten01"
        Me.GB_Meisai_Hyakaten01.Size = New System.Drawing.Size(943, 187)
        Me.GB_Meisai_Hyakaten01.TabIndex = 61
        Me.GB_Meisai_Hyakaten01.TabStop = False
        Me.GB_Meisai_Hyakaten01.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.None
        '
        'P_Meisai_Hyakaten01
        '
        Me.P_Meisai_Hyakaten01.AutoScroll = True
        Me.P_Meisai_Hyakaten01.Location = New System.Drawing.Point(6, 43)
        Me.P_Meisai_Hyakaten01.Name = "P_Meisai_Hyakaten01"
        Me.P_Meisai_Hyakaten01.Size = New System.Drawing.Size(931, 138)
        Me.P_Meisai_Hyakaten01.TabIndex = 18
        '
        'Lbl_Hyakaten01_D
        '
        Me.Lbl_Hyakaten01_D.AutoSize = True
        Me.Lbl_Hyakaten01_D.Location = New System.Drawing.Point(854, 9)
        Me.Lbl_Hyakaten01_D.Name = "Lbl_Hyakaten01_D"
        Me.Lbl_Hyakaten01_D.Size = New System.Drawing.Size(13, 12)
        Me.Lbl_Hyakaten01_D.TabIndex = 17
        Me.Lbl_Hyakaten01_D.Text = "D"
        '
        'Lbl_Hyakaten01_BaikaKin
        '
        Me.Lbl_Hyakaten01_BaikaKin.AutoSize = True
        Me.Lbl_Hyakaten01_BaikaKin.Location = New System.Drawing.Point(786, 26)
        Me.Lbl_Hyakaten01_BaikaKin.Name = "Lbl_Hyakaten01_BaikaKin"
        Me.Lbl_Hyakaten01_BaikaKin.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Hyakaten01_BaikaKin.TabIndex = 16
        Me.Lbl_Hyakaten01_BaikaKin.Text = "売価金額"
        '
        'Lbl_Hyakaten01_TeiseiBaikaKin
        '
        Me.Lbl_Hyakaten01_TeiseiBaikaKin.AutoSize = True
        Me.Lbl_Hyakaten01_TeiseiBaikaKin.Location = New System.Drawing.Point(786, 9)
        Me.Lbl_Hyakaten01_TeiseiBaikaKin.Name = "Lbl_Hyakaten01_TeiseiBaikaKin"
        Me.Lbl_Hyakaten01_TeiseiBaikaKin.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Hyakaten01_TeiseiBaikaKin.TabIndex = 15
        Me.Lbl_Hyakaten01_TeiseiBaikaKin.Text = "訂正売価"
        '
        'Lbl_Hyakaten01_BaikaTanka
        '
        Me.Lbl_Hyakaten01_BaikaTanka.AutoSize = True
        Me.Lbl_Hyakaten01_BaikaTanka.Location = New System.Drawing.Point(700, 26)
        Me.Lbl_Hyakaten01_BaikaTanka.Name = "Lbl_Hyakaten01_BaikaTanka"
        Me.Lbl_Hyakaten01_BaikaTanka.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Hyakaten01_BaikaTanka.TabIndex = 14
        Me.Lbl_Hyakaten01_BaikaTanka.Text = "売価単価"
        '
        'Lbl_Hyakaten01_Hikiai
        '
        Me.Lbl_Hyakaten01_Hikiai.AutoSize = True
        Me.Lbl_Hyakaten01_Hikiai.Location = New System.Drawing.Point(642, 9)
        Me.Lbl_Hyakaten01_Hikiai.Name = "Lbl_Hyakaten01_Hikiai"
        Me.Lbl_Hyakaten01_Hikiai.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Hyakaten01_Hikiai.TabIndex = 13
        Me.Lbl_Hyakaten01_Hikiai.Text = "引合"
        '
        'Lbl_Hyakaten01_GenkaKin
        '
        Me.Lbl_Hyakaten01_GenkaKin.AutoSize = True
        Me.Lbl_Hyakaten01_GenkaKin.Location = New System.Drawing.Point(583, 26)
        Me.Lbl_Hyakaten01_GenkaKin.Name = "Lbl_Hyakaten01_GenkaKin"
        Me.Lbl_Hyakaten01_GenkaKin.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Hyakaten01_GenkaKin.TabIndex = 12
        Me.Lbl_Hyakaten01_GenkaKin.Text = "原価金額"
        '
        'Lbl_Hyakaten01_TeiseiGenkaKin
        '
        Me.Lbl_Hyakaten01_TeiseiGenkaKin.AutoSize = True
        Me.Lbl_Hyakaten01_TeiseiGenkaKin.Location = New System.Drawing.Point(583, 9)
        Me.Lbl_Hyakaten01_TeiseiGenkaKin.Name = "Lbl_Hyakaten01_TeiseiGenkaKin"
        Me.Lbl_Hyakaten01_TeiseiGenkaKin.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Hyakaten01_TeiseiGenkaKin.TabIndex = 11
        Me.Lbl_Hyakaten01_TeiseiGenkaKin.Text = "訂正原価"
        '
        'Lbl_Hyakaten01_GenkaTanka
        '
        Me.Lbl_Hyakaten01_GenkaTanka.AutoSize = True
        Me.Lbl_Hyakaten01_GenkaTanka.Location = New System.Drawing.Point(497, 26)
        Me.Lbl_Hyakaten01_GenkaTanka.Name = "Lbl_Hyakaten01_GenkaTanka"
        Me.Lbl_Hyakaten01_GenkaTanka.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Hyakaten01_GenkaTanka.TabIndex = 10
        Me.Lbl_Hyakaten01_GenkaTanka.Text = "原価単価"
        '
        'Lbl_Hyakaten01_Unit
        '
        Me.Lbl_Hyakaten01_Unit.AutoSize = True
        Me.Lbl_Hyakaten01_Unit.Location = New System.Drawing.Point(457, 26)
        Me.Lbl_Hyakaten01_Unit.Name = "Lbl_Hyakaten01_Unit"
        Me.Lbl_Hyakaten01_Unit.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Hyakaten01_Unit.TabIndex = 9
        Me.Lbl_Hyakaten01_Unit.Text = "単位"
        '
        'Lbl_Hyakaten01_NouhinSuu
        '
        Me.Lbl_Hyakaten01_NouhinSuu.AutoSize = True
        Me.Lbl_Hyakaten01_NouhinSuu.Location = New System.Drawing.Point(398, 26)
        Me.Lbl_Hyakaten01_NouhinSuu.Name = "Lbl_Hyakaten01_NouhinSuu"
        Me.Lbl_Hyakaten01_NouhinSuu.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Hyakaten01_NouhinSuu.TabIndex = 8
        Me.Lbl_Hyakaten01_NouhinSuu.Text = "納品数量"
        '
        'Lbl_Hyakaten01_TeiseiNouhinSuu
        '
        Me.Lbl_Hyakaten01_TeiseiNouhinSuu.AutoSize = True
        Me.Lbl_Hyakaten01_TeiseiNouhinSuu.Location = New System.Drawing.Point(422, 9)
        Me.Lbl_Hyakaten01_TeiseiNouhinSuu.Name = "Lbl_Hyakaten01_TeiseiNouhinSuu"
        Me.Lbl_Hyakaten01_TeiseiNouhinSuu.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Hyakaten01_TeiseiNouhinSuu.TabIndex = 7
        Me.Lbl_Hyakaten01_TeiseiNouhinSuu.Text = "訂正"
        '
        'Lbl_Hyakaten01_HatyuSuu
        '
        Me.Lbl_Hyakaten01_HatyuSuu.Location = New System.Drawing.Point(349, 9)
        Me.Lbl_Hyakaten01_HatyuSuu.Name = "Lbl_Hyakaten01_HatyuSuu"
        Me.Lbl_Hyakaten01_HatyuSuu.Size = New System.Drawing.Size(29, 29)
        Me.Lbl_Hyakaten01_HatyuSuu.TabIndex = 6
        Me.Lbl_Hyakaten01_HatyuSuu.Text = "発注数量"
        Me.Lbl_Hyakaten01_HatyuSuu.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Lbl_Hyakaten01_HinName
        '
        Me.Lbl_Hyakaten01_HinName.AutoSize = True
        Me.Lbl_Hyakaten01_HinName.Location = New System.Drawing.Point(252, 9)
        Me.Lbl_Hyakaten01_HinName.Name = "Lbl_Hyakaten01_HinName"
        Me.Lbl_Hyakaten01_HinName.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Hyakaten01_HinName.TabIndex = 5
        Me.Lbl_Hyakaten01_HinName.Text = "品名"
        '
        'Lbl_Hyakaten01_A
        '
        Me.Lbl_Hyakaten01_A.AutoSize = True
        Me.Lbl_Hyakaten01_A.Location = New System.Drawing.Point(144, 9)
        Me.Lbl_Hyakaten01_A.Name = "Lbl_Hyakaten01_A"
        Me.Lbl_Hyakaten01_A.Size = New System.Drawing.Size(13, 12)
        Me.Lbl_Hyakaten01_A.TabIndex = 4
        Me.Lbl_Hyakaten01_A.Text = "A"
        '
        'Lbl_Hyakaten01_GoodsNo
        '
        Me.Lbl_Hyakaten01_GoodsNo.AutoSize = True
        Me.Lbl_Hyakaten01_GoodsNo.Location = New System.Drawing.Point(35, 9)
        Me.Lbl_Hyakaten01_GoodsNo.Name = "Lbl_Hyakaten01_GoodsNo"
        Me.Lbl_Hyakaten01_GoodsNo.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Hyakaten01_GoodsNo.TabIndex = 3
        Me.Lbl_Hyakaten01_GoodsNo.Text = "商品№"
        '
        'Lbl_Hyakaten01_GyouNo
        '
        Me.Lbl_Hyakaten01_GyouNo.AutoSize = True
        Me.Lbl_Hyakaten01_GyouNo.Location = New System.Drawing.Point(10, 19)
        Me.Lbl_Hyakaten01_GyouNo.Name = "Lbl_Hyakaten01_GyouNo"
        Me.Lbl_Hyakaten01_GyouNo.Size = New System.Drawing.Size(17, 12)
        Me.Lbl_Hyakaten01_GyouNo.TabIndex = 2
        Me.Lbl_Hyakaten01_GyouNo.Text = "行"
        '
        'GB_Footer_Hyakaten01
        '
        Me.GB_Footer_Hyakaten01.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Footer_Hyakaten01.Border3D = False
        Me.GB_Footer_Hyakaten01.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Footer_Hyakaten01.BorderColor = System.Drawing.Color.White
        Me.GB_Footer_Hyakaten01.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Footer_Hyakaten01.BorderWidth = 1
        Me.GB_Footer_Hyakaten01.Controls.Add(Me.P_END_Hyakaten01)
        Me.GB_Footer_Hyakaten01.Controls.Add(Me.NsdD_Footer_Hyakaten011)
        Me.GB_Footer_Hyakaten01.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Footer_Hyakaten01.Location = New System.Drawing.Point(0, 326)
        Me.GB_Footer_Hyakaten01.Name = "GB_Footer_Hyakaten01"
        Me.GB_Footer_Hyakaten01.Size = New System.Drawing.Size(943, 200)
        Me.GB_Footer_Hyakaten01.TabIndex = 61
        Me.GB_Footer_Hyakaten01.TabStop = False
        Me.GB_Footer_Hyakaten01.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.None
        '
        'P_END_Hyakaten01
        '
        Me.P_END_Hyakaten01.Location = New System.Drawing.Point(664, 128)
        Me.P_END_Hyakaten01.Name = "P_END_Hyakaten01"
        Me.P_END_Hyakaten01.Size = New System.Drawing.Size(22, 14)
        Me.P_END_Hyakaten01.TabIndex = 5
        Me.P_END_Hyakaten01.Visible = False
        '
        'NsdD_Footer_Hyakaten011
        '
        Me.NsdD_Footer_Hyakaten011.Location = New System.Drawing.Point(6, 6)
        Me.NsdD_Footer_Hyakaten011.Name = "NsdD_Footer_Hyakaten011"
        Me.NsdD_Footer_Hyakaten011.Size = New System.Drawing.Size(931, 121)
        Me.NsdD_Footer_Hyakaten011.TabIndex = 85
        '
        'GB_Head_Hyakaten01
        '
        Me.GB_Head_Hyakaten01.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Head_Hyakaten01.Border3D = False
        Me.GB_Head_Hyakaten01.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Head_Hyakaten01.BorderColor = System.Drawing.Color.White
        Me.GB_Head_Hyakaten01.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Head_Hyakaten01.BorderWidth = 1
        Me.GB_Head_Hyakaten01.Controls.Add(Me.NsdD_Head_Hyakaten01)
        Me.GB_Head_Hyakaten01.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Head_Hyakaten01.Location = New System.Drawing.Point(0, 0)
        Me.GB_Head_Hyakaten01.Name = "GB_Head_Hyakaten01"
        Me.GB_Head_Hyakaten01.Size = New System.Drawing.Size(943, 139)
        Me.GB_Head_Hyakaten01.TabIndex = 34
        Me.GB_Head_Hyakaten01.TabStop = False
        Me.GB_Head_Hyakaten01.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.None
        '
        'NsdD_Head_Hyakaten01
        '
        Me.NsdD_Head_Hyakaten01.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.NsdD_Head_Hyakaten01.Location = New System.Drawing.Point(6, 6)
        Me.NsdD_Head_Hyakaten01.Name = "NsdD_Head_Hyakaten01"
        Me.NsdD_Head_Hyakaten01.Size = New System.Drawing.Size(931, 127)
        Me.NsdD_Head_Hyakaten01.TabIndex = 0
        '
        'GB_Footer_Hyakaten02
        '
        Me.GB_Footer_Hyakaten02.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Footer_Hyakaten02.Border3D = False
        Me.GB_Footer_Hyakaten02.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Footer_Hyakaten02.BorderColor = System.Drawing.Color.White
        Me.GB_Footer_Hyakaten02.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Footer_Hyakaten02.BorderWidth = 1
        Me.GB_Footer_Hyakaten02.Controls.Add(Me.P_End_Hyakaten02)
        Me.GB_Footer_Hyakaten02.Controls.Add(Me.NsdD_Footer_Hyakaten02)
        Me.GB_Footer_Hyakaten02.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Footer_Hyakaten02.Location = New System.Drawing.Point(0, 314)
        Me.GB_Footer_Hyakaten02.Name = "GB_Footer_Hyakaten02"
        Me.GB_Footer_Hyakaten02.Size = New System.Drawing.Size(943, 212)
        Me.GB_Footer_Hyakaten02.TabIndex = 62
        Me.GB_Footer_Hyakaten02.TabStop = False
        Me.GB_Footer_Hyakaten02.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.None
        '
        'P_End_Hyakaten02
        '
        Me.P_End_Hyakaten02.Location = New System.Drawing.Point(391, 82)
        Me.P_End_Hyakaten02.Name = "P_End_Hyakaten02"
        Me.P_End_Hyakaten02.Size = New System.Drawing.Size(22, 14)
        Me.P_End_Hyakaten02.TabIndex = 6
        Me.P_End_Hyakaten02.Visible = False
        '
        'NsdD_Footer_Hyakaten02
        '
        Me.NsdD_Footer_Hyakaten02.Location = New System.Drawing.Point(6, 6)
        Me.NsdD_Footer_Hyakaten02.Name = "NsdD_Footer_Hyakaten02"
        Me.NsdD_Footer_Hyakaten02.Size = New System.Drawing.Size(931, 131)
        Me.NsdD_Footer_Hyakaten02.TabIndex = 0
        '
        'GB_Meisai_Hyakaten02
        '
        Me.GB_Meisai_Hyakaten02.BackColor = System.Drawing.SystemColors.Control
        Me.GB_Meisai_Hyakaten02.Border3D = False
        Me.GB_Meisai_Hyakaten02.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Meisai_Hyakaten02.BorderColor = System.Drawing.Color.White
        Me.GB_Meisai_Hyakaten02.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Meisai_Hyakaten02.BorderWidth = 1
        Me.GB_Meisai_Hyakaten02.Controls.Add(Me.P_Meisai_Hyakaten02)
        Me.GB_Meisai_Hyakaten02.Controls.Add(Me.Lbl_Hyakaten02_Bikou)
        Me.GB_Meisai_Hyakaten02.Controls.Add(Me.Lbl_Hyakaten02_BaikaKin)
        Me.GB_Meisai_Hyakaten02.Controls.Add(Me.Lbl_Hyakaten02_TeiseiBaikaKin)
        Me.GB_Meisai_Hyakaten02.Controls.Add(Me.Lbl_Hyakaten02_BaikaTanka)
        Me.GB_Meisai_Hyakaten02.Controls.Add(Me.Lbl_Hyakaten02_GenkaKin)
        Me.GB_Meisai_Hyakaten02.Controls.Add(Me.Lbl_Hyakaten02_TeiseiGenkaKin)
        Me.GB_Meisai_Hyakaten02.Controls.Add(Me.Lbl_Hyakaten02_GenkaTanka)
        Me.GB_Meisai_Hyakaten02.Controls.Add(Me.Lbl_Hyakaten02_Syougou)
        Me.GB_Meisai_Hyakaten02.Controls.Add(Me.Lbl_Hyakaten02_TeiseiSuu)
        Me.GB_Meisai_Hyakaten02.Controls.Add(Me.Lbl_Hyakaten02_Unit)
        Me.GB_Meisai_Hyakaten02.Controls.Add(Me.Lbl_Hyakaten02_HatyuuSuu)
        Me.GB_Meisai_Hyakaten02.Controls.Add(Me.Lbl_Hyakaten02_HinName)
        Me.GB_Meisai_Hyakaten02.Controls.Add(Me.Lbl_Hyakaten02_SyouhinCode)
        Me.GB_Meisai_Hyakaten02.Controls.Add(Me.Lbl_Hyakaten02_GoodsNo)
        Me.GB_Meisai_Hyakaten02.Controls.Add(Me.Lbl_Hyakaten02_GyouNo)
        Me.GB_Meisai_Hyakaten02.GBBackColor = System.Drawing.SystemColors.Control
        Me.GB_Meisai_Hyakaten02.Location = New System.Drawing.Point(0, 127)
        Me.GB_Meisai_Hyakaten02.Name = "GB_Meisai_Hyakaten02"
        Me.GB_Meisai_Hyakaten02.Size = New System.Drawing.Size(943, 187)
        Me.GB_Meisai_Hyakaten02.TabIndex = 61
        Me.GB_Meisai_Hyakaten02.TabStop = False
        Me.GB_Meisai_Hyakaten02.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.None
        '
        'P_Meisai_Hyakaten02
        '
        Me.P_Meisai_Hyakaten02.AutoScroll = True
        Me.P_Meisai_Hyakaten02.Location = New System.Drawing.Point(6, 43)
        Me.P_Meisai_Hyakaten02.Name = "P_Meisai_Hyakaten02"
        Me.P_Meisai_Hyakaten02.Size = New System.Drawing.Size(931, 138)
        Me.P_Meisai_Hyakaten02.TabIndex = 76
        '
        'Lbl_Hyakaten02_Bikou
        '
        Me.Lbl_Hyakaten02_Bikou.AutoSize = True
        Me.Lbl_Hyakaten02_Bikou.Location = New System.Drawing.Point(854, 9)
        Me.Lbl_Hyakaten02_Bikou.Name = "Lbl_Hyakaten02_Bikou"
        Me.Lbl_Hyakaten02_Bikou.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Hyakaten02_Bikou.TabIndex = 75
        Me.Lbl_Hyakaten02_Bikou.Text = "備考"
        '
        'Lbl_Hyakaten02_BaikaKin
        '
        Me.Lbl_Hyakaten02_BaikaKin.AutoSize = True
        Me.Lbl_Hyakaten02_BaikaKin.Location = New System.Drawing.Point(796, 26)
        Me.Lbl_Hyakaten02_BaikaKin.Name = "Lbl_Hyakaten02_BaikaKin"
        Me.Lbl_Hyakaten02_BaikaKin.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Hyakaten02_BaikaKin.TabIndex = 74
        Me.Lbl_Hyakaten02_BaikaKin.Text = "売価金額"
        '
        'Lbl_Hyakaten02_TeiseiBaikaKin
        '
        Me.Lbl_Hyakaten02_TeiseiBaikaKin.AutoSize = True
        Me.Lbl_Hyakaten02_TeiseiBaikaKin.Location = New System.Drawing.Point(796, 9)
        Me.Lbl_Hyakaten02_TeiseiBaikaKin.Name = "Lbl_Hyakaten02_TeiseiBaikaKin"
        Me.Lbl_Hyakaten02_TeiseiBaikaKin.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Hyakaten02_TeiseiBaikaKin.TabIndex = 73
        Me.Lbl_Hyakaten02_TeiseiBaikaKin.Text = "訂正売価"
        '
        'Lbl_Hyakaten02_BaikaTanka
        '
        Me.Lbl_Hyakaten02_BaikaTanka.AutoSize = True
        Me.Lbl_Hyakaten02_BaikaTanka.Location = New System.Drawing.Point(712, 26)
        Me.Lbl_Hyakaten02_BaikaTanka.Name = "Lbl_Hyakaten02_BaikaTanka"
        Me.Lbl_Hyakaten02_BaikaTanka.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Hyakaten02_BaikaTanka.TabIndex = 72
        Me.Lbl_Hyakaten02_BaikaTanka.Text = "売価単価"
        '
        'Lbl_Hyakaten02_GenkaKin
        '
        Me.Lbl_Hyakaten02_GenkaKin.AutoSize = True
        Me.Lbl_Hyakaten02_GenkaKin.Location = New System.Drawing.Point(630, 26)
        Me.Lbl_Hyakaten02_GenkaKin.Name = "Lbl_Hyakaten02_GenkaKin"
        Me.Lbl_Hyakaten02_GenkaKin.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Hyakaten02_GenkaKin.TabIndex = 71
        Me.Lbl_Hyakaten02_GenkaKin.Text = "原価金額"
        '
        'Lbl_Hyakaten02_TeiseiGenkaKin
        '
        Me.Lbl_Hyakaten02_TeiseiGenkaKin.AutoSize = True
        Me.Lbl_Hyakaten02_TeiseiGenkaKin.Location = New System.Drawing.Point(630, 9)
        Me.Lbl_Hyakaten02_TeiseiGenkaKin.Name = "Lbl_Hyakaten02_TeiseiGenkaKin"
        Me.Lbl_Hyakaten02_TeiseiGenkaKin.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Hyakaten02_TeiseiGenkaKin.TabIndex = 70
        Me.Lbl_Hyakaten02_TeiseiGenkaKin.Text = "訂正原価"
        '
        'Lbl_Hyakaten02_GenkaTanka
        '
        Me.Lbl_Hyakaten02_GenkaTanka.AutoSize = True
        Me.Lbl_Hyakaten02_GenkaTanka.Location = New System.Drawing.Point(568, 26)
        Me.Lbl_Hyakaten02_GenkaTanka.Name = "Lbl_Hyakaten02_GenkaTanka"
        Me.Lbl_Hyakaten02_GenkaTanka.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Hyakaten02_GenkaTanka.TabIndex = 69
        Me.Lbl_Hyakaten02_GenkaTanka.Text = "原単価"
        '
        'Lbl_Hyakaten02_Syougou
        '
        Me.Lbl_Hyakaten02_Syougou.AutoSize = True
        Me.Lbl_Hyakaten02_Syougou.Location = New System.Drawing.Point(474, 26)
        Me.Lbl_Hyakaten02_Syougou.Name = "Lbl_Hyakaten02_Syougou"
        Me.Lbl_Hyakaten02_Syougou.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Hyakaten02_Syougou.TabIndex = 68
        Me.Lbl_Hyakaten02_Syougou.Text = "照合"
        '
        'Lbl_Hyakaten02_TeiseiSuu
        '
        Me.Lbl_Hyakaten02_TeiseiSuu.AutoSize = True
        Me.Lbl_Hyakaten02_TeiseiSuu.Location = New System.Drawing.Point(480, 9)
        Me.Lbl_Hyakaten02_TeiseiSuu.Name = "Lbl_Hyakaten02_TeiseiSuu"
        Me.Lbl_Hyakaten02_TeiseiSuu.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Hyakaten02_TeiseiSuu.TabIndex = 67
        Me.Lbl_Hyakaten02_TeiseiSuu.Text = "訂正数"
        '
        'Lbl_Hyakaten02_Unit
        '
        Me.Lbl_Hyakaten02_Unit.AutoSize = True
        Me.Lbl_Hyakaten02_Unit.Location = New System.Drawing.Point(439, 26)
        Me.Lbl_Hyakaten02_Unit.Name = "Lbl_Hyakaten02_Unit"
        Me.Lbl_Hyakaten02_Unit.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Hyakaten02_Unit.TabIndex = 66
        Me.Lbl_Hyakaten02_Unit.Text = "単位"
        '
        'Lbl_Hyakaten02_HatyuuSuu
        '
        Me.Lbl_Hyakaten02_HatyuuSuu.AutoSize = True
        Me.Lbl_Hyakaten02_HatyuuSuu.Location = New System.Drawing.Point(410, 9)
        Me.Lbl_Hyakaten02_HatyuuSuu.Name = "Lbl_Hyakaten02_HatyuuSuu"
        Me.Lbl_Hyakaten02_HatyuuSuu.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Hyakaten02_HatyuuSuu.TabIndex = 65
        Me.Lbl_Hyakaten02_HatyuuSuu.Text = "発注数量"
        '
        'Lbl_Hyakaten02_HinName
        '
        Me.Lbl_Hyakaten02_HinName.AutoSize = True
        Me.Lbl_Hyakaten02_HinName.Location = New System.Drawing.Point(308, 9)
        Me.Lbl_Hyakaten02_HinName.Name = "Lbl_Hyakaten02_HinName"
        Me.Lbl_Hyakaten02_HinName.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Hyakaten02_HinName.TabIndex = 64
        Me.Lbl_Hyakaten02_HinName.Text = "品名"
        '
        'Lbl_Hyakaten02_SyouhinCode
        '
        Me.Lbl_Hyakaten02_SyouhinCode.AutoSize = True
        Me.Lbl_Hyakaten02_SyouhinCode.Location = New System.Drawing.Point(144, 9)
        Me.Lbl_Hyakaten02_SyouhinCode.Name = "Lbl_Hyakaten02_SyouhinCode"
        Me.Lbl_Hyakaten02_SyouhinCode.Size = New System.Drawing.Size(56, 12)
        Me.Lbl_Hyakaten02_SyouhinCode.TabIndex = 63
        Me.Lbl_Hyakaten02_SyouhinCode.Text = "商品コード"
        '
        'Lbl_Hyakaten02_GoodsNo
        '
        Me.Lbl_Hyakaten02_GoodsNo.AutoSize = True
        Me.Lbl_Hyakaten02_GoodsNo.Location = New System.Drawing.Point(35, 9)
        Me.Lbl_Hyakaten02_GoodsNo.Name = "Lbl_Hyakaten02_GoodsNo"
        Me.Lbl_Hyakaten02_GoodsNo.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Hyakaten02_GoodsNo.TabIndex = 62
        Me.Lbl_Hyakaten02_GoodsNo.Text = "商品№"
        '
        'Lbl_Hyakaten02_GyouNo
        '
        Me.Lbl_Hyakaten02_GyouNo.AutoSize = True
        Me.Lbl_Hyakaten02_GyouNo.Location = New System.Drawing.Point(10, 19)
        Me.Lbl_Hyakaten02_GyouNo.Name = "Lbl_Hyakaten02_GyouNo"
        Me.Lbl_Hyakaten02_GyouNo.Size = New System.Drawing.Size(17, 12)
        Me.Lbl_Hyakaten02_GyouNo.TabIndex = 3
        Me.Lbl_Hyakaten02_GyouNo.Text = "行"
        '
        'GB_Head_Hyakaten02
        '
        Me.GB_Head_Hyakaten02.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Head_Hyakaten02.Border3D = False
        Me.GB_Head_Hyakaten02.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Head_Hyakaten02.BorderColor = System.Drawing.Color.White
        Me.GB_Head_Hyakaten02.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Head_Hyakaten02.BorderWidth = 1
        Me.GB_Head_Hyakaten02.Controls.Add(Me.NsdD_Head_Hyakaten02)
        Me.GB_Head_Hyakaten02.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Head_Hyakaten02.Location = New System.Drawing.Point(0, 0)
        Me.GB_Head_Hyakaten02.Name = "GB_Head_Hyakaten02"
        Me.GB_Head_Hyakaten02.Size = New System.Drawing.Size(943, 127)
        Me.GB_Head_Hyakaten02.TabIndex = 56
        Me.GB_Head_Hyakaten02.TabStop = False
        Me.GB_Head_Hyakaten02.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.None
        '
        'NsdD_Head_Hyakaten02
        '
        Me.NsdD_Head_Hyakaten02.Location = New System.Drawing.Point(6, 6)
        Me.NsdD_Head_Hyakaten02.Name = "NsdD_Head_Hyakaten02"
        Me.NsdD_Head_Hyakaten02.Size = New System.Drawing.Size(931, 115)
        Me.NsdD_Head_Hyakaten02.TabIndex = 0
        '
        'GB_Footer_Kagu
        '
        Me.GB_Footer_Kagu.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Footer_Kagu.Border3D = False
        Me.GB_Footer_Kagu.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Footer_Kagu.BorderColor = System.Drawing.Color.White
        Me.GB_Footer_Kagu.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Footer_Kagu.BorderWidth = 1
        Me.GB_Footer_Kagu.Controls.Add(Me.P_End_Kagu)
        Me.GB_Footer_Kagu.Controls.Add(Me.NsdD_Footer_Kagu1)
        Me.GB_Footer_Kagu.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Footer_Kagu.Location = New System.Drawing.Point(0, 314)
        Me.GB_Footer_Kagu.Name = "GB_Footer_Kagu"
        Me.GB_Footer_Kagu.Size = New System.Drawing.Size(943, 213)
        Me.GB_Footer_Kagu.TabIndex = 62
        Me.GB_Footer_Kagu.TabStop = False
        Me.GB_Footer_Kagu.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.None
        '
        'P_End_Kagu
        '
        Me.P_End_Kagu.Location = New System.Drawing.Point(351, 126)
        Me.P_End_Kagu.Name = "P_End_Kagu"
    End Sub

End Class
