' Holds the state fields shared across this partial form class, plus its constructor and disposal;
' the field initialisers run before InitializeComponent, so designer-created controls and any
' handlers they fire can already read these values.
Imports System.Data.OleDb   ' Accessアクセス用
Imports System.Math         ' 算術演算

Imports NSDBase.NSD_Base     ' 共通
Imports NSDDataFile.NSD_DataFile
Imports NSDClass.NSD_ControlToBuffer_Info
Imports NSDClass.NSD_PG_CtrlInfo
Imports NSD_DenpyoDataInfo
Imports NSDSystemTable.NSD_SystemTable
Imports NSDSearchDataInfo.NSD_SearchDataInfo
Imports NSDClass.NSD_ControlStateInfo
Imports NSDClass.NSD_ControlFKeyInfo

Imports GalteDor.GalteDor_Base
Imports System.Runtime.Remoting

Partial Public Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。

    Private CstIntCls_ConditionsCheck As Integer = 1                ' 検索条件エラーフラグ値（定数）
    ''' <summary>
    ''' The two flag values differ so that a result can tell an ordinary search-condition error (1)
    ''' apart from one that prevents the search from running (2).
    ''' </summary>
    Private CstIntCls_ConditionsNotRun As Integer = 2               ' 検索条件エラーにより実行できないフラグ値（定数）

    Private IntPrv_MainCtrlInfoNo As NSD_PG_CtrlTableInfo = NSD_PG_CtrlTableInfo.Table_GoodsCommonInfo  ' メインコントロールNo.

    ''' <summary>
    ''' Starts at -1, a value no zero-based index can take.
    ''' </summary>
    Private IntCls_SearchInfoNo As Integer = -1                     ' 情報クラスの何番目
    Private Int32Cls_ReadDataID_MaxCount As Integer = 0             ' Int64Cls_ReadDataIDの最大数

    Private BlnCls_NUD_DispData_ValueChanged_Flag As Boolean = False    ' 表示データ変更処理中

    Private IntCls_MainTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown  ' メインテーブルNo.
    Private IntCls_DataStyleNo As Integer = 0                       ' 共通変更フラグ項目（登録モードの時、0は追加登録）

    Private Cls_SpeciallyIndexInfo As New NSD_CONTROL_SPECIALLY_INDEX_INFO  ' 特殊な添え字情報
    Private IntCls_DispDataNo As Integer = -1                       ' 現在表示中のデータ番号（番号についてはプログラムによって異なる場合が有る）

    Private BlnCls_CallDenpyouInput As Boolean = False              ' 他のフォームから呼ばれた
    Private BlnCls_CheckRun_ClearData As Boolean = False            ' チェック動作中にデータがクリアされたフラグ

    Private BlnCls_Restart As Boolean = False                       ' 再始動
    Private BlnCls_WriteProgramIni_NotSave As Boolean = False       ' プログラム設定情報を書き込む必要が無い場合True
    Private BlnCls_Form1_FormClosing As Boolean = False             ' メインフォーム終了

    Private BlnCls_Start As Boolean = False                         ' 起動中を示すフラグ

    Private BlnCls_SetInitData As Boolean = False

    ''' <summary>
    ''' In VB the bound 4 gives five elements, indices 0 to 4, all False at creation; the next array
    ''' has the same shape.
    ''' </summary>
    Private BlnCls_Found_GenTanka(4) As Boolean                     ' 現単価が見つかった
    Private BlnCls_Found_Tanka(4) As Boolean                        ' 単価が見つかった

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose runs even when disposing the component container
        ' throws.
        Try
            ' components is Nothing when the designer created no container-owned components, and
            ' it is released only on an explicit Dispose, not during finalisation.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
