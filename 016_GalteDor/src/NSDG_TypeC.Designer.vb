<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NSDG_TypeC
    Inherits System.Windows.Forms.UserControl

    'UserControl は Dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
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
        Me.Lbl_No = New System.Windows.Forms.Label()
        Me.Txt_No = New System.Windows.Forms.TextBox()
        Me.Lbl_HinName = New System.Windows.Forms.Label()
        Me.Txt_HinName = New System.Windows.Forms.TextBox()
        Me.Lbl_Reference = New System.Windows.Forms.Label()
        Me.Txt_Reference = New System.Windows.Forms.TextBox()
        Me.Lbl_MeisaiBikou = New System.Windows.Forms.Label()
        Me.Txt_MeisaiBikou = New System.Windows.Forms.TextBox()
        Me.Lbl_Bikou = New System.Windows.Forms.Label()
        Me.Txt_Bikou = New System.Windows.Forms.TextBox()
        Me.Lbl_DGetCode = New System.Windows.Forms.Label()
        Me.Txt_DGetCode = New System.Windows.Forms.TextBox()
        Me.Lbl_Memo = New System.Windows.Forms.Label()
        Me.Txt_Memo = New System.Windows.Forms.TextBox()
        Me.Lbl_UseKind = New System.Windows.Forms.Label()
        Me.Txt_UseKind = New System.Windows.Forms.TextBox()
        Me.Lbl_LinkDataParentID = New System.Windows.Forms.Label()
        Me.Txt_LinkDataParentID = New System.Windows.Forms.TextBox()
        Me.Lbl_DataInputLastDay = New System.Windows.Forms.Label()
        Me.Txt_DataInputLastDay = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Lbl_No
        '
        Me.Lbl_No.Location = New System.Drawing.Point(3, 6)
        Me.Lbl_No.Name = "Lbl_No"
        Me.Lbl_No.Size = New System.Drawing.Size(90, 12)
        Me.Lbl_No.TabIndex = 0
        Me.Lbl_No.Text = "№"
        '
        'Txt_No
        '
        Me.Txt_No.Location = New System.Drawing.Point(93, 3)
        Me.Txt_No.Name = "Txt_No"
        Me.Txt_No.Size = New System.Drawing.Size(116, 19)
        Me.Txt_No.TabIndex = 1
        '
        'Lbl_HinName
        '
        Me.Lbl_HinName.Location = New System.Drawing.Point(3, 27)
        Me.Lbl_HinName.Name = "Lbl_HinName"
        Me.Lbl_HinName.Size = New System.Drawing.Size(90, 12)
        Me.Lbl_HinName.TabIndex = 2
        Me.Lbl_HinName.Text = "品名"
        '
        'Txt_HinName
        '
        Me.Txt_HinName.Location = New System.Drawing.Point(93, 24)
        Me.Txt_HinName.Name = "Txt_HinName"
        Me.Txt_HinName.Size = New System.Drawing.Size(116, 19)
        Me.Txt_HinName.TabIndex = 3
        '
        'Lbl_Reference
        '
        Me.Lbl_Reference.Location = New System.Drawing.Point(3, 48)
        Me.Lbl_Reference.Name = "Lbl_Reference"
        Me.Lbl_Reference.Size = New System.Drawing.Size(90, 12)
        Me.Lbl_Reference.TabIndex = 4
        Me.Lbl_Reference.Text = "参照"
        '
        'Txt_Reference
        '
        Me.Txt_Reference.Location = New System.Drawing.Point(93, 45)
        Me.Txt_Reference.Name = "Txt_Reference"
        Me.Txt_Reference.Size = New System.Drawing.Size(116, 19)
        Me.Txt_Reference.TabIndex = 5
        '
        'Lbl_MeisaiBikou
        '
        Me.Lbl_MeisaiBikou.Location = New System.Drawing.Point(3, 69)
        Me.Lbl_MeisaiBikou.Name = "Lbl_MeisaiBikou"
        Me.Lbl_MeisaiBikou.Size = New System.Drawing.Size(90, 12)
        Me.Lbl_MeisaiBikou.TabIndex = 6
        Me.Lbl_MeisaiBikou.Text = "明細備考"
        '
        'Txt_MeisaiBikou
        '
        Me.Txt_MeisaiBikou.Location = New System.Drawing.Point(93, 66)
        Me.Txt_MeisaiBikou.Name = "Txt_MeisaiBikou"
        Me.Txt_MeisaiBikou.Size = New System.Drawing.Size(116, 19)
        Me.Txt_MeisaiBikou.TabIndex = 7
        '
        'Lbl_Bikou
        '
        Me.Lbl_Bikou.Location = New System.Drawing.Point(3, 90)
        Me.Lbl_Bikou.Name = "Lbl_Bikou"
        Me.Lbl_Bikou.Size = New System.Drawing.Size(90, 12)
        Me.Lbl_Bikou.TabIndex = 8
        Me.Lbl_Bikou.Text = "備考"
        '
        'Txt_Bikou
        '
        Me.Txt_Bikou.Location = New System.Drawing.Point(93, 87)
        Me.Txt_Bikou.Name = "Txt_Bikou"
        Me.Txt_Bikou.Size = New System.Drawing.Size(116, 19)
        Me.Txt_Bikou.TabIndex = 9
        '
        'Lbl_DGetCode
        '
        Me.Lbl_DGetCode.Location = New System.Drawing.Point(231, 6)
        Me.Lbl_DGetCode.Name = "Lbl_DGetCode"
        Me.Lbl_DGetCode.Size = New System.Drawing.Size(90, 12)
        Me.Lbl_DGetCode.TabIndex = 10
        Me.Lbl_DGetCode.Text = "取得コード"
        '
        'Txt_DGetCode
        '
        Me.Txt_DGetCode.Location = New System.Drawing.Point(321, 3)
        Me.Txt_DGetCode.Name = "Txt_DGetCode"
        Me.Txt_DGetCode.Size = New System.Drawing.Size(116, 19)
        Me.Txt_DGetCode.TabIndex = 11
        '
        'Lbl_Memo
        '
        Me.Lbl_Memo.Location = New System.Drawing.Point(231, 27)
        Me.Lbl_Memo.Name = "Lbl_Memo"
        Me.Lbl_Memo.Size = New System.Drawing.Size(90, 12)
        Me.Lbl_Memo.TabIndex = 12
        Me.Lbl_Memo.Text = "メモ"
        '
        'Txt_Memo
        '
        Me.Txt_Memo.Location = New System.Drawing.Point(321, 24)
        Me.Txt_Memo.Name = "Txt_Memo"
        Me.Txt_Memo.Size = New System.Drawing.Size(116, 19)
        Me.Txt_Memo.TabIndex = 13
        '
        'Lbl_UseKind
        '
        Me.Lbl_UseKind.Location = New System.Drawing.Point(231, 48)
        Me.Lbl_UseKind.Name = "Lbl_UseKind"
        Me.Lbl_UseKind.Size = New System.Drawing.Size(90, 12)
        Me.Lbl_UseKind.TabIndex = 14
        Me.Lbl_UseKind.Text = "使用区分"
        '
        'Txt_UseKind
        '
        Me.Txt_UseKind.Location = New System.Drawing.Point(321, 45)
        Me.Txt_UseKind.Name = "Txt_UseKind"
        Me.Txt_UseKind.Size = New System.Drawing.Size(116, 19)
        Me.Txt_UseKind.TabIndex = 15
        '
        'Lbl_LinkDataParentID
        '
        Me.Lbl_LinkDataParentID.Location = New System.Drawing.Point(231, 69)
        Me.Lbl_LinkDataParentID.Name = "Lbl_LinkDataParentID"
        Me.Lbl_LinkDataParentID.Size = New System.Drawing.Size(90, 12)
        Me.Lbl_LinkDataParentID.TabIndex = 16
        Me.Lbl_LinkDataParentID.Text = "連動データ主ID"
        '
        'Txt_LinkDataParentID
        '
        Me.Txt_LinkDataParentID.Location = New System.Drawing.Point(321, 66)
        Me.Txt_LinkDataParentID.Name = "Txt_LinkDataParentID"
        Me.Txt_LinkDataParentID.Size = New System.Drawing.Size(116, 19)
        Me.Txt_LinkDataParentID.TabIndex = 17
        '
        'Lbl_DataInputLastDay
        '
        Me.Lbl_DataInputLastDay.Location = New System.Drawing.Point(231, 90)
        Me.Lbl_DataInputLastDay.Name = "Lbl_DataInputLastDay"
        Me.Lbl_DataInputLastDay.Size = New System.Drawing.Size(90, 12)
        Me.Lbl_DataInputLastDay.TabIndex = 18
        Me.Lbl_DataInputLastDay.Text = "データ入力最終日"
        '
        'Txt_DataInputLastDay
        '
        Me.Txt_DataInputLastDay.Location = New System.Drawing.Point(321, 87)
        Me.Txt_DataInputLastDay.Name = "Txt_DataInputLastDay"
        Me.Txt_DataInputLastDay.Size = New System.Drawing.Size(116, 19)
        Me.Txt_DataInputLastDay.TabIndex = 19
        '
        'NSDG_TypeC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Txt_DataInputLastDay)
        Me.Controls.Add(Me.Lbl_DataInputLastDay)
        Me.Controls.Add(Me.Txt_LinkDataParentID)
        Me.Controls.Add(Me.Lbl_LinkDataParentID)
        Me.Controls.Add(Me.Txt_UseKind)
        Me.Controls.Add(Me.Lbl_UseKind)
        Me.Controls.Add(Me.Txt_Memo)
        Me.Controls.Add(Me.Lbl_Memo)
        Me.Controls.Add(Me.Txt_DGetCode)
        Me.Controls.Add(Me.Lbl_DGetCode)
        Me.Controls.Add(Me.Txt_Bikou)
        Me.Controls.Add(Me.Lbl_Bikou)
        Me.Controls.Add(Me.Txt_MeisaiBikou)
        Me.Controls.Add(Me.Lbl_MeisaiBikou)
        Me.Controls.Add(Me.Txt_Reference)
        Me.Controls.Add(Me.Lbl_Reference)
        Me.Controls.Add(Me.Txt_HinName)
        Me.Controls.Add(Me.Lbl_HinName)
        Me.Controls.Add(Me.Txt_No)
        Me.Controls.Add(Me.Lbl_No)
        Me.Name = "NSDG_TypeC"
        Me.Size = New System.Drawing.Size(459, 175)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_No As System.Windows.Forms.Label
    Friend WithEvents Txt_No As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_HinName As System.Windows.Forms.Label
    Friend WithEvents Txt_HinName As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Reference As System.Windows.Forms.Label
    Friend WithEvents Txt_Reference As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_MeisaiBikou As System.Windows.Forms.Label
    Friend WithEvents Txt_MeisaiBikou As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Bikou As System.Windows.Forms.Label
    Friend WithEvents Txt_Bikou As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_DGetCode As System.Windows.Forms.Label
    Friend WithEvents Txt_DGetCode As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Memo As System.Windows.Forms.Label
    Friend WithEvents Txt_Memo As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_UseKind As System.Windows.Forms.Label
    Friend WithEvents Txt_UseKind As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_LinkDataParentID As System.Windows.Forms.Label
    Friend WithEvents Txt_LinkDataParentID As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_DataInputLastDay As System.Windows.Forms.Label
    Friend WithEvents Txt_DataInputLastDay As System.Windows.Forms.TextBox

End Class
