<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SFrm_Main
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Lbl_TableName As System.Windows.Forms.Label
    Friend WithEvents Cmb_Table As System.Windows.Forms.ComboBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents TSMI_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_Tool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Txt_End_05 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_End_04 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_End_03 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_End_02 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_End_01 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_End_05 As System.Windows.Forms.Label
    Friend WithEvents Lbl_End_04 As System.Windows.Forms.Label
    Friend WithEvents Lbl_End_03 As System.Windows.Forms.Label
    Friend WithEvents Lbl_End_02 As System.Windows.Forms.Label
    Friend WithEvents Lbl_End_01 As System.Windows.Forms.Label
    Friend WithEvents Txt_Start_05 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Start_04 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Start_03 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Start_02 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Start_01 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Start_05 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Start_04 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Start_03 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Start_02 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Start_01 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Key As System.Windows.Forms.Label
    Friend WithEvents Cmb_Key As System.Windows.Forms.ComboBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PBar_Out As System.Windows.Forms.ProgressBar
    Friend WithEvents Cmb_Pattern As System.Windows.Forms.ComboBox
    Friend WithEvents RB_Ornament02 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Ornament01 As System.Windows.Forms.RadioButton
    Friend WithEvents P_SelectOut As System.Windows.Forms.Panel
    Friend WithEvents RB_SelectOut02 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_SelectOut01 As System.Windows.Forms.RadioButton
    Friend WithEvents Lbl_Dummy As System.Windows.Forms.Label
    Friend WithEvents Cmb_UseKind As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_UseKind As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_UseKind As System.Windows.Forms.Label
    Friend WithEvents Chk_AutoNoCount As System.Windows.Forms.CheckBox
    Friend WithEvents Cmb_OutStyle As System.Windows.Forms.ComboBox
    Friend WithEvents GB_SelectOut As SyneLin.NSDGroupBox
    Friend WithEvents GB_End As SyneLin.NSDGroupBox
    Friend WithEvents GB_Start As SyneLin.NSDGroupBox
    Friend WithEvents GB_Pattern As SyneLin.NSDGroupBox
    Friend WithEvents GB_OutStyle As SyneLin.NSDGroupBox
    Friend WithEvents GB_SelectIn As SyneLin.NSDGroupBox
    Friend WithEvents GB_Ornament As SyneLin.NSDGroupBox
    Friend WithEvents TSMI_Visible As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_DispColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSMI_DispSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_Size_Normal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_Size_Middle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_Size_Large As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_InputTxtSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_InputTxtSize_01 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_InputTxtSize_02 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_InputTxtSize_03 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_InputTxtSize_04 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_InputTxtSize_05 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_InputTxtSize_06 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_HELP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_HELP_Contents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSMI_HELP_HP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSMI_HELP_Version As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMI_Out As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSMI_End As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WA_01 As SyneLin.WaitAnime
    Friend WithEvents Btn_Start_Help_05 As System.Windows.Forms.Button
    Friend WithEvents Btn_Start_Help_04 As System.Windows.Forms.Button
    Friend WithEvents Btn_Start_Help_03 As System.Windows.Forms.Button
    Friend WithEvents Btn_Start_Help_02 As System.Windows.Forms.Button
    Friend WithEvents Btn_Start_Help_01 As System.Windows.Forms.Button
    Friend WithEvents Btn_End_Help_05 As System.Windows.Forms.Button
    Friend WithEvents Btn_End_Help_04 As System.Windows.Forms.Button
    Friend WithEvents Btn_End_Help_03 As System.Windows.Forms.Button
    Friend WithEvents Btn_End_Help_02 As System.Windows.Forms.Button
    Friend WithEvents Btn_End_Help_01 As System.Windows.Forms.Button
    Friend WithEvents Lbl_CustomerGroup As System.Windows.Forms.Label
    Friend WithEvents GB_DenpyouSelectOut As SyneLin.NSDGroupBox
    Friend WithEvents Cmb_DataKind As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_Help_CustomerGroup As System.Windows.Forms.Button
    Friend WithEvents Txt_CustomerGroup As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_GroupNo_Help As System.Windows.Forms.Label
    Friend WithEvents Lbl_DataKind As System.Windows.Forms.Label
    Friend WithEvents P_KeyInfo As System.Windows.Forms.Panel
    Friend WithEvents GB_Suu As SyneLin.NSDGroupBox
    Friend WithEvents Cmb_Suu As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSMI_Used_Move As System.Windows.Forms.ToolStripMenuItem

End Class
