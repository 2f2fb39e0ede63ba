' Declares part of the main data-entry form: the menu, label, text box, button, panel and image
' list controls it works with, and the class-level state that input, search and display code
' share. That state covers the input table names, file and control-info objects, search key arrays
' and the current search selection, font scale rates, the displayed data ID and row number, a
' change counter, and several Boolean flags for startup, restart, closing and calls from other
' forms. Most object fields start as Nothing and index fields start at -1, so code using them must
' first check that they have been set. The constructor builds the controls through
' InitializeComponent, and Dispose releases the component container before handing over to the
' base form.
Option Explicit On
Option Strict Off

Imports NSDATAPC.NSD_DENPYO_DATA
Imports NSDATAPC.NSD_DENPYO_DATA.NSD_DenpyoDataInfo
Imports NSDATAPC.NSD_DATA_INPUT
Imports System.Exception
Imports NSDATAPC

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class SFrm_ReceiveMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents, so any handler with a Handles clause on one of these controls is
    ''' attached to whatever object the field holds; assigning a new control to the field moves
    ''' those handlers to it.
    ''' </summary>
    Friend WithEvents TSMI_HELP_Contents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSMI_HELP_HP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSMI_HELP_Version As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Lbl_CName_Help As System.Windows.Forms.Label
    Friend WithEvents Txt_CName As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_CName As System.Windows.Forms.Label
    Friend WithEvents Txt_TelNo2 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_TelNo2 As System.Windows.Forms.Label
    Friend WithEvents Txt_ZipCode As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The mail button and the e-mail text box below it are separate fields, so any link between
    ''' them is made in event handling code, not by these declarations.
    ''' </summary>
    Friend WithEvents Btn_Mail As System.Windows.Forms.Button
    Friend WithEvents Lbl_EMail As System.Windows.Forms.Label
    Friend WithEvents Txt_EMail As System.Windows.Forms.TextBox
    Friend WithEvents Btn_CName_Write As System.Windows.Forms.Button
    Friend WithEvents Btn_CName_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_ZipCode_Help As System.Windows.Forms.Button
    Friend WithEvents Lbl_ZipCode As System.Windows.Forms.Label
    ''' <summary>
    ''' The panel is a container, so controls placed inside it are shown, hidden and moved together
    ''' with it.
    ''' </summary>
    Friend WithEvents P_KeyInfo As System.Windows.Forms.Panel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSMI_Used_Move As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator

#Region "定数"
    ''' <summary>
    ''' システムの状態
    ''' 条件のチェックのみ
    ''' </summary>
    Private CstIntCls_ConditionsCheck As Integer = 1


    ''' <summary>
    ''' システムの状態
    ''' 条件による処理を実行しない
    ''' </summary>
    Private CstIntCls_ConditionsNotRun As Integer = 2
#End Region

#Region "クラス変数"
    ''' <summary>伝票データインプット定義タブルファイル名を格納</summary>
    Private StrCls_MyTableName As String = Nothing
    ''' <summary>伝票データインプット定義タブルファイル名for List名を格納</summary>
    Private StrCls_MyTableListName As String = Nothing

    ''' <summary>伝票データ保存用ファイルに関する情報に関するクラス</summary>
    Private Cls_FileInfo As NSDDataFile.NSD_DataFileInfo = Nothing

    ''' <summary>伝票の入力制御情報を設定するクラス</summary>
    Private Cls_CtrlInfo As NSD_OneTableCtrlInfo

    ''' <summary>システム情報テーブルの更新をするクラス</summary>
    Private Cls_SystemTableWrite As NSDSystemTableWrite = Nothing

    ''' <summary>テキストボックス入力のクラス</summary>
    Private Cls_InpuCommon As NSDInputCommon = Nothing

    ''' <summary>
    ''' Starts as Nothing like the other helper objects, so any member that reads it before it has
    ''' been assigned must test for Nothing first.
    ''' </summary>
    Private Cls_KeyInfo As NSDClass.NSD_ControlFKeyInfo = Nothing

    ''' <summary>ドロップダウンボタンの画像</summary>
    Private Cls_DropDownComboButtonImage As Bitmap = Nothing

    ''' <summary>入力項目で入力がなかった場合に、フォーカスのある項目の背景色なしテキストボックスにセットする文字列を格納します</summary>
    Private StrCls_NoInputTextBoxGotFocusText As String = Nothing

    ''' <summary>フォーカスのある項目のテキストボックスオブジェクトを格納</summary>
    Private Cls_LastInputTextBox As TextBox = Nothing

