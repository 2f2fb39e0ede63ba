<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NSDD_Head_TypeC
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
        Me.Lbl_DenpyouSubKind = New System.Windows.Forms.Label()
        Me.Txt_DenpyouSubKind = New System.Windows.Forms.TextBox()
        Me.Lbl_AitesakiDenpyouNo = New System.Windows.Forms.Label()
        Me.Txt_AitesakiDenpyouNo = New System.Windows.Forms.TextBox()
        Me.Lbl_Day01 = New System.Windows.Forms.Label()
        Me.Txt_Day01 = New System.Windows.Forms.TextBox()
        Me.Btn_DayHelp_Day01 = New System.Windows.Forms.Button()
        Me.Lbl_TokuisakiName = New System.Windows.Forms.Label()
        Me.Txt_TokuisakiName = New System.Windows.Forms.TextBox()
        Me.Lbl_TorihikisakiName = New System.Windows.Forms.Label()
        Me.Txt_TorihikisakiName = New System.Windows.Forms.TextBox()
        Me.Lbl_BunruiCodeA = New System.Windows.Forms.Label()
        Me.Txt_BunruiCodeA = New System.Windows.Forms.TextBox()
        Me.Lbl_BunruiCodeB = New System.Windows.Forms.Label()
        Me.Txt_BunruiCodeB = New System.Windows.Forms.TextBox()
        Me.Txt_JisyaDenpyouNo = New System.Windows.Forms.TextBox()
        Me.Txt_CustomerLinkNo = New System.Windows.Forms.TextBox()
        Me.Txt_CustomerName = New System.Windows.Forms.TextBox()
        Me.Txt_SeikyuDay = New System.Windows.Forms.TextBox()
        Me.Txt_Tekiyo = New System.Windows.Forms.TextBox()
        Me.Txt_TotalSuu = New System.Windows.Forms.TextBox()
        Me.Txt_TotalGenka = New System.Windows.Forms.TextBox()
        Me.Txt_TotalBaika = New System.Windows.Forms.TextBox()
        Me.Txt_TaxGenkaKin1 = New System.Windows.Forms.TextBox()
        Me.Txt_TaxGenkaKin2 = New System.Windows.Forms.TextBox()
        Me.Txt_TaxGenkaKin3 = New System.Windows.Forms.TextBox()
        Me.Txt_TaxBaikaKin1 = New System.Windows.Forms.TextBox()
        Me.Txt_TaxBaikaKin2 = New System.Windows.Forms.TextBox()
        Me.Txt_TaxBaikaKin3 = New System.Windows.Forms.TextBox()
        Me.Txt_DenpyouPrint = New System.Windows.Forms.TextBox()
        Me.Txt_DenpyouWriteStyle = New System.Windows.Forms.TextBox()
        Me.Txt_MeisaiID = New System.Windows.Forms.TextBox()
        Me.Txt_DataInputLastDay = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Lbl_DenpyouSubKind
        '
        Me.Lbl_DenpyouSubKind.Location = New System.Drawing.Point(3, 6)
        Me.Lbl_DenpyouSubKind.Name = "Lbl_DenpyouSubKind"
        Me.Lbl_DenpyouSubKind.Size = New System.Drawing.Size(90, 12)
        Me.Lbl_DenpyouSubKind.TabIndex = 0
        Me.Lbl_DenpyouSubKind.Text = "伝票種類"
        '
        'Txt_DenpyouSubKind
        '
        Me.Txt_DenpyouSubKind.Location = New System.Drawing.Point(93, 3)
        Me.Txt_DenpyouSubKind.Name = "Txt_DenpyouSubKind"
        Me.Txt_DenpyouSubKind.Size = New System.Drawing.Size(352, 19)
        Me.Txt_DenpyouSubKind.TabIndex = 1
        '
        'Lbl_AitesakiDenpyouNo
        '
        Me.Lbl_AitesakiDenpyouNo.Location = New System.Drawing.Point(3, 27)
        Me.Lbl_AitesakiDenpyouNo.Name = "Lbl_AitesakiDenpyouNo"
        Me.Lbl_AitesakiDenpyouNo.Size = New System.Drawing.Size(90, 12)
        Me.Lbl_AitesakiDenpyouNo.TabIndex = 2
        Me.Lbl_AitesakiDenpyouNo.Text = "伝票番号"
        '
        'Txt_AitesakiDenpyouNo
        '
        Me.Txt_AitesakiDenpyouNo.Location = New System.Drawing.Point(93, 24)
        Me.Txt_AitesakiDenpyouNo.Name = "Txt_AitesakiDenpyouNo"
        Me.Txt_AitesakiDenpyouNo.Size = New System.Drawing.Size(352, 19)
        Me.Txt_AitesakiDenpyouNo.TabIndex = 3
        '
        'Lbl_Day01
        '
        Me.Lbl_Day01.Location = New System.Drawing.Point(3, 48)
        Me.Lbl_Day01.Name = "Lbl_Day01"
        Me.Lbl_Day01.Size = New System.Drawing.Size(90, 12)
        Me.Lbl_Day01.TabIndex = 4
        Me.Lbl_Day01.Text = "年月日"
        '
        'Txt_Day01
        '
        Me.Txt_Day01.Location = New System.Drawing.Point(93, 45)
        Me.Txt_Day01.Name = "Txt_Day01"
        Me.Txt_Day01.Size = New System.Drawing.Size(352, 19)
        Me.Txt_Day01.TabIndex = 5
        '
        'Btn_DayHelp_Day01
        '
        Me.Btn_DayHelp_Day01.Location = New System.Drawing.Point(446, 45)
        Me.Btn_DayHelp_Day01.Name = "Btn_DayHelp_Day01"
        Me.Btn_DayHelp_Day01.Size = New System.Drawing.Size(17, 19)
        Me.Btn_DayHelp_Day01.TabIndex = 6
        Me.Btn_DayHelp_Day01.UseVisualStyleBackColor = True
        '
        'Lbl_TokuisakiName
        '
        Me.Lbl_TokuisakiName.Location = New System.Drawing.Point(3, 69)
        Me.Lbl_TokuisakiName.Name = "Lbl_TokuisakiName"
        Me.Lbl_TokuisakiName.Size = New System.Drawing.Size(90, 12)
        Me.Lbl_TokuisakiName.TabIndex = 7
        Me.Lbl_TokuisakiName.Text = "お得意先"
        '
        'Txt_TokuisakiName
        '
        Me.Txt_TokuisakiName.Location = New System.Drawing.Point(93, 66)
        Me.Txt_TokuisakiName.Name = "Txt_TokuisakiName"
        Me.Txt_TokuisakiName.Size = New System.Drawing.Size(352, 19)
        Me.Txt_TokuisakiName.TabIndex = 8
        '
        'Lbl_TorihikisakiName
        '
        Me.Lbl_TorihikisakiName.Location = New System.Drawing.Point(467, 6)
        Me.Lbl_TorihikisakiName.Name = "Lbl_TorihikisakiName"
        Me.Lbl_TorihikisakiName.Size = New System.Drawing.Size(90, 12)
        Me.Lbl_TorihikisakiName.TabIndex = 9
        Me.Lbl_TorihikisakiName.Text = "取引先"
        '
        'Txt_TorihikisakiName
        '
        Me.Txt_TorihikisakiName.Location = New System.Drawing.Point(557, 3)
        Me.Txt_TorihikisakiName.Name = "Txt_TorihikisakiName"
        Me.Txt_TorihikisakiName.Size = New System.Drawing.Size(352, 19)
        Me.Txt_TorihikisakiName.TabIndex = 10
        '
        'Lbl_BunruiCodeA
        '
        Me.Lbl_BunruiCodeA.Location = New System.Drawing.Point(467, 27)
        Me.Lbl_BunruiCodeA.Name = "Lbl_BunruiCodeA"
        Me.Lbl_BunruiCodeA.Size = New System.Drawing.Size(90, 12)
        Me.Lbl_BunruiCodeA.TabIndex = 11
        Me.Lbl_BunruiCodeA.Text = "分類コードA"
        '
        'Txt_BunruiCodeA
        '
        Me.Txt_BunruiCodeA.Location = New System.Drawing.Point(557, 24)
        Me.Txt_BunruiCodeA.Name = "Txt_BunruiCodeA"
        Me.Txt_BunruiCodeA.Size = New System.Drawing.Size(352, 19)
        Me.Txt_BunruiCodeA.TabIndex = 12
        '
        'Lbl_BunruiCodeB
        '
        Me.Lbl_BunruiCodeB.Location = New System.Drawing.Point(467, 48)
        Me.Lbl_BunruiCodeB.Name = "Lbl_BunruiCodeB"
        Me.Lbl_BunruiCodeB.Size = New System.Drawing.Size(90, 12)
        Me.Lbl_BunruiCodeB.TabIndex = 13
        Me.Lbl_BunruiCodeB.Text = "分類コードB"
        '
        'Txt_BunruiCodeB
        '
        Me.Txt_BunruiCodeB.Location = New System.Drawing.Point(557, 45)
        Me.Txt_BunruiCodeB.Name = "Txt_BunruiCodeB"
        Me.Txt_BunruiCodeB.Size = New System.Drawing.Size(352, 19)
        Me.Txt_BunruiCodeB.TabIndex = 14
        '
        'Txt_JisyaDenpyouNo
        '
        Me.Txt_JisyaDenpyouNo.Enabled = False
        Me.Txt_JisyaDenpyouNo.Location = New System.Drawing.Point(3, 137)
        Me.Txt_JisyaDenpyouNo.Name = "Txt_JisyaDenpyouNo"
        Me.Txt_JisyaDenpyouNo.Size = New System.Drawing.Size(28, 19)
        Me.Txt_JisyaDenpyouNo.TabIndex = 15
        Me.Txt_JisyaDenpyouNo.Visible = False
        '
        'Txt_CustomerLinkNo
        '
        Me.Txt_CustomerLinkNo.Enabled = False
        Me.Txt_CustomerLinkNo.Location = New System.Drawing.Point(33, 137)
        Me.Txt_CustomerLinkNo.Name = "Txt_CustomerLinkNo"
        Me.Txt_CustomerLinkNo.Size = New System.Drawing.Size(28, 19)
        Me.Txt_CustomerLinkNo.TabIndex = 16
        Me.Txt_CustomerLinkNo.Visible = False
        '
        'Txt_CustomerName
        '
        Me.Txt_CustomerName.Enabled = False
        Me.Txt_CustomerName.Location = New System.Drawing.Point(63, 137)
        Me.Txt_CustomerName.Name = "Txt_CustomerName"
        Me.Txt_CustomerName.Size = New System.Drawing.Size(28, 19)
        Me.Txt_CustomerName.TabIndex = 17
        Me.Txt_CustomerName.Visible = False
        '
        'Txt_SeikyuDay
        '
        Me.Txt_SeikyuDay.Enabled = False
        Me.Txt_SeikyuDay.Location = New System.Drawing.Point(93, 137)
        Me.Txt_SeikyuDay.Name = "Txt_SeikyuDay"
        Me.Txt_SeikyuDay.Size = New System.Drawing.Size(28, 19)
        Me.Txt_SeikyuDay.TabIndex = 18
        Me.Txt_SeikyuDay.Visible = False
        '
        'Txt_Tekiyo
        '
        Me.Txt_Tekiyo.Enabled = False
        Me.Txt_Tekiyo.Location = New System.Drawing.Point(123, 137)
        Me.Txt_Tekiyo.Name = "Txt_Tekiyo"
        Me.Txt_Tekiyo.Size = New System.Drawing.Size(28, 19)
        Me.Txt_Tekiyo.TabIndex = 19
        Me.Txt_Tekiyo.Visible = False
        '
        'Txt_TotalSuu
        '
        Me.Txt_TotalSuu.Enabled = False
        Me.Txt_TotalSuu.Location = New System.Drawing.Point(153, 137)
        Me.Txt_TotalSuu.Name = "Txt_TotalSuu"
        Me.Txt_TotalSuu.Size = New System.Drawing.Size(28, 19)
        Me.Txt_TotalSuu.TabIndex = 20
        Me.Txt_TotalSuu.Visible = False
        '
        'Txt_TotalGenka
        '
        Me.Txt_TotalGenka.Enabled = False
        Me.Txt_TotalGenka.Location = New System.Drawing.Point(183, 137)
        Me.Txt_TotalGenka.Name = "Txt_TotalGenka"
        Me.Txt_TotalGenka.Size = New System.Drawing.Size(28, 19)
        Me.Txt_TotalGenka.TabIndex = 21
        Me.Txt_TotalGenka.Visible = False
        '
        'Txt_TotalBaika
        '
        Me.Txt_TotalBaika.Enabled = False
        Me.Txt_TotalBaika.Location = New System.Drawing.Point(213, 137)
        Me.Txt_TotalBaika.Name = "Txt_TotalBaika"
        Me.Txt_TotalBaika.Size = New System.Drawing.Size(28, 19)
        Me.Txt_TotalBaika.TabIndex = 22
        Me.Txt_TotalBaika.Visible = False
        '
        'Txt_TaxGenkaKin1
        '
        Me.Txt_TaxGenkaKin1.Enabled = False
        Me.Txt_TaxGenkaKin1.Location = New System.Drawing.Point(243, 137)
        Me.Txt_TaxGenkaKin1.Name = "Txt_TaxGenkaKin1"
        Me.Txt_TaxGenkaKin1.Size = New System.Drawing.Size(28, 19)
        Me.Txt_TaxGenkaKin1.TabIndex = 23
        Me.Txt_TaxGenkaKin1.Visible = False
        '
        'Txt_TaxGenkaKin2
        '
        Me.Txt_TaxGenkaKin2.Enabled = False
        Me.Txt_TaxGenkaKin2.Location = New System.Drawing.Point(273, 137)
        Me.Txt_TaxGenkaKin2.Name = "Txt_TaxGenkaKin2"
        Me.Txt_TaxGenkaKin2.Size = New System.Drawing.Size(28, 19)
        Me.Txt_TaxGenkaKin2.TabIndex = 24
        Me.Txt_TaxGenkaKin2.Visible = False
        '
        'Txt_TaxGenkaKin3
        '
        Me.Txt_TaxGenkaKin3.Enabled = False
        Me.Txt_TaxGenkaKin3.Location = New System.Drawing.Point(303, 137)
        Me.Txt_TaxGenkaKin3.Name = "Txt_TaxGenkaKin3"
        Me.Txt_TaxGenkaKin3.Size = New System.Drawing.Size(28, 19)
        Me.Txt_TaxGenkaKin3.TabIndex = 25
        Me.Txt_TaxGenkaKin3.Visible = False
        '
        'Txt_TaxBaikaKin1
        '
        Me.Txt_TaxBaikaKin1.Enabled = False
        Me.Txt_TaxBaikaKin1.Location = New System.Drawing.Point(333, 137)
        Me.Txt_TaxBaikaKin1.Name = "Txt_TaxBaikaKin1"
        Me.Txt_TaxBaikaKin1.Size = New System.Drawing.Size(28, 19)
        Me.Txt_TaxBaikaKin1.TabIndex = 26
        Me.Txt_TaxBaikaKin1.Visible = False
        '
        'Txt_TaxBaikaKin2
        '
        Me.Txt_TaxBaikaKin2.Enabled = False
        Me.Txt_TaxBaikaKin2.Location = New System.Drawing.Point(363, 137)
        Me.Txt_TaxBaikaKin2.Name = "Txt_TaxBaikaKin2"
        Me.Txt_TaxBaikaKin2.Size = New System.Drawing.Size(28, 19)
        Me.Txt_TaxBaikaKin2.TabIndex = 27
        Me.Txt_TaxBaikaKin2.Visible = False
        '
        'Txt_TaxBaikaKin3
        '
        Me.Txt_TaxBaikaKin3.Enabled = False
        Me.Txt_TaxBaikaKin3.Location = New System.Drawing.Point(393, 137)
        Me.Txt_TaxBaikaKin3.Name = "Txt_TaxBaikaKin3"
        Me.Txt_TaxBaikaKin3.Size = New System.Drawing.Size(28, 19)
        Me.Txt_TaxBaikaKin3.TabIndex = 28
        Me.Txt_TaxBaikaKin3.Visible = False
        '
        'Txt_DenpyouPrint
        '
        Me.Txt_DenpyouPrint.Enabled = False
        Me.Txt_DenpyouPrint.Location = New System.Drawing.Point(423, 137)
        Me.Txt_DenpyouPrint.Name = "Txt_DenpyouPrint"
        Me.Txt_DenpyouPrint.Size = New System.Drawing.Size(28, 19)
        Me.Txt_DenpyouPrint.TabIndex = 29
        Me.Txt_DenpyouPrint.Visible = False
        '
        'Txt_DenpyouWriteStyle
        '
        Me.Txt_DenpyouWriteStyle.Enabled = False
        Me.Txt_DenpyouWriteStyle.Location = New System.Drawing.Point(453, 137)
        Me.Txt_DenpyouWriteStyle.Name = "Txt_DenpyouWriteStyle"
        Me.Txt_DenpyouWriteStyle.Size = New System.Drawing.Size(28, 19)
        Me.Txt_DenpyouWriteStyle.TabIndex = 30
        Me.Txt_DenpyouWriteStyle.Visible = False
        '
        'Txt_MeisaiID
        '
        Me.Txt_MeisaiID.Enabled = False
        Me.Txt_MeisaiID.Location = New System.Drawing.Point(483, 137)
        Me.Txt_MeisaiID.Name = "Txt_MeisaiID"
        Me.Txt_MeisaiID.Size = New System.Drawing.Size(28, 19)
        Me.Txt_MeisaiID.TabIndex = 31
        Me.Txt_MeisaiID.Visible = False
        '
        'Txt_DataInputLastDay
        '
        Me.Txt_DataInputLastDay.Enabled = False
        Me.Txt_DataInputLastDay.Location = New System.Drawing.Point(513, 137)
        Me.Txt_DataInputLastDay.Name = "Txt_DataInputLastDay"
        Me.Txt_DataInputLastDay.Size = New System.Drawing.Size(28, 19)
        Me.Txt_DataInputLastDay.TabIndex = 32
        Me.Txt_DataInputLastDay.Visible = False
        '
        'NSDD_Head_TypeC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Txt_DataInputLastDay)
        Me.Controls.Add(Me.Txt_MeisaiID)
        Me.Controls.Add(Me.Txt_DenpyouWriteStyle)
        Me.Controls.Add(Me.Txt_DenpyouPrint)
        Me.Controls.Add(Me.Txt_TaxBaikaKin3)
        Me.Controls.Add(Me.Txt_TaxBaikaKin2)
        Me.Controls.Add(Me.Txt_TaxBaikaKin1)
        Me.Controls.Add(Me.Txt_TaxGenkaKin3)
        Me.Controls.Add(Me.Txt_TaxGenkaKin2)
        Me.Controls.Add(Me.Txt_TaxGenkaKin1)
        Me.Controls.Add(Me.Txt_TotalBaika)
        Me.Controls.Add(Me.Txt_TotalGenka)
        Me.Controls.Add(Me.Txt_TotalSuu)
        Me.Controls.Add(Me.Txt_Tekiyo)
        Me.Controls.Add(Me.Txt_SeikyuDay)
        Me.Controls.Add(Me.Txt_CustomerName)
        Me.Controls.Add(Me.Txt_CustomerLinkNo)
        Me.Controls.Add(Me.Txt_JisyaDenpyouNo)
        Me.Controls.Add(Me.Txt_BunruiCodeB)
        Me.Controls.Add(Me.Lbl_BunruiCodeB)
        Me.Controls.Add(Me.Txt_BunruiCodeA)
        Me.Controls.Add(Me.Lbl_BunruiCodeA)
        Me.Controls.Add(Me.Txt_TorihikisakiName)
        Me.Controls.Add(Me.Lbl_TorihikisakiName)
        Me.Controls.Add(Me.Txt_TokuisakiName)
        Me.Controls.Add(Me.Lbl_TokuisakiName)
        Me.Controls.Add(Me.Btn_DayHelp_Day01)
        Me.Controls.Add(Me.Txt_Day01)
        Me.Controls.Add(Me.Lbl_Day01)
        Me.Controls.Add(Me.Txt_AitesakiDenpyouNo)
        Me.Controls.Add(Me.Lbl_AitesakiDenpyouNo)
        Me.Controls.Add(Me.Txt_DenpyouSubKind)
        Me.Controls.Add(Me.Lbl_DenpyouSubKind)
        Me.Name = "NSDD_Head_TypeC"
        Me.Size = New System.Drawing.Size(125, 35)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_DenpyouSubKind As System.Windows.Forms.Label
    Friend WithEvents Txt_DenpyouSubKind As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_AitesakiDenpyouNo As System.Windows.Forms.Label
    Friend WithEvents Txt_AitesakiDenpyouNo As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Day01 As System.Windows.Forms.Label
    Friend WithEvents Txt_Day01 As System.Windows.Forms.TextBox
    Friend WithEvents Btn_DayHelp_Day01 As System.Windows.Forms.Button
    Friend WithEvents Lbl_TokuisakiName As System.Windows.Forms.Label
    Friend WithEvents Txt_TokuisakiName As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TorihikisakiName As System.Windows.Forms.Label
    Friend WithEvents Txt_TorihikisakiName As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_BunruiCodeA As System.Windows.Forms.Label
    Friend WithEvents Txt_BunruiCodeA As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_BunruiCodeB As System.Windows.Forms.Label
    Friend WithEvents Txt_BunruiCodeB As System.Windows.Forms.TextBox
    Friend WithEvents Txt_JisyaDenpyouNo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CustomerLinkNo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CustomerName As System.Windows.Forms.TextBox
    Friend WithEvents Txt_SeikyuDay As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Tekiyo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TotalSuu As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TotalGenka As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TotalBaika As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxGenkaKin1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxGenkaKin2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxGenkaKin3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxBaikaKin1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxBaikaKin2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TaxBaikaKin3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_DenpyouPrint As System.Windows.Forms.TextBox
    Friend WithEvents Txt_DenpyouWriteStyle As System.Windows.Forms.TextBox
    Friend WithEvents Txt_MeisaiID As System.Windows.Forms.TextBox
    Friend WithEvents Txt_DataInputLastDay As System.Windows.Forms.TextBox

End Class
