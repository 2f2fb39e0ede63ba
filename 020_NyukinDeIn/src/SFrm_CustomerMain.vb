' Declares the fields of a Windows Forms form class that is split across partial files:
' designer-style control references marked WithEvents, plus private references, lists and arrays
' that hold the form's working state. No methods appear here, and no field has an initializer, so
' every field holds its default value until other code assigns it.
Imports NSDInputCls
Imports NSD_DenpyoDataInfo
Imports NSDDataFile
Imports NSDSystemStr
Imports NSDLib.NSD_CtrlAnyTableOne
Imports NSDLib
Imports NSDOCXBase
Imports VelveNex
Imports GalvoDex
Imports NSDSystemTable
Imports NSDSearchDataInfo
Imports NSDClass.NSD_ControlToBuffer_Info
Imports NSDIME
Imports NSDClass
Imports NSDSystemTableWrite
Imports NSD_PG_CtrlInfo
Imports SyneLin

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SFrm_CustomerMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' IContainer reference used by designer-style code to track non-visual components; it is
    ''' Nothing until assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in any part of this partial class handle these controls' events
    ''' through Handles clauses, and assigning a new object to such a field unhooks those handlers
    ''' from the old one and hooks them to the new one.
    ''' </summary>
    Friend WithEvents Btn_ZipCode_Help As System.Windows.Forms.Button
    Friend WithEvents Timer_SetFocus As System.Windows.Forms.Timer
    Friend WithEvents Btn_GroupNo_Write As System.Windows.Forms.Button
    Friend WithEvents Btn_GroupNo_Help As System.Windows.Forms.Button
    Friend WithEvents TabOtodoke As System.Windows.Forms.TabPage
    Friend WithEvents NsdC_Otodoke1 As VelveNex.NSDC_Otodoke
    Friend WithEvents P_KeyInfo As System.Windows.Forms.Panel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Cmb_StdCustomerStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_StdCustomerStyle As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_StdCustomerStyle As System.Windows.Forms.Label
    Friend WithEvents Cmb_TaxHasuu As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_TaxHasuu As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TaxHasuu As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSMI_Used_Move As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' String fields start as Nothing until assigned.
    ''' </summary>
    Private StrCls_MyTableName As String
    Private StrCls_MyTableListName As String

    Private Cls_FileInfo As NSD_DataFileInfo
    Private Cls_MainCtrlInfo As NSD_AnyTableOneCtrlInfo
    Private Cls_SystemTableWrite As NSDSystemTableWrite
    Private Cls_InpuCommon As NSDInputCommon
    Private Cls_TabManager As NSDTabPageManager
    ''' <summary>
    ''' ArrayList stores items as Object, so each element read from this list and the other
    ''' ArrayList fields needs a cast to its real type.
    ''' </summary>
    Private Cls_CmbBoxList As ArrayList
    Private Cls_KeyInfo As NSD_ControlFKeyInfo
    Private Cls_DropDownComboButtonImage As Bitmap

    Private StrCls_NoInputTextBoxGotFocusText As String
    Private Cls_LastInputTextBox As TextBox
    ''' <summary>
    ''' Arrays declared without bounds are Nothing until created with ReDim or an assignment, so
    ''' reading their Length before that fails.
    ''' </summary>
    Private Cls_LastInputTextBoxCheck() As TextBox
    Private Cls_HelpLabelList As ArrayList

    Private Cls_SearchTextBox() As NSDTextBox
    Private Cls_SearchKeyList() As NSD_DATA_SearchKeyInfo
    Private StrCls_IME_KanaFilePath As String

    Private Cls_SearchInfo As NSD_SEARCH_DATA_NAME_INFO

    Private Cls_SearchKey As NSD_DATA_SearchKeyInfo
    Private Cls_SearchFieldInfo() As NSD_SEARCH_KEY_FIELDS_INFO

    Private SngCls_FontRate() As Single

    Private Int64Cls_ReadDataID() As Int64

    Private Cls_HelpComboBoxList() As NSD_HelpSelsectDispInfo
    Private Cls_HelpList() As SFrm_HelpList

    Private Cls_HelpCustomer As SFrm_HelpList

    Private Cls_OtherForm() As NSD_PG_OtherFormInfo

    Private Cls_KaguEigyousyoList As Dialog_KaguEigyousyoList
    Private Cls_Now_ReadKaguTableData As NSDTbl_CustomerKaguInfo
    Private Cls_Now_ReadKaguTableInfo As Dialog_KaguEigyousyoList.NSD_Customer_Kagu_EigyousyoInfo

    ''' <summary>
    ''' These labels lack WithEvents, so no Handles clause can attach to them, and any event wiring
    ''' for them has to go through AddHandler.
    ''' </summary>
    Private Lbl_Kashi_1Code As System.Windows.Forms.Label
    Private Lbl_Kashi_3Code As System.Windows.Forms.Label
    Private Lbl_Kashi_OtodokeCode As System.Windows.Forms.Label
    Private Lbl_Kashi_ChainCode As System.Windows.Forms.Label

    Private Cls_CustomerGroupList As Dialog_GroupInfo

    ''' <summary>
    ''' Elements of a Boolean array default to False once the array is sized.
    ''' </summary>
    Private BlnCls_CtrlSetEventInfo() As Boolean

    Private IntCls_LinkageTableNo() As NSDSystemTable.TableNo
    Private Int32Cls_ChangeCount() As Int32
    Private Cls_StateInfo As NSD_ControlStateInfo


    ''' <summary>
    ''' Object array elements accept values of any type, need a cast when read, and default to
    ''' Nothing once the array is sized.
    ''' </summary>
    Private Cls_InitCustomerInfo() As Object
    Private IntCls_InitCustomerTableNo() As NSDSystemTable.TableNo

    Private Cls_WriteIDList As ArrayList


End Class
