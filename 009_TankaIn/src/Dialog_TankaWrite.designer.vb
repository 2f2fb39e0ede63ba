<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_TankaWrite
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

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

    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GB_Search As SyneLin.NSDGroupBox
    Friend WithEvents Btn_HelpList_Write As System.Windows.Forms.Button
    Friend WithEvents P_Search As System.Windows.Forms.Panel
    Friend WithEvents P_NUD As System.Windows.Forms.Panel
    Friend WithEvents NUD_DispData As System.Windows.Forms.NumericUpDown
    Friend WithEvents Btn_FirstData As System.Windows.Forms.Button
    Friend WithEvents Btn_NextData As System.Windows.Forms.Button
    Friend WithEvents Btn_BeforeData As System.Windows.Forms.Button
    Friend WithEvents Lbl_MaxDataCount As System.Windows.Forms.Label
    Friend WithEvents Btn_LastData As System.Windows.Forms.Button
    Friend WithEvents Txt_Search05 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Search04 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Search03 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Search02 As System.Windows.Forms.TextBox
    Friend WithEvents Cmb_SearchKeyName As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_Search01 As System.Windows.Forms.TextBox
    Friend WithEvents Btn_HelpList As System.Windows.Forms.Button
    Friend WithEvents GB_CustomerGp As SyneLin.NSDGroupBox
    Friend WithEvents Btn_GroupNo_Write As System.Windows.Forms.Button
    Friend WithEvents Lbl_GroupNo_Help As System.Windows.Forms.Label
    Friend WithEvents Btn_GroupNo_Help As System.Windows.Forms.Button
    Friend WithEvents Lbl_GroupNo As System.Windows.Forms.Label
    Friend WithEvents Txt_GroupNo As System.Windows.Forms.TextBox
    Friend WithEvents P_SelectStd As System.Windows.Forms.Panel
    Friend WithEvents Cmb_SelectStd As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_SelectStd As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GB_Tanka As SyneLin.NSDGroupBox
    Friend WithEvents Chk_GenTanka As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_TankaIrisuu1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TankaIrisuu5 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TankaIrisuu4 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TankaIrisuu3 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TankaIrisuu5 As System.Windows.Forms.Label
    Friend WithEvents Lbl_TankaIrisuu4 As System.Windows.Forms.Label
    Friend WithEvents Lbl_TankaIrisuu3 As System.Windows.Forms.Label
    Friend WithEvents Txt_TankaIrisuu2 As System.Windows.Forms.TextBox
    Friend WithEvents NsdShape5 As SyneLin.NSDShape
    Friend WithEvents Txt_Irisuu5 As System.Windows.Forms.TextBox
    Friend WithEvents NsdShape4 As SyneLin.NSDShape
    Friend WithEvents NsdShape3 As SyneLin.NSDShape
    Friend WithEvents Txt_Irisuu4 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TankaIrisuu As System.Windows.Forms.Label
    Friend WithEvents NsdShape2 As SyneLin.NSDShape
    Friend WithEvents Txt_Irisuu3 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Irisuu As System.Windows.Forms.Label
    Friend WithEvents Lbl_Tanka As System.Windows.Forms.Label
    Friend WithEvents Txt_Irisuu2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Tanka5 As System.Windows.Forms.TextBox
    Friend WithEvents NsdShape1 As SyneLin.NSDShape
    Friend WithEvents Lbl_5 As System.Windows.Forms.Label
    Friend WithEvents Lbl_4 As System.Windows.Forms.Label
    Friend WithEvents Txt_Irisuu1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Tanka4 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_3 As System.Windows.Forms.Label
    Friend WithEvents Lbl_2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_TankaIrisuu2 As System.Windows.Forms.Label
    Friend WithEvents Txt_Tanka3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Tanka1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Tanka2 As System.Windows.Forms.TextBox
    Friend WithEvents Cmb_TaxKbn As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_TaxKbn As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TaxKbn As System.Windows.Forms.Label
    Friend WithEvents Txt_GenTanka1 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_GenTanka1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_SelectNameValue As System.Windows.Forms.Label
    Friend WithEvents Lbl_SelectName As System.Windows.Forms.Label
    Friend WithEvents Txt_DataKbn As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Memo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_UseKind As System.Windows.Forms.TextBox
    Friend WithEvents Cmb_UseKind As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_LastWriteDay As System.Windows.Forms.TextBox
    Friend WithEvents Txt_GoodsID As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CustomerID As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Rate As System.Windows.Forms.TextBox
    Friend WithEvents P_KeyInfo As System.Windows.Forms.Panel
    Friend WithEvents Timer_SetFocus As System.Windows.Forms.Timer
    Friend WithEvents Lbl_SelectDataName As System.Windows.Forms.Label
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Txt_GenTanka5 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_GenTanka5 As System.Windows.Forms.Label
    Friend WithEvents Txt_GenTanka4 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_GenTanka4 As System.Windows.Forms.Label
    Friend WithEvents Txt_GenTanka3 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_GenTanka3 As System.Windows.Forms.Label
    Friend WithEvents Txt_GenTanka2 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_GenTanka2 As System.Windows.Forms.Label
    Friend WithEvents P_Tax As System.Windows.Forms.Panel
    Friend WithEvents Lbl_Tax_Ritu As System.Windows.Forms.Label

    Private CstIntCls_ConditionsCheck As Integer = 1
    Private CstIntCls_ConditionsNotRun As Integer = 2
    Private StrCls_MyTableName As String = Nothing
    Private StrCls_MyTableListName As String = Nothing
    Private Cls_FileInfo As NSDDataFile.NSD_DataFileInfo = Nothing
    Private Cls_MainTableCtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo = Nothing
    Private BlnCls_CheckBoxChange As Boolean = False
    Private IntPrv_MainWriteTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Tanka
    Private IntPrv_MainCtrlInfoNo As NSD_PG_CtrlTableInfo = NSD_PG_CtrlTableInfo.Table_CustomerCommonInfo
    Private Cls_SystemTableWrite As NSDSystemTableWrite = Nothing
    Private Cls_InpuCommon As NSDInputCommon = Nothing
    Private Cls_KeyInfo As NSDClass.NSD_ControlFKeyInfo = Nothing
    Private Cls_DropDownComboButtonImage As System.Drawing.Bitmap = Nothing
    Private StrCls_NoInputTextBoxGotFocusText As String = Nothing
    Private Cls_LastInputTextBox As System.Windows.Forms.TextBox = Nothing
    Private Cls_HelpLabelList As System.Collections.ArrayList = Nothing
    Private Cls_SearchTextBox As NSDTextBox() = Nothing
    Private Cls_SearchKeyList As NSDDataFile.NSD_DATA_SearchKeyInfo() = Nothing
    Private StrCls_IME_KanaFilePath As String = Nothing
    Private Cls_SearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO = Nothing
    Private IntCls_SearchInfoNo As Integer = -1
    Private IntCls_BeforeSearchTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
    Private IntCls_SearchDataStyle As NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE = NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
    Private Cls_SearchKey As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing
    Private Cls_SearchFieldInfo As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO() = Nothing
    Private SngCls_FontRate As Single() = Nothing
    Private Int32Cls_ReadDataID_MaxCount As Integer = 0
    Private Int64Cls_ReadDataID As Long() = Nothing
    Private Int64Cls_CustomerGoodsID As Long = 0L
    Private BlnCls_NUD_DispData_ValueChanged_Flag As Boolean = False
    Private Cls_HelpComboBoxList As NSDSearchDataInfo.NSD_HelpSelsectDispInfo() = Nothing
    Private Cls_HelpList As SFrm_HelpList() = Nothing
    Private Cls_HelpCustomer As SFrm_HelpList = Nothing
    Private Cls_OtherForm As NSD_PG_CtrlInfo.NSD_PG_OtherFormInfo() = Nothing
    Private Cls_CustomerGroupList As Dialog_GroupInfo = Nothing
    Private Cls_CustomerGroupTxtBox As NSDTextBox = Nothing
    Private BlnCls_CtrlSetEventInfo As Boolean() = Nothing
    Private IntCls_GroupNoTextIndex As Integer = -1
    Private IntCls_MainTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
    Private IntCls_LinkageTableNo As NSDSystemTable.TableNo() = Nothing
    Private IntCls_DataStyleNo As Integer = 0
    Private Int32Cls_ChangeCount As Integer() = Nothing
    Private Cls_SpeciallyIndexInfo As NSDClass.NSD_ControlToBuffer_Info.NSD_CONTROL_SPECIALLY_INDEX_INFO = New NSDClass.NSD_ControlToBuffer_Info.NSD_CONTROL_SPECIALLY_INDEX_INFO()
    Private Cls_StateInfo As NSDClass.NSD_ControlStateInfo = Nothing
    Private IntCls_DispDataNo As Integer = -1
    Private BlnCls_CallDenpyouInput As Boolean = False
    Private BlnCls_CheckRun_ClearData As Boolean = False
    Private BlnCls_Restart As Boolean = False
    Private BlnCls_WriteProgramIni_NotSave As Boolean = False
    Private BlnCls_Form1_FormClosing As Boolean = False
    Private BlnCls_Start As Boolean = False
    Private IntCls_SourceStd As NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE = NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
    Private IntCls_SourceID As Long = 0L
    Private Cls_LvData As System.Windows.Forms.ListView = Nothing
    Private IntCls_TankaID As Long = 0L
    Private Cls_StdTanka As NSDSystemTable.NSDTbl_Tanka = Nothing
    Private BlnCls_DataChange As Boolean = False
    Private BlnCls_Found_GenTanka(4) As Boolean
    Private BlnCls_Found_Tanka(4) As Boolean
    Private IntCls_SetTextBoxIndexList(28) As Integer
End Class
