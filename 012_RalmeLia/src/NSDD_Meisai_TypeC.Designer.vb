<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NSDD_Meisai_TypeC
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Txt_DAtamagaki_LinkNo = New System.Windows.Forms.TextBox()
        Me.Txt_GyouNo = New System.Windows.Forms.TextBox()
        Me.Txt_Goods_LinkNo = New System.Windows.Forms.TextBox()
        Me.Btn_Help_Goods_LinkNo = New System.Windows.Forms.Button()
        Me.Btn_Write_Goods_LinkNo = New System.Windows.Forms.Button()
        Me.Txt_HinName = New System.Windows.Forms.TextBox()
        Me.Txt_Suu = New System.Windows.Forms.TextBox()
        Me.Txt_Hikiai = New System.Windows.Forms.TextBox()
        Me.Txt_GenkaTanka = New System.Windows.Forms.TextBox()
        Me.Txt_GenkaKin = New System.Windows.Forms.TextBox()
        Me.Txt_BaikaTanka = New System.Windows.Forms.TextBox()
        Me.Txt_BaikaKin = New System.Windows.Forms.TextBox()
        Me.Txt_Bikou = New System.Windows.Forms.TextBox()
        Me.Txt_TaxGenkaKin1 = New System.Windows.Forms.TextBox()
        Me.Txt_TaxGenkaKin2 = New System.Windows.Forms.TextBox()
        Me.Txt_TaxGenkaKin3 = New System.Windows.Forms.TextBox()
        Me.Txt_TaxBaikaKin1 = New System.Windows.Forms.TextBox()
        Me.Txt_TaxBaikaKin2 = New System.Windows.Forms.TextBox()
        Me.Txt_TaxBaikaKin3 = New System.Windows.Forms.TextBox()
        Me.Txt_Memo = New System.Windows.Forms.TextBox()
        Me.Txt_DataInputLastDay = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Txt_DAtamagaki_LinkNo
        '
        Me.Txt_DAtamagaki_LinkNo.Enabled = False
        Me.Txt_DAtamagaki_LinkNo.Location = New System.Drawing.Point(2, 5)
        Me.Txt_DAtamagaki_LinkNo.Name = "Txt_DAtamagaki_LinkNo"
        Me.Txt_DAtamagaki_LinkNo.Size = New System.Drawing.Size(28, 19)
        Me.Txt_DAtamagaki_LinkNo.TabIndex = 0
        Me.Txt_DAtamagaki_LinkNo.Visible = False
        '
        'Txt_GyouNo
        '
        Me.Txt_GyouNo.Location = New System.Drawing.Point(2, 5)
        Me.Txt_GyouNo.Name = "Txt_GyouNo"
        Me.Txt_GyouNo.Size = New System.Drawing.Size(26, 19)
        Me.Txt_GyouNo.TabIndex = 1
        '
        'Txt_Goods_LinkNo
        '
        Me.Txt_Goods_LinkNo.Location = New System.Drawing.Point(30, 5)
        Me.Txt_Goods_LinkNo.Name = "Txt_Goods_LinkNo"
        Me.Txt_Goods_LinkNo.Size = New System.Drawing.Size(70, 19)
        Me.Txt_Goods_LinkNo.TabIndex = 2
        '
        'Btn_Help_Goods_LinkNo
        '
        Me.Btn_Help_Goods_LinkNo.Location = New System.Drawing.Point(102, 5)
        Me.Btn_Help_Goods_LinkNo.Name = "Btn_Help_Goods_LinkNo"
        Me.Btn_Help_Goods_LinkNo.Size = New System.Drawing.Size(17, 19)
        Me.Btn_Help_Goods_LinkNo.TabIndex = 3
        Me.Btn_Help_Goods_LinkNo.UseVisualStyleBackColor = True
        '
        'Btn_Write_Goods_LinkNo
        '
        Me.Btn_Write_Goods_LinkNo.Location = New System.Drawing.Point(120, 5)
        Me.Btn_Write_Goods_LinkNo.Name = "Btn_Write_Goods_LinkNo"
        Me.Btn_Write_Goods_LinkNo.Size = New System.Drawing.Size(17, 19)
        Me.Btn_Write_Goods_LinkNo.TabIndex = 4
        Me.Btn_Write_Goods_LinkNo.UseVisualStyleBackColor = True
        '
        'Txt_HinName
        '
        Me.Txt_HinName.Location = New System.Drawing.Point(140, 5)
        Me.Txt_HinName.Name = "Txt_HinName"
        Me.Txt_HinName.Size = New System.Drawing.Size(260, 19)
        Me.Txt_HinName.TabIndex = 5
        '
        'Txt_Suu
        '
        Me.Txt_Suu.Location = New System.Drawing.Point(402, 5)
        Me.Txt_Suu.Name = "Txt_Suu"
        Me.Txt_Suu.Size = New System.Drawing.Size(50, 19)
        Me.Txt_Suu.TabIndex = 6
        '
        'Txt_Hikiai
        '
        Me.Txt_Hikiai.Location = New System.Drawing.Point(454, 5)
        Me.Txt_Hikiai.Name = "Txt_Hikiai"
        Me.Txt_Hikiai.Size = New System.Drawing.Size(50, 19)
        Me.Txt_Hikiai.TabIndex = 7
        '
        'Txt_GenkaTanka
        '
        Me.Txt_GenkaTanka.Location = New System.Drawing.Point(506, 5)
        Me.Txt_GenkaTanka.Name = "Txt_GenkaTanka"
        Me.Txt_GenkaTanka.Size = New System.Drawing.Size(62, 19)
        Me.Txt_GenkaTanka.TabIndex = 8
        '
        'Txt_GenkaKin
        '
        Me.Txt_GenkaKin.Location = New System.Drawing.Point(570, 5)
        Me.Txt_GenkaKin.Name = "Txt_GenkaKin"
        Me.Txt_GenkaKin.Size = New System.Drawing.Size(62, 19)
        Me.Txt_GenkaKin.TabIndex = 9
        '
        'Txt_BaikaTanka
        '
        Me.Txt_BaikaTanka.Location = New System.Drawing.Point(634, 5)
        Me.Txt_BaikaTanka.Name = "Txt_BaikaTanka"
        Me.Txt_BaikaTanka.Size = New System.Drawing.Size(62, 19)
        Me.Txt_BaikaTanka.TabIndex = 10
        '
        'Txt_BaikaKin
        '
        Me.Txt_BaikaKin.Location = New System.Drawing.Point(698, 5)
        Me.Txt_BaikaKin.Name = "Txt_BaikaKin"
        Me.Txt_BaikaKin.Size = New System.Drawing.Size(62, 19)
        Me.Txt_BaikaKin.TabIndex = 11
        '
        'Txt_Bikou
        '
        Me.Txt_Bikou.Location = New System.Drawing.Point(762, 5)
        Me.Txt_Bikou.Name = "Txt_Bikou"
        Me.Txt_Bikou.Size = New System.Drawing.Size(110, 19)
        Me.Txt_Bikou.TabIndex = 12
        '
        'Txt_TaxGenkaKin1
        '
        Me.Txt_TaxGenkaKin1.Location = New System.Drawing.Point(874, 5)
        Me.Txt_TaxGenkaKin1.Name = "Txt_TaxGenkaKin1"
        Me.Txt_TaxGenkaKin1.Size = New System.Drawing.Size(50, 19)
        Me.Txt_TaxGenkaKin1.TabIndex = 13
        '
        'Txt_TaxGenkaKin2
        '
        Me.Txt_TaxGenkaKin2.Location = New System.Drawing.Point(926, 5)
        Me.Txt_TaxGenkaKin2.Name = "Txt_TaxGenkaKin2"
        Me.Txt_TaxGenkaKin2.Size = New System.Drawing.Size(50, 19)
        Me.Txt_TaxGenkaKin2.TabIndex = 14
        '
        'Txt_TaxGenkaKin3
        '
        Me.Txt_TaxGenkaKin3.Location = New System.Drawing.Point(978, 5)
        Me.Txt_TaxGenkaKin3.Name = "Txt_TaxGenkaKin3"
        Me.Txt_TaxGenkaKin3.Size = New System.Drawing.Size(50, 19)
        Me.Txt_TaxGenkaKin3.TabIndex = 15
        '
        'Txt_TaxBaikaKin1
        '
        Me.Txt_TaxBaikaKin1.Location = New System.Drawing.Point(1030, 5)
        Me.Txt_TaxBaikaKin1.Name = "Txt_TaxBaikaKin1"
        Me.Txt_TaxBaikaKin1.Size = New System.Drawing.Size(50, 19)
        Me.Txt_TaxBaikaKin1.TabIndex = 16
        '
        'Txt_TaxBaikaKin2
        '
        Me.Txt_TaxBaikaKin2.Location = New System.Drawing.Point(1082, 5)
        Me.Txt_TaxBaikaKin2.Name = "Txt_TaxBaikaKin2"
        Me.Txt_TaxBaikaKin2.Size = New System.Drawing.Size(50, 19)
        Me.Txt_TaxBaikaKin2.TabIndex = 17
        '
        'Txt_TaxBaikaKin3
        '
        Me.Txt_TaxBaikaKin3.Location = New System.Drawing.Point(1134, 5)
        Me.Txt_TaxBaikaKin3.Name = "Txt_TaxBaikaKin3"
        Me.Txt_TaxBaikaKin3.Size = New System.Drawing.Size(50, 19)
        Me.Txt_TaxBaikaKin3.TabIndex = 18
        '
        'Txt_Memo
        '
        Me.Txt_Memo.Location = New System.Drawing.Point(1186, 5)
        Me.Txt_Memo.Name = "Txt_Memo"
        Me.Txt_Memo.Size = New System.Drawing.Size(110, 19)
        Me.Txt_Memo.TabIndex = 19
        '
        'Txt_DataInputLastDay
        '
        Me.Txt_DataInputLastDay.Location = New System.Drawing.Point(1298, 5)
        Me.Txt_DataInputLastDay.Name = "Txt_DataInputLastDay"
        Me.Txt_DataInputLastDay.Size = New System.Drawing.Size(70, 19)
        Me.Txt_DataInputLastDay.TabIndex = 20
        '
        'NSDD_Meisai_TypeC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Txt_DataInputLastDay)
        Me.Controls.Add(Me.Txt_Memo)
        Me.Controls.Add(Me.Txt_TaxBaikaKin3)
        Me.Controls.Add(Me.Txt_TaxBaikaKin2)
        Me.Controls.Add(Me.Txt_TaxBaikaKin1)
        Me.Controls.Add(Me.Txt_TaxGenkaKin3)
        Me.Controls.Add(Me.Txt_TaxGenkaKin2)
        Me.Controls.Add(Me.Txt_TaxGenkaKin1)
        Me.Controls.Add(Me.Txt_Bikou)
        Me.Controls.Add(Me.Txt_BaikaKin)
        Me.Controls.Add(Me.Txt_BaikaTanka)
        Me.Controls.Add(Me.Txt_GenkaKin)
        Me.Controls.Add(Me.Txt_GenkaTanka)
        Me.Controls.Add(Me.Txt_Hikiai)
        Me.Controls.Add(Me.Txt_Suu)
        Me.Controls.Add(Me.Txt_HinName)
        Me.Controls.Add(Me.Btn_Write_Goods_LinkNo)
        Me.Controls.Add(Me.Btn_Help_Goods_LinkNo)
        Me.Controls.Add(Me.Txt_Goods_LinkNo)
        Me.Controls.Add(Me.Txt_GyouNo)
        Me.Controls.Add(Me.Txt_DAtamagaki_LinkNo)
        Me.Name = "NSDD_Meisai_TypeC"
        Me.Size = New System.Drawing.Size(202, 29)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Txt_DAtamagaki_LinkNo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_GyouNo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Goods_LinkNo As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Help_Goods_LinkNo As System.Windows.Forms.Button
    Friend WithEvents Btn_Write_Goods_LinkNo As System.Windows.Forms.Button
    Friend WithEvents Txt_HinName As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Suu As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Hikiai As System.Windows.Forms.TextBox
    Friend WithEvents Txt_GenkaTanka As System.Windows.Forms.TextBox
    Friend WithEvents Txt_GenkaKin As System.Windows.Forms.TextBox
    Friend WithEvents Txt_BaikaTanka As System.Windows.Forms.TextBox
    Friend WithEvents Txt_BaikaKin As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Bikou As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxGenkaKin1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxGenkaKin2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxGenkaKin3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxBaikaKin1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxBaikaKin2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxBaikaKin3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Memo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_DataInputLastDay As System.Windows.Forms.TextBox

End Class
