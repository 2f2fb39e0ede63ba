<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NSDD_Footer_TypeC
    Inherits System.Windows.Forms.UserControl

    'UserControl 는 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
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

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Lbl_Tekiyo = New System.Windows.Forms.Label()
        Me.Txt_Tekiyo = New System.Windows.Forms.TextBox()
        Me.Lbl_TotalSuu = New System.Windows.Forms.Label()
        Me.Txt_TotalSuu = New System.Windows.Forms.TextBox()
        Me.Lbl_TotalGenka = New System.Windows.Forms.Label()
        Me.Txt_TotalGenka = New System.Windows.Forms.TextBox()
        Me.Lbl_TotalBaika = New System.Windows.Forms.Label()
        Me.Txt_TotalBaika = New System.Windows.Forms.TextBox()
        Me.Lbl_SeikyuDay = New System.Windows.Forms.Label()
        Me.Txt_SeikyuDay = New System.Windows.Forms.TextBox()
        Me.Btn_DayHelp_SeikyuDay = New System.Windows.Forms.Button()
        Me.Lbl_TaxGenkaKin1 = New System.Windows.Forms.Label()
        Me.Txt_TaxGenkaKin1 = New System.Windows.Forms.TextBox()
        Me.Lbl_TaxGenkaKin2 = New System.Windows.Forms.Label()
        Me.Txt_TaxGenkaKin2 = New System.Windows.Forms.TextBox()
        Me.Lbl_TaxGenkaKin3 = New System.Windows.Forms.Label()
        Me.Txt_TaxGenkaKin3 = New System.Windows.Forms.TextBox()
        Me.Lbl_TaxBaikaKin1 = New System.Windows.Forms.Label()
        Me.Txt_TaxBaikaKin1 = New System.Windows.Forms.TextBox()
        Me.Lbl_TaxBaikaKin2 = New System.Windows.Forms.Label()
        Me.Txt_TaxBaikaKin2 = New System.Windows.Forms.TextBox()
        Me.Lbl_TaxBaikaKin3 = New System.Windows.Forms.Label()
        Me.Txt_TaxBaikaKin3 = New System.Windows.Forms.TextBox()
        Me.Lbl_DenpyouPrint = New System.Windows.Forms.Label()
        Me.Txt_DenpyouPrint = New System.Windows.Forms.TextBox()
        Me.Lbl_DenpyouWriteStyle = New System.Windows.Forms.Label()
        Me.Txt_DenpyouWriteStyle = New System.Windows.Forms.TextBox()
        Me.Lbl_MeisaiID = New System.Windows.Forms.Label()
        Me.Txt_MeisaiID = New System.Windows.Forms.TextBox()
        Me.Lbl_DataInputLastDay = New System.Windows.Forms.Label()
        Me.Txt_DataInputLastDay = New System.Windows.Forms.TextBox()
        Me.Txt_JisyaDenpyouNo = New System.Windows.Forms.TextBox()
        Me.Txt_CustomerLinkNo = New System.Windows.Forms.TextBox()
        Me.Txt_CustomerName = New System.Windows.Forms.TextBox()
        Me.Txt_DenpyouSubKind = New System.Windows.Forms.TextBox()
        Me.Txt_AitesakiDenpyouNo = New System.Windows.Forms.TextBox()
        Me.Txt_Day01 = New System.Windows.Forms.TextBox()
        Me.Txt_TokuisakiName = New System.Windows.Forms.TextBox()
        Me.Txt_TorihikisakiName = New System.Windows.Forms.TextBox()
        Me.Txt_BunruiCodeA = New System.Windows.Forms.TextBox()
        Me.Txt_BunruiCodeB = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Lbl_Tekiyo
        '
        Me.Lbl_Tekiyo.Location = New System.Drawing.Point(3, 6)
        Me.Lbl_Tekiyo.Name = "Lbl_Tekiyo"
        Me.Lbl_Tekiyo.Size = New System.Drawing.Size(50, 12)
        Me.Lbl_Tekiyo.TabIndex = 0
        Me.Lbl_Tekiyo.Text = "摘要"
        '
        'Txt_Tekiyo
        '
        Me.Txt_Tekiyo.Location = New System.Drawing.Point(53, 3)
        Me.Txt_Tekiyo.Name = "Txt_Tekiyo"
        Me.Txt_Tekiyo.Size = New System.Drawing.Size(44, 19)
        Me.Txt_Tekiyo.TabIndex = 1
        '
        'Lbl_TotalSuu
        '
        Me.Lbl_TotalSuu.Location = New System.Drawing.Point(3, 27)
        Me.Lbl_TotalSuu.Name = "Lbl_TotalSuu"
        Me.Lbl_TotalSuu.Size = New System.Drawing.Size(50, 12)
        Me.Lbl_TotalSuu.TabIndex = 2
        Me.Lbl_TotalSuu.Text = "数量"
        '
        'Txt_TotalSuu
        '
        Me.Txt_TotalSuu.Location = New System.Drawing.Point(53, 24)
        Me.Txt_TotalSuu.Name = "Txt_TotalSuu"
        Me.Txt_TotalSuu.Size = New System.Drawing.Size(44, 19)
        Me.Txt_TotalSuu.TabIndex = 3
        '
        'Lbl_TotalGenka
        '
        Me.Lbl_TotalGenka.Location = New System.Drawing.Point(119, 6)
        Me.Lbl_TotalGenka.Name = "Lbl_TotalGenka"
        Me.Lbl_TotalGenka.Size = New System.Drawing.Size(50, 12)
        Me.Lbl_TotalGenka.TabIndex = 4
        Me.Lbl_TotalGenka.Text = "金額"
        '
        'Txt_TotalGenka
        '
        Me.Txt_TotalGenka.Location = New System.Drawing.Point(169, 3)
        Me.Txt_TotalGenka.Name = "Txt_TotalGenka"
        Me.Txt_TotalGenka.Size = New System.Drawing.Size(44, 19)
        Me.Txt_TotalGenka.TabIndex = 5
        '
        'Lbl_TotalBaika
        '
        Me.Lbl_TotalBaika.Location = New System.Drawing.Point(119, 27)
        Me.Lbl_TotalBaika.Name = "Lbl_TotalBaika"
        Me.Lbl_TotalBaika.Size = New System.Drawing.Size(50, 12)
        Me.Lbl_TotalBaika.TabIndex = 6
        Me.Lbl_TotalBaika.Text = "売価金額"
        '
        'Txt_TotalBaika
        '
        Me.Txt_TotalBaika.Location = New System.Drawing.Point(169, 24)
        Me.Txt_TotalBaika.Name = "Txt_TotalBaika"
        Me.Txt_TotalBaika.Size = New System.Drawing.Size(44, 19)
        Me.Txt_TotalBaika.TabIndex = 7
        '
        'Lbl_SeikyuDay
        '
        Me.Lbl_SeikyuDay.Location = New System.Drawing.Point(235, 6)
        Me.Lbl_SeikyuDay.Name = "Lbl_SeikyuDay"
        Me.Lbl_SeikyuDay.Size = New System.Drawing.Size(50, 12)
        Me.Lbl_SeikyuDay.TabIndex = 8
        Me.Lbl_SeikyuDay.Text = "請求日"
        '
        'Txt_SeikyuDay
        '
        Me.Txt_SeikyuDay.Location = New System.Drawing.Point(285, 3)
        Me.Txt_SeikyuDay.Name = "Txt_SeikyuDay"
        Me.Txt_SeikyuDay.Size = New System.Drawing.Size(44, 19)
        Me.Txt_SeikyuDay.TabIndex = 9
        '
        'Btn_DayHelp_SeikyuDay
        '
        Me.Btn_DayHelp_SeikyuDay.Location = New System.Drawing.Point(330, 3)
        Me.Btn_DayHelp_SeikyuDay.Name = "Btn_DayHelp_SeikyuDay"
        Me.Btn_DayHelp_SeikyuDay.Size = New System.Drawing.Size(17, 19)
        Me.Btn_DayHelp_SeikyuDay.TabIndex = 10
        Me.Btn_DayHelp_SeikyuDay.UseVisualStyleBackColor = True
        '
        'Lbl_TaxGenkaKin1
        '
        Me.Lbl_TaxGenkaKin1.Location = New System.Drawing.Point(235, 27)
        Me.Lbl_TaxGenkaKin1.Name = "Lbl_TaxGenkaKin1"
        Me.Lbl_TaxGenkaKin1.Size = New System.Drawing.Size(50, 12)
        Me.Lbl_TaxGenkaKin1.TabIndex = 11
        Me.Lbl_TaxGenkaKin1.Text = "原価税1"
        '
        'Txt_TaxGenkaKin1
        '
        Me.Txt_TaxGenkaKin1.Location = New System.Drawing.Point(285, 24)
        Me.Txt_TaxGenkaKin1.Name = "Txt_TaxGenkaKin1"
        Me.Txt_TaxGenkaKin1.Size = New System.Drawing.Size(44, 19)
        Me.Txt_TaxGenkaKin1.TabIndex = 12
        '
        'Lbl_TaxGenkaKin2
        '
        Me.Lbl_TaxGenkaKin2.Location = New System.Drawing.Point(351, 6)
        Me.Lbl_TaxGenkaKin2.Name = "Lbl_TaxGenkaKin2"
        Me.Lbl_TaxGenkaKin2.Size = New System.Drawing.Size(50, 12)
        Me.Lbl_TaxGenkaKin2.TabIndex = 13
        Me.Lbl_TaxGenkaKin2.Text = "原価税2"
        '
        'Txt_TaxGenkaKin2
        '
        Me.Txt_TaxGenkaKin2.Location = New System.Drawing.Point(401, 3)
        Me.Txt_TaxGenkaKin2.Name = "Txt_TaxGenkaKin2"
        Me.Txt_TaxGenkaKin2.Size = New System.Drawing.Size(44, 19)
        Me.Txt_TaxGenkaKin2.TabIndex = 14
        '
        'Lbl_TaxGenkaKin3
        '
        Me.Lbl_TaxGenkaKin3.Location = New System.Drawing.Point(351, 27)
        Me.Lbl_TaxGenkaKin3.Name = "Lbl_TaxGenkaKin3"
        Me.Lbl_TaxGenkaKin3.Size = New System.Drawing.Size(50, 12)
        Me.Lbl_TaxGenkaKin3.TabIndex = 15
        Me.Lbl_TaxGenkaKin3.Text = "原価税3"
        '
        'Txt_TaxGenkaKin3
        '
        Me.Txt_TaxGenkaKin3.Location = New System.Drawing.Point(401, 24)
        Me.Txt_TaxGenkaKin3.Name = "Txt_TaxGenkaKin3"
        Me.Txt_TaxGenkaKin3.Size = New System.Drawing.Size(44, 19)
        Me.Txt_TaxGenkaKin3.TabIndex = 16
        '
        'Lbl_TaxBaikaKin1
        '
        Me.Lbl_TaxBaikaKin1.Location = New System.Drawing.Point(467, 6)
        Me.Lbl_TaxBaikaKin1.Name = "Lbl_TaxBaikaKin1"
        Me.Lbl_TaxBaikaKin1.Size = New System.Drawing.Size(50, 12)
        Me.Lbl_TaxBaikaKin1.TabIndex = 17
        Me.Lbl_TaxBaikaKin1.Text = "売価税1"
        '
        'Txt_TaxBaikaKin1
        '
        Me.Txt_TaxBaikaKin1.Location = New System.Drawing.Point(517, 3)
        Me.Txt_TaxBaikaKin1.Name = "Txt_TaxBaikaKin1"
        Me.Txt_TaxBaikaKin1.Size = New System.Drawing.Size(44, 19)
        Me.Txt_TaxBaikaKin1.TabIndex = 18
        '
        'Lbl_TaxBaikaKin2
        '
        Me.Lbl_TaxBaikaKin2.Location = New System.Drawing.Point(467, 27)
        Me.Lbl_TaxBaikaKin2.Name = "Lbl_TaxBaikaKin2"
        Me.Lbl_TaxBaikaKin2.Size = New System.Drawing.Size(50, 12)
        Me.Lbl_TaxBaikaKin2.TabIndex = 19
        Me.Lbl_TaxBaikaKin2.Text = "売価税2"
        '
        'Txt_TaxBaikaKin2
        '
        Me.Txt_TaxBaikaKin2.Location = New System.Drawing.Point(517, 24)
        Me.Txt_TaxBaikaKin2.Name = "Txt_TaxBaikaKin2"
        Me.Txt_TaxBaikaKin2.Size = New System.Drawing.Size(44, 19)
        Me.Txt_TaxBaikaKin2.TabIndex = 20
        '
        'Lbl_TaxBaikaKin3
        '
        Me.Lbl_TaxBaikaKin3.Location = New System.Drawing.Point(583, 6)
        Me.Lbl_TaxBaikaKin3.Name = "Lbl_TaxBaikaKin3"
        Me.Lbl_TaxBaikaKin3.Size = New System.Drawing.Size(50, 12)
        Me.Lbl_TaxBaikaKin3.TabIndex = 21
        Me.Lbl_TaxBaikaKin3.Text = "売価税3"
        '
        'Txt_TaxBaikaKin3
        '
        Me.Txt_TaxBaikaKin3.Location = New System.Drawing.Point(633, 3)
        Me.Txt_TaxBaikaKin3.Name = "Txt_TaxBaikaKin3"
        Me.Txt_TaxBaikaKin3.Size = New System.Drawing.Size(44, 19)
        Me.Txt_TaxBaikaKin3.TabIndex = 22
        '
        'Lbl_DenpyouPrint
        '
        Me.Lbl_DenpyouPrint.Location = New System.Drawing.Point(583, 27)
        Me.Lbl_DenpyouPrint.Name = "Lbl_DenpyouPrint"
        Me.Lbl_DenpyouPrint.Size = New System.Drawing.Size(50, 12)
        Me.Lbl_DenpyouPrint.TabIndex = 23
        Me.Lbl_DenpyouPrint.Text = "発行"
        '
        'Txt_DenpyouPrint
        '
        Me.Txt_DenpyouPrint.Location = New System.Drawing.Point(633, 24)
        Me.Txt_DenpyouPrint.Name = "Txt_DenpyouPrint"
        Me.Txt_DenpyouPrint.Size = New System.Drawing.Size(44, 19)
        Me.Txt_DenpyouPrint.TabIndex = 24
        '
        'Lbl_DenpyouWriteStyle
        '
        Me.Lbl_DenpyouWriteStyle.Location = New System.Drawing.Point(699, 6)
        Me.Lbl_DenpyouWriteStyle.Name = "Lbl_DenpyouWriteStyle"
        Me.Lbl_DenpyouWriteStyle.Size = New System.Drawing.Size(50, 12)
        Me.Lbl_DenpyouWriteStyle.TabIndex = 25
        Me.Lbl_DenpyouWriteStyle.Text = "書込"
        '
        'Txt_DenpyouWriteStyle
        '
        Me.Txt_DenpyouWriteStyle.Location = New System.Drawing.Point(749, 3)
        Me.Txt_DenpyouWriteStyle.Name = "Txt_DenpyouWriteStyle"
        Me.Txt_DenpyouWriteStyle.Size = New System.Drawing.Size(44, 19)
        Me.Txt_DenpyouWriteStyle.TabIndex = 26
        '
        'Lbl_MeisaiID
        '
        Me.Lbl_MeisaiID.Location = New System.Drawing.Point(699, 27)
        Me.Lbl_MeisaiID.Name = "Lbl_MeisaiID"
        Me.Lbl_MeisaiID.Size = New System.Drawing.Size(50, 12)
        Me.Lbl_MeisaiID.TabIndex = 27
        Me.Lbl_MeisaiID.Text = "明細ID"
        '
        'Txt_MeisaiID
        '
        Me.Txt_MeisaiID.Location = New System.Drawing.Point(749, 24)
        Me.Txt_MeisaiID.Name = "Txt_MeisaiID"
        Me.Txt_MeisaiID.Size = New System.Drawing.Size(44, 19)
        Me.Txt_MeisaiID.TabIndex = 28
        '
        'Lbl_DataInputLastDay
        '
        Me.Lbl_DataInputLastDay.Location = New System.Drawing.Point(815, 6)
        Me.Lbl_DataInputLastDay.Name = "Lbl_DataInputLastDay"
        Me.Lbl_DataInputLastDay.Size = New System.Drawing.Size(50, 12)
        Me.Lbl_DataInputLastDay.TabIndex = 29
        Me.Lbl_DataInputLastDay.Text = "更新日"
        '
        'Txt_DataInputLastDay
        '
        Me.Txt_DataInputLastDay.Location = New System.Drawing.Point(865, 3)
        Me.Txt_DataInputLastDay.Name = "Txt_DataInputLastDay"
        Me.Txt_DataInputLastDay.Size = New System.Drawing.Size(44, 19)
        Me.Txt_DataInputLastDay.TabIndex = 30
        '
        'Txt_JisyaDenpyouNo
        '
        Me.Txt_JisyaDenpyouNo.Enabled = False
        Me.Txt_JisyaDenpyouNo.Location = New System.Drawing.Point(3, 72)
        Me.Txt_JisyaDenpyouNo.Name = "Txt_JisyaDenpyouNo"
        Me.Txt_JisyaDenpyouNo.Size = New System.Drawing.Size(28, 19)
        Me.Txt_JisyaDenpyouNo.TabIndex = 31
        Me.Txt_JisyaDenpyouNo.Visible = False
        '
        'Txt_CustomerLinkNo
        '
        Me.Txt_CustomerLinkNo.Enabled = False
        Me.Txt_CustomerLinkNo.Location = New System.Drawing.Point(33, 72)
        Me.Txt_CustomerLinkNo.Name = "Txt_CustomerLinkNo"
        Me.Txt_CustomerLinkNo.Size = New System.Drawing.Size(28, 19)
        Me.Txt_CustomerLinkNo.TabIndex = 32
        Me.Txt_CustomerLinkNo.Visible = False
        '
        'Txt_CustomerName
        '
        Me.Txt_CustomerName.Enabled = False
        Me.Txt_CustomerName.Location = New System.Drawing.Point(63, 72)
        Me.Txt_CustomerName.Name = "Txt_CustomerName"
        Me.Txt_CustomerName.Size = New System.Drawing.Size(28, 19)
        Me.Txt_CustomerName.TabIndex = 33
        Me.Txt_CustomerName.Visible = False
        '
        'Txt_DenpyouSubKind
        '
        Me.Txt_DenpyouSubKind.Enabled = False
        Me.Txt_DenpyouSubKind.Location = New System.Drawing.Point(93, 72)
        Me.Txt_DenpyouSubKind.Name = "Txt_DenpyouSubKind"
        Me.Txt_DenpyouSubKind.Size = New System.Drawing.Size(28, 19)
        Me.Txt_DenpyouSubKind.TabIndex = 34
        Me.Txt_DenpyouSubKind.Visible = False
        '
        'Txt_AitesakiDenpyouNo
        '
        Me.Txt_AitesakiDenpyouNo.Enabled = False
        Me.Txt_AitesakiDenpyouNo.Location = New System.Drawing.Point(123, 72)
        Me.Txt_AitesakiDenpyouNo.Name = "Txt_AitesakiDenpyouNo"
        Me.Txt_AitesakiDenpyouNo.Size = New System.Drawing.Size(28, 19)
        Me.Txt_AitesakiDenpyouNo.TabIndex = 35
        Me.Txt_AitesakiDenpyouNo.Visible = False
        '
        'Txt_Day01
        '
        Me.Txt_Day01.Enabled = False
        Me.Txt_Day01.Location = New System.Drawing.Point(153, 72)
        Me.Txt_Day01.Name = "Txt_Day01"
        Me.Txt_Day01.Size = New System.Drawing.Size(28, 19)
        Me.Txt_Day01.TabIndex = 36
        Me.Txt_Day01.Visible = False
        '
        'Txt_TokuisakiName
        '
        Me.Txt_TokuisakiName.Enabled = False
        Me.Txt_TokuisakiName.Location = New System.Drawing.Point(183, 72)
        Me.Txt_TokuisakiName.Name = "Txt_TokuisakiName"
        Me.Txt_TokuisakiName.Size = New System.Drawing.Size(28, 19)
        Me.Txt_TokuisakiName.TabIndex = 37
        Me.Txt_TokuisakiName.Visible = False
        '
        'Txt_TorihikisakiName
        '
        Me.Txt_TorihikisakiName.Enabled = False
        Me.Txt_TorihikisakiName.Location = New System.Drawing.Point(213, 72)
        Me.Txt_TorihikisakiName.Name = "Txt_TorihikisakiName"
        Me.Txt_TorihikisakiName.Size = New System.Drawing.Size(28, 19)
        Me.Txt_TorihikisakiName.TabIndex = 38
        Me.Txt_TorihikisakiName.Visible = False
        '
        'Txt_BunruiCodeA
        '
        Me.Txt_BunruiCodeA.Enabled = False
        Me.Txt_BunruiCodeA.Location = New System.Drawing.Point(243, 72)
        Me.Txt_BunruiCodeA.Name = "Txt_BunruiCodeA"
        Me.Txt_BunruiCodeA.Size = New System.Drawing.Size(28, 19)
        Me.Txt_BunruiCodeA.TabIndex = 39
        Me.Txt_BunruiCodeA.Visible = False
        '
        'Txt_BunruiCodeB
        '
        Me.Txt_BunruiCodeB.Enabled = False
        Me.Txt_BunruiCodeB.Location = New System.Drawing.Point(273, 72)
        Me.Txt_BunruiCodeB.Name = "Txt_BunruiCodeB"
        Me.Txt_BunruiCodeB.Size = New System.Drawing.Size(28, 19)
        Me.Txt_BunruiCodeB.TabIndex = 40
        Me.Txt_BunruiCodeB.Visible = False
        '
        'FENVOVO_Footer_TypeC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Txt_BunruiCodeB)
        Me.Controls.Add(Me.Txt_BunruiCodeA)
        Me.Controls.Add(Me.Txt_TorihikisakiName)
        Me.Controls.Add(Me.Txt_TokuisakiName)
        Me.Controls.Add(Me.Txt_Day01)
        Me.Controls.Add(Me.Txt_AitesakiDenpyouNo)
        Me.Controls.Add(Me.Txt_DenpyouSubKind)
        Me.Controls.Add(Me.Txt_CustomerName)
        Me.Controls.Add(Me.Txt_CustomerLinkNo)
        Me.Controls.Add(Me.Txt_JisyaDenpyouNo)
        Me.Controls.Add(Me.Txt_DataInputLastDay)
        Me.Controls.Add(Me.Lbl_DataInputLastDay)
        Me.Controls.Add(Me.Txt_MeisaiID)
        Me.Controls.Add(Me.Lbl_MeisaiID)
        Me.Controls.Add(Me.Txt_DenpyouWriteStyle)
        Me.Controls.Add(Me.Lbl_DenpyouWriteStyle)
        Me.Controls.Add(Me.Txt_DenpyouPrint)
        Me.Controls.Add(Me.Lbl_DenpyouPrint)
        Me.Controls.Add(Me.Txt_TaxBaikaKin3)
        Me.Controls.Add(Me.Lbl_TaxBaikaKin3)
        Me.Controls.Add(Me.Txt_TaxBaikaKin2)
        Me.Controls.Add(Me.Lbl_TaxBaikaKin2)
        Me.Controls.Add(Me.Txt_TaxBaikaKin1)
        Me.Controls.Add(Me.Lbl_TaxBaikaKin1)
        Me.Controls.Add(Me.Txt_TaxGenkaKin3)
        Me.Controls.Add(Me.Lbl_TaxGenkaKin3)
        Me.Controls.Add(Me.Txt_TaxGenkaKin2)
        Me.Controls.Add(Me.Lbl_TaxGenkaKin2)
        Me.Controls.Add(Me.Txt_TaxGenkaKin1)
        Me.Controls.Add(Me.Lbl_TaxGenkaKin1)
        Me.Controls.Add(Me.Btn_DayHelp_SeikyuDay)
        Me.Controls.Add(Me.Txt_SeikyuDay)
        Me.Controls.Add(Me.Lbl_SeikyuDay)
        Me.Controls.Add(Me.Txt_TotalBaika)
        Me.Controls.Add(Me.Lbl_TotalBaika)
        Me.Controls.Add(Me.Txt_TotalGenka)
        Me.Controls.Add(Me.Lbl_TotalGenka)
        Me.Controls.Add(Me.Txt_TotalSuu)
        Me.Controls.Add(Me.Lbl_TotalSuu)
        Me.Controls.Add(Me.Txt_Tekiyo)
        Me.Controls.Add(Me.Lbl_Tekiyo)
        Me.Name = "FENVOVO_Footer_TypeC"
        Me.Size = New System.Drawing.Size(118, 35)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Tekiyo As System.Windows.Forms.Label
    Friend WithEvents Txt_Tekiyo As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TotalSuu As System.Windows.Forms.Label
    Friend WithEvents Txt_TotalSuu As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TotalGenka As System.Windows.Forms.Label
    Friend WithEvents Txt_TotalGenka As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TotalBaika As System.Windows.Forms.Label
    Friend WithEvents Txt_TotalBaika As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_SeikyuDay As System.Windows.Forms.Label
    Friend WithEvents Txt_SeikyuDay As System.Windows.Forms.TextBox
    Friend WithEvents Btn_DayHelp_SeikyuDay As System.Windows.Forms.Button
    Friend WithEvents Lbl_TaxGenkaKin1 As System.Windows.Forms.Label
    Friend WithEvents Txt_TaxGenkaKin1 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TaxGenkaKin2 As System.Windows.Forms.Label
    Friend WithEvents Txt_TaxGenkaKin2 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TaxGenkaKin3 As System.Windows.Forms.Label
    Friend WithEvents Txt_TaxGenkaKin3 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TaxBaikaKin1 As System.Windows.Forms.Label
    Friend WithEvents Txt_TaxBaikaKin1 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TaxBaikaKin2 As System.Windows.Forms.Label
    Friend WithEvents Txt_TaxBaikaKin2 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TaxBaikaKin3 As System.Windows.Forms.Label
    Friend WithEvents Txt_TaxBaikaKin3 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_DenpyouPrint As System.Windows.Forms.Label
    Friend WithEvents Txt_DenpyouPrint As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_DenpyouWriteStyle As System.Windows.Forms.Label
    Friend WithEvents Txt_DenpyouWriteStyle As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_MeisaiID As System.Windows.Forms.Label
    Friend WithEvents Txt_MeisaiID As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_DataInputLastDay As System.Windows.Forms.Label
    Friend WithEvents Txt_DataInputLastDay As System.Windows.Forms.TextBox
    Friend WithEvents Txt_JisyaDenpyouNo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CustomerLinkNo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CustomerName As System.Windows.Forms.TextBox
    Friend WithEvents Txt_DenpyouSubKind As System.Windows.Forms.TextBox
    Friend WithEvents Txt_AitesakiDenpyouNo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Day01 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TokuisakiName As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TorihikisakiName As System.Windows.Forms.TextBox
    Friend WithEvents Txt_BunruiCodeA As System.Windows.Forms.TextBox
    Friend WithEvents Txt_BunruiCodeB As System.Windows.Forms.TextBox

End Class
