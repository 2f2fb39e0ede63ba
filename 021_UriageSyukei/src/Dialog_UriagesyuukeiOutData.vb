' Shows precomputed sales-summary rows in a read-only four-column grid dialog and keeps column
' widths and window size per output layout in the program ini. The caller sets GroupTotalList,
' OutColNo and CheckTotal; Load turns OutColNo and CheckTotal into the settings slot
' IntCls_OutFileNo and restores the saved size, and the first Activated builds the columns and
' fills the rows through OutSearchData. While rows are added, the grid is held in an update state,
' and a 500 ms timer ends and restarts that state on the UI thread so the grid can repaint.
' FormClosed writes widths and size back to the slot and disposes the timer.
Imports CYRIBEXRecordSearch
Imports CYRIBEXRecordState
Imports CYRIBEXSort
Imports CYRIBEXCustomerSearch
Imports CYRIBEXDataFile
Imports CYRIBEXSystemTable
Imports System.Timers
Imports CYRIBEXDate
Imports CYRIBEXClass
Imports CYRIBEXMessageBox
Imports Mdl_LowLevelFunction
Imports Mdl_SystemMain
Imports ADOFile
Imports CYRIBEXOutPg

Public Class Dialog_UriagesyuukeiOutData
    ''' <summary>
    ''' Lets SetDGVDataRefresh call itself again through Invoke when it is reached from the timer's
    ''' worker thread.
    ''' </summary>
    Public Delegate Sub DGV_Data_RefreshEventHandler()

    'データコントロール
    Private Shared Cls_ControlInfo As CYRIBEXClass.NSD_ControlInfo = Nothing
    'データ更新中フラグ
    Private Shared BlnCls_DGV_Data_BeginUpdate As Boolean = False

    'ＤＧＶ列No
    Enum CYRIBEXColumnsNo As Integer
        ''' <summary>
        ''' Values serve both as DataGridView column indexes and as indexes into each row's
        ''' Cls_OutData. MaxIndex is the last index and is used as the loop bound, and
        ''' MaxColumnInfoCount is the number of columns.
        ''' </summary>
        Columns_GroupName = 0       'グループ名
        Columns_SeikyuDay = 1       '〆日
        Columns_CustomerName = 2    '得意先名
        Columns_Money = 3           '金額
        MaxIndex = 3
        MaxColumnInfoCount = 4      '列の数
    End Enum

    '合計列スタイル
    Private Enum CYRIBEXTotalStyle As Integer
        ''' <summary>
        ''' Selects the column where AddTotalRow puts its label: the customer column for day or
        ''' customer totals, the SeikyuDay column for group totals and the group column for the
        ''' grand total.
        ''' </summary>
        Style_DayOrCustomer = 0     '〆日、得意先単位
        Style_Group = 1             'グループ単位
        Style_Total = 2             '総合計
        MaxIndex = 2
    End Enum

    'データスキップ情報
    Private Enum CYRIBEX_DataSkipInfo As Integer
        Skip_Unkown
        Skip_NotSkip
        Skip_Skip
    End Enum

    '出力データ
    Private Cls_GroupTotalList() As ArrayList = Nothing

    ''' <summary>
    ''' Each array element is one group's ArrayList, whose items OutSearchData casts to
    ''' Item_StringSort with an NSD_PG_UriageSyuukeiInfo in Data. It is read on first activation,
    ''' and null or empty group entries are skipped.
    ''' </summary>
    Public Property GroupTotalList() As ArrayList()
        Get
            Return Cls_GroupTotalList
        End Get
        Set(ByVal value As ArrayList())
            Cls_GroupTotalList = value
        End Set
    End Property

    'Start/Stopフラグ
    Private BlnCls_Start As Boolean = False
    Private BlnCls_Stop As Boolean = False

    'タイマー
    Private Cls_ServerTimer As System.Timers.Timer = Nothing
    '顧客マスタ情報
    Private Cls_CustomerFileInfo As CYRIBEX_DataFileInfo = Nothing
    '顧客情報区分
    Private IntCls_CustomerTotalStyle As SFrm_UriagesyuukeiMain.NSD_PG_CustomerTotalStyle = SFrm_UriagesyuukeiMain.NSD_PG_CustomerTotalStyle.Style_Tokuisaki

    '出力様式列
    Private IntCls_OutColNo As SFrm_UriagesyuukeiMain.NSD_PG_OutColNo = SFrm_UriagesyuukeiMain.NSD_PG_OutColNo.ColNo_Group_SeikyuDay_Customer

    ''' <summary>
    ''' Selects the settings slot in Load and decides which of grid columns 1 and 2 GetColName
    ''' labels as the date column. It has to be set before Load, because the slot is fixed there.
    ''' </summary>
    Public Property OutColNo() As SFrm_UriagesyuukeiMain.NSD_PG_OutColNo
        Get
            Return IntCls_OutColNo
        End Get
        Set(ByVal value As SFrm_UriagesyuukeiMain.NSD_PG_OutColNo)
            IntCls_OutColNo = value
        End Set
    End Property

    '合計行出力
    Private BlnCls_Total As Boolean = False

    ''' <summary>
    ''' Together with OutColNo, selects the _Total or _NotTotal settings slot in Load. It also
    ''' switches on the per-cell border suppression in DGV_Data_CellPainting.
    ''' </summary>
    Public Property CheckTotal() As Boolean
        Get
            Return BlnCls_Total
        End Get
        Set(ByVal value As Boolean)
            BlnCls_Total = value
        End Set
    End Property

    '出力様式列
    Private IntCls_OutFileNo As CYRIBEX_UriageSyuukei_Setting_Info = CYRIBEX_UriageSyuukei_Setting_Info.Info_Group_SeikyuDay_Customer_NotTotal

    ''' <summary>
    ''' Activated fires every time the dialog regains focus, so BlnCls_Start limits the data load to
    ''' the first activation, which comes after Load has created the control info and the timer.
    ''' </summary>
    Private Sub Dialog_OutData_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            If BlnCls_Start = False Then
                '起動済み
                BlnCls_Start = True

                '出力データ検索
                OutSearchData()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Dialog_OutData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Cls_ControlInfo is Shared, so one instance serves every instance of this dialog. It
            ' is created only when absent and reset to Nothing in FormClosed.
            If Cls_ControlInfo Is Nothing = True Then
                'コントロール管理生成
                Cls_ControlInfo = New CYRIBEX_ControlInfo
            End If

            'ファイルNo変更
            Select Case IntCls_OutColNo
                ' Maps layout and total flag to one of four slots. For example,
                ' ColNo_Group_Customer_SeikyuDay with CheckTotal True gives
                ' Info_Group_Customer_SeikyuDay_Total. Any other OutColNo keeps the field's
                ' initial slot, Info_Group_SeikyuDay_Customer_NotTotal.
                Case SFrm_UriagesyuukeiMain.NSD_PG_OutColNo.ColNo_Group_SeikyuDay_Customer
                    If BlnCls_Total = True Then
                        IntCls_OutFileNo = CYRIBEX_UriageSyuukei_Setting_Info.Info_Group_SeikyuDay_Customer_Total
                    Else
                        IntCls_OutFileNo = CYRIBEX_UriageSyuukei_Setting_Info.Info_Group_SeikyuDay_Customer_NotTotal
                    End If
                Case SFrm_UriagesyuukeiMain.NSD_PG_OutColNo.ColNo_Group_Customer_SeikyuDay
                    If BlnCls_Total = True Then
                        IntCls_OutFileNo = CYRIBEX_UriageSyuukei_Setting_Info.Info_Group_Customer_SeikyuDay_Total
                    Else
                        IntCls_OutFileNo = CYRIBEX_UriageSyuukei_Setting_Info.Info_Group_Customer_SeikyuDay_NotTotal
                    End If
            End Select

            '顧客マスタ情報
            Cls_CustomerFileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_CustomerCommonInfo)

            'プログレスバー初期化
            ToolStripStatusLabel1.Text = ""

            'モニター解像度を考慮したオーナーフォームサイズ調整
            Using ClsWk_State As New CYRIBEX_ControlStateInfo
                ' Adjusts the form for the client's display-size setting and stores the rate it
                ' returns in SngPub_DispSizeRate.
                ClsWk_State.GetInitState(Me)
                ClsWk_State.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                SngPub_DispSizeRate = ClsWk_State.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
            End Using

            ' The saved value has the form "width,height,maximized", as written by Set_FormSize
            ' into the same slot.
            If String.IsNullOrEmpty(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_UriageSyuukei_FormSize(IntCls_OutFileNo)) = False Then
                Using WkCtrlString As CYRIBEX_StringInfo = New CYRIBEX_StringInfo
                    Dim WkCtrlStringArray() As String
                    Dim IntWk_Width As Integer
                    Dim IntWk_Height As Integer

                    WkCtrlStringArray = Nothing
                    ' Appending ",," ensures at least three fields even when the saved value is
                    ' "800" or "800,600". ReDim Preserve then trims the array to exactly indexes 0
                    ' to 2. For example, "800,600,True" gives width 800, height 600 and a
                    ' maximized window.
                    WkCtrlStringArray = WkCtrlString.NSDSplit(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_UriageSyuukei_FormSize(IntCls_OutFileNo) & ",,", ",")
                    ReDim Preserve WkCtrlStringArray(2)

                    IntWk_Width = ConvertInt32(WkCtrlStringArray(0))
                    IntWk_Height = ConvertInt32(WkCtrlStringArray(1))
                    ' The saved size is applied only when both numbers are nonzero, so a blank or
                    ' partial value leaves the designer size.
                    If IntWk_Width <> 0 AndAlso IntWk_Height <> 0 Then
                        If Me.Width <> IntWk_Width OrElse Me.Height <> IntWk_Height Then
                            Me.Width = IntWk_Width
                            Me.Height = IntWk_Height
                        End If
                    End If

                    '最大化確認
                    If CBool2(WkCtrlStringArray(2), False) = True Then
                        ' Maximizing after the size is set keeps the saved width and height as the
                        ' restore bounds, which Set_FormSize stores again when the window is
                        ' closed while maximized.
                        Me.WindowState = FormWindowState.Maximized
                    End If
                End Using
            End If

            Using ClsWk_StartPos As New CYRIBEX_WindowsStartPosition
                ' Centering runs after the resize so that the position is based on the final size.
                ClsWk_StartPos.SetPosition(Me, CYRIBEX_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using

            ' The timer is created disabled here. OutSearchData enables it only while rows are
            ' being added.
            SetTimer()

        Catch ex As Exception

        End Try
    End Sub


    '機　能：拡張サーバーからのメッセージを処理するタイマーをセットする
    Private Sub SetTimer()
        Try
            ' The timer is built only once per form. Because it has no SynchronizingObject, its
            ' Elapsed handler runs on a thread-pool thread, which is why the refresh goes through
            ' Invoke.
            If Cls_ServerTimer Is Nothing = True Then
                Cls_ServerTimer = New Timers.Timer
                Cls_ServerTimer.Interval = 500
                Cls_ServerTimer.Enabled = False
                AddHandler Cls_ServerTimer.Elapsed, AddressOf CtrlTimer_Tick
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Dialog_OutData_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Re-reads the ini into ClsPub_PgInfo before this slot's widths and size are
            ' overwritten, so the other values written back are the ones currently in the file.
            ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)

            'カラム幅書き込み
            Set_ColumsWidth()

            'フォームサイズ変更
            Set_FormSize()


            WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)

            ' The timer is disabled and its handler detached before Dispose so it stops starting
            ' new ticks. The field is cleared so that a later SetTimer builds a fresh timer.
            If Cls_ServerTimer Is Nothing = False Then
                Cls_ServerTimer.Enabled = False

                RemoveHandler Cls_ServerTimer.Elapsed, AddressOf CtrlTimer_Tick
                Cls_ServerTimer.Dispose()
                Cls_ServerTimer = Nothing
            End If

            'コントロール管理心消化
            Cls_ControlInfo = Nothing
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Dialog_OutData_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' FormClosing runs before FormClosed, so the flag is already set while settings are
            ' being saved.
            BlnCls_Stop = True

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Dialog_OutData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                ' Escape closes the dialog, which runs the same closing path as the window's close
                ' button, including the settings save.
                Case Keys.Escape
                    '閉じる
                    Me.Close()
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Always returns a four-element array in IntVal_Width, one width per column. A zero entry
    ''' tells OutSearchData to keep its default width.
    ''' </summary>
    Private Sub Get_ColumsWidth(ByRef IntVal_Width() As Integer)
        Try
            Dim WkStrArray() As String

            Try
                ' There are four widths, one for each column up to CYRIBEXColumnsNo.MaxIndex.
                ReDim IntVal_Width(3)
                Using WkString As New CYRIBEX_StringInfo

                    WkStrArray = Nothing
                    If ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_UriageSyuukei_ColumnsWidth Is Nothing = False Then
                        ' The trailing comma is added before splitting. If the whole width array
                        ' is Nothing, WkStrArray stays Nothing, and the ReDim below turns it into
                        ' four Nothing entries.
                        WkStrArray = WkString.NSDSplit(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_UriageSyuukei_ColumnsWidth(IntCls_OutFileNo) & ",", ",")
                    End If

                    ' Pads or truncates the array to four entries so that indexes 0 to 3 always
                    ' exist. For example, a saved "120,80" fills the first two widths and leaves
                    ' the rest to the conversion of the empty entries.
                    ReDim Preserve WkStrArray(3)
                    For WkColNo As Integer = 0 To IntVal_Width.Length - 1
                        IntVal_Width(WkColNo) = ConvertInt32(WkStrArray(WkColNo))
                    Next WkColNo
                End Using
            Catch ex As Exception

            End Try

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Joins the current column widths with commas, for example "150,200,150,120", which is the
    ''' format Get_ColumsWidth parses the next time the dialog opens. If the grid has no columns,
    ''' Nothing is stored.
    ''' </summary>
    Private Sub Set_ColumsWidth()
        Try
            Dim WkStrColumnsWidth As String

            Try
                WkStrColumnsWidth = Nothing
                With DGV_Data
                    For WkColNo As Integer = 0 To .Columns.Count - 1
                        If WkColNo <> 0 Then
                            WkStrColumnsWidth = WkStrColumnsWidth & ","
                        End If
                        WkStrColumnsWidth = WkStrColumnsWidth & .Columns(WkColNo).Width.ToString
                    Next WkColNo
                End With
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_UriageSyuukei_ColumnsWidth(IntCls_OutFileNo) = WkStrColumnsWidth

            Catch ex As Exception

            End Try
        Finally

        End Try
    End Sub


    '機　能:フォームサイズを取得する
    Private Sub Set_FormSize()
        Try
            Dim WkStrMaximized As String

            Try
                WkStrMaximized = "False"
                ' When the window is minimized, "False" is stored, so the next open restores a
                ' normal window at the restore size.
                If Me.WindowState = FormWindowState.Maximized Then
                    WkStrMaximized = "True"
                End If

                ' Written as "width,height,True|False", for example "624,368,False", in the format
                ' that Load reads back. When maximized or minimized, the restore bounds are stored.
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_UriageSyuukei_FormSize(IntCls_OutFileNo) = If(Me.WindowState = FormWindowState.Normal, Me.Width, Me.RestoreBounds.Width).ToString _
                                                       & "," _
                                                       & If(Me.WindowState = FormWindowState.Normal, Me.Height, Me.RestoreBounds.Height).ToString _
                                                       & "," _
                                                       & WkStrMaximized
            Catch ex As Exception

            End Try
        Finally

        End Try
    End Sub


    Private Function OutSearchData() As Boolean
        OutSearchData = False

        Dim WkCls_Date As CYRIBEXDate = Nothing
        Dim WkCls_DateChk As CYRIBEXDate.NSDDateCheck = Nothing

        Try
            Dim IntWk_GetCount As Integer
            Dim IntWk_OutCount As Integer
            Dim IntWk_ErrCount As Integer

            Dim IntWk_ColWidth() As Integer

            IntWk_GetCount = 0
            IntWk_OutCount = 0
            IntWk_ErrCount = 0

            WkCls_Date = New CYRIBEXDate
            WkCls_DateChk = New CYRIBEXDate.NSDDateCheck


            IntWk_ColWidth = Nothing
            ' The saved widths are read before the columns are rebuilt, so they can override the
            ' default width below.
            Get_ColumsWidth(IntWk_ColWidth)

            With DGV_Data
                ' Columns are rebuilt on every load, so their count and order always follow
                ' CYRIBEXColumnsNo.
                .Columns.Clear()

                ' Every column starts at width 150 and is not sortable, so the rows keep the order
                ' in which they were added from GroupTotalList.
                For IntColCount As Integer = 0 To CYRIBEXColumnsNo.MaxIndex

                    Select Case IntColCount
                        Case 0
                            Using WkCls_Column As New System.Windows.Forms.DataGridViewTextBoxColumn
                                With WkCls_Column
                                    .Width = 150
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                End With

                                '行列追加
                                .Columns.Add(WkCls_Column)
                            End Using
                        Case 1
                            Using WkCls_Column As New System.Windows.Forms.DataGridViewTextBoxColumn
                                With WkCls_Column
                                    .Width = 150
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                End With

                                '行列追加
                                .Columns.Add(WkCls_Column)
                            End Using
                        Case 2
                            Using WkCls_Column As New System.Windows.Forms.DataGridViewTextBoxColumn
                                With WkCls_Column
                                    .Width = 150
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                End With

                                '行列追加
                                .Columns.Add(WkCls_Column)
                            End Using
                        Case 3
                            Using WkCls_Column As New System.Windows.Forms.DataGridViewTextBoxColumn
                                With WkCls_Column
                                    .Width = 150
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                    ' Only the money column right-aligns its cells. The header
                                    ' alignment is set separately in the next loop.
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                End With

                                '行列追加
                                .Columns.Add(WkCls_Column)
                            End Using
                    End Select

                    ' A saved width of zero, including a missing value, leaves the default width
                    ' of 150.
                    If IntWk_ColWidth(IntColCount) <> 0 Then
                        .Columns(IntColCount).Width = IntWk_ColWidth(IntColCount)
                    End If
                Next IntColCount

                .ColumnHeadersVisible = True

                For IntColCount As Integer = 0 To CYRIBEXColumnsNo.MaxIndex
                    Dim WkCls_StrColName As String = Nothing
                    Dim WkStyle_Content As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft

                    ' Header texts for columns 1 and 2 depend on OutColNo, as worked out in
                    ' GetColName.
                    WkCls_StrColName = GetColName(IntColCount)

                    Select Case IntColCount
                        Case CYRIBEXColumnsNo.Columns_GroupName
                        Case CYRIBEXColumnsNo.Columns_SeikyuDay
                        Case CYRIBEXColumnsNo.Columns_CustomerName
                        Case CYRIBEXColumnsNo.Columns_Money
                            ' Only the money header is right-aligned, and the other headers stay
                            ' MiddleLeft.
                            WkStyle_Content = DataGridViewContentAlignment.MiddleRight
                    End Select

                    '列見出し
                    With .Columns(IntColCount)
                        .HeaderText = WkCls_StrColName
                        .HeaderCell.Style.Alignment = WkStyle_Content
                    End With
                Next IntColCount

                .RowHeadersVisible = False

                ' Setting RowCount to zero removes any existing rows before the fill.
                .RowCount = 0
            End With


            '更新開始
            Cls_ControlInfo.BeginCtrlUpdate(DGV_Data)
            ' The flag is Shared and tells CtrlTimer_Tick that the grid is in update state and can
            ' be flushed.
            BlnCls_DGV_Data_BeginUpdate = True
            SetTimer()
            ' The timer runs only during the fill and is stopped again after the loops.
            Cls_ServerTimer.Enabled = True

            ' Groups are added in array order and entries in list order. Null or empty groups are
            ' skipped.
            For WkCount_Group As Integer = 0 To Cls_GroupTotalList.Length - 1
                If Cls_GroupTotalList(WkCount_Group) Is Nothing OrElse Cls_GroupTotalList(WkCount_Group).Count <= 0 Then
                    Continue For
                End If


                For IntLoop As Integer = 0 To Cls_GroupTotalList(WkCount_Group).Count - 1
                    Dim WkCls_SortInfo As Item_StringSort = CType(Cls_GroupTotalList(WkCount_Group)(IntLoop), Item_StringSort)
                    ' Cls_OutData is indexed by column number, so each entry needs at least four
                    ' elements.
                    Dim WkCls_Table As SFrm_UriagesyuukeiMain.NSD_PG_UriageSyuukeiInfo = CType(WkCls_SortInfo.Data, SFrm_UriagesyuukeiMain.NSD_PG_UriageSyuukeiInfo)

                    Dim WkCls_DGVRow As New DataGridViewRow
                    Dim WkCls_DGVCell As DataGridViewTextBoxCell



                    '整形・表示
                    For WkColsNo As CYRIBEXColumnsNo = 0 To CYRIBEXColumnsNo.Columns_Money
                        Dim WkStr_OutData As String

                        '出力データ
                        WkStr_OutData = WkCls_Table.Cls_OutData(WkColsNo).StrCls_OutData
                        WkCls_DGVRow.Cells.Add(New DataGridViewTextBoxCell)

                        WkCls_DGVCell = CType(WkCls_DGVRow.Cells(WkColsNo), DataGridViewTextBoxCell)
                        With WkCls_DGVCell
                            .Value = WkStr_OutData
                            ' The per-cell data object is kept in Tag because
                            ' DGV_Data_CellPainting reads its border styles from there.
                            .Tag = WkCls_Table.Cls_OutData(WkColsNo)
                        End With
                        WkCls_DGVCell = Nothing
                    Next WkColsNo

                    WkCls_DGVRow.ReadOnly = True
                    DGV_Data.Rows.Add(WkCls_DGVRow)
                Next IntLoop
            Next WkCount_Group

            '更新終了
            If BlnCls_DGV_Data_BeginUpdate = True Then
                Cls_ControlInfo.EndCtrlUpdate(DGV_Data)
                BlnCls_DGV_Data_BeginUpdate = False
            End If

            Cls_ServerTimer.Enabled = False

        Catch ex As Exception

        Finally
            WkCls_Date = Nothing
            WkCls_DateChk = Nothing

            ' The status label is cleared whether or not the fill completed.
            ToolStripStatusLabel1.Text = ""
        End Try
    End Function

    ''' <summary>
    ''' Columns 0 and 3 have fixed labels. Columns 1 and 2 swap between the date label and the
    ''' customer label according to OutColNo. For example, ColNo_Group_Customer_SeikyuDay labels
    ''' column 1 with the customer text and column 2 with the date text. If OutColNo matches neither
    ''' layout, both columns get the customer label.
    ''' </summary>
    Private Function GetColName(ByVal IntVal_ColNo As CYRIBEXColumnsNo) As String
        GetColName = Nothing
        Try
            Dim BlnWk_FlgDate As Boolean = False

            Select Case IntVal_ColNo
                Case CYRIBEXColumnsNo.Columns_GroupName
                    Return "グループ名"

                Case CYRIBEXColumnsNo.Columns_SeikyuDay
                    Select Case IntCls_OutColNo
                        Case SFrm_UriagesyuukeiMain.NSD_PG_OutColNo.ColNo_Group_SeikyuDay_Customer
                            BlnWk_FlgDate = True
                        Case SFrm_UriagesyuukeiMain.NSD_PG_OutColNo.ColNo_Group_Customer_SeikyuDay
                            '得意先を設定
                    End Select

                Case CYRIBEXColumnsNo.Columns_CustomerName
                    Select Case IntCls_OutColNo
                        Case SFrm_UriagesyuukeiMain.NSD_PG_OutColNo.ColNo_Group_SeikyuDay_Customer
                            '得意先を設定
                        Case SFrm_UriagesyuukeiMain.NSD_PG_OutColNo.ColNo_Group_Customer_SeikyuDay
                            BlnWk_FlgDate = True
                    End Select

                Case CYRIBEXColumnsNo.Columns_Money
                    Return "金額"
            End Select

            If BlnWk_FlgDate = True Then
                '〆日を設定
                Return "〆日"
            Else
                '得意先名を設定
                Select Case IntCls_CustomerTotalStyle
                    ' The customer label comes from IntCls_CustomerTotalStyle, which is
                    ' initialised to Style_Tokuisaki. A style outside these five leaves the result
                    ' Nothing.
                    Case SFrm_UriagesyuukeiMain.NSD_PG_CustomerTotalStyle.Style_Tokuisaki
                        Return "得意先"
                    Case SFrm_UriagesyuukeiMain.NSD_PG_CustomerTotalStyle.Style_Seikyusaki
                        Return "一次店"
                    Case SFrm_UriagesyuukeiMain.NSD_PG_CustomerTotalStyle.Style_3Jiten
                        Return "三次店"
                    Case SFrm_UriagesyuukeiMain.NSD_PG_CustomerTotalStyle.Style_Otodoke
                        Return "お届先"
                    Case SFrm_UriagesyuukeiMain.NSD_PG_CustomerTotalStyle.Style_Chain
                        Return "チェーン店"
                End Select
            End If
        Catch ex As Exception

        End Try
    End Function

    '機　能：合計行追加
    Private Sub AddTotalRow(ByVal IntVal_Style As CYRIBEXTotalStyle, ByVal IntVal_Money As Long)
        ' Builds a read-only row with the label in one column, the amount in the money column
        ' formatted with thousands separators (1234567 becomes "1,234,567") and Nothing in the
        ' other cells. Its cells have no Tag, so CellPainting leaves their borders unchanged.
        Dim WkCls_Style As CYRIBEXColumnsNo
        Dim WkCls_DGVRow As DataGridViewRow
        Dim WkStr_Value As String

        Try
            WkCls_Style = CYRIBEXColumnsNo.Columns_GroupName
            WkStr_Value = Nothing

            WkCls_DGVRow = New DataGridViewRow

            Select Case IntVal_Style
                Case CYRIBEXTotalStyle.Style_DayOrCustomer
                    WkCls_Style = CYRIBEXColumnsNo.Columns_CustomerName
                    WkStr_Value = "合　計"
                Case CYRIBEXTotalStyle.Style_Group
                    WkCls_Style = CYRIBEXColumnsNo.Columns_SeikyuDay
                    WkStr_Value = "グループ合計"
                Case CYRIBEXTotalStyle.Style_Total
                    WkCls_Style = CYRIBEXColumnsNo.Columns_GroupName
                    WkStr_Value = "総　合　計"
                ' An unknown style keeps the group column and a Nothing label, which gives a row
                ' that shows only the amount.
                Case Else

            End Select

            For WkColsNo As CYRIBEXColumnsNo = 0 To CYRIBEXColumnsNo.Columns_Money
                Dim WkStr_OutData As String
                Dim WkCls_DGVCell As DataGridViewTextBoxCell

                WkStr_OutData = Nothing
                Select Case WkColsNo
                    Case WkCls_Style
                        WkStr_OutData = WkStr_Value
                    Case CYRIBEXColumnsNo.Columns_Money
                        WkStr_OutData = IntVal_Money.ToString("#,0")
                    Case Else
                        '表示なし
                End Select

                WkCls_DGVRow.Cells.Add(New DataGridViewTextBoxCell)

                WkCls_DGVCell = CType(WkCls_DGVRow.Cells(WkColsNo), DataGridViewTextBoxCell)
                With WkCls_DGVCell
                    .Value = WkStr_OutData
                End With
                WkCls_DGVCell = Nothing
            Next WkColsNo

            WkCls_DGVRow.ReadOnly = True
            DGV_Data.Rows.Add(WkCls_DGVRow)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads a single record by record number from the customer file named in Cls_CustomerFileInfo,
    ''' which Load fills. If the read throws or leaves the table unset, the result is Nothing.
    ''' </summary>
    Private Function GetCustomerData(ByVal Int64Val_RecodeNo As Long) As CYRIBEXTbl_CustomerCommonInfo
        GetCustomerData = Nothing
        Try
            Dim WkCls_Table As Object = Nothing

            Dim IntWk_SearchCount As Integer

            Try
                IntWk_SearchCount = 0
                ClsPub_DataFile.Read_DataFile(WkCls_Table, IntWk_SearchCount, Cls_CustomerFileInfo.FileNo, Int64Val_RecodeNo, Nothing)

            Catch ex As Exception

            End Try
            Return CType(WkCls_Table, CYRIBEXTbl_CustomerCommonInfo)
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Acts only while the grid is in update state. It disables the timer through the late-bound
    ''' sender while the refresh runs, so ticks do not pile up behind the blocking Invoke, and then
    ''' enables it again.
    ''' </summary>
    Private Sub CtrlTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If BlnCls_DGV_Data_BeginUpdate = True Then
                'コントロール初期状態
                sender.Enabled = False

                SetDGVDataRefresh()

                'コントロール初期状態
                sender.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    '機能：明細コントロールのデータの反映
    Private Sub SetDGVDataRefresh()
        ' When called from the timer thread, the method re-enters itself on the UI thread through
        ' Invoke. That call blocks the timer thread until the UI thread has run it.
        Try
            If Me.InvokeRequired = True Then
                '自スレッドではない
                Dim WkDelegate_Reflesh As New DGV_Data_RefreshEventHandler(AddressOf SetDGVDataRefresh)
                Me.Invoke(WkDelegate_Reflesh)
                Exit Sub
            End If

            If BlnCls_DGV_Data_BeginUpdate = True Then
                ' Briefly ends the update state and pumps messages so that rows added so far are
                ' painted, then restarts the update so that the fill continues without repainting
                ' on every row.
                Cls_ControlInfo.EndCtrlUpdate(DGV_Data)
                BlnCls_DGV_Data_BeginUpdate = False

                System.Windows.Forms.Application.DoEvents()

                Cls_ControlInfo.BeginCtrlUpdate(DGV_Data)
                BlnCls_DGV_Data_BeginUpdate = True
            End If

            ' Pumps messages in either case, so pending input and paint events are processed on
            ' each tick.
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Border suppression runs only when CheckTotal is on. Header cells, which have index -1, and
    ''' cells without a Tag are left alone.
    ''' </summary>
    Private Sub DGV_Data_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DGV_Data.CellPainting
        Try
            If CheckTotal = True Then
                If e.ColumnIndex = -1 Then
                    Exit Sub
                End If
                If e.RowIndex = -1 Then
                    Exit Sub
                End If

                If CType(sender, DataGridView).Item(e.ColumnIndex, e.RowIndex).Tag Is Nothing = False Then
                    Dim WkCls_DataInfo As SFrm_UriagesyuukeiMain.NSD_PG_UriageSyuukeiDataInfo = CType(CType(sender, DataGridView).Item(e.ColumnIndex, e.RowIndex).Tag, SFrm_UriagesyuukeiMain.NSD_PG_UriageSyuukeiDataInfo)
                    With WkCls_DataInfo
                        ' Only sides marked Style_None are changed, and every other value keeps
                        ' the grid's default border. This lets neighbouring cells with no shared
                        ' border look joined.
                        If .Int_Boder_Top = CYRIBEX_Out_BorderStyle.Style_None Then
                            e.AdvancedBorderStyle.Top = DataGridViewAdvancedCellBorderStyle.None
                        End If

                        If .Int_Boder_Bottom = CYRIBEX_Out_BorderStyle.Style_None Then
                            e.AdvancedBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.None
                        End If

                        If .Int_Boder_Left = CYRIBEX_Out_BorderStyle.Style_None Then
                            e.AdvancedBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.None
                        End If

                        If .Int_Boder_Right = CYRIBEX_Out_BorderStyle.Style_None Then
                            e.AdvancedBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.None
                        End If

                    End With
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


End Class
