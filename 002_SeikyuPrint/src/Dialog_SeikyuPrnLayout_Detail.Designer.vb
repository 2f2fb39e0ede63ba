<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_SeikyuPrnLayout_Detail
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Lbl_Width01 = New System.Windows.Forms.Label()
        Me.NUD_Width = New System.Windows.Forms.NumericUpDown()
        Me.Lbl_Width02 = New System.Windows.Forms.Label()
        Me.GB_Width = New System.Windows.Forms.GroupBox()
        Me.RB_Width03 = New System.Windows.Forms.RadioButton()
        Me.RB_Width02 = New System.Windows.Forms.RadioButton()
        Me.RB_Width01 = New System.Windows.Forms.RadioButton()
        Me.Lbl_Row = New System.Windows.Forms.Label()
        Me.NUD_Row = New System.Windows.Forms.NumericUpDown()
        Me.GB_Row = New System.Windows.Forms.GroupBox()
        Me.RB_Row03 = New System.Windows.Forms.RadioButton()
        Me.RB_Row02 = New System.Windows.Forms.RadioButton()
        Me.RB_Row01 = New System.Windows.Forms.RadioButton()
        Me.GB_W = New System.Windows.Forms.GroupBox()
        Me.NUD_Paragraph_X = New System.Windows.Forms.NumericUpDown()
        Me.Lbl_Paragraph_X = New System.Windows.Forms.Label()
        Me.Lbl_H_MaxCount_Sub = New System.Windows.Forms.Label()
        Me.NUD_H_MaxCount = New System.Windows.Forms.NumericUpDown()
        Me.Lbl_H_MaxCount = New System.Windows.Forms.Label()
        Me.GB_Horizontal = New System.Windows.Forms.GroupBox()
        Me.P_Horizontal02 = New System.Windows.Forms.Panel()
        Me.NUD_InputCount = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Lbl_InputCount = New System.Windows.Forms.Label()
        Me.GB_Width2 = New System.Windows.Forms.GroupBox()
        Me.RB_Input02 = New System.Windows.Forms.RadioButton()
        Me.RB_Input01 = New System.Windows.Forms.RadioButton()
        Me.P_Horizontal01 = New System.Windows.Forms.Panel()
        Me.RB_Horizontal02 = New System.Windows.Forms.RadioButton()
        Me.RB_Horizontal01 = New System.Windows.Forms.RadioButton()
        Me.NUD_StringSpace = New System.Windows.Forms.NumericUpDown()
        Me.Lbl_Width03 = New System.Windows.Forms.Label()
        Me.GB_R = New System.Windows.Forms.GroupBox()
        Me.Lbl_V_MaxCount_Sub = New System.Windows.Forms.Label()
        Me.NUD_V_MaxCount = New System.Windows.Forms.NumericUpDown()
        Me.Lbl_V_MaxCount = New System.Windows.Forms.Label()
        Me.Btn_ReturnStd = New System.Windows.Forms.Button()
        Me.Gr_Format = New System.Windows.Forms.GroupBox()
        Me.Txt_Sample2 = New System.Windows.Forms.TextBox()
        Me.Txt_Sample1 = New System.Windows.Forms.TextBox()
        Me.Lbl_ChangeFormatValue2 = New System.Windows.Forms.Label()
        Me.Lbl_ChangeFormatValue = New System.Windows.Forms.Label()
        Me.Lbl_ChangeFormat = New System.Windows.Forms.Label()
        Me.Txt_ChangeFormat = New System.Windows.Forms.TextBox()
        Me.Lbl_DayChangeFormat = New System.Windows.Forms.Label()
        Me.Txt_AddAfterStr = New System.Windows.Forms.TextBox()
        Me.Txt_AddBeforeStr = New System.Windows.Forms.TextBox()
        Me.Lbl_AddAfterStr = New System.Windows.Forms.Label()
        Me.Lbl_AddBeforeStr = New System.Windows.Forms.Label()
        Me.Txt_DayChangeFormat = New System.Windows.Forms.TextBox()
        Me.Chk_DayChange = New System.Windows.Forms.CheckBox()
        Me.GB_Font = New System.Windows.Forms.GroupBox()
        Me.Lbl_Font = New System.Windows.Forms.Label()
        Me.Btn_Font = New System.Windows.Forms.Button()
        Me.CB_DataZeroNotOut = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NUD_Width, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB_Width.SuspendLayout()
        CType(Me.NUD_Row, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB_Row.SuspendLayout()
        Me.GB_W.SuspendLayout()
        CType(Me.NUD_Paragraph_X, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_H_MaxCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB_Horizontal.SuspendLayout()
        Me.P_Horizontal02.SuspendLayout()
        CType(Me.NUD_InputCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB_Width2.SuspendLayout()
        Me.P_Horizontal01.SuspendLayout()
        CType(Me.NUD_StringSpace, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB_R.SuspendLayout()
        CType(Me.NUD_V_MaxCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Gr_Format.SuspendLayout()
        Me.GB_Font.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(373, 713)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'Lbl_Width01
        '
        Me.Lbl_Width01.AutoSize = True
        Me.Lbl_Width01.Location = New System.Drawing.Point(5, 5)
        Me.Lbl_Width01.Name = "Lbl_Width01"
        Me.Lbl_Width01.Size = New System.Drawing.Size(76, 12)
        Me.Lbl_Width01.TabIndex = 1
        Me.Lbl_Width01.Text = "文字列幅(&W)："
        '
        'NUD_Width
        '
        Me.NUD_Width.DecimalPlaces = 1
        Me.NUD_Width.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NUD_Width.Location = New System.Drawing.Point(87, 3)
        Me.NUD_Width.Name = "NUD_Width"
        Me.NUD_Width.Size = New System.Drawing.Size(50, 19)
        Me.NUD_Width.TabIndex = 2
        Me.NUD_Width.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_Width02
        '
        Me.Lbl_Width02.AutoSize = True
        Me.Lbl_Width02.Location = New System.Drawing.Point(143, 5)
        Me.Lbl_Width02.Name = "Lbl_Width02"
        Me.Lbl_Width02.Size = New System.Drawing.Size(68, 12)
        Me.Lbl_Width02.TabIndex = 3
        Me.Lbl_Width02.Text = "(0：指定なし)"
        '
        'GB_Width
        '
        Me.GB_Width.Controls.Add(Me.RB_Width03)
        Me.GB_Width.Controls.Add(Me.RB_Width02)
        Me.GB_Width.Controls.Add(Me.RB_Width01)
        Me.GB_Width.Location = New System.Drawing.Point(87, 28)
        Me.GB_Width.Name = "GB_Width"
        Me.GB_Width.Size = New System.Drawing.Size(354, 39)
        Me.GB_Width.TabIndex = 4
        Me.GB_Width.TabStop = False
        Me.GB_Width.Text = "横揃いの設定"
        '
        'RB_Width03
        '
        Me.RB_Width03.AutoSize = True
        Me.RB_Width03.Location = New System.Drawing.Point(166, 17)
        Me.RB_Width03.Name = "RB_Width03"
        Me.RB_Width03.Size = New System.Drawing.Size(57, 16)
        Me.RB_Width03.TabIndex = 2
        Me.RB_Width03.TabStop = True
        Me.RB_Width03.Text = "右揃い"
        Me.RB_Width03.UseVisualStyleBackColor = True
        '
        'RB_Width02
        '
        Me.RB_Width02.AutoSize = True
        Me.RB_Width02.Location = New System.Drawing.Point(99, 17)
        Me.RB_Width02.Name = "RB_Width02"
        Me.RB_Width02.Size = New System.Drawing.Size(47, 16)
        Me.RB_Width02.TabIndex = 1
        Me.RB_Width02.TabStop = True
        Me.RB_Width02.Text = "中央"
        Me.RB_Width02.UseVisualStyleBackColor = True
        '
        'RB_Width01
        '
        Me.RB_Width01.AutoSize = True
        Me.RB_Width01.Location = New System.Drawing.Point(16, 17)
        Me.RB_Width01.Name = "RB_Width01"
        Me.RB_Width01.Size = New System.Drawing.Size(57, 16)
        Me.RB_Width01.TabIndex = 0
        Me.RB_Width01.TabStop = True
        Me.RB_Width01.Text = "左揃い"
        Me.RB_Width01.UseVisualStyleBackColor = True
        '
        'Lbl_Row
        '
        Me.Lbl_Row.AutoSize = True
        Me.Lbl_Row.Location = New System.Drawing.Point(11, 17)
        Me.Lbl_Row.Name = "Lbl_Row"
        Me.Lbl_Row.Size = New System.Drawing.Size(51, 12)
        Me.Lbl_Row.TabIndex = 0
        Me.Lbl_Row.Text = "行数(&H)："
        '
        'NUD_Row
        '
        Me.NUD_Row.DecimalPlaces = 1
        Me.NUD_Row.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NUD_Row.Location = New System.Drawing.Point(109, 15)
        Me.NUD_Row.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NUD_Row.Name = "NUD_Row"
        Me.NUD_Row.Size = New System.Drawing.Size(50, 19)
        Me.NUD_Row.TabIndex = 1
        Me.NUD_Row.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NUD_Row.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'GB_Row
        '
        Me.GB_Row.Controls.Add(Me.RB_Row03)
        Me.GB_Row.Controls.Add(Me.RB_Row02)
        Me.GB_Row.Controls.Add(Me.RB_Row01)
        Me.GB_Row.Location = New System.Drawing.Point(109, 39)
        Me.GB_Row.Name = "GB_Row"
        Me.GB_Row.Size = New System.Drawing.Size(389, 39)
        Me.GB_Row.TabIndex = 2
        Me.GB_Row.TabStop = False
        Me.GB_Row.Text = "縦揃いの設定"
        '
        'RB_Row03
        '
        Me.RB_Row03.AutoSize = True
        Me.RB_Row03.Location = New System.Drawing.Point(166, 18)
        Me.RB_Row03.Name = "RB_Row03"
        Me.RB_Row03.Size = New System.Drawing.Size(57, 16)
        Me.RB_Row03.TabIndex = 2
        Me.RB_Row03.TabStop = True
        Me.RB_Row03.Text = "下揃い"
        Me.RB_Row03.UseVisualStyleBackColor = True
        '
        'RB_Row02
        '
        Me.RB_Row02.AutoSize = True
        Me.RB_Row02.Location = New System.Drawing.Point(99, 18)
        Me.RB_Row02.Name = "RB_Row02"
        Me.RB_Row02.Size = New System.Drawing.Size(47, 16)
        Me.RB_Row02.TabIndex = 1
        Me.RB_Row02.TabStop = True
        Me.RB_Row02.Text = "中央"
        Me.RB_Row02.UseVisualStyleBackColor = True
        '
        'RB_Row01
        '
        Me.RB_Row01.AutoSize = True
        Me.RB_Row01.Location = New System.Drawing.Point(16, 18)
        Me.RB_Row01.Name = "RB_Row01"
        Me.RB_Row01.Size = New System.Drawing.Size(57, 16)
        Me.RB_Row01.TabIndex = 0
        Me.RB_Row01.TabStop = True
        Me.RB_Row01.Text = "上揃い"
        Me.RB_Row01.UseVisualStyleBackColor = True
        '
        'GB_W
        '
        Me.GB_W.Controls.Add(Me.NUD_Paragraph_X)
        Me.GB_W.Controls.Add(Me.Lbl_Paragraph_X)
        Me.GB_W.Controls.Add(Me.Lbl_H_MaxCount_Sub)
        Me.GB_W.Controls.Add(Me.NUD_H_MaxCount)
        Me.GB_W.Controls.Add(Me.Lbl_H_MaxCount)
        Me.GB_W.Controls.Add(Me.GB_Horizontal)
        Me.GB_W.Controls.Add(Me.NUD_StringSpace)
        Me.GB_W.Controls.Add(Me.Lbl_Width03)
        Me.GB_W.Location = New System.Drawing.Point(12, 58)
        Me.GB_W.Name = "GB_W"
        Me.GB_W.Size = New System.Drawing.Size(507, 316)
        Me.GB_W.TabIndex = 1
        Me.GB_W.TabStop = False
        Me.GB_W.Text = "横の設定"
        '
        'NUD_Paragraph_X
        '
        Me.NUD_Paragraph_X.DecimalPlaces = 1
        Me.NUD_Paragraph_X.Location = New System.Drawing.Point(109, 286)
        Me.NUD_Paragraph_X.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NUD_Paragraph_X.Name = "NUD_Paragraph_X"
        Me.NUD_Paragraph_X.Size = New System.Drawing.Size(59, 19)
        Me.NUD_Paragraph_X.TabIndex = 7
        Me.NUD_Paragraph_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_Paragraph_X
        '
        Me.Lbl_Paragraph_X.AutoSize = True
        Me.Lbl_Paragraph_X.Location = New System.Drawing.Point(12, 288)
        Me.Lbl_Paragraph_X.Name = "Lbl_Paragraph_X"
        Me.Lbl_Paragraph_X.Size = New System.Drawing.Size(63, 12)
        Me.Lbl_Paragraph_X.TabIndex = 6
        Me.Lbl_Paragraph_X.Text = "段落数(&G)："
        '
        'Lbl_H_MaxCount_Sub
        '
        Me.Lbl_H_MaxCount_Sub.AutoSize = True
        Me.Lbl_H_MaxCount_Sub.Location = New System.Drawing.Point(167, 262)
        Me.Lbl_H_MaxCount_Sub.Name = "Lbl_H_MaxCount_Sub"
        Me.Lbl_H_MaxCount_Sub.Size = New System.Drawing.Size(68, 12)
        Me.Lbl_H_MaxCount_Sub.TabIndex = 5
        Me.Lbl_H_MaxCount_Sub.Text = "(0：指定なし)"
        '
        'NUD_H_MaxCount
        '
        Me.NUD_H_MaxCount.Location = New System.Drawing.Point(109, 258)
        Me.NUD_H_MaxCount.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NUD_H_MaxCount.Name = "NUD_H_MaxCount"
        Me.NUD_H_MaxCount.Size = New System.Drawing.Size(50, 19)
        Me.NUD_H_MaxCount.TabIndex = 4
        Me.NUD_H_MaxCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_H_MaxCount
        '
        Me.Lbl_H_MaxCount.AutoSize = True
        Me.Lbl_H_MaxCount.Location = New System.Drawing.Point(12, 260)
        Me.Lbl_H_MaxCount.Name = "Lbl_H_MaxCount"
        Me.Lbl_H_MaxCount.Size = New System.Drawing.Size(88, 12)
        Me.Lbl_H_MaxCount.TabIndex = 3
        Me.Lbl_H_MaxCount.Text = "最大文字数(&M)："
        '
        'GB_Horizontal
        '
        Me.GB_Horizontal.Controls.Add(Me.P_Horizontal02)
        Me.GB_Horizontal.Controls.Add(Me.P_Horizontal01)
        Me.GB_Horizontal.Controls.Add(Me.RB_Horizontal02)
        Me.GB_Horizontal.Controls.Add(Me.RB_Horizontal01)
        Me.GB_Horizontal.Location = New System.Drawing.Point(13, 18)
        Me.GB_Horizontal.Name = "GB_Horizontal"
        Me.GB_Horizontal.Size = New System.Drawing.Size(488, 210)
        Me.GB_Horizontal.TabIndex = 0
        Me.GB_Horizontal.TabStop = False
        Me.GB_Horizontal.Text = "印刷幅と横揃い設定"
        '
        'P_Horizontal02
        '
        Me.P_Horizontal02.Controls.Add(Me.NUD_InputCount)
        Me.P_Horizontal02.Controls.Add(Me.Label1)
        Me.P_Horizontal02.Controls.Add(Me.Lbl_InputCount)
        Me.P_Horizontal02.Controls.Add(Me.GB_Width2)
        Me.P_Horizontal02.Location = New System.Drawing.Point(38, 134)
        Me.P_Horizontal02.Name = "P_Horizontal02"
        Me.P_Horizontal02.Size = New System.Drawing.Size(444, 70)
        Me.P_Horizontal02.TabIndex = 2
        '
        'NUD_InputCount
        '
        Me.NUD_InputCount.Location = New System.Drawing.Point(87, 3)
        Me.NUD_InputCount.Name = "NUD_InputCount"
        Me.NUD_InputCount.Size = New System.Drawing.Size(50, 19)
        Me.NUD_InputCount.TabIndex = 0
        Me.NUD_InputCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(143, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "(0：指定なし)"
        '
        'Lbl_InputCount
        '
        Me.Lbl_InputCount.AutoSize = True
        Me.Lbl_InputCount.Location = New System.Drawing.Point(5, 5)
        Me.Lbl_InputCount.Name = "Lbl_InputCount"
        Me.Lbl_InputCount.Size = New System.Drawing.Size(62, 12)
        Me.Lbl_InputCount.TabIndex = 5
        Me.Lbl_InputCount.Text = "固定数(&F)："
        '
        'GB_Width2
        '
        Me.GB_Width2.Controls.Add(Me.RB_Input02)
        Me.GB_Width2.Controls.Add(Me.RB_Input01)
        Me.GB_Width2.Location = New System.Drawing.Point(87, 28)
        Me.GB_Width2.Name = "GB_Width2"
        Me.GB_Width2.Size = New System.Drawing.Size(354, 39)
        Me.GB_Width2.TabIndex = 2
        Me.GB_Width2.TabStop = False
        Me.GB_Width2.Text = "横揃いの設定"
        '
        'RB_Input02
        '
        Me.RB_Input02.AutoSize = True
        Me.RB_Input02.Location = New System.Drawing.Point(99, 18)
        Me.RB_Input02.Name = "RB_Input02"
        Me.RB_Input02.Size = New System.Drawing.Size(57, 16)
        Me.RB_Input02.TabIndex = 1
        Me.RB_Input02.TabStop = True
        Me.RB_Input02.Text = "右揃い"
        Me.RB_Input02.UseVisualStyleBackColor = True
        '
        'RB_Input01
        '
        Me.RB_Input01.AutoSize = True
        Me.RB_Input01.Location = New System.Drawing.Point(16, 18)
        Me.RB_Input01.Name = "RB_Input01"
        Me.RB_Input01.Size = New System.Drawing.Size(57, 16)
        Me.RB_Input01.TabIndex = 0
        Me.RB_Input01.TabStop = True
        Me.RB_Input01.Text = "左揃い"
        Me.RB_Input01.UseVisualStyleBackColor = True
        '
        'P_Horizontal01
        '
        Me.P_Horizontal01.Controls.Add(Me.NUD_Width)
        Me.P_Horizontal01.Controls.Add(Me.Lbl_Width02)
        Me.P_Horizontal01.Controls.Add(Me.Lbl_Width01)
        Me.P_Horizontal01.Controls.Add(Me.GB_Width)
        Me.P_Horizontal01.Location = New System.Drawing.Point(38, 38)
        Me.P_Horizontal01.Name = "P_Horizontal01"
        Me.P_Horizontal01.Size = New System.Drawing.Size(444, 70)
        Me.P_Horizontal01.TabIndex = 0
        '
        'RB_Horizontal02
        '
        Me.RB_Horizontal02.AutoSize = True
        Me.RB_Horizontal02.Location = New System.Drawing.Point(16, 114)
        Me.RB_Horizontal02.Name = "RB_Horizontal02"
        Me.RB_Horizontal02.Size = New System.Drawing.Size(127, 16)
        Me.RB_Horizontal02.TabIndex = 1
        Me.RB_Horizontal02.TabStop = True
        Me.RB_Horizontal02.Text = "文字数固定での指定"
        Me.RB_Horizontal02.UseVisualStyleBackColor = True
        '
        'RB_Horizontal01
        '
        Me.RB_Horizontal01.AutoSize = True
        Me.RB_Horizontal01.Location = New System.Drawing.Point(16, 18)
        Me.RB_Horizontal01.Name = "RB_Horizontal01"
        Me.RB_Horizontal01.Size = New System.Drawing.Size(139, 16)
        Me.RB_Horizontal01.TabIndex = 0
        Me.RB_Horizontal01.TabStop = True
        Me.RB_Horizontal01.Text = "基準文字列幅での指定"
        Me.RB_Horizontal01.UseVisualStyleBackColor = True
        '
        'NUD_StringSpace
        '
        Me.NUD_StringSpace.DecimalPlaces = 1
        Me.NUD_StringSpace.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NUD_StringSpace.Location = New System.Drawing.Point(109, 233)
        Me.NUD_StringSpace.Name = "NUD_StringSpace"
        Me.NUD_StringSpace.Size = New System.Drawing.Size(50, 19)
        Me.NUD_StringSpace.TabIndex = 2
        Me.NUD_StringSpace.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_Width03
        '
        Me.Lbl_Width03.AutoSize = True
        Me.Lbl_Width03.Location = New System.Drawing.Point(12, 236)
        Me.Lbl_Width03.Name = "Lbl_Width03"
        Me.Lbl_Width03.Size = New System.Drawing.Size(50, 12)
        Me.Lbl_Width03.TabIndex = 1
        Me.Lbl_Width03.Text = "字間(&S)："
        '
        'GB_R
        '
        Me.GB_R.Controls.Add(Me.Lbl_V_MaxCount_Sub)
        Me.GB_R.Controls.Add(Me.NUD_V_MaxCount)
        Me.GB_R.Controls.Add(Me.Lbl_V_MaxCount)
        Me.GB_R.Controls.Add(Me.Lbl_Row)
        Me.GB_R.Controls.Add(Me.NUD_Row)
        Me.GB_R.Controls.Add(Me.GB_Row)
        Me.GB_R.Location = New System.Drawing.Point(12, 380)
        Me.GB_R.Name = "GB_R"
        Me.GB_R.Size = New System.Drawing.Size(507, 110)
        Me.GB_R.TabIndex = 2
        Me.GB_R.TabStop = False
        Me.GB_R.Text = "縦の設定"
        '
        'Lbl_V_MaxCount_Sub
        '
        Me.Lbl_V_MaxCount_Sub.AutoSize = True
        Me.Lbl_V_MaxCount_Sub.Location = New System.Drawing.Point(165, 87)
        Me.Lbl_V_MaxCount_Sub.Name = "Lbl_V_MaxCount_Sub"
        Me.Lbl_V_MaxCount_Sub.Size = New System.Drawing.Size(68, 12)
        Me.Lbl_V_MaxCount_Sub.TabIndex = 6
        Me.Lbl_V_MaxCount_Sub.Text = "(0：指定なし)"
        '
        'NUD_V_MaxCount
        '
        Me.NUD_V_MaxCount.Location = New System.Drawing.Point(109, 83)
        Me.NUD_V_MaxCount.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NUD_V_MaxCount.Name = "NUD_V_MaxCount"
        Me.NUD_V_MaxCount.Size = New System.Drawing.Size(50, 19)
        Me.NUD_V_MaxCount.TabIndex = 4
        Me.NUD_V_MaxCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Lbl_V_MaxCount
        '
        Me.Lbl_V_MaxCount.AutoSize = True
        Me.Lbl_V_MaxCount.Location = New System.Drawing.Point(12, 85)
        Me.Lbl_V_MaxCount.Name = "Lbl_V_MaxCount"
        Me.Lbl_V_MaxCount.Size = New System.Drawing.Size(75, 12)
        Me.Lbl_V_MaxCount.TabIndex = 3
        Me.Lbl_V_MaxCount.Text = "最大行数(&R)："
        '
        'Btn_ReturnStd
        '
        Me.Btn_ReturnStd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_ReturnStd.Location = New System.Drawing.Point(12, 716)
        Me.Btn_ReturnStd.Name = "Btn_ReturnStd"
        Me.Btn_ReturnStd.Size = New System.Drawing.Size(77, 21)
        Me.Btn_ReturnStd.TabIndex = 4
        Me.Btn_ReturnStd.Text = "標準に戻す"
        Me.Btn_ReturnStd.UseVisualStyleBackColor = True
        '
        'Gr_Format
        '
        Me.Gr_Format.Controls.Add(Me.Txt_Sample2)
        Me.Gr_Format.Controls.Add(Me.Txt_Sample1)
        Me.Gr_Format.Controls.Add(Me.Lbl_ChangeFormatValue2)
        Me.Gr_Format.Controls.Add(Me.Lbl_ChangeFormatValue)
        Me.Gr_Format.Controls.Add(Me.Lbl_ChangeFormat)
        Me.Gr_Format.Controls.Add(Me.Txt_ChangeFormat)
        Me.Gr_Format.Controls.Add(Me.Lbl_DayChangeFormat)
        Me.Gr_Format.Controls.Add(Me.Txt_AddAfterStr)
        Me.Gr_Format.Controls.Add(Me.Txt_AddBeforeStr)
        Me.Gr_Format.Controls.Add(Me.Lbl_AddAfterStr)
        Me.Gr_Format.Controls.Add(Me.Lbl_AddBeforeStr)
        Me.Gr_Format.Controls.Add(Me.Txt_DayChangeFormat)
        Me.Gr_Format.Controls.Add(Me.Chk_DayChange)
        Me.Gr_Format.Location = New System.Drawing.Point(12, 498)
        Me.Gr_Format.Name = "Gr_Format"
        Me.Gr_Format.Size = New System.Drawing.Size(507, 173)
        Me.Gr_Format.TabIndex = 3
        Me.Gr_Format.TabStop = False
        Me.Gr_Format.Text = "フォーマットの設定"
        '
        'Txt_Sample2
        '
        Me.Txt_Sample2.Location = New System.Drawing.Point(314, 67)
        Me.Txt_Sample2.Name = "Txt_Sample2"
        Me.Txt_Sample2.Size = New System.Drawing.Size(67, 19)
        Me.Txt_Sample2.TabIndex = 12
        '
        'Txt_Sample1
        '
        Me.Txt_Sample1.Location = New System.Drawing.Point(227, 66)
        Me.Txt_Sample1.Name = "Txt_Sample1"
        Me.Txt_Sample1.Size = New System.Drawing.Size(67, 19)
        Me.Txt_Sample1.TabIndex = 11
        '
        'Lbl_ChangeFormatValue2
        '
        Me.Lbl_ChangeFormatValue2.AutoSize = True
        Me.Lbl_ChangeFormatValue2.ForeColor = System.Drawing.Color.Blue
        Me.Lbl_ChangeFormatValue2.Location = New System.Drawing.Point(312, 89)
        Me.Lbl_ChangeFormatValue2.Name = "Lbl_ChangeFormatValue2"
        Me.Lbl_ChangeFormatValue2.Size = New System.Drawing.Size(59, 12)
        Me.Lbl_ChangeFormatValue2.TabIndex = 10
        Me.Lbl_ChangeFormatValue2.Text = "999999999"
        '
        'Lbl_ChangeFormatValue
        '
        Me.Lbl_ChangeFormatValue.AutoSize = True
        Me.Lbl_ChangeFormatValue.ForeColor = System.Drawing.Color.Blue
        Me.Lbl_ChangeFormatValue.Location = New System.Drawing.Point(229, 89)
        Me.Lbl_ChangeFormatValue.Name = "Lbl_ChangeFormatValue"
        Me.Lbl_ChangeFormatValue.Size = New System.Drawing.Size(59, 12)
        Me.Lbl_ChangeFormatValue.TabIndex = 9
        Me.Lbl_ChangeFormatValue.Text = "999999999"
        '
        'Lbl_ChangeFormat
        '
        Me.Lbl_ChangeFormat.AutoSize = True
        Me.Lbl_ChangeFormat.Location = New System.Drawing.Point(17, 69)
        Me.Lbl_ChangeFormat.Name = "Lbl_ChangeFormat"
        Me.Lbl_ChangeFormat.Size = New System.Drawing.Size(101, 12)
        Me.Lbl_ChangeFormat.TabIndex = 8
        Me.Lbl_ChangeFormat.Text = "フォーマット書式(&C)："
        '
        'Txt_ChangeFormat
        '
        Me.Txt_ChangeFormat.Location = New System.Drawing.Point(38, 86)
        Me.Txt_ChangeFormat.Name = "Txt_ChangeFormat"
        Me.Txt_ChangeFormat.Size = New System.Drawing.Size(173, 19)
        Me.Txt_ChangeFormat.TabIndex = 7
        '
        'Lbl_DayChangeFormat
        '
        Me.Lbl_DayChangeFormat.AutoSize = True
        Me.Lbl_DayChangeFormat.ForeColor = System.Drawing.Color.Blue
        Me.Lbl_DayChangeFormat.Location = New System.Drawing.Point(226, 43)
        Me.Lbl_DayChangeFormat.Name = "Lbl_DayChangeFormat"
        Me.Lbl_DayChangeFormat.Size = New System.Drawing.Size(65, 12)
        Me.Lbl_DayChangeFormat.TabIndex = 6
        Me.Lbl_DayChangeFormat.Text = "9999/99/99"
        '
        'Txt_AddAfterStr
        '
        Me.Txt_AddAfterStr.Location = New System.Drawing.Point(188, 143)
        Me.Txt_AddAfterStr.Name = "Txt_AddAfterStr"
        Me.Txt_AddAfterStr.Size = New System.Drawing.Size(173, 19)
        Me.Txt_AddAfterStr.TabIndex = 5
        '
        'Txt_AddBeforeStr
        '
        Me.Txt_AddBeforeStr.Location = New System.Drawing.Point(188, 118)
        Me.Txt_AddBeforeStr.Name = "Txt_AddBeforeStr"
        Me.Txt_AddBeforeStr.Size = New System.Drawing.Size(173, 19)
        Me.Txt_AddBeforeStr.TabIndex = 4
        '
        'Lbl_AddAfterStr
        '
        Me.Lbl_AddAfterStr.AutoSize = True
        Me.Lbl_AddAfterStr.Location = New System.Drawing.Point(17, 146)
        Me.Lbl_AddAfterStr.Name = "Lbl_AddAfterStr"
        Me.Lbl_AddAfterStr.Size = New System.Drawing.Size(165, 12)
        Me.Lbl_AddAfterStr.TabIndex = 3
        Me.Lbl_AddAfterStr.Text = "データの後に追加する文字列(&A)："
        '
        'Lbl_AddBeforeStr
        '
        Me.Lbl_AddBeforeStr.AutoSize = True
        Me.Lbl_AddBeforeStr.Location = New System.Drawing.Point(17, 121)
        Me.Lbl_AddBeforeStr.Name = "Lbl_AddBeforeStr"
        Me.Lbl_AddBeforeStr.Size = New System.Drawing.Size(165, 12)
        Me.Lbl_AddBeforeStr.TabIndex = 2
        Me.Lbl_AddBeforeStr.Text = "データの前に追加する文字列(&B)："
        '
        'Txt_DayChangeFormat
        '
        Me.Txt_DayChangeFormat.Location = New System.Drawing.Point(38, 40)
        Me.Txt_DayChangeFormat.Name = "Txt_DayChangeFormat"
        Me.Txt_DayChangeFormat.Size = New System.Drawing.Size(173, 19)
        Me.Txt_DayChangeFormat.TabIndex = 1
        '
        'Chk_DayChange
        '
        Me.Chk_DayChange.AutoSize = True
        Me.Chk_DayChange.Location = New System.Drawing.Point(14, 18)
        Me.Chk_DayChange.Name = "Chk_DayChange"
        Me.Chk_DayChange.Size = New System.Drawing.Size(116, 16)
        Me.Chk_DayChange.TabIndex = 0
        Me.Chk_DayChange.Text = "日付変換を行う(&D)"
        Me.Chk_DayChange.UseVisualStyleBackColor = True
        '
        'GB_Font
        '
        Me.GB_Font.Controls.Add(Me.Lbl_Font)
        Me.GB_Font.Controls.Add(Me.Btn_Font)
        Me.GB_Font.Location = New System.Drawing.Point(12, 7)
        Me.GB_Font.Name = "GB_Font"
        Me.GB_Font.Size = New System.Drawing.Size(507, 45)
        Me.GB_Font.TabIndex = 0
        Me.GB_Font.TabStop = False
        Me.GB_Font.Text = "フォント"
        '
        'Lbl_Font
        '
        Me.Lbl_Font.AutoSize = True
        Me.Lbl_Font.Location = New System.Drawing.Point(119, 21)
        Me.Lbl_Font.Name = "Lbl_Font"
        Me.Lbl_Font.Size = New System.Drawing.Size(50, 12)
        Me.Lbl_Font.TabIndex = 1
        Me.Lbl_Font.Text = "フォント名"
        '
        'Btn_Font
        '
        Me.Btn_Font.Location = New System.Drawing.Point(18, 17)
        Me.Btn_Font.Name = "Btn_Font"
        Me.Btn_Font.Size = New System.Drawing.Size(94, 21)
        Me.Btn_Font.TabIndex = 0
        Me.Btn_Font.Text = "フォント(&F)"
        Me.Btn_Font.UseVisualStyleBackColor = True
        '
        'CB_DataZeroNotOut
        '
        Me.CB_DataZeroNotOut.AutoSize = True
        Me.CB_DataZeroNotOut.Location = New System.Drawing.Point(12, 677)
        Me.CB_DataZeroNotOut.Name = "CB_DataZeroNotOut"
        Me.CB_DataZeroNotOut.Size = New System.Drawing.Size(178, 16)
        Me.CB_DataZeroNotOut.TabIndex = 6
        Me.CB_DataZeroNotOut.Text = "データ値が0のときは出力しない。"
        Me.CB_DataZeroNotOut.UseVisualStyleBackColor = True
        '
        'Dialog_SeikyuPrnLayout_Detail
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(531, 751)
        Me.Controls.Add(Me.CB_DataZeroNotOut)
        Me.Controls.Add(Me.GB_Font)
        Me.Controls.Add(Me.Gr_Format)
        Me.Controls.Add(Me.Btn_ReturnStd)
        Me.Controls.Add(Me.GB_R)
        Me.Controls.Add(Me.GB_W)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_SeikyuPrnLayout_Detail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "詳細設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.NUD_Width, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB_Width.ResumeLayout(False)
        Me.GB_Width.PerformLayout()
        CType(Me.NUD_Row, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB_Row.ResumeLayout(False)
        Me.GB_Row.PerformLayout()
        Me.GB_W.ResumeLayout(False)
        Me.GB_W.PerformLayout()
        CType(Me.NUD_Paragraph_X, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_H_MaxCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB_Horizontal.ResumeLayout(False)
        Me.GB_Horizontal.PerformLayout()
        Me.P_Horizontal02.ResumeLayout(False)
        Me.P_Horizontal02.PerformLayout()
        CType(Me.NUD_InputCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB_Width2.ResumeLayout(False)
        Me.GB_Width2.PerformLayout()
        Me.P_Horizontal01.ResumeLayout(False)
        Me.P_Horizontal01.PerformLayout()
        CType(Me.NUD_StringSpace, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB_R.ResumeLayout(False)
        Me.GB_R.PerformLayout()
        CType(Me.NUD_V_MaxCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Gr_Format.ResumeLayout(False)
        Me.Gr_Format.PerformLayout()
        Me.GB_Font.ResumeLayout(False)
        Me.GB_Font.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Lbl_Width01 As System.Windows.Forms.Label
    Friend WithEvents NUD_Width As System.Windows.Forms.NumericUpDown
    Friend WithEvents Lbl_Width02 As System.Windows.Forms.Label
    Friend WithEvents GB_Width As System.Windows.Forms.GroupBox
    Friend WithEvents RB_Width03 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Width02 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Width01 As System.Windows.Forms.RadioButton
    Friend WithEvents Lbl_Row As System.Windows.Forms.Label
    Friend WithEvents NUD_Row As System.Windows.Forms.NumericUpDown
    Friend WithEvents GB_Row As System.Windows.Forms.GroupBox
    Friend WithEvents RB_Row03 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Row02 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Row01 As System.Windows.Forms.RadioButton
    Friend WithEvents GB_W As System.Windows.Forms.GroupBox
    Friend WithEvents NUD_StringSpace As System.Windows.Forms.NumericUpDown
    Friend WithEvents Lbl_Width03 As System.Windows.Forms.Label
    Friend WithEvents GB_R As System.Windows.Forms.GroupBox
    Friend WithEvents GB_Horizontal As System.Windows.Forms.GroupBox
    Friend WithEvents P_Horizontal02 As System.Windows.Forms.Panel
    Friend WithEvents NUD_InputCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_InputCount As System.Windows.Forms.Label
    Friend WithEvents GB_Width2 As System.Windows.Forms.GroupBox
    Friend WithEvents RB_Input02 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Input01 As System.Windows.Forms.RadioButton
    Friend WithEvents P_Horizontal01 As System.Windows.Forms.Panel
    Friend WithEvents RB_Horizontal02 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Horizontal01 As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_ReturnStd As System.Windows.Forms.Button
    Friend WithEvents NUD_H_MaxCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Lbl_H_MaxCount As System.Windows.Forms.Label
    Friend WithEvents NUD_V_MaxCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Lbl_V_MaxCount As System.Windows.Forms.Label
    Friend WithEvents Lbl_H_MaxCount_Sub As System.Windows.Forms.Label
    Friend WithEvents Lbl_V_MaxCount_Sub As System.Windows.Forms.Label
    Friend WithEvents Gr_Format As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_AddAfterStr As System.Windows.Forms.TextBox
    Friend WithEvents Txt_AddBeforeStr As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_AddAfterStr As System.Windows.Forms.Label
    Friend WithEvents Lbl_AddBeforeStr As System.Windows.Forms.Label
    Friend WithEvents Txt_DayChangeFormat As System.Windows.Forms.TextBox
    Friend WithEvents Chk_DayChange As System.Windows.Forms.CheckBox
    Friend WithEvents Lbl_DayChangeFormat As System.Windows.Forms.Label
    Friend WithEvents Lbl_ChangeFormat As System.Windows.Forms.Label
    Friend WithEvents Txt_ChangeFormat As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_ChangeFormatValue As System.Windows.Forms.Label
    Friend WithEvents Lbl_ChangeFormatValue2 As System.Windows.Forms.Label
    Friend WithEvents GB_Font As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_Font As System.Windows.Forms.Label
    Friend WithEvents Btn_Font As System.Windows.Forms.Button
    Friend WithEvents NUD_Paragraph_X As System.Windows.Forms.NumericUpDown
    Friend WithEvents Lbl_Paragraph_X As System.Windows.Forms.Label
    Friend WithEvents Txt_Sample2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Sample1 As System.Windows.Forms.TextBox
    Friend WithEvents CB_DataZeroNotOut As System.Windows.Forms.CheckBox
End Class
