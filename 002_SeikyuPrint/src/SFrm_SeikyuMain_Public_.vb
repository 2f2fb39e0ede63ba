' Holds the state of a Windows form as one part of a partial class, and builds its controls when
' the form is created. The fields cover file and search definitions, search and print flags,
' layout sizes, focus colours, help lines, a closing day and date, and a timer. Most start as
' Nothing, -1 or False until later code fills them. Dispose releases the designer's component
' container before the base form is released.
Imports CYRIBEXClass

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SFrm_SeikyuMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally lets the base form release its own resources even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, so other managed objects
            ' are left alone. Only an explicit Dispose releases the container, and only if one was
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs on every path, so the form's window handle and base resources are freed in
            ' both the finalizer and explicit cases.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Private ClsPrv_FileInfo As CYRIBEXDataFile.NSD_DataFileInfo = Nothing     'ファイル検索情報
    Private ClsPrv_SearchInfo As CYRIBEXDataFile.NSD_SEARCH_DATA_NAME_INFO = Nothing  'ファイルの定義情報

    Private Cls_UriageDenpyouHeaderFileInfo As CYRIBEXDataFile.NSD_DataFileInfo = Nothing     'ファイル検索情報
    Private Cls_UriageDenpyouMeisaiFileInfo As CYRIBEXDataFile.NSD_DataFileInfo = Nothing     'ファイル検索情報
    Private Cls_NyuukinDenpyouHeaderFileInfo As CYRIBEXDataFile.NSD_DataFileInfo = Nothing     'ファイル検索情報
    Private Cls_NyuukinDenpyouMeisaiFileInfo As CYRIBEXDataFile.NSD_DataFileInfo = Nothing     'ファイル検索情報

    ''' <summary>
    ''' -1 means no customer table entry has been matched yet, so any code reading it must check for
    ''' a non-negative index before using it.
    ''' </summary>
    Private IntCls_TableNo As Integer = -1   '検索した得意先名が何番目にあるか
    Private IntCls_DenpyouSaikenStyle As CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE = CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage   '売上残高計算タイプ

    Private Cls_DataKindTextBox As CYRIBEXTextBox = Nothing 'データ種別テキストボックス
    Private Cls_GroupTextBox As CYRIBEXTextBox = Nothing 'グループテキストボックス
    Private BlnCls_DataKind As Boolean = False  'データ種別を検索した場合False、データ種別が空白の場合True
    Private SngCls_FontRate() As Single = Nothing 'Fontオブジェクト
    Private Cls_AutoCheck As CYRIBEXCheckBox    '自動コントロールチェック

    Private Cls_GotFocus_LabelColor As Color = ColorTranslator.FromOle(RGB(0, 0, 255))                 'ラベル部参照中のフォントカラー
    Private Cls_LostFocus_LabelColor As Color = Color.Black                'ラベル部未参照中のフォントカラー
    Private Cls_ComboboxGotFocusColor As Color = ColorTranslator.FromOle(RGB(255, 255, 128))          '編集ｺﾝﾎﾞ参照中の背景色
    Private Cls_ComboboxLostFocusColor As Color = SystemColors.Window         '編集ｺﾝﾎﾞ未参照中の背景色
    Private Cls_DropDownComboButtonImage As Bitmap = Nothing      'ドロップダウンコンボボタン用ビットイメージ

    Private Cls_DenpyouInfoList As ArrayList = Nothing    '伝票情報クラッシュライブラリー
    Private Cls_DenpyouCount As CYRIBEX_PG_ReadDenpyouMaxCount_Info = Nothing '伝票最大数
    Private IntCls_DenpyouKind As Integer = 0 '前回の伝票種類

    Private Cls_SearchInfo As CYRIBEXDataFile.NSD_SEARCH_DATA_NAME_INFO = Nothing     'ファイル検索情報
    ''' <summary>
    ''' The same -1 "not found" rule as IntCls_TableNo applies to this search item index.
    ''' </summary>
    Private IntCls_SearchInfoNo As Integer = -1  '検索した項目が何番目にあるか

    Private IntCls_FirstCtrlTop As Integer = 15   'コントロールの初期位置
    Private IntCls_OneTextVerticalSpace As Integer = 5   'コントロールの間隔(縦)
    Private IntCls_OneTexthorizontalSpace As Integer = 5   'コントロールの間隔(横)
    Private IntCls_SearchItemLineHeight As Integer = 20  'コントロールの高さ
    ''' <summary>
    ''' -1.0F marks the DAY item size as not yet set; a real width or height is never negative.
    ''' </summary>
    Private SngCls_DayWidth As Single = -1.0F 'DAY項目の幅
    Private SngCls_DayHeight As Single = -1.0F 'DAY項目の高さ

    Private StrCls_OutInfoFolder As String = Nothing  '検索した一覧がある場所

    Private BlnCls_Searching As Boolean = False '検索中フラグ
    ''' <summary>
    ''' Stopping is kept in two flags, one set from the screen and one read by the processing, so a
    ''' stop request and the work it stops are tracked separately.
    ''' </summary>
    Private BlnCls_SearchStopCheck As Boolean = False    '検索停止フラグ(画面)
    Private BlnCls_SearchStop As Boolean = False    '検索停止フラグ(処理)
    Private IntCls_OutDataIndexMax As Integer = 5 '表示するデータの最大個数

    Private BlnCls_Restart As Boolean = False  '強制リスタートフラグ
    Private BlnCls_WriteProgramIni_NotSave As Boolean = False '終了時のプログラムインフォメーションファイル更新の禁止フラグ 

    Private BlnCls_PrintCheck As Boolean = True     '印刷選択無し
    Private BlnCls_PrintStop As Boolean = False     '印刷停止

    '伝票種別ごと分ける
    Private Cls_LargeDenpyouKind() As ArrayList = Nothing



    '名称による伝票属性分け　百貨店１　必要項目　　金額が必要
    Private Cls_DNameList_Hyakaten01 As ArrayList = Nothing   '売上伝票のため

    '名称による伝票属性分け　百貨店２　簡易　　金額が必要
    Private Cls_DNameList_Hyakaten02 As ArrayList = Nothing   '売上伝票のため

    ''名称による伝票属性分け　家具(家電)　　金額が必要
    Private Cls_DNameList_Kagu As ArrayList = Nothing   '売上伝票のため

    '名称による伝票属性分け　貸金　　必要項目
    Private Cls_DNameList_Kashi As ArrayList = Nothing   '売上伝票のため

    '名称による伝票属性分け　業者　　必要項目
    Private Cls_DNameList_Gyousai As ArrayList = Nothing   '売上伝票のため


    '名称による伝票属性分け　Ｃタイプ
    Private Cls_DNameList_TypeC As ArrayList = Nothing   '返品伝票のため

    '名称による伝票属性分け　Ｅタイプ
    Private Cls_DNameList_TypeE As ArrayList = Nothing   '返品伝票のため

    '名称による伝票属性分け　スポーツ　金額が必要
    Private Cls_DNameList_Sports As ArrayList = Nothing   '売上伝票のため


    Private IntCls_DenpyouExclusiveNo As Integer = 0
    Private BlnCls_NotSetDenpyouExclusiveNo As Boolean = False

    Private BlnCls_PrintUnitOneData As Boolean = False


    '20190207
    Private Cls_DNameList_Turnaround As ArrayList = Nothing   '売上伝票のため

    '** HELP関連 **
    Private Cls_HelpLabelList As ArrayList = Nothing  'ヘルプの全ラベルコントロール
    Private Cls_HelpList() As SFrm_HelpList = Nothing  'ヘルプの全ライン情報
    Private BlnCls_HelpShow As Boolean = False  'ヘルプを表示するか

    Private IntCls_SeikyuSimeDay As Integer = 0
    Private StrCls_SeikyuYMD As String = Nothing
    ''' <summary>
    ''' Nothing assigned to a Date gives Date.MinValue (year 1), not a null. A test for "not set"
    ''' must therefore compare against that value.
    ''' </summary>
    Private DateCls_SeikyuYMD As Date = Nothing

    Private IntCls_GetGroupNo As Integer = 0

    ''' <summary>
    ''' Starts at Date.MinValue for the same reason as DateCls_SeikyuYMD.
    ''' </summary>
    Private DateCls_SeikyuSyoriDay As Date = Nothing

    ''' <summary>
    ''' All three radio selections (print kind, reprint and zero-amount printing) start at
    ''' Index_PrintNew.
    ''' </summary>
    Private IntCls_PrintKbn As CYRIBEX_PG_RadioButton_Index = CYRIBEX_PG_RadioButton_Index.Index_PrintNew   '印刷種別
    Private IntCls_ReNewCheck As CYRIBEX_PG_RadioButton_Index = CYRIBEX_PG_RadioButton_Index.Index_PrintNew '前回分も印刷選択

    Private IntCls_SeikyuZero As CYRIBEX_PG_RadioButton_Index = CYRIBEX_PG_RadioButton_Index.Index_PrintNew '請求額が０円のデータも印刷


    '請求書ヘッダー項目
    Private IntCls_SeikyuCustomerHeaderKind As CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown

    ''' <summary>
    ''' System.Timers.Timer raises Elapsed on a thread-pool thread unless SynchronizingObject is
    ''' set. A handler that touches controls must then marshal back to the form's thread.
    ''' </summary>
    Private Cls_ServerTimer As System.Timers.Timer = Nothing

    ''' <summary>
    ''' InitializeComponent creates and places the designer controls, so no control may be used
    ''' before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
