<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CYRIBEXShape
    Inherits System.Windows.Forms.UserControl

    'ユーザー コントロールがコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                Pic_Dispose()
                Bmp_Dispose()
                If components IsNot Nothing Then
                    components.Dispose()
                End If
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
        Me.P_Drag01 = New System.Windows.Forms.Panel()
        Me.P_Drag02 = New System.Windows.Forms.Panel()
        Me.P_Drag03 = New System.Windows.Forms.Panel()
        Me.P_Drag04 = New System.Windows.Forms.Panel()
        Me.P_Drag05 = New System.Windows.Forms.Panel()
        Me.P_Drag06 = New System.Windows.Forms.Panel()
        Me.P_Drag07 = New System.Windows.Forms.Panel()
        Me.P_Drag08 = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'P_Drag01
        '
        Me.P_Drag01.BackColor = System.Drawing.Color.White
        Me.P_Drag01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.P_Drag01.Enabled = False
        Me.P_Drag01.Location = New System.Drawing.Point(137, 72)
        Me.P_Drag01.Name = "P_Drag01"
        Me.P_Drag01.Size = New System.Drawing.Size(7, 7)
        Me.P_Drag01.TabIndex = 0
        Me.P_Drag01.Visible = False
        '
        'P_Drag02
        '
        Me.P_Drag02.BackColor = System.Drawing.Color.White
        Me.P_Drag02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.P_Drag02.Enabled = False
        Me.P_Drag02.Location = New System.Drawing.Point(72, 72)
        Me.P_Drag02.Name = "P_Drag02"
        Me.P_Drag02.Size = New System.Drawing.Size(7, 7)
        Me.P_Drag02.TabIndex = 1
        Me.P_Drag02.Visible = False
        '
        'P_Drag03
        '
        Me.P_Drag03.BackColor = System.Drawing.Color.White
        Me.P_Drag03.Enabled = False
        Me.P_Drag03.Location = New System.Drawing.Point(80, 80)
        Me.P_Drag03.Name = "P_Drag03"
        Me.P_Drag03.Size = New System.Drawing.Size(7, 7)
        Me.P_Drag03.TabIndex = 2
        Me.P_Drag03.Visible = False
        '
        'P_Drag04
        '
        Me.P_Drag04.BackColor = System.Drawing.Color.White
        Me.P_Drag04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.P_Drag04.Enabled = False
        Me.P_Drag04.Location = New System.Drawing.Point(88, 88)
        Me.P_Drag04.Name = "P_Drag04"
        Me.P_Drag04.Size = New System.Drawing.Size(7, 7)
        Me.P_Drag04.TabIndex = 3
        Me.P_Drag04.Visible = False
        '
        'P_Drag05
        '
        Me.P_Drag05.BackColor = System.Drawing.Color.White
        Me.P_Drag05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.P_Drag05.Enabled = False
        Me.P_Drag05.Location = New System.Drawing.Point(96, 96)
        Me.P_Drag05.Name = "P_Drag05"
        Me.P_Drag05.Size = New System.Drawing.Size(7, 7)
        Me.P_Drag05.TabIndex = 4
        Me.P_Drag05.Visible = False
        '
        'P_Drag06
        '
        Me.P_Drag06.BackColor = System.Drawing.Color.White
        Me.P_Drag06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.P_Drag06.Enabled = False
        Me.P_Drag06.Location = New System.Drawing.Point(104, 104)
        Me.P_Drag06.Name = "P_Drag06"
        Me.P_Drag06.Size = New System.Drawing.Size(7, 7)
        Me.P_Drag06.TabIndex = 5
        Me.P_Drag06.Visible = False
        '
        'P_Drag07
        '
        Me.P_Drag07.BackColor = System.Drawing.Color.White
        Me.P_Drag07.Enabled = False
        Me.P_Drag07.Location = New System.Drawing.Point(112, 112)
        Me.P_Drag07.Name = "P_Drag07"
        Me.P_Drag07.Size = New System.Drawing.Size(7, 7)
        Me.P_Drag07.TabIndex = 6
        Me.P_Drag07.Visible = False
        '
        'P_Drag08
        '
        Me.P_Drag08.BackColor = System.Drawing.Color.White
        Me.P_Drag08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.P_Drag08.Enabled = False
        Me.P_Drag08.Location = New System.Drawing.Point(120, 120)
        Me.P_Drag08.Name = "P_Drag08"
        Me.P_Drag08.Size = New System.Drawing.Size(7, 7)
        Me.P_Drag08.TabIndex = 7
        Me.P_Drag08.Visible = False
        '
        'CYRIBEXShape
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Red
        Me.Controls.Add(Me.P_Drag08)
        Me.Controls.Add(Me.P_Drag07)
        Me.Controls.Add(Me.P_Drag06)
        Me.Controls.Add(Me.P_Drag05)
        Me.Controls.Add(Me.P_Drag04)
        Me.Controls.Add(Me.P_Drag03)
        Me.Controls.Add(Me.P_Drag02)
        Me.Controls.Add(Me.P_Drag01)
        Me.Name = "CYRIBEXShape"
        Me.ResumeLayout(False)

    End Sub

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents P_Drag01 As System.Windows.Forms.Panel
    Friend WithEvents P_Drag02 As System.Windows.Forms.Panel
    Friend WithEvents P_Drag03 As System.Windows.Forms.Panel
    Friend WithEvents P_Drag04 As System.Windows.Forms.Panel
    Friend WithEvents P_Drag05 As System.Windows.Forms.Panel
    Friend WithEvents P_Drag06 As System.Windows.Forms.Panel
    Friend WithEvents P_Drag07 As System.Windows.Forms.Panel
    Friend WithEvents P_Drag08 As System.Windows.Forms.Panel

End Class
