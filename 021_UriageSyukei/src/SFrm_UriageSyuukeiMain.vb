' Partial form class that holds the form's disposal logic, its control fields and its private
' working state. The controls are declared WithEvents so that event handlers can attach to them
' through Handles clauses; the constructor creates them by calling InitializeComponent. The
' private fields keep shared form state: focus colours, layout spacing, search and print flags,
' help-list references, two-element date arrays and group lists. Most reference fields start as
' Nothing and must be assigned before they are read. Dispose releases the designer's component
' container and then always runs the base form's cleanup.
Imports SyneLin           '必要なNamespaceの追加（フォームデザイナで追加したコントロールに必須）
Imports NSDClass.NSD_DataFileInfo.NSD_DataFileInfoClass
Imports NSDClass.NSD_ReisyuuFile.NSD_ReisyuuFileClass
Imports NSDClass.NSD_SyouhinMasterFile.NSD_SyouhinMasterFileClass
Imports NSDClass.NSD_UriageDenpyouHeaderFile.NSD_UriageDenpyouHeaderFileClass
Imports NSDClass.NSD_UriageDenpyouMeisaiFile.NSD_UriageDenpyouMeisaiFileClass
Imports NSDClass.NSD_CustomerFile.NSD_CustomerFileClass
Imports NSDClass.NSD_CustomerFile.NSD_CustomerFileClass.NSD_CustomerFileDataRecClass
Imports NSDClass.NSD_Date.NSD_DateClass
Imports NSDClass.NSD_SearchDataFile.NSD_SearchDataFileClass
Imports NSDClass.NSD_BumonFile.NSD_BumonFileClass
Imports NSDClass.NSD_Kakeritu.NSD_KakeritsFileClass
Imports NSDClass.NSD_TelDirectory.NSD_TelDirFileClass
Imports NSDClass.NSD_SeikyuusyoPatternFile.NSD_SeikyuusyoPatternFileClass
Imports NSDClass.NSD_TantouFile.NSD_TantouFileClass
Imports NSDClass.NSD_Enum

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SFrm_UriagesyuukeiMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if releasing the components throws, so the
        ' form's own handle and resources are still freed.
        Try
            ' The components container is released only when disposing is True, meaning an
            ' explicit Dispose call rather than finalization, and only if the container was ever
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field is Nothing until InitializeComponent assigns it, and assigning it
    ''' hooks or unhooks any Handles-based handlers automatically.
    ''' </summary>
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents TSMI_File As ToolStripMenuItem
    Friend WithEvents TSMI_Tool As ToolStripMenuItem
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents PBar_Out As ProgressBar
    Friend WithEvents TSMI_Visible As ToolStripMenuItem
    Friend WithEvents TSMI_DispColor As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents TSMI_DispSize As ToolStripMenuItem
    Friend WithEvents TSMI_Size_Normal As ToolStripMenuItem
    Friend WithEvents TSMI_Size_Middle As ToolStripMenuItem
    Friend WithEvents TSMI_Size_Large As ToolStripMenuItem
    Friend WithEvents TSMI_InputTxtSize As ToolStripMenuItem
    Friend WithEvents TSMI_InputTxtSize_01 As ToolStripMenuItem
    Friend WithEvents TSMI_InputTxtSize_02 As ToolStripMenuItem
    Friend WithEvents TSMI_InputTxtSize_03 As ToolStripMenuItem
    Friend WithEvents TSMI_InputTxtSize_04 As ToolStripMenuItem
    Friend WithEvents TSMI_InputTxtSize_05 As ToolStripMenuItem
    Friend WithEvents TSMI_InputTxtSize_06 As ToolStripMenuItem
    Friend WithEvents TSMI_HELP As ToolStripMenuItem
    Friend WithEvents TSMI_HELP_Contents As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents TSMI_HELP_HP As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents TSMI_HELP_Version As ToolStripMenuItem
    Friend WithEvents TSMI_PrintOut As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents TSMI_End As ToolStripMenuItem
    Friend WithEvents WA_01 As SyneLin.WaitAnime
    Friend WithEvents TSMI_PrintLayout As ToolStripMenuItem
    Friend WithEvents TSMI_SetPrinter As ToolStripMenuItem
    Friend WithEvents P_KeyInfo As Panel
    Friend WithEvents Btn_Customer1_Help As Button
    Friend WithEvents Lbl_Customer1_Help As Label
    Friend WithEvents Txt_Customer1 As TextBox
    Friend WithEvents Lbl_Customer1 As Label
    Friend WithEvents GB_SeikyuDay As SyneLin.NSDGroupBox
    Friend WithEvents Btn_SeikyuDay1_Help As Button
    Friend WithEvents Txt_SeikyuDay1 As TextBox
    Friend WithEvents Lbl_SeikyuDay As Label
    Friend WithEvents Lbl_Customer As Label
    Friend WithEvents Btn_SeikyuDay2_Help As Button
    Friend WithEvents Txt_SeikyuDay2 As TextBox
    Friend WithEvents GB_OutStyle As SyneLin.NSDGroupBox
    Friend WithEvents Cmb_OutStyle As ComboBox
    Friend WithEvents GB_Ornament As SyneLin.NSDGroupBox
    Friend WithEvents RB_Ornament01 As RadioButton
    Friend WithEvents RB_Ornament02 As RadioButton
    Friend WithEvents Btn_GroupNo_Help As Button
    Friend WithEvents Lbl_GroupNo_Help As Label
    Friend WithEvents Txt_GroupNo As TextBox
    Friend WithEvents Lbl_GroupNo As Label
    Friend WithEvents Cmb_CustomerTotalStyle As ComboBox
    Friend WithEvents Lbl_CustomerTotalStyle As Label
    Friend WithEvents GB_Pattern As SyneLin.NSDGroupBox
    Friend WithEvents Cmb_Pattern As ComboBox
    Friend WithEvents Lbl_SeikyuDay2 As Label
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents TSMI_Used_Move As ToolStripMenuItem

    Private Const StrCst_CustomerNothing As String = "取引先指定なし"

    ''' <summary>
    ''' These reference fields start as Nothing, so any code that reads them before they are
    ''' assigned gets a NullReferenceException.
    ''' </summary>
    Private Cls_Date As NSDDate = Nothing
    Private ClsPrv_FileInfo As NSDDataFile.NSD_DataFileInfo = Nothing
    Private ClsPrv_SearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO = Nothing
    Private Cls_CustomerFileInfo As NSDDataFile.NSD_DataFileInfo = Nothing
    Private Cls_UriageDenpyouHeaderFileInfo As NSDDataFile.NSD_DataFileInfo = Nothing
    Private Cls_UriageDenpyouMeisaiFileInfo As NSDDataFile.NSD_DataFileInfo = Nothing
    ''' <summary>
    ''' This starts at -1, which no zero-based array index can hold.
    ''' </summary>
    Private IntCls_TableNo As Integer = -1
    Private IntCls_DenpyouSaikenStyle As NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
    Private Cls_TextBox() As NSDTextBox = Nothing
    Private SngCls_FontRate() As Single = Nothing
    Private Cls_RadioButton() As NSDRadioButton
    Private Cls_KeyInfo As NSDClass.NSD_ControlFKeyInfo = Nothing
    ''' <summary>
    ''' RGB packs red into the low byte, so RGB(0, 0, 255) = 255 * 65536 = 16711680. FromOle reads
    ''' that value back as pure blue, which is applied to labels while their control has focus.
    ''' </summary>
    Private Cls_GotFocus_LabelColor As System.Drawing.Color = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 255))
    ''' <summary>
    ''' Labels return to black when focus leaves, pairing with the blue focus colour above.
    ''' </summary>
    Private Cls_LostFocus_LabelColor As System.Drawing.Color = System.Drawing.Color.Black
    ''' <summary>
    ''' RGB(255, 255, 128) = 255 + 255 * 256 + 128 * 65536 = 8453888, which FromOle turns into a
    ''' pale yellow combo-box background while the box has focus.
    ''' </summary>
    Private Cls_ComboboxGotFocusColor As System.Drawing.Color = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 128))
    ''' <summary>
    ''' On losing focus the combo box goes back to the system window colour, so it follows the
    ''' user's theme rather than a fixed white.
    ''' </summary>
    Private Cls_ComboboxLostFocusColor As System.Drawing.Color = System.Drawing.SystemColors.Window
    Private Cls_DropDownComboButtonImage As System.Drawing.Bitmap = Nothing
    Private Cls_SearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO = Nothing
    Private IntCls_SearchInfoNo As Integer = -1
    ''' <summary>
    ''' These spacing and height values are in pixels, since WinForms control positions use pixel
    ''' coordinates.
    ''' </summary>
    Private IntCls_FirstCtrlTop As Integer = 15
    Private IntCls_OneTextVerticalSpace As Integer = 5
    Private IntCls_OneTexthorizontalSpace As Integer = 5
    Private IntCls_SearchItemLineHeight As Integer = 20
    ''' <summary>
    ''' The -1.0F starting values are negative, unlike any real width or height.
    ''' </summary>
    Private SngCls_DayWidth As Single = -1.0F
    Private SngCls_DayHeight As Single = -1.0F
    ''' <summary>
    ''' These three flags are separate, so a search can be marked as running independently of
    ''' whether a stop has been requested.
    ''' </summary>
    Private BlnCls_Searching As Boolean = False
    Private BlnCls_SearchStopCheck As Boolean = False
    Private BlnCls_SearchStop As Boolean = False
    Private IntCls_OutDataIndexMax As Integer = 5
    Private BlnCls_Restart As Boolean = False
    Private BlnCls_WriteProgramIni_NotSave As Boolean = False
    Private BlnCls_PrintCheck As Boolean = True
    Private BlnCls_PrintStop As Boolean = False
    Private Cls_CustomerGroupList As Dialog_GroupInfo = Nothing
    Private Cls_HelpLabelList As System.Collections.ArrayList = Nothing
    Private Cls_HelpList() As SFrm_HelpList = Nothing
    Private IntCls_HelpTextBoxIndex As SFrm_UriagesyuukeiMain.NSD_PG_TextBox_Index
    Private BlnCls_HelpShow As Boolean = False
    Private IntCls_SeikyuSimeDay As Integer = 0
    ''' <summary>
    ''' A VB array declared with (1) has an upper bound of 1, so it holds two elements, indices 0
    ''' and 1.
    ''' </summary>
    Private StrCls_SeikyuYMD(1) As String
    ''' <summary>
    ''' This is also two elements, matching StrCls_SeikyuYMD index for index.
    ''' </summary>
    Private DateCls_SeikyuYMD(1) As DateTime
    Private IntCls_GetGroupNo As Integer = 0
    ''' <summary>
    ''' Despite its Int prefix, this field is declared Long, a 64-bit value.
    ''' </summary>
    Private IntCls_CustomerID As Long = 0
    ''' <summary>
    ''' These arrays are Nothing until they are sized, so each element list must be created before
    ''' items are added to it.
    ''' </summary>
    Private Cls_GroupList() As System.Collections.ArrayList = Nothing
    Private Cls_GroupTotalList() As System.Collections.ArrayList = Nothing
    Private IntCls_SetColDataNo() As SFrm_UriagesyuukeiMain.NSDColumnsNo = Nothing
    ''' <summary>
    ''' The field starts at Style_Tokuisaki, so that style is in effect until another value is
    ''' assigned.
    ''' </summary>
    Private IntCls_CustomerTotalStyle As SFrm_UriagesyuukeiMain.NSD_PG_CustomerTotalStyle = SFrm_UriagesyuukeiMain.NSD_PG_CustomerTotalStyle.Style_Tokuisaki
    Private BlnCls_KashiOk As Boolean = False
    ''' <summary>
    ''' A System.Timers.Timer raises Elapsed on a thread-pool thread, so any handler that touches
    ''' this form's controls has to marshal the call back with Invoke.
    ''' </summary>
    Private Cls_ServerTimer As System.Timers.Timer = Nothing
    Private IntCls_ProgressBarCount As Integer = 0

    ''' <summary>
    ''' InitializeComponent must run first so that every control field is non-null before any other
    ''' form code touches it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
