Partial Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

    '注記: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentKaguToTypeC()
        Me.P_End_Kagu.Size = New System.Drawing.Size(22, 14)
        Me.P_End_Kagu.TabIndex = 7
        Me.P_End_Kagu.Visible = False
        Me.NsdD_Footer_Kagu1.Location = New System.Drawing.Point(6, 6)
        Me.NsdD_Footer_Kagu1.Name = "NsdD_Footer_Kagu1"
        Me.NsdD_Footer_Kagu1.Size = New System.Drawing.Size(931, 105)
        Me.NsdD_Footer_Kagu1.TabIndex = 0
        Me.GB_Meisai_Kagu.BackColor = System.Drawing.SystemColors.Control
        Me.GB_Meisai_Kagu.Border3D = False
        Me.GB_Meisai_Kagu.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Meisai_Kagu.BorderColor = System.Drawing.Color.White
        Me.GB_Meisai_Kagu.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Meisai_Kagu.BorderWidth = 1
        Me.GB_Meisai_Kagu.Controls.Add(Me.P_Meisai_Kagu)
        Me.GB_Meisai_Kagu.Controls.Add(Me.Lbl_Kagu_Bikou)
        Me.GB_Meisai_Kagu.Controls.Add(Me.Lbl_Kagu_BaikaKin)
        Me.GB_Meisai_Kagu.Controls.Add(Me.Lbl_Kagu_TeiseiBaikaKin)
        Me.GB_Meisai_Kagu.Controls.Add(Me.Lbl_Kagu_BaikaTanka)
        Me.GB_Meisai_Kagu.Controls.Add(Me.Lbl_Kagu_GenkaKin)
        Me.GB_Meisai_Kagu.Controls.Add(Me.Lbl_Kagu_TeiseiGenkaKin)
        Me.GB_Meisai_Kagu.Controls.Add(Me.Lbl_Kagu_GenkaTanka)
        Me.GB_Meisai_Kagu.Controls.Add(Me.Lbl_Kagu_Hikiai)
        Me.GB_Meisai_Kagu.Controls.Add(Me.Lbl_Kagu_Suu)
        Me.GB_Meisai_Kagu.Controls.Add(Me.Lbl_Kagu_TeiseiSuu)
        Me.GB_Meisai_Kagu.Controls.Add(Me.Lbl_Kagu_Kikaku)
        Me.GB_Meisai_Kagu.Controls.Add(Me.Lbl_Kagu_HinName)
        Me.GB_Meisai_Kagu.Controls.Add(Me.Lbl_Kagu_GoodsNo)
        Me.GB_Meisai_Kagu.Controls.Add(Me.Lbl_Kagu_GyouNo)
        Me.GB_Meisai_Kagu.GBBackColor = System.Drawing.SystemColors.Control
        Me.GB_Meisai_Kagu.Location = New System.Drawing.Point(0, 127)
        Me.GB_Meisai_Kagu.Name = "GB_Meisai_Kagu"
        Me.GB_Meisai_Kagu.Size = New System.Drawing.Size(943, 187)
        Me.GB_Meisai_Kagu.TabIndex = 61
        Me.GB_Meisai_Kagu.TabStop = False
        Me.GB_Meisai_Kagu.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.LeftUpperCorner
        Me.P_Meisai_Kagu.AutoScroll = True
        Me.P_Meisai_Kagu.Location = New System.Drawing.Point(6, 43)
        Me.P_Meisai_Kagu.Name = "P_Meisai_Kagu"
        Me.P_Meisai_Kagu.Size = New System.Drawing.Size(931, 138)
        Me.P_Meisai_Kagu.TabIndex = 77
        Me.Lbl_Kagu_Bikou.AutoSize = True
        Me.Lbl_Kagu_Bikou.Location = New System.Drawing.Point(801, 9)
        Me.Lbl_Kagu_Bikou.Name = "Lbl_Kagu_Bikou"
        Me.Lbl_Kagu_Bikou.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Kagu_Bikou.TabIndex = 17
        Me.Lbl_Kagu_Bikou.Text = "備考"
        Me.Lbl_Kagu_BaikaKin.AutoSize = True
        Me.Lbl_Kagu_BaikaKin.Location = New System.Drawing.Point(731, 26)
        Me.Lbl_Kagu_BaikaKin.Name = "Lbl_Kagu_BaikaKin"
        Me.Lbl_Kagu_BaikaKin.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Kagu_BaikaKin.TabIndex = 16
        Me.Lbl_Kagu_BaikaKin.Text = "売価金額"
        Me.Lbl_Kagu_TeiseiBaikaKin.AutoSize = True
        Me.Lbl_Kagu_TeiseiBaikaKin.Location = New System.Drawing.Point(731, 9)
        Me.Lbl_Kagu_TeiseiBaikaKin.Name = "Lbl_Kagu_TeiseiBaikaKin"
        Me.Lbl_Kagu_TeiseiBaikaKin.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Kagu_TeiseiBaikaKin.TabIndex = 15
        Me.Lbl_Kagu_TeiseiBaikaKin.Text = "訂正売価"
        Me.Lbl_Kagu_BaikaTanka.AutoSize = True
        Me.Lbl_Kagu_BaikaTanka.Location = New System.Drawing.Point(669, 26)
        Me.Lbl_Kagu_BaikaTanka.Name = "Lbl_Kagu_BaikaTanka"
        Me.Lbl_Kagu_BaikaTanka.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Kagu_BaikaTanka.TabIndex = 14
        Me.Lbl_Kagu_BaikaTanka.Text = "売単価"
        Me.Lbl_Kagu_GenkaKin.AutoSize = True
        Me.Lbl_Kagu_GenkaKin.Location = New System.Drawing.Point(607, 26)
        Me.Lbl_Kagu_GenkaKin.Name = "Lbl_Kagu_GenkaKin"
        Me.Lbl_Kagu_GenkaKin.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Kagu_GenkaKin.TabIndex = 13
        Me.Lbl_Kagu_GenkaKin.Text = "金額"
        Me.Lbl_Kagu_TeiseiGenkaKin.AutoSize = True
        Me.Lbl_Kagu_TeiseiGenkaKin.Location = New System.Drawing.Point(583, 9)
        Me.Lbl_Kagu_TeiseiGenkaKin.Name = "Lbl_Kagu_TeiseiGenkaKin"
        Me.Lbl_Kagu_TeiseiGenkaKin.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Kagu_TeiseiGenkaKin.TabIndex = 12
        Me.Lbl_Kagu_TeiseiGenkaKin.Text = "訂正金額"
        Me.Lbl_Kagu_GenkaTanka.AutoSize = True
        Me.Lbl_Kagu_GenkaTanka.Location = New System.Drawing.Point(530, 26)
        Me.Lbl_Kagu_GenkaTanka.Name = "Lbl_Kagu_GenkaTanka"
        Me.Lbl_Kagu_GenkaTanka.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Kagu_GenkaTanka.TabIndex = 11
        Me.Lbl_Kagu_GenkaTanka.Text = "単価"
        Me.Lbl_Kagu_Hikiai.AutoSize = True
        Me.Lbl_Kagu_Hikiai.Location = New System.Drawing.Point(440, 9)
        Me.Lbl_Kagu_Hikiai.Name = "Lbl_Kagu_Hikiai"
        Me.Lbl_Kagu_Hikiai.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Kagu_Hikiai.TabIndex = 10
        Me.Lbl_Kagu_Hikiai.Text = "引合"
        Me.Lbl_Kagu_Suu.AutoSize = True
        Me.Lbl_Kagu_Suu.Location = New System.Drawing.Point(394, 26)
        Me.Lbl_Kagu_Suu.Name = "Lbl_Kagu_Suu"
        Me.Lbl_Kagu_Suu.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Kagu_Suu.TabIndex = 9
        Me.Lbl_Kagu_Suu.Text = "数量"
        Me.Lbl_Kagu_TeiseiSuu.AutoSize = True
        Me.Lbl_Kagu_TeiseiSuu.Location = New System.Drawing.Point(382, 9)
        Me.Lbl_Kagu_TeiseiSuu.Name = "Lbl_Kagu_TeiseiSuu"
        Me.Lbl_Kagu_TeiseiSuu.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Kagu_TeiseiSuu.TabIndex = 8
        Me.Lbl_Kagu_TeiseiSuu.Text = "訂正数"
        Me.Lbl_Kagu_Kikaku.AutoSize = True
        Me.Lbl_Kagu_Kikaku.Location = New System.Drawing.Point(144, 26)
        Me.Lbl_Kagu_Kikaku.Name = "Lbl_Kagu_Kikaku"
        Me.Lbl_Kagu_Kikaku.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Kagu_Kikaku.TabIndex = 7
        Me.Lbl_Kagu_Kikaku.Text = "規格"
        Me.Lbl_Kagu_HinName.AutoSize = True
        Me.Lbl_Kagu_HinName.Location = New System.Drawing.Point(144, 9)
        Me.Lbl_Kagu_HinName.Name = "Lbl_Kagu_HinName"
        Me.Lbl_Kagu_HinName.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Kagu_HinName.TabIndex = 6
        Me.Lbl_Kagu_HinName.Text = "品名"
        Me.Lbl_Kagu_GoodsNo.AutoSize = True
        Me.Lbl_Kagu_GoodsNo.Location = New System.Drawing.Point(35, 9)
        Me.Lbl_Kagu_GoodsNo.Name = "Lbl_Kagu_GoodsNo"
        Me.Lbl_Kagu_GoodsNo.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Kagu_GoodsNo.TabIndex = 5
        Me.Lbl_Kagu_GoodsNo.Text = "商品№"
        Me.Lbl_Kagu_GyouNo.AutoSize = True
        Me.Lbl_Kagu_GyouNo.Location = New System.Drawing.Point(10, 19)
        Me.Lbl_Kagu_GyouNo.Name = "Lbl_Kagu_GyouNo"
        Me.Lbl_Kagu_GyouNo.Size = New System.Drawing.Size(17, 12)
        Me.Lbl_Kagu_GyouNo.TabIndex = 4
        Me.Lbl_Kagu_GyouNo.Text = "行"
        Me.GB_Head_Kagu.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Head_Kagu.Border3D = False
        Me.GB_Head_Kagu.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Head_Kagu.BorderColor = System.Drawing.Color.White
        Me.GB_Head_Kagu.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Head_Kagu.BorderWidth = 1
        Me.GB_Head_Kagu.Controls.Add(Me.NsdD_Head_Kagu1)
        Me.GB_Head_Kagu.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Head_Kagu.Location = New System.Drawing.Point(0, 0)
        Me.GB_Head_Kagu.Name = "GB_Head_Kagu"
        Me.GB_Head_Kagu.Size = New System.Drawing.Size(943, 127)
        Me.GB_Head_Kagu.TabIndex = 57
        Me.GB_Head_Kagu.TabStop = False
        Me.GB_Head_Kagu.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.LeftUpperCorner
        Me.NsdD_Head_Kagu1.Location = New System.Drawing.Point(6, 6)
        Me.NsdD_Head_Kagu1.Name = "NsdD_Head_Kagu1"
        Me.NsdD_Head_Kagu1.Size = New System.Drawing.Size(931, 115)
        Me.NsdD_Head_Kagu1.TabIndex = 0
        Me.GB_Footer_Kashi.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Footer_Kashi.Border3D = False
        Me.GB_Footer_Kashi.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Footer_Kashi.BorderColor = System.Drawing.Color.White
        Me.GB_Footer_Kashi.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Footer_Kashi.BorderWidth = 1
        Me.GB_Footer_Kashi.Controls.Add(Me.P_End_Kashi)
        Me.GB_Footer_Kashi.Controls.Add(Me.NsdD_Footer_Kashi1)
        Me.GB_Footer_Kashi.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Footer_Kashi.Location = New System.Drawing.Point(0, 356)
        Me.GB_Footer_Kashi.Name = "GB_Footer_Kashi"
        Me.GB_Footer_Kashi.Size = New System.Drawing.Size(943, 170)
        Me.GB_Footer_Kashi.TabIndex = 62
        Me.GB_Footer_Kashi.TabStop = False
        Me.GB_Footer_Kashi.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.LeftUpperCorner
        Me.P_End_Kashi.Location = New System.Drawing.Point(371, 89)
        Me.P_End_Kashi.Name = "P_End_Kashi"
        Me.P_End_Kashi.Size = New System.Drawing.Size(22, 14)
        Me.P_End_Kashi.TabIndex = 8
        Me.P_End_Kashi.Visible = False
        Me.NsdD_Footer_Kashi1.Location = New System.Drawing.Point(6, 6)
        Me.NsdD_Footer_Kashi1.Name = "NsdD_Footer_Kashi1"
        Me.NsdD_Footer_Kashi1.Size = New System.Drawing.Size(931, 162)
        Me.NsdD_Footer_Kashi1.TabIndex = 0
        Me.GB_Meisai_Kashi.BackColor = System.Drawing.SystemColors.Control
        Me.GB_Meisai_Kashi.Border3D = False
        Me.GB_Meisai_Kashi.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Meisai_Kashi.BorderColor = System.Drawing.Color.White
        Me.GB_Meisai_Kashi.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Meisai_Kashi.BorderWidth = 1
        Me.GB_Meisai_Kashi.Controls.Add(Me.Lbl_Kashi_OrosiNewDay)
        Me.GB_Meisai_Kashi.Controls.Add(Me.Lbl_Kashi_BaikaTanka)
        Me.GB_Meisai_Kashi.Controls.Add(Me.Lbl_Kashi_BaikaKin)
        Me.GB_Meisai_Kashi.Controls.Add(Me.P_Meisai_Kashi)
        Me.GB_Meisai_Kashi.Controls.Add(Me.Lbl_Kashi_Bikou)
        Me.GB_Meisai_Kashi.Controls.Add(Me.Lbl_Kashi_Kin)
        Me.GB_Meisai_Kashi.Controls.Add(Me.Lbl_Kashi_SyoumiDay)
        Me.GB_Meisai_Kashi.Controls.Add(Me.Lbl_Kashi_Tanka)
        Me.GB_Meisai_Kashi.Controls.Add(Me.Lbl_Kashi_Hikiai)
        Me.GB_Meisai_Kashi.Controls.Add(Me.Lbl_Kashi_BaraSuu)
        Me.GB_Meisai_Kashi.Controls.Add(Me.Lbl_Kashi_Contents2)
        Me.GB_Meisai_Kashi.Controls.Add(Me.Lbl_Kashi_BallSuu)
        Me.GB_Meisai_Kashi.Controls.Add(Me.Lbl_Kashi_NiawaseBallSuu)
        Me.GB_Meisai_Kashi.Controls.Add(Me.Lbl_Kashi_CaseSuu)
        Me.GB_Meisai_Kashi.Controls.Add(Me.Lbl_Kashi_NiawaseCaseSuu)
        Me.GB_Meisai_Kashi.Controls.Add(Me.Lbl_Kashi_Contents1)
        Me.GB_Meisai_Kashi.Controls.Add(Me.Lbl_Kashi_CommonCode)
        Me.GB_Meisai_Kashi.Controls.Add(Me.Lbl_Kashi_HinName)
        Me.GB_Meisai_Kashi.Controls.Add(Me.Lbl_Kashi_GoodsNo)
        Me.GB_Meisai_Kashi.Controls.Add(Me.Lbl_Kashi_GyouNo)
        Me.GB_Meisai_Kashi.GBBackColor = System.Drawing.SystemColors.Control
        Me.GB_Meisai_Kashi.Location = New System.Drawing.Point(0, 169)
        Me.GB_Meisai_Kashi.Name = "GB_Meisai_Kashi"
        Me.GB_Meisai_Kashi.Size = New System.Drawing.Size(943, 187)
        Me.GB_Meisai_Kashi.TabIndex = 61
        Me.GB_Meisai_Kashi.TabStop = False
        Me.GB_Meisai_Kashi.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.LeftUpperCorner
        Me.Lbl_Kashi_OrosiNewDay.AutoSize = True
        Me.Lbl_Kashi_OrosiNewDay.Location = New System.Drawing.Point(144, 9)
        Me.Lbl_Kashi_OrosiNewDay.Name = "Lbl_Kashi_OrosiNewDay"
        Me.Lbl_Kashi_OrosiNewDay.Size = New System.Drawing.Size(89, 12)
        Me.Lbl_Kashi_OrosiNewDay.TabIndex = 81
        Me.Lbl_Kashi_OrosiNewDay.Text = "卸最新在庫日付"
        Me.Lbl_Kashi_BaikaTanka.AutoSize = True
        Me.Lbl_Kashi_BaikaTanka.Location = New System.Drawing.Point(774, 9)
        Me.Lbl_Kashi_BaikaTanka.Name = "Lbl_Kashi_BaikaTanka"
        Me.Lbl_Kashi_BaikaTanka.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Kashi_BaikaTanka.TabIndex = 80
        Me.Lbl_Kashi_BaikaTanka.Text = "売価単価"
        Me.Lbl_Kashi_BaikaKin.AutoSize = True
        Me.Lbl_Kashi_BaikaKin.Location = New System.Drawing.Point(841, 9)
        Me.Lbl_Kashi_BaikaKin.Name = "Lbl_Kashi_BaikaKin"
        Me.Lbl_Kashi_BaikaKin.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Kashi_BaikaKin.TabIndex = 79
        Me.Lbl_Kashi_BaikaKin.Text = "売価金額"
        Me.P_Meisai_Kashi.AutoScroll = True
        Me.P_Meisai_Kashi.Location = New System.Drawing.Point(6, 43)
        Me.P_Meisai_Kashi.Name = "P_Meisai_Kashi"
        Me.P_Meisai_Kashi.Size = New System.Drawing.Size(931, 138)
        Me.P_Meisai_Kashi.TabIndex = 78
        Me.Lbl_Kashi_Bikou.AutoSize = True
        Me.Lbl_Kashi_Bikou.Location = New System.Drawing.Point(769, 26)
        Me.Lbl_Kashi_Bikou.Name = "Lbl_Kashi_Bikou"
        Me.Lbl_Kashi_Bikou.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Kashi_Bikou.TabIndex = 20
        Me.Lbl_Kashi_Bikou.Text = "備考"
        Me.Lbl_Kashi_Kin.AutoSize = True
        Me.Lbl_Kashi_Kin.Location = New System.Drawing.Point(710, 26)
        Me.Lbl_Kashi_Kin.Name = "Lbl_Kashi_Kin"
        Me.Lbl_Kashi_Kin.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Kashi_Kin.TabIndex = 19
        Me.Lbl_Kashi_Kin.Text = "税別金額"
        Me.Lbl_Kashi_SyoumiDay.AutoSize = True
        Me.Lbl_Kashi_SyoumiDay.Location = New System.Drawing.Point(626, 9)
        Me.Lbl_Kashi_SyoumiDay.Name = "Lbl_Kashi_SyoumiDay"
        Me.Lbl_Kashi_SyoumiDay.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Kashi_SyoumiDay.TabIndex = 18
        Me.Lbl_Kashi_SyoumiDay.Text = "賞味期限"
        Me.Lbl_Kashi_Tanka.AutoSize = True
        Me.Lbl_Kashi_Tanka.Location = New System.Drawing.Point(633, 26)
        Me.Lbl_Kashi_Tanka.Name = "Lbl_Kashi_Tanka"
        Me.Lbl_Kashi_Tanka.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Kashi_Tanka.TabIndex = 17
        Me.Lbl_Kashi_Tanka.Text = "税別単価"
        Me.Lbl_Kashi_Hikiai.AutoSize = True
        Me.Lbl_Kashi_Hikiai.Location = New System.Drawing.Point(597, 9)
        Me.Lbl_Kashi_Hikiai.Name = "Lbl_Kashi_Hikiai"
        Me.Lbl_Kashi_Hikiai.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Kashi_Hikiai.TabIndex = 16
        Me.Lbl_Kashi_Hikiai.Text = "引合"
        Me.Lbl_Kashi_BaraSuu.AutoSize = True
        Me.Lbl_Kashi_BaraSuu.Location = New System.Drawing.Point(491, 26)
        Me.Lbl_Kashi_BaraSuu.Name = "Lbl_Kashi_BaraSuu"
        Me.Lbl_Kashi_BaraSuu.Size = New System.Drawing.Size(35, 12)
        Me.Lbl_Kashi_BaraSuu.TabIndex = 15
        Me.Lbl_Kashi_BaraSuu.Text = "バラ数"
        Me.Lbl_Kashi_Contents2.AutoSize = True
        Me.Lbl_Kashi_Contents2.Location = New System.Drawing.Point(534, 26)
        Me.Lbl_Kashi_Contents2.Name = "Lbl_Kashi_Contents2"
        Me.Lbl_Kashi_Contents2.Size = New System.Drawing.Size(35, 12)
        Me.Lbl_Kashi_Contents2.TabIndex = 14
        Me.Lbl_Kashi_Contents2.Text = "内容2"
        Me.Lbl_Kashi_BallSuu.AutoSize = True
        Me.Lbl_Kashi_BallSuu.Location = New System.Drawing.Point(422, 26)
        Me.Lbl_Kashi_BallSuu.Name = "Lbl_Kashi_BallSuu"
        Me.Lbl_Kashi_BallSuu.Size = New System.Drawing.Size(47, 12)
        Me.Lbl_Kashi_BallSuu.TabIndex = 13
        Me.Lbl_Kashi_BallSuu.Text = "ボール数"
        Me.Lbl_Kashi_NiawaseBallSuu.AutoSize = True
        Me.Lbl_Kashi_NiawaseBallSuu.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Kashi_NiawaseBallSuu.Location = New System.Drawing.Point(420, 9)
        Me.Lbl_Kashi_NiawaseBallSuu.Name = "Lbl_Kashi_NiawaseBallSuu"
        Me.Lbl_Kashi_NiawaseBallSuu.Size = New System.Drawing.Size(49, 11)
        Me.Lbl_Kashi_NiawaseBallSuu.TabIndex = 12
        Me.Lbl_Kashi_NiawaseBallSuu.Text = "荷合端数"
        Me.Lbl_Kashi_CaseSuu.AutoSize = True
        Me.Lbl_Kashi_CaseSuu.Location = New System.Drawing.Point(379, 26)
        Me.Lbl_Kashi_CaseSuu.Name = "Lbl_Kashi_CaseSuu"
        Me.Lbl_Kashi_CaseSuu.Size = New System.Drawing.Size(45, 12)
        Me.Lbl_Kashi_CaseSuu.TabIndex = 11
        Me.Lbl_Kashi_CaseSuu.Text = "ケース数"
        Me.Lbl_Kashi_NiawaseCaseSuu.AutoSize = True
        Me.Lbl_Kashi_NiawaseCaseSuu.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Kashi_NiawaseCaseSuu.Location = New System.Drawing.Point(364, 9)
        Me.Lbl_Kashi_NiawaseCaseSuu.Name = "Lbl_Kashi_NiawaseCaseSuu"
        Me.Lbl_Kashi_NiawaseCaseSuu.Size = New System.Drawing.Size(60, 11)
        Me.Lbl_Kashi_NiawaseCaseSuu.TabIndex = 10
        Me.Lbl_Kashi_NiawaseCaseSuu.Text = "荷合梱包数"
        Me.Lbl_Kashi_Contents1.AutoSize = True
        Me.Lbl_Kashi_Contents1.Location = New System.Drawing.Point(534, 9)
        Me.Lbl_Kashi_Contents1.Name = "Lbl_Kashi_Contents1"
        Me.Lbl_Kashi_Contents1.Size = New System.Drawing.Size(35, 12)
        Me.Lbl_Kashi_Contents1.TabIndex = 9
        Me.Lbl_Kashi_Contents1.Text = "内容1"
        Me.Lbl_Kashi_CommonCode.AutoSize = True
        Me.Lbl_Kashi_CommonCode.Location = New System.Drawing.Point(310, 9)
        Me.Lbl_Kashi_CommonCode.Name = "Lbl_Kashi_CommonCode"
        Me.Lbl_Kashi_CommonCode.Size = New System.Drawing.Size(56, 12)
        Me.Lbl_Kashi_CommonCode.TabIndex = 8
        Me.Lbl_Kashi_CommonCode.Text = "共通コード"
        Me.Lbl_Kashi_HinName.AutoSize = True
        Me.Lbl_Kashi_HinName.Location = New System.Drawing.Point(144, 26)
        Me.Lbl_Kashi_HinName.Name = "Lbl_Kashi_HinName"
        Me.Lbl_Kashi_HinName.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Kashi_HinName.TabIndex = 7
        Me.Lbl_Kashi_HinName.Text = "品名"
        Me.Lbl_Kashi_GoodsNo.AutoSize = True
        Me.Lbl_Kashi_GoodsNo.Location = New System.Drawing.Point(35, 9)
        Me.Lbl_Kashi_GoodsNo.Name = "Lbl_Kashi_GoodsNo"
        Me.Lbl_Kashi_GoodsNo.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Kashi_GoodsNo.TabIndex = 6
        Me.Lbl_Kashi_GoodsNo.Text = "商品№"
        Me.Lbl_Kashi_GyouNo.AutoSize = True
        Me.Lbl_Kashi_GyouNo.Location = New System.Drawing.Point(10, 19)
        Me.Lbl_Kashi_GyouNo.Name = "Lbl_Kashi_GyouNo"
        Me.Lbl_Kashi_GyouNo.Size = New System.Drawing.Size(17, 12)
        Me.Lbl_Kashi_GyouNo.TabIndex = 5
        Me.Lbl_Kashi_GyouNo.Text = "行"
        Me.GB_Head_Kashi.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Head_Kashi.Border3D = False
        Me.GB_Head_Kashi.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Head_Kashi.BorderColor = System.Drawing.Color.White
        Me.GB_Head_Kashi.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Head_Kashi.BorderWidth = 1
        Me.GB_Head_Kashi.Controls.Add(Me.NsdD_Head_Kashi1)
        Me.GB_Head_Kashi.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Head_Kashi.Location = New System.Drawing.Point(0, 0)
        Me.GB_Head_Kashi.Name = "GB_Head_Kashi"
        Me.GB_Head_Kashi.Size = New System.Drawing.Size(943, 169)
        Me.GB_Head_Kashi.TabIndex = 58
        Me.GB_Head_Kashi.TabStop = False
        Me.GB_Head_Kashi.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.LeftUpperCorner
        Me.NsdD_Head_Kashi1.Location = New System.Drawing.Point(6, 6)
        Me.NsdD_Head_Kashi1.Name = "NsdD_Head_Kashi1"
        Me.NsdD_Head_Kashi1.Size = New System.Drawing.Size(931, 157)
        Me.NsdD_Head_Kashi1.TabIndex = 0
        Me.GB_Footer_Gyousai.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Footer_Gyousai.Border3D = False
        Me.GB_Footer_Gyousai.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Footer_Gyousai.BorderColor = System.Drawing.Color.White
        Me.GB_Footer_Gyousai.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Footer_Gyousai.BorderWidth = 1
        Me.GB_Footer_Gyousai.Controls.Add(Me.P_End_Gyousai)
        Me.GB_Footer_Gyousai.Controls.Add(Me.NsdD_Footer_Gyousai1)
        Me.GB_Footer_Gyousai.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Footer_Gyousai.Location = New System.Drawing.Point(0, 353)
        Me.GB_Footer_Gyousai.Name = "GB_Footer_Gyousai"
        Me.GB_Footer_Gyousai.Size = New System.Drawing.Size(943, 174)
        Me.GB_Footer_Gyousai.TabIndex = 62
        Me.GB_Footer_Gyousai.TabStop = False
        Me.GB_Footer_Gyousai.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.LeftUpperCorner
        Me.P_End_Gyousai.Location = New System.Drawing.Point(357, 73)
        Me.P_End_Gyousai.Name = "P_End_Gyousai"
        Me.P_End_Gyousai.Size = New System.Drawing.Size(22, 14)
        Me.P_End_Gyousai.TabIndex = 9
        Me.P_End_Gyousai.Visible = False
        Me.NsdD_Footer_Gyousai1.Location = New System.Drawing.Point(6, 6)
        Me.NsdD_Footer_Gyousai1.Name = "NsdD_Footer_Gyousai1"
        Me.NsdD_Footer_Gyousai1.Size = New System.Drawing.Size(931, 62)
        Me.NsdD_Footer_Gyousai1.TabIndex = 0
        Me.GB_Meisai_Gyousai.BackColor = System.Drawing.SystemColors.Control
        Me.GB_Meisai_Gyousai.Border3D = False
        Me.GB_Meisai_Gyousai.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Meisai_Gyousai.BorderColor = System.Drawing.Color.White
        Me.GB_Meisai_Gyousai.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Meisai_Gyousai.BorderWidth = 1
        Me.GB_Meisai_Gyousai.Controls.Add(Me.P_Meisai_Gyousai)
        Me.GB_Meisai_Gyousai.Controls.Add(Me.Lbl_Gyousai_Bikou)
        Me.GB_Meisai_Gyousai.Controls.Add(Me.Lbl_Gyousai_Kin)
        Me.GB_Meisai_Gyousai.Controls.Add(Me.Lbl_Gyousai_Tanka)
        Me.GB_Meisai_Gyousai.Controls.Add(Me.Lbl_Gyousai_Hikiai)
        Me.GB_Meisai_Gyousai.Controls.Add(Me.Lbl_Gyousai_NouhinSuu)
        Me.GB_Meisai_Gyousai.Controls.Add(Me.Lbl_Gyousai_Suu)
        Me.GB_Meisai_Gyousai.Controls.Add(Me.Lbl_Gyousai_CaseSuu)
        Me.GB_Meisai_Gyousai.Controls.Add(Me.Lbl_Gyousai_IriSuu)
        Me.GB_Meisai_Gyousai.Controls.Add(Me.Lbl_Gyousai_HinName)
        Me.GB_Meisai_Gyousai.Controls.Add(Me.Lbl_Gyousai_GoodsNo)
        Me.GB_Meisai_Gyousai.Controls.Add(Me.Lbl_Gyousai_GyouNo)
        Me.GB_Meisai_Gyousai.GBBackColor = System.Drawing.SystemColors.Control
        Me.GB_Meisai_Gyousai.Location = New System.Drawing.Point(0, 166)
        Me.GB_Meisai_Gyousai.Name = "GB_Meisai_Gyousai"
        Me.GB_Meisai_Gyousai.Size = New System.Drawing.Size(943, 187)
        Me.GB_Meisai_Gyousai.TabIndex = 61
        Me.GB_Meisai_Gyousai.TabStop = False
        Me.GB_Meisai_Gyousai.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.LeftUpperCorner
        Me.P_Meisai_Gyousai.AutoScroll = True
        Me.P_Meisai_Gyousai.Location = New System.Drawing.Point(6, 43)
        Me.P_Meisai_Gyousai.Name = "P_Meisai_Gyousai"
        Me.P_Meisai_Gyousai.Size = New System.Drawing.Size(931, 138)
        Me.P_Meisai_Gyousai.TabIndex = 79
        Me.Lbl_Gyousai_Bikou.AutoSize = True
        Me.Lbl_Gyousai_Bikou.Location = New System.Drawing.Point(775, 9)
        Me.Lbl_Gyousai_Bikou.Name = "Lbl_Gyousai_Bikou"
        Me.Lbl_Gyousai_Bikou.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Gyousai_Bikou.TabIndex = 18
        Me.Lbl_Gyousai_Bikou.Text = "備考"
        Me.Lbl_Gyousai_Kin.AutoSize = True
        Me.Lbl_Gyousai_Kin.Location = New System.Drawing.Point(733, 26)
        Me.Lbl_Gyousai_Kin.Name = "Lbl_Gyousai_Kin"
        Me.Lbl_Gyousai_Kin.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Gyousai_Kin.TabIndex = 17
        Me.Lbl_Gyousai_Kin.Text = "金額"
        Me.Lbl_Gyousai_Tanka.AutoSize = True
        Me.Lbl_Gyousai_Tanka.Location = New System.Drawing.Point(654, 26)
        Me.Lbl_Gyousai_Tanka.Name = "Lbl_Gyousai_Tanka"
        Me.Lbl_Gyousai_Tanka.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Gyousai_Tanka.TabIndex = 16
        Me.Lbl_Gyousai_Tanka.Text = "単価"
        Me.Lbl_Gyousai_Hikiai.AutoSize = True
        Me.Lbl_Gyousai_Hikiai.Location = New System.Drawing.Point(610, 9)
        Me.Lbl_Gyousai_Hikiai.Name = "Lbl_Gyousai_Hikiai"
        Me.Lbl_Gyousai_Hikiai.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Gyousai_Hikiai.TabIndex = 15
        Me.Lbl_Gyousai_Hikiai.Text = "引合"
        Me.Lbl_Gyousai_NouhinSuu.AutoSize = True
        Me.Lbl_Gyousai_NouhinSuu.Location = New System.Drawing.Point(550, 26)
        Me.Lbl_Gyousai_NouhinSuu.Name = "Lbl_Gyousai_NouhinSuu"
        Me.Lbl_Gyousai_NouhinSuu.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Gyousai_NouhinSuu.TabIndex = 14
        Me.Lbl_Gyousai_NouhinSuu.Text = "納品数量"
        Me.Lbl_Gyousai_Suu.AutoSize = True
        Me.Lbl_Gyousai_Suu.Location = New System.Drawing.Point(512, 26)
        Me.Lbl_Gyousai_Suu.Name = "Lbl_Gyousai_Suu"
        Me.Lbl_Gyousai_Suu.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Gyousai_Suu.TabIndex = 13
        Me.Lbl_Gyousai_Suu.Text = "数量"
        Me.Lbl_Gyousai_CaseSuu.AutoSize = True
        Me.Lbl_Gyousai_CaseSuu.Location = New System.Drawing.Point(446, 26)
        Me.Lbl_Gyousai_CaseSuu.Name = "Lbl_Gyousai_CaseSuu"
        Me.Lbl_Gyousai_CaseSuu.Size = New System.Drawing.Size(33, 12)
        Me.Lbl_Gyousai_CaseSuu.TabIndex = 12
        Me.Lbl_Gyousai_CaseSuu.Text = "ケース"
        Me.Lbl_Gyousai_IriSuu.AutoSize = True
        Me.Lbl_Gyousai_IriSuu.Location = New System.Drawing.Point(407, 26)
        Me.Lbl_Gyousai_IriSuu.Name = "Lbl_Gyousai_IriSuu"
        Me.Lbl_Gyousai_IriSuu.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Gyousai_IriSuu.TabIndex = 11
        Me.Lbl_Gyousai_IriSuu.Text = "入数"
        Me.Lbl_Gyousai_HinName.AutoSize = True
        Me.Lbl_Gyousai_HinName.Location = New System.Drawing.Point(144, 9)
        Me.Lbl_Gyousai_HinName.Name = "Lbl_Gyousai_HinName"
        Me.Lbl_Gyousai_HinName.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Gyousai_HinName.TabIndex = 10
        Me.Lbl_Gyousai_HinName.Text = "品名"
        Me.Lbl_Gyousai_GoodsNo.AutoSize = True
        Me.Lbl_Gyousai_GoodsNo.Location = New System.Drawing.Point(35, 9)
        Me.Lbl_Gyousai_GoodsNo.Name = "Lbl_Gyousai_GoodsNo"
        Me.Lbl_Gyousai_GoodsNo.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_Gyousai_GoodsNo.TabIndex = 9
        Me.Lbl_Gyousai_GoodsNo.Text = "商品№"
        Me.Lbl_Gyousai_GyouNo.AutoSize = True
        Me.Lbl_Gyousai_GyouNo.Location = New System.Drawing.Point(10, 19)
        Me.Lbl_Gyousai_GyouNo.Name = "Lbl_Gyousai_GyouNo"
        Me.Lbl_Gyousai_GyouNo.Size = New System.Drawing.Size(17, 12)
        Me.Lbl_Gyousai_GyouNo.TabIndex = 8
        Me.Lbl_Gyousai_GyouNo.Text = "行"
        Me.GB_Head_Gyousai.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Head_Gyousai.Border3D = False
        Me.GB_Head_Gyousai.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Head_Gyousai.BorderColor = System.Drawing.Color.White
        Me.GB_Head_Gyousai.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Head_Gyousai.BorderWidth = 1
        Me.GB_Head_Gyousai.Controls.Add(Me.NsdD_Head_Gyousai1)
        Me.GB_Head_Gyousai.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Head_Gyousai.Location = New System.Drawing.Point(0, 0)
        Me.GB_Head_Gyousai.Name = "GB_Head_Gyousai"
        Me.GB_Head_Gyousai.Size = New System.Drawing.Size(943, 166)
        Me.GB_Head_Gyousai.TabIndex = 59
        Me.GB_Head_Gyousai.TabStop = False
        Me.GB_Head_Gyousai.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.LeftUpperCorner
        Me.NsdD_Head_Gyousai1.Location = New System.Drawing.Point(6, 6)
        Me.NsdD_Head_Gyousai1.Name = "NsdD_Head_Gyousai1"
        Me.NsdD_Head_Gyousai1.Size = New System.Drawing.Size(931, 154)
        Me.NsdD_Head_Gyousai1.TabIndex = 0
        Me.GB_Footer_TypeC.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Footer_TypeC.Border3D = False
        Me.GB_Footer_TypeC.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Footer_TypeC.BorderColor = System.Drawing.Color.White
        Me.GB_Footer_TypeC.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Footer_TypeC.BorderWidth = 1
        Me.GB_Footer_TypeC.Controls.Add(Me.P_End_TypeC)
        Me.GB_Footer_TypeC.Controls.Add(Me.NsdD_Footer_TypeC1)
        Me.GB_Footer_TypeC.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Footer_TypeC.Location = New System.Drawing.Point(0, 326)
        Me.GB_Footer_TypeC.Name = "GB_Footer_TypeC"
        Me.GB_Footer_TypeC.Size = New System.Drawing.Size(943, 201)
        Me.GB_Footer_TypeC.TabIndex = 63
        Me.GB_Footer_TypeC.TabStop = False
        Me.GB_Footer_TypeC.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.LeftUpperCorner
        Me.P_End_TypeC.Location = New System.Drawing.Point(344, 72)
        Me.P_End_TypeC.Name = "P_End_TypeC"
        Me.P_End_TypeC.Size = New System.Drawing.Size(22, 14)
        Me.P_End_TypeC.TabIndex = 9
        Me.P_End_TypeC.Visible = False
        Me.NsdD_Footer_TypeC1.Location = New System.Drawing.Point(6, 6)
        Me.NsdD_Footer_TypeC1.Name = "NsdD_Footer_TypeC1"
        Me.NsdD_Footer_TypeC1.Size = New System.Drawing.Size(931, 62)
        Me.NsdD_Footer_TypeC1.TabIndex = 0
        Me.GB_Meisai_TypeC.BackColor = System.Drawing.SystemColors.Control
        Me.GB_Meisai_TypeC.Border3D = False
        Me.GB_Meisai_TypeC.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Meisai_TypeC.BorderColor = System.Drawing.Color.White
        Me.GB_Meisai_TypeC.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Meisai_TypeC.BorderWidth = 1
        Me.GB_Meisai_TypeC.Controls.Add(Me.P_Meisai_TypeC)
        Me.GB_Meisai_TypeC.Controls.Add(Me.Lbl_TypeC_Bikou)
        Me.GB_Meisai_TypeC.Controls.Add(Me.Lbl_TypeC_BaikaKin)
        Me.GB_Meisai_TypeC.Controls.Add(Me.Lbl_TypeC_BaikaTanka)
        Me.GB_Meisai_TypeC.Controls.Add(Me.Lbl_TypeC_GenkaKin)
        Me.GB_Meisai_TypeC.Controls.Add(Me.Lbl_TypeC_GenkaTanka)
        Me.GB_Meisai_TypeC.Controls.Add(Me.Lbl_TypeC_Hikiai)
        Me.GB_Meisai_TypeC.Controls.Add(Me.Lbl_TypeC_Suu)
        Me.GB_Meisai_TypeC.Controls.Add(Me.Lbl_TypeC_HinName)
        Me.GB_Meisai_TypeC.Controls.Add(Me.Lbl_TypeC_GoodsNo)
        Me.GB_Meisai_TypeC.Controls.Add(Me.Lbl_TypeC_GyouNo)
        Me.GB_Meisai_TypeC.GBBackColor = System.Drawing.SystemColors.Control
        Me.GB_Meisai_TypeC.Location = New System.Drawing.Point(0, 139)
        Me.GB_Meisai_TypeC.Name = "GB_Meisai_TypeC"
        Me.GB_Meisai_TypeC.Size = New System.Drawing.Size(943, 187)
        Me.GB_Meisai_TypeC.TabIndex = 62
        Me.GB_Meisai_TypeC.TabStop = False
        Me.GB_Meisai_TypeC.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.LeftUpperCorner
        Me.P_Meisai_TypeC.AutoScroll = True
        Me.P_Meisai_TypeC.Location = New System.Drawing.Point(6, 43)
        Me.P_Meisai_TypeC.Name = "P_Meisai_TypeC"
        Me.P_Meisai_TypeC.Size = New System.Drawing.Size(931, 138)
        Me.P_Meisai_TypeC.TabIndex = 80
        Me.Lbl_TypeC_Bikou.AutoSize = True
        Me.Lbl_TypeC_Bikou.Location = New System.Drawing.Point(741, 9)
        Me.Lbl_TypeC_Bikou.Name = "Lbl_TypeC_Bikou"
        Me.Lbl_TypeC_Bikou.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_TypeC_Bikou.TabIndex = 20
        Me.Lbl_TypeC_Bikou.Text = "備考"
        Me.Lbl_TypeC_BaikaKin.AutoSize = True
        Me.Lbl_TypeC_BaikaKin.Location = New System.Drawing.Point(694, 26)
        Me.Lbl_TypeC_BaikaKin.Name = "Lbl_TypeC_BaikaKin"
        Me.Lbl_TypeC_BaikaKin.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_TypeC_BaikaKin.TabIndex = 19
        Me.Lbl_TypeC_BaikaKin.Text = "売金額"
        Me.Lbl_TypeC_BaikaTanka.AutoSize = True
        Me.Lbl_TypeC_BaikaTanka.Location = New System.Drawing.Point(627, 26)
        Me.Lbl_TypeC_BaikaTanka.Name = "Lbl_TypeC_BaikaTanka"
        Me.Lbl_TypeC_BaikaTanka.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_TypeC_BaikaTanka.TabIndex = 18
        Me.Lbl_TypeC_BaikaTanka.Text = "売単価"
        Me.Lbl_TypeC_GenkaKin.AutoSize = True
        Me.Lbl_TypeC_GenkaKin.Location = New System.Drawing.Point(583, 26)
        Me.Lbl_TypeC_GenkaKin.Name = "Lbl_TypeC_GenkaKin"
        Me.Lbl_TypeC_GenkaKin.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_TypeC_GenkaKin.TabIndex = 17
        Me.Lbl_TypeC_GenkaKin.Text = "金額"
        Me.Lbl_TypeC_GenkaTanka.AutoSize = True
        Me.Lbl_TypeC_GenkaTanka.Location = New System.Drawing.Point(516, 26)
        Me.Lbl_TypeC_GenkaTanka.Name = "Lbl_TypeC_GenkaTanka"
        Me.Lbl_TypeC_GenkaTanka.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_TypeC_GenkaTanka.TabIndex = 16
        Me.Lbl_TypeC_GenkaTanka.Text = "単価"
        Me.Lbl_TypeC_Hikiai.AutoSize = True
        Me.Lbl_TypeC_Hikiai.Location = New System.Drawing.Point(458, 9)
        Me.Lbl_TypeC_Hikiai.Name = "Lbl_TypeC_Hikiai"
        Me.Lbl_TypeC_Hikiai.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_TypeC_Hikiai.TabIndex = 15
        Me.Lbl_TypeC_Hikiai.Text = "引合"
        Me.Lbl_TypeC_Suu.AutoSize = True
        Me.Lbl_TypeC_Suu.Location = New System.Drawing.Point(427, 26)
        Me.Lbl_TypeC_Suu.Name = "Lbl_TypeC_Suu"
        Me.Lbl_TypeC_Suu.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_TypeC_Suu.TabIndex = 14
        Me.Lbl_TypeC_Suu.Text = "数量"
        Me.Lbl_TypeC_HinName.AutoSize = True
        Me.Lbl_TypeC_HinName.Location = New System.Drawing.Point(144, 9)
        Me.Lbl_TypeC_HinName.Name = "Lbl_TypeC_HinName"
        Me.Lbl_TypeC_HinName.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_TypeC_HinName.TabIndex = 13
        Me.Lbl_TypeC_HinName.Text = "品名"
        Me.Lbl_TypeC_GoodsNo.AutoSize = True
        Me.Lbl_TypeC_GoodsNo.Location = New System.Drawing.Point(35, 9)
        Me.Lbl_TypeC_GoodsNo.Name = "Lbl_TypeC_GoodsNo"
        Me.Lbl_TypeC_GoodsNo.Size = New System.Drawing.Size(41, 12)
        Me.Lbl_TypeC_GoodsNo.TabIndex = 12
        Me.Lbl_TypeC_GoodsNo.Text = "商品№"
        Me.Lbl_TypeC_GyouNo.AutoSize = True
        Me.Lbl_TypeC_GyouNo.Location = New System.Drawing.Point(10, 19)
        Me.Lbl_TypeC_GyouNo.Name = "Lbl_TypeC_GyouNo"
        Me.Lbl_TypeC_GyouNo.Size = New System.Drawing.Size(17, 12)
        Me.Lbl_TypeC_GyouNo.TabIndex = 11
        Me.Lbl_TypeC_GyouNo.Text = "行"
        Me.GB_Head_TypeC.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Head_TypeC.Border3D = False
        Me.GB_Head_TypeC.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Head_TypeC.BorderColor = System.Drawing.Color.White
        Me.GB_Head_TypeC.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Head_TypeC.BorderWidth = 1
        Me.GB_Head_TypeC.Controls.Add(Me.NsdD_Head_TypeC1)
        Me.GB_Head_TypeC.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Head_TypeC.Location = New System.Drawing.Point(0, 0)
        Me.GB_Head_TypeC.Name = "GB_Head_TypeC"
        Me.GB_Head_TypeC.Size = New System.Drawing.Size(943, 139)
        Me.GB_Head_TypeC.TabIndex = 61
        Me.GB_Head_TypeC.TabStop = False
        Me.GB_Head_TypeC.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.LeftUpperCorner
        Me.NsdD_Head_TypeC1.Location = New System.Drawing.Point(6, 6)
        Me.NsdD_Head_TypeC1.Name = "NsdD_Head_TypeC1"
        Me.NsdD_Head_TypeC1.Size = New System.Drawing.Size(931, 127)
        Me.NsdD_Head_TypeC1.TabIndex = 0
        Me.GB_Footer_TypeE.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Footer_TypeE.Border3D = False
        Me.GB_Footer_TypeE.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Footer_TypeE.BorderColor = System.Drawing.Color.White
        Me.GB_Footer_TypeE.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Footer_TypeE.BorderWidth = 1
        Me.GB_Footer_TypeE.Controls.Add(Me.P_End_TypeE)
        Me.GB_Footer_TypeE.Controls.Add(Me.NsdD_Footer_TypeE1)
        Me.GB_Footer_TypeE.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Footer_TypeE.Location = New System.Drawing.Point(0, 322)
        Me.GB_Footer_TypeE.Name = "GB_Footer_TypeE"
        Me.GB_Footer_TypeE.Size = New System.Drawing.Size(943, 204)
        Me.GB_Footer_TypeE.TabIndex = 63
        Me.GB_Footer_TypeE.TabStop = False
        Me.GB_Footer_TypeE.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.LeftUpperCorner
        Me.P_End_TypeE.Location = New System.Drawing.Point(332, 75)
        Me.P_End_TypeE.Name = "P_End_TypeE"
        Me.P_End_TypeE.Size = New System.Drawing.Size(22, 14)
        Me.P_End_TypeE.TabIndex = 9
    End Sub

End Class
