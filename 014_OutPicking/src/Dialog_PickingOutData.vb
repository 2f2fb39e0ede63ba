' A dialog that shows a caller-supplied table of strings, a title row and a two-dimensional data
' array, in a read-only grid, then sizes each column to its content. The caller sets TitleData,
' OutData and Ornament before showing it, and the first Activated event builds the grid through
' OutSearchData. While rows are added, grid drawing is suspended through BeginCtrlUpdate. A 500 ms
' System.Timers.Timer raises Elapsed on a pool thread, which hands SetDGVDataRefresh to the UI
' thread to end and restart that suspension. Load restores the window size from an ini string of
' the form width,height,maximized, and FormClosed writes it back and disposes the timer.
Option Explicit On

Public Class Dialog_PickingOutData

#Region "プライベート変数宣言"
    '=========================================================================================
    '   プライベート変数宣言
    '=========================================================================================
    Private Shared Cls_ControlInfo As NSDClass.NSD_ControlInfo = Nothing  'クラス宣言(Nothingセット)
    ''' <summary>
    ''' True while BeginCtrlUpdate is in effect on DGV_Data, so that EndCtrlUpdate is paired with
    ''' exactly one begin. OutSearchData, CtrlTimer_Tick and SetDGVDataRefresh all test it. It is
    ''' Shared, so one flag serves every instance of the dialog.
    ''' </summary>
    Private Shared BlnCls_DGV_Data_BeginUpdate As Boolean = False
    Private ClsPrv_FileInfo As NSDDataFile.NSD_DataFileInfo = Nothing       'ファイル情報
    Private IntCls_UsedTableNo() As NSDSystemTable.TableNo = Nothing        '使用テーブルの種類
    Private IntCls_TableIndexNo() As Integer = Nothing                      '使用テーブルのインデックス番号
    Private IntCls_MainTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown   'メインテーブルのテーブルナンバー
    Private BlnCls_HeaderOnly As Boolean = False                            'True時ヘッダーレコードのみ
    Private Cls_OutPattenListItem As NSDClass.NSD_OutPatternInfo.NSD_OutPattern_ListItem = Nothing   '出力パターンListitem
    Private Cls_Item() As NSDSystemTable.NSDOut_ItemName = Nothing          '（出力用）項目情報(マスタ項目)
    Private Cls_KeysList As ArrayList = Nothing                             '検索キーテーブル
    Private IntCls_MaxDataCount As Integer = 0                                '一度に検出するレコードの件数
    Private IntCls_MaxPageCount As Integer = 0                              '表示する最大ページ数
    Private IntCls_DataStyleNo As Integer = 0                               '出力データの種類(ex 帳票・納品書など）
    ''' <summary>
    ''' Guards the Activated handler so the grid is built on the first activation only.
    ''' </summary>
    Private BlnCls_Start As Boolean = False
    Private BlnCls_Stop As Boolean = False                                  '中止
    Private SngCls_CWidth() As Single                                       'グリッドの横幅
    Private BlnCls_NUD_PageNo_StartFlas As Boolean = False                  'データ検出直後False
    ''' <summary>
    ''' Created once by SetTimer and left disabled except while OutSearchData fills the grid.
    ''' FormClosed removes its handler and disposes it.
    ''' </summary>
    Private Cls_ServerTimer As System.Timers.Timer = Nothing                'サーバーコントロール用タイマー
    Private IntCls_CustomerGroupNo As Integer = -1                          '得意先カスタマグループ番号
    Private IntCls_DenpyouWriteStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE = NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_Unknown 'グリッド出力時の出力形式（文字列形式）
    Private IntCls_SearchKeySkipList() As Integer                           '検索キースキップ情報
    Private IntCls_OutExcel_Ornament As ClsSystemMain.NSD_EXCEL_ORNAMENT_STYLE = ClsSystemMain.NSD_EXCEL_ORNAMENT_STYLE.Style_Nothing   'Excel罫線

    ''' <summary>
    ''' Its length sets the number of grid columns, one column per title.
    ''' </summary>
    Private StrCls_TitleData() As String = Nothing
    ''' <summary>
    ''' Indexed (row, column). The second dimension should have as many entries as TitleData,
    ''' because each grid row receives one cell per OutData column.
    ''' </summary>
    Private StrCls_OutData(,) As String = Nothing

    ''' <summary>
    ''' 列名データプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TitleData() As String()
        Get
            Return StrCls_TitleData
        End Get
        Set(ByVal value As String())
            StrCls_TitleData = value
        End Set
    End Property

    Public Property OutData() As String(,)
        Get
            Return StrCls_OutData
        End Get
        Set(ByVal value As String(,))
            StrCls_OutData = value
        End Set
    End Property

    ''' <summary>
    ''' With Style_Print, the cells of the last data row and the last column are shaded gray in the
    ''' grid. Style_Nothing leaves them unshaded.
    ''' </summary>
    Public Property Ornament() As ClsSystemMain.NSD_EXCEL_ORNAMENT_STYLE
        Get
            Return IntCls_OutExcel_Ornament
        End Get
        Set(ByVal value As ClsSystemMain.NSD_EXCEL_ORNAMENT_STYLE)
            IntCls_OutExcel_Ornament = value
        End Set
    End Property

    ''' <summary>
    ''' ファイル情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property FileInfo() As NSDDataFile.NSD_DataFileInfo
        Get
            Return ClsPrv_FileInfo
        End Get
        Set(ByVal value As NSDDataFile.NSD_DataFileInfo)
            ClsPrv_FileInfo = value
        End Set
    End Property

    ''' <summary>
    ''' 出力データの種類
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DataStyleNo() As Integer
        Get
            Return IntCls_DataStyleNo
        End Get
        Set(ByVal value As Integer)
            IntCls_DataStyleNo = value
        End Set
    End Property

    ''' <summary>
    ''' 出力パターンListitem
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ListItem() As NSDClass.NSD_OutPatternInfo.NSD_OutPattern_ListItem
        Get
            Return Cls_OutPattenListItem
        End Get
        Set(ByVal value As NSDClass.NSD_OutPatternInfo.NSD_OutPattern_ListItem)
            Cls_OutPattenListItem = value
        End Set
    End Property

    ''' <summary>
    ''' 検索キーテーブル
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property KeysList() As ArrayList
        Get
            Return Cls_KeysList
        End Get
        Set(ByVal value As ArrayList)
            Cls_KeysList = value
        End Set
    End Property

    ''' <summary>
    ''' 一度に検出するレコードの件数
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MaxDataCount() As Integer
        Get
            Return IntCls_MaxDataCount
        End Get
        Set(ByVal value As Integer)
            IntCls_MaxDataCount = value
        End Set
    End Property


    ''' <summary>
    ''' 得意先カスタマグループ番号
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CustomerGroupNo() As Integer
        Get
            Return IntCls_CustomerGroupNo
        End Get
        Set(ByVal value As Integer)
            IntCls_CustomerGroupNo = value
        End Set
    End Property

    ''' <summary>
    ''' グリッド出力時の出力形式
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DenpyouWriteStyle() As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE
        Get
            Return IntCls_DenpyouWriteStyle
        End Get
        Set(ByVal value As NSD_DenpyoDataInfo.NSD_DENPYOU_WRITE_DATA_STYLE)
            IntCls_DenpyouWriteStyle = value
        End Set
    End Property


    ''' <summary>
    ''' スキップキー情報
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum NSD_DataSkipInfo As Integer
        ''' <summary>
        ''' Skip_NotSkip and Skip_Skip take the implicit values 1 and 2, following the explicit 0.
        ''' </summary>
        Skip_Unkown = 0
        Skip_NotSkip        '非スキップレコード
        Skip_Skip           'スキップレコード
    End Enum

