<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NSDD_Footer_Turnaround
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.Txt_Field_F = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_F = New System.Windows.Forms.Label()
        Me.Txt_Field_H = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_H = New System.Windows.Forms.Label()
        Me.Txt_Field_G = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_G = New System.Windows.Forms.Label()
        Me.Txt_Field_I = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_I = New System.Windows.Forms.Label()
        Me.Txt_Field_J = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_J = New System.Windows.Forms.Label()
        Me.Txt_Field_K = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_K = New System.Windows.Forms.Label()
        Me.Txt_Field_L = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_L = New System.Windows.Forms.Label()
        Me.Txt_TotalSuu = New System.Windows.Forms.TextBox()
        Me.Lbl_Total = New System.Windows.Forms.Label()
        Me.Txt_TotalTeiseiSuu = New System.Windows.Forms.TextBox()
        Me.Lbl_TotalTeisei = New System.Windows.Forms.Label()
        Me.Txt_TotalTeiseiGenka = New System.Windows.Forms.TextBox()
        Me.Txt_TotalGenka = New System.Windows.Forms.TextBox()
        Me.Txt_TotalTeiseiSellPrice = New System.Windows.Forms.TextBox()
        Me.Txt_TotalSellPrice = New System.Windows.Forms.TextBox()
        Me.Txt_SeikyuDay = New System.Windows.Forms.TextBox()
        Me.Lbl_SeikyuDay = New System.Windows.Forms.Label()
        Me.Btn_Help_SeikyuDay = New System.Windows.Forms.Button()
        Me.Txt_TotalCaseSuu = New System.Windows.Forms.TextBox()
        Me.Txt_DataInputLastDay = New System.Windows.Forms.TextBox()
        Me.Txt_MeisaiID = New System.Windows.Forms.TextBox()
        Me.Txt_DenpyouWriteStyle = New System.Windows.Forms.TextBox()
        Me.Chk_DenpyouPrint = New System.Windows.Forms.TextBox()
        Me.Txt_TaxBaikaKin1 = New System.Windows.Forms.TextBox()
        Me.Txt_TaxGenkaKin1 = New System.Windows.Forms.TextBox()
        Me.Txt_TaxBaikaKin3 = New System.Windows.Forms.TextBox()
        Me.Txt_TaxGenkaKin3 = New System.Windows.Forms.TextBox()
        Me.Txt_TaxBaikaKin2 = New System.Windows.Forms.TextBox()
        Me.Txt_TaxGenkaKin2 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Txt_Field_F
        '
        Me.Txt_Field_F.Location = New System.Drawing.Point(5, 21)
        Me.Txt_Field_F.Multiline = True
        Me.Txt_Field_F.Name = "Txt_Field_F"
        Me.Txt_Field_F.Size = New System.Drawing.Size(111, 35)
        Me.Txt_Field_F.TabIndex = 120
        Me.Txt_Field_F.Text = "01234567890123456" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999"
        '
        'Lbl_Field_F
        '
        Me.Lbl_Field_F.AutoSize = True
        Me.Lbl_Field_F.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_F.Location = New System.Drawing.Point(3, 6)
        Me.Lbl_Field_F.Name = "Lbl_Field_F"
        Me.Lbl_Field_F.Size = New System.Drawing.Size(12, 12)
        Me.Lbl_Field_F.TabIndex = 119
        Me.Lbl_Field_F.Text = "F"
        '
        'Txt_Field_H
        '
        Me.Txt_Field_H.Location = New System.Drawing.Point(122, 20)
        Me.Txt_Field_H.Multiline = True
        Me.Txt_Field_H.Name = "Txt_Field_H"
        Me.Txt_Field_H.Size = New System.Drawing.Size(80, 35)
        Me.Txt_Field_H.TabIndex = 122
        Me.Txt_Field_H.Text = "012345678901" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999"
        '
        'Lbl_Field_H
        '
        Me.Lbl_Field_H.AutoSize = True
        Me.Lbl_Field_H.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_H.Location = New System.Drawing.Point(120, 6)
        Me.Lbl_Field_H.Name = "Lbl_Field_H"
        Me.Lbl_Field_H.Size = New System.Drawing.Size(13, 12)
        Me.Lbl_Field_H.TabIndex = 121
        Me.Lbl_Field_H.Text = "H"
        '
        'Txt_Field_G
        '
        Me.Txt_Field_G.Location = New System.Drawing.Point(5, 74)
        Me.Txt_Field_G.Multiline = True
        Me.Txt_Field_G.Name = "Txt_Field_G"
        Me.Txt_Field_G.Size = New System.Drawing.Size(111, 44)
        Me.Txt_Field_G.TabIndex = 124
        Me.Txt_Field_G.Text = "0123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999"
        '
        'Lbl_Field_G
        '
        Me.Lbl_Field_G.AutoSize = True
        Me.Lbl_Field_G.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_G.Location = New System.Drawing.Point(3, 59)
        Me.Lbl_Field_G.Name = "Lbl_Field_G"
        Me.Lbl_Field_G.Size = New System.Drawing.Size(13, 12)
        Me.Lbl_Field_G.TabIndex = 123
        Me.Lbl_Field_G.Text = "G"
        '
        'Txt_Field_I
        '
        Me.Txt_Field_I.Location = New System.Drawing.Point(122, 74)
        Me.Txt_Field_I.Multiline = True
        Me.Txt_Field_I.Name = "Txt_Field_I"
        Me.Txt_Field_I.Size = New System.Drawing.Size(32, 44)
        Me.Txt_Field_I.TabIndex = 126
        Me.Txt_Field_I.Text = "0123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999"
        '
        'Lbl_Field_I
        '
        Me.Lbl_Field_I.AutoSize = True
        Me.Lbl_Field_I.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_I.Location = New System.Drawing.Point(120, 59)
        Me.Lbl_Field_I.Name = "Lbl_Field_I"
        Me.Lbl_Field_I.Size = New System.Drawing.Size(8, 12)
        Me.Lbl_Field_I.TabIndex = 125
        Me.Lbl_Field_I.Text = "I"
        '
        'Txt_Field_J
        '
        Me.Txt_Field_J.Location = New System.Drawing.Point(160, 74)
        Me.Txt_Field_J.Multiline = True
        Me.Txt_Field_J.Name = "Txt_Field_J"
        Me.Txt_Field_J.Size = New System.Drawing.Size(32, 44)
        Me.Txt_Field_J.TabIndex = 128
        Me.Txt_Field_J.Text = "0123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999"
        '
        'Lbl_Field_J
        '
        Me.Lbl_Field_J.AutoSize = True
        Me.Lbl_Field_J.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_J.Location = New System.Drawing.Point(160, 59)
        Me.Lbl_Field_J.Name = "Lbl_Field_J"
        Me.Lbl_Field_J.Size = New System.Drawing.Size(12, 12)
        Me.Lbl_Field_J.TabIndex = 127
        Me.Lbl_Field_J.Text = "J"
        '
        'Txt_Field_K
        '
        Me.Txt_Field_K.Location = New System.Drawing.Point(198, 74)
        Me.Txt_Field_K.Multiline = True
        Me.Txt_Field_K.Name = "Txt_Field_K"
        Me.Txt_Field_K.Size = New System.Drawing.Size(32, 44)
        Me.Txt_Field_K.TabIndex = 130
        Me.Txt_Field_K.Text = "0123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999"
        '
        'Lbl_Field_K
        '
        Me.Lbl_Field_K.AutoSize = True
        Me.Lbl_Field_K.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_K.Location = New System.Drawing.Point(198, 59)
        Me.Lbl_Field_K.Name = "Lbl_Field_K"
        Me.Lbl_Field_K.Size = New System.Drawing.Size(12, 12)
        Me.Lbl_Field_K.TabIndex = 129
        Me.Lbl_Field_K.Text = "K"
        '
        'Txt_Field_L
        '
        Me.Txt_Field_L.Location = New System.Drawing.Point(236, 20)
        Me.Txt_Field_L.Multiline = True
        Me.Txt_Field_L.Name = "Txt_Field_L"
        Me.Txt_Field_L.Size = New System.Drawing.Size(143, 67)
        Me.Txt_Field_L.TabIndex = 132
        Me.Txt_Field_L.Text = "0123456789012345678901" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999"
        '
        'Lbl_Field_L
        '
        Me.Lbl_Field_L.AutoSize = True
        Me.Lbl_Field_L.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_L.Location = New System.Drawing.Point(234, 6)
        Me.Lbl_Field_L.Name = "Lbl_Field_L"
        Me.Lbl_Field_L.Size = New System.Drawing.Size(11, 12)
        Me.Lbl_Field_L.TabIndex = 131
        Me.Lbl_Field_L.Text = "L"
        '
        'Txt_TotalSuu
        '
        Me.Txt_TotalSuu.Location = New System.Drawing.Point(501, 3)
        Me.Txt_TotalSuu.MaxLength = 7
        Me.Txt_TotalSuu.Name = "Txt_TotalSuu"
        Me.Txt_TotalSuu.Size = New System.Drawing.Size(50, 19)
        Me.Txt_TotalSuu.TabIndex = 134
        Me.Txt_TotalSuu.Text = "123456.9"
        Me.Txt_TotalSuu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_Total
        '
        Me.Lbl_Total.AutoSize = True
        Me.Lbl_Total.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Total.Location = New System.Drawing.Point(399, 6)
        Me.Lbl_Total.Name = "Lbl_Total"
        Me.Lbl_Total.Size = New System.Drawing.Size(35, 12)
        Me.Lbl_Total.TabIndex = 133
        Me.Lbl_Total.Text = "合計："
        '
        'Txt_TotalTeiseiSuu
        '
        Me.Txt_TotalTeiseiSuu.Location = New System.Drawing.Point(501, 24)
        Me.Txt_TotalTeiseiSuu.MaxLength = 7
        Me.Txt_TotalTeiseiSuu.Name = "Txt_TotalTeiseiSuu"
        Me.Txt_TotalTeiseiSuu.Size = New System.Drawing.Size(50, 19)
        Me.Txt_TotalTeiseiSuu.TabIndex = 136
        Me.Txt_TotalTeiseiSuu.Text = "123456.9"
        Me.Txt_TotalTeiseiSuu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_TotalTeisei
        '
        Me.Lbl_TotalTeisei.AutoSize = True
        Me.Lbl_TotalTeisei.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_TotalTeisei.Location = New System.Drawing.Point(436, 27)
        Me.Lbl_TotalTeisei.Name = "Lbl_TotalTeisei"
        Me.Lbl_TotalTeisei.Size = New System.Drawing.Size(59, 12)
        Me.Lbl_TotalTeisei.TabIndex = 135
        Me.Lbl_TotalTeisei.Text = "訂正合計："
        '
        'Txt_TotalTeiseiGenka
        '
        Me.Txt_TotalTeiseiGenka.Location = New System.Drawing.Point(652, 24)
        Me.Txt_TotalTeiseiGenka.MaxLength = 11
        Me.Txt_TotalTeiseiGenka.Name = "Txt_TotalTeiseiGenka"
        Me.Txt_TotalTeiseiGenka.Size = New System.Drawing.Size(64, 19)
        Me.Txt_TotalTeiseiGenka.TabIndex = 138
        Me.Txt_TotalTeiseiGenka.Text = "1234567890"
        Me.Txt_TotalTeiseiGenka.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TotalGenka
        '
        Me.Txt_TotalGenka.Location = New System.Drawing.Point(652, 3)
        Me.Txt_TotalGenka.MaxLength = 11
        Me.Txt_TotalGenka.Name = "Txt_TotalGenka"
        Me.Txt_TotalGenka.Size = New System.Drawing.Size(64, 19)
        Me.Txt_TotalGenka.TabIndex = 137
        Me.Txt_TotalGenka.Text = "1234567890"
        Me.Txt_TotalGenka.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TotalTeiseiSellPrice
        '
        Me.Txt_TotalTeiseiSellPrice.Location = New System.Drawing.Point(766, 24)
        Me.Txt_TotalTeiseiSellPrice.MaxLength = 11
        Me.Txt_TotalTeiseiSellPrice.Name = "Txt_TotalTeiseiSellPrice"
        Me.Txt_TotalTeiseiSellPrice.Size = New System.Drawing.Size(65, 19)
        Me.Txt_TotalTeiseiSellPrice.TabIndex = 140
        Me.Txt_TotalTeiseiSellPrice.Text = "1234567890"
        Me.Txt_TotalTeiseiSellPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TotalSellPrice
        '
        Me.Txt_TotalSellPrice.Location = New System.Drawing.Point(766, 3)
        Me.Txt_TotalSellPrice.MaxLength = 11
        Me.Txt_TotalSellPrice.Name = "Txt_TotalSellPrice"
        Me.Txt_TotalSellPrice.Size = New System.Drawing.Size(65, 19)
        Me.Txt_TotalSellPrice.TabIndex = 139
        Me.Txt_TotalSellPrice.Text = "1234567890"
        Me.Txt_TotalSellPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_SeikyuDay
        '
        Me.Txt_SeikyuDay.Location = New System.Drawing.Point(758, 99)
        Me.Txt_SeikyuDay.Name = "Txt_SeikyuDay"
        Me.Txt_SeikyuDay.Size = New System.Drawing.Size(73, 19)
        Me.Txt_SeikyuDay.TabIndex = 142
        Me.Txt_SeikyuDay.Text = "9999/99/99"
        '
        'Lbl_SeikyuDay
        '
        Me.Lbl_SeikyuDay.AutoSize = True
        Me.Lbl_SeikyuDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_SeikyuDay.Location = New System.Drawing.Point(705, 102)
        Me.Lbl_SeikyuDay.Name = "Lbl_SeikyuDay"
        Me.Lbl_SeikyuDay.Size = New System.Drawing.Size(47, 12)
        Me.Lbl_SeikyuDay.TabIndex = 141
        Me.Lbl_SeikyuDay.Text = "請求日："
        '
        'Btn_Help_SeikyuDay
        '
        Me.Btn_Help_SeikyuDay.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Help_SeikyuDay.Location = New System.Drawing.Point(833, 99)
        Me.Btn_Help_SeikyuDay.Name = "Btn_Help_SeikyuDay"
        Me.Btn_Help_SeikyuDay.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Help_SeikyuDay.TabIndex = 143
        Me.Btn_Help_SeikyuDay.UseVisualStyleBackColor = True
        '
        'Txt_TotalCaseSuu
        '
        Me.Txt_TotalCaseSuu.Location = New System.Drawing.Point(440, 3)
        Me.Txt_TotalCaseSuu.MaxLength = 5
        Me.Txt_TotalCaseSuu.Name = "Txt_TotalCaseSuu"
        Me.Txt_TotalCaseSuu.Size = New System.Drawing.Size(35, 19)
        Me.Txt_TotalCaseSuu.TabIndex = 144
        Me.Txt_TotalCaseSuu.Text = "12345"
        Me.Txt_TotalCaseSuu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_DataInputLastDay
        '
        Me.Txt_DataInputLastDay.Enabled = False
        Me.Txt_DataInputLastDay.Location = New System.Drawing.Point(476, 251)
        Me.Txt_DataInputLastDay.Name = "Txt_DataInputLastDay"
        Me.Txt_DataInputLastDay.Size = New System.Drawing.Size(21, 19)
        Me.Txt_DataInputLastDay.TabIndex = 148
        Me.Txt_DataInputLastDay.Visible = False
        '
        'Txt_MeisaiID
        '
        Me.Txt_MeisaiID.Enabled = False
        Me.Txt_MeisaiID.Location = New System.Drawing.Point(476, 226)
        Me.Txt_MeisaiID.Name = "Txt_MeisaiID"
        Me.Txt_MeisaiID.Size = New System.Drawing.Size(21, 19)
        Me.Txt_MeisaiID.TabIndex = 147
        Me.Txt_MeisaiID.Visible = False
        '
        'Txt_DenpyouWriteStyle
        '
        Me.Txt_DenpyouWriteStyle.Enabled = False
        Me.Txt_DenpyouWriteStyle.Location = New System.Drawing.Point(446, 251)
        Me.Txt_DenpyouWriteStyle.Name = "Txt_DenpyouWriteStyle"
        Me.Txt_DenpyouWriteStyle.Size = New System.Drawing.Size(24, 19)
        Me.Txt_DenpyouWriteStyle.TabIndex = 146
        Me.Txt_DenpyouWriteStyle.Visible = False
        '
        'Chk_DenpyouPrint
        '
        Me.Chk_DenpyouPrint.Enabled = False
        Me.Chk_DenpyouPrint.Location = New System.Drawing.Point(446, 226)
        Me.Chk_DenpyouPrint.Name = "Chk_DenpyouPrint"
        Me.Chk_DenpyouPrint.Size = New System.Drawing.Size(24, 19)
        Me.Chk_DenpyouPrint.TabIndex = 145
        Me.Chk_DenpyouPrint.Visible = False
        '
        'Txt_TaxBaikaKin1
        '
        Me.Txt_TaxBaikaKin1.Enabled = False
        Me.Txt_TaxBaikaKin1.Location = New System.Drawing.Point(503, 251)
        Me.Txt_TaxBaikaKin1.Name = "Txt_TaxBaikaKin1"
        Me.Txt_TaxBaikaKin1.Size = New System.Drawing.Size(21, 19)
        Me.Txt_TaxBaikaKin1.TabIndex = 150
        Me.Txt_TaxBaikaKin1.Visible = False
        '
        'Txt_TaxGenkaKin1
        '
        Me.Txt_TaxGenkaKin1.Enabled = False
        Me.Txt_TaxGenkaKin1.Location = New System.Drawing.Point(503, 226)
        Me.Txt_TaxGenkaKin1.Name = "Txt_TaxGenkaKin1"
        Me.Txt_TaxGenkaKin1.Size = New System.Drawing.Size(21, 19)
        Me.Txt_TaxGenkaKin1.TabIndex = 149
        Me.Txt_TaxGenkaKin1.Visible = False
        '
        'Txt_TaxBaikaKin3
        '
        Me.Txt_TaxBaikaKin3.Enabled = False
        Me.Txt_TaxBaikaKin3.Location = New System.Drawing.Point(556, 251)
        Me.Txt_TaxBaikaKin3.Name = "Txt_TaxBaikaKin3"
        Me.Txt_TaxBaikaKin3.Size = New System.Drawing.Size(21, 19)
        Me.Txt_TaxBaikaKin3.TabIndex = 154
        Me.Txt_TaxBaikaKin3.Visible = False
        '
        'Txt_TaxGenkaKin3
        '
        Me.Txt_TaxGenkaKin3.Enabled = False
        Me.Txt_TaxGenkaKin3.Location = New System.Drawing.Point(556, 226)
        Me.Txt_TaxGenkaKin3.Name = "Txt_TaxGenkaKin3"
        Me.Txt_TaxGenkaKin3.Size = New System.Drawing.Size(21, 19)
        Me.Txt_TaxGenkaKin3.TabIndex = 153
        Me.Txt_TaxGenkaKin3.Visible = False
        '
        'Txt_TaxBaikaKin2
        '
        Me.Txt_TaxBaikaKin2.Enabled = False
        Me.Txt_TaxBaikaKin2.Location = New System.Drawing.Point(530, 251)
        Me.Txt_TaxBaikaKin2.Name = "Txt_TaxBaikaKin2"
        Me.Txt_TaxBaikaKin2.Size = New System.Drawing.Size(21, 19)
        Me.Txt_TaxBaikaKin2.TabIndex = 152
        Me.Txt_TaxBaikaKin2.Visible = False
        '
        'Txt_TaxGenkaKin2
        '
        Me.Txt_TaxGenkaKin2.Enabled = False
        Me.Txt_TaxGenkaKin2.Location = New System.Drawing.Point(530, 226)
        Me.Txt_TaxGenkaKin2.Name = "Txt_TaxGenkaKin2"
        Me.Txt_TaxGenkaKin2.Size = New System.Drawing.Size(21, 19)
        Me.Txt_TaxGenkaKin2.TabIndex = 151
        Me.Txt_TaxGenkaKin2.Visible = False
        '
        'NSDD_Footer_Turnaround
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Txt_TaxBaikaKin3)
        Me.Controls.Add(Me.Txt_TaxGenkaKin3)
        Me.Controls.Add(Me.Txt_TaxBaikaKin2)
        Me.Controls.Add(Me.Txt_TaxGenkaKin2)
        Me.Controls.Add(Me.Txt_TaxBaikaKin1)
        Me.Controls.Add(Me.Txt_TaxGenkaKin1)
        Me.Controls.Add(Me.Txt_DataInputLastDay)
        Me.Controls.Add(Me.Txt_MeisaiID)
        Me.Controls.Add(Me.Txt_DenpyouWriteStyle)
        Me.Controls.Add(Me.Chk_DenpyouPrint)
        Me.Controls.Add(Me.Txt_TotalCaseSuu)
        Me.Controls.Add(Me.Btn_Help_SeikyuDay)
        Me.Controls.Add(Me.Txt_SeikyuDay)
        Me.Controls.Add(Me.Lbl_SeikyuDay)
        Me.Controls.Add(Me.Txt_TotalTeiseiSellPrice)
        Me.Controls.Add(Me.Txt_TotalSellPrice)
        Me.Controls.Add(Me.Txt_TotalTeiseiGenka)
        Me.Controls.Add(Me.Txt_TotalGenka)
        Me.Controls.Add(Me.Txt_TotalTeiseiSuu)
        Me.Controls.Add(Me.Lbl_TotalTeisei)
        Me.Controls.Add(Me.Txt_TotalSuu)
        Me.Controls.Add(Me.Lbl_Total)
        Me.Controls.Add(Me.Txt_Field_L)
        Me.Controls.Add(Me.Lbl_Field_L)
        Me.Controls.Add(Me.Txt_Field_K)
        Me.Controls.Add(Me.Lbl_Field_K)
        Me.Controls.Add(Me.Txt_Field_J)
        Me.Controls.Add(Me.Lbl_Field_J)
        Me.Controls.Add(Me.Txt_Field_I)
        Me.Controls.Add(Me.Lbl_Field_I)
        Me.Controls.Add(Me.Txt_Field_G)
        Me.Controls.Add(Me.Lbl_Field_G)
        Me.Controls.Add(Me.Txt_Field_H)
        Me.Controls.Add(Me.Lbl_Field_H)
        Me.Controls.Add(Me.Txt_Field_F)
        Me.Controls.Add(Me.Lbl_Field_F)
        Me.Name = "NSDD_Footer_Turnaround"
        Me.Size = New System.Drawing.Size(892, 121)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Txt_Field_F As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_F As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_H As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_H As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_G As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_G As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_I As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_I As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_J As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_J As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_K As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_K As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_L As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_L As System.Windows.Forms.Label
    Friend WithEvents Txt_TotalSuu As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Total As System.Windows.Forms.Label
    Friend WithEvents Txt_TotalTeiseiSuu As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TotalTeisei As System.Windows.Forms.Label
    Friend WithEvents Txt_TotalTeiseiGenka As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TotalGenka As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TotalTeiseiSellPrice As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TotalSellPrice As System.Windows.Forms.TextBox
    Friend WithEvents Txt_SeikyuDay As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_SeikyuDay As System.Windows.Forms.Label
    Friend WithEvents Btn_Help_SeikyuDay As System.Windows.Forms.Button
    Friend WithEvents Txt_TotalCaseSuu As System.Windows.Forms.TextBox
    Friend WithEvents Txt_DataInputLastDay As System.Windows.Forms.TextBox
    Friend WithEvents Txt_MeisaiID As System.Windows.Forms.TextBox
    Friend WithEvents Txt_DenpyouWriteStyle As System.Windows.Forms.TextBox
    Friend WithEvents Chk_DenpyouPrint As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxBaikaKin1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxGenkaKin1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxBaikaKin3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxGenkaKin3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxBaikaKin2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxGenkaKin2 As System.Windows.Forms.TextBox

End Class
