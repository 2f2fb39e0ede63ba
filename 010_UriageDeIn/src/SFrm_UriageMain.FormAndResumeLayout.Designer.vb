Partial Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentFormAndResumeLayout()
        '
        'GB_Gyousai
        '
        Me.GB_Gyousai.Name = "GB_Gyousai"
        Me.GB_Gyousai.Size = New System.Drawing.Size(943, 527)
        Me.GB_Gyousai.TabIndex = 68
        Me.GB_Gyousai.TabStop = False
        Me.GB_Gyousai.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.直角
        Me.GB_Gyousai.Visible = False
        '
        'GB_TypeC
        '
        Me.GB_TypeC.BackColor = System.Drawing.Color.Transparent
        Me.GB_TypeC.Border3D = False
        Me.GB_TypeC.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_TypeC.BorderColor = System.Drawing.Color.White
        Me.GB_TypeC.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_TypeC.BorderWidth = 1
        Me.GB_TypeC.Controls.Add(Me.GB_Footer_TypeC)
        Me.GB_TypeC.Controls.Add(Me.GB_Head_TypeC)
        Me.GB_TypeC.Controls.Add(Me.GB_Meisai_TypeC)
        Me.GB_TypeC.Enabled = False
        Me.GB_TypeC.GBBackColor = System.Drawing.SystemColors.Control
        Me.GB_TypeC.Location = New System.Drawing.Point(1206, 180)
        Me.GB_TypeC.Name = "GB_TypeC"
        Me.GB_TypeC.Size = New System.Drawing.Size(943, 527)
        Me.GB_TypeC.TabIndex = 69
        Me.GB_TypeC.TabStop = False
        Me.GB_TypeC.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.直角
        Me.GB_TypeC.Visible = False
        '
        'GB_TypeE
        '
        Me.GB_TypeE.BackColor = System.Drawing.Color.Transparent
        Me.GB_TypeE.Border3D = False
        Me.GB_TypeE.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_TypeE.BorderColor = System.Drawing.Color.White
        Me.GB_TypeE.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_TypeE.BorderWidth = 1
        Me.GB_TypeE.Controls.Add(Me.GB_Footer_TypeE)
        Me.GB_TypeE.Controls.Add(Me.GB_Head_TypeE)
        Me.GB_TypeE.Controls.Add(Me.GB_Meisai_TypeE)
        Me.GB_TypeE.Enabled = False
        Me.GB_TypeE.GBBackColor = System.Drawing.SystemColors.Control
        Me.GB_TypeE.Location = New System.Drawing.Point(12002, 180)
        Me.GB_TypeE.Name = "GB_TypeE"
        Me.GB_TypeE.Size = New System.Drawing.Size(943, 527)
        Me.GB_TypeE.TabIndex = 70
        Me.GB_TypeE.TabStop = False
        Me.GB_TypeE.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.直角
        Me.GB_TypeE.Visible = False
        '
        'GB_Sports
        '
        Me.GB_Sports.BackColor = System.Drawing.Color.Transparent
        Me.GB_Sports.Border3D = False
        Me.GB_Sports.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Sports.BorderColor = System.Drawing.Color.White
        Me.GB_Sports.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Sports.BorderWidth = 1
        Me.GB_Sports.Controls.Add(Me.GB_Footer_Sport)
        Me.GB_Sports.Controls.Add(Me.GB_Head_Sport)
        Me.GB_Sports.Controls.Add(Me.GB_Meisai_Sport)
        Me.GB_Sports.Enabled = False
        Me.GB_Sports.GBBackColor = System.Drawing.SystemColors.Control
        Me.GB_Sports.Location = New System.Drawing.Point(1207, 180)
        Me.GB_Sports.Name = "GB_Sports"
        Me.GB_Sports.Size = New System.Drawing.Size(943, 527)
        Me.GB_Sports.TabIndex = 71
        Me.GB_Sports.TabStop = False
        Me.GB_Sports.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.直角
        Me.GB_Sports.Visible = False
        '
        'GB_Turnaround
        '
        Me.GB_Turnaround.BackColor = System.Drawing.SystemColors.Control
        Me.GB_Turnaround.Border3D = False
        Me.GB_Turnaround.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Turnaround.BorderColor = System.Drawing.Color.White
        Me.GB_Turnaround.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Turnaround.BorderWidth = 1
        Me.GB_Turnaround.Controls.Add(Me.GB_Footer_Turnaround)
        Me.GB_Turnaround.Controls.Add(Me.GB_Head_Turnaround)
        Me.GB_Turnaround.Controls.Add(Me.GB_Meisai_Turnaround)
        Me.GB_Turnaround.Enabled = False
        Me.GB_Turnaround.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Turnaround.Location = New System.Drawing.Point(12, 180)
        Me.GB_Turnaround.Name = "GB_Turnaround"
        Me.GB_Turnaround.Size = New System.Drawing.Size(943, 527)
        Me.GB_Turnaround.TabIndex = 72
        Me.GB_Turnaround.TabStop = False
        Me.GB_Turnaround.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.上部だけ角を付ける
        Me.GB_Turnaround.Visible = False
        '
        'Btn_Print
        '
        Me.Btn_Print.Enabled = False
        Me.Btn_Print.Location = New System.Drawing.Point(1035, 31)
        Me.Btn_Print.Name = "Btn_Print"
        Me.Btn_Print.Size = New System.Drawing.Size(56, 23)
        Me.Btn_Print.TabIndex = 74
        Me.Btn_Print.Text = "印刷"
        Me.Btn_Print.UseVisualStyleBackColor = True
        Me.Btn_Print.Visible = False
        '
        'P_KeyInfo
        '
        Me.P_KeyInfo.Location = New System.Drawing.Point(12, 713)
        Me.P_KeyInfo.Name = "P_KeyInfo"
        Me.P_KeyInfo.Size = New System.Drawing.Size(943, 38)
        Me.P_KeyInfo.TabIndex = 75
        '
        'SFrm_UriageMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(967, 781)
        Me.Controls.Add(Me.P_KeyInfo)
        Me.Controls.Add(Me.Btn_Print)
        Me.Controls.Add(Me.GB_Turnaround)
        Me.Controls.Add(Me.GB_Sports)
        Me.Controls.Add(Me.GB_TypeE)
        Me.Controls.Add(Me.GB_TypeC)
        Me.Controls.Add(Me.GB_Gyousai)
        Me.Controls.Add(Me.GB_Denpyou)
        Me.Controls.Add(Me.GB_Kashi)
        Me.Controls.Add(Me.GB_Kagu)
        Me.Controls.Add(Me.GB_Hyakaten02)
        Me.Controls.Add(Me.GB_Hyakaten01)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.Btn_End)
        Me.Controls.Add(Me.Btn_Write)
        Me.Controls.Add(Me.Btn_New)
        Me.Controls.Add(Me.GB_Search)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "SFrm_UriageMain"
        Me.Text = "伝票入力"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GB_Search.ResumeLayout(False)
        Me.GB_Search.PerformLayout()
        Me.P_Search.ResumeLayout(False)
        Me.P_NUD.ResumeLayout(False)
        CType(Me.NUD_DispData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.GB_Denpyou.ResumeLayout(False)
        Me.GB_Denpyou.PerformLayout()
        Me.GB_Msg.ResumeLayout(False)
        Me.GB_Customer.ResumeLayout(False)
        Me.GB_Customer.PerformLayout()
        Me.GB_Meisai_Hyakaten01.ResumeLayout(False)
        Me.GB_Meisai_Hyakaten01.PerformLayout()
        Me.GB_Footer_Hyakaten01.ResumeLayout(False)
        Me.GB_Head_Hyakaten01.ResumeLayout(False)
        Me.GB_Footer_Hyakaten02.ResumeLayout(False)
        Me.GB_Meisai_Hyakaten02.ResumeLayout(False)
        Me.GB_Meisai_Hyakaten02.PerformLayout()
        Me.GB_Head_Hyakaten02.ResumeLayout(False)
        Me.GB_Footer_Kagu.ResumeLayout(False)
        Me.GB_Meisai_Kagu.ResumeLayout(False)
        Me.GB_Meisai_Kagu.PerformLayout()
        Me.GB_Head_Kagu.ResumeLayout(False)
        Me.GB_Footer_Kashi.ResumeLayout(False)
        Me.GB_Meisai_Kashi.ResumeLayout(False)
        Me.GB_Meisai_Kashi.PerformLayout()
        Me.GB_Head_Kashi.ResumeLayout(False)
        Me.GB_Footer_Gyousai.ResumeLayout(False)
        Me.GB_Meisai_Gyousai.ResumeLayout(False)
        Me.GB_Meisai_Gyousai.PerformLayout()
        Me.GB_Head_Gyousai.ResumeLayout(False)
        Me.GB_Footer_TypeC.ResumeLayout(False)
        Me.GB_Meisai_TypeC.ResumeLayout(False)
        Me.GB_Meisai_TypeC.PerformLayout()
        Me.GB_Head_TypeC.ResumeLayout(False)
        Me.GB_Footer_TypeE.ResumeLayout(False)
        Me.GB_Meisai_TypeE.ResumeLayout(False)
        Me.GB_Meisai_TypeE.PerformLayout()
        Me.GB_Head_TypeE.ResumeLayout(False)
        Me.GB_Footer_Sport.ResumeLayout(False)
        Me.GB_Meisai_Sport.ResumeLayout(False)
        Me.GB_Meisai_Sport.PerformLayout()
        Me.GB_Head_Sport.ResumeLayout(False)
        Me.GB_Footer_Turnaround.ResumeLayout(False)
        Me.GB_Meisai_Turnaround.ResumeLayout(False)
        Me.GB_Meisai_Turnaround.PerformLayout()
        Me.GB_Head_Turnaround.ResumeLayout(False)
        Me.GB_Hyakaten01.ResumeLayout(False)
        Me.GB_Hyakaten02.ResumeLayout(False)
        Me.GB_Kagu.ResumeLayout(False)
        Me.GB_Kashi.ResumeLayout(False)
        Me.GB_Gyousai.ResumeLayout(False)
        Me.GB_TypeC.ResumeLayout(False)
        Me.GB_TypeE.ResumeLayout(False)
        Me.GB_Sports.ResumeLayout(False)
        Me.GB_Turnaround.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
