<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_InputWrite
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
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Chk_All_02 = New System.Windows.Forms.CheckBox()
        Me.Chk_All_01 = New System.Windows.Forms.CheckBox()
        Me.GB_CodeInput = New System.Windows.Forms.GroupBox()
        Me.DGV_Code = New System.Windows.Forms.DataGridView()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Chk_All_06 = New System.Windows.Forms.CheckBox()
        Me.Chk_All_05 = New System.Windows.Forms.CheckBox()
        Me.Chk_All_03 = New System.Windows.Forms.CheckBox()
        Me.Chk_All_04 = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GB_Denpyou_No_01 = New System.Windows.Forms.GroupBox()
        Me.Chk_Denpyou_No_01_01 = New System.Windows.Forms.CheckBox()
        Me.Lbl_Denpyou_No_01_Sub = New System.Windows.Forms.Label()
        Me.NUD_Denpyou_No_01 = New System.Windows.Forms.NumericUpDown()
        Me.Lbl_Denpyou_No_01 = New System.Windows.Forms.Label()
        Me.Chk_Denpyou_No_01 = New System.Windows.Forms.CheckBox()
        Me.GB_DenpyouHead = New System.Windows.Forms.GroupBox()
        Me.Chk_Denpyou_11 = New System.Windows.Forms.CheckBox()
        Me.Cmb_Denpyou_07 = New System.Windows.Forms.ComboBox()
        Me.Lbl_Denpyou_07 = New System.Windows.Forms.Label()
        Me.Cmb_Denpyou_06 = New System.Windows.Forms.ComboBox()
        Me.Cmb_Denpyou_08 = New System.Windows.Forms.ComboBox()
        Me.Lbl_Denpyou_06 = New System.Windows.Forms.Label()
        Me.Lbl_Denpyou_08 = New System.Windows.Forms.Label()
        Me.Chk_Denpyou_04_1 = New System.Windows.Forms.CheckBox()
        Me.Lbl_Denpyou_05_D = New System.Windows.Forms.Label()
        Me.NUD_Denpyou_05 = New System.Windows.Forms.NumericUpDown()
        Me.Cmb_Denpyou_05 = New System.Windows.Forms.ComboBox()
        Me.Chk_Denpyou_05 = New System.Windows.Forms.CheckBox()
        Me.Lbl_Denpyou_04_D = New System.Windows.Forms.Label()
        Me.Cmb_DenpyouHead = New System.Windows.Forms.ComboBox()
        Me.NUD_Denpyou_04 = New System.Windows.Forms.NumericUpDown()
        Me.Chk_Denpyou_03 = New System.Windows.Forms.CheckBox()
        Me.Lbl_Denpyou_04 = New System.Windows.Forms.Label()
        Me.Chk_Denpyou_04 = New System.Windows.Forms.CheckBox()
        Me.Chk_Denpyou_02 = New System.Windows.Forms.CheckBox()
        Me.Chk_Denpyou_01 = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.NUD_ListCount03 = New System.Windows.Forms.NumericUpDown()
        Me.NUD_ListCount02 = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NUD_ListCount01 = New System.Windows.Forms.NumericUpDown()
        Me.Lbl_List = New System.Windows.Forms.Label()
        Me.Lbl_All_05 = New System.Windows.Forms.Label()
        Me.GB_CodeInput.SuspendLayout()
        CType(Me.DGV_Code, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GB_Denpyou_No_01.SuspendLayout()
        CType(Me.NUD_Denpyou_No_01, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB_DenpyouHead.SuspendLayout()
        CType(Me.NUD_Denpyou_05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_Denpyou_04, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.NUD_ListCount03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_ListCount02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_ListCount01, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(365, 471)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(438, 471)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "キャンセル"
        '
        'Chk_All_02
        '
        Me.Chk_All_02.AutoSize = True
        Me.Chk_All_02.Location = New System.Drawing.Point(14, 37)
        Me.Chk_All_02.Name = "Chk_All_02"
        Me.Chk_All_02.Size = New System.Drawing.Size(185, 16)
        Me.Chk_All_02.TabIndex = 1
        Me.Chk_All_02.Text = "最終項目入力後に登録を行う(&B)"
        Me.Chk_All_02.UseVisualStyleBackColor = True
        '
        'Chk_All_01
        '
        Me.Chk_All_01.AutoSize = True
        Me.Chk_All_01.Location = New System.Drawing.Point(14, 15)
        Me.Chk_All_01.Name = "Chk_All_01"
        Me.Chk_All_01.Size = New System.Drawing.Size(186, 16)
        Me.Chk_All_01.TabIndex = 0
        Me.Chk_All_01.Text = "登録後は新規入力状態にする(&A)"
        Me.Chk_All_01.UseVisualStyleBackColor = True
        '
        'GB_CodeInput
        '
        Me.GB_CodeInput.Controls.Add(Me.DGV_Code)
        Me.GB_CodeInput.Location = New System.Drawing.Point(12, 3)
        Me.GB_CodeInput.Name = "GB_CodeInput"
        Me.GB_CodeInput.Size = New System.Drawing.Size(474, 167)
        Me.GB_CodeInput.TabIndex = 3
        Me.GB_CodeInput.TabStop = False
        Me.GB_CodeInput.Text = "桁数指定"
        '
        'DGV_Code
        '
        Me.DGV_Code.AllowUserToAddRows = False
        Me.DGV_Code.AllowUserToDeleteRows = False
        Me.DGV_Code.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Code.Location = New System.Drawing.Point(10, 17)
        Me.DGV_Code.Name = "DGV_Code"
        Me.DGV_Code.RowHeadersVisible = False
        Me.DGV_Code.RowTemplate.Height = 21
        Me.DGV_Code.Size = New System.Drawing.Size(457, 143)
        Me.DGV_Code.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(497, 452)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Lbl_All_05)
        Me.TabPage1.Controls.Add(Me.Chk_All_06)
        Me.TabPage1.Controls.Add(Me.Chk_All_05)
        Me.TabPage1.Controls.Add(Me.Chk_All_03)
        Me.TabPage1.Controls.Add(Me.Chk_All_04)
        Me.TabPage1.Controls.Add(Me.Chk_All_02)
        Me.TabPage1.Controls.Add(Me.Chk_All_01)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(489, 426)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "全登録設定"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Chk_All_06
        '
        Me.Chk_All_06.AutoSize = True
        Me.Chk_All_06.Location = New System.Drawing.Point(14, 153)
        Me.Chk_All_06.Name = "Chk_All_06"
        Me.Chk_All_06.Size = New System.Drawing.Size(205, 16)
        Me.Chk_All_06.TabIndex = 5
        Me.Chk_All_06.Text = "終了時に確認メッセージを表示する(&F)"
        Me.Chk_All_06.UseVisualStyleBackColor = True
        '
        'Chk_All_05
        '
        Me.Chk_All_05.AutoSize = True
        Me.Chk_All_05.Location = New System.Drawing.Point(14, 102)
        Me.Chk_All_05.Name = "Chk_All_05"
        Me.Chk_All_05.Size = New System.Drawing.Size(437, 16)
        Me.Chk_All_05.TabIndex = 4
        Me.Chk_All_05.Text = "登録後、現在の内容をコピーして新しいデータを作成するか確認メッセージを表示する(&E)"
        Me.Chk_All_05.UseVisualStyleBackColor = True
        '
        'Chk_All_03
        '
        Me.Chk_All_03.AutoSize = True
        Me.Chk_All_03.Location = New System.Drawing.Point(14, 58)
        Me.Chk_All_03.Name = "Chk_All_03"
        Me.Chk_All_03.Size = New System.Drawing.Size(206, 16)
        Me.Chk_All_03.TabIndex = 2
        Me.Chk_All_03.Text = "登録前に確認メッセージを表示する(&C)"
        Me.Chk_All_03.UseVisualStyleBackColor = True
        '
        'Chk_All_04
        '
        Me.Chk_All_04.AutoSize = True
        Me.Chk_All_04.Location = New System.Drawing.Point(14, 80)
        Me.Chk_All_04.Name = "Chk_All_04"
        Me.Chk_All_04.Size = New System.Drawing.Size(190, 16)
        Me.Chk_All_04.TabIndex = 3
        Me.Chk_All_04.Text = "各台帳の№を自動割り振りする(&D)"
        Me.Chk_All_04.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GB_Denpyou_No_01)
        Me.TabPage2.Controls.Add(Me.Chk_Denpyou_No_01)
        Me.TabPage2.Controls.Add(Me.GB_DenpyouHead)
        Me.TabPage2.Controls.Add(Me.Chk_Denpyou_02)
        Me.TabPage2.Controls.Add(Me.Chk_Denpyou_01)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(489, 426)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "伝票入力設定"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GB_Denpyou_No_01
        '
        Me.GB_Denpyou_No_01.Controls.Add(Me.Chk_Denpyou_No_01_01)
        Me.GB_Denpyou_No_01.Controls.Add(Me.Lbl_Denpyou_No_01_Sub)
        Me.GB_Denpyou_No_01.Controls.Add(Me.NUD_Denpyou_No_01)
        Me.GB_Denpyou_No_01.Controls.Add(Me.Lbl_Denpyou_No_01)
        Me.GB_Denpyou_No_01.Location = New System.Drawing.Point(31, 79)
        Me.GB_Denpyou_No_01.Name = "GB_Denpyou_No_01"
        Me.GB_Denpyou_No_01.Size = New System.Drawing.Size(452, 62)
        Me.GB_Denpyou_No_01.TabIndex = 4
        Me.GB_Denpyou_No_01.TabStop = False
        '
        'Chk_Denpyou_No_01_01
        '
        Me.Chk_Denpyou_No_01_01.AutoSize = True
        Me.Chk_Denpyou_No_01_01.Location = New System.Drawing.Point(9, 38)
        Me.Chk_Denpyou_No_01_01.Name = "Chk_Denpyou_No_01_01"
        Me.Chk_Denpyou_No_01_01.Size = New System.Drawing.Size(227, 16)
        Me.Chk_Denpyou_No_01_01.TabIndex = 3
        Me.Chk_Denpyou_No_01_01.Text = "桁数に満たないときは、前に0を追加する(&E)"
        Me.Chk_Denpyou_No_01_01.UseVisualStyleBackColor = True
        '
        'Lbl_Denpyou_No_01_Sub
        '
        Me.Lbl_Denpyou_No_01_Sub.AutoSize = True
        Me.Lbl_Denpyou_No_01_Sub.Location = New System.Drawing.Point(144, 15)
        Me.Lbl_Denpyou_No_01_Sub.Name = "Lbl_Denpyou_No_01_Sub"
        Me.Lbl_Denpyou_No_01_Sub.Size = New System.Drawing.Size(123, 12)
        Me.Lbl_Denpyou_No_01_Sub.TabIndex = 1
        Me.Lbl_Denpyou_No_01_Sub.Text = "桁(1～11)を使用する(&D)"
        '
        'NUD_Denpyou_No_01
        '
        Me.NUD_Denpyou_No_01.Location = New System.Drawing.Point(100, 13)
        Me.NUD_Denpyou_No_01.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.NUD_Denpyou_No_01.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NUD_Denpyou_No_01.Name = "NUD_Denpyou_No_01"
        Me.NUD_Denpyou_No_01.Size = New System.Drawing.Size(37, 19)
        Me.NUD_Denpyou_No_01.TabIndex = 2
        Me.NUD_Denpyou_No_01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NUD_Denpyou_No_01.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Lbl_Denpyou_No_01
        '
        Me.Lbl_Denpyou_No_01.AutoSize = True
        Me.Lbl_Denpyou_No_01.Location = New System.Drawing.Point(7, 15)
        Me.Lbl_Denpyou_No_01.Name = "Lbl_Denpyou_No_01"
        Me.Lbl_Denpyou_No_01.Size = New System.Drawing.Size(87, 12)
        Me.Lbl_Denpyou_No_01.TabIndex = 0
        Me.Lbl_Denpyou_No_01.Text = "自社伝票№の下"
        '
        'Chk_Denpyou_No_01
        '
        Me.Chk_Denpyou_No_01.AutoSize = True
        Me.Chk_Denpyou_No_01.Location = New System.Drawing.Point(14, 59)
        Me.Chk_Denpyou_No_01.Name = "Chk_Denpyou_No_01"
        Me.Chk_Denpyou_No_01.Size = New System.Drawing.Size(248, 16)
        Me.Chk_Denpyou_No_01.TabIndex = 3
        Me.Chk_Denpyou_No_01.Text = "伝票番号の未入力時は自動割り振りを行う(&C)"
        Me.Chk_Denpyou_No_01.UseVisualStyleBackColor = True
        '
        'GB_DenpyouHead
        '
        Me.GB_DenpyouHead.Controls.Add(Me.Chk_Denpyou_11)
        Me.GB_DenpyouHead.Controls.Add(Me.Cmb_Denpyou_07)
        Me.GB_DenpyouHead.Controls.Add(Me.Lbl_Denpyou_07)
        Me.GB_DenpyouHead.Controls.Add(Me.Cmb_Denpyou_06)
        Me.GB_DenpyouHead.Controls.Add(Me.Cmb_Denpyou_08)
        Me.GB_DenpyouHead.Controls.Add(Me.Lbl_Denpyou_06)
        Me.GB_DenpyouHead.Controls.Add(Me.Lbl_Denpyou_08)
        Me.GB_DenpyouHead.Controls.Add(Me.Chk_Denpyou_04_1)
        Me.GB_DenpyouHead.Controls.Add(Me.Lbl_Denpyou_05_D)
        Me.GB_DenpyouHead.Controls.Add(Me.NUD_Denpyou_05)
        Me.GB_DenpyouHead.Controls.Add(Me.Cmb_Denpyou_05)
        Me.GB_DenpyouHead.Controls.Add(Me.Chk_Denpyou_05)
        Me.GB_DenpyouHead.Controls.Add(Me.Lbl_Denpyou_04_D)
        Me.GB_DenpyouHead.Controls.Add(Me.Cmb_DenpyouHead)
        Me.GB_DenpyouHead.Controls.Add(Me.NUD_Denpyou_04)
        Me.GB_DenpyouHead.Controls.Add(Me.Chk_Denpyou_03)
        Me.GB_DenpyouHead.Controls.Add(Me.Lbl_Denpyou_04)
        Me.GB_DenpyouHead.Controls.Add(Me.Chk_Denpyou_04)
        Me.GB_DenpyouHead.Location = New System.Drawing.Point(14, 147)
        Me.GB_DenpyouHead.Name = "GB_DenpyouHead"
        Me.GB_DenpyouHead.Size = New System.Drawing.Size(469, 274)
        Me.GB_DenpyouHead.TabIndex = 0
        Me.GB_DenpyouHead.TabStop = False
        Me.GB_DenpyouHead.Text = "日付設定"
        '
        'Chk_Denpyou_11
        '
        Me.Chk_Denpyou_11.AutoSize = True
        Me.Chk_Denpyou_11.Location = New System.Drawing.Point(6, 257)
        Me.Chk_Denpyou_11.Name = "Chk_Denpyou_11"
        Me.Chk_Denpyou_11.Size = New System.Drawing.Size(149, 16)
        Me.Chk_Denpyou_11.TabIndex = 17
        Me.Chk_Denpyou_11.Text = "単価訂正を可能にする(&V)"
        Me.Chk_Denpyou_11.UseVisualStyleBackColor = True
        '
        'Cmb_Denpyou_07
        '
        Me.Cmb_Denpyou_07.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Denpyou_07.FormattingEnabled = True
        Me.Cmb_Denpyou_07.Location = New System.Drawing.Point(132, 219)
        Me.Cmb_Denpyou_07.Name = "Cmb_Denpyou_07"
        Me.Cmb_Denpyou_07.Size = New System.Drawing.Size(118, 20)
        Me.Cmb_Denpyou_07.TabIndex = 14
        '
        'Lbl_Denpyou_07
        '
        Me.Lbl_Denpyou_07.AutoSize = True
        Me.Lbl_Denpyou_07.Location = New System.Drawing.Point(6, 222)
        Me.Lbl_Denpyou_07.Name = "Lbl_Denpyou_07"
        Me.Lbl_Denpyou_07.Size = New System.Drawing.Size(120, 12)
        Me.Lbl_Denpyou_07.TabIndex = 13
        Me.Lbl_Denpyou_07.Text = "消費税の対象日付(&T)："
        '
        'Cmb_Denpyou_06
        '
        Me.Cmb_Denpyou_06.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Denpyou_06.FormattingEnabled = True
        Me.Cmb_Denpyou_06.Location = New System.Drawing.Point(132, 193)
        Me.Cmb_Denpyou_06.Name = "Cmb_Denpyou_06"
        Me.Cmb_Denpyou_06.Size = New System.Drawing.Size(118, 20)
        Me.Cmb_Denpyou_06.TabIndex = 12
        '
        'Cmb_Denpyou_08
        '
        Me.Cmb_Denpyou_08.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Denpyou_08.FormattingEnabled = True
        Me.Cmb_Denpyou_08.Location = New System.Drawing.Point(132, 245)
        Me.Cmb_Denpyou_08.Name = "Cmb_Denpyou_08"
        Me.Cmb_Denpyou_08.Size = New System.Drawing.Size(118, 20)
        Me.Cmb_Denpyou_08.TabIndex = 16
        '
        'Lbl_Denpyou_06
        '
        Me.Lbl_Denpyou_06.AutoSize = True
        Me.Lbl_Denpyou_06.Location = New System.Drawing.Point(6, 196)
        Me.Lbl_Denpyou_06.Name = "Lbl_Denpyou_06"
        Me.Lbl_Denpyou_06.Size = New System.Drawing.Size(120, 12)
        Me.Lbl_Denpyou_06.TabIndex = 11
        Me.Lbl_Denpyou_06.Text = "請求日の対象日付(&S)："
        '
        'Lbl_Denpyou_08
        '
        Me.Lbl_Denpyou_08.AutoSize = True
        Me.Lbl_Denpyou_08.Location = New System.Drawing.Point(6, 248)
        Me.Lbl_Denpyou_08.Name = "Lbl_Denpyou_08"
        Me.Lbl_Denpyou_08.Size = New System.Drawing.Size(99, 12)
        Me.Lbl_Denpyou_08.TabIndex = 15
        Me.Lbl_Denpyou_08.Text = "原価端数処理(&U)："
        '
        'Chk_Denpyou_04_1
        '
        Me.Chk_Denpyou_04_1.AutoSize = True
        Me.Chk_Denpyou_04_1.Location = New System.Drawing.Point(26, 93)
        Me.Chk_Denpyou_04_1.Name = "Chk_Denpyou_04_1"
        Me.Chk_Denpyou_04_1.Size = New System.Drawing.Size(172, 16)
        Me.Chk_Denpyou_04_1.TabIndex = 3
        Me.Chk_Denpyou_04_1.Text = "日付はパソコンの日付にする(&C)"
        Me.Chk_Denpyou_04_1.UseVisualStyleBackColor = True
        '
        'Lbl_Denpyou_05_D
        '
        Me.Lbl_Denpyou_05_D.AutoSize = True
        Me.Lbl_Denpyou_05_D.Location = New System.Drawing.Point(160, 170)
        Me.Lbl_Denpyou_05_D.Name = "Lbl_Denpyou_05_D"
        Me.Lbl_Denpyou_05_D.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Denpyou_05_D.TabIndex = 10
        Me.Lbl_Denpyou_05_D.Text = "日後"
        '
        'NUD_Denpyou_05
        '
        Me.NUD_Denpyou_05.Location = New System.Drawing.Point(117, 163)
        Me.NUD_Denpyou_05.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NUD_Denpyou_05.Name = "NUD_Denpyou_05"
        Me.NUD_Denpyou_05.Size = New System.Drawing.Size(37, 19)
        Me.NUD_Denpyou_05.TabIndex = 9
        Me.NUD_Denpyou_05.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NUD_Denpyou_05.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Cmb_Denpyou_05
        '
        Me.Cmb_Denpyou_05.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Denpyou_05.FormattingEnabled = True
        Me.Cmb_Denpyou_05.Location = New System.Drawing.Point(26, 162)
        Me.Cmb_Denpyou_05.Name = "Cmb_Denpyou_05"
        Me.Cmb_Denpyou_05.Size = New System.Drawing.Size(82, 20)
        Me.Cmb_Denpyou_05.TabIndex = 8
        '
        'Chk_Denpyou_05
        '
        Me.Chk_Denpyou_05.AutoSize = True
        Me.Chk_Denpyou_05.Location = New System.Drawing.Point(6, 140)
        Me.Chk_Denpyou_05.Name = "Chk_Denpyou_05"
        Me.Chk_Denpyou_05.Size = New System.Drawing.Size(172, 16)
        Me.Chk_Denpyou_05.TabIndex = 7
        Me.Chk_Denpyou_05.Text = "日付はパソコンの日付にする(&C)"
        Me.Chk_Denpyou_05.UseVisualStyleBackColor = True
        '
        'Lbl_Denpyou_04_D
        '
        Me.Lbl_Denpyou_04_D.AutoSize = True
        Me.Lbl_Denpyou_04_D.Location = New System.Drawing.Point(125, 122)
        Me.Lbl_Denpyou_04_D.Name = "Lbl_Denpyou_04_D"
        Me.Lbl_Denpyou_04_D.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Denpyou_04_D.TabIndex = 6
        Me.Lbl_Denpyou_04_D.Text = "日後"
        '
        'Cmb_DenpyouHead
        '
        Me.Cmb_DenpyouHead.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_DenpyouHead.FormattingEnabled = True
        Me.Cmb_DenpyouHead.Location = New System.Drawing.Point(6, 18)
        Me.Cmb_DenpyouHead.Name = "Cmb_DenpyouHead"
        Me.Cmb_DenpyouHead.Size = New System.Drawing.Size(198, 20)
        Me.Cmb_DenpyouHead.TabIndex = 0
        '
        'NUD_Denpyou_04
        '
        Me.NUD_Denpyou_04.Location = New System.Drawing.Point(81, 115)
        Me.NUD_Denpyou_04.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NUD_Denpyou_04.Name = "NUD_Denpyou_04"
        Me.NUD_Denpyou_04.Size = New System.Drawing.Size(37, 19)
        Me.NUD_Denpyou_04.TabIndex = 5
        Me.NUD_Denpyou_04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NUD_Denpyou_04.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Chk_Denpyou_03
        '
        Me.Chk_Denpyou_03.AutoSize = True
        Me.Chk_Denpyou_03.Location = New System.Drawing.Point(6, 49)
        Me.Chk_Denpyou_03.Name = "Chk_Denpyou_03"
        Me.Chk_Denpyou_03.Size = New System.Drawing.Size(172, 16)
        Me.Chk_Denpyou_03.TabIndex = 1
        Me.Chk_Denpyou_03.Text = "日付はパソコンの日付にする(&C)"
        Me.Chk_Denpyou_03.UseVisualStyleBackColor = True
        '
        'Lbl_Denpyou_04
        '
        Me.Lbl_Denpyou_04.AutoSize = True
        Me.Lbl_Denpyou_04.Location = New System.Drawing.Point(24, 117)
        Me.Lbl_Denpyou_04.Name = "Lbl_Denpyou_04"
        Me.Lbl_Denpyou_04.Size = New System.Drawing.Size(51, 12)
        Me.Lbl_Denpyou_04.TabIndex = 4
        Me.Lbl_Denpyou_04.Text = "発注日の"
        '
        'Chk_Denpyou_04
        '
        Me.Chk_Denpyou_04.AutoSize = True
        Me.Chk_Denpyou_04.Location = New System.Drawing.Point(6, 71)
        Me.Chk_Denpyou_04.Name = "Chk_Denpyou_04"
        Me.Chk_Denpyou_04.Size = New System.Drawing.Size(172, 16)
        Me.Chk_Denpyou_04.TabIndex = 2
        Me.Chk_Denpyou_04.Text = "日付はパソコンの日付にする(&C)"
        Me.Chk_Denpyou_04.UseVisualStyleBackColor = True
        '
        'Chk_Denpyou_02
        '
        Me.Chk_Denpyou_02.AutoSize = True
        Me.Chk_Denpyou_02.Location = New System.Drawing.Point(14, 37)
        Me.Chk_Denpyou_02.Name = "Chk_Denpyou_02"
        Me.Chk_Denpyou_02.Size = New System.Drawing.Size(198, 16)
        Me.Chk_Denpyou_02.TabIndex = 2
        Me.Chk_Denpyou_02.Text = "変更登録は新規発行対象にする(&B)"
        Me.Chk_Denpyou_02.UseVisualStyleBackColor = True
        '
        'Chk_Denpyou_01
        '
        Me.Chk_Denpyou_01.AutoSize = True
        Me.Chk_Denpyou_01.Location = New System.Drawing.Point(14, 15)
        Me.Chk_Denpyou_01.Name = "Chk_Denpyou_01"
        Me.Chk_Denpyou_01.Size = New System.Drawing.Size(240, 16)
        Me.Chk_Denpyou_01.TabIndex = 1
        Me.Chk_Denpyou_01.Text = "登録後に印刷確認のメッセージを表示する(&A)"
        Me.Chk_Denpyou_01.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GB_CodeInput)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(489, 426)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "コード入力設定"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.NUD_ListCount03)
        Me.TabPage4.Controls.Add(Me.NUD_ListCount02)
        Me.TabPage4.Controls.Add(Me.Label2)
        Me.TabPage4.Controls.Add(Me.Label1)
        Me.TabPage4.Controls.Add(Me.NUD_ListCount01)
        Me.TabPage4.Controls.Add(Me.Lbl_List)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(489, 426)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "件数設定"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'NUD_ListCount03
        '
        Me.NUD_ListCount03.Location = New System.Drawing.Point(234, 58)
        Me.NUD_ListCount03.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NUD_ListCount03.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NUD_ListCount03.Name = "NUD_ListCount03"
        Me.NUD_ListCount03.Size = New System.Drawing.Size(72, 19)
        Me.NUD_ListCount03.TabIndex = 5
        Me.NUD_ListCount03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NUD_ListCount03.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'NUD_ListCount02
        '
        Me.NUD_ListCount02.Location = New System.Drawing.Point(234, 33)
        Me.NUD_ListCount02.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NUD_ListCount02.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NUD_ListCount02.Name = "NUD_ListCount02"
        Me.NUD_ListCount02.Size = New System.Drawing.Size(72, 19)
        Me.NUD_ListCount02.TabIndex = 4
        Me.NUD_ListCount02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NUD_ListCount02.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(182, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "台帳保守で1度に検索できる件数(&C)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "画面出力時に1度に出力する件数(&B)"
        '
        'NUD_ListCount01
        '
        Me.NUD_ListCount01.Location = New System.Drawing.Point(234, 9)
        Me.NUD_ListCount01.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NUD_ListCount01.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NUD_ListCount01.Name = "NUD_ListCount01"
        Me.NUD_ListCount01.Size = New System.Drawing.Size(72, 19)
        Me.NUD_ListCount01.TabIndex = 1
        Me.NUD_ListCount01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NUD_ListCount01.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Lbl_List
        '
        Me.Lbl_List.AutoSize = True
        Me.Lbl_List.Location = New System.Drawing.Point(13, 11)
        Me.Lbl_List.Name = "Lbl_List"
        Me.Lbl_List.Size = New System.Drawing.Size(149, 12)
        Me.Lbl_List.TabIndex = 0
        Me.Lbl_List.Text = "一覧で1度に検索する件数(&A)"
        '
        'Lbl_All_05
        '
        Me.Lbl_All_05.Location = New System.Drawing.Point(32, 121)
        Me.Lbl_All_05.Name = "Lbl_All_05"
        Me.Lbl_All_05.Size = New System.Drawing.Size(400, 29)
        Me.Lbl_All_05.TabIndex = 6
        Me.Lbl_All_05.Text = "Label3"
        '
        'Dialog_InputWrite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(517, 506)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_InputWrite"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "入力＆登録設定"
        Me.GB_CodeInput.ResumeLayout(False)
        CType(Me.DGV_Code, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GB_Denpyou_No_01.ResumeLayout(False)
        Me.GB_Denpyou_No_01.PerformLayout()
        CType(Me.NUD_Denpyou_No_01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB_DenpyouHead.ResumeLayout(False)
        Me.GB_DenpyouHead.PerformLayout()
        CType(Me.NUD_Denpyou_05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_Denpyou_04, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.NUD_ListCount03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_ListCount02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_ListCount01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GB_CodeInput As System.Windows.Forms.GroupBox
    Friend WithEvents DGV_Code As System.Windows.Forms.DataGridView
    Friend WithEvents Chk_All_02 As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Lbl_List As System.Windows.Forms.Label
    Friend WithEvents NUD_ListCount01 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Chk_All_04 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_All_03 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NUD_ListCount03 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NUD_ListCount02 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Chk_All_01 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Denpyou_03 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Denpyou_02 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Denpyou_01 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_All_05 As System.Windows.Forms.CheckBox
    Friend WithEvents Cmb_DenpyouHead As System.Windows.Forms.ComboBox
    Friend WithEvents GB_DenpyouHead As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_Denpyou_04_D As System.Windows.Forms.Label
    Friend WithEvents NUD_Denpyou_04 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Lbl_Denpyou_04 As System.Windows.Forms.Label
    Friend WithEvents Chk_Denpyou_04 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Denpyou_05 As System.Windows.Forms.CheckBox
    Friend WithEvents Lbl_Denpyou_05_D As System.Windows.Forms.Label
    Friend WithEvents NUD_Denpyou_05 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Cmb_Denpyou_05 As System.Windows.Forms.ComboBox
    Friend WithEvents Chk_Denpyou_04_1 As System.Windows.Forms.CheckBox
    Friend WithEvents Cmb_Denpyou_08 As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_Denpyou_08 As System.Windows.Forms.Label
    Friend WithEvents Cmb_Denpyou_06 As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_Denpyou_06 As System.Windows.Forms.Label
    Friend WithEvents Cmb_Denpyou_07 As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_Denpyou_07 As System.Windows.Forms.Label
    Friend WithEvents GB_Denpyou_No_01 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_Denpyou_No_01_01 As System.Windows.Forms.CheckBox
    Friend WithEvents Lbl_Denpyou_No_01_Sub As System.Windows.Forms.Label
    Friend WithEvents NUD_Denpyou_No_01 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Lbl_Denpyou_No_01 As System.Windows.Forms.Label
    Friend WithEvents Chk_Denpyou_No_01 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_All_06 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Denpyou_11 As System.Windows.Forms.CheckBox
    Friend WithEvents Lbl_All_05 As System.Windows.Forms.Label

End Class
