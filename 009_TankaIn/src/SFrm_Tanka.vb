Imports NSDClass
Imports NSDDataFile
Imports NSD_DenpyoDataInfo
Imports NSDSystemTable
Imports NSDSearchDataInfo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SFrm_Tanka
    Inherits System.Windows.Forms.Form

    '******************************************************************************
    '* クラス名       : SFrm_Tanka(得意先チェック)
    '*
    '* 機能           : 入力されたデータチェック
    '*
    '* 注意事項       : あり
    '*
    '* 作成           : 2008/04/10
    '******************************************************************************

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is still disposed when disposing the component
        ' container throws. Without it the window handle and base resources would be left to the
        ' finalizer.
        Try
            ' disposing is False when this runs from the finalizer, where other managed objects
            ' may already be finalized, so the container is only touched on an explicit Dispose.
            ' components stays Nothing when the designer registered nothing in it, hence the
            ' check.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposing the container releases every component registered in it, which is how
                ' non-control components such as timers are freed. Controls are released through
                ' the base call instead.
                components.Dispose()
            End If
        Finally
            ' The base call must run last and on both paths, because it destroys the window handle
            ' and disposes the child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Txt_Search01 As System.Windows.Forms.TextBox
    Friend WithEvents Btn_HelpList As System.Windows.Forms.Button
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread through the message loop, so its handler
    ''' can touch controls directly. It cannot fire while the UI thread is blocked.
    ''' </summary>
    Friend WithEvents Timer_SetFocus As System.Windows.Forms.Timer
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Txt_GroupNo As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_GroupNo As System.Windows.Forms.Label
    Friend WithEvents Btn_GroupNo_Write As System.Windows.Forms.Button
    Friend WithEvents Btn_GroupNo_Help As System.Windows.Forms.Button
    Friend WithEvents Lbl_GroupNo_Help As System.Windows.Forms.Label
    Friend WithEvents GB_CustomerGp As SyneLin.NSDGroupBox
    Friend WithEvents Btn_HelpList_Write As System.Windows.Forms.Button
    Friend WithEvents Txt_No As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_SelectName As System.Windows.Forms.Label
    Friend WithEvents Lbl_SelectNameValue As System.Windows.Forms.Label
    Friend WithEvents P_KeyInfo As System.Windows.Forms.Panel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSMI_Used_Move As System.Windows.Forms.ToolStripMenuItem

#Region "定数定義"
    ''' <summary>
    ''' 共通処理の処理実行結果定数 : 一応、実行
    ''' </summary>
    Private CstIntCls_ConditionsCheck As Integer = 1

    ''' <summary>
    ''' 共通処理の処理実行結果定数 : 実行していない
    ''' </summary>
    Private CstIntCls_ConditionsNotRun As Integer = 2
#End Region

