<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NSDC_TypeC
    Inherits System.Windows.Forms.UserControl

    'ユーザーコントロールがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.Lbl_Name = New System.Windows.Forms.Label()
        Me.Txt_Name = New System.Windows.Forms.TextBox()
        Me.Lbl_TName = New System.Windows.Forms.Label()
        Me.Txt_TName = New System.Windows.Forms.TextBox()
        Me.Lbl_BunruiCodeA = New System.Windows.Forms.Label()
        Me.Txt_BunruiCodeA = New System.Windows.Forms.TextBox()
        Me.Lbl_BunruiCodeB = New System.Windows.Forms.Label()
        Me.Txt_BunruiCodeB = New System.Windows.Forms.TextBox()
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
        Me.Lbl_No.Size = New System.Drawing.Size(100, 12)
        Me.Lbl_No.TabIndex = 0
        Me.Lbl_No.Text = "№"
        '
        'Txt_No
        '
        Me.Txt_No.Location = New System.Drawing.Point(103, 3)
        Me.Txt_No.Name = "Txt_No"
        Me.Txt_No.Size = New System.Drawing.Size(186, 19)
        Me.Txt_No.TabIndex = 1
        '
        'Lbl_Name
        '
        Me.Lbl_Name.Location = New System.Drawing.Point(3, 27)
        Me.Lbl_Name.Name = "Lbl_Name"
        Me.Lbl_Name.Size = New System.Drawing.Size(100, 12)
        Me.Lbl_Name.TabIndex = 2
        Me.Lbl_Name.Text = "名前"
        '
        'Txt_Name
        '
        Me.Txt_Name.Location = New System.Drawing.Point(103, 24)
        Me.Txt_Name.Name = "Txt_Name"
        Me.Txt_Name.Size = New System.Drawing.Size(186, 19)
        Me.Txt_Name.TabIndex = 3
        '
        'Lbl_TName
        '
        Me.Lbl_TName.Location = New System.Drawing.Point(3, 48)
        Me.Lbl_TName.Name = "Lbl_TName"
        Me.Lbl_TName.Size = New System.Drawing.Size(100, 12)
        Me.Lbl_TName.TabIndex = 4
        Me.Lbl_TName.Text = "カナ名前"
        '
        'Txt_TName
        '
        Me.Txt_TName.Location = New System.Drawing.Point(103, 45)
        Me.Txt_TName.Name = "Txt_TName"
        Me.Txt_TName.Size = New System.Drawing.Size(186, 19)
        Me.Txt_TName.TabIndex = 5
        '
        'Lbl_BunruiCodeA
        '
        Me.Lbl_BunruiCodeA.Location = New System.Drawing.Point(3, 69)
        Me.Lbl_BunruiCodeA.Name = "Lbl_BunruiCodeA"
        Me.Lbl_BunruiCodeA.Size = New System.Drawing.Size(100, 12)
        Me.Lbl_BunruiCodeA.TabIndex = 6
        Me.Lbl_BunruiCodeA.Text = "法人区分"
        '
        'Txt_BunruiCodeA
        '
        Me.Txt_BunruiCodeA.Location = New System.Drawing.Point(103, 66)
        Me.Txt_BunruiCodeA.Name = "Txt_BunruiCodeA"
        Me.Txt_BunruiCodeA.Size = New System.Drawing.Size(186, 19)
        Me.Txt_BunruiCodeA.TabIndex = 7
        '
        'Lbl_BunruiCodeB
        '
        Me.Lbl_BunruiCodeB.Location = New System.Drawing.Point(3, 90)
        Me.Lbl_BunruiCodeB.Name = "Lbl_BunruiCodeB"
        Me.Lbl_BunruiCodeB.Size = New System.Drawing.Size(100, 12)
        Me.Lbl_BunruiCodeB.TabIndex = 8
        Me.Lbl_BunruiCodeB.Text = "分類"
        '
        'Txt_BunruiCodeB
        '
        Me.Txt_BunruiCodeB.Location = New System.Drawing.Point(103, 87)
        Me.Txt_BunruiCodeB.Name = "Txt_BunruiCodeB"
        Me.Txt_BunruiCodeB.Size = New System.Drawing.Size(186, 19)
        Me.Txt_BunruiCodeB.TabIndex = 9
        '
        'Lbl_Memo
        '
        Me.Lbl_Memo.Location = New System.Drawing.Point(3, 111)
        Me.Lbl_Memo.Name = "Lbl_Memo"
        Me.Lbl_Memo.Size = New System.Drawing.Size(100, 12)
        Me.Lbl_Memo.TabIndex = 10
        Me.Lbl_Memo.Text = "メモ"
        '
        'Txt_Memo
        '
        Me.Txt_Memo.Location = New System.Drawing.Point(103, 108)
        Me.Txt_Memo.Name = "Txt_Memo"
        Me.Txt_Memo.Size = New System.Drawing.Size(186, 19)
        Me.Txt_Memo.TabIndex = 11
        '
        'Lbl_UseKind
        '
        Me.Lbl_UseKind.Location = New System.Drawing.Point(3, 132)
        Me.Lbl_UseKind.Name = "Lbl_UseKind"
        Me.Lbl_UseKind.Size = New System.Drawing.Size(100, 12)
        Me.Lbl_UseKind.TabIndex = 12
        Me.Lbl_UseKind.Text = "使用区分"
        '
        'Txt_UseKind
        '
        Me.Txt_UseKind.Location = New System.Drawing.Point(103, 129)
        Me.Txt_UseKind.Name = "Txt_UseKind"
        Me.Txt_UseKind.Size = New System.Drawing.Size(186, 19)
        Me.Txt_UseKind.TabIndex = 13
        '
        'Lbl_LinkDataParentID
        '
        Me.Lbl_LinkDataParentID.Location = New System.Drawing.Point(3, 153)
        Me.Lbl_LinkDataParentID.Name = "Lbl_LinkDataParentID"
        Me.Lbl_LinkDataParentID.Size = New System.Drawing.Size(100, 12)
        Me.Lbl_LinkDataParentID.TabIndex = 14
        Me.Lbl_LinkDataParentID.Text = "連動データ主ID"
        '
        'Txt_LinkDataParentID
        '
        Me.Txt_LinkDataParentID.Location = New System.Drawing.Point(103, 150)
        Me.Txt_LinkDataParentID.Name = "Txt_LinkDataParentID"
        Me.Txt_LinkDataParentID.Size = New System.Drawing.Size(186, 19)
        Me.Txt_LinkDataParentID.TabIndex = 15
        '
        'Lbl_DataInputLastDay
        '
        Me.Lbl_DataInputLastDay.Location = New System.Drawing.Point(3, 174)
        Me.Lbl_DataInputLastDay.Name = "Lbl_DataInputLastDay"
        Me.Lbl_DataInputLastDay.Size = New System.Drawing.Size(100, 12)
        Me.Lbl_DataInputLastDay.TabIndex = 16
        Me.Lbl_DataInputLastDay.Text = "データ入力最終日"
        '
        'Txt_DataInputLastDay
        '
        Me.Txt_DataInputLastDay.Location = New System.Drawing.Point(103, 171)
        Me.Txt_DataInputLastDay.Name = "Txt_DataInputLastDay"
        Me.Txt_DataInputLastDay.Size = New System.Drawing.Size(186, 19)
        Me.Txt_DataInputLastDay.TabIndex = 17
        '
        'MELRERA_TypeC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Controls.Add(Me.Txt_DataInputLastDay)
        Me.Controls.Add(Me.Lbl_DataInputLastDay)
        Me.Controls.Add(Me.Txt_LinkDataParentID)
        Me.Controls.Add(Me.Lbl_LinkDataParentID)
        Me.Controls.Add(Me.Txt_UseKind)
        Me.Controls.Add(Me.Lbl_UseKind)
        Me.Controls.Add(Me.Txt_Memo)
        Me.Controls.Add(Me.Lbl_Memo)
        Me.Controls.Add(Me.Txt_BunruiCodeB)
        Me.Controls.Add(Me.Lbl_BunruiCodeB)
        Me.Controls.Add(Me.Txt_BunruiCodeA)
        Me.Controls.Add(Me.Lbl_BunruiCodeA)
        Me.Controls.Add(Me.Txt_TName)
        Me.Controls.Add(Me.Lbl_TName)
        Me.Controls.Add(Me.Txt_Name)
        Me.Controls.Add(Me.Lbl_Name)
        Me.Controls.Add(Me.Txt_No)
        Me.Controls.Add(Me.Lbl_No)
        Me.Name = "MELRERA_TypeC"
        Me.Size = New System.Drawing.Size(311, 238)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_No As System.Windows.Forms.Label
    Friend WithEvents Txt_No As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Name As System.Windows.Forms.Label
    Friend WithEvents Txt_Name As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TName As System.Windows.Forms.Label
    Friend WithEvents Txt_TName As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_BunruiCodeA As System.Windows.Forms.Label
    Friend WithEvents Txt_BunruiCodeA As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_BunruiCodeB As System.Windows.Forms.Label
    Friend WithEvents Txt_BunruiCodeB As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Memo As System.Windows.Forms.Label
    Friend WithEvents Txt_Memo As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_UseKind As System.Windows.Forms.Label
    Friend WithEvents Txt_UseKind As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_LinkDataParentID As System.Windows.Forms.Label
    Friend WithEvents Txt_LinkDataParentID As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_DataInputLastDay As System.Windows.Forms.Label
    Friend WithEvents Txt_DataInputLastDay As System.Windows.Forms.TextBox

End Class
