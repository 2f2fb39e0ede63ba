<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SFrm_TantousyaMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.TSMI_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Write = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_End = New System.Windows.Forms.ToolStripMenuItem()
        Me.GB_Search = New System.Windows.Forms.GroupBox()
        Me.Cmb_SearchKeyName = New System.Windows.Forms.ComboBox()
        Me.Txt_Search01 = New System.Windows.Forms.TextBox()
        Me.Btn_SearchData = New System.Windows.Forms.Button()
        Me.Btn_FirstData = New System.Windows.Forms.Button()
        Me.Btn_BeforeData = New System.Windows.Forms.Button()
        Me.NUD_DispData = New System.Windows.Forms.NumericUpDown()
        Me.Btn_NextData = New System.Windows.Forms.Button()
        Me.Btn_LastData = New System.Windows.Forms.Button()
        Me.Lbl_MaxDataCount = New System.Windows.Forms.Label()
        Me.Lbl_EditKind = New System.Windows.Forms.Label()
        Me.Lbl_No = New System.Windows.Forms.Label()
        Me.Txt_No = New System.Windows.Forms.TextBox()
        Me.Lbl_Syozoku = New System.Windows.Forms.Label()
        Me.Txt_Syozoku = New System.Windows.Forms.TextBox()
        Me.Lbl_Name = New System.Windows.Forms.Label()
        Me.Txt_Name = New System.Windows.Forms.TextBox()
        Me.Lbl_Kana = New System.Windows.Forms.Label()
        Me.Txt_Kana = New System.Windows.Forms.TextBox()
        Me.Lbl_Tel = New System.Windows.Forms.Label()
        Me.Txt_Tel = New System.Windows.Forms.TextBox()
        Me.Lbl_Bunrui1 = New System.Windows.Forms.Label()
        Me.Txt_Bunrui1 = New System.Windows.Forms.TextBox()
        Me.Lbl_Memo = New System.Windows.Forms.Label()
        Me.Txt_Memo = New System.Windows.Forms.TextBox()
        Me.Lbl_UseKind = New System.Windows.Forms.Label()
        Me.Cmb_UseKind = New System.Windows.Forms.ComboBox()
        Me.Lbl_LastInputDay = New System.Windows.Forms.Label()
        Me.Txt_LastInputDay = New System.Windows.Forms.TextBox()
        Me.Btn_New = New System.Windows.Forms.Button()
        Me.Btn_Delete = New System.Windows.Forms.Button()
        Me.Btn_Write = New System.Windows.Forms.Button()
        Me.P_KeyInfo = New System.Windows.Forms.Panel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1.SuspendLayout()
        Me.GB_Search.SuspendLayout()
        CType(Me.NUD_DispData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_File})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(560, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'TSMI_File
        '
        Me.TSMI_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_Write, Me.TSMI_New, Me.TSMI_Delete, Me.ToolStripSeparator1, Me.TSMI_End})
        Me.TSMI_File.Name = "TSMI_File"
        Me.TSMI_File.Size = New System.Drawing.Size(85, 20)
        Me.TSMI_File.Text = "ファイル(&F)"
        '
        'TSMI_Write
        '
        Me.TSMI_Write.Name = "TSMI_Write"
        Me.TSMI_Write.Size = New System.Drawing.Size(152, 22)
        Me.TSMI_Write.Text = "登録(&W)"
        '
        'TSMI_New
        '
        Me.TSMI_New.Name = "TSMI_New"
        Me.TSMI_New.Size = New System.Drawing.Size(152, 22)
        Me.TSMI_New.Text = "新規(&N)"
        '
        'TSMI_Delete
        '
        Me.TSMI_Delete.Name = "TSMI_Delete"
        Me.TSMI_Delete.Size = New System.Drawing.Size(152, 22)
        Me.TSMI_Delete.Text = "削除(&D)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(149, 6)
        '
        'TSMI_End
        '
        Me.TSMI_End.Name = "TSMI_End"
        Me.TSMI_End.Size = New System.Drawing.Size(152, 22)
        Me.TSMI_End.Text = "終了(&X)"
        '
        'GB_Search
        '
        Me.GB_Search.Controls.Add(Me.Cmb_SearchKeyName)
        Me.GB_Search.Controls.Add(Me.Txt_Search01)
        Me.GB_Search.Controls.Add(Me.Btn_SearchData)
        Me.GB_Search.Controls.Add(Me.Btn_FirstData)
        Me.GB_Search.Controls.Add(Me.Btn_BeforeData)
        Me.GB_Search.Controls.Add(Me.NUD_DispData)
        Me.GB_Search.Controls.Add(Me.Btn_NextData)
        Me.GB_Search.Controls.Add(Me.Btn_LastData)
        Me.GB_Search.Controls.Add(Me.Lbl_MaxDataCount)
        Me.GB_Search.Location = New System.Drawing.Point(12, 30)
        Me.GB_Search.Name = "GB_Search"
        Me.GB_Search.Size = New System.Drawing.Size(536, 82)
        Me.GB_Search.TabIndex = 1
        Me.GB_Search.TabStop = False
        Me.GB_Search.Text = "検索"
        '
        'Cmb_SearchKeyName
        '
        Me.Cmb_SearchKeyName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_SearchKeyName.FormattingEnabled = True
        Me.Cmb_SearchKeyName.Location = New System.Drawing.Point(10, 20)
        Me.Cmb_SearchKeyName.Name = "Cmb_SearchKeyName"
        Me.Cmb_SearchKeyName.Size = New System.Drawing.Size(150, 20)
        Me.Cmb_SearchKeyName.TabIndex = 0
        '
        'Txt_Search01
        '
        Me.Txt_Search01.Location = New System.Drawing.Point(166, 20)
        Me.Txt_Search01.Name = "Txt_Search01"
        Me.Txt_Search01.Size = New System.Drawing.Size(250, 19)
        Me.Txt_Search01.TabIndex = 1
        '
        'Btn_SearchData
        '
        Me.Btn_SearchData.Location = New System.Drawing.Point(422, 18)
        Me.Btn_SearchData.Name = "Btn_SearchData"
        Me.Btn_SearchData.Size = New System.Drawing.Size(100, 23)
        Me.Btn_SearchData.TabIndex = 2
        Me.Btn_SearchData.Text = "検索"
        Me.Btn_SearchData.UseVisualStyleBackColor = True
        '
        'Btn_FirstData
        '
        Me.Btn_FirstData.Location = New System.Drawing.Point(10, 50)
        Me.Btn_FirstData.Name = "Btn_FirstData"
        Me.Btn_FirstData.Size = New System.Drawing.Size(40, 23)
        Me.Btn_FirstData.TabIndex = 3
        Me.Btn_FirstData.Text = "|<"
        Me.Btn_FirstData.UseVisualStyleBackColor = True
        '
        'Btn_BeforeData
        '
        Me.Btn_BeforeData.Location = New System.Drawing.Point(52, 50)
        Me.Btn_BeforeData.Name = "Btn_BeforeData"
        Me.Btn_BeforeData.Size = New System.Drawing.Size(40, 23)
        Me.Btn_BeforeData.TabIndex = 4
        Me.Btn_BeforeData.Text = "<"
        Me.Btn_BeforeData.UseVisualStyleBackColor = True
        '
        'NUD_DispData
        '
        Me.NUD_DispData.Location = New System.Drawing.Point(96, 52)
        Me.NUD_DispData.Name = "NUD_DispData"
        Me.NUD_DispData.Size = New System.Drawing.Size(80, 19)
        Me.NUD_DispData.TabIndex = 5
        '
        'Btn_NextData
        '
        Me.Btn_NextData.Location = New System.Drawing.Point(180, 50)
        Me.Btn_NextData.Name = "Btn_NextData"
        Me.Btn_NextData.Size = New System.Drawing.Size(40, 23)
        Me.Btn_NextData.TabIndex = 6
        Me.Btn_NextData.Text = ">"
        Me.Btn_NextData.UseVisualStyleBackColor = True
        '
        'Btn_LastData
        '
        Me.Btn_LastData.Location = New System.Drawing.Point(222, 50)
        Me.Btn_LastData.Name = "Btn_LastData"
        Me.Btn_LastData.Size = New System.Drawing.Size(40, 23)
        Me.Btn_LastData.TabIndex = 7
        Me.Btn_LastData.Text = ">|"
        Me.Btn_LastData.UseVisualStyleBackColor = True
        '
        'Lbl_MaxDataCount
        '
        Me.Lbl_MaxDataCount.AutoSize = True
        Me.Lbl_MaxDataCount.Location = New System.Drawing.Point(272, 55)
        Me.Lbl_MaxDataCount.Name = "Lbl_MaxDataCount"
        Me.Lbl_MaxDataCount.Size = New System.Drawing.Size(35, 12)
        Me.Lbl_MaxDataCount.TabIndex = 8
        Me.Lbl_MaxDataCount.Text = "/ 0件"
        '
        'Lbl_EditKind
        '
        Me.Lbl_EditKind.AutoSize = True
        Me.Lbl_EditKind.Location = New System.Drawing.Point(12, 120)
        Me.Lbl_EditKind.Name = "Lbl_EditKind"
        Me.Lbl_EditKind.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_EditKind.TabIndex = 2
        Me.Lbl_EditKind.Text = "新規"
        '
        'Lbl_No
        '
        Me.Lbl_No.AutoSize = True
        Me.Lbl_No.Location = New System.Drawing.Point(12, 143)
        Me.Lbl_No.Name = "Lbl_No"
        Me.Lbl_No.TabIndex = 3
        Me.Lbl_No.Text = "担当者№"
        '
        'Txt_No
        '
        Me.Txt_No.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Txt_No.Location = New System.Drawing.Point(110, 140)
        Me.Txt_No.Name = "Txt_No"
        Me.Txt_No.Size = New System.Drawing.Size(120, 19)
        Me.Txt_No.TabIndex = 4
        '
        'Lbl_Syozoku
        '
        Me.Lbl_Syozoku.AutoSize = True
        Me.Lbl_Syozoku.Location = New System.Drawing.Point(12, 169)
        Me.Lbl_Syozoku.Name = "Lbl_Syozoku"
        Me.Lbl_Syozoku.TabIndex = 5
        Me.Lbl_Syozoku.Text = "所属"
        '
        'Txt_Syozoku
        '
        Me.Txt_Syozoku.Location = New System.Drawing.Point(110, 166)
        Me.Txt_Syozoku.Name = "Txt_Syozoku"
        Me.Txt_Syozoku.Size = New System.Drawing.Size(300, 19)
        Me.Txt_Syozoku.TabIndex = 6
        '
        'Lbl_Name
        '
        Me.Lbl_Name.AutoSize = True
        Me.Lbl_Name.Location = New System.Drawing.Point(12, 195)
        Me.Lbl_Name.Name = "Lbl_Name"
        Me.Lbl_Name.TabIndex = 7
        Me.Lbl_Name.Text = "名前"
        '
        'Txt_Name
        '
        Me.Txt_Name.Location = New System.Drawing.Point(110, 192)
        Me.Txt_Name.Name = "Txt_Name"
        Me.Txt_Name.Size = New System.Drawing.Size(300, 19)
        Me.Txt_Name.TabIndex = 8
        '
        'Lbl_Kana
        '
        Me.Lbl_Kana.AutoSize = True
        Me.Lbl_Kana.Location = New System.Drawing.Point(12, 221)
        Me.Lbl_Kana.Name = "Lbl_Kana"
        Me.Lbl_Kana.TabIndex = 9
        Me.Lbl_Kana.Text = "フリガナ"
        '
        'Txt_Kana
        '
        Me.Txt_Kana.Location = New System.Drawing.Point(110, 218)
        Me.Txt_Kana.Name = "Txt_Kana"
        Me.Txt_Kana.Size = New System.Drawing.Size(300, 19)
        Me.Txt_Kana.TabIndex = 10
        '
        'Lbl_Tel
        '
        Me.Lbl_Tel.AutoSize = True
        Me.Lbl_Tel.Location = New System.Drawing.Point(12, 247)
        Me.Lbl_Tel.Name = "Lbl_Tel"
        Me.Lbl_Tel.TabIndex = 11
        Me.Lbl_Tel.Text = "電話番号"
        '
        'Txt_Tel
        '
        Me.Txt_Tel.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Txt_Tel.Location = New System.Drawing.Point(110, 244)
        Me.Txt_Tel.Name = "Txt_Tel"
        Me.Txt_Tel.Size = New System.Drawing.Size(200, 19)
        Me.Txt_Tel.TabIndex = 12
        '
        'Lbl_Bunrui1
        '
        Me.Lbl_Bunrui1.AutoSize = True
        Me.Lbl_Bunrui1.Location = New System.Drawing.Point(12, 273)
        Me.Lbl_Bunrui1.Name = "Lbl_Bunrui1"
        Me.Lbl_Bunrui1.TabIndex = 13
        Me.Lbl_Bunrui1.Text = "分類"
        '
        'Txt_Bunrui1
        '
        Me.Txt_Bunrui1.Location = New System.Drawing.Point(110, 270)
        Me.Txt_Bunrui1.Name = "Txt_Bunrui1"
        Me.Txt_Bunrui1.Size = New System.Drawing.Size(200, 19)
        Me.Txt_Bunrui1.TabIndex = 14
        '
        'Lbl_Memo
        '
        Me.Lbl_Memo.AutoSize = True
        Me.Lbl_Memo.Location = New System.Drawing.Point(12, 299)
        Me.Lbl_Memo.Name = "Lbl_Memo"
        Me.Lbl_Memo.TabIndex = 15
        Me.Lbl_Memo.Text = "メモ"
        '
        'Txt_Memo
        '
        Me.Txt_Memo.AcceptsReturn = True
        Me.Txt_Memo.Location = New System.Drawing.Point(110, 296)
        Me.Txt_Memo.MaxLength = 2048
        Me.Txt_Memo.Multiline = True
        Me.Txt_Memo.Name = "Txt_Memo"
        Me.Txt_Memo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Txt_Memo.Size = New System.Drawing.Size(430, 60)
        Me.Txt_Memo.TabIndex = 16
        '
        'Lbl_UseKind
        '
        Me.Lbl_UseKind.AutoSize = True
        Me.Lbl_UseKind.Location = New System.Drawing.Point(12, 367)
        Me.Lbl_UseKind.Name = "Lbl_UseKind"
        Me.Lbl_UseKind.TabIndex = 17
        Me.Lbl_UseKind.Text = "使用種類"
        '
        'Cmb_UseKind
        '
        Me.Cmb_UseKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_UseKind.FormattingEnabled = True
        Me.Cmb_UseKind.Location = New System.Drawing.Point(110, 364)
        Me.Cmb_UseKind.Name = "Cmb_UseKind"
        Me.Cmb_UseKind.Size = New System.Drawing.Size(120, 20)
        Me.Cmb_UseKind.TabIndex = 18
        '
        'Lbl_LastInputDay
        '
        Me.Lbl_LastInputDay.AutoSize = True
        Me.Lbl_LastInputDay.Location = New System.Drawing.Point(12, 393)
        Me.Lbl_LastInputDay.Name = "Lbl_LastInputDay"
        Me.Lbl_LastInputDay.TabIndex = 19
        Me.Lbl_LastInputDay.Text = "更新日"
        '
        'Txt_LastInputDay
        '
        Me.Txt_LastInputDay.Location = New System.Drawing.Point(110, 390)
        Me.Txt_LastInputDay.Name = "Txt_LastInputDay"
        Me.Txt_LastInputDay.ReadOnly = True
        Me.Txt_LastInputDay.Size = New System.Drawing.Size(160, 19)
        Me.Txt_LastInputDay.TabIndex = 20
        Me.Txt_LastInputDay.TabStop = False
        '
        'Btn_New
        '
        Me.Btn_New.Location = New System.Drawing.Point(232, 420)
        Me.Btn_New.Name = "Btn_New"
        Me.Btn_New.Size = New System.Drawing.Size(100, 28)
        Me.Btn_New.TabIndex = 22
        Me.Btn_New.Text = "新規"
        Me.Btn_New.UseVisualStyleBackColor = True
        '
        'Btn_Delete
        '
        Me.Btn_Delete.Location = New System.Drawing.Point(338, 420)
        Me.Btn_Delete.Name = "Btn_Delete"
        Me.Btn_Delete.Size = New System.Drawing.Size(100, 28)
        Me.Btn_Delete.TabIndex = 23
        Me.Btn_Delete.Text = "削除"
        Me.Btn_Delete.UseVisualStyleBackColor = True
        '
        'Btn_Write
        '
        Me.Btn_Write.Location = New System.Drawing.Point(444, 420)
        Me.Btn_Write.Name = "Btn_Write"
        Me.Btn_Write.Size = New System.Drawing.Size(100, 28)
        Me.Btn_Write.TabIndex = 21
        Me.Btn_Write.Text = "登録"
        Me.Btn_Write.UseVisualStyleBackColor = True
        '
        'P_KeyInfo
        '
        Me.P_KeyInfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.P_KeyInfo.Location = New System.Drawing.Point(0, 456)
        Me.P_KeyInfo.Name = "P_KeyInfo"
        Me.P_KeyInfo.Size = New System.Drawing.Size(560, 35)
        Me.P_KeyInfo.TabIndex = 24
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 491)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(560, 22)
        Me.StatusStrip1.TabIndex = 25
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'SFrm_TantousyaMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 513)
        Me.Controls.Add(Me.GB_Search)
        Me.Controls.Add(Me.Lbl_EditKind)
        Me.Controls.Add(Me.Lbl_No)
        Me.Controls.Add(Me.Txt_No)
        Me.Controls.Add(Me.Lbl_Syozoku)
        Me.Controls.Add(Me.Txt_Syozoku)
        Me.Controls.Add(Me.Lbl_Name)
        Me.Controls.Add(Me.Txt_Name)
        Me.Controls.Add(Me.Lbl_Kana)
        Me.Controls.Add(Me.Txt_Kana)
        Me.Controls.Add(Me.Lbl_Tel)
        Me.Controls.Add(Me.Txt_Tel)
        Me.Controls.Add(Me.Lbl_Bunrui1)
        Me.Controls.Add(Me.Txt_Bunrui1)
        Me.Controls.Add(Me.Lbl_Memo)
        Me.Controls.Add(Me.Txt_Memo)
        Me.Controls.Add(Me.Lbl_UseKind)
        Me.Controls.Add(Me.Cmb_UseKind)
        Me.Controls.Add(Me.Lbl_LastInputDay)
        Me.Controls.Add(Me.Txt_LastInputDay)
        Me.Controls.Add(Me.Btn_Write)
        Me.Controls.Add(Me.Btn_New)
        Me.Controls.Add(Me.Btn_Delete)
        Me.Controls.Add(Me.P_KeyInfo)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "SFrm_TantousyaMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "担当者台帳登録"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GB_Search.ResumeLayout(False)
        Me.GB_Search.PerformLayout()
        CType(Me.NUD_DispData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents TSMI_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_Write As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_New As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSMI_End As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GB_Search As System.Windows.Forms.GroupBox
    Friend WithEvents Cmb_SearchKeyName As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_Search01 As System.Windows.Forms.TextBox
    Friend WithEvents Btn_SearchData As System.Windows.Forms.Button
    Friend WithEvents Btn_FirstData As System.Windows.Forms.Button
    Friend WithEvents Btn_BeforeData As System.Windows.Forms.Button
    Friend WithEvents NUD_DispData As System.Windows.Forms.NumericUpDown
    Friend WithEvents Btn_NextData As System.Windows.Forms.Button
    Friend WithEvents Btn_LastData As System.Windows.Forms.Button
    Friend WithEvents Lbl_MaxDataCount As System.Windows.Forms.Label
    Friend WithEvents Lbl_EditKind As System.Windows.Forms.Label
    Friend WithEvents Lbl_No As System.Windows.Forms.Label
    Friend WithEvents Txt_No As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Syozoku As System.Windows.Forms.Label
    Friend WithEvents Txt_Syozoku As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Name As System.Windows.Forms.Label
    Friend WithEvents Txt_Name As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Kana As System.Windows.Forms.Label
    Friend WithEvents Txt_Kana As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Tel As System.Windows.Forms.Label
    Friend WithEvents Txt_Tel As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Bunrui1 As System.Windows.Forms.Label
    Friend WithEvents Txt_Bunrui1 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Memo As System.Windows.Forms.Label
    Friend WithEvents Txt_Memo As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_UseKind As System.Windows.Forms.Label
    Friend WithEvents Cmb_UseKind As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_LastInputDay As System.Windows.Forms.Label
    Friend WithEvents Txt_LastInputDay As System.Windows.Forms.TextBox
    Friend WithEvents Btn_New As System.Windows.Forms.Button
    Friend WithEvents Btn_Delete As System.Windows.Forms.Button
    Friend WithEvents Btn_Write As System.Windows.Forms.Button
    Friend WithEvents P_KeyInfo As System.Windows.Forms.Panel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
End Class
