' Declares the goods form's designer container, six event-bound label, text box and panel
' controls, and the private state fields for table names, file and control info, search keys, help
' forms, linked tables, change counts and written control IDs; these are only declarations with no
' values or logic here, so every field starts as Nothing.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets handlers in this class attach to these controls through Handles
    ''' clauses, and they stay Nothing until created and assigned.
    ''' </summary>
    Friend WithEvents Lbl_Tax_Ritu As System.Windows.Forms.Label
    Friend WithEvents Txt_Irisuu1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Tanka1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TankaIrisuu1 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_1 As System.Windows.Forms.Label
    Friend WithEvents P_Tax As System.Windows.Forms.Panel

#Region "定数定義"

#End Region

#Region "クラス内変数定義"

    Private StrCls_MyTableName As String
    Private StrCls_MyTableListName As String
    Private Cls_FileInfo As NSDDataFile.NSD_DataFileInfo
    Private Cls_MainCtrlInfo As NSD_DenpyoDataInfo.NSD_AnyTableOneCtrlInfo
    Private Cls_SystemTableWrite As NSDSystemTableWrite
    Private Cls_InpuCommon As NSDInputCommon
    Private Cls_TabManager As NSDTabPageManager
    ''' <summary>
    ''' ArrayList stores its items as Object, so each item read back needs a cast, and the list is
    ''' Nothing until an instance is created.
    ''' </summary>
    Private Cls_CmbBoxList As ArrayList
    Private Cls_KeyInfo As NSDClass.NSD_ControlFKeyInfo
    Private Cls_DropDownComboButtonImage As Bitmap

    Private StrCls_NoInputTextBoxGotFocusText As String
    Private Cls_LastInputTextBox As TextBox                                 'その日の最後の入力位置を取得
    ''' <summary>
    ''' Declared without bounds, so this array and the other array fields below are Nothing until
    ''' ReDim or an assignment gives them a size.
    ''' </summary>
    Private Cls_LastInputTextBoxCheck() As TextBox

    Private Cls_HelpLabelList As ArrayList

    Private Cls_SearchTextBox() As NSDTextBox                               '検索名のテキストボックス情報
    Private Cls_SearchKeyList() As NSDDataFile.NSD_DATA_SearchKeyInfo       '検索キーのリスト情報
    Private StrCls_IME_KanaFilePath As String                               'IME用カナ変換ファイル

    Private Cls_SearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO         '検索情報の格納領域
    Private Cls_SearchKey As NSDDataFile.NSD_DATA_SearchKeyInfo             '検索キー情報
    Private Cls_SearchFieldInfo() As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO '検索キーの詳細な情報

    Private SngCls_FontRate() As Single

    Private Int64Cls_ReadDataID() As Long                   '読み込んだデータのデータID

    Private Cls_HelpComboBoxList() As NSDSearchDataInfo.NSD_HelpSelsectDispInfo

    Private Cls_HelpList() As SFrm_HelpList                    'ヘルプフォーム
    Private Cls_OtherForm() As NSD_PG_CtrlInfo.NSD_PG_OtherFormInfo

    Private IntCls_LinkageTableNo() As NSDSystemTable.TableNo            '連動テーブル（紐づいた）
    Private Int32Cls_ChangeCount() As Integer                               'データが変更された回数

    Private Cls_StateInfo As NSDClass.NSD_ControlStateInfo              'コントロールの状態

    ''' <summary>
    ''' Elements are typed Object, so each use needs a cast or late binding.
    ''' </summary>
    Private Cls_InitGoodsInfo() As Object
    Private IntCls_InitGoodsTableNo() As NSDSystemTable.TableNo

    '書き込みを行ったコントロール番号
    Private Cls_WriteIDList As ArrayList

#End Region

End Class
