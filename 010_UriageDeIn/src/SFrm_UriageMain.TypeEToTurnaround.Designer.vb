Partial Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentTypeEToTurnaround()

        '
        'P_End_TypeE
        '
        Me.P_End_TypeE.Visible = False
        '
        'NsdD_Footer_TypeE1
        '
        Me.NsdD_Footer_TypeE1.Location = New System.Drawing.Point(6, 6)
        Me.NsdD_Footer_TypeE1.Name = "NsdD_Footer_TypeE1"
        Me.NsdD_Footer_TypeE1.Size = New System.Drawing.Size(931, 88)
        Me.NsdD_Footer_TypeE1.TabIndex = 0
        '
        'GB_Meisai_TypeE
        '
        Me.GB_Meisai_TypeE.BackColor = System.Drawing.SystemColors.Control
        Me.GB_Meisai_TypeE.Border3D = False
        Me.GB_Meisai_TypeE.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Meisai_TypeE.BorderColor = System.Drawing.Color.White
        Me.GB_Meisai_TypeE.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Meisai_TypeE.BorderWidth = 1
        Me.GB_Meisai_TypeE.Controls.Add(Me.P_Meisai_TypeE)
        Me.GB_Meisai_TypeE.Controls.Add(Me.Lbl_TypeE_Tekiyou)
        Me.GB_Meisai_TypeE.Controls.Add(Me.Lbl_TypeE_Check)
        Me.GB_Meisai_TypeE.Controls.Add(Me.Lbl_TypeE_Kin)
        Me.GB_Meisai_TypeE.Controls.Add(Me.Lbl_TypeE_Tanka)
        Me.GB_Meisai_TypeE.Controls.Add(Me.Lbl_TypeE_Suu)
        Me.GB_Meisai_TypeE.Controls.Add(Me.Lbl_TypeE_KataBan)
        Me.GB_Meisai_TypeE.Controls.Add(Me.Lbl_TypeE_SyouhinName)
        Me.GB_Meisai_TypeE.Controls.Add(Me.Lbl_TypeE_SyouhinCode)
        Me.GB_Meisai_TypeE.Controls.Add(Me.Lbl_TypeE_OderNo)
        Me.GB_Meisai_TypeE.Controls.Add(Me.Lbl_TypeE_GoodsNo)
        Me.GB_Meisai_TypeE.Controls.Add(Me.Lbl_TypeE_GyouNo)
        Me.GB_Meisai_TypeE.GBBackColor = System.Drawing.SystemColors.Control
        Me.GB_Meisai_TypeE.Location = New System.Drawing.Point(0, 135)
        Me.GB_Meisai_TypeE.Name = "GB_Meisai_TypeE"
        Me.GB_Meisai_TypeE.Size = New System.Drawing.Size(943, 187)
        Me.GB_Meisai_TypeE.TabIndex = 62
        Me.GB_Meisai_TypeE.TabStop = False
        Me.GB_Meisai_TypeE.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.Color2
        '
        'P_Meisai_TypeE
        '
        Me.P_Meisai_TypeE.AutoScroll = True
        Me.P_Meisai_TypeE.Location = New System.Drawing.Point(6, 43)
        Me.P_Meisai_TypeE.Name = "P_Meisai_TypeE"
        Me.P_Meisai_TypeE.Size = New System.Drawing.Size(931, 138)
        Me.P_Meisai_TypeE.TabIndex = 81
        '
        'Lbl_TypeE_Tekiyou
        '
        Me.Lbl_TypeE_Tekiyou.AutoSize = True
        Me.Lbl_TypeE_Tekiyou.Location = New System.Drawing.Point(831, 9)
        Me.Lbl_TypeE_Tekiyou.Name = "Lbl_TypeE_Tekiyou"
        Me.Lbl_TypeE_Tekiyou.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_TypeE_Tekiyou.TabIndex = 23
        Me.Lbl_TypeE_Tekiyou.Text = "摘要"
        '
        'Lbl_TypeE_Check
        '
        Me.Lbl_TypeE_Check.AutoSize = True
        Me.Lbl_TypeE_Check.Location = New System.Drawing.Point(784, 9)
        Me.Lbl_TypeE_Check.Name = "Lbl_TypeE_Check"
        Me.Lbl_TypeE_Check.Size = New System.Drawing.Size(36, 12)
        Me.Lbl_TypeE_Check.TabIndex = 22
        Me.Lbl_TypeE_Check.Text = "チェック"
        '
        'Lbl_TypeE_Kin
        '
        Me.Lbl_TypeE_Kin.AutoSize = True
        Me.Lbl_TypeE_Kin.Location = New System.Drawing.Point(730, 26)
        Me.Lbl_TypeE_Kin.Name = "Lbl_TypeE_Kin"
        Me.Lbl_TypeE_Kin.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_TypeE_Kin.TabIndex = 21
        Me.Lbl_TypeE_Kin.Text = "金額"
        '
        'Lbl_TypeE_Tanka
        '
        Me.Lbl_TypeE_Tanka.AutoSize = True
        Me.Lbl_TypeE_Tanka.Location = New System.Drawing.Point(633, 26)
        Me.Lbl_TypeE_Tanka.Name = "Lbl_TypeE_Tanka"
        Me.Lbl_TypeE_Tanka.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_TypeE_Tanka.TabIndex = 20
        Me.Lbl_TypeE_Tanka.Text = "単価"
        '
        'Lbl_TypeE_Suu
        '
        Me.Lbl_TypeE_Suu.AutoSize = True
        Me.Lbl_TypeE_Suu.Location = New System.Drawing.Point(538, 26)
        Me.Lbl_TypeE_Suu.Name = "Lbl_TypeE_Suu"
        Me.Lbl_TypeE_Suu.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_TypeE_Suu.TabIndex = 19
        Me.Lbl_TypeE_Suu.Text = "数量"
        '
        'Lbl_TypeE_KataBan
        '
        Me.Lbl_TypeE_KataBan.AutoSize = True
        Me.Lbl_TypeE_KataBan.Location = New System.Drawing.Point(335, 26)
        Me.Lbl_TypeE_KataBan.Name = "Lbl_TypeE_KataBan"
        Me.Lbl_TypeE_KataBan.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_TypeE_KataBan.TabIndex = 18
        Me.Lbl_TypeE_KataBan.Text = "型番"
        '
        'Lbl_TypeE_SyouhinName
        '
        Me.Lbl_TypeE_SyouhinName.AutoSize = True
        Me.Lbl_TypeE_SyouhinName.Location = New System.Drawing.Point(335, 9)
        Me.Lbl_TypeE_SyouhinName.Name = "Lbl_TypeE_SyouhinName"
        Me.Lbl_TypeE_SyouhinName.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_TypeE_SyouhinName.TabIndex = 17
        Me.Lbl_TypeE_SyouhinName.Text = "商品名"
        '
        'Lbl_TypeE_SyouhinCode
        '
        Me.Lbl_TypeE_SyouhinCode.AutoSize = True
        Me.Lbl_TypeE_SyouhinCode.Location = New System.Drawing.Point(226, 9)
        Me.Lbl_TypeE_SyouhinCode.Name = "Lbl_TypeE_SyouhinCode"
        Me.Lbl_TypeE_SyouhinCode.Size = New System.Drawing.Size(56, 12)
        Me.Lbl_TypeE_SyouhinCode.TabIndex = 16
        Me.Lbl_TypeE_SyouhinCode.Text = "商品コード"
        '
        'Lbl_TypeE_OderNo
        '
        Me.Lbl_TypeE_OderNo.AutoSize = True
        Me.Lbl_TypeE_OderNo.Location = New System.Drawing.Point(144, 9)
        Me.Lbl_TypeE_OderNo.Name = "Lbl_TypeE_OderNo"
        Me.Lbl_TypeE_OderNo.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_TypeE_OderNo.TabIndex = 15
        Me.Lbl_TypeE_OderNo.Text = "発注№"
        '
        'Lbl_TypeE_GoodsNo
        '
        Me.Lbl_TypeE_GoodsNo.AutoSize = True
        Me.Lbl_TypeE_GoodsNo.Location = New System.Drawing.Point(35, 9)
        Me.Lbl_TypeE_GoodsNo.Name = "Lbl_TypeE_GoodsNo"
        Me.Lbl_TypeE_GoodsNo.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_TypeE_GoodsNo.TabIndex = 14
        Me.Lbl_TypeE_GoodsNo.Text = "商品№"
        '
        'Lbl_TypeE_GyouNo
        '
        Me.Lbl_TypeE_GyouNo.AutoSize = True
        Me.Lbl_TypeE_GyouNo.Location = New System.Drawing.Point(10, 19)
        Me.Lbl_TypeE_GyouNo.Name = "Lbl_TypeE_GyouNo"
        Me.Lbl_TypeE_GyouNo.Size = New System.Drawing.Size(17, 12)
        Me.Lbl_TypeE_GyouNo.TabIndex = 13
        Me.Lbl_TypeE_GyouNo.Text = "行"
        '
        'GB_Head_TypeE
        '
        Me.GB_Head_TypeE.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Head_TypeE.Border3D = False
        Me.GB_Head_TypeE.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Head_TypeE.BorderColor = System.Drawing.Color.White
        Me.GB_Head_TypeE.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Head_TypeE.BorderWidth = 1
        Me.GB_Head_TypeE.Controls.Add(Me.NsdD_Head_TypeE1)
        Me.GB_Head_TypeE.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Head_TypeE.Location = New System.Drawing.Point(0, 0)
        Me.GB_Head_TypeE.Name = "GB_Head_TypeE"
        Me.GB_Head_TypeE.Size = New System.Drawing.Size(943, 135)
        Me.GB_Head_TypeE.TabIndex = 61
        Me.GB_Head_TypeE.TabStop = False
        Me.GB_Head_TypeE.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.Color2
        '
        'NsdD_Head_TypeE1
        '
        Me.NsdD_Head_TypeE1.Location = New System.Drawing.Point(6, 6)
        Me.NsdD_Head_TypeE1.Name = "NsdD_Head_TypeE1"
        Me.NsdD_Head_TypeE1.Size = New System.Drawing.Size(931, 123)
        Me.NsdD_Head_TypeE1.TabIndex = 0
        '
        'GB_Footer_Sport
        '
        Me.GB_Footer_Sport.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Footer_Sport.Border3D = False
        Me.GB_Footer_Sport.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Footer_Sport.BorderColor = System.Drawing.Color.White
        Me.GB_Footer_Sport.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Footer_Sport.BorderWidth = 1
        Me.GB_Footer_Sport.Controls.Add(Me.P_End_Sports)
        Me.GB_Footer_Sport.Controls.Add(Me.NsdD_Footer_Sport1)
        Me.GB_Footer_Sport.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Footer_Sport.Location = New System.Drawing.Point(0, 326)
        Me.GB_Footer_Sport.Name = "GB_Footer_Sport"
        Me.GB_Footer_Sport.Size = New System.Drawing.Size(943, 201)
        Me.GB_Footer_Sport.TabIndex = 64
        Me.GB_Footer_Sport.TabStop = False
        Me.GB_Footer_Sport.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.Color2
        '
        'P_End_Sports
        '
        Me.P_End_Sports.Location = New System.Drawing.Point(386, 113)
        Me.P_End_Sports.Name = "P_End_Sports"
        Me.P_End_Sports.Size = New System.Drawing.Size(22, 14)
        Me.P_End_Sports.TabIndex = 9
        Me.P_End_Sports.Visible = False
        '
        'NsdD_Footer_Sport1
        '
        Me.NsdD_Footer_Sport1.Location = New System.Drawing.Point(6, 6)
        Me.NsdD_Footer_Sport1.Name = "NsdD_Footer_Sport1"
        Me.NsdD_Footer_Sport1.Size = New System.Drawing.Size(931, 88)
        Me.NsdD_Footer_Sport1.TabIndex = 0
        '
        'GB_Meisai_Sport
        '
        Me.GB_Meisai_Sport.BackColor = System.Drawing.SystemColors.Control
        Me.GB_Meisai_Sport.Border3D = False
        Me.GB_Meisai_Sport.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Meisai_Sport.BorderColor = System.Drawing.Color.White
        Me.GB_Meisai_Sport.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Meisai_Sport.BorderWidth = 1
        Me.GB_Meisai_Sport.Controls.Add(Me.Lbl_Sport2_Kikaku)
        Me.GB_Meisai_Sport.Controls.Add(Me.P_Meisai_Sport)
        Me.GB_Meisai_Sport.Controls.Add(Me.Lbl_Sport2_Bikou)
        Me.GB_Meisai_Sport.Controls.Add(Me.Lbl_Sport2_Kin)
        Me.GB_Meisai_Sport.Controls.Add(Me.Lbl_Sport2_Tanka)
        Me.GB_Meisai_Sport.Controls.Add(Me.Lbl_Sport2_Unit)
        Me.GB_Meisai_Sport.Controls.Add(Me.Lbl_Sport2_TotalSuu)
        Me.GB_Meisai_Sport.Controls.Add(Me.Lbl_Sport2_Suu4)
        Me.GB_Meisai_Sport.Controls.Add(Me.Lbl_Sport2_Size4)
        Me.GB_Meisai_Sport.Controls.Add(Me.Lbl_Sport2_Suu3)
        Me.GB_Meisai_Sport.Controls.Add(Me.Lbl_Sport2_Size3)
        Me.GB_Meisai_Sport.Controls.Add(Me.Lbl_Sport2_Suu2)
        Me.GB_Meisai_Sport.Controls.Add(Me.Lbl_Sport2_Size2)
        Me.GB_Meisai_Sport.Controls.Add(Me.Lbl_Sport2_Suu1)
        Me.GB_Meisai_Sport.Controls.Add(Me.Lbl_Sport2_Size1)
        Me.GB_Meisai_Sport.Controls.Add(Me.Lbl_Sport2_HinBan)
        Me.GB_Meisai_Sport.Controls.Add(Me.Lbl_Sport2_HinName)
        Me.GB_Meisai_Sport.Controls.Add(Me.Lbl_Sport2_GoodsNo)
        Me.GB_Meisai_Sport.Controls.Add(Me.Lbl_Sport2_GyouNo)
        Me.GB_Meisai_Sport.GBBackColor = System.Drawing.SystemColors.Control
        Me.GB_Meisai_Sport.Location = New System.Drawing.Point(0, 139)
        Me.GB_Meisai_Sport.Name = "GB_Meisai_Sport"
        Me.GB_Meisai_Sport.Size = New System.Drawing.Size(943, 187)
        Me.GB_Meisai_Sport.TabIndex = 63
        Me.GB_Meisai_Sport.TabStop = False
        Me.GB_Meisai_Sport.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.Color2
        '
        'Lbl_Sport2_Kikaku
        '
        Me.Lbl_Sport2_Kikaku.AutoSize = True
        Me.Lbl_Sport2_Kikaku.Location = New System.Drawing.Point(571, 9)
        Me.Lbl_Sport2_Kikaku.Name = "Lbl_Sport2_Kikaku"
        Me.Lbl_Sport2_Kikaku.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Sport2_Kikaku.TabIndex = 84
        Me.Lbl_Sport2_Kikaku.Text = "規格"
        '
        'P_Meisai_Sport
        '
        Me.P_Meisai_Sport.AutoScroll = True
        Me.P_Meisai_Sport.Location = New System.Drawing.Point(6, 43)
        Me.P_Meisai_Sport.Name = "P_Meisai_Sport"
        Me.P_Meisai_Sport.Size = New System.Drawing.Size(931, 138)
        Me.P_Meisai_Sport.TabIndex = 83
        '
        'Lbl_Sport2_Bikou
        '
        Me.Lbl_Sport2_Bikou.AutoSize = True
        Me.Lbl_Sport2_Bikou.Location = New System.Drawing.Point(779, 9)
        Me.Lbl_Sport2_Bikou.Name = "Lbl_Sport2_Bikou"
        Me.Lbl_Sport2_Bikou.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Sport2_Bikou.TabIndex = 37
        Me.Lbl_Sport2_Bikou.Text = "備考"
        '
        'Lbl_Sport2_Kin
        '
        Me.Lbl_Sport2_Kin.AutoSize = True
        Me.Lbl_Sport2_Kin.Location = New System.Drawing.Point(745, 26)
        Me.Lbl_Sport2_Kin.Name = "Lbl_Sport2_Kin"
        Me.Lbl_Sport2_Kin.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Sport2_Kin.TabIndex = 36
        Me.Lbl_Sport2_Kin.Text = "金額"
        '
        'Lbl_Sport2_Tanka
        '
        Me.Lbl_Sport2_Tanka.AutoSize = True
        Me.Lbl_Sport2_Tanka.Location = New System.Drawing.Point(651, 26)
        Me.Lbl_Sport2_Tanka.Name = "Lbl_Sport2_Tanka"
        Me.Lbl_Sport2_Tanka.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Sport2_Tanka.TabIndex = 35
        Me.Lbl_Sport2_Tanka.Text = "納入単価"
        '
        'Lbl_Sport2_Unit
        '
        Me.Lbl_Sport2_Unit.AutoSize = True
        Me.Lbl_Sport2_Unit.Location = New System.Drawing.Point(594, 26)
        Me.Lbl_Sport2_Unit.Name = "Lbl_Sport2_Unit"
        Me.Lbl_Sport2_Unit.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Sport2_Unit.TabIndex = 34
        Me.Lbl_Sport2_Unit.Text = "単位"
        '
        'Lbl_Sport2_TotalSuu
        '
        Me.Lbl_Sport2_TotalSuu.AutoSize = True
        Me.Lbl_Sport2_TotalSuu.Location = New System.Drawing.Point(550, 26)
        Me.Lbl_Sport2_TotalSuu.Name = "Lbl_Sport2_TotalSuu"
        Me.Lbl_Sport2_TotalSuu.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Sport2_TotalSuu.TabIndex = 33
        Me.Lbl_Sport2_TotalSuu.Text = "数量計"
        '
        'Lbl_Sport2_Suu4
        '
        Me.Lbl_Sport2_Suu4.AutoSize = True
        Me.Lbl_Sport2_Suu4.Location = New System.Drawing.Point(498, 26)
        Me.Lbl_Sport2_Suu4.Name = "Lbl_Sport2_Suu4"
        Me.Lbl_Sport2_Suu4.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Sport2_Suu4.TabIndex = 32
        Me.Lbl_Sport2_Suu4.Text = "数量④"
        '
        'Lbl_Sport2_Size4
        '
        Me.Lbl_Sport2_Size4.AutoSize = True
        Me.Lbl_Sport2_Size4.Location = New System.Drawing.Point(490, 9)
        Me.Lbl_Sport2_Size4.Name = "Lbl_Sport2_Size4"
        Me.Lbl_Sport2_Size4.Size = New System.Drawing.Size(46, 12)
        Me.Lbl_Sport2_Size4.TabIndex = 31
        Me.Lbl_Sport2_Size4.Text = "サイズ④"
        '
        'Lbl_Sport2_Suu3
        '
        Me.Lbl_Sport2_Suu3.AutoSize = True
        Me.Lbl_Sport2_Suu3.Location = New System.Drawing.Point(446, 26)
        Me.Lbl_Sport2_Suu3.Name = "Lbl_Sport2_Suu3"
        Me.Lbl_Sport2_Suu3.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Sport2_Suu3.TabIndex = 30
        Me.Lbl_Sport2_Suu3.Text = "数量③"
        '
        'Lbl_Sport2_Size3
        '
        Me.Lbl_Sport2_Size3.AutoSize = True
        Me.Lbl_Sport2_Size3.Location = New System.Drawing.Point(438, 9)
        Me.Lbl_Sport2_Size3.Name = "Lbl_Sport2_Size3"
        Me.Lbl_Sport2_Size3.Size = New System.Drawing.Size(46, 12)
        Me.Lbl_Sport2_Size3.TabIndex = 29
        Me.Lbl_Sport2_Size3.Text = "サイズ③"
        '
        'Lbl_Sport2_Suu2
        '
        Me.Lbl_Sport2_Suu2.AutoSize = True
        Me.Lbl_Sport2_Suu2.Location = New System.Drawing.Point(394, 26)
        Me.Lbl_Sport2_Suu2.Name = "Lbl_Sport2_Suu2"
        Me.Lbl_Sport2_Suu2.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Sport2_Suu2.TabIndex = 28
        Me.Lbl_Sport2_Suu2.Text = "数量②"
        '
        'Lbl_Sport2_Size2
        '
        Me.Lbl_Sport2_Size2.AutoSize = True
        Me.Lbl_Sport2_Size2.Location = New System.Drawing.Point(386, 9)
        Me.Lbl_Sport2_Size2.Name = "Lbl_Sport2_Size2"
        Me.Lbl_Sport2_Size2.Size = New System.Drawing.Size(46, 12)
        Me.Lbl_Sport2_Size2.TabIndex = 27
        Me.Lbl_Sport2_Size2.Text = "サイズ②"
        '
        'Lbl_Sport2_Suu1
        '
        Me.Lbl_Sport2_Suu1.AutoSize = True
        Me.Lbl_Sport2_Suu1.Location = New System.Drawing.Point(342, 26)
        Me.Lbl_Sport2_Suu1.Name = "Lbl_Sport2_Suu1"
        Me.Lbl_Sport2_Suu1.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Sport2_Suu1.TabIndex = 26
        Me.Lbl_Sport2_Suu1.Text = "数量①"
        '
        'Lbl_Sport2_Size1
        '
        Me.Lbl_Sport2_Size1.AutoSize = True
        Me.Lbl_Sport2_Size1.Location = New System.Drawing.Point(334, 9)
        Me.Lbl_Sport2_Size1.Name = "Lbl_Sport2_Size1"
        Me.Lbl_Sport2_Size1.Size = New System.Drawing.Size(46, 12)
        Me.Lbl_Sport2_Size1.TabIndex = 25
        Me.Lbl_Sport2_Size1.Text = "サイズ①"
        '
        'Lbl_Sport2_HinBan
        '
        Me.Lbl_Sport2_HinBan.AutoSize = True
        Me.Lbl_Sport2_HinBan.Location = New System.Drawing.Point(144, 26)
        Me.Lbl_Sport2_HinBan.Name = "Lbl_Sport2_HinBan"
        Me.Lbl_Sport2_HinBan.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Sport2_HinBan.TabIndex = 24
        Me.Lbl_Sport2_HinBan.Text = "品番"
        '
        'Lbl_Sport2_HinName
        '
        Me.Lbl_Sport2_HinName.AutoSize = True
        Me.Lbl_Sport2_HinName.Location = New System.Drawing.Point(144, 9)
        Me.Lbl_Sport2_HinName.Name = "Lbl_Sport2_HinName"
        Me.Lbl_Sport2_HinName.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Sport2_HinName.TabIndex = 23
        Me.Lbl_Sport2_HinName.Text = "品名"
        '
        'Lbl_Sport2_GoodsNo
        '
        Me.Lbl_Sport2_GoodsNo.AutoSize = True
        Me.Lbl_Sport2_GoodsNo.Location = New System.Drawing.Point(35, 9)
        Me.Lbl_Sport2_GoodsNo.Name = "Lbl_Sport2_GoodsNo"
        Me.Lbl_Sport2_GoodsNo.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Sport2_GoodsNo.TabIndex = 22
        Me.Lbl_Sport2_GoodsNo.Text = "商品№"
        '
        'Lbl_Sport2_GyouNo
        '
        Me.Lbl_Sport2_GyouNo.AutoSize = True
        Me.Lbl_Sport2_GyouNo.Location = New System.Drawing.Point(10, 19)
        Me.Lbl_Sport2_GyouNo.Name = "Lbl_Sport2_GyouNo"
        Me.Lbl_Sport2_GyouNo.Size = New System.Drawing.Size(17, 12)
        Me.Lbl_Sport2_GyouNo.TabIndex = 21
        Me.Lbl_Sport2_GyouNo.Text = "行"
        '
        'GB_Head_Sport
        '
        Me.GB_Head_Sport.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Head_Sport.Border3D = False
        Me.GB_Head_Sport.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Head_Sport.BorderColor = System.Drawing.Color.White
        Me.GB_Head_Sport.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Head_Sport.BorderWidth = 1
        Me.GB_Head_Sport.Controls.Add(Me.NsdD_Head_Sport1)
        Me.GB_Head_Sport.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Head_Sport.Location = New System.Drawing.Point(0, 0)
        Me.GB_Head_Sport.Name = "GB_Head_Sport"
        Me.GB_Head_Sport.Size = New System.Drawing.Size(943, 139)
        Me.GB_Head_Sport.TabIndex = 61
        Me.GB_Head_Sport.TabStop = False
        Me.GB_Head_Sport.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.Color2
        '
        'NsdD_Head_Sport1
        '
        Me.NsdD_Head_Sport1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.NsdD_Head_Sport1.Location = New System.Drawing.Point(6, 6)
        Me.NsdD_Head_Sport1.Name = "NsdD_Head_Sport1"
        Me.NsdD_Head_Sport1.Size = New System.Drawing.Size(931, 127)
        Me.NsdD_Head_Sport1.TabIndex = 0
        '
        'GB_Footer_Turnaround
        '
        Me.GB_Footer_Turnaround.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Footer_Turnaround.Border3D = False
        Me.GB_Footer_Turnaround.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Footer_Turnaround.BorderColor = System.Drawing.Color.White
        Me.GB_Footer_Turnaround.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Footer_Turnaround.BorderWidth = 1
        Me.GB_Footer_Turnaround.Controls.Add(Me.P_End_Turnaround)
        Me.GB_Footer_Turnaround.Controls.Add(Me.NsdD_Footer_Turnaround1)
        Me.GB_Footer_Turnaround.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Footer_Turnaround.Location = New System.Drawing.Point(0, 309)
        Me.GB_Footer_Turnaround.Name = "GB_Footer_Turnaround"
        Me.GB_Footer_Turnaround.Size = New System.Drawing.Size(943, 218)
        Me.GB_Footer_Turnaround.TabIndex = 60
        Me.GB_Footer_Turnaround.TabStop = False
        Me.GB_Footer_Turnaround.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.Color2
        '
        'P_End_Turnaround
        '
        Me.P_End_Turnaround.Location = New System.Drawing.Point(387, 108)
        Me.P_End_Turnaround.Name = "P_End_Turnaround"
        Me.P_End_Turnaround.Size = New System.Drawing.Size(22, 14)
        Me.P_End_Turnaround.TabIndex = 9
        Me.P_End_Turnaround.Visible = False
        '
        'NsdD_Footer_Turnaround1
        '
        Me.NsdD_Footer_Turnaround1.Location = New System.Drawing.Point(6, 6)
        Me.NsdD_Footer_Turnaround1.Name = "NsdD_Footer_Turnaround1"
        Me.NsdD_Footer_Turnaround1.Size = New System.Drawing.Size(931, 121)
        Me.NsdD_Footer_Turnaround1.TabIndex = 85
        '
        'GB_Meisai_Turnaround
        '
        Me.GB_Meisai_Turnaround.BackColor = System.Drawing.SystemColors.Control
        Me.GB_Meisai_Turnaround.Border3D = False
        Me.GB_Meisai_Turnaround.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Meisai_Turnaround.BorderColor = System.Drawing.Color.White
        Me.GB_Meisai_Turnaround.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Meisai_Turnaround.BorderWidth = 1
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_Bikou)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.P_Meisai_Turnaround)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_BaikaKin)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_TeiseiBaikaKin)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_BaikaTanka)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_GenkaKin)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_TeiseiGenkaKin)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_GenkaTanka)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_Kbun)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_Hikiai)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_Suu)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_TeiseiSuu)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_Unit)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_Case)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_Size)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_Irisuu)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_Color)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_SyouhinCode)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_Kikaku)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_HinName)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_GoodsNo)
        Me.GB_Meisai_Turnaround.Controls.Add(Me.Lbl_Turnaround_GyouNo)
        Me.GB_Meisai_Turnaround.GBBackColor = System.Drawing.SystemColors.Control
        Me.GB_Meisai_Turnaround.Location = New System.Drawing.Point(0, 122)
        Me.GB_Meisai_Turnaround.Margin = New System.Windows.Forms.Padding(0)
        Me.GB_Meisai_Turnaround.Name = "GB_Meisai_Turnaround"
        Me.GB_Meisai_Turnaround.Size = New System.Drawing.Size(943, 187)
        Me.GB_Meisai_Turnaround.TabIndex = 62
        Me.GB_Meisai_Turnaround.TabStop = False
        Me.GB_Meisai_Turnaround.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.Color2
        '
        'Lbl_Turnaround_Bikou
        '
        Me.Lbl_Turnaround_Bikou.AutoSize = True
        Me.Lbl_Turnaround_Bikou.Location = New System.Drawing.Point(839, 26)
        Me.Lbl_Turnaround_Bikou.Name = "Lbl_Turnaround_Bikou"
        Me.Lbl_Turnaround_Bikou.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Turnaround_Bikou.TabIndex = 85
        Me.Lbl_Turnaround_Bikou.Text = "備考"
        '
        'P_Meisai_Turnaround
        '
        Me.P_Meisai_Turnaround.AutoScroll = True
        Me.P_Meisai_Turnaround.Location = New System.Drawing.Point(6, 43)
        Me.P_Meisai_Turnaround.Name = "P_Meisai_Turnaround"
        Me.P_Meisai_Turnaround.Size = New System.Drawing.Size(931, 138)
        Me.P_Meisai_Turnaround.TabIndex = 84
        '
        'Lbl_Turnaround_BaikaKin
        '
        Me.Lbl_Turnaround_BaikaKin.AutoSize = True
        Me.Lbl_Turnaround_BaikaKin.Location = New System.Drawing.Point(784, 26)
        Me.Lbl_Turnaround_BaikaKin.Name = "Lbl_Turnaround_BaikaKin"
        Me.Lbl_Turnaround_BaikaKin.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Turnaround_BaikaKin.TabIndex = 43
        Me.Lbl_Turnaround_BaikaKin.Text = "売価金額"
        '
        'Lbl_Turnaround_TeiseiBaikaKin
        '
        Me.Lbl_Turnaround_TeiseiBaikaKin.AutoSize = True
        Me.Lbl_Turnaround_TeiseiBaikaKin.Location = New System.Drawing.Point(784, 9)
        Me.Lbl_Turnaround_TeiseiBaikaKin.Name = "Lbl_Turnaround_TeiseiBaikaKin"
        Me.Lbl_Turnaround_TeiseiBaikaKin.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Turnaround_TeiseiBaikaKin.TabIndex = 42
        Me.Lbl_Turnaround_TeiseiBaikaKin.Text = "訂正売価"
        '
        'Lbl_Turnaround_BaikaTanka
        '
        Me.Lbl_Turnaround_BaikaTanka.AutoSize = True
        Me.Lbl_Turnaround_BaikaTanka.Location = New System.Drawing.Point(729, 26)
        Me.Lbl_Turnaround_BaikaTanka.Name = "Lbl_Turnaround_BaikaTanka"
        Me.Lbl_Turnaround_BaikaTanka.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Turnaround_BaikaTanka.TabIndex = 41
        Me.Lbl_Turnaround_BaikaTanka.Text = "売単価"
        '
        'Lbl_Turnaround_GenkaKin
        '
        Me.Lbl_Turnaround_GenkaKin.AutoSize = True
        Me.Lbl_Turnaround_GenkaKin.Location = New System.Drawing.Point(669, 26)
        Me.Lbl_Turnaround_GenkaKin.Name = "Lbl_Turnaround_GenkaKin"
        Me.Lbl_Turnaround_GenkaKin.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Turnaround_GenkaKin.TabIndex = 40
        Me.Lbl_Turnaround_GenkaKin.Text = "原価金額"
        '
        'Lbl_Turnaround_TeiseiGenkaKin
        '
        Me.Lbl_Turnaround_TeiseiGenkaKin.AutoSize = True
        Me.Lbl_Turnaround_TeiseiGenkaKin.Location = New System.Drawing.Point(670, 9)
        Me.Lbl_Turnaround_TeiseiGenkaKin.Name = "Lbl_Turnaround_TeiseiGenkaKin"
        Me.Lbl_Turnaround_TeiseiGenkaKin.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Turnaround_TeiseiGenkaKin.TabIndex = 39
        Me.Lbl_Turnaround_TeiseiGenkaKin.Text = "訂正原価"
        '
        'Lbl_Turnaround_GenkaTanka
        '
        Me.Lbl_Turnaround_GenkaTanka.AutoSize = True
        Me.Lbl_Turnaround_GenkaTanka.Location = New System.Drawing.Point(615, 26)
        Me.Lbl_Turnaround_GenkaTanka.Name = "Lbl_Turnaround_GenkaTanka"
        Me.Lbl_Turnaround_GenkaTanka.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Turnaround_GenkaTanka.TabIndex = 38
        Me.Lbl_Turnaround_GenkaTanka.Text = "原単価"
        '
        'Lbl_Turnaround_Kbun
        '
        Me.Lbl_Turnaround_Kbun.Location = New System.Drawing.Point(579, 9)
        Me.Lbl_Turnaround_Kbun.Name = "Lbl_Turnaround_Kbun"
        Me.Lbl_Turnaround_Kbun.Size = New System.Drawing.Size(16, 29)
        Me.Lbl_Turnaround_Kbun.TabIndex = 37
        Me.Lbl_Turnaround_Kbun.Text = "区分"
        Me.Lbl_Turnaround_Kbun.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Lbl_Turnaround_Hikiai
        '
        Me.Lbl_Turnaround_Hikiai.Location = New System.Drawing.Point(559, 9)
        Me.Lbl_Turnaround_Hikiai.Name = "Lbl_Turnaround_Hikiai"
        Me.Lbl_Turnaround_Hikiai.Size = New System.Drawing.Size(16, 29)
        Me.Lbl_Turnaround_Hikiai.TabIndex = 36
        Me.Lbl_Turnaround_Hikiai.Text = "引合"
        Me.Lbl_Turnaround_Hikiai.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Lbl_Turnaround_Suu
        '
        Me.Lbl_Turnaround_Suu.AutoSize = True
        Me.Lbl_Turnaround_Suu.Location = New System.Drawing.Point(528, 26)
        Me.Lbl_Turnaround_Suu.Name = "Lbl_Turnaround_Suu"
        Me.Lbl_Turnaround_Suu.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Turnaround_Suu.TabIndex = 35
        Me.Lbl_Turnaround_Suu.Text = "数量"
        '
        'Lbl_Turnaround_TeiseiSuu
        '
        Me.Lbl_Turnaround_TeiseiSuu.AutoSize = True
        Me.Lbl_Turnaround_TeiseiSuu.Location = New System.Drawing.Point(516, 9)
        Me.Lbl_Turnaround_TeiseiSuu.Name = "Lbl_Turnaround_TeiseiSuu"
        Me.Lbl_Turnaround_TeiseiSuu.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Turnaround_TeiseiSuu.TabIndex = 34
        Me.Lbl_Turnaround_TeiseiSuu.Text = "訂正数"
        '
        'Lbl_Turnaround_Unit
        '
        Me.Lbl_Turnaround_Unit.Location = New System.Drawing.Point(483, 9)
        Me.Lbl_Turnaround_Unit.Name = "Lbl_Turnaround_Unit"
        Me.Lbl_Turnaround_Unit.Size = New System.Drawing.Size(16, 29)
        Me.Lbl_Turnaround_Unit.TabIndex = 33
        Me.Lbl_Turnaround_Unit.Text = "単位"
        Me.Lbl_Turnaround_Unit.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Lbl_Turnaround_Case
        '
        Me.Lbl_Turnaround_Case.AutoSize = True
        Me.Lbl_Turnaround_Case.Location = New System.Drawing.Point(448, 26)
        Me.Lbl_Turnaround_Case.Name = "Lbl_Turnaround_Case"
        Me.Lbl_Turnaround_Case.Size = New System.Drawing.Size(33, 12)
        Me.Lbl_Turnaround_Case.TabIndex = 32
        Me.Lbl_Turnaround_Case.Text = "ケース"
        '
        'Lbl_Turnaround_Size
        '
        Me.Lbl_Turnaround_Size.AutoSize = True
        Me.Lbl_Turnaround_Size.Location = New System.Drawing.Point(446, 9)
        Me.Lbl_Turnaround_Size.Name = "Lbl_Turnaround_Size"
        Me.Lbl_Turnaround_Size.Size = New System.Drawing.Size(34, 12)
        Me.Lbl_Turnaround_Size.TabIndex = 31
        Me.Lbl_Turnaround_Size.Text = "サイズ"
        '
        'Lbl_Turnaround_Irisuu
        '
        Me.Lbl_Turnaround_Irisuu.AutoSize = True
        Me.Lbl_Turnaround_Irisuu.Location = New System.Drawing.Point(415, 26)
        Me.Lbl_Turnaround_Irisuu.Name = "Lbl_Turnaround_Irisuu"
        Me.Lbl_Turnaround_Irisuu.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Turnaround_Irisuu.TabIndex = 30
        Me.Lbl_Turnaround_Irisuu.Text = "入数"
        '
        'Lbl_Turnaround_Color
        '
        Me.Lbl_Turnaround_Color.AutoSize = True
        Me.Lbl_Turnaround_Color.Location = New System.Drawing.Point(396, 9)
        Me.Lbl_Turnaround_Color.Name = "Lbl_Turnaround_Color"
        Me.Lbl_Turnaround_Color.Size = New System.Drawing.Size(17, 12)
        Me.Lbl_Turnaround_Color.TabIndex = 29
        Me.Lbl_Turnaround_Color.Text = "色"
        '
        'Lbl_Turnaround_SyouhinCode
        '
        Me.Lbl_Turnaround_SyouhinCode.AutoSize = True
        Me.Lbl_Turnaround_SyouhinCode.Location = New System.Drawing.Point(304, 9)
        Me.Lbl_Turnaround_SyouhinCode.Name = "Lbl_Turnaround_SyouhinCode"
        Me.Lbl_Turnaround_SyouhinCode.Size = New System.Drawing.Size(56, 12)
        Me.Lbl_Turnaround_SyouhinCode.TabIndex = 28
        Me.Lbl_Turnaround_SyouhinCode.Text = "商品コード"
        '
        'Lbl_Turnaround_Kikaku
        '
        Me.Lbl_Turnaround_Kikaku.AutoSize = True
        Me.Lbl_Turnaround_Kikaku.Location = New System.Drawing.Point(144, 26)
        Me.Lbl_Turnaround_Kikaku.Name = "Lbl_Turnaround_Kikaku"
        Me.Lbl_Turnaround_Kikaku.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Turnaround_Kikaku.TabIndex = 27
        Me.Lbl_Turnaround_Kikaku.Text = "規格"
        '
        'Lbl_Turnaround_HinName
        '
        Me.Lbl_Turnaround_HinName.AutoSize = True
        Me.Lbl_Turnaround_HinName.Location = New System.Drawing.Point(144, 9)
        Me.Lbl_Turnaround_HinName.Name = "Lbl_Turnaround_HinName"
        Me.Lbl_Turnaround_HinName.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Turnaround_HinName.TabIndex = 26
        Me.Lbl_Turnaround_HinName.Text = "品名"
        '
        'Lbl_Turnaround_GoodsNo
        '
        Me.Lbl_Turnaround_GoodsNo.AutoSize = True
        Me.Lbl_Turnaround_GoodsNo.Location = New System.Drawing.Point(35, 9)
        Me.Lbl_Turnaround_GoodsNo.Name = "Lbl_Turnaround_GoodsNo"
        Me.Lbl_Turnaround_GoodsNo.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Turnaround_GoodsNo.TabIndex = 25
        Me.Lbl_Turnaround_GoodsNo.Text = "商品№"
        '
        'Lbl_Turnaround_GyouNo
        '
        Me.Lbl_Turnaround_GyouNo.AutoSize = True
        Me.Lbl_Turnaround_GyouNo.Location = New System.Drawing.Point(10, 19)
        Me.Lbl_Turnaround_GyouNo.Name = "Lbl_Turnaround_GyouNo"
        Me.Lbl_Turnaround_GyouNo.Size = New System.Drawing.Size(17, 12)
        Me.Lbl_Turnaround_GyouNo.TabIndex = 24
        Me.Lbl_Turnaround_GyouNo.Text = "行"
        '
        'GB_Head_Turnaround
        '
        Me.GB_Head_Turnaround.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Head_Turnaround.Border3D = False
        Me.GB_Head_Turnaround.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Head_Turnaround.BorderColor = System.Drawing.Color.White
        Me.GB_Head_Turnaround.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Head_Turnaround.BorderWidth = 1
        Me.GB_Head_Turnaround.Controls.Add(Me.NsdD_Head_Turnaround1)
        Me.GB_Head_Turnaround.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Head_Turnaround.Location = New System.Drawing.Point(0, 0)
        Me.GB_Head_Turnaround.Name = "GB_Head_Turnaround"
        Me.GB_Head_Turnaround.Size = New System.Drawing.Size(943, 122)
        Me.GB_Head_Turnaround.TabIndex = 61
        Me.GB_Head_Turnaround.TabStop = False
        Me.GB_Head_Turnaround.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.Color2
        '
        'NsdD_Head_Turnaround1
        '
        Me.NsdD_Head_Turnaround1.Location = New System.Drawing.Point(6, 6)
        Me.NsdD_Head_Turnaround1.Name = "NsdD_Head_Turnaround1"
        Me.NsdD_Head_Turnaround1.Size = New System.Drawing.Size(931, 110)
        Me.NsdD_Head_Turnaround1.TabIndex = 0
        '
        'GB_Hyakaten01
        '
        Me.GB_Hyakaten01.BackColor = System.Drawing.SystemColors.Control
        Me.GB_Hyakaten01.Border3D = False
        Me.GB_Hyakaten01.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Hyakaten01.BorderColor = System.Drawing.Color.White
        Me.GB_Hyakaten01.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Hyakaten01.BorderWidth = 1
        Me.GB_Hyakaten01.Controls.Add(Me.GB_Footer_Hyakaten01)
        Me.GB_Hyakaten01.Controls.Add(Me.GB_Meisai_Hyakaten01)
        Me.GB_Hyakaten01.Controls.Add(Me.GB_Head_Hyakaten01)
        Me.GB_Hyakaten01.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Hyakaten01.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.GB_Hyakaten01.Location = New System.Drawing.Point(1200, 180)
        Me.GB_Hyakaten01.Name = "GB_Hyakaten01"
        Me.GB_Hyakaten01.Size = New System.Drawing.Size(943, 527)
        Me.GB_Hyakaten01.TabIndex = 64
        Me.GB_Hyakaten01.TabStop = False
        Me.GB_Hyakaten01.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.Color2
        '
        'GB_Hyakaten02
        '
        Me.GB_Hyakaten02.BackColor = System.Drawing.Color.Transparent
        Me.GB_Hyakaten02.Border3D = False
        Me.GB_Hyakaten02.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Hyakaten02.BorderColor = System.Drawing.Color.White
        Me.GB_Hyakaten02.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Hyakaten02.BorderWidth = 1
        Me.GB_Hyakaten02.Controls.Add(Me.GB_Head_Hyakaten02)
        Me.GB_Hyakaten02.Controls.Add(Me.GB_Footer_Hyakaten02)
        Me.GB_Hyakaten02.Controls.Add(Me.GB_Meisai_Hyakaten02)
        Me.GB_Hyakaten02.Enabled = False
        Me.GB_Hyakaten02.GBBackColor = System.Drawing.SystemColors.Control
        Me.GB_Hyakaten02.Location = New System.Drawing.Point(1200, 180)
        Me.GB_Hyakaten02.Name = "GB_Hyakaten02"
        Me.GB_Hyakaten02.Size = New System.Drawing.Size(943, 527)
        Me.GB_Hyakaten02.TabIndex = 65
        Me.GB_Hyakaten02.TabStop = False
        Me.GB_Hyakaten02.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.None
        Me.GB_Hyakaten02.Visible = False
        '
        'GB_Kagu
        '
        Me.GB_Kagu.BackColor = System.Drawing.Color.Transparent
        Me.GB_Kagu.Border3D = False
        Me.GB_Kagu.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Kagu.BorderColor = System.Drawing.Color.White
        Me.GB_Kagu.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Kagu.BorderWidth = 1
        Me.GB_Kagu.Controls.Add(Me.GB_Head_Kagu)
        Me.GB_Kagu.Controls.Add(Me.GB_Meisai_Kagu)
        Me.GB_Kagu.Controls.Add(Me.GB_Footer_Kagu)
        Me.GB_Kagu.Enabled = False
        Me.GB_Kagu.GBBackColor = System.Drawing.SystemColors.Control
        Me.GB_Kagu.Location = New System.Drawing.Point(1203, 180)
        Me.GB_Kagu.Name = "GB_Kagu"
        Me.GB_Kagu.Size = New System.Drawing.Size(943, 527)
        Me.GB_Kagu.TabIndex = 66
        Me.GB_Kagu.TabStop = False
        Me.GB_Kagu.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.None
        Me.GB_Kagu.Visible = False
        '
        'GB_Kashi
        '
        Me.GB_Kashi.BackColor = System.Drawing.Color.Transparent
        Me.GB_Kashi.Border3D = False
        Me.GB_Kashi.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Kashi.BorderColor = System.Drawing.Color.White
        Me.GB_Kashi.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Kashi.BorderWidth = 1
        Me.GB_Kashi.Controls.Add(Me.GB_Head_Kashi)
        Me.GB_Kashi.Controls.Add(Me.GB_Footer_Kashi)
        Me.GB_Kashi.Controls.Add(Me.GB_Meisai_Kashi)
        Me.GB_Kashi.Enabled = False
        Me.GB_Kashi.GBBackColor = System.Drawing.SystemColors.Control
        Me.GB_Kashi.Location = New System.Drawing.Point(1204, 180)
        Me.GB_Kashi.Name = "GB_Kashi"
        Me.GB_Kashi.Size = New System.Drawing.Size(943, 527)
        Me.GB_Kashi.TabIndex = 67
        Me.GB_Kashi.TabStop = False
        Me.GB_Kashi.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.None
        Me.GB_Kashi.Visible = False
        '
        'GB_Gyousai
        '
        Me.GB_Gyousai.BackColor = System.Drawing.Color.Transparent
        Me.GB_Gyousai.Border3D = False
        Me.GB_Gyousai.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Gyousai.BorderColor = System.Drawing.Color.White
        Me.GB_Gyousai.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Gyousai.BorderWidth = 1
        Me.GB_Gyousai.Controls.Add(Me.GB_Footer_Gyousai)
        Me.GB_Gyousai.Controls.Add(Me.GB_Head_Gyousai)
        Me.GB_Gyousai.Controls.Add(Me.GB_Meisai_Gyousai)
        Me.GB_Gyousai.Enabled = False
        Me.GB_Gyousai.GBBackColor = System.Drawing.SystemColors.Control
        Me.GB_Gyousai.Location = New System.Drawing.Point(1205, 180)
    End Sub

End Class
