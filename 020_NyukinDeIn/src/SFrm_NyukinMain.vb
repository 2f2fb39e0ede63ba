' Holds the field state of a designer-generated partial Windows Forms form class. This part
' declares no methods, so each field starts at its default value, with Nothing for every object
' reference and every array until other code of the class assigns it. The fields group input and
' function-key helpers, search and help-list lookups, per-record IDs and change counters, table
' identifiers and value-control objects, all shared as instance state.
Option Strict On
Option Explicit On

Imports System.Drawing             'Bitmapで必要
Imports System.Drawing.Printing    'PaperKindを使うために必要
Imports System.IO                  'Directory、File

Imports ModDeclare
Imports SyneLin
Imports NSDClass

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SFrm_NyukinMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

#Region "クラス内変数宣言"

    '****************************************************
    'フラグ変数([Form1]で使用)
    '****************************************************
    '****************************************************
    'システム用変数
    '****************************************************
    Dim Cls_FileInfo As NSDDataFile.NSD_DataFileInfo
    '****************************************************
    'Form1で使用している変数
    '****************************************************
    Dim Cls_NowDenpyouKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
    ''' <summary>
    ''' Declared but not created here, so calling a member on it before assignment throws
    ''' NullReferenceException.
    ''' </summary>
    Dim Cls_InpuCommon As NSDInputCommon

    ''' <summary>
    ''' The array is sized by whatever code assigns it; indexing it while it is still Nothing
    ''' throws.
    ''' </summary>
    Dim Cls_GB_Denpyou() As SyneLin.NSDGroupBox                                 '伝票グループボックス〔テキストセット、データ表示処理などで使用〕

    '****************************************************
    'キー情報設定用変数
    '****************************************************
    Dim Cls_KeyInfo As NSDClass.NSD_ControlFKeyInfo
    ''' <summary>
    ''' Its type is a nested type of ClsSystemMain, separate from the NSDClass key type of
    ''' Cls_KeyInfo above.
    ''' </summary>
    Dim Cls_FKey As ClsSystemMain.NSDPgSystemKeyInfo

    '****************************************************
    '検索用コンボボックスドロップダウンボタン画像
    '****************************************************
    Dim Cls_DropDownComboButtonImage As Bitmap

    ''' <summary>
    ''' Holds a list of search keys, distinct from the single Cls_SearchKey declared further down.
    ''' </summary>
    Dim Cls_SearchKeyList() As NSDDataFile.NSD_DATA_SearchKeyInfo

    '****************************************************
    'フォント変更時の拡大率を格納
    '****************************************************
    Dim SngCls_FontRate() As Single

    '****************************************************
    'データID〔チェック用]
    '****************************************************
    ''' <summary>
    ''' Each of these arrays is Nothing until allocated. ReDim without Preserve discards the IDs and
    ''' counts already held.
    ''' </summary>
    Dim IntCls64_ReadMeisaiDataID() As Long
    Dim IntCls32_HeaderChangeCount() As Integer
    Dim IntCls32_MeisaiChangeCount() As Integer

    ''' <summary>
    ''' Both table name strings start as Nothing until assigned.
    ''' </summary>
    Dim StrCls_MyTableName As String
    Dim StrCls_MyTableListName As String
    ''' <summary>
    ''' As an enum field it starts at the underlying value zero.
    ''' </summary>
    Dim IntCls_MainTableNo As NSDSystemTable.TableNo

    Dim Cls_HelpList() As SFrm_HelpList                 'Formクラス配列 ※サブフォーム使用時、複数回サブフォームがロードされるケースがある場合は、配列（等のリスト形式)が必要。
    Dim Cls_OtherForm() As NSD_PG_CtrlInfo.NSD_PG_OtherFormInfo
    '****************************************************
    'Form1のNUD_DispDataのValueChanged用のフラグを宣言
    '****************************************************
    '****************************************************
    '検索情報設定用変数
    '****************************************************
    Dim Cls_SearchTextBox() As NSDTextBox
    Dim Cls_SearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO
    Dim Cls_SearchKey As NSDDataFile.NSD_DATA_SearchKeyInfo                 '検索キー情報

    Dim Cls_SearchFieldInfo() As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO     '検索キーの値情報
    Dim Cls_HelpComboBoxList() As NSDSearchDataInfo.NSD_HelpSelsectDispInfo 'フォーム全体のコンボボックスの表示情報リスト

    Dim StrCls_IME_KanaFilePath As String       '設定されているカナ変換辞書のフォルダパス

    '****************************************************
    'Form1のTxt_JisyaDenpyouNoの値をセットしたTextBoxをセットする変数
    '****************************************************

    Dim Cls_TextBox_JDenpyouNo As System.Windows.Forms.TextBox
    Dim Cls_DenpyouNoInfo As NSDSystemTable.CYRIBEXDenpyouNo_Info

    ''' <summary>
    ''' Color is a structure, so once the array is allocated each element starts as Color.Empty.
    ''' </summary>
    Dim Cls_CtrlBackColor() As System.Drawing.Color


#End Region

    '****************************************************
    '値制御クラス
    '****************************************************
    Dim Cls_InputMeisai() As GalvoDex.NSDInputLine
    ''' <summary>
    ''' Like the other object fields, these stay Nothing until other code of the class assigns them.
    ''' </summary>
    Dim Cls_Saiken As NSD_SaikenTable

End Class