#End Region

#Region "  フォームイベント関連    "
    '=========================================================================================
    '   フォームイベント関連  
    '=========================================================================================

    Private Sub Dialog_OutData_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        '-----------------------------------------
        Try
            ' Activated fires every time the form regains focus. The flag limits the grid build to
            ' the first time, after the form is already on screen.
            If BlnCls_Start = True Then Exit Sub    '処理済み

            BlnCls_Start = True
            Call OutSearchData()    '出力データ設定

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Set_FormSize must run between the read and the write. If it ran before the read, the read
    ''' would overwrite the new size held in ClsPub_PgInfo, and the old size would be saved.
    ''' </summary>
    Private Sub Dialog_OutData_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        '-----------------------------------------
        Try

            'iniファイルから読み込み,変更反映,ini出力
            Call Mdl_SystemMain.ReadProgramIni(Mdl_Common.StrPub_ProgramIniFileName, Mdl_Common.StrPub_SystemIniFileName, Mdl_Common.ClsPub_PgInfo)
            Call Set_FormSize()
            Call Mdl_SystemMain.WriteProgramIni(Mdl_Common.ClsPub_PgInfo, Mdl_Common.StrPub_ProgramIniFileName, Mdl_Common.StrPub_SystemIniFileName, True)

            'タイマー破棄（待機時間中にフォームが閉じられた場合の対応）
            If Cls_ServerTimer Is Nothing = False Then
                Cls_ServerTimer.Enabled = False
                RemoveHandler Cls_ServerTimer.Elapsed, AddressOf CtrlTimer_Tick
                Cls_ServerTimer.Dispose()
                Cls_ServerTimer = Nothing
            End If

            ' The control-info object is Shared. Clearing it makes the next Load of any instance
            ' create a fresh one.
            Cls_ControlInfo = Nothing

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Dialog_OutData_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        '-----------------------------------------
        Try
            ' Set as soon as closing begins, before FormClosed saves the size and disposes the
            ' timer.
            BlnCls_Stop = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Dialog_OutData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        '-----------------------------------------
        Try
            Select Case e.KeyCode
                Case Keys.Escape
                    ' Closing here still runs FormClosing and FormClosed, so the window size is
                    ' saved as for any other close.
                    Me.Close()
            End Select

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Dialog_OutData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        '-----------------------------------------
        Try

            'インスタンス生成
            If Cls_ControlInfo Is Nothing = True Then
                ' Created only when absent, because the field is Shared and may remain from
                ' another instance.
                Cls_ControlInfo = New NSDClass.NSD_ControlInfo
            End If

            '初期状態クラスのインスタンス生成
            Using ClsLocal_ControlState As New NSDClass.NSD_ControlStateInfo

                '画面の初期状態取得
                ClsLocal_ControlState.GetInitState(Me)
                '画面設定に応じた画面のサイズを取得
                ClsLocal_ControlState.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)

                '画面の比率を取得 
                SngPub_DispSizeRate = ClsLocal_ControlState.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)

            End Using

            'Iniファイルからサイズ取得,設定
            If String.IsNullOrEmpty(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_Pikking_FormSize(0)) = False Then
                ' Appending ",," guarantees at least three pieces, and the ReDim then keeps
                ' exactly three (indices 0 to 2). For example, "800,600,True" splits to 800, 600
                ' and True, giving width 800, height 600 and a maximized window. A stored "800"
                ' still yields three entries, the last two empty.
                Using ClsLocal_NumSplit As New NSDClass.NSD_StringInfo

                    '----------変数----------
                    Dim StrLocal_NumSplit() As String = Nothing '数値に分解した配列
                    Dim IntLocal_W As Integer                   '幅
                    Dim IntLocal_H As Integer                   '高さ

                    '関数呼出
                    StrLocal_NumSplit = ClsLocal_NumSplit.NSDSplit(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_Pikking_FormSize(0) & ",,", ",")

                    'Redim
                    ReDim Preserve StrLocal_NumSplit(2)

                    '数値に変換
                    IntLocal_W = ConvertInt32(StrLocal_NumSplit(0))
                    IntLocal_H = ConvertInt32(StrLocal_NumSplit(1))

                    '0以外ならサイズを変更
                    If (IntLocal_W <> 0) AndAlso (IntLocal_H <> 0) Then
                        ' The stored size is applied only when both values are nonzero. Otherwise
                        ' the designer size stays.
                        If (Me.Width <> IntLocal_W) OrElse (Me.Height <> IntLocal_H) Then
                            Me.Width = IntLocal_W
                            Me.Height = IntLocal_H
                        End If
                    End If

                    '最大化にする
                    If CBool2(StrLocal_NumSplit(2), False) = True Then
                        ' Maximizing after the normal size is set means that restoring the window
                        ' later returns to the stored width and height.
                        Me.WindowState = FormWindowState.Maximized
                    End If

                End Using
            End If

            'ウィンドウを中央にする
            Using ClsLocal_WindowsStart As New NSDClass.NSD_WindowsStartPosition
                ' Centering runs after the size is restored, so the position is computed from the
                ' final size.
                ClsLocal_WindowsStart.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)

            End Using

            ' Only prepares the timer. It stays disabled until OutSearchData enables it.
            Call SetTimer()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates the timer once and disabled, so calling it again from OutSearchData does nothing.
    ''' With no SynchronizingObject, a System.Timers.Timer raises Elapsed on a thread-pool thread,
    ''' which is why the refresh path must marshal to the UI thread.
    ''' </summary>
    Private Sub SetTimer()

        '-----------------------------------------
        Try
            If Cls_ServerTimer Is Nothing = True Then
                Cls_ServerTimer = New System.Timers.Timer
                Cls_ServerTimer.Interval = 500
                Cls_ServerTimer.Enabled = False
                AddHandler Cls_ServerTimer.Elapsed, AddressOf CtrlTimer_Tick
            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "  独自関数    "

    '=========================================================================================
    '   独自関数  
    '=========================================================================================

    Private Sub Set_FormSize()

        '-----------------------------------------
        Try

            '----------変数----------
            Dim StrLocal_Full As String = "False" '全画面か

            '全画面？
            If Me.WindowState = FormWindowState.Maximized Then StrLocal_Full = "True"

            ' When the form is maximized or minimized, the restore bounds are what get stored.
            ' The format must match the parsing in Load.
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_Pikking_FormSize(0) = If(Me.WindowState = FormWindowState.Normal, Me.Width, Me.RestoreBounds.Width).ToString & "," & If(Me.WindowState = FormWindowState.Normal, Me.Height, Me.RestoreBounds.Height).ToString & "," & StrLocal_Full

        Catch ex As Exception
        Finally

        End Try

    End Sub


    ''' <summary>
    ''' 出力データ設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Function OutSearchData() As Boolean

        '-----------------------------------------
        OutSearchData = False

        ' An exception at any step is caught below and ends the method. The steps after it,
        ' including EndCtrlUpdate and disabling the timer, are then skipped. The return value is
        ' never set to True.
        Try

            '----------変数----------
            Dim IntLocal_Col As Integer = 0                         '列カウンタ
            Dim IntLocal_Row As Integer = 0                         '行カウンタ

            '行列の設定
            With DGV_Data

                'グリッドの列設定（列数等)
                .Columns.Clear()

                ' One text column per title. The width of 150 is only a starting value, replaced
                ' later by the measured widths. Sorting is disabled so rows keep the order of
                ' OutData.
                For IntLocal_Col = 0 To StrCls_TitleData.Length - 1

                    '列の実体定義
                    Dim ClsLocal_Clmn As New System.Windows.Forms.DataGridViewTextBoxColumn
                        With ClsLocal_Clmn
                            .Width = 150
                            .SortMode = DataGridViewColumnSortMode.NotSortable
                        End With

                        .Columns.Add(ClsLocal_Clmn)

                Next IntLocal_Col

                '列のヘッダーを表示にする
                .ColumnHeadersVisible = True

                'ヘッダーテキスト設定(列名）
                For IntLocal_Col = 0 To StrCls_TitleData.Length - 1

                    ' Header text is always left-aligned, whatever the alignment of the column's
                    ' cells.
                    Dim ContentAlignment As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft

                    With .Columns(IntLocal_Col)
                        .HeaderText = StrCls_TitleData(IntLocal_Col)
                        .HeaderCell.Style.Alignment = ContentAlignment
                    End With
                Next IntLocal_Col

                '行のヘッダーを非表示にする
                .RowHeadersVisible = False

                'グリッド( データ )クリア
                .RowCount = 0
            End With

            ' Drawing is suspended before the rows are added. The flag records this so that the
            ' timer refresh and the end of this method know an EndCtrlUpdate is due.
            Call Cls_ControlInfo.BeginCtrlUpdate(DGV_Data)
            BlnCls_DGV_Data_BeginUpdate = True

            Call SetTimer()
            ' Starts the 500 ms ticks for the duration of the row loop. The timer is disabled
            ' again once the update has ended.
            Cls_ServerTimer.Enabled = True

            'グリッドにデータを1行ずつ写し変える 
            For IntLocal_Row = 0 To UBound(StrCls_OutData, 1)

                ' Each row is filled off-grid and added with a single Rows.Add.
                Dim ClsLocal_Row As New DataGridViewRow

                With ClsLocal_Row

                    'グリッド( 項目内容 )表示処理
                    For IntLocal_Col = 0 To UBound(StrCls_OutData, 2)

                        'cellsをaddするだけでcellの初期化は行われます
                        .Cells.Add(New DataGridViewTextBoxCell)

                        ' The cell is fetched back by index, which matches the cell just added
                        ' because cells are appended in column order.
                        With CType(.Cells(IntLocal_Col), DataGridViewTextBoxCell)

                            'テキストボックスの内容を設定( 初期値 )
                            .Value = StrCls_OutData(IntLocal_Row, IntLocal_Col)

                            '文字列配置
                            'コードの場合左
                            Select Case IntLocal_Col
                                ' The first two columns are left-aligned and the rest
                                ' right-aligned. With five columns, columns 0 and 1 go left and
                                ' columns 2 to 4 go right.
                                Case 0, 1
                                    .Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                Case Else
                                    .Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            End Select

                            '罫線形式（下枠の場合足し行は色をつけ、表の枠を印刷した時見栄えよくする）
                            Select Case IntCls_OutExcel_Ornament

                                Case ClsSystemMain.NSD_EXCEL_ORNAMENT_STYLE.Style_Nothing
                                    '罫線なし

                                Case ClsSystemMain.NSD_EXCEL_ORNAMENT_STYLE.Style_Print
                                    ' A cell is shaded if it lies in the last column or the last
                                    ' row. In a 3 by 5 array, that covers every cell of column 4
                                    ' plus row 2, columns 0 to 3.
                                    If IntLocal_Col = UBound(StrCls_OutData, 2) OrElse _
                                        IntLocal_Row = UBound(StrCls_OutData, 1) Then
                                        .Style.BackColor = Color.FromArgb(255, 224, 224, 224)
                                    End If

                            End Select
                        End With

                    Next IntLocal_Col


                    ' The whole row is read-only, so cell edits cannot change what is displayed.
                    .ReadOnly = True

                    'データグリッド追加
                    DGV_Data.Rows.Add(ClsLocal_Row)

                End With

            Next IntLocal_Row

            '幅の自動設定をcellの全文字列にする(検出した行により閾値に差が出る幅）
            Dim ClsLocal_DGV As DataGridView = DGV_Data
            Dim int_W() As Integer    '各列の幅配列

            With ClsLocal_DGV
                ' AllCells sizes each column to its widest cell, header included. The widths are
                ' read back, then the mode is switched to None, so the measured widths become
                ' fixed values the user can still drag.
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells  '最大幅の自動調整

                '自動調整した幅を配列に取得
                ReDim int_W(.Columns.Count - 1)
                For IntLocal_Col = 0 To .Columns.Count - 1
                    int_W(IntLocal_Col) = ClsLocal_DGV.Columns.Item(IntLocal_Col).Width
                Next

                '幅の自動設定を消す
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

                '幅を1ptプラスして調整した幅を設定しなおす（自動調整でのスクロールバーと重ならぬように）
                int_W(0) += 1
                ' The first column's width was already increased by one before this loop, so the
                ' reassignment also applies that extra point.
                For IntLocal_Col = 0 To .Columns.Count - 1
                    .Columns(IntLocal_Col).Width = int_W(IntLocal_Col)
                Next IntLocal_Col

                ' Freezing column 1 also freezes everything to its left, so columns 0 and 1 stay
                ' in place during horizontal scrolling. This needs at least two columns.
                .Columns(1).Frozen = True  '2列目まで固定

            End With

            ' Ends the suspension only if it is still active. The timer refresh may have ended and
            ' restarted it in the meantime, and the flag tracks whichever state is current.
            If BlnCls_DGV_Data_BeginUpdate = True Then
                Call Cls_ControlInfo.EndCtrlUpdate(DGV_Data)
                BlnCls_DGV_Data_BeginUpdate = False
            End If
            ' After this, no further ticks fire until OutSearchData runs again.
            Cls_ServerTimer.Enabled = False

        Catch Ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Runs on a pool thread, with sender being the timer itself. Disabling it for the duration of
    ''' the refresh stops ticks from overlapping while Invoke waits for the UI thread. The timer is
    ''' re-enabled afterwards. Nothing happens when no update is in progress.
    ''' </summary>
    Private Sub CtrlTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)

        '-----------------------------------------
        Try

            'タイマーの停止
            If BlnCls_DGV_Data_BeginUpdate = True Then
                sender.Enabled = False
                SetDGVDataRefresh()
                sender.Enabled = True
            End If

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' グリッド DGV_Dataの更新
    ''' </summary>
    ''' <remarks></remarks>
    Public Delegate Sub DGV_Data_RefreshEventHandler()
    ''' <summary>
    ''' Called off the UI thread, it re-enters itself through Invoke and returns. Invoke blocks the
    ''' caller until the UI thread has run the call. On the UI thread, it ends the suspension, lets
    ''' pending messages run so the grid can paint, then suspends drawing again. That lets a long
    ''' fill show progress in steps.
    ''' </summary>
    Private Sub SetDGVDataRefresh()

        '-----------------------------------------
        Try

            'データグリッドデリゲート設定 
            If Me.InvokeRequired = True Then

                '別スレッドからコントロールを呼び出されている
                Dim ClsLocal_DGV_Data_Refresh As New DGV_Data_RefreshEventHandler(AddressOf SetDGVDataRefresh)
                Me.Invoke(ClsLocal_DGV_Data_Refresh)

                Exit Sub

            End If

            ' The flag is checked again on the UI thread, because the suspension may already have
            ' ended by the time the invoked call runs.
            If BlnCls_DGV_Data_BeginUpdate = True Then
                Call Cls_ControlInfo.EndCtrlUpdate(DGV_Data)
                BlnCls_DGV_Data_BeginUpdate = False
                Application.DoEvents()
                Call Cls_ControlInfo.BeginCtrlUpdate(DGV_Data)
                BlnCls_DGV_Data_BeginUpdate = True
            End If
            ' Pending messages are processed even when no update was active, keeping the form
            ' responsive to paint and input.
            Application.DoEvents()

        Catch ex As Exception

        End Try

    End Sub

#End Region
End Class
