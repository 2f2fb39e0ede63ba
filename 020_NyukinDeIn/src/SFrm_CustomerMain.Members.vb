Imports CYRIBEXClass.NSD_ControlToBuffer_Info
Imports CYRIBEXDataFile.NSD_DataFileInfo
Imports CYRIBEXInputCommon
Imports CYRIBEXSystemTable
Imports CYRIBEXSystemTableWrite
Imports CYRIBEXTabPageManager
Imports CYRIBEXTextBox
Imports CYRIBEXDataFile
Imports CYRIBEXSearchDataInfo
Imports CYRIBEX_DenpyoDataInfo
Imports CYRIBEX_PG_CtrlTableInfo
Imports CYRIBEX_PG_CtrlInfo

Partial Public Class SFrm_CustomerMain
    Inherits System.Windows.Forms.Form

#Region "クラス変数定義"
    ''' <summary>
    ''' 初期状態命令定数(チェック実行)
    ''' </summary>
    ''' <remarks></remarks>
    Dim CstIntCls_ConditionsCheck As Integer = 1

    ''' <summary>
    ''' 初期状態命令定数(チェック実行しない)
    ''' </summary>
    ''' <remarks></remarks>
    Dim CstIntCls_ConditionsNotRun As Integer = 2

    ''' <summary>
    ''' Unlike Cls_MainCtrlInfo, this starts with a value, Table_CustomerCommonInfo, so it is never
    ''' unset.
    ''' </summary>
    Dim IntPrv_MainCtrlInfoNo As CYRIBEX_PG_CtrlTableInfo = CYRIBEX_PG_CtrlTableInfo.Table_CustomerCommonInfo

#End Region

#Region "コントロール関連情報"

#End Region

    ''' <summary>
    ''' Starts at -1 rather than 0, so it never matches the first element of a zero-based list until
    ''' an index is set.
    ''' </summary>
    Dim IntCls_SearchInfoNo As Integer = -1

#Region "データ展開モード関連"
    ''' <summary>
    ''' 読込データID数
    ''' </summary>
    ''' <remarks></remarks>
    Dim Int32Cls_ReadDataID_MaxCount As Integer = 0

    ''' <summary>
    ''' データ表示をする表示番号変更時に設定が変更されたデータ表示をするかを表すフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Dim BlnCls_NUD_DispData_ValueChanged_Flag As Boolean = False
#End Region

    '改訂Ver.Ａ0002

#Region "テーブルデータ関連情報"
    ''' <summary>
    ''' 自メインテーブルNo.
    ''' </summary>
    ''' <remarks></remarks>
    Dim IntCls_MainTableNo As CYRIBEXSystemTable.TableNo = TableNo.Tbl_Unknown

    ''' <summary>
    ''' 編集済テーブルのNo.（ChangeInMainTable_LinkageTable呼出時に作成される）
    ''' </summary>
    ''' <remarks></remarks>
    Dim IntCls_DataStyleNo As Integer = 0

    ''' <summary>
    ''' コントロールから取得する特殊なインデックス用情報
    ''' </summary>
    ''' <remarks></remarks>
    Dim Cls_SpeciallyIndexInfo As New CYRIBEX_CONTROL_SPECIALLY_INDEX_INFO

    '閲覧モード関連
    Dim IntCls_DispDataNo As Integer = -1   'データ表示をする表示番号
#End Region


#Region "起動引数関連"
    ''' <summary>
    ''' 伝票起動フラグ（実行時初回のみ値を変更）
    ''' </summary>
    ''' <remarks></remarks>
    Dim BlnCls_CallDenpyouInput As Boolean = False

    ''' <summary>
    ''' 実行引数確認時から最初の画面ロード時にデータクリア関数を行うかを決定するフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Dim BlnCls_CheckRun_ClearData As Boolean = False    '初期値はFalse

    ''' <summary>
    ''' プログラム起動フラグ（一度目起動時はFalse、二度目以降はTrue）
    ''' </summary>
    ''' <remarks></remarks>
    Dim BlnCls_Restart As Boolean = False       'プログラム起動フラグ

    ''' <summary>
    ''' プログラムini保存有無フラグ(前回データ保存時に保存無し)
    ''' </summary>
    ''' <remarks></remarks>
    Dim BlnCls_WriteProgramIni_NotSave As Boolean = False       'プログラムini保存有無フラグ

    ''' <summary>
    ''' Form1_FormClosing実行フラグ case:実行済み=true
    ''' </summary>
    ''' <remarks></remarks>
    Dim BlnCls_Form1_FormClosing As Boolean = False             'Form1_FormClosing実行フラグ case:実行済み=true

    ''' <summary>
    ''' 起動画面フラグ
    ''' </summary>
    ''' <remarks></remarks>
    Dim BlnCls_Start As Boolean = False

    ''' <summary>
    ''' 前入力初期データ登録済みフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Dim BlnCls_SetInitData As Boolean = False
#End Region

#Region "顧客台帳共通表示情報"
    '初期画面データ情報(改訂Ver.Ａ0001)
    '改訂Ver.Ａ0002
#End Region

    ''' <summary>
    ''' In VB the field initializers above run before this body, so every field already has its
    ''' default when InitializeComponent creates the controls. No control can be used before this
    ''' call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Dispose still runs if releasing the components throws,
        ' so the form's own handle is never left unreleased.
        Try
            ' When disposing is False the call comes from the finalizer, and other managed objects
            ' must not be touched. components is Nothing when the designer added no container
            ' components.
            If disposing AndAlso components IsNot Nothing Then
                ' The owned components are released before the base form, while they can still
                ' reach the form.
                components.Dispose()
            End If
        Finally
            ' Runs on both the disposing path and the finalizer path.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。

End Class
