''' <summary>
''' 日計管理クラス
''' </summary>
''' <remarks></remarks>
Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form
    '********************************************************************************
    '*クラス名　　　 　：　Main
    '*クラス内容　 　　：　各ボタンクリックによるメインの処理
    '*作　成　日　時　 ：　2010.08.20
    '*********************************************************************************

    'Windows フォーム デザイナーで必要です。

#Region "変数定義"

    '日計共通
    ''' <summary>
    ''' 条件チェック(True/False)(コントロール使用不能)
    ''' </summary>
    ''' <remarks></remarks>
    Private CstIntCls_ConditionsCheck As Integer = 1

    ''' <summary>
    ''' 条件チェックNotRun(True/False)(コントロール使用可能)
    ''' </summary>
    ''' <remarks></remarks>
    Private CstIntCls_ConditionsNotRun As Integer = 2

    ''' <summary>
    ''' 開始(True/False)
    ''' </summary>
    ''' <remarks></remarks>
    Private BlnCls_Start As Boolean = False

    ''' <summary>
    ''' バーコード検索実行(True/False)
    ''' </summary>
    ''' <remarks></remarks>
    Private BlnCls_ReadDispData As Boolean = False

    ''' <summary>
    ''' 新規(True/False)
    ''' </summary>
    ''' <remarks></remarks>
    Private BlnCls_NewClick As Boolean = False

    ''' <summary>
    ''' 新規MsgSkip(True/False)　※②
    ''' </summary>
    ''' <remarks></remarks>
    Private BlnCls_NewMessageSkip As Boolean = False

    ''' <summary>
    ''' クリアしない表示伝票番号(True/False)
    ''' </summary>
    ''' <remarks></remarks>
    Private BlnCls_NotClearDispDataNo As Boolean = False

    ''' <summary>
    ''' 現在の伝票検索スタイル　※②
    ''' </summary>
    ''' <remarks></remarks>
    Private IntCls_DenpyouSaikenStyle As CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE = CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage

    ''' <summary>
    ''' 現在の伝票個別名　※②
    ''' </summary>
    ''' <remarks></remarks>
    Private IntCls_DenpyouKind As CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO = CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Unknown

    ''' <summary>
    ''' 印刷を行う時の開始ページ番号
    ''' </summary>
    ''' <remarks></remarks>
    Private IntCls_PrintPageNo As Integer = 0

    ''' <summary>
    ''' 印刷を行う時の終了ページ番号
    ''' </summary>
    ''' <remarks></remarks>
    Private IntCls_PrintEndPageNo As Integer = 0

    ''' <summary>
    ''' 現在(今設定)されている設定ファイルのデータ
    ''' </summary>
    ''' <remarks></remarks>
    Private Cls_NowSettingInfo As New CYRIBEX_DenpyoDataInfo.NSD_DenpyouSettingFileInfo

    ''' <summary>
    ''' 設定ファイルコンボボックスが変更されたか？
    ''' </summary>
    ''' <remarks></remarks>
    Private BlnCls_Cmb_SettingFile_SelectedIndexChanged As Boolean = False

    ''' <summary>
    ''' 検索Keyが分解されているか?(True/False)
    ''' </summary>
    ''' <remarks></remarks>
    Private BlnCls_SearchKeyListClear As Boolean = False

    ''' <summary>
    ''' 読み取ったデータIDを保存する
    ''' </summary>
    ''' <remarks></remarks>
    Private IntCls64_ReadDataID As Int64 = 0

    ''' <summary>
    ''' データの変化に関する変更回数(再検索)
    ''' </summary>
    ''' <remarks></remarks>
    Private Int32Cls_ChangeCount As Int32 = 0

    ''' <summary>リスタート(True/False)</summary>
    Private BlnCls_Restart As Boolean = False

    ''' <summary>取り込み時の得意先情報ヘルプを設定する(True/False)</summary>
    Private BlnCls_SetCustomerHelpList As Boolean = False

    ''' <summary>
    ''' NUD_DispData_ValueChangedのフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private BlnCls_NUD_DispData_ValueChanged_Flag As Boolean = False

    ''' <summary>
    ''' 表示データ番号を保存
    ''' </summary>
    ''' <remarks></remarks>
    Private IntCls_DispDataNo As Integer = -1

    ''' <summary>
    ''' データ表示番号
    ''' </summary>
    ''' <remarks></remarks>
    Private IntCls_SearchInfoNo As Integer = -1

    ''' <summary>
    ''' 検索情報をもとにデータを表示する(True/False)
    ''' </summary>
    ''' <remarks></remarks>
    Private BlnCls_Disp_SearchData As Boolean = False

    ''' <summary>
    ''' データクリア判断用
    ''' </summary>
    ''' <remarks></remarks>
    Private BlnCls_CheckRun_ClearData As Boolean = False

    ''' <summary>
    ''' 2011/09/16 取り込みで読み取りしたデータを再検索でスキップする為のスイッチ
    ''' (再検索表示中(True/False))
    ''' </summary>
    ''' <remarks></remarks>
    Private BlnCls_Skip_CheckNewDataUseReadData As Boolean = False

    ''' <summary>
    ''' NoInputのTextBoxの位置
    ''' </summary>
    ''' <remarks></remarks>
    Private IntCls_TextIndex_NoInput As Integer = 0

    ''' <summary>
    ''' Tコード入力TextBoxの位置
    ''' </summary>
    ''' <remarks></remarks>
    Private IntCls_TextIndex_TCodeInput As Integer = 1

    ''' <summary>
    ''' スキップ
    ''' </summary>
    ''' <remarks>JCodeの処理後の日付入力を行う</remarks>
    Private BlnCls_Skip_TextBox_PreviewKeyDown As Boolean = False

    ''' <summary>
    ''' WriteProgramIni_NotSaveの処理をスキップする(True/False)
    ''' </summary>
    ''' <remarks></remarks>
    Private BlnCls_WriteProgramIni_NotSave As Boolean = False

    ''' <summary>
    ''' Form1_FormClosing
    ''' </summary>
    ''' <remarks></remarks>
    Private BlnCls_Form1_FormClosing As Boolean = False

    ''' <summary>得意先ID(前回検索情報)</summary>
    Private Int64Prv_CustomerID As Int64 = 0

    ''' <summary>商品ID(前回検索情報)</summary>
    Private Int64Prv_GoodsID As Int64 = 0

    ''' <summary>最大明細数(再検索処理時のわたる部分)</summary>
    ''' <remarks></remarks>
    Private IntCls_MaxMeisaiCount As Integer = 0

    ''' <summary>家具営業所ベースコードのテキストボックス位置</summary>
    Private IntCls_Kagu_CodeTextBox_Index As Integer = -1

    ''' <summary>家具営業所名称のテキストボックス位置</summary>
    Private IntCls_Kagu_NameTextBox_Index As Integer = -1

    ''' <summary>現在の得意先読み込みデータID(定義情報)</summary>
    Private Int64Cls_CustomerReadDataID As Int64 = 0

    ''' <summary>編集ロック(True/False)</summary>
    Private BlnCls_EditLock As Boolean = False

    ''' <summary>編集ロック状態</summary>
    Private BlnCls_ReadEditLock As Boolean = False

    ''' <summary>伝票個別番号</summary>
    Private IntCls_DenpyouExclusiveNo As Integer = 0

    ''' <summary>伝票個別番号がセットされているか？(True/False)</summary>
    Private BlnCls_NotSetDenpyouExclusiveNo As Boolean = False

    ''' <summary>コントロール情報</summary>
    Private Cls_ControlInfo As New CYRIBEXClass.NSD_ControlInfo

    ''' <summary>データ内容注意メッセージを出力しない</summary>
    Private BlnCls_Skip_Msg_NUD_DispData_ValueChanged As Boolean = False

    ''' <summary>テキストボックスチャンジが実行されたか(True/False)</summary>
    Private BlnCls_Not_TextChanged As Boolean = False

    ''' <summary>貸方 ケース数(テキストボックスIndex)</summary>
    Dim IntCls_CIndex_Kashi_Txt_CaseSuu As Integer = -1
    ''' <summary>貸方 ケース数(コード)</summary>
    Dim StrCls_CIndex_Kashi_Txt_CaseSuu As String = ""

    ''' <summary>貸方 ボール数(テキストボックスIndex)</summary>
    Dim IntCls_CIndex_Kashi_Txt_BallSuu As Integer = -1
    ''' <summary>貸方 ボール数(コード)</summary>
    Dim StrCls_CIndex_Kashi_Txt_BallSuu As String = ""

    ''' <summary>貸方 バラ数(テキストボックスIndex)</summary>
    Dim IntCls_CIndex_Kashi_Txt_BaraSuu As Integer = -1
    ''' <summary>貸方 バラ数(コード)</summary>
    Dim StrCls_CIndex_Kashi_Txt_BaraSuu As String = ""

    ''' <summary>貸方 摘要２(テキストボックスIndex)</summary>
    Dim IntCls_CIndex_Kashi_Txt_Contents2 As Integer = -1
    ''' <summary>貸方 摘要２(コード)</summary>
    Dim StrCls_CIndex_Kashi_Txt_Contents2 As String = ""

    ''' <summary>貸方 単価(テキストボックスIndex)</summary>
    Dim IntCls_CIndex_Kashi_Txt_NoTaxTanka As Integer = -1
    ''' <summary>貸方 単価(コード)</summary>
    Dim StrCls_CIndex_Kashi_Txt_NoTaxTanka As String = ""

    ''' <summary>貸方 金額(テキストボックスIndex)</summary>
    Dim IntCls_CIndex_Kashi_Txt_NoTaxKin As Integer = -1
    ''' <summary>貸方 金額(コード)</summary>
    Dim StrCls_CIndex_Kashi_Txt_NoTaxKin As String = ""

    ''' <summary>貸方 売価単価(テキストボックスIndex)</summary>
    Dim IntCls_CIndex_Kashi_Txt_BaikaTanka As Integer = -1
    ''' <summary>貸方 売価単価(コード)</summary>
    Dim StrCls_CIndex_Kashi_Txt_BaikaTanka As String = ""

    ''' <summary>貸方 売価金額(テキストボックスIndex)</summary>
    Dim IntCls_CIndex_Kashi_Txt_BaikaKin As Integer = -1
    ''' <summary>貸方 売価金額(コード)</summary>
    Dim StrCls_CIndex_Kashi_Txt_BaikaKin As String = ""

    ''' <summary>データ登録終了フラグ</summary>
    Private BlnCls_WriteDataExit As Boolean = False

    ''' <summary>テキストチェンジキャンセル</summary>
    Private IntCls_TextChanged_Skip As NSD_PG_TextChanged_Skip_No = NSD_PG_TextChanged_Skip_No.Type_Nothing

    ''' <summary>画面上端位置</summary>
    Private Form_Top As Integer = 0

    ''' <summary>画面左端位置</summary>
    Private Form_Left As Integer = 0

    ''' <summary>画面高さ</summary>
    Private Form_Height As Integer = 0

    ''' <summary>画面幅</summary>
    Private Form_Width As Integer = 0

    ''' <summary>現在の画面上端位置</summary>
    Private Form_Before_Top As Integer = 0

    ''' <summary>現在の画面左端位置</summary>
    Private Form_Before_Left As Integer = 0

    ''' <summary>現在の画面高さ</summary>
    Private Form_Before_Height As Integer = 0

    ''' <summary>現在の画面幅</summary>
    Private Form_Before_Width As Integer = 0

#End Region

    ''' <summary>
    ''' The fields above are initialised before this body runs. Only Cls_NowSettingInfo and
    ''' Cls_ControlInfo are created with New at construction; every other reference field, including
    ''' the arrays, starts as Nothing. Code that reads them must allow for Nothing until they are
    ''' assigned. The integer indexes that start at -1 (display data number, search info number,
    ''' furniture text box positions, credit text box indexes) use -1 to mean not yet set, so check
    ''' for it before using them as array indexes.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' Tells the debugger to treat this method as non-user code, so with Just My Code enabled it is
    ''' stepped over and its breakpoints are not hit.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The cleanup is split into Try and Finally so a failure while releasing components still
        ' reaches the base class cleanup below.
        Try
            ' The disposing flag is True only on an explicit Dispose call, such as closing the
            ' form or a Using block. It is False when the call comes from a finalizer, and then
            ' other managed objects may already have been finalized and must not be touched.
            ' AndAlso also skips the call when no designer component was ever created, because
            ' components stays Nothing in that case.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposes every component the designer registered in this container in one call.
                ' Anything this class creates itself, such as the server monitoring timer or the
                ' combo button bitmap held in fields, is not released here unless it was added to
                ' components.
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base Form always releases its window handle and child
            ' controls, even when disposing the designer components throws. Do not move it out of
            ' the Finally block or ahead of the component cleanup; the base call must come last,
            ' after this class has released what it owns.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
