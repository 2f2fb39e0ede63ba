<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NSDInputLine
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
        Me.Txt_Kbn = New System.Windows.Forms.TextBox()
        Me.Txt_Money = New System.Windows.Forms.TextBox()
        Me.Txt_Day1 = New System.Windows.Forms.TextBox()
        Me.Txt_Memo = New System.Windows.Forms.TextBox()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Write = New System.Windows.Forms.Button()
        Me.Lbl_GyouNo = New System.Windows.Forms.Label()
        Me.Txt_LinkID = New System.Windows.Forms.TextBox()
        Me.Txt_GyouNo = New System.Windows.Forms.TextBox()
        Me.Txt_UseKind = New System.Windows.Forms.TextBox()
        Me.Txt_DataInputLastDay = New System.Windows.Forms.TextBox()
        Me.Btn_DayHelp = New System.Windows.Forms.Button()
        Me.Txt_StyleName = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Txt_Kbn
        '
        Me.Txt_Kbn.Location = New System.Drawing.Point(31, 2)
        Me.Txt_Kbn.Name = "Txt_Kbn"
        Me.Txt_Kbn.Size = New System.Drawing.Size(28, 19)
        Me.Txt_Kbn.TabIndex = 2
        Me.Txt_Kbn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Money
        '
        Me.Txt_Money.Location = New System.Drawing.Point(178, 2)
        Me.Txt_Money.Name = "Txt_Money"
        Me.Txt_Money.Size = New System.Drawing.Size(86, 19)
        Me.Txt_Money.TabIndex = 3
        Me.Txt_Money.Text = "10,123,456,789"
        Me.Txt_Money.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Day1
        '
        Me.Txt_Day1.Location = New System.Drawing.Point(270, 2)
        Me.Txt_Day1.Name = "Txt_Day1"
        Me.Txt_Day1.Size = New System.Drawing.Size(68, 19)
        Me.Txt_Day1.TabIndex = 4
        Me.Txt_Day1.Text = "9999/99/99"
        Me.Txt_Day1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Memo
        '
        Me.Txt_Memo.Location = New System.Drawing.Point(365, 2)
        Me.Txt_Memo.Name = "Txt_Memo"
        Me.Txt_Memo.Size = New System.Drawing.Size(372, 19)
        Me.Txt_Memo.TabIndex = 6
        '
        'Btn_Help
        '
        Me.Btn_Help.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Help.Location = New System.Drawing.Point(65, 2)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Help.TabIndex = 8
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Write
        '
        Me.Btn_Write.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Write.Location = New System.Drawing.Point(88, 3)
        Me.Btn_Write.Name = "Btn_Write"
        Me.Btn_Write.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Write.TabIndex = 9
        Me.Btn_Write.UseVisualStyleBackColor = True
        '
        'Lbl_GyouNo
        '
        Me.Lbl_GyouNo.AutoSize = True
        Me.Lbl_GyouNo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_GyouNo.Location = New System.Drawing.Point(3, 5)
        Me.Lbl_GyouNo.Name = "Lbl_GyouNo"
        Me.Lbl_GyouNo.Size = New System.Drawing.Size(12, 12)
        Me.Lbl_GyouNo.TabIndex = 10
        Me.Lbl_GyouNo.Text = "1"
        '
        'Txt_LinkID
        '
        Me.Txt_LinkID.Enabled = False
        Me.Txt_LinkID.Location = New System.Drawing.Point(392, 35)
        Me.Txt_LinkID.Name = "Txt_LinkID"
        Me.Txt_LinkID.Size = New System.Drawing.Size(28, 19)
        Me.Txt_LinkID.TabIndex = 11
        Me.Txt_LinkID.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_LinkID.Visible = False
        '
        'Txt_GyouNo
        '
        Me.Txt_GyouNo.Enabled = False
        Me.Txt_GyouNo.Location = New System.Drawing.Point(426, 35)
        Me.Txt_GyouNo.Name = "Txt_GyouNo"
        Me.Txt_GyouNo.Size = New System.Drawing.Size(28, 19)
        Me.Txt_GyouNo.TabIndex = 12
        Me.Txt_GyouNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_GyouNo.Visible = False
        '
        'Txt_UseKind
        '
        Me.Txt_UseKind.Enabled = False
        Me.Txt_UseKind.Location = New System.Drawing.Point(460, 35)
        Me.Txt_UseKind.Name = "Txt_UseKind"
        Me.Txt_UseKind.Size = New System.Drawing.Size(28, 19)
        Me.Txt_UseKind.TabIndex = 13
        Me.Txt_UseKind.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_UseKind.Visible = False
        '
        'Txt_DataInputLastDay
        '
        Me.Txt_DataInputLastDay.Enabled = False
        Me.Txt_DataInputLastDay.Location = New System.Drawing.Point(494, 35)
        Me.Txt_DataInputLastDay.Name = "Txt_DataInputLastDay"
        Me.Txt_DataInputLastDay.Size = New System.Drawing.Size(28, 19)
        Me.Txt_DataInputLastDay.TabIndex = 14
        Me.Txt_DataInputLastDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_DataInputLastDay.Visible = False
        '
        'Btn_DayHelp
        '
        Me.Btn_DayHelp.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_DayHelp.Location = New System.Drawing.Point(342, 2)
        Me.Btn_DayHelp.Name = "Btn_DayHelp"
        Me.Btn_DayHelp.Size = New System.Drawing.Size(17, 18)
        Me.Btn_DayHelp.TabIndex = 15
        Me.Btn_DayHelp.UseVisualStyleBackColor = True
        '
        'Txt_StyleName
        '
        Me.Txt_StyleName.Location = New System.Drawing.Point(111, 2)
        Me.Txt_StyleName.Name = "Txt_StyleName"
        Me.Txt_StyleName.ReadOnly = True
        Me.Txt_StyleName.Size = New System.Drawing.Size(61, 19)
        Me.Txt_StyleName.TabIndex = 16
        '
        'CYRIBEXInputLine
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Txt_StyleName)
        Me.Controls.Add(Me.Btn_DayHelp)
        Me.Controls.Add(Me.Txt_DataInputLastDay)
        Me.Controls.Add(Me.Txt_UseKind)
        Me.Controls.Add(Me.Txt_GyouNo)
        Me.Controls.Add(Me.Txt_LinkID)
        Me.Controls.Add(Me.Lbl_GyouNo)
        Me.Controls.Add(Me.Btn_Write)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Txt_Memo)
        Me.Controls.Add(Me.Txt_Day1)
        Me.Controls.Add(Me.Txt_Money)
        Me.Controls.Add(Me.Txt_Kbn)
        Me.Name = "CYRIBEXInputLine"
        Me.Size = New System.Drawing.Size(740, 23)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Txt_Kbn As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Money As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Day1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Memo As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Write As System.Windows.Forms.Button
    Friend WithEvents Lbl_GyouNo As System.Windows.Forms.Label
    Friend WithEvents Txt_LinkID As System.Windows.Forms.TextBox
    Friend WithEvents Txt_GyouNo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_UseKind As System.Windows.Forms.TextBox
    Friend WithEvents Txt_DataInputLastDay As System.Windows.Forms.TextBox
    Friend WithEvents Btn_DayHelp As System.Windows.Forms.Button
    Friend WithEvents Txt_StyleName As System.Windows.Forms.TextBox

End Class
