<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NSDC_Otodoke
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
        Me.Lv_List = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Btn_OtodokeDelete = New System.Windows.Forms.Button()
        Me.Btn_OtodokeAdd = New System.Windows.Forms.Button()
        Me.Txt_No = New System.Windows.Forms.TextBox()
        Me.Txt_OtodokeID = New System.Windows.Forms.TextBox()
        Me.Txt_Memo = New System.Windows.Forms.TextBox()
        Me.Txt_UseKind = New System.Windows.Forms.TextBox()
        Me.Txt_LinkDataParentID = New System.Windows.Forms.TextBox()
        Me.Txt_DataInputLastDay = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Txt_No
        '
        Me.Txt_No.Enabled = False
        Me.Txt_No.Location = New System.Drawing.Point(6, 290)
        Me.Txt_No.Name = "Txt_No"
        Me.Txt_No.Size = New System.Drawing.Size(28, 19)
        Me.Txt_No.TabIndex = 6
        Me.Txt_No.Visible = False
        '
        'Txt_OtodokeID
        '
        Me.Txt_OtodokeID.Enabled = False
        Me.Txt_OtodokeID.Location = New System.Drawing.Point(36, 290)
        Me.Txt_OtodokeID.Name = "Txt_OtodokeID"
        Me.Txt_OtodokeID.Size = New System.Drawing.Size(28, 19)
        Me.Txt_OtodokeID.TabIndex = 7
        Me.Txt_OtodokeID.Visible = False
        '
        'Txt_Memo
        '
        Me.Txt_Memo.Enabled = False
        Me.Txt_Memo.Location = New System.Drawing.Point(66, 290)
        Me.Txt_Memo.Name = "Txt_Memo"
        Me.Txt_Memo.Size = New System.Drawing.Size(28, 19)
        Me.Txt_Memo.TabIndex = 8
        Me.Txt_Memo.Visible = False
        '
        'Txt_UseKind
        '
        Me.Txt_UseKind.Enabled = False
        Me.Txt_UseKind.Location = New System.Drawing.Point(96, 290)
        Me.Txt_UseKind.Name = "Txt_UseKind"
        Me.Txt_UseKind.Size = New System.Drawing.Size(28, 19)
        Me.Txt_UseKind.TabIndex = 9
        Me.Txt_UseKind.Visible = False
        '
        'Txt_LinkDataParentID
        '
        Me.Txt_LinkDataParentID.Enabled = False
        Me.Txt_LinkDataParentID.Location = New System.Drawing.Point(126, 290)
        Me.Txt_LinkDataParentID.Name = "Txt_LinkDataParentID"
        Me.Txt_LinkDataParentID.Size = New System.Drawing.Size(28, 19)
        Me.Txt_LinkDataParentID.TabIndex = 10
        Me.Txt_LinkDataParentID.Visible = False
        '
        'Txt_DataInputLastDay
        '
        Me.Txt_DataInputLastDay.Enabled = False
        Me.Txt_DataInputLastDay.Location = New System.Drawing.Point(156, 290)
        Me.Txt_DataInputLastDay.Name = "Txt_DataInputLastDay"
        Me.Txt_DataInputLastDay.Size = New System.Drawing.Size(28, 19)
        Me.Txt_DataInputLastDay.TabIndex = 11
        Me.Txt_DataInputLastDay.Visible = False
        '
        'Lv_List
        '
        Me.Lv_List.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.Lv_List.Location = New System.Drawing.Point(6, 30)
        Me.Lv_List.Name = "Lv_List"
        Me.Lv_List.Size = New System.Drawing.Size(415, 252)
        Me.Lv_List.TabIndex = 0
        Me.Lv_List.UseCompatibleStateImageBehavior = False
        Me.Lv_List.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "取引先№"
        Me.ColumnHeader1.Width = 83
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "取引先名"
        Me.ColumnHeader2.Width = 297
        '
        'Btn_OtodokeDelete
        '
        Me.Btn_OtodokeDelete.Enabled = False
        Me.Btn_OtodokeDelete.Location = New System.Drawing.Point(68, 5)
        Me.Btn_OtodokeDelete.Name = "Btn_OtodokeDelete"
        Me.Btn_OtodokeDelete.Size = New System.Drawing.Size(56, 19)
        Me.Btn_OtodokeDelete.TabIndex = 5
        Me.Btn_OtodokeDelete.Text = "削除"
        Me.Btn_OtodokeDelete.UseVisualStyleBackColor = True
        '
        'Btn_OtodokeAdd
        '
        Me.Btn_OtodokeAdd.Location = New System.Drawing.Point(6, 5)
        Me.Btn_OtodokeAdd.Name = "Btn_OtodokeAdd"
        Me.Btn_OtodokeAdd.Size = New System.Drawing.Size(56, 19)
        Me.Btn_OtodokeAdd.TabIndex = 4
        Me.Btn_OtodokeAdd.Text = "追加"
        Me.Btn_OtodokeAdd.UseVisualStyleBackColor = True
        '
        'NSDC_Atesaki
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Controls.Add(Me.Btn_OtodokeDelete)
        Me.Controls.Add(Me.Btn_OtodokeAdd)
        Me.Controls.Add(Me.Lv_List)
        Me.Controls.Add(Me.Txt_DataInputLastDay)
        Me.Controls.Add(Me.Txt_LinkDataParentID)
        Me.Controls.Add(Me.Txt_UseKind)
        Me.Controls.Add(Me.Txt_Memo)
        Me.Controls.Add(Me.Txt_OtodokeID)
        Me.Controls.Add(Me.Txt_No)
        Me.Name = "NSDC_Atesaki"
        Me.Size = New System.Drawing.Size(469, 462)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Txt_No As System.Windows.Forms.TextBox
    Friend WithEvents Txt_OtodokeID As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Memo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_UseKind As System.Windows.Forms.TextBox
    Friend WithEvents Txt_LinkDataParentID As System.Windows.Forms.TextBox
    Friend WithEvents Txt_DataInputLastDay As System.Windows.Forms.TextBox
    Friend WithEvents Lv_List As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Btn_OtodokeDelete As System.Windows.Forms.Button
    Friend WithEvents Btn_OtodokeAdd As System.Windows.Forms.Button

End Class
