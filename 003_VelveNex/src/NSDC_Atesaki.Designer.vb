<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NSDC_Atesaki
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
        Me.SuspendLayout()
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
        Me.Name = "NSDC_Atesaki"
        Me.Size = New System.Drawing.Size(469, 462)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Lv_List As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Btn_OtodokeDelete As System.Windows.Forms.Button
    Friend WithEvents Btn_OtodokeAdd As System.Windows.Forms.Button

End Class
