<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NSDD_Head_Turnaround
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デシナーで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Cmb_DenpyouSubKind = New System.Windows.Forms.ComboBox()
        Me.Txt_DenpyouSubKind = New System.Windows.Forms.TextBox()
        Me.Lbl_DenpyouSubKind = New System.Windows.Forms.Label()
        Me.Txt_TorihikisakiCode = New System.Windows.Forms.TextBox()
        Me.Lbl_TorihikisakiCode = New System.Windows.Forms.Label()
        Me.Txt_DenpyoKbn = New System.Windows.Forms.TextBox()
        Me.Lbl_DenpyoKbn = New System.Windows.Forms.Label()
        Me.Txt_BunruiCode = New System.Windows.Forms.TextBox()
        Me.Lbl_BunruiCode = New System.Windows.Forms.Label()
        Me.Txt_ShopCode = New System.Windows.Forms.TextBox()
        Me.Lbl_ShopCode = New System.Windows.Forms.Label()
        Me.Txt_ShopName = New System.Windows.Forms.TextBox()
        Me.Lbl_ShopName = New System.Windows.Forms.Label()
        Me.Txt_SyaName = New System.Windows.Forms.TextBox()
        Me.Lbl_SyaName = New System.Windows.Forms.Label()
        Me.Txt_Day01 = New System.Windows.Forms.TextBox()
        Me.Lbl_Day01 = New System.Windows.Forms.Label()
        Me.Txt_AitesakiDenpyouNo = New System.Windows.Forms.TextBox()
        Me.Lbl_AitesakiDenpyouNo = New System.Windows.Forms.Label()
        Me.Txt_Day02 = New System.Windows.Forms.TextBox()
        Me.Lbl_Day02 = New System.Windows.Forms.Label()
        Me.Txt_Bin = New System.Windows.Forms.TextBox()
        Me.Lbl_Bin = New System.Windows.Forms.Label()
        Me.Txt_Field_A = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_A = New System.Windows.Forms.Label()
        Me.Txt_Field_B = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_B = New System.Windows.Forms.Label()
        Me.Txt_Field_C = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_C = New System.Windows.Forms.Label()
        Me.Txt_Field_D = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_D = New System.Windows.Forms.Label()
        Me.Cmb_TeiseiAri = New System.Windows.Forms.ComboBox()
        Me.Txt_TeiseiAri = New System.Windows.Forms.TextBox()
        Me.Lbl_Teisei = New System.Windows.Forms.Label()
        Me.Lbl_TeiseiAri = New System.Windows.Forms.Label()
        Me.Lbl_TeiseiNothing = New System.Windows.Forms.Label()
        Me.Cmb_TeiseiNothing = New System.Windows.Forms.ComboBox()
        Me.Txt_TeiseiNothing = New System.Windows.Forms.TextBox()
        Me.Txt_JituNouhinDay = New System.Windows.Forms.TextBox()
        Me.Lbl_JituNouhinDay = New System.Windows.Forms.Label()
        Me.Txt_TorihikisakiName = New System.Windows.Forms.TextBox()
        Me.Lbl_TorihikisakiName = New System.Windows.Forms.Label()
        Me.Txt_Field_E = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_E = New System.Windows.Forms.Label()
        Me.Btn_Help_JituNouhinDay = New System.Windows.Forms.Button()
        Me.Btn_Help_Day01 = New System.Windows.Forms.Button()
        Me.Btn_Help_Day02 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Cmb_DenpyouSubKind
        '
        Me.Cmb_DenpyouSubKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_DenpyouSubKind.FormattingEnabled = True
        Me.Cmb_DenpyouSubKind.Location = New System.Drawing.Point(87, 3)
        Me.Cmb_DenpyouSubKind.Name = "Cmb_DenpyouSubKind"
        Me.Cmb_DenpyouSubKind.Size = New System.Drawing.Size(110, 20)
        Me.Cmb_DenpyouSubKind.TabIndex = 102
        '
        'Txt_DenpyouSubKind
        '
        Me.Txt_DenpyouSubKind.Location = New System.Drawing.Point(68, 3)
        Me.Txt_DenpyouSubKind.Name = "Txt_DenpyouSubKind"
        Me.Txt_DenpyouSubKind.Size = New System.Drawing.Size(14, 19)
        Me.Txt_DenpyouSubKind.TabIndex = 101
        Me.Txt_DenpyouSubKind.Text = "9"
        Me.Txt_DenpyouSubKind.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_DenpyouSubKind
        '
        Me.Lbl_DenpyouSubKind.AutoSize = True
        Me.Lbl_DenpyouSubKind.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_DenpyouSubKind.Location = New System.Drawing.Point(3, 7)
        Me.Lbl_DenpyouSubKind.Name = "Lbl_DenpyouSubKind"
        Me.Lbl_DenpyouSubKind.Size = New System.Drawing.Size(59, 12)
        Me.Lbl_DenpyouSubKind.TabIndex = 100
        Me.Lbl_DenpyouSubKind.Text = "伝票種類："
        '
        'Txt_TorihikisakiCode
        '
        Me.Txt_TorihikisakiCode.Location = New System.Drawing.Point(832, 26)
        Me.Txt_TorihikisakiCode.Name = "Txt_TorihikisakiCode"
        Me.Txt_TorihikisakiCode.Size = New System.Drawing.Size(44, 19)
        Me.Txt_TorihikisakiCode.TabIndex = 99
        Me.Txt_TorihikisakiCode.Text = "012345"
        '
        'Lbl_TorihikisakiCode
        '
        Me.Lbl_TorihikisakiCode.AutoSize = True
        Me.Lbl_TorihikisakiCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_TorihikisakiCode.Location = New System.Drawing.Point(752, 29)
        Me.Lbl_TorihikisakiCode.Name = "Lbl_TorihikisakiCode"
        Me.Lbl_TorihikisakiCode.Size = New System.Drawing.Size(74, 12)
        Me.Lbl_TorihikisakiCode.TabIndex = 98
        Me.Lbl_TorihikisakiCode.Text = "取引先コード："
        '
        'Txt_DenpyoKbn
        '
        Me.Txt_DenpyoKbn.Location = New System.Drawing.Point(448, 3)
        Me.Txt_DenpyoKbn.Name = "Txt_DenpyoKbn"
        Me.Txt_DenpyoKbn.Size = New System.Drawing.Size(21, 19)
        Me.Txt_DenpyoKbn.TabIndex = 97
        Me.Txt_DenpyoKbn.Text = "01"
        '
        'Lbl_DenpyoKbn
        '
        Me.Lbl_DenpyoKbn.AutoSize = True
        Me.Lbl_DenpyoKbn.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_DenpyoKbn.Location = New System.Drawing.Point(383, 6)
        Me.Lbl_DenpyoKbn.Name = "Lbl_DenpyoKbn"
        Me.Lbl_DenpyoKbn.Size = New System.Drawing.Size(59, 12)
        Me.Lbl_DenpyoKbn.TabIndex = 96
        Me.Lbl_DenpyoKbn.Text = "伝票区分："
        '
        'Txt_BunruiCode
        '
        Me.Txt_BunruiCode.Location = New System.Drawing.Point(683, 26)
        Me.Txt_BunruiCode.Name = "Txt_BunruiCode"
        Me.Txt_BunruiCode.Size = New System.Drawing.Size(32, 19)
        Me.Txt_BunruiCode.TabIndex = 95
        Me.Txt_BunruiCode.Text = "0123"
        '
        'Lbl_BunruiCode
        '
        Me.Lbl_BunruiCode.AutoSize = True
        Me.Lbl_BunruiCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_BunruiCode.Location = New System.Drawing.Point(615, 29)
        Me.Lbl_BunruiCode.Name = "Lbl_BunruiCode"
        Me.Lbl_BunruiCode.Size = New System.Drawing.Size(62, 12)
        Me.Lbl_BunruiCode.TabIndex = 94
        Me.Lbl_BunruiCode.Text = "分類コード："
        '
        'Txt_ShopCode
        '
        Me.Txt_ShopCode.Location = New System.Drawing.Point(504, 26)
        Me.Txt_ShopCode.Name = "Txt_ShopCode"
        Me.Txt_ShopCode.Size = New System.Drawing.Size(80, 19)
        Me.Txt_ShopCode.TabIndex = 93
        Me.Txt_ShopCode.Text = "012345678901"
        '
        'Lbl_ShopCode
        '
        Me.Lbl_ShopCode.AutoSize = True
        Me.Lbl_ShopCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_ShopCode.Location = New System.Drawing.Point(448, 29)
        Me.Lbl_ShopCode.Name = "Lbl_ShopCode"
        Me.Lbl_ShopCode.Size = New System.Drawing.Size(50, 12)
        Me.Lbl_ShopCode.TabIndex = 92
        Me.Lbl_ShopCode.Text = "店コード："
        '
        'Txt_ShopName
        '
        Me.Txt_ShopName.Location = New System.Drawing.Point(262, 26)
        Me.Txt_ShopName.Name = "Txt_ShopName"
        Me.Txt_ShopName.Size = New System.Drawing.Size(130, 19)
        Me.Txt_ShopName.TabIndex = 91
        Me.Txt_ShopName.Text = "01234567890123467890"
        '
        'Lbl_ShopName
        '
        Me.Lbl_ShopName.AutoSize = True
        Me.Lbl_ShopName.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_ShopName.Location = New System.Drawing.Point(221, 29)
        Me.Lbl_ShopName.Name = "Lbl_ShopName"
        Me.Lbl_ShopName.Size = New System.Drawing.Size(35, 12)
        Me.Lbl_ShopName.TabIndex = 90
        Me.Lbl_ShopName.Text = "店名："
        '
        'Txt_SyaName
        '
        Me.Txt_SyaName.Location = New System.Drawing.Point(44, 26)
        Me.Txt_SyaName.Name = "Txt_SyaName"
        Me.Txt_SyaName.Size = New System.Drawing.Size(130, 19)
        Me.Txt_SyaName.TabIndex = 89
        Me.Txt_SyaName.Text = "01234567890123467890"
        '
        'Lbl_SyaName
        '
        Me.Lbl_SyaName.AutoSize = True
        Me.Lbl_SyaName.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_SyaName.Location = New System.Drawing.Point(3, 29)
        Me.Lbl_SyaName.Name = "Lbl_SyaName"
        Me.Lbl_SyaName.Size = New System.Drawing.Size(35, 12)
        Me.Lbl_SyaName.TabIndex = 88
        Me.Lbl_SyaName.Text = "社名："
        '
        'Txt_Day01
        '
        Me.Txt_Day01.Location = New System.Drawing.Point(546, 3)
        Me.Txt_Day01.Name = "Txt_Day01"
        Me.Txt_Day01.Size = New System.Drawing.Size(67, 19)
        Me.Txt_Day01.TabIndex = 130
        Me.Txt_Day01.Text = "9999/99/99"
        '
        'Lbl_Day01
        '
        Me.Lbl_Day01.AutoSize = True
        Me.Lbl_Day01.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Day01.Location = New System.Drawing.Point(493, 7)
        Me.Lbl_Day01.Name = "Lbl_Day01"
        Me.Lbl_Day01.Size = New System.Drawing.Size(47, 12)
        Me.Lbl_Day01.TabIndex = 129
        Me.Lbl_Day01.Text = "発注日："
        '
        'Txt_AitesakiDenpyouNo
        '
        Me.Txt_AitesakiDenpyouNo.Location = New System.Drawing.Point(286, 3)
        Me.Txt_AitesakiDenpyouNo.Name = "Txt_AitesakiDenpyouNo"
        Me.Txt_AitesakiDenpyouNo.Size = New System.Drawing.Size(73, 19)
        Me.Txt_AitesakiDenpyouNo.TabIndex = 128
        Me.Txt_AitesakiDenpyouNo.Text = "01234567890"
        '
        'Lbl_AitesakiDenpyouNo
        '
        Me.Lbl_AitesakiDenpyouNo.AutoSize = True
        Me.Lbl_AitesakiDenpyouNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_AitesakiDenpyouNo.Location = New System.Drawing.Point(221, 7)
        Me.Lbl_AitesakiDenpyouNo.Name = "Lbl_AitesakiDenpyouNo"
        Me.Lbl_AitesakiDenpyouNo.Size = New System.Drawing.Size(59, 12)
        Me.Lbl_AitesakiDenpyouNo.TabIndex = 127
        Me.Lbl_AitesakiDenpyouNo.Text = "伝票番号："
        '
        'Txt_Day02
        '
        Me.Txt_Day02.Location = New System.Drawing.Point(709, 3)
        Me.Txt_Day02.Name = "Txt_Day02"
        Me.Txt_Day02.Size = New System.Drawing.Size(67, 19)
        Me.Txt_Day02.TabIndex = 132
        Me.Txt_Day02.Text = "9999/99/99"
        '
        'Lbl_Day02
        '
        Me.Lbl_Day02.AutoSize = True
        Me.Lbl_Day02.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Day02.Location = New System.Drawing.Point(656, 7)
        Me.Lbl_Day02.Name = "Lbl_Day02"
        Me.Lbl_Day02.Size = New System.Drawing.Size(47, 12)
        Me.Lbl_Day02.TabIndex = 131
        Me.Lbl_Day02.Text = "納品日："
        '
        'Txt_Bin
        '
        Me.Txt_Bin.Location = New System.Drawing.Point(850, 3)
        Me.Txt_Bin.Name = "Txt_Bin"
        Me.Txt_Bin.Size = New System.Drawing.Size(26, 19)
        Me.Txt_Bin.TabIndex = 134
        Me.Txt_Bin.Text = "012"
        '
        'Lbl_Bin
        '
        Me.Lbl_Bin.AutoSize = True
        Me.Lbl_Bin.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Bin.Location = New System.Drawing.Point(821, 7)
        Me.Lbl_Bin.Name = "Lbl_Bin"
        Me.Lbl_Bin.Size = New System.Drawing.Size(23, 12)
        Me.Lbl_Bin.TabIndex = 133
        Me.Lbl_Bin.Text = "便："
        '
        'Txt_Field_A
        '
        Me.Txt_Field_A.Location = New System.Drawing.Point(5, 62)
        Me.Txt_Field_A.Multiline = True
        Me.Txt_Field_A.Name = "Txt_Field_A"
        Me.Txt_Field_A.Size = New System.Drawing.Size(36, 45)
        Me.Txt_Field_A.TabIndex = 136
        Me.Txt_Field_A.Text = "0123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999"
        '
        'Lbl_Field_A
        '
        Me.Lbl_Field_A.AutoSize = True
        Me.Lbl_Field_A.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_A.Location = New System.Drawing.Point(3, 47)
        Me.Lbl_Field_A.Name = "Lbl_Field_A"
        Me.Lbl_Field_A.Size = New System.Drawing.Size(13, 12)
        Me.Lbl_Field_A.TabIndex = 135
        Me.Lbl_Field_A.Text = "A"
        '
        'Txt_Field_B
        '
        Me.Txt_Field_B.Location = New System.Drawing.Point(61, 62)
        Me.Txt_Field_B.Multiline = True
        Me.Txt_Field_B.Name = "Txt_Field_B"
        Me.Txt_Field_B.Size = New System.Drawing.Size(36, 45)
        Me.Txt_Field_B.TabIndex = 138
        Me.Txt_Field_B.Text = "0123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999"
        '
        'Lbl_Field_B
        '
        Me.Lbl_Field_B.AutoSize = True
        Me.Lbl_Field_B.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_B.Location = New System.Drawing.Point(59, 47)
        Me.Lbl_Field_B.Name = "Lbl_Field_B"
        Me.Lbl_Field_B.Size = New System.Drawing.Size(13, 12)
        Me.Lbl_Field_B.TabIndex = 137
        Me.Lbl_Field_B.Text = "B"
        '
        'Txt_Field_C
        '
        Me.Txt_Field_C.Location = New System.Drawing.Point(117, 62)
        Me.Txt_Field_C.Multiline = True
        Me.Txt_Field_C.Name = "Txt_Field_C"
        Me.Txt_Field_C.Size = New System.Drawing.Size(36, 45)
        Me.Txt_Field_C.TabIndex = 140
        Me.Txt_Field_C.Text = "0123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999"
        '
        'Lbl_Field_C
        '
        Me.Lbl_Field_C.AutoSize = True
        Me.Lbl_Field_C.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_C.Location = New System.Drawing.Point(115, 47)
        Me.Lbl_Field_C.Name = "Lbl_Field_C"
        Me.Lbl_Field_C.Size = New System.Drawing.Size(13, 12)
        Me.Lbl_Field_C.TabIndex = 139
        Me.Lbl_Field_C.Text = "C"
        '
        'Txt_Field_D
        '
        Me.Txt_Field_D.Location = New System.Drawing.Point(173, 62)
        Me.Txt_Field_D.Multiline = True
        Me.Txt_Field_D.Name = "Txt_Field_D"
        Me.Txt_Field_D.Size = New System.Drawing.Size(191, 45)
        Me.Txt_Field_D.TabIndex = 142
        Me.Txt_Field_D.Text = "012345678901234567890123456789" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999"
        '
        'Lbl_Field_D
        '
        Me.Lbl_Field_D.AutoSize = True
        Me.Lbl_Field_D.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_D.Location = New System.Drawing.Point(171, 47)
        Me.Lbl_Field_D.Name = "Lbl_Field_D"
        Me.Lbl_Field_D.Size = New System.Drawing.Size(13, 12)
        Me.Lbl_Field_D.TabIndex = 141
        Me.Lbl_Field_D.Text = "D"
        '
        'Cmb_TeiseiAri
        '
        Me.Cmb_TeiseiAri.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_TeiseiAri.FormattingEnabled = True
        Me.Cmb_TeiseiAri.Location = New System.Drawing.Point(433, 62)
        Me.Cmb_TeiseiAri.Name = "Cmb_TeiseiAri"
        Me.Cmb_TeiseiAri.Size = New System.Drawing.Size(48, 20)
        Me.Cmb_TeiseiAri.TabIndex = 145
        '
        'Txt_TeiseiAri
        '
        Me.Txt_TeiseiAri.Location = New System.Drawing.Point(413, 62)
        Me.Txt_TeiseiAri.Name = "Txt_TeiseiAri"
        Me.Txt_TeiseiAri.Size = New System.Drawing.Size(14, 19)
        Me.Txt_TeiseiAri.TabIndex = 144
        Me.Txt_TeiseiAri.Text = "9"
        Me.Txt_TeiseiAri.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_Teisei
        '
        Me.Lbl_Teisei.AutoSize = True
        Me.Lbl_Teisei.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Teisei.Location = New System.Drawing.Point(384, 46)
        Me.Lbl_Teisei.Name = "Lbl_Teisei"
        Me.Lbl_Teisei.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_Teisei.TabIndex = 143
        Me.Lbl_Teisei.Text = "訂正区分"
        '
        'Lbl_TeiseiAri
        '
        Me.Lbl_TeiseiAri.AutoSize = True
        Me.Lbl_TeiseiAri.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_TeiseiAri.Location = New System.Drawing.Point(384, 66)
        Me.Lbl_TeiseiAri.Name = "Lbl_TeiseiAri"
        Me.Lbl_TeiseiAri.Size = New System.Drawing.Size(23, 12)
        Me.Lbl_TeiseiAri.TabIndex = 146
        Me.Lbl_TeiseiAri.Text = "有："
        '
        'Lbl_TeiseiNothing
        '
        Me.Lbl_TeiseiNothing.AutoSize = True
        Me.Lbl_TeiseiNothing.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_TeiseiNothing.Location = New System.Drawing.Point(384, 86)
        Me.Lbl_TeiseiNothing.Name = "Lbl_TeiseiNothing"
        Me.Lbl_TeiseiNothing.Size = New System.Drawing.Size(23, 12)
        Me.Lbl_TeiseiNothing.TabIndex = 149
        Me.Lbl_TeiseiNothing.Text = "無："
        '
        'Cmb_TeiseiNothing
        '
        Me.Cmb_TeiseiNothing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_TeiseiNothing.FormattingEnabled = True
        Me.Cmb_TeiseiNothing.Location = New System.Drawing.Point(433, 83)
        Me.Cmb_TeiseiNothing.Name = "Cmb_TeiseiNothing"
        Me.Cmb_TeiseiNothing.Size = New System.Drawing.Size(48, 20)
        Me.Cmb_TeiseiNothing.TabIndex = 148
        '
        'Txt_TeiseiNothing
        '
        Me.Txt_TeiseiNothing.Location = New System.Drawing.Point(413, 83)
        Me.Txt_TeiseiNothing.Name = "Txt_TeiseiNothing"
        Me.Txt_TeiseiNothing.Size = New System.Drawing.Size(14, 19)
        Me.Txt_TeiseiNothing.TabIndex = 147
        Me.Txt_TeiseiNothing.Text = "9"
        Me.Txt_TeiseiNothing.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_JituNouhinDay
        '
        Me.Txt_JituNouhinDay.Location = New System.Drawing.Point(501, 63)
        Me.Txt_JituNouhinDay.Name = "Txt_JituNouhinDay"
        Me.Txt_JituNouhinDay.Size = New System.Drawing.Size(67, 19)
        Me.Txt_JituNouhinDay.TabIndex = 151
        Me.Txt_JituNouhinDay.Text = "9999/99/99"
        '
        'Lbl_JituNouhinDay
        '
        Me.Lbl_JituNouhinDay.AutoSize = True
        Me.Lbl_JituNouhinDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_JituNouhinDay.Location = New System.Drawing.Point(499, 47)
        Me.Lbl_JituNouhinDay.Name = "Lbl_JituNouhinDay"
        Me.Lbl_JituNouhinDay.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_JituNouhinDay.TabIndex = 150
        Me.Lbl_JituNouhinDay.Text = "実納品日"
        '
        'Txt_TorihikisakiName
        '
        Me.Txt_TorihikisakiName.Location = New System.Drawing.Point(607, 62)
        Me.Txt_TorihikisakiName.Multiline = True
        Me.Txt_TorihikisakiName.Name = "Txt_TorihikisakiName"
        Me.Txt_TorihikisakiName.Size = New System.Drawing.Size(130, 45)
        Me.Txt_TorihikisakiName.TabIndex = 153
        Me.Txt_TorihikisakiName.Text = "01234567890123456789" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999"
        '
        'Lbl_TorihikisakiName
        '
        Me.Lbl_TorihikisakiName.AutoSize = True
        Me.Lbl_TorihikisakiName.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_TorihikisakiName.Location = New System.Drawing.Point(605, 47)
        Me.Lbl_TorihikisakiName.Name = "Lbl_TorihikisakiName"
        Me.Lbl_TorihikisakiName.Size = New System.Drawing.Size(53, 12)
        Me.Lbl_TorihikisakiName.TabIndex = 152
        Me.Lbl_TorihikisakiName.Text = "取引先名"
        '
        'Txt_Field_E
        '
        Me.Txt_Field_E.Location = New System.Drawing.Point(760, 62)
        Me.Txt_Field_E.Multiline = True
        Me.Txt_Field_E.Name = "Txt_Field_E"
        Me.Txt_Field_E.Size = New System.Drawing.Size(116, 45)
        Me.Txt_Field_E.TabIndex = 155
        Me.Txt_Field_E.Text = "01234567890123456" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999"
        '
        'Lbl_Field_E
        '
        Me.Lbl_Field_E.AutoSize = True
        Me.Lbl_Field_E.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_E.Location = New System.Drawing.Point(758, 47)
        Me.Lbl_Field_E.Name = "Lbl_Field_E"
        Me.Lbl_Field_E.Size = New System.Drawing.Size(12, 12)
        Me.Lbl_Field_E.TabIndex = 154
        Me.Lbl_Field_E.Text = "E"
        '
        'Btn_Help_JituNouhinDay
        '
        Me.Btn_Help_JituNouhinDay.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Help_JituNouhinDay.Location = New System.Drawing.Point(570, 63)
        Me.Btn_Help_JituNouhinDay.Name = "Btn_Help_JituNouhinDay"
        Me.Btn_Help_JituNouhinDay.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Help_JituNouhinDay.TabIndex = 156
        Me.Btn_Help_JituNouhinDay.UseVisualStyleBackColor = True
        '
        'Btn_Help_Day01
        '
        Me.Btn_Help_Day01.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Help_Day01.Location = New System.Drawing.Point(615, 3)
        Me.Btn_Help_Day01.Name = "Btn_Help_Day01"
        Me.Btn_Help_Day01.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Help_Day01.TabIndex = 157
        Me.Btn_Help_Day01.UseVisualStyleBackColor = True
        '
        'Btn_Help_Day02
        '
        Me.Btn_Help_Day02.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Help_Day02.Location = New System.Drawing.Point(778, 3)
        Me.Btn_Help_Day02.Name = "Btn_Help_Day02"
        Me.Btn_Help_Day02.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Help_Day02.TabIndex = 158
        Me.Btn_Help_Day02.UseVisualStyleBackColor = True
        '
        'FENVOVO_Head_Turnaround
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Btn_Help_Day02)
        Me.Controls.Add(Me.Btn_Help_Day01)
        Me.Controls.Add(Me.Btn_Help_JituNouhinDay)
        Me.Controls.Add(Me.Txt_Field_E)
        Me.Controls.Add(Me.Lbl_Field_E)
        Me.Controls.Add(Me.Txt_TorihikisakiName)
        Me.Controls.Add(Me.Lbl_TorihikisakiName)
        Me.Controls.Add(Me.Txt_JituNouhinDay)
        Me.Controls.Add(Me.Lbl_JituNouhinDay)
        Me.Controls.Add(Me.Lbl_TeiseiNothing)
        Me.Controls.Add(Me.Cmb_TeiseiNothing)
        Me.Controls.Add(Me.Txt_TeiseiNothing)
        Me.Controls.Add(Me.Lbl_TeiseiAri)
        Me.Controls.Add(Me.Cmb_TeiseiAri)
        Me.Controls.Add(Me.Txt_TeiseiAri)
        Me.Controls.Add(Me.Lbl_Teisei)
        Me.Controls.Add(Me.Txt_Field_D)
        Me.Controls.Add(Me.Lbl_Field_D)
        Me.Controls.Add(Me.Txt_Field_C)
        Me.Controls.Add(Me.Lbl_Field_C)
        Me.Controls.Add(Me.Txt_Field_B)
        Me.Controls.Add(Me.Lbl_Field_B)
        Me.Controls.Add(Me.Txt_Field_A)
        Me.Controls.Add(Me.Lbl_Field_A)
        Me.Controls.Add(Me.Txt_Bin)
        Me.Controls.Add(Me.Lbl_Bin)
        Me.Controls.Add(Me.Txt_Day02)
        Me.Controls.Add(Me.Lbl_Day02)
        Me.Controls.Add(Me.Txt_Day01)
        Me.Controls.Add(Me.Lbl_Day01)
        Me.Controls.Add(Me.Txt_AitesakiDenpyouNo)
        Me.Controls.Add(Me.Lbl_AitesakiDenpyouNo)
        Me.Controls.Add(Me.Cmb_DenpyouSubKind)
        Me.Controls.Add(Me.Txt_DenpyouSubKind)
        Me.Controls.Add(Me.Lbl_DenpyouSubKind)
        Me.Controls.Add(Me.Txt_TorihikisakiCode)
        Me.Controls.Add(Me.Lbl_TorihikisakiCode)
        Me.Controls.Add(Me.Txt_DenpyoKbn)
        Me.Controls.Add(Me.Lbl_DenpyoKbn)
        Me.Controls.Add(Me.Txt_BunruiCode)
        Me.Controls.Add(Me.Lbl_BunruiCode)
        Me.Controls.Add(Me.Txt_ShopCode)
        Me.Controls.Add(Me.Lbl_ShopCode)
        Me.Controls.Add(Me.Txt_ShopName)
        Me.Controls.Add(Me.Lbl_ShopName)
        Me.Controls.Add(Me.Txt_SyaName)
        Me.Controls.Add(Me.Lbl_SyaName)
        Me.Name = "FENVOVO_Head_Turnaround"
        Me.Size = New System.Drawing.Size(892, 110)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Cmb_DenpyouSubKind As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_DenpyouSubKind As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_DenpyouSubKind As System.Windows.Forms.Label
    Friend WithEvents Txt_TorihikisakiCode As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TorihikisakiCode As System.Windows.Forms.Label
    Friend WithEvents Txt_DenpyoKbn As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_DenpyoKbn As System.Windows.Forms.Label
    Friend WithEvents Txt_BunruiCode As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_BunruiCode As System.Windows.Forms.Label
    Friend WithEvents Txt_ShopCode As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_ShopCode As System.Windows.Forms.Label
    Friend WithEvents Txt_ShopName As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_ShopName As System.Windows.Forms.Label
    Friend WithEvents Txt_SyaName As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_SyaName As System.Windows.Forms.Label
    Friend WithEvents Txt_Day01 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Day01 As System.Windows.Forms.Label
    Friend WithEvents Txt_AitesakiDenpyouNo As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_AitesakiDenpyouNo As System.Windows.Forms.Label
    Friend WithEvents Txt_Day02 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Day02 As System.Windows.Forms.Label
    Friend WithEvents Txt_Bin As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Bin As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_A As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_A As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_B As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_B As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_C As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_C As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_D As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_D As System.Windows.Forms.Label
    Friend WithEvents Cmb_TeiseiAri As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_TeiseiAri As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Teisei As System.Windows.Forms.Label
    Friend WithEvents Lbl_TeiseiAri As System.Windows.Forms.Label
    Friend WithEvents Lbl_TeiseiNothing As System.Windows.Forms.Label
    Friend WithEvents Cmb_TeiseiNothing As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_TeiseiNothing As System.Windows.Forms.TextBox
    Friend WithEvents Txt_JituNouhinDay As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_JituNouhinDay As System.Windows.Forms.Label
    Friend WithEvents Txt_TorihikisakiName As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TorihikisakiName As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_E As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_E As System.Windows.Forms.Label
    Friend WithEvents Btn_Help_JituNouhinDay As System.Windows.Forms.Button
    Friend WithEvents Btn_Help_Day01 As System.Windows.Forms.Button
    Friend WithEvents Btn_Help_Day02 As System.Windows.Forms.Button

End Class
