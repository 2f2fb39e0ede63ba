<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class NSDC_Turnaround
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Txt_SyaName = New System.Windows.Forms.TextBox()
        Me.Lbl_SyaName = New System.Windows.Forms.Label()
        Me.Txt_TenName = New System.Windows.Forms.TextBox()
        Me.Lbl_TenName = New System.Windows.Forms.Label()
        Me.Txt_MiseCode = New System.Windows.Forms.TextBox()
        Me.Lbl_MiseCode = New System.Windows.Forms.Label()
        Me.Txt_BunruiCode = New System.Windows.Forms.TextBox()
        Me.Lbl_BunruiCode = New System.Windows.Forms.Label()
        Me.Txt_DKbn = New System.Windows.Forms.TextBox()
        Me.Lbl_DKbn = New System.Windows.Forms.Label()
        Me.Txt_TCode = New System.Windows.Forms.TextBox()
        Me.Lbl_TCode = New System.Windows.Forms.Label()
        Me.Txt_Denpyou_Style = New System.Windows.Forms.TextBox()
        Me.Lbl_Denpyou_Style = New System.Windows.Forms.Label()
        Me.Cmb_Denpyou_Style = New System.Windows.Forms.ComboBox()
        Me.Txt_DataInputLastDay = New System.Windows.Forms.TextBox()
        Me.Txt_UseKind = New System.Windows.Forms.TextBox()
        Me.Txt_Memo = New System.Windows.Forms.TextBox()
        Me.Txt_No = New System.Windows.Forms.TextBox()
        Me.Txt_LinkDataParentID = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_A = New System.Windows.Forms.Label()
        Me.Txt_Field_A = New System.Windows.Forms.TextBox()
        Me.Txt_Field_B = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_B = New System.Windows.Forms.Label()
        Me.Txt_Field_C = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_C = New System.Windows.Forms.Label()
        Me.Txt_Field_D = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_D = New System.Windows.Forms.Label()
        Me.Txt_Field_E = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_E = New System.Windows.Forms.Label()
        Me.Txt_Field_F = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_F = New System.Windows.Forms.Label()
        Me.Txt_Field_G = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_G = New System.Windows.Forms.Label()
        Me.Txt_Field_H = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_H = New System.Windows.Forms.Label()
        Me.Txt_Field_I = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_I = New System.Windows.Forms.Label()
        Me.Txt_Field_J = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_J = New System.Windows.Forms.Label()
        Me.Txt_Field_K = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_K = New System.Windows.Forms.Label()
        Me.Txt_Field_L = New System.Windows.Forms.TextBox()
        Me.Lbl_Field_L = New System.Windows.Forms.Label()
        Me.Txt_TName = New System.Windows.Forms.TextBox()
        Me.Lbl_TName = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Txt_SyaName
        '
        Me.Txt_SyaName.Location = New System.Drawing.Point(104, 6)
        Me.Txt_SyaName.Name = "Txt_SyaName"
        Me.Txt_SyaName.Size = New System.Drawing.Size(130, 19)
        Me.Txt_SyaName.TabIndex = 74
        Me.Txt_SyaName.Text = "01234567890123467890"
        '
        'Lbl_SyaName
        '
        Me.Lbl_SyaName.AutoSize = True
        Me.Lbl_SyaName.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_SyaName.Location = New System.Drawing.Point(8, 9)
        Me.Lbl_SyaName.Name = "Lbl_SyaName"
        Me.Lbl_SyaName.Size = New System.Drawing.Size(51, 12)
        Me.Lbl_SyaName.TabIndex = 73
        Me.Lbl_SyaName.Text = "社名(&D)："
        '
        'Txt_TenName
        '
        Me.Txt_TenName.Location = New System.Drawing.Point(104, 31)
        Me.Txt_TenName.Name = "Txt_TenName"
        Me.Txt_TenName.Size = New System.Drawing.Size(130, 19)
        Me.Txt_TenName.TabIndex = 76
        Me.Txt_TenName.Text = "01234567890123467890"
        '
        'Lbl_TenName
        '
        Me.Lbl_TenName.AutoSize = True
        Me.Lbl_TenName.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_TenName.Location = New System.Drawing.Point(8, 34)
        Me.Lbl_TenName.Name = "Lbl_TenName"
        Me.Lbl_TenName.Size = New System.Drawing.Size(50, 12)
        Me.Lbl_TenName.TabIndex = 75
        Me.Lbl_TenName.Text = "店名(&E)："
        '
        'Txt_MiseCode
        '
        Me.Txt_MiseCode.Location = New System.Drawing.Point(104, 56)
        Me.Txt_MiseCode.Name = "Txt_MiseCode"
        Me.Txt_MiseCode.Size = New System.Drawing.Size(80, 19)
        Me.Txt_MiseCode.TabIndex = 78
        Me.Txt_MiseCode.Text = "012345678901"
        '
        'Lbl_MiseCode
        '
        Me.Lbl_MiseCode.AutoSize = True
        Me.Lbl_MiseCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_MiseCode.Location = New System.Drawing.Point(8, 59)
        Me.Lbl_MiseCode.Name = "Lbl_MiseCode"
        Me.Lbl_MiseCode.Size = New System.Drawing.Size(66, 12)
        Me.Lbl_MiseCode.TabIndex = 77
        Me.Lbl_MiseCode.Text = "店コード(&G)："
        '
        'Txt_BunruiCode
        '
        Me.Txt_BunruiCode.Location = New System.Drawing.Point(104, 81)
        Me.Txt_BunruiCode.Name = "Txt_BunruiCode"
        Me.Txt_BunruiCode.Size = New System.Drawing.Size(32, 19)
        Me.Txt_BunruiCode.TabIndex = 80
        Me.Txt_BunruiCode.Text = "0123"
        '
        'Lbl_BunruiCode
        '
        Me.Lbl_BunruiCode.AutoSize = True
        Me.Lbl_BunruiCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_BunruiCode.Location = New System.Drawing.Point(8, 84)
        Me.Lbl_BunruiCode.Name = "Lbl_BunruiCode"
        Me.Lbl_BunruiCode.Size = New System.Drawing.Size(73, 12)
        Me.Lbl_BunruiCode.TabIndex = 79
        Me.Lbl_BunruiCode.Text = "分類コード(&I)："
        '
        'Txt_DKbn
        '
        Me.Txt_DKbn.Location = New System.Drawing.Point(104, 106)
        Me.Txt_DKbn.Name = "Txt_DKbn"
        Me.Txt_DKbn.Size = New System.Drawing.Size(21, 19)
        Me.Txt_DKbn.TabIndex = 82
        Me.Txt_DKbn.Text = "01"
        '
        'Lbl_DKbn
        '
        Me.Lbl_DKbn.AutoSize = True
        Me.Lbl_DKbn.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_DKbn.Location = New System.Drawing.Point(8, 109)
        Me.Lbl_DKbn.Name = "Lbl_DKbn"
        Me.Lbl_DKbn.Size = New System.Drawing.Size(74, 12)
        Me.Lbl_DKbn.TabIndex = 81
        Me.Lbl_DKbn.Text = "伝票区分(&J)："
        '
        'Txt_TCode
        '
        Me.Txt_TCode.Location = New System.Drawing.Point(104, 131)
        Me.Txt_TCode.Name = "Txt_TCode"
        Me.Txt_TCode.Size = New System.Drawing.Size(44, 19)
        Me.Txt_TCode.TabIndex = 84
        Me.Txt_TCode.Text = "012345"
        '
        'Lbl_TCode
        '
        Me.Lbl_TCode.AutoSize = True
        Me.Lbl_TCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_TCode.Location = New System.Drawing.Point(8, 134)
        Me.Lbl_TCode.Name = "Lbl_TCode"
        Me.Lbl_TCode.Size = New System.Drawing.Size(89, 12)
        Me.Lbl_TCode.TabIndex = 83
        Me.Lbl_TCode.Text = "取引先コード(&K)："
        '
        'Txt_Denpyou_Style
        '
        Me.Txt_Denpyou_Style.Location = New System.Drawing.Point(104, 156)
        Me.Txt_Denpyou_Style.Name = "Txt_Denpyou_Style"
        Me.Txt_Denpyou_Style.Size = New System.Drawing.Size(14, 19)
        Me.Txt_Denpyou_Style.TabIndex = 86
        Me.Txt_Denpyou_Style.Text = "9"
        Me.Txt_Denpyou_Style.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_Denpyou_Style
        '
        Me.Lbl_Denpyou_Style.AutoSize = True
        Me.Lbl_Denpyou_Style.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Denpyou_Style.Location = New System.Drawing.Point(8, 159)
        Me.Lbl_Denpyou_Style.Name = "Lbl_Denpyou_Style"
        Me.Lbl_Denpyou_Style.Size = New System.Drawing.Size(73, 12)
        Me.Lbl_Denpyou_Style.TabIndex = 85
        Me.Lbl_Denpyou_Style.Text = "伝票種類(&L)："
        '
        'Cmb_Denpyou_Style
        '
        Me.Cmb_Denpyou_Style.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Denpyou_Style.FormattingEnabled = True
        Me.Cmb_Denpyou_Style.Location = New System.Drawing.Point(124, 156)
        Me.Cmb_Denpyou_Style.Name = "Cmb_Denpyou_Style"
        Me.Cmb_Denpyou_Style.Size = New System.Drawing.Size(110, 20)
        Me.Cmb_Denpyou_Style.TabIndex = 87
        '
        'Txt_DataInputLastDay
        '
        Me.Txt_DataInputLastDay.Enabled = False
        Me.Txt_DataInputLastDay.Location = New System.Drawing.Point(181, 102)
        Me.Txt_DataInputLastDay.Name = "Txt_DataInputLastDay"
        Me.Txt_DataInputLastDay.Size = New System.Drawing.Size(33, 19)
        Me.Txt_DataInputLastDay.TabIndex = 92
        Me.Txt_DataInputLastDay.Text = "9999"
        Me.Txt_DataInputLastDay.Visible = False
        '
        'Txt_UseKind
        '
        Me.Txt_UseKind.Enabled = False
        Me.Txt_UseKind.Location = New System.Drawing.Point(151, 102)
        Me.Txt_UseKind.Name = "Txt_UseKind"
        Me.Txt_UseKind.Size = New System.Drawing.Size(33, 19)
        Me.Txt_UseKind.TabIndex = 91
        Me.Txt_UseKind.Text = "9999"
        Me.Txt_UseKind.Visible = False
        '
        'Txt_Memo
        '
        Me.Txt_Memo.Enabled = False
        Me.Txt_Memo.Location = New System.Drawing.Point(181, 84)
        Me.Txt_Memo.Name = "Txt_Memo"
        Me.Txt_Memo.Size = New System.Drawing.Size(33, 19)
        Me.Txt_Memo.TabIndex = 90
        Me.Txt_Memo.Text = "9999"
        Me.Txt_Memo.Visible = False
        '
        'Txt_No
        '
        Me.Txt_No.Enabled = False
        Me.Txt_No.Location = New System.Drawing.Point(151, 84)
        Me.Txt_No.Name = "Txt_No"
        Me.Txt_No.Size = New System.Drawing.Size(33, 19)
        Me.Txt_No.TabIndex = 89
        Me.Txt_No.Text = "9999"
        Me.Txt_No.Visible = False
        '
        'Txt_LinkDataParentID
        '
        Me.Txt_LinkDataParentID.Enabled = False
        Me.Txt_LinkDataParentID.Location = New System.Drawing.Point(181, 127)
        Me.Txt_LinkDataParentID.Name = "Txt_LinkDataParentID"
        Me.Txt_LinkDataParentID.Size = New System.Drawing.Size(33, 19)
        Me.Txt_LinkDataParentID.TabIndex = 93
        Me.Txt_LinkDataParentID.Text = "9999"
        Me.Txt_LinkDataParentID.Visible = False
        '
        'Lbl_Field_A
        '
        Me.Lbl_Field_A.AutoSize = True
        Me.Lbl_Field_A.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_A.Location = New System.Drawing.Point(9, 187)
        Me.Lbl_Field_A.Name = "Lbl_Field_A"
        Me.Lbl_Field_A.Size = New System.Drawing.Size(48, 12)
        Me.Lbl_Field_A.TabIndex = 94
        Me.Lbl_Field_A.Text = "A欄(&M)："
        '
        'Txt_Field_A
        '
        Me.Txt_Field_A.Location = New System.Drawing.Point(104, 184)
        Me.Txt_Field_A.Multiline = True
        Me.Txt_Field_A.Name = "Txt_Field_A"
        Me.Txt_Field_A.Size = New System.Drawing.Size(32, 43)
        Me.Txt_Field_A.TabIndex = 95
        Me.Txt_Field_A.Text = "0123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999"
        '
        'Txt_Field_B
        '
        Me.Txt_Field_B.Location = New System.Drawing.Point(197, 184)
        Me.Txt_Field_B.Multiline = True
        Me.Txt_Field_B.Name = "Txt_Field_B"
        Me.Txt_Field_B.Size = New System.Drawing.Size(32, 43)
        Me.Txt_Field_B.TabIndex = 97
        Me.Txt_Field_B.Text = "0123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999"
        '
        'Lbl_Field_B
        '
        Me.Lbl_Field_B.AutoSize = True
        Me.Lbl_Field_B.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_B.Location = New System.Drawing.Point(144, 187)
        Me.Lbl_Field_B.Name = "Lbl_Field_B"
        Me.Lbl_Field_B.Size = New System.Drawing.Size(47, 12)
        Me.Lbl_Field_B.TabIndex = 96
        Me.Lbl_Field_B.Text = "B欄(&N)："
        '
        'Txt_Field_C
        '
        Me.Txt_Field_C.Location = New System.Drawing.Point(288, 184)
        Me.Txt_Field_C.Multiline = True
        Me.Txt_Field_C.Name = "Txt_Field_C"
        Me.Txt_Field_C.Size = New System.Drawing.Size(32, 43)
        Me.Txt_Field_C.TabIndex = 99
        Me.Txt_Field_C.Text = "0123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999"
        '
        'Lbl_Field_C
        '
        Me.Lbl_Field_C.AutoSize = True
        Me.Lbl_Field_C.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_C.Location = New System.Drawing.Point(235, 187)
        Me.Lbl_Field_C.Name = "Lbl_Field_C"
        Me.Lbl_Field_C.Size = New System.Drawing.Size(47, 12)
        Me.Lbl_Field_C.TabIndex = 98
        Me.Lbl_Field_C.Text = "C欄(&O)："
        '
        'Txt_Field_D
        '
        Me.Txt_Field_D.Location = New System.Drawing.Point(104, 233)
        Me.Txt_Field_D.Multiline = True
        Me.Txt_Field_D.Name = "Txt_Field_D"
        Me.Txt_Field_D.Size = New System.Drawing.Size(190, 43)
        Me.Txt_Field_D.TabIndex = 101
        Me.Txt_Field_D.Text = "012345678901234567890123456789" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0123456789" & _
            "01234567890123456789" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0123456789012345678901" & _
            "23456789"
        '
        'Lbl_Field_D
        '
        Me.Lbl_Field_D.AutoSize = True
        Me.Lbl_Field_D.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_D.Location = New System.Drawing.Point(9, 236)
        Me.Lbl_Field_D.Name = "Lbl_Field_D"
        Me.Lbl_Field_D.Size = New System.Drawing.Size(46, 12)
        Me.Lbl_Field_D.TabIndex = 100
        Me.Lbl_Field_D.Text = "D欄(&P)："
        '
        'Txt_Field_E
        '
        Me.Txt_Field_E.Location = New System.Drawing.Point(104, 282)
        Me.Txt_Field_E.Multiline = True
        Me.Txt_Field_E.Name = "Txt_Field_E"
        Me.Txt_Field_E.Size = New System.Drawing.Size(110, 43)
        Me.Txt_Field_E.TabIndex = 103
        Me.Txt_Field_E.Text = "01234567890123456" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "01234567890123456" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0123456789012345"& _
            "6"
        '
        'Lbl_Field_E
        '
        Me.Lbl_Field_E.AutoSize = True
        Me.Lbl_Field_E.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_E.Location = New System.Drawing.Point(9, 285)
        Me.Lbl_Field_E.Name = "Lbl_Field_E"
        Me.Lbl_Field_E.Size = New System.Drawing.Size(46, 12)
        Me.Lbl_Field_E.TabIndex = 102
        Me.Lbl_Field_E.Text = "E欄(&Q)："
        '
        'Txt_Field_F
        '
        Me.Txt_Field_F.Location = New System.Drawing.Point(376, 7)
        Me.Txt_Field_F.Multiline = True
        Me.Txt_Field_F.Name = "Txt_Field_F"
        Me.Txt_Field_F.Size = New System.Drawing.Size(113, 30)
        Me.Txt_Field_F.TabIndex = 105
        Me.Txt_Field_F.Text = "01234567890123456" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "01234567890123456"
        '
        'Lbl_Field_F
        '
        Me.Lbl_Field_F.AutoSize = True
        Me.Lbl_Field_F.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_F.Location = New System.Drawing.Point(324, 9)
        Me.Lbl_Field_F.Name = "Lbl_Field_F"
        Me.Lbl_Field_F.Size = New System.Drawing.Size(46, 12)
        Me.Lbl_Field_F.TabIndex = 104
        Me.Lbl_Field_F.Text = "F欄(&R)："
        '
        'Txt_Field_G
        '
        Me.Txt_Field_G.Location = New System.Drawing.Point(376, 45)
        Me.Txt_Field_G.Multiline = True
        Me.Txt_Field_G.Name = "Txt_Field_G"
        Me.Txt_Field_G.Size = New System.Drawing.Size(113, 43)
        Me.Txt_Field_G.TabIndex = 107
        Me.Txt_Field_G.Text = "01234567890123456" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "01234567890123456" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0123456789012345"& _
            "6"
        '
        'Lbl_Field_G
        '
        Me.Lbl_Field_G.AutoSize = True
        Me.Lbl_Field_G.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_G.Location = New System.Drawing.Point(324, 47)
        Me.Lbl_Field_G.Name = "Lbl_Field_G"
        Me.Lbl_Field_G.Size = New System.Drawing.Size(46, 12)
        Me.Lbl_Field_G.TabIndex = 106
        Me.Lbl_Field_G.Text = "G欄(&S)："
        '
        'Txt_Field_H
        '
        Me.Txt_Field_H.Location = New System.Drawing.Point(376, 94)
        Me.Txt_Field_H.Multiline = True
        Me.Txt_Field_H.Name = "Txt_Field_H"
        Me.Txt_Field_H.Size = New System.Drawing.Size(83, 30)
        Me.Txt_Field_H.TabIndex = 109
        Me.Txt_Field_H.Text = "012345678901" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "012345678901"
        '
        'Lbl_Field_H
        '
        Me.Lbl_Field_H.AutoSize = True
        Me.Lbl_Field_H.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_H.Location = New System.Drawing.Point(324, 96)
        Me.Lbl_Field_H.Name = "Lbl_Field_H"
        Me.Lbl_Field_H.Size = New System.Drawing.Size(47, 12)
        Me.Lbl_Field_H.TabIndex = 108
        Me.Lbl_Field_H.Text = "H欄(&U)："
        '
        'Txt_Field_I
        '
        Me.Txt_Field_I.Location = New System.Drawing.Point(376, 130)
        Me.Txt_Field_I.Multiline = True
        Me.Txt_Field_I.Name = "Txt_Field_I"
        Me.Txt_Field_I.Size = New System.Drawing.Size(32, 43)
        Me.Txt_Field_I.TabIndex = 111
        Me.Txt_Field_I.Text = "0123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999"
        '
        'Lbl_Field_I
        '
        Me.Lbl_Field_I.AutoSize = True
        Me.Lbl_Field_I.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_I.Location = New System.Drawing.Point(323, 133)
        Me.Lbl_Field_I.Name = "Lbl_Field_I"
        Me.Lbl_Field_I.Size = New System.Drawing.Size(43, 12)
        Me.Lbl_Field_I.TabIndex = 110
        Me.Lbl_Field_I.Text = "I欄(&W)："
        '
        'Txt_Field_J
        '
        Me.Txt_Field_J.Location = New System.Drawing.Point(467, 130)
        Me.Txt_Field_J.Multiline = True
        Me.Txt_Field_J.Name = "Txt_Field_J"
        Me.Txt_Field_J.Size = New System.Drawing.Size(32, 43)
        Me.Txt_Field_J.TabIndex = 113
        Me.Txt_Field_J.Text = "0123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999"
        '
        'Lbl_Field_J
        '
        Me.Lbl_Field_J.AutoSize = True
        Me.Lbl_Field_J.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_J.Location = New System.Drawing.Point(414, 133)
        Me.Lbl_Field_J.Name = "Lbl_Field_J"
        Me.Lbl_Field_J.Size = New System.Drawing.Size(45, 12)
        Me.Lbl_Field_J.TabIndex = 112
        Me.Lbl_Field_J.Text = "J欄(&Y)："
        '
        'Txt_Field_K
        '
        Me.Txt_Field_K.Location = New System.Drawing.Point(555, 132)
        Me.Txt_Field_K.Multiline = True
        Me.Txt_Field_K.Name = "Txt_Field_K"
        Me.Txt_Field_K.Size = New System.Drawing.Size(32, 43)
        Me.Txt_Field_K.TabIndex = 115
        Me.Txt_Field_K.Text = "0123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9999"
        '
        'Lbl_Field_K
        '
        Me.Lbl_Field_K.AutoSize = True
        Me.Lbl_Field_K.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_K.Location = New System.Drawing.Point(502, 135)
        Me.Lbl_Field_K.Name = "Lbl_Field_K"
        Me.Lbl_Field_K.Size = New System.Drawing.Size(45, 12)
        Me.Lbl_Field_K.TabIndex = 114
        Me.Lbl_Field_K.Text = "K欄(&Z)："
        '
        'Txt_Field_L
        '
        Me.Txt_Field_L.Location = New System.Drawing.Point(376, 184)
        Me.Txt_Field_L.Multiline = True
        Me.Txt_Field_L.Name = "Txt_Field_L"
        Me.Txt_Field_L.Size = New System.Drawing.Size(142, 68)
        Me.Txt_Field_L.TabIndex = 117
        Me.Txt_Field_L.Text = "0123456789012345678901" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0123456789012345678901" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "01234"& _
            "56789012345678901" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0123456789012345678901" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "01234"& _
            "56789012345678901"
        '
        'Lbl_Field_L
        '
        Me.Lbl_Field_L.AutoSize = True
        Me.Lbl_Field_L.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_Field_L.Location = New System.Drawing.Point(323, 187)
        Me.Lbl_Field_L.Name = "Lbl_Field_L"
        Me.Lbl_Field_L.Size = New System.Drawing.Size(43, 12)
        Me.Lbl_Field_L.TabIndex = 116
        Me.Lbl_Field_L.Text = "L欄(&1)："
        '
        'Txt_TName
        '
        Me.Txt_TName.Location = New System.Drawing.Point(376, 276)
        Me.Txt_TName.Multiline = True
        Me.Txt_TName.Name = "Txt_TName"
        Me.Txt_TName.Size = New System.Drawing.Size(142, 68)
        Me.Txt_TName.TabIndex = 119
        Me.Txt_TName.Text = "0123456789012345678901" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0123456789012345678901" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "01234"& _
            "56789012345678901" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0123456789012345678901" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "01234"& _
            "56789012345678901"
        '
        'Lbl_TName
        '
        Me.Lbl_TName.AutoSize = True
        Me.Lbl_TName.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_TName.Location = New System.Drawing.Point(323, 261)
        Me.Lbl_TName.Name = "Lbl_TName"
        Me.Lbl_TName.Size = New System.Drawing.Size(73, 12)
        Me.Lbl_TName.TabIndex = 118
        Me.Lbl_TName.Text = "取引先名(&2)："
        '
        'MELRERA_Turnaround
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Controls.Add(Me.Txt_TName)
        Me.Controls.Add(Me.Lbl_TName)
        Me.Controls.Add(Me.Txt_Field_L)
        Me.Controls.Add(Me.Lbl_Field_L)
        Me.Controls.Add(Me.Txt_Field_K)
        Me.Controls.Add(Me.Lbl_Field_K)
        Me.Controls.Add(Me.Txt_Field_J)
        Me.Controls.Add(Me.Lbl_Field_J)
        Me.Controls.Add(Me.Txt_Field_I)
        Me.Controls.Add(Me.Lbl_Field_I)
        Me.Controls.Add(Me.Txt_Field_H)
        Me.Controls.Add(Me.Lbl_Field_H)
        Me.Controls.Add(Me.Txt_Field_G)
        Me.Controls.Add(Me.Lbl_Field_G)
        Me.Controls.Add(Me.Txt_Field_F)
        Me.Controls.Add(Me.Lbl_Field_F)
        Me.Controls.Add(Me.Txt_Field_E)
        Me.Controls.Add(Me.Lbl_Field_E)
        Me.Controls.Add(Me.Txt_Field_D)
        Me.Controls.Add(Me.Lbl_Field_D)
        Me.Controls.Add(Me.Txt_Field_C)
        Me.Controls.Add(Me.Lbl_Field_C)
        Me.Controls.Add(Me.Txt_Field_B)
        Me.Controls.Add(Me.Lbl_Field_B)
        Me.Controls.Add(Me.Txt_Field_A)
        Me.Controls.Add(Me.Lbl_Field_A)
        Me.Controls.Add(Me.Txt_LinkDataParentID)
        Me.Controls.Add(Me.Txt_DataInputLastDay)
        Me.Controls.Add(Me.Txt_UseKind)
        Me.Controls.Add(Me.Txt_Memo)
        Me.Controls.Add(Me.Txt_No)
        Me.Controls.Add(Me.Cmb_Denpyou_Style)
        Me.Controls.Add(Me.Txt_Denpyou_Style)
        Me.Controls.Add(Me.Lbl_Denpyou_Style)
        Me.Controls.Add(Me.Txt_TCode)
        Me.Controls.Add(Me.Lbl_TCode)
        Me.Controls.Add(Me.Txt_DKbn)
        Me.Controls.Add(Me.Lbl_DKbn)
        Me.Controls.Add(Me.Txt_BunruiCode)
        Me.Controls.Add(Me.Lbl_BunruiCode)
        Me.Controls.Add(Me.Txt_MiseCode)
        Me.Controls.Add(Me.Lbl_MiseCode)
        Me.Controls.Add(Me.Txt_TenName)
        Me.Controls.Add(Me.Lbl_TenName)
        Me.Controls.Add(Me.Txt_SyaName)
        Me.Controls.Add(Me.Lbl_SyaName)
        Me.Name = "MELRERA_Turnaround"
        Me.Size = New System.Drawing.Size(606, 402)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Txt_SyaName As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_SyaName As System.Windows.Forms.Label
    Friend WithEvents Txt_TenName As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TenName As System.Windows.Forms.Label
    Friend WithEvents Txt_MiseCode As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_MiseCode As System.Windows.Forms.Label
    Friend WithEvents Txt_BunruiCode As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_BunruiCode As System.Windows.Forms.Label
    Friend WithEvents Txt_DKbn As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_DKbn As System.Windows.Forms.Label
    Friend WithEvents Txt_TCode As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TCode As System.Windows.Forms.Label
    Friend WithEvents Txt_Denpyou_Style As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Denpyou_Style As System.Windows.Forms.Label
    Friend WithEvents Cmb_Denpyou_Style As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_DataInputLastDay As System.Windows.Forms.TextBox
    Friend WithEvents Txt_UseKind As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Memo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_No As System.Windows.Forms.TextBox
    Friend WithEvents Txt_LinkDataParentID As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_A As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_A As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Field_B As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_B As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_C As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_C As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_D As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_D As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_E As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_E As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_F As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_F As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_G As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_G As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_H As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_H As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_I As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_I As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_J As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_J As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_K As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_K As System.Windows.Forms.Label
    Friend WithEvents Txt_Field_L As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Field_L As System.Windows.Forms.Label
    Friend WithEvents Txt_TName As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TName As System.Windows.Forms.Label
End Class
