' Holds the per-instance state for the main form, which is a partial class. That state covers
' data-file and search descriptors, dynamically created input controls with their focus colors,
' spacing values for laying out search items, and flags that track searching, stopping and
' restart. The only behaviour shown is the constructor. The constructor builds the
' designer-generated controls; the fields start at defaults or fixed constants, and other members
' of the class fill them in.
Imports System.IO.File
Imports SyneLin
Imports NSDDataFile.NSD_StandardMethods
Imports NSD_DenpyoDataInfo
Imports NSDDataFile
Imports NSD_DenpyoDefine
Imports NSDSystemTable

Partial Public Class SFrm_Main

    '前回開いてたファイル
    Private ClsPrv_FileInfo As NSDDataFile.NSD_DataFileInfo = Nothing
    ''' <summary>
    ''' The customer and goods data-file descriptors sit beside the previously opened file info.
    ''' They start as Nothing, so any reader must allow for the unset case.
    ''' </summary>
    Private Cls_CustomerFileInfo As NSDDataFile.NSD_DataFileInfo = Nothing
    Private Cls_GoodsFileInfo As NSDDataFile.NSD_DataFileInfo = Nothing

    '伝票検索情報
    Private ClsPrv_SearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO = Nothing

    'テーブル番号（１発注、・・・）
    Private IntCls_TableNo As Integer = -1

    '表示項目制御コントロール
    Private Cls_CtrlInfo As NSD_OneTableCtrlInfo

    '顧客グループ入力テキスト
    Private Cls_CustomerGroupText As NSDTextBox = Nothing

    '顧客グループガイド
    Private Cls_CustomerGroupList As Dialog_GroupInfo = Nothing

    'ヘルプラベルの配列
    Private Cls_HelpLabelList As ArrayList = Nothing

    'コンボボックスの配列
    Private Cls_CmbBoxList As ArrayList = Nothing

    'コントロールのキーインフォオブジェクト
    Private Cls_KeyInfo As NSDClass.NSD_ControlFKeyInfo = Nothing

    '使用区分作成用テキストオブジェクト
    Private Cls_UseTextBox As NSDTextBox = Nothing

    '使用区分使用中フラグ　'使用区分を使用している時はTrue
    Private BlnCls_UseKind As Boolean = False

    'フォントサイズ比率
    Private SngCls_FontRate() As Single = Nothing

    '自動チェック処理
    Private Cls_AutoCheck As NSDCheckBox

    'ラジオボタン
    Private Cls_RadioButton() As NSDRadioButton

    ''ラベルフォーカス取得時の色
    Private Cls_GotFocus_LabelColor As System.Drawing.Color = ColorTranslator.FromOle(RGB(0, 0, 255))
    ''ラベルフォーカス喪失時の色
    Private Cls_LostFocus_LabelColor As System.Drawing.Color = Color.Black
    ''コンボボックスフォーカス取得時の色
    Private Cls_ComboboxGotFocusColor As System.Drawing.Color = ColorTranslator.FromOle(RGB(255, 255, 128))
    ''コンボボックスフォーカス喪失時の色
    Private Cls_ComboboxLostFocusColor As System.Drawing.Color = SystemColors.Window
    ''ドロップダウンコンボボタンイメージ
    Private Cls_DropDownComboButtonImage As System.Drawing.Bitmap = Nothing

    '検索情報
    Private Cls_SearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO = Nothing
    '検索情報番号
    Private IntCls_SearchInfoNo As Integer = -1

    '初期コントロールのTop座標
    Private IntCls_FirstCtrlTop As Integer = 15
    '１つのテキストボックスと次のテキストボックスのＸ軸の隙間
    Private IntCls_OneTextVerticalSpace As Integer = 5
    '１つのテキストボックスと次のテキストボックスのｙ軸の隙間
    Private IntCls_OneTexthorizontalSpace As Integer = 5
    '検索項目の段の高さ規定値
    Private IntCls_SearchItemLineHeight As Integer = 20

    ''' <summary>
    ''' -1 is a sentinel meaning the width has not been set yet. Code that uses it should check for
    ''' that value before treating it as a size.
    ''' </summary>
    Private SngCls_DayWidth As Single = -1
    ''' <summary>
    ''' This field uses the same -1 "not set" convention as the width above.
    ''' </summary>
    Private SngCls_DayHeight As Single = -1

    ''' <summary>
    ''' The folder path starts as Nothing, and callers need it assigned before they can build any
    ''' path from it.
    ''' </summary>
    Private StrCls_OutInfoFolder As String = Nothing

    '検索で使用するタグ名（一発目は１）
    Private IntCls_OutDataIndexMax As Integer = 1

    '再起動必要フラグ
    Private BlnCls_Restart As Boolean = False

    '前回値保存　このプログラムだけの為
    Private BlnCls_WriteProgramIni_NotSave As Boolean = False

    ''使用する伝票（作成フォルダー）
    Private IntCls_UsedTableNo() As NSDSystemTable.TableNo = Nothing
    ''使用するテーブルインデックスNo
    Private IntCls_TableIndexNo() As Integer = Nothing

    ''サーバタイマー
    Private Cls_ServerTimer As System.Timers.Timer = Nothing
    ''プログレスバーカウント
    Private IntCls_ProgressBarCount As Integer = 0

    ''1：検索中、0：未検索
    Private BlnCls_Searching As Boolean = False

    ''停止チェックのスキップⅣ
    Private BlnCls_SearchStopCheck As Boolean = False
    ''停止中
    Private BlnCls_SearchStop As Boolean = False

    ''' <summary>
    ''' InitializeComponent runs first so that the designer controls exist before any other member
    ''' of the form references them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