#Region "検索キー関連"

    ''' <summary>検索項目のテキストボックスオブジェクト配列を格納</summary>
    Private Cls_SearchTextBox() As NSDTextBox = Nothing

    ''' <summary>検索キー情報(コンボボックステキスト用)クラス配列</summary>
    Private Cls_SearchKeyList() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing

    ''' <summary>IME_kana用テキストボックス辞書用ファイル名</summary>
    Private StrCls_IME_KanaFilePath As String = Nothing

    ''' <summary>検索キー情報(データ名称)クラス宣言</summary>
    Private Cls_SearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO = Nothing

    ''' <summary>検索キーを取得するインデックス番号を格納</summary>
    Private IntCls_SearchInfoNo As Integer = -1

    ''' <summary>「Cls_SearchKeyList」配列から取得する要素の検索キー情報を格納</summary>
    Private Cls_SearchKey As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing

    ''' <summary>「読込処理後、検索キー名に設定するテキストボックスオブジェクト情報」宣言</summary>
    ''' <remarks>参照「Cload_DataTextBoxDisp」「Write_SearchKeyName」</remarks>
    Private Cls_SearchFieldInfo() As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO = Nothing
#End Region

    ''' <summary>表示している文字の拡大率を格納</summary>
    Private SngCls_FontRate() As Single = Nothing

    ''' <summary>表示データのデータID</summary>
    Private IntCls64_ReadDataID As Int64 = 0

    ''' <summary>1件前のデータからの連続番号</summary>
    Private IntCls64_CustomerRecodeNo As Int64 = 0

    ''' <summary>データ行番号コントロール(NUD_DispData)の値が変わったときに処理を許可／拒否を判断するフラグ</summary>
    Private BlnCls_NUD_DispData_ValueChanged_Flag As Boolean = False

    ''' <summary>参照データ一覧からデータを選択するコンボボックスに表示する項目の情報を格納します</summary>
    Private Cls_HelpComboBoxList() As NSDSearchDataInfo.NSD_HelpSelsectDispInfo = Nothing

    ''' <summary>伝票サーチヘルプリスト</summary>
    Private Cls_HelpList() As SFrm_HelpList = Nothing

    ''' <summary>
    ''' Declared as an array set to Nothing rather than an empty array, so reading Length or looping
    ''' over it before it is assigned raises an error; callers must check for Nothing first.
    ''' </summary>
    Private Cls_OtherForm() As NSD_PG_CtrlInfo.NSD_PG_OtherFormInfo = Nothing

    ''' <summary>
    ''' A class-level Dim is Private, the same as the fields around it; the starting value -1 lies
    ''' outside any valid array index, so it shows that no main table has been chosen yet.
    ''' </summary>
    Dim IntCls_MainTableNo As Integer = -1

    ''' <summary>
    ''' 画面の表示状態に関する情報です
    ''' </summary>
    Dim IntCls_DataStyleNo As Integer = 0

    ''' <summary>
    ''' 入力中のデータへの入力状態の変更回数
    ''' </summary>
    Dim Int32Cls_ChangeCount As Integer = 0

    ''' <summary>
    ''' 得意先入力情報に関する構造体
    ''' </summary>
    Dim Cls_SpeciallyIndexInfo As New NSDClass.NSD_ControlToBuffer_Info.NSD_CONTROL_SPECIALLY_INDEX_INFO
    ''' <summary>セットコントロールの状況管理クラス</summary>
    Dim Cls_StateInfo As NSDClass.NSD_ControlStateInfo = Nothing

    ''' <summary>現在のデータの総件数における連続データ番号を格納</summary>
    Private IntCls_DispDataNo As Integer = -1

    ''' <summary>他フォーム呼出時
    ''' True=フォームメソッドが呼ばれている時、False=通常モード</summary>
    Private BlnCls_CallOtherInput As Boolean = False

    ''' <summary>IME_kana用テキストボックス
    ''' True=データをクリアするか否かの設定の判断を実行済み（実行済みの場合、Clear_DataTextBoxがFalseであるほうのみを実行します）
    ''' False=データをクリアするか否かの設定の判断は未実行</summary>
    Private BlnCls_CheckRun_ClearData As Boolean = False

    '29.06.2020-----------------------------------------------------------------
    ''' <summary>
    ''' プログラム再起動状況を格納します
    ''' </summary>
    Private BlnCls_Restart As Boolean = False
    '29.06.2020-----------------------------------------------------------------

    ''' <summary>
    ''' プログラムを終了する際の動作を格納します
    ''' </summary>
    Private BlnCls_WriteProgramIni_NotSave As Boolean = False

    ''' <summary>
    ''' フォームを閉じる処理が実行中であることを確認します
    ''' </summary>
    Private BlnCls_Form1_FormClosing As Boolean = False

    ''' <summary>
    ''' メインフォームの起動状態を格納します
    ''' </summary>
    Private BlnCls_Start As Boolean = False
#End Region

    ''' <summary>
    ''' InitializeComponent must run before anything else in the constructor, because every
    ''' WithEvents control field stays Nothing until it has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form is disposed even if disposing the component
        ' container throws.
        Try
            ' components can be Nothing, so it is checked before use; when disposing is False the
            ' call comes from finalization, and managed objects are left alone then.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposing the container disposes each component that was added to it, such as
                ' the image list if it was registered there.
                components.Dispose()
            End If
        Finally
            ' The base Form.Dispose releases the window handle and disposes the child controls, so
            ' it must run on both the disposing and the finalizer path.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
