<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class NSDD_Meisai_Turnaround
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
        Me.Lbl_GyouNo = New System.Windows.Forms.Label
        Me.Btn_Write_Goods_LinkNo = New System.Windows.Forms.Button
        Me.Btn_Help_Goods_LinkNo = New System.Windows.Forms.Button
        Me.Txt_Goods_LinkNo = New System.Windows.Forms.TextBox
        Me.Txt_HinName = New System.Windows.Forms.TextBox
        Me.Txt_Kikaku = New System.Windows.Forms.TextBox
        Me.Txt_GoodsCode = New System.Windows.Forms.TextBox
        Me.Txt_Color = New System.Windows.Forms.TextBox
        Me.Txt_IriSuu = New System.Windows.Forms.TextBox
        Me.Txt_Size = New System.Windows.Forms.TextBox
        Me.Txt_CaseSuu = New System.Windows.Forms.TextBox
        Me.Txt_Unit = New System.Windows.Forms.TextBox
        Me.Txt_TeiseiSuu = New System.Windows.Forms.TextBox
        Me.Txt_Suu = New System.Windows.Forms.TextBox
        Me.Txt_Hikiai = New System.Windows.Forms.TextBox
        Me.Txt_KBN = New System.Windows.Forms.TextBox
        Me.Txt_GenkaTanka = New System.Windows.Forms.TextBox
        Me.Txt_TeiseiGenkaKin = New System.Windows.Forms.TextBox
        Me.Txt_GenkaKin = New System.Windows.Forms.TextBox
        Me.Txt_BaikaTanka = New System.Windows.Forms.TextBox
        Me.Txt_TeiseiBaikaKin = New System.Windows.Forms.TextBox
        Me.Txt_BaikaKin = New System.Windows.Forms.TextBox
        Me.Txt_UseKind = New System.Windows.Forms.TextBox
        Me.Txt_DAtamagaki_LinkNo = New System.Windows.Forms.TextBox
        Me.Txt_Memo = New System.Windows.Forms.TextBox
        Me.Txt_DataInputLastDay = New System.Windows.Forms.TextBox
        Me.Txt_Bikou = New System.Windows.Forms.TextBox
        Me.Txt_GyouNo = New System.Windows.Forms.TextBox
        Me.Txt_TaxBaikaKin1 = New System.Windows.Forms.TextBox
        Me.Txt_TaxGenkaKin1 = New System.Windows.Forms.TextBox
        Me.Txt_TaxBaikaKin3 = New System.Windows.Forms.TextBox
        Me.Txt_TaxGenkaKin3 = New System.Windows.Forms.TextBox
        Me.Txt_TaxBaikaKin2 = New System.Windows.Forms.TextBox
        Me.Txt_TaxGenkaKin2 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Lbl_GyouNo
        '
        Me.Lbl_GyouNo.AutoSize = True
        Me.Lbl_GyouNo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_GyouNo.Location = New System.Drawing.Point(4, 6)
        Me.Lbl_GyouNo.Name = "Lbl_GyouNo"
        Me.Lbl_GyouNo.Size = New System.Drawing.Size(12, 12)
        Me.Lbl_GyouNo.TabIndex = 18
        Me.Lbl_GyouNo.Text = "1"
        '
        'Btn_Write_Goods_LinkNo
        '
        Me.Btn_Write_Goods_LinkNo.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Write_Goods_LinkNo.Location = New System.Drawing.Point(117, 3)
        Me.Btn_Write_Goods_LinkNo.Name = "Btn_Write_Goods_LinkNo"
        Me.Btn_Write_Goods_LinkNo.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Write_Goods_LinkNo.TabIndex = 17
        Me.Btn_Write_Goods_LinkNo.UseVisualStyleBackColor = True
        '
        'Btn_Help_Goods_LinkNo
        '
        Me.Btn_Help_Goods_LinkNo.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_Help_Goods_LinkNo.Location = New System.Drawing.Point(98, 3)
        Me.Btn_Help_Goods_LinkNo.Name = "Btn_Help_Goods_LinkNo"
        Me.Btn_Help_Goods_LinkNo.Size = New System.Drawing.Size(17, 18)
        Me.Btn_Help_Goods_LinkNo.TabIndex = 16
        Me.Btn_Help_Goods_LinkNo.UseVisualStyleBackColor = True
        '
        'Txt_Goods_LinkNo
        '
        Me.Txt_Goods_LinkNo.Location = New System.Drawing.Point(29, 3)
        Me.Txt_Goods_LinkNo.Name = "Txt_Goods_LinkNo"
        Me.Txt_Goods_LinkNo.Size = New System.Drawing.Size(67, 19)
        Me.Txt_Goods_LinkNo.TabIndex = 15
        Me.Txt_Goods_LinkNo.Text = "0123456789"
        '
        'Txt_HinName
        '
        Me.Txt_HinName.Location = New System.Drawing.Point(138, 3)
        Me.Txt_HinName.Name = "Txt_HinName"
        Me.Txt_HinName.Size = New System.Drawing.Size(158, 19)
        Me.Txt_HinName.TabIndex = 19
        Me.Txt_HinName.Text = "0123456789012345678901230"
        '
        'Txt_Kikaku
        '
        Me.Txt_Kikaku.Location = New System.Drawing.Point(138, 23)
        Me.Txt_Kikaku.Name = "Txt_Kikaku"
        Me.Txt_Kikaku.Size = New System.Drawing.Size(158, 19)
        Me.Txt_Kikaku.TabIndex = 20
        Me.Txt_Kikaku.Text = "0123456789"
        '
        'Txt_GoodsCode
        '
        Me.Txt_GoodsCode.Location = New System.Drawing.Point(298, 3)
        Me.Txt_GoodsCode.Multiline = True
        Me.Txt_GoodsCode.Name = "Txt_GoodsCode"
        Me.Txt_GoodsCode.Size = New System.Drawing.Size(90, 39)
        Me.Txt_GoodsCode.TabIndex = 21
        Me.Txt_GoodsCode.Text = "品名1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0123456789012"
        '
        'Txt_Color
        '
        Me.Txt_Color.Location = New System.Drawing.Point(390, 3)
        Me.Txt_Color.Name = "Txt_Color"
        Me.Txt_Color.Size = New System.Drawing.Size(48, 19)
        Me.Txt_Color.TabIndex = 22
        Me.Txt_Color.Text = "1234567"
        '
        'Txt_IriSuu
        '
        Me.Txt_IriSuu.Location = New System.Drawing.Point(390, 23)
        Me.Txt_IriSuu.MaxLength = 7
        Me.Txt_IriSuu.Name = "Txt_IriSuu"
        Me.Txt_IriSuu.Size = New System.Drawing.Size(48, 19)
        Me.Txt_IriSuu.TabIndex = 23
        Me.Txt_IriSuu.Text = "1234567"
        Me.Txt_IriSuu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Size
        '
        Me.Txt_Size.Location = New System.Drawing.Point(440, 3)
        Me.Txt_Size.Name = "Txt_Size"
        Me.Txt_Size.Size = New System.Drawing.Size(35, 19)
        Me.Txt_Size.TabIndex = 24
        Me.Txt_Size.Text = "01234"
        '
        'Txt_CaseSuu
        '
        Me.Txt_CaseSuu.Location = New System.Drawing.Point(440, 23)
        Me.Txt_CaseSuu.MaxLength = 5
        Me.Txt_CaseSuu.Name = "Txt_CaseSuu"
        Me.Txt_CaseSuu.Size = New System.Drawing.Size(35, 19)
        Me.Txt_CaseSuu.TabIndex = 25
        Me.Txt_CaseSuu.Text = "12345"
        Me.Txt_CaseSuu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Unit
        '
        Me.Txt_Unit.Location = New System.Drawing.Point(477, 23)
        Me.Txt_Unit.Name = "Txt_Unit"
        Me.Txt_Unit.Size = New System.Drawing.Size(25, 19)
        Me.Txt_Unit.TabIndex = 26
        Me.Txt_Unit.Text = "0123456789"
        '
        'Txt_TeiseiSuu
        '
        Me.Txt_TeiseiSuu.Location = New System.Drawing.Point(504, 3)
        Me.Txt_TeiseiSuu.MaxLength = 7
        Me.Txt_TeiseiSuu.Name = "Txt_TeiseiSuu"
        Me.Txt_TeiseiSuu.Size = New System.Drawing.Size(47, 19)
        Me.Txt_TeiseiSuu.TabIndex = 27
        Me.Txt_TeiseiSuu.Text = "123456"
        Me.Txt_TeiseiSuu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Suu
        '
        Me.Txt_Suu.Location = New System.Drawing.Point(504, 23)
        Me.Txt_Suu.MaxLength = 7
        Me.Txt_Suu.Name = "Txt_Suu"
        Me.Txt_Suu.Size = New System.Drawing.Size(47, 19)
        Me.Txt_Suu.TabIndex = 28
        Me.Txt_Suu.Text = "12345.6"
        Me.Txt_Suu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Hikiai
        '
        Me.Txt_Hikiai.Location = New System.Drawing.Point(553, 23)
        Me.Txt_Hikiai.Name = "Txt_Hikiai"
        Me.Txt_Hikiai.Size = New System.Drawing.Size(18, 19)
        Me.Txt_Hikiai.TabIndex = 29
        Me.Txt_Hikiai.Text = "01"
        '
        'Txt_KBN
        '
        Me.Txt_KBN.Location = New System.Drawing.Point(573, 23)
        Me.Txt_KBN.Name = "Txt_KBN"
        Me.Txt_KBN.Size = New System.Drawing.Size(18, 19)
        Me.Txt_KBN.TabIndex = 30
        Me.Txt_KBN.Text = "01"
        '
        'Txt_GenkaTanka
        '
        Me.Txt_GenkaTanka.Location = New System.Drawing.Point(593, 23)
        Me.Txt_GenkaTanka.MaxLength = 10
        Me.Txt_GenkaTanka.Name = "Txt_GenkaTanka"
        Me.Txt_GenkaTanka.Size = New System.Drawing.Size(57, 19)
        Me.Txt_GenkaTanka.TabIndex = 31
        Me.Txt_GenkaTanka.Text = "123,456.00"
        Me.Txt_GenkaTanka.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TeiseiGenkaKin
        '
        Me.Txt_TeiseiGenkaKin.Location = New System.Drawing.Point(652, 3)
        Me.Txt_TeiseiGenkaKin.MaxLength = 11
        Me.Txt_TeiseiGenkaKin.Name = "Txt_TeiseiGenkaKin"
        Me.Txt_TeiseiGenkaKin.Size = New System.Drawing.Size(65, 19)
        Me.Txt_TeiseiGenkaKin.TabIndex = 32
        Me.Txt_TeiseiGenkaKin.Text = "123,456,789"
        Me.Txt_TeiseiGenkaKin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_GenkaKin
        '
        Me.Txt_GenkaKin.Location = New System.Drawing.Point(652, 23)
        Me.Txt_GenkaKin.MaxLength = 11
        Me.Txt_GenkaKin.Name = "Txt_GenkaKin"
        Me.Txt_GenkaKin.Size = New System.Drawing.Size(64, 19)
        Me.Txt_GenkaKin.TabIndex = 33
        Me.Txt_GenkaKin.Text = "123456789"
        Me.Txt_GenkaKin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_BaikaTanka
        '
        Me.Txt_BaikaTanka.Location = New System.Drawing.Point(718, 23)
        Me.Txt_BaikaTanka.MaxLength = 7
        Me.Txt_BaikaTanka.Name = "Txt_BaikaTanka"
        Me.Txt_BaikaTanka.Size = New System.Drawing.Size(46, 19)
        Me.Txt_BaikaTanka.TabIndex = 34
        Me.Txt_BaikaTanka.Text = "123,456"
        Me.Txt_BaikaTanka.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TeiseiBaikaKin
        '
        Me.Txt_TeiseiBaikaKin.Location = New System.Drawing.Point(766, 3)
        Me.Txt_TeiseiBaikaKin.MaxLength = 11
        Me.Txt_TeiseiBaikaKin.Name = "Txt_TeiseiBaikaKin"
        Me.Txt_TeiseiBaikaKin.Size = New System.Drawing.Size(65, 19)
        Me.Txt_TeiseiBaikaKin.TabIndex = 35
        Me.Txt_TeiseiBaikaKin.Text = "123,456,789"
        Me.Txt_TeiseiBaikaKin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_BaikaKin
        '
        Me.Txt_BaikaKin.Location = New System.Drawing.Point(766, 23)
        Me.Txt_BaikaKin.MaxLength = 11
        Me.Txt_BaikaKin.Name = "Txt_BaikaKin"
        Me.Txt_BaikaKin.Size = New System.Drawing.Size(65, 19)
        Me.Txt_BaikaKin.TabIndex = 36
        Me.Txt_BaikaKin.Text = "0123456789"
        Me.Txt_BaikaKin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_UseKind
        '
        Me.Txt_UseKind.Enabled = False
        Me.Txt_UseKind.Location = New System.Drawing.Point(315, 164)
        Me.Txt_UseKind.Name = "Txt_UseKind"
        Me.Txt_UseKind.Size = New System.Drawing.Size(28, 19)
        Me.Txt_UseKind.TabIndex = 40
        Me.Txt_UseKind.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_UseKind.Visible = False
        '
        'Txt_DAtamagaki_LinkNo
        '
        Me.Txt_DAtamagaki_LinkNo.Enabled = False
        Me.Txt_DAtamagaki_LinkNo.Location = New System.Drawing.Point(220, 164)
        Me.Txt_DAtamagaki_LinkNo.Name = "Txt_DAtamagaki_LinkNo"
        Me.Txt_DAtamagaki_LinkNo.Size = New System.Drawing.Size(28, 19)
        Me.Txt_DAtamagaki_LinkNo.TabIndex = 39
        Me.Txt_DAtamagaki_LinkNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_DAtamagaki_LinkNo.Visible = False
        '
        'Txt_Memo
        '
        Me.Txt_Memo.Enabled = False
        Me.Txt_Memo.Location = New System.Drawing.Point(254, 164)
        Me.Txt_Memo.Name = "Txt_Memo"
        Me.Txt_Memo.Size = New System.Drawing.Size(19, 19)
        Me.Txt_Memo.TabIndex = 38
        Me.Txt_Memo.Visible = False
        '
        'Txt_DataInputLastDay
        '
        Me.Txt_DataInputLastDay.Enabled = False
        Me.Txt_DataInputLastDay.Location = New System.Drawing.Point(281, 164)
        Me.Txt_DataInputLastDay.Name = "Txt_DataInputLastDay"
        Me.Txt_DataInputLastDay.Size = New System.Drawing.Size(28, 19)
        Me.Txt_DataInputLastDay.TabIndex = 37
        Me.Txt_DataInputLastDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_DataInputLastDay.Visible = False
        '
        'Txt_Bikou
        '
        Me.Txt_Bikou.Location = New System.Drawing.Point(833, 3)
        Me.Txt_Bikou.Name = "Txt_Bikou"
        Me.Txt_Bikou.Size = New System.Drawing.Size(60, 19)
        Me.Txt_Bikou.TabIndex = 41
        Me.Txt_Bikou.Text = "123456789"
        '
        'Txt_GyouNo
        '
        Me.Txt_GyouNo.Enabled = False
        Me.Txt_GyouNo.Location = New System.Drawing.Point(220, 164)
        Me.Txt_GyouNo.Name = "Txt_GyouNo"
        Me.Txt_GyouNo.Size = New System.Drawing.Size(28, 19)
        Me.Txt_GyouNo.TabIndex = 42
        Me.Txt_GyouNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_GyouNo.Visible = False
        '
        'Txt_TaxBaikaKin1
        '
        Me.Txt_TaxBaikaKin1.Location = New System.Drawing.Point(38, 158)
        Me.Txt_TaxBaikaKin1.Name = "Txt_TaxBaikaKin1"
        Me.Txt_TaxBaikaKin1.Size = New System.Drawing.Size(13, 19)
        Me.Txt_TaxBaikaKin1.TabIndex = 44
        Me.Txt_TaxBaikaKin1.Text = "0123456789"
        Me.Txt_TaxBaikaKin1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TaxGenkaKin1
        '
        Me.Txt_TaxGenkaKin1.Location = New System.Drawing.Point(38, 140)
        Me.Txt_TaxGenkaKin1.Name = "Txt_TaxGenkaKin1"
        Me.Txt_TaxGenkaKin1.Size = New System.Drawing.Size(13, 19)
        Me.Txt_TaxGenkaKin1.TabIndex = 43
        Me.Txt_TaxGenkaKin1.Text = "0123456789"
        Me.Txt_TaxGenkaKin1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TaxBaikaKin3
        '
        Me.Txt_TaxBaikaKin3.Location = New System.Drawing.Point(76, 158)
        Me.Txt_TaxBaikaKin3.Name = "Txt_TaxBaikaKin3"
        Me.Txt_TaxBaikaKin3.Size = New System.Drawing.Size(13, 19)
        Me.Txt_TaxBaikaKin3.TabIndex = 48
        Me.Txt_TaxBaikaKin3.Text = "0123456789"
        Me.Txt_TaxBaikaKin3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TaxGenkaKin3
        '
        Me.Txt_TaxGenkaKin3.Location = New System.Drawing.Point(76, 140)
        Me.Txt_TaxGenkaKin3.Name = "Txt_TaxGenkaKin3"
        Me.Txt_TaxGenkaKin3.Size = New System.Drawing.Size(13, 19)
        Me.Txt_TaxGenkaKin3.TabIndex = 47
        Me.Txt_TaxGenkaKin3.Text = "0123456789"
        Me.Txt_TaxGenkaKin3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TaxBaikaKin2
        '
        Me.Txt_TaxBaikaKin2.Location = New System.Drawing.Point(57, 158)
        Me.Txt_TaxBaikaKin2.Name = "Txt_TaxBaikaKin2"
        Me.Txt_TaxBaikaKin2.Size = New System.Drawing.Size(13, 19)
        Me.Txt_TaxBaikaKin2.TabIndex = 46
        Me.Txt_TaxBaikaKin2.Text = "0123456789"
        Me.Txt_TaxBaikaKin2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_TaxGenkaKin2
        '
        Me.Txt_TaxGenkaKin2.Location = New System.Drawing.Point(57, 140)
        Me.Txt_TaxGenkaKin2.Name = "Txt_TaxGenkaKin2"
        Me.Txt_TaxGenkaKin2.Size = New System.Drawing.Size(13, 19)
        Me.Txt_TaxGenkaKin2.TabIndex = 45
        Me.Txt_TaxGenkaKin2.Text = "0123456789"
        Me.Txt_TaxGenkaKin2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'NSDD_Meisai_Turnaround
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Txt_TaxBaikaKin3)
        Me.Controls.Add(Me.Txt_TaxGenkaKin3)
        Me.Controls.Add(Me.Txt_TaxBaikaKin2)
        Me.Controls.Add(Me.Txt_TaxGenkaKin2)
        Me.Controls.Add(Me.Txt_TaxBaikaKin1)
        Me.Controls.Add(Me.Txt_TaxGenkaKin1)
        Me.Controls.Add(Me.Txt_GyouNo)
        Me.Controls.Add(Me.Txt_Bikou)
        Me.Controls.Add(Me.Txt_UseKind)
        Me.Controls.Add(Me.Txt_DAtamagaki_LinkNo)
        Me.Controls.Add(Me.Txt_Memo)
        Me.Controls.Add(Me.Txt_DataInputLastDay)
        Me.Controls.Add(Me.Txt_BaikaKin)
        Me.Controls.Add(Me.Txt_TeiseiBaikaKin)
        Me.Controls.Add(Me.Txt_BaikaTanka)
        Me.Controls.Add(Me.Txt_GenkaKin)
        Me.Controls.Add(Me.Txt_TeiseiGenkaKin)
        Me.Controls.Add(Me.Txt_GenkaTanka)
        Me.Controls.Add(Me.Txt_KBN)
        Me.Controls.Add(Me.Txt_Hikiai)
        Me.Controls.Add(Me.Txt_Suu)
        Me.Controls.Add(Me.Txt_TeiseiSuu)
        Me.Controls.Add(Me.Txt_Unit)
        Me.Controls.Add(Me.Txt_CaseSuu)
        Me.Controls.Add(Me.Txt_Size)
        Me.Controls.Add(Me.Txt_IriSuu)
        Me.Controls.Add(Me.Txt_Color)
        Me.Controls.Add(Me.Txt_GoodsCode)
        Me.Controls.Add(Me.Txt_Kikaku)
        Me.Controls.Add(Me.Txt_HinName)
        Me.Controls.Add(Me.Lbl_GyouNo)
        Me.Controls.Add(Me.Btn_Write_Goods_LinkNo)
        Me.Controls.Add(Me.Btn_Help_Goods_LinkNo)
        Me.Controls.Add(Me.Txt_Goods_LinkNo)
        Me.Name = "NSDD_Meisai_Turnaround"
        Me.Size = New System.Drawing.Size(895, 45)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_GyouNo As System.Windows.Forms.Label
    Friend WithEvents Btn_Write_Goods_LinkNo As System.Windows.Forms.Button
    Friend WithEvents Btn_Help_Goods_LinkNo As System.Windows.Forms.Button
    Friend WithEvents Txt_Goods_LinkNo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_HinName As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Kikaku As System.Windows.Forms.TextBox
    Friend WithEvents Txt_GoodsCode As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Color As System.Windows.Forms.TextBox
    Friend WithEvents Txt_IriSuu As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Size As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CaseSuu As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Unit As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TeiseiSuu As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Suu As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Hikiai As System.Windows.Forms.TextBox
    Friend WithEvents Txt_KBN As System.Windows.Forms.TextBox
    Friend WithEvents Txt_GenkaTanka As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TeiseiGenkaKin As System.Windows.Forms.TextBox
    Friend WithEvents Txt_GenkaKin As System.Windows.Forms.TextBox
    Friend WithEvents Txt_BaikaTanka As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TeiseiBaikaKin As System.Windows.Forms.TextBox
    Friend WithEvents Txt_BaikaKin As System.Windows.Forms.TextBox
    Friend WithEvents Txt_UseKind As System.Windows.Forms.TextBox
    Friend WithEvents Txt_DAtamagaki_LinkNo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Memo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_DataInputLastDay As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Bikou As System.Windows.Forms.TextBox
    Friend WithEvents Txt_GyouNo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxBaikaKin1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxGenkaKin1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxBaikaKin3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxGenkaKin3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxBaikaKin2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxGenkaKin2 As System.Windows.Forms.TextBox

End Class
