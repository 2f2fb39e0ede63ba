<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NSDG_Turnaround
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

    'Visual Studio デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Visual Studio デザイナーで必要です。
    'Visual Studio デザイナーを使用して変更できます。
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Txt_DGetCode = New System.Windows.Forms.TextBox
        Me.Lbl_DGetCode = New System.Windows.Forms.Label
        Me.Txt_SCode = New System.Windows.Forms.TextBox
        Me.Lbl_SCode = New System.Windows.Forms.Label
        Me.Txt_Kikaku = New System.Windows.Forms.TextBox
        Me.Lbl_Kikaku = New System.Windows.Forms.Label
        Me.Txt_HinName = New System.Windows.Forms.TextBox
        Me.Lbl_HinName = New System.Windows.Forms.Label
        Me.Txt_Color = New System.Windows.Forms.TextBox
        Me.Lbl_Color = New System.Windows.Forms.Label
        Me.Txt_Size = New System.Windows.Forms.TextBox
        Me.Lbl_Size = New System.Windows.Forms.Label
        Me.Txt_Unit = New System.Windows.Forms.TextBox
        Me.Lbl_Unit = New System.Windows.Forms.Label
        Me.Txt_DataInputLastDay = New System.Windows.Forms.TextBox
        Me.Txt_UseKind = New System.Windows.Forms.TextBox
        Me.Txt_Memo = New System.Windows.Forms.TextBox
        Me.Txt_No = New System.Windows.Forms.TextBox
        Me.Txt_LinkDataParentID = New System.Windows.Forms.TextBox
        Me.Lbl_MeisaiBikou = New System.Windows.Forms.Label
        Me.Txt_MeisaiBikou = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Txt_DGetCode
        '
        Me.Txt_DGetCode.Location = New System.Drawing.Point(119, 192)
        Me.Txt_DGetCode.Name = "Txt_DGetCode"
        Me.Txt_DGetCode.Size = New System.Drawing.Size(98, 19)
        Me.Txt_DGetCode.TabIndex = 35
        Me.Txt_DGetCode.Text = "012345678901234"
        '
        'Lbl_DGetCode
        '
        Me.Lbl_DGetCode.AutoSize = True
        Me.Lbl_DGetCode.Location = New System.Drawing.Point(8, 195)
        Me.Lbl_DGetCode.Name = "Lbl_DGetCode"
        Me.Lbl_DGetCode.Size = New System.Drawing.Size(105, 12)
        Me.Lbl_DGetCode.TabIndex = 34
        Me.Lbl_DGetCode.Text = "データ取込コード(&K)："
        '
        'Txt_SCode
        '
        Me.Txt_SCode.Location = New System.Drawing.Point(119, 56)
        Me.Txt_SCode.Multiline = True
        Me.Txt_SCode.Name = "Txt_SCode"
        Me.Txt_SCode.Size = New System.Drawing.Size(87, 30)
        Me.Txt_SCode.TabIndex = 24
        Me.Txt_SCode.Text = "0123456789012" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0"
        '
        'Lbl_SCode
        '
        Me.Lbl_SCode.AutoSize = True
        Me.Lbl_SCode.Location = New System.Drawing.Point(8, 59)
        Me.Lbl_SCode.Name = "Lbl_SCode"
        Me.Lbl_SCode.Size = New System.Drawing.Size(77, 12)
        Me.Lbl_SCode.TabIndex = 23
        Me.Lbl_SCode.Text = "商品コード(&E)："
        '
        'Txt_Kikaku
        '
        Me.Txt_Kikaku.Location = New System.Drawing.Point(119, 31)
        Me.Txt_Kikaku.Name = "Txt_Kikaku"
        Me.Txt_Kikaku.Size = New System.Drawing.Size(159, 19)
        Me.Txt_Kikaku.TabIndex = 22
        Me.Txt_Kikaku.Text = "0123456789012345678901234"
        '
        'Lbl_Kikaku
        '
        Me.Lbl_Kikaku.AutoSize = True
        Me.Lbl_Kikaku.Location = New System.Drawing.Point(8, 34)
        Me.Lbl_Kikaku.Name = "Lbl_Kikaku"
        Me.Lbl_Kikaku.Size = New System.Drawing.Size(51, 12)
        Me.Lbl_Kikaku.TabIndex = 21
        Me.Lbl_Kikaku.Text = "規格(&D)："
        '
        'Txt_HinName
        '
        Me.Txt_HinName.Location = New System.Drawing.Point(119, 6)
        Me.Txt_HinName.Name = "Txt_HinName"
        Me.Txt_HinName.Size = New System.Drawing.Size(159, 19)
        Me.Txt_HinName.TabIndex = 20
        Me.Txt_HinName.Text = "0123456789012345678901234"
        '
        'Lbl_HinName
        '
        Me.Lbl_HinName.AutoSize = True
        Me.Lbl_HinName.Location = New System.Drawing.Point(8, 9)
        Me.Lbl_HinName.Name = "Lbl_HinName"
        Me.Lbl_HinName.Size = New System.Drawing.Size(51, 12)
        Me.Lbl_HinName.TabIndex = 19
        Me.Lbl_HinName.Text = "品名(&C)："
        '
        'Txt_Color
        '
        Me.Txt_Color.Location = New System.Drawing.Point(119, 92)
        Me.Txt_Color.Name = "Txt_Color"
        Me.Txt_Color.Size = New System.Drawing.Size(51, 19)
        Me.Txt_Color.TabIndex = 39
        Me.Txt_Color.Text = "0123456"
        '
        'Lbl_Color
        '
        Me.Lbl_Color.AutoSize = True
        Me.Lbl_Color.Location = New System.Drawing.Point(8, 95)
        Me.Lbl_Color.Name = "Lbl_Color"
        Me.Lbl_Color.Size = New System.Drawing.Size(39, 12)
        Me.Lbl_Color.TabIndex = 38
        Me.Lbl_Color.Text = "色(&G)："
        '
        'Txt_Size
        '
        Me.Txt_Size.Location = New System.Drawing.Point(119, 117)
        Me.Txt_Size.Name = "Txt_Size"
        Me.Txt_Size.Size = New System.Drawing.Size(38, 19)
        Me.Txt_Size.TabIndex = 41
        Me.Txt_Size.Text = "12345"
        '
        'Lbl_Size
        '
        Me.Lbl_Size.AutoSize = True
        Me.Lbl_Size.Location = New System.Drawing.Point(8, 120)
        Me.Lbl_Size.Name = "Lbl_Size"
        Me.Lbl_Size.Size = New System.Drawing.Size(51, 12)
        Me.Lbl_Size.TabIndex = 40
        Me.Lbl_Size.Text = "サイズ(&I)："
        '
        'Txt_Unit
        '
        Me.Txt_Unit.Location = New System.Drawing.Point(119, 142)
        Me.Txt_Unit.Name = "Txt_Unit"
        Me.Txt_Unit.Size = New System.Drawing.Size(26, 19)
        Me.Txt_Unit.TabIndex = 43
        Me.Txt_Unit.Text = "123"
        '
        'Lbl_Unit
        '
        Me.Lbl_Unit.AutoSize = True
        Me.Lbl_Unit.Location = New System.Drawing.Point(8, 145)
        Me.Lbl_Unit.Name = "Lbl_Unit"
        Me.Lbl_Unit.Size = New System.Drawing.Size(50, 12)
        Me.Lbl_Unit.TabIndex = 42
        Me.Lbl_Unit.Text = "単位(&J)："
        '
        'Txt_DataInputLastDay
        '
        Me.Txt_DataInputLastDay.Enabled = False
        Me.Txt_DataInputLastDay.Location = New System.Drawing.Point(249, 84)
        Me.Txt_DataInputLastDay.Name = "Txt_DataInputLastDay"
        Me.Txt_DataInputLastDay.Size = New System.Drawing.Size(33, 19)
        Me.Txt_DataInputLastDay.TabIndex = 94
        Me.Txt_DataInputLastDay.Text = "9999"
        Me.Txt_DataInputLastDay.Visible = False
        '
        'Txt_UseKind
        '
        Me.Txt_UseKind.Enabled = False
        Me.Txt_UseKind.Location = New System.Drawing.Point(215, 84)
        Me.Txt_UseKind.Name = "Txt_UseKind"
        Me.Txt_UseKind.Size = New System.Drawing.Size(33, 19)
        Me.Txt_UseKind.TabIndex = 93
        Me.Txt_UseKind.Text = "9999"
        Me.Txt_UseKind.Visible = False
        '
        'Txt_Memo
        '
        Me.Txt_Memo.Enabled = False
        Me.Txt_Memo.Location = New System.Drawing.Point(249, 59)
        Me.Txt_Memo.Name = "Txt_Memo"
        Me.Txt_Memo.Size = New System.Drawing.Size(33, 19)
        Me.Txt_Memo.TabIndex = 92
        Me.Txt_Memo.Text = "9999"
        Me.Txt_Memo.Visible = False
        '
        'Txt_No
        '
        Me.Txt_No.Enabled = False
        Me.Txt_No.Location = New System.Drawing.Point(215, 59)
        Me.Txt_No.Name = "Txt_No"
        Me.Txt_No.Size = New System.Drawing.Size(33, 19)
        Me.Txt_No.TabIndex = 91
        Me.Txt_No.Text = "9999"
        Me.Txt_No.Visible = False
        '
        'Txt_LinkDataParentID
        '
        Me.Txt_LinkDataParentID.Enabled = False
        Me.Txt_LinkDataParentID.Location = New System.Drawing.Point(215, 109)
        Me.Txt_LinkDataParentID.Name = "Txt_LinkDataParentID"
        Me.Txt_LinkDataParentID.Size = New System.Drawing.Size(33, 19)
        Me.Txt_LinkDataParentID.TabIndex = 98
        Me.Txt_LinkDataParentID.Text = "9999"
        Me.Txt_LinkDataParentID.Visible = False
        '
        'Lbl_MeisaiBikou
        '
        Me.Lbl_MeisaiBikou.AutoSize = True
        Me.Lbl_MeisaiBikou.Location = New System.Drawing.Point(8, 170)
        Me.Lbl_MeisaiBikou.Name = "Lbl_MeisaiBikou"
        Me.Lbl_MeisaiBikou.Size = New System.Drawing.Size(75, 12)
        Me.Lbl_MeisaiBikou.TabIndex = 133
        Me.Lbl_MeisaiBikou.Text = "明細備考(&N)："
        '
        'Txt_MeisaiBikou
        '
        Me.Txt_MeisaiBikou.Location = New System.Drawing.Point(119, 167)
        Me.Txt_MeisaiBikou.Name = "Txt_MeisaiBikou"
        Me.Txt_MeisaiBikou.Size = New System.Drawing.Size(87, 19)
        Me.Txt_MeisaiBikou.TabIndex = 134
        Me.Txt_MeisaiBikou.Text = "123"
        '
        'NSDG_Turnaround
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Txt_MeisaiBikou)
        Me.Controls.Add(Me.Lbl_MeisaiBikou)
        Me.Controls.Add(Me.Txt_LinkDataParentID)
        Me.Controls.Add(Me.Txt_DataInputLastDay)
        Me.Controls.Add(Me.Txt_UseKind)
        Me.Controls.Add(Me.Txt_Memo)
        Me.Controls.Add(Me.Txt_No)
        Me.Controls.Add(Me.Txt_Unit)
        Me.Controls.Add(Me.Lbl_Unit)
        Me.Controls.Add(Me.Txt_Size)
        Me.Controls.Add(Me.Lbl_Size)
        Me.Controls.Add(Me.Txt_Color)
        Me.Controls.Add(Me.Lbl_Color)
        Me.Controls.Add(Me.Txt_DGetCode)
        Me.Controls.Add(Me.Lbl_DGetCode)
        Me.Controls.Add(Me.Txt_SCode)
        Me.Controls.Add(Me.Lbl_SCode)
        Me.Controls.Add(Me.Txt_Kikaku)
        Me.Controls.Add(Me.Lbl_Kikaku)
        Me.Controls.Add(Me.Txt_HinName)
        Me.Controls.Add(Me.Lbl_HinName)
        Me.Name = "NSDG_Turnaround"
        Me.Size = New System.Drawing.Size(293, 216)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Txt_DGetCode As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_DGetCode As System.Windows.Forms.Label
    Friend WithEvents Txt_SCode As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_SCode As System.Windows.Forms.Label
    Friend WithEvents Txt_Kikaku As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Kikaku As System.Windows.Forms.Label
    Friend WithEvents Txt_HinName As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_HinName As System.Windows.Forms.Label
    Friend WithEvents Txt_Color As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Color As System.Windows.Forms.Label
    Friend WithEvents Txt_Size As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Size As System.Windows.Forms.Label
    Friend WithEvents Txt_Unit As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Unit As System.Windows.Forms.Label
    Friend WithEvents Txt_DataInputLastDay As System.Windows.Forms.TextBox
    Friend WithEvents Txt_UseKind As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Memo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_No As System.Windows.Forms.TextBox
    Friend WithEvents Txt_LinkDataParentID As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_MeisaiBikou As System.Windows.Forms.Label
    Friend WithEvents Txt_MeisaiBikou As System.Windows.Forms.TextBox

End Class
