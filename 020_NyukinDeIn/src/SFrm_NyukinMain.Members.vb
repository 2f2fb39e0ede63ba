' Holds the per-instance state of a Windows Forms form: integer settings, Boolean flags, index and
' counter values, a settings-information object, and the saved top, left, height and width of the
' current and previous window. Every field gets its starting value when an instance is created.
' The constructor builds the designer controls. Dispose releases the designer's component
' container and then the base form.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Drawing2D
Imports NSDyn
Imports NSDyn.ClsProgramInfo
Imports NSDyn.ClsSystemMain
Imports NSDyn.ClsGridSet
Imports NSDyn.ClsNet
Imports NSDyn.ClsOS
Imports NSDyn.ClsComboBoxAdd
Imports NSDyn.ClsFocus
Imports NSDyn.ClsColor
Imports NSDyn.ClsNSDEnCode
Imports ComNum = NSDyn.ClsSystemMain.ComNum
Imports GalvoDex
Imports NSD_PG_CtrlInfo

Partial Public Class SFrm_NyukinMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are declared with Dim, not Const, so they are ordinary per-instance fields that code
    ''' can reassign. They start as two distinct values, 1 and 2.
    ''' </summary>
    Dim CstIntCls_ConditionsCheck As Integer = 1
    Dim CstIntCls_ConditionsNotRun As Integer = 2

    '********************************************************************************
    '*機能：フォームロード時処理
    '*
    '*機能説明：入金伝票入力のメインフォームを開く時の設定をする。
    '********************************************************************************
    Dim BlnCls_Start As Boolean = False

    '********************************************************************************
    '*機能：新しいデータで開始する
    '********************************************************************************
    Dim BlnCls_NewClick As Boolean = False

    '********************************************************************************
    '*機能：新しいデータになったメッセージを表示しない
    '********************************************************************************
    Dim BlnCls_NewMessageSkip As Boolean = False

    '********************************************************************************
    '*機能：データ開始前に表示データを残しておくかの判断フラグ
    '********************************************************************************
    Dim BlnCls_NotClearDispDataNo As Boolean = False

    '******************************************************************************
    '* 機能：使用するファイルのクラス
    '******************************************************************************

    '******************************************************************************
    '* 機能：再建の種類
    '* 
    '* 機能説明 : パラメータを開いた時に設定されている
    '******************************************************************************
    Dim IntCls_DenpyouSaikenStyle As NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin

    ''' <summary>
    ''' Starts at 1 for every new form instance. Any other value exists only after code assigns it.
    ''' </summary>
    Dim IntCls_DenpyouKind As Integer = 1       'パラメータの実行種別により処理を変える場合に利用する

    '******************************************************************************
    '* 機能：入力の処理をまとめているコモンクラス
    '******************************************************************************

    '伝票画面の開始ページと、設定されている終了ページ
    Dim IntCls_PrintPageNo As Integer = 0           '開始ページ（印刷範囲で設定されている開始ページ）
    ''' <summary>
    ''' Both the start and end page numbers begin at 0 until a print range is assigned.
    ''' </summary>
    Dim IntCls_PrintEndPageNo As Integer = 0        '終了ページ（印刷範囲で設定されている終了ページ）

    ''' <summary>
    ''' The New initializer creates this object during construction, before InitializeComponent
    ''' runs. Code in the form can therefore read it without first checking for Nothing.
    ''' </summary>
    Dim Cls_NowSettingInfo As New NSD_DenpyoDataInfo.NSD_DenpyouSettingFileInfo

    ''' <summary>
    ''' Starts False, so selection changes in the parameter combo box count as user-driven until
    ''' code sets the flag.
    ''' </summary>
    Dim BlnCls_Cmb_SettingFile_SelectedIndexChanged As Boolean = False      '入力パラメータが設定されているコンボボックスのインデックスが
    'プログラムより変更された時にTrue

    Dim BlnCls_SearchKeyListClear As Boolean = False

    ''' <summary>
    ''' Declared as Long (64-bit), even though its name suggests a 64-bit integer. It starts at 0
    ''' before any data ID is assigned.
    ''' </summary>
    Dim IntCls64_ReadDataID As Long = 0                      'データを読み込む時に設定するデータID

    '明細

    '入金系で明細のデータテーブルのデータMDにに書き込む場合伝票番号単位で番号を割りあてるためテーブルを参照するテーブル名称が必要となる
    '　この名称をフォーム内で保持し作成時と読込時に設定する

    Dim Int32Cls_ChangeCount As Integer = 0

    ''' <summary>
    ''' Starts False for each new instance.
    ''' </summary>
    Dim BlnCls_Restart As Boolean = False

    '******************************************************************************
    '* 機能：表示しているヘルプ画面を保持する配列
    '******************************************************************************

    '******************************************************************************
    '* 機能：リターンして開かれた他フォームの解放処理を行うクラス（ReturnToOrigenのOtherForm解放処理から渡されたインスタンス）
    '******************************************************************************

    '******************************************************************************
    '* 機能：マルチデータを設定するとき、コントロールのvalueを複数実行したときに
    '* 　　　管轄すのデータを取得する処理を実行しないために利用する
    '*       「NewClickRunTestMultiDataInfoString」の時に利用している
    '******************************************************************************
    Dim BlnCls_NUD_DispData_ValueChanged_Flag As Boolean = False

    '表示伝票
    Dim IntCls_DispDataNo As Integer = -1


    '******************************************************************************
    '* 機能：検索条件の入力を行うテキストボックス配列
    '******************************************************************************

    '検索情報を設定するクラス
    '　Cls_FileInfo.NowSearchNoの情報をしてする
    ''' <summary>
    ''' -1 lies outside every array index, so it cannot be confused with a real search entry
    ''' number.
    ''' </summary>
    Dim IntCls_SearchInfoNo As Integer = -1

    'サーチーキーの値を設定するクラス

    '各コントロールに設定されている検索対象フィールド情報を設定するクラス

    Dim BlnCls_CheckRun_ClearData As Boolean = False

    ''' <summary>
    ''' Starts False, like the other Boolean flags in this class. Nothing is skipped until code sets
    ''' it to True.
    ''' </summary>
    Dim BlnCls_Skip_CheckNewDataUseReadData As Boolean = False

    '入力のないテキストボックスのインデックスを取得
    Dim IntCls_TextIndex_NoInput As Integer = 0

    '******************************************************************************
    '* 機能：終了処理するとき、終了時の画面サイズ情報をプログラムiniに書き込まない
    '******************************************************************************
    Dim BlnCls_WriteProgramIni_NotSave As Boolean = False

    '******************************************************************************
    '* 機能：テキストボックスのPreviewKeyDownの戻り値にTrue or Falseを加えたフラグ
    '*       テキストボックスごとに必要な時にのみ使う仕様にするためInputCommon不使用
    '*       ※ON&OFF式
    '* 
    '* 機能説明 :
    '*       テキストボックスごとに使い方が変わる場合使用する(json,jpがある)
    '******************************************************************************
    Dim BlnCls_Skip_TextBox_PreviewKeyDown As Boolean = False

    '******************************************************************************
    '* 機能：フォームが閉じるときにこの画面を閉じていいかどうかを
    '*       判断するフラグ　戻るボタン,EscapeでフォームのCloseを行う際の
    '*       フィルタリングで利用している
    '******************************************************************************
    Dim BlnCls_Form1_FormClosing As Boolean = False
    '******************************************************************************
    '* 機能：既定の背景色を覚えておくための配列
    '******************************************************************************
    '******************************************************************************
    '* 機能：行数を格納するフィールド
    '******************************************************************************
    Dim IntCls_MaxMeisaiCount As Integer = 6

    '******************************************************************************
    '* 機能：明細を管理するクラス
    '******************************************************************************

    '******************************************************************************
    '* 機能：再建情報を保持するクラス
    '******************************************************************************

    '入力確認ロック
    Dim BlnCls_EditLock As Boolean = False

    '読込確認ロック 
    Dim BlnCls_ReadEditLock As Boolean = False


    '現在のフォームのtop,left
    Dim Form_Top As Integer = 0
    ''' <summary>
    ''' All four values for the current window start at 0. They carry no real position or size until
    ''' code assigns them.
    ''' </summary>
    Dim Form_Left As Integer = 0
    Dim Form_Height As Integer = 0
    Dim Form_Width As Integer = 0
    '前のフォームのtop,left
    Dim Form_Before_Top As Integer = 0
    ''' <summary>
    ''' The values for the previous window also start at 0. They stay at 0 until code assigns them.
    ''' </summary>
    Dim Form_Before_Left As Integer = 0
    Dim Form_Before_Height As Integer = 0
    Dim Form_Before_Width As Integer = 0

    ''' <summary>
    ''' In Visual Basic, the field initializers above run after the base Form constructor and before
    ''' InitializeComponent. The flags and objects therefore already hold their defaults while the
    ''' designer builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' This attribute tells the debugger to step over the method, the same way it treats
    ''' designer-generated code.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the components throws. The window
        ' handle is then still released.
        Try
            ' disposing is False when the call comes from the finalizer, and managed objects must
            ' not be touched then. AndAlso also skips the call when components is Nothing, which
            ' happens when the designer created no components.
            If disposing AndAlso components IsNot Nothing Then
                ' This disposes every component the designer registered in the container, such as
                ' timers or tooltips.
                components.Dispose()
            End If
        Finally
            ' The base Form releases its own resources, including the window handle and its child
            ' controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
