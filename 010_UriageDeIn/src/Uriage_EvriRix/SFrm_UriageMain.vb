' Declares the controls of a sales entry form as WithEvents fields, so that event handlers
' declared with Handles clauses can bind to them. The controls fall into several sets of detail
' labels (TypeE, Sport2, Turnaround, Kashi), a group box and an end panel for each layout, a
' customer lookup area, a print pattern selector with a print button, a message area, and two
' timers. The form also holds two Shared edit-state fields. Option Strict Off permits late binding
' and implicit narrowing conversions anywhere in this partial class.
Option Strict Off
Option Explicit On
Imports Uriage_DeIn
Imports System.Data.SqlClient
Namespace Global.Uriage_EvriRix
Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigning a different control to a WithEvents field moves any Handles-bound handlers from
    ''' the old control to the new one, so replacing a control at runtime keeps its events wired.
    ''' </summary>
    Friend WithEvents Lbl_TypeE_Suu As System.Windows.Forms.Label
    Friend WithEvents Lbl_TypeE_KataBan As System.Windows.Forms.Label
    Friend WithEvents Lbl_TypeE_SyouhinName As System.Windows.Forms.Label
    Friend WithEvents Lbl_TypeE_SyouhinCode As System.Windows.Forms.Label
    Friend WithEvents Lbl_TypeE_OderNo As System.Windows.Forms.Label
    Friend WithEvents Lbl_TypeE_GoodsNo As System.Windows.Forms.Label
    Friend WithEvents Lbl_TypeE_GyouNo As System.Windows.Forms.Label
    ''' <summary>
    ''' The footer group box and footer controls are types from the SyneLin and RalmeLia namespaces,
    ''' so their members are defined outside this form.
    ''' </summary>
    Friend WithEvents GB_Footer_Sport As SyneLin.CYRIBEXGroupBox
    Friend WithEvents CyribexD_Footer_Sport1 As RalmeLia.NSDD_Footer_Sport
    ''' <summary>
    ''' The Sport2 labels pair a size with a quantity in slots 1 to 4 and add a separate TotalSuu
    ''' label; adding a fifth slot means declaring both a Size5 and a Suu5 label.
    ''' </summary>
    Friend WithEvents P_Meisai_Sport As System.Windows.Forms.Panel
    Friend WithEvents Lbl_Sport2_Bikou As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Kin As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Tanka As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Unit As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_TotalSuu As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Suu4 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Size4 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Suu3 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Size3 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Suu2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Size2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Suu1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Size1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_HinBan As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_HinName As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_GoodsNo As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_GyouNo As System.Windows.Forms.Label
    ''' <summary>
    ''' Several Turnaround values have a Teisei companion label (Suu, GenkaKin, BaikaKin), so a
    ''' change to one label of such a pair usually needs the same change to its companion.
    ''' </summary>
    Friend WithEvents P_Meisai_Turnaround As System.Windows.Forms.Panel
    Friend WithEvents Lbl_Turnaround_BaikaKin As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_TeiseiBaikaKin As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_BaikaTanka As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_GenkaKin As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_TeiseiGenkaKin As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_GenkaTanka As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_Kbun As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_Hikiai As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_Suu As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_TeiseiSuu As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_Unit As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_Case As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_Size As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_Irisuu As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_Color As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_SyouhinCode As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_Kikaku As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_HinName As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_GoodsNo As System.Windows.Forms.Label
    Friend WithEvents Lbl_Turnaround_GyouNo As System.Windows.Forms.Label
    Friend WithEvents CyribexD_Footer_Turnaround1 As RalmeLia.NSDD_Footer_Turnaround

    ''' <summary>
    ''' The print pattern combo sits beside its own caption label and the print button declared
    ''' further down.
    ''' </summary>
    Friend WithEvents Lbl_Pattern As System.Windows.Forms.Label
    Friend WithEvents Cmb_PrintPattern As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Each layout group box has a matching P_End panel declared below (Hyakaten01 through
    ''' Turnaround), so adding a layout means adding both fields.
    ''' </summary>
    Friend WithEvents GB_Hyakaten01 As SyneLin.CYRIBEXGroupBox
    Friend WithEvents GB_Hyakaten02 As SyneLin.CYRIBEXGroupBox
    Friend WithEvents GB_Kagu As SyneLin.CYRIBEXGroupBox
    Friend WithEvents GB_Kashi As SyneLin.CYRIBEXGroupBox
    Friend WithEvents GB_Gyousai As SyneLin.CYRIBEXGroupBox
    Friend WithEvents GB_TypeC As SyneLin.CYRIBEXGroupBox
    Friend WithEvents GB_TypeE As SyneLin.CYRIBEXGroupBox
    Friend WithEvents GB_Sports As SyneLin.CYRIBEXGroupBox
    Friend WithEvents GB_Turnaround As SyneLin.CYRIBEXGroupBox
    ''' <summary>
    ''' The customer area holds separate code and name text boxes with help and write buttons, which
    ''' keeps the entered code apart from the displayed name.
    ''' </summary>
    Friend WithEvents GB_Customer As SyneLin.CYRIBEXGroupBox
    Friend WithEvents Btn_Write_Customer As System.Windows.Forms.Button
    Friend WithEvents Btn_Help_Customer As System.Windows.Forms.Button
    Friend WithEvents Lbl_Customer As System.Windows.Forms.Label
    Friend WithEvents Txt_Customer As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CustomerName As System.Windows.Forms.TextBox
    Friend WithEvents P_END_Hyakaten01 As System.Windows.Forms.Panel
    Friend WithEvents P_End_Hyakaten02 As System.Windows.Forms.Panel
    Friend WithEvents P_End_Kagu As System.Windows.Forms.Panel
    Friend WithEvents P_End_Kashi As System.Windows.Forms.Panel
    Friend WithEvents P_End_Gyousai As System.Windows.Forms.Panel
    Friend WithEvents P_End_TypeC As System.Windows.Forms.Panel
    Friend WithEvents P_End_TypeE As System.Windows.Forms.Panel
    Friend WithEvents P_End_Sports As System.Windows.Forms.Panel
    Friend WithEvents P_End_Turnaround As System.Windows.Forms.Panel
    Friend WithEvents Btn_Print As System.Windows.Forms.Button
    Friend WithEvents Lbl_Turnaround_Bikou As System.Windows.Forms.Label
    Friend WithEvents P_KeyInfo As System.Windows.Forms.Panel
    Friend WithEvents Lbl_Kashi_BaikaKin As System.Windows.Forms.Label
    Friend WithEvents Lbl_Kashi_BaikaTanka As System.Windows.Forms.Label
    Friend WithEvents Lbl_Kashi_OrosiNewDay As System.Windows.Forms.Label
    Friend WithEvents Lbl_Sport2_Kikaku As System.Windows.Forms.Label
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Lbl_SaikenMsg As System.Windows.Forms.Label
    ''' <summary>
    ''' The message group box and Lbl_SaikenMsg are declared separately from the layout groups.
    ''' </summary>
    Friend WithEvents GB_Msg As SyneLin.CYRIBEXGroupBox
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSMI_Used_Move As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread, so Tick handlers on these two
    ''' timers can touch form controls directly without marshalling.
    ''' </summary>
    Friend WithEvents Time_MoveFirstCtrol As System.Windows.Forms.Timer
    Friend WithEvents Time_MoveLastCtrol As System.Windows.Forms.Timer

    '編集状態
    Private Shared IntCls_BeginUpDateCount As Integer = 0
    ''' <summary>
    ''' This flag is also Shared and starts False, so any form instance that sets it changes what
    ''' every other instance sees.
    ''' </summary>
    Private Shared BlnCls_BeginUpdate As Boolean = False

End Class
End Namespace
