<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_LineStyle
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
        Me.DGV_Item = New System.Windows.Forms.DataGridView()
        Me.Btn_Add = New System.Windows.Forms.Button()
        Me.Btn_Delete = New System.Windows.Forms.Button()
        Me.Btn_CheckOn = New System.Windows.Forms.Button()
        Me.Btn_CheckOff = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.DGV_DCItem = New System.Windows.Forms.DataGridView()
        Me.Btn_Up = New System.Windows.Forms.Button()
        Me.Btn_Down = New System.Windows.Forms.Button()
        Me.Btn_ReturnStd = New System.Windows.Forms.Button()
        Me.Btn_AllDelete = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DGV_Item, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.DGV_DCItem, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(611, 498)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 9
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
        'DGV_Item
        '
        Me.DGV_Item.AllowUserToAddRows = False
        Me.DGV_Item.AllowUserToDeleteRows = False
        Me.DGV_Item.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Item.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_Item.Location = New System.Drawing.Point(3, 3)
        Me.DGV_Item.MultiSelect = False
        Me.DGV_Item.Name = "DGV_Item"
        Me.DGV_Item.RowTemplate.Height = 21
        Me.DGV_Item.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGV_Item.Size = New System.Drawing.Size(734, 442)
        Me.DGV_Item.TabIndex = 1
        '
        'Btn_Add
        '
        Me.Btn_Add.Location = New System.Drawing.Point(494, 12)
        Me.Btn_Add.Name = "Btn_Add"
        Me.Btn_Add.Size = New System.Drawing.Size(67, 21)
        Me.Btn_Add.TabIndex = 3
        Me.Btn_Add.Text = "追加"
        '
        'Btn_Delete
        '
        Me.Btn_Delete.Location = New System.Drawing.Point(567, 12)
        Me.Btn_Delete.Name = "Btn_Delete"
        Me.Btn_Delete.Size = New System.Drawing.Size(67, 21)
        Me.Btn_Delete.TabIndex = 4
        Me.Btn_Delete.Text = "削除"
        '
        'Btn_CheckOn
        '
        Me.Btn_CheckOn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_CheckOn.Location = New System.Drawing.Point(15, 501)
        Me.Btn_CheckOn.Name = "Btn_CheckOn"
        Me.Btn_CheckOn.Size = New System.Drawing.Size(118, 21)
        Me.Btn_CheckOn.TabIndex = 6
        Me.Btn_CheckOn.Text = "全ての出力をチェック"
        '
        'Btn_CheckOff
        '
        Me.Btn_CheckOff.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_CheckOff.Location = New System.Drawing.Point(139, 501)
        Me.Btn_CheckOff.Name = "Btn_CheckOff"
        Me.Btn_CheckOff.Size = New System.Drawing.Size(112, 21)
        Me.Btn_CheckOff.TabIndex = 7
        Me.Btn_CheckOff.Text = "全ての出力を外す"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 18)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(748, 474)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.DGV_Item)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(740, 448)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "固定罫線"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.DGV_DCItem)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(740, 448)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "データ連動罫線"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'DGV_DCItem
        '
        Me.DGV_DCItem.AllowUserToAddRows = False
        Me.DGV_DCItem.AllowUserToDeleteRows = False
        Me.DGV_DCItem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_DCItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_DCItem.Location = New System.Drawing.Point(3, 3)
        Me.DGV_DCItem.MultiSelect = False
        Me.DGV_DCItem.Name = "DGV_DCItem"
        Me.DGV_DCItem.RowTemplate.Height = 21
        Me.DGV_DCItem.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGV_DCItem.Size = New System.Drawing.Size(734, 442)
        Me.DGV_DCItem.TabIndex = 7
        '
        'Btn_Up
        '
        Me.Btn_Up.Location = New System.Drawing.Point(216, 12)
        Me.Btn_Up.Name = "Btn_Up"
        Me.Btn_Up.Size = New System.Drawing.Size(40, 21)
        Me.Btn_Up.TabIndex = 1
        Me.Btn_Up.Text = "▲"
        '
        'Btn_Down
        '
        Me.Btn_Down.Location = New System.Drawing.Point(262, 12)
        Me.Btn_Down.Name = "Btn_Down"
        Me.Btn_Down.Size = New System.Drawing.Size(40, 21)
        Me.Btn_Down.TabIndex = 2
        Me.Btn_Down.Text = "▼"
        '
        'Btn_ReturnStd
        '
        Me.Btn_ReturnStd.Location = New System.Drawing.Point(307, 501)
        Me.Btn_ReturnStd.Name = "Btn_ReturnStd"
        Me.Btn_ReturnStd.Size = New System.Drawing.Size(85, 21)
        Me.Btn_ReturnStd.TabIndex = 8
        Me.Btn_ReturnStd.Text = "標準に戻す"
        Me.Btn_ReturnStd.UseVisualStyleBackColor = True
        '
        'Btn_AllDelete
        '
        Me.Btn_AllDelete.Location = New System.Drawing.Point(651, 12)
        Me.Btn_AllDelete.Name = "Btn_AllDelete"
        Me.Btn_AllDelete.Size = New System.Drawing.Size(102, 21)
        Me.Btn_AllDelete.TabIndex = 5
        Me.Btn_AllDelete.Text = "全罫線の削除"
        Me.Btn_AllDelete.UseVisualStyleBackColor = True
        '
        'Dialog_LineStyle
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(769, 536)
        Me.Controls.Add(Me.Btn_AllDelete)
        Me.Controls.Add(Me.Btn_ReturnStd)
        Me.Controls.Add(Me.Btn_Down)
        Me.Controls.Add(Me.Btn_Up)
        Me.Controls.Add(Me.Btn_Delete)
        Me.Controls.Add(Me.Btn_Add)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Btn_CheckOff)
        Me.Controls.Add(Me.Btn_CheckOn)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog_LineStyle"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "罫線設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.DGV_Item, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.DGV_DCItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents DGV_Item As System.Windows.Forms.DataGridView
    Friend WithEvents Btn_Add As System.Windows.Forms.Button
    Friend WithEvents Btn_Delete As System.Windows.Forms.Button
    Friend WithEvents Btn_CheckOn As System.Windows.Forms.Button
    Friend WithEvents Btn_CheckOff As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents DGV_DCItem As System.Windows.Forms.DataGridView
    Friend WithEvents Btn_Up As System.Windows.Forms.Button
    Friend WithEvents Btn_Down As System.Windows.Forms.Button
    Friend WithEvents Btn_ReturnStd As System.Windows.Forms.Button
    Friend WithEvents Btn_AllDelete As System.Windows.Forms.Button

End Class