#Region "クラス変数定義"
    ''' <summary>
    ''' ファイルテーブル名
    ''' </summary>
    Private StrCls_MyTableName As String = Nothing

    ''' <summary>
    ''' ファイルテーブル名
    ''' </summary>
    Private StrCls_MyTableListName As String = Nothing

    ''' <summary>
    ''' ファイル基本情報クラス
    ''' </summary>
    Private Cls_FileInfo As NSD_DataFileInfo = Nothing

    ''' <summary>
    ''' コントロールテーブルクラス
    ''' </summary>
    Private Cls_MainCtrlInfo As NSD_OneTableCtrlInfo = Nothing

    ''' <summary>
    ''' メインコントロールテーブル情報番号
    ''' </summary>
    Private IntPrv_MainCtrlInfoNo As NSD_PG_CtrlTableInfo = SFrm_Tanka.NSD_PG_CtrlTableInfo.Table_CustomerCommonInfo

    ''' <summary>
    ''' システムデータ保存クラス
    ''' </summary>
    Private Cls_SystemTableWrite As NSDSystemTableWrite = Nothing

    ''' <summary>
    ''' NSDInputCommonクラス
    ''' </summary>
    Private Cls_InpuCommon As NSDInputCommon = Nothing

    ''' <summary>
    ''' コントロールクラス
    ''' </summary>
    Private Cls_KeyInfo As NSD_ControlFKeyInfo = Nothing

    ''' <summary>
    ''' 一覧表示ボタンイメージ
    ''' </summary>
    Private Cls_DropDownComboButtonImage As Bitmap = Nothing

    ''' <summary>
    ''' 入力テキスト未入力型TextBoxにオブジェクトがなった時の背景色を取得するための変数。
    ''' </summary>
    Private StrCls_NoInputTextBoxGotFocusText As String = Nothing

    ''' <summary>
    ''' 最後に入力していたテキストボックス
    ''' </summary>
    Private Cls_LastInputTextBox As TextBox = Nothing

    ''' <summary>
    ''' 補足説明表示用のラベル一覧
    ''' </summary>
    Private Cls_HelpLabelList As ArrayList = Nothing

    ''' <summary>
    ''' 検索文字列セットテキストボックス一覧
    ''' </summary>
    Private Cls_SearchTextBox() As NSDTextBox = Nothing

    ''' <summary>
    ''' 検索キーリスト格納用クラス
    ''' </summary>
    Private Cls_SearchKeyList() As NSD_DATA_SearchKeyInfo = Nothing

    ''' <summary>
    ''' IMEかな漢字変換独自サポート用定義ファイルパス
    ''' </summary>
    Private StrCls_IME_KanaFilePath As String = Nothing

    ''' <summary>
    ''' データ検索時のデータ名情報クラス
    ''' </summary>
    Private Cls_SearchInfo As NSD_SEARCH_DATA_NAME_INFO = Nothing

    ''' <summary>
    ''' データ検索時の情報クラスのコントロールテーブル情報番号
    ''' </summary>
    Private IntCls_SearchInfoNo As Integer = -1

    ''' <summary>
    ''' 検索前テーブル番号
    ''' </summary>
    Private IntCls_BeforeSearchTableNo As NSDSystemTable.TableNo = TableNo.Tbl_Unknown

    ''' <summary>
    ''' 検索種別
    ''' </summary>
    Private IntCls_SearchDataStyle As NSDTbl_Tanka.NSD_TANKA_DATA_STYLE = NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer

    ''' <summary>
    ''' 検索データキー
    ''' </summary>
    Private Cls_SearchKey As NSD_DATA_SearchKeyInfo = Nothing

    ''' <summary>
    ''' 検索データキー項目
    ''' </summary>
    Private Cls_SearchFieldInfo() As NSD_SEARCH_KEY_FIELDS_INFO = Nothing

    ''' <summary>
    ''' 使用するフォントのフォント倍率
    ''' </summary>
    ''' <remarks>しばらく使わん</remarks>
    Private SngCls_FontRate() As Single = Nothing

    ''' <summary>
    ''' 読み込みマスター最大件数
    ''' </summary>
    Private Int32Cls_ReadDataID_MaxCount As Integer = 0

    ''' <summary>
    ''' 読み込みマスターのファイルナンバー配列
    ''' </summary>
    Private Int64Cls_ReadDataID() As Long = Nothing

    ''' <summary>
    ''' 現在読み込んでいるデータID値
    ''' </summary>
    Private Int64Cls_NowReadDataID As Long = 0

    ''' <summary>
    ''' 一覧からデータを指定した時にTRUE(データナビで更新する時にフラグチェックするため)
    ''' </summary>
    Private BlnCls_NUD_DispData_ValueChanged_Flag As Boolean = False

    ''' <summary>
    ''' 検索時の補助情報一覧
    ''' </summary>
    Private Cls_HelpComboBoxList() As NSD_HelpSelsectDispInfo = Nothing

    ''' <summary>
    ''' ヘルプ用フォーム
    ''' </summary>
    Private Cls_HelpList() As SFrm_HelpList = Nothing

    ''' <summary>
    ''' ヘルプ用フォーム
    ''' </summary>
    Private Cls_HelpCustomer As SFrm_HelpList = Nothing

    ''' <summary>
    ''' その他のフォーム使用状態
    ''' </summary>
    Private Cls_OtherForm() As NSD_PG_CtrlInfo.NSD_PG_OtherFormInfo = Nothing

    ''' <summary>
    ''' 得意先グループ一覧選択フォーム
    ''' </summary>
    Private Cls_CustomerGroupList As Dialog_GroupInfo = Nothing

    ''' <summary>
    ''' コントロールイベント追加状態
    ''' </summary>
    Private BlnCls_CtrlSetEventInfo() As Boolean = Nothing

    ''' <summary>
    ''' グループ選択テキストボックスのインデックス
    ''' </summary>
    Private IntCls_GroupNoTextIndex As Integer = -1

    ''' <summary>
    ''' メインテーブル番号
    ''' </summary>
    Private IntCls_MainTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

    ''' <summary>
    ''' 連携テーブル番号
    ''' </summary>
    Private IntCls_LinkageTableNo() As NSDSystemTable.TableNo = Nothing

    ''' <summary>
    ''' データスタイル番号
    ''' </summary>
    Private IntCls_DataStyleNo As Integer = 0

    ''' <summary>
    ''' データ変更回数
    ''' </summary>
    Private Int32Cls_ChangeCount() As Integer = Nothing

    ''' <summary>
    ''' 特別な処理をするコントロールインデックス格納クラス
    ''' </summary>
    Private Cls_SpeciallyIndexInfo As NSD_ControlToBuffer_Info.NSD_CONTROL_SPECIALLY_INDEX_INFO = New NSD_ControlToBuffer_Info.NSD_CONTROL_SPECIALLY_INDEX_INFO

    ''' <summary>
    ''' 入力状態
    ''' </summary>
    Private Cls_StateInfo As NSD_ControlStateInfo = Nothing

    ''' <summary>
    ''' ナビにて表示しているデータ番号
    ''' </summary>
    Private IntCls_DispDataNo As Integer = -1

    ''' <summary>
    ''' 伝票入力フォームを呼び出した時にTRUE
    ''' </summary>
    Private BlnCls_CallDenpyouInput As Boolean = False

    ''' <summary>
    ''' クリア処理実行中
    ''' </summary>
    Private BlnCls_CheckRun_ClearData As Boolean = False


    ''' <summary>
    ''' このフォームを閉じようとしている時TRUE(画面再構築処理でクリアされたRemoveEventうんぬんがこけるのを回避するためのフラグ)
    ''' </summary>
    Private BlnCls_Restart As Boolean = False

    ''' <summary>
    ''' プログラムの設定を保存しない時にTrue
    ''' </summary>
    Private BlnCls_WriteProgramIni_NotSave As Boolean = False

    ''' <summary>
    ''' フォームの終了処理実行中
    ''' </summary>
    Private BlnCls_Form1_FormClosing As Boolean = False


    ''' <summary>
    ''' フォームの起動直後？
    ''' </summary>
    Private BlnCls_Start As Boolean = False


    ''' <summary>
    ''' 検索種別
    ''' </summary>
    Private IntCls_BK_SearchDataStyle As NSDTbl_Tanka.NSD_TANKA_DATA_STYLE

    ''' <summary>
    ''' 検索得意先ID値
    ''' </summary>
    Private IntCls_BK_CustomerID As Long

    ''' <summary>
    ''' 検索商品ID値
    ''' </summary>
    Private IntCls_BK_GoodsID As Long

    ''' <summary>
    ''' 選択規格番号
    ''' </summary>
    Private IntCls_SelectStdNo As Integer = -1

    ''' <summary>
    ''' セル幅保持列数カウント
    ''' </summary>
    Private IntCls_ColumsWidth(,) As Integer


    ''' <summary>
    ''' 検索ボタン
    ''' </summary>
    Private BlnCls_Found_GenTanka() As Boolean = New Boolean(4) {}

    ''' <summary>
    ''' 検索ボタン
    ''' </summary>
    Private BlnCls_Found_Tanka() As Boolean = New Boolean(4) {}

    ''' <summary>
    ''' セル幅ロック情報
    ''' </summary>
    Private BlnCls_ColumsWidthLock() As Boolean = New Boolean(23) {}
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' InitializeComponent must run before anything touches the controls declared above. Until then
    ''' every WithEvents field is Nothing and no Handles clause is attached.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region "プロパティ値定義"
#End Region

#Region "パブリックメソッド"
#End Region

End Class
