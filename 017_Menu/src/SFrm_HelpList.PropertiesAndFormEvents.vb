' Holds the cancel path, the caller-facing settings and the lifecycle handlers of the help-list
' search dialog. A caller sets properties such as FileInfo, Title, UseKind and MultiSelect before
' showing the form; Load then resolves the data file's tables, builds the table-switch menu,
' collects link definitions into Cls_LinkInfo, scales the controls and restores the saved size and
' search key for the current table. Activated runs once per showing, guarded by BlnCls_Start, and
' can pre-fill up to five search fields from the calling NSDTextBox's HelpObject and start a
' search at once. BlnCls_Searching and BlnCls_SearchStopCheck are shared with the search code, so
' cancelling or closing during a search only asks it to stop. FormClosed stops the server timer,
' clears the caller's HelpObject and detaches the handlers and references set up while the form
' was open.
Partial Public Class SFrm_HelpList
    Inherits System.Windows.Forms.Form

#Region "キャンセルボタン処理"

    ''' <summary>
    ''' Shared by the cancel button and the END key. While a search runs, a first press only raises
    ''' the stop request and leaves the form open; only a press made when no search is running
    ''' closes the dialog.
    ''' </summary>
    Private Sub Cancel_Button_Click_Sub()

        Try
            'キャンセルボタン連続クリック

            If Me.BlnCls_Searching = True Then
                ' The running search reads this flag to end early; returning here keeps the dialog
                ' open so its results or state are not torn down mid-search.
                Me.BlnCls_SearchStopCheck = True

                Exit Sub
            End If

            ' DialogResult is set before the event so handlers of HelpListResult, and a ShowDialog
            ' caller, both see Cancel.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel

            '処理後に呼んでいる先（Caller）に戻る
            Me.Cls_Caller = Me.Tag
            '-------------------------------------------------------------------------------
            '   結果イベントの呼び出し
            '
            '   機能      :ユーザーはボタンクリックイベントで本イベントを捕まえておく
            '             :Telegram.Value 出力する検索条件
            '             :Telegram.BytTag1 変動値 0:データセット選択
            '             :                       1:処理モード
            '             :Telegram.Obj_Value1 選択したデータNo（DataRow)が入ります
            '             :Telegram.Int_Target 選択データの番号が入ります
            '-------------------------------------------------------------------------------
            Me.Cls_DialogResult = Me.DialogResult                       'モードレスで使う事は無いと思われるが一応しておく

            ' Raised before Close so subscribers still get a live form as sender and can read its
            ' properties.
            RaiseEvent HelpListResult(Me, NSD_HELPLIST_RESULT_STYLE.Style_Cancel)

            ' Because this path is reached only when BlnCls_Searching is False, FormClosing does
            ' not block this Close.
            Me.Close()

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "プロパティ"
    Public Property Title() As String
        Get
            Return Me.StrCls_Title
        End Get
        Set(ByVal value As String)
            Me.StrCls_Title = value
        End Set
    End Property
    Public Property UseKind() As Boolean
        Get
            Return Me.BlnCls_UseKind
        End Get
        Set(ByVal value As Boolean)
            Me.BlnCls_UseKind = value
        End Set
    End Property

    Public Property SearchKeyList() As NSDDataFile.NSD_DATA_SearchKeyInfo()
        Get
            Return Me.Cls_SearchKeyList
        End Get
        Set(ByVal value As NSDDataFile.NSD_DATA_SearchKeyInfo())
            ' Stores a shallow copy of the array, so later replacing elements in the caller's
            ' array does not change the key list held by the form.
            Me.Cls_SearchKeyList = value.Clone
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the first Load: Load records its Name as StrCls_FirstFileName and, on
    ''' later loads, reloads the file info by that name instead of using what was set here.
    ''' </summary>
    Public Property FileInfo() As NSDDataFile.NSD_DataFileInfo              'データファイル
        Get
            Return Me.Cls_FileInfo
        End Get
        Set(ByVal value As NSDDataFile.NSD_DataFileInfo)
            Me.Cls_FileInfo = value
        End Set
    End Property

    Public Property SearchInfoNo() As Integer
        Get
            Return Me.IntCls_SearchInfoNo
        End Get
        Set(ByVal value As Integer)
            Me.IntCls_SearchInfoNo = value
        End Set
    End Property
    '文字のサイズを大きくする率
    Public Property FontSizeRate() As Single()
        Get
            Return Me.SngCls_FontRate
        End Get
        Set(ByVal value As Single())
            Me.SngCls_FontRate = value
        End Set
    End Property

    '検索で複数データを選択する場合
    Public Property MultiSelect() As Boolean
        Get
            Return Me.BlnCls_MultiSelect
        End Get
        Set(ByVal value As Boolean)
            Me.BlnCls_MultiSelect = value
            If Me.BlnCls_MultiSelect = False Then
                ' Turning multi-select off also disables the data-select button; turning it on
                ' does not re-enable it here.
                Me.SetDataSelectButtonEnabled(False)
            End If
            ' The list view's own MultiSelect is kept in step with the stored flag.
            Me.LV_Data.MultiSelect = Me.BlnCls_MultiSelect
        End Set
    End Property

    ''' <summary>
    ''' Load overwrites this with the table number of the current file, so a value set before
    ''' showing is replaced.
    ''' </summary>
    Public Property TableNo() As Integer
        Get
            Return Me.IntCls_TableNo
        End Get
        Set(ByVal value As Integer)
            Me.IntCls_TableNo = value
        End Set
    End Property

    ''' <summary>
    ''' Load also resets this to the same table number as TableNo.
    ''' </summary>
    Public Property SourceTableNo() As Integer
        Get
            Return Me.IntCls_SourceTableNo
        End Get
        Set(ByVal value As Integer)
            Me.IntCls_SourceTableNo = value
        End Set
    End Property

    Public Property CallSourceMainTableNo() As Integer
        Get
            Return Me.IntCls_CallSourceMainTableNo
        End Get
        Set(ByVal value As Integer)
            Me.IntCls_CallSourceMainTableNo = value
        End Set
    End Property

    '伝票テーブル２次情報からコールする場合、リンクしている１次伝票を検索元と想定するが
    '１次すべての明細を表示するため、モードを誤って処理する場合があるので、リンク元を取得しチェックする
    Public Property LinkSourceTableNo() As Integer
        Get
            Return Me.IntCls_LinkSourceTableNo
        End Get
        Set(ByVal value As Integer)
            Me.IntCls_LinkSourceTableNo = value
        End Set
    End Property

    '画面スタイル　マスター関連で同一のFORMを使用している物に契約者スタイルと請求者スタイルがある
    '画面タイトルをそれぞれ別のスタイルで表示するための値
    Public Property StyleNo() As Integer
        Get
            Return Me.IntCls_StyleNo
        End Get
        Set(ByVal value As Integer)
            Me.IntCls_StyleNo = value
        End Set
    End Property

    'マスター関連のスタイルNo確認をするためのフィールド名
    Public Property DataStyleFieldName() As String
        Get
            Return Me.StrCls_DataStyleFieldName
        End Get
        Set(ByVal value As String)
            Me.StrCls_DataStyleFieldName = value
        End Set
    End Property

    Public Property DropDownComboButtonImage() As Bitmap
        Get
            Return Me.Cls_DropDownComboButtonImage
        End Get
        Set(ByVal value As Bitmap)
            Me.Cls_DropDownComboButtonImage = value
        End Set
    End Property

    Public Property Caller() As Object
        Get
            ' Cancel_Button_Click_Sub replaces this with the form's Tag, so after a cancel it
            ' returns the control that opened the list.
            Return Me.Cls_Caller
        End Get
        Set(ByVal value As Object)
            Me.Cls_Caller = value
        End Set
    End Property

#End Region


#Region "Form関係のイベント"
    ''' <summary>
    ''' Runs its body once per showing: BlnCls_Start is cleared by Load and FormClosed and set here
    ''' on the first activation, so reactivating the form after switching windows does not refill
    ''' the fields or search again.
    ''' </summary>
    Private Sub SFrm_HelpList_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        Try
            '初回起動
            If Me.BlnCls_Start = False Then

                Me.BlnCls_Start = True

                If Me.Txt_SearchString01.Enabled = True Then
                    Me.Txt_SearchString01.Focus()
                End If

                ' When opened from an NSDTextBox, that box's HelpObject may carry an array of
                ' preset search entries; entry 0 goes to search row 1, entry 1 to row 2 and so on.
                If Me.Tag IsNot Nothing AndAlso TypeOf (Me.Tag) Is NSDTextBox Then
                    Dim TmpCtrl As NSDTextBox = Me.Tag
                    If TmpCtrl.HelpObject IsNot Nothing Then

                        Dim AutoSearchInfo() As NSD_PG_HelpList_AutoSearchInfo = TmpCtrl.HelpObject
                        Dim IntCnt As Integer
                        For IntCnt = 0 To AutoSearchInfo.Length - 1
                            ' Only indexes 0 to 4 have a case, so entries beyond the fifth are
                            ' ignored; an array of two entries fills rows 1 and 2 and leaves rows
                            ' 3 to 5 as they are.
                            Select Case IntCnt
                                Case 0
                                    Me.Txt_SearchString01.Text = AutoSearchInfo(IntCnt).Str_InputString
                                    Me.Txt_SearchString01.Tag = AutoSearchInfo(IntCnt).Obj_Tag
                                    Me.Cmb_SearchString01.SelectedIndex = AutoSearchInfo(IntCnt).Int_SearchStyle

                                Case 1
                                    Me.Txt_SearchString02.Text = AutoSearchInfo(IntCnt).Str_InputString
                                    Me.Txt_SearchString02.Tag = AutoSearchInfo(IntCnt).Obj_Tag
                                    Me.Cmb_SearchString02.SelectedIndex = AutoSearchInfo(IntCnt).Int_SearchStyle

                                Case 2
                                    Me.Txt_SearchString03.Text = AutoSearchInfo(IntCnt).Str_InputString
                                    Me.Txt_SearchString03.Tag = AutoSearchInfo(IntCnt).Obj_Tag
                                    Me.Cmb_SearchString03.SelectedIndex = AutoSearchInfo(IntCnt).Int_SearchStyle

                                Case 3
                                    Me.Txt_SearchString04.Text = AutoSearchInfo(IntCnt).Str_InputString
                                    Me.Txt_SearchString04.Tag = AutoSearchInfo(IntCnt).Obj_Tag
                                    Me.Cmb_SearchString04.SelectedIndex = AutoSearchInfo(IntCnt).Int_SearchStyle

                                Case 4
                                    Me.Txt_SearchString05.Text = AutoSearchInfo(IntCnt).Str_InputString
                                    Me.Txt_SearchString05.Tag = AutoSearchInfo(IntCnt).Obj_Tag
                                    Me.Cmb_SearchString05.SelectedIndex = AutoSearchInfo(IntCnt).Int_SearchStyle

                            End Select

                        Next

                        ' Runs the search with the preset values as if the user had pressed the
                        ' search button.
                        Btn_SearchData.PerformClick()

                    End If
                    TmpCtrl = Nothing

                End If

                ' The maximized state read from the saved settings in Load is applied here through
                ' a timer rather than in Load, so it takes effect after the form is shown.
                If Me.BlnCls_WindowsStateMaximized = True Then
                    Me.Timer_Maximized.Enabled = True
                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Dialog_HelpList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Exceptions are reported to the user in the Catch, and the Finally still resumes layout and
        ' clears BlnCls_SetStartCtrlValue.
        Me.SuspendLayout()
        Try
            ' Resetting the start flag lets Activated do its one-time work on this showing.
            Me.BlnCls_Start = False        '起動状態

            Init_PGControl(Me)
            '描画をスムーズにする
            Me.LV_Data.DBuffered = True

            'データファイル情報取得
            If StrCls_FirstFileName Is Nothing = True Then
                ' First load: remember the file chosen by the caller. Later loads reload the info
                ' for that same file name, discarding any FileInfo set in between.
                Me.StrCls_FirstFileName = Me.Cls_FileInfo.Name
            Else
                Me.Cls_FileInfo = Nothing
                Me.Cls_FileInfo = ClsPub_DataFile.GetFileInfo(Me.StrCls_FirstFileName)
            End If

            Me.IntCls_UsedTableNo = ClsPub_DataFile.GetConnectedTableList(Me.Cls_FileInfo.FileNo)
            ' With a single connected table there is nothing to switch to, so no table menu is
            ' built.
            If Me.IntCls_UsedTableNo.Length = 1 Then
                'ＯＫ　１レコードのみ
            Else
                'ファイルに関連する全テーブル名取得と名前セット
                ReDim Me.StrCls_UsedTableName(Me.IntCls_UsedTableNo.Length - 1)
                ' Fills StrCls_UsedTableName in parallel with IntCls_UsedTableNo. Exit For leaves
                ' only the inner loop, so each known table name is copied to the first used slot
                ' with the same table number and the outer loop goes on.
                For IntCntName As Integer = 0 To ClsPub_DataFile.UseTableName.Count - 1
                    For IntCntTable As Integer = 0 To Me.IntCls_UsedTableNo.Length - 1
                        With CType(ClsPub_DataFile.UseTableName(IntCntName), NSDDataFile.NSD_DataFileInfoName)
                            If .TableNo = Me.IntCls_UsedTableNo(IntCntTable) Then
                                Me.StrCls_UsedTableName(IntCntTable) = .Name.Clone
                                Exit For
                            End If
                        End With
                    Next
                Next
                ' The menu is cleared and rebuilt, and only tables accepted by IsSystemUsedTable
                ' get an item.
                ChangeTableMenu_Dispose()
                For IntCnt As Integer = 0 To Me.IntCls_UsedTableNo.Length - 1
                    If IsSystemUsedTable(Me.IntCls_UsedTableNo(IntCnt)) = True Then
                        ChangeTableMenu_AddItem(Me.StrCls_UsedTableName(IntCnt), Me.IntCls_UsedTableNo(IntCnt))
                    End If
                Next
            End If

            ' TableNo and SourceTableNo both start as the file's table; -1 here later skips the
            ' saved-size and saved-search-key restores, whose arrays are indexed by table number.
            Me.IntCls_TableNo = ClsPub_DataFile.GetTableNo(Me.Cls_FileInfo.FileNo)
            Me.IntCls_SourceTableNo = Me.IntCls_TableNo

            With Me.ToolStripStatusLabel1
                .Text = Nothing
            End With

            If String.IsNullOrEmpty(Me.StrCls_Title) = False Then
                Me.Text = Me.StrCls_Title
            End If

            Me.Lbl_UseKind.Visible = Me.BlnCls_UseKind
            Me.Lbl_UseKind.Enabled = Me.BlnCls_UseKind
            Me.Txt_UseKind.Visible = Me.BlnCls_UseKind
            Me.Txt_UseKind.Enabled = Me.BlnCls_UseKind
            ' Three fixed choices in order in-use, stopped, deleted; index 0 is selected, so
            ' searches start on in-use data.
            With Me.Cmb_UseKind
                .Items.Clear()
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("使用中", NSDDataFile.NSD_DATA_USE_KIND.USE_OK))
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("停止中", NSDDataFile.NSD_DATA_USE_KIND.USE_STOP))
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("削除", NSDDataFile.NSD_DATA_USE_KIND.USE_DELETE))
                .SelectedIndex = 0
            End With
            Me.Cmb_UseKind.Visible = Me.BlnCls_UseKind
            Me.Cmb_UseKind.Enabled = Me.BlnCls_UseKind

            '検索項目から情報を取得
            For LoopCnt As Integer = 0 To Me.Cls_FileInfo.SearchHelpDispInfo.Length - 1
                ' Each help display entry is walked per table index; FieldNames and HelpValueField
                ' are read at the same index as HelpListTableNo.
                For LoopTable As Integer = 0 To Me.Cls_FileInfo.SearchHelpDispInfo(LoopCnt).HelpListTableNo.Length - 1
                    '-1=無効　それ以外でリンク
                    If Me.Cls_FileInfo.SearchHelpDispInfo(LoopCnt).HelpListTableNo(LoopTable) > 0 Then
                        'リンクされている項目 格納する構造体作り
                        Dim LinkInfo As New NSD_PG_HelpList_LinkInfo
                        LinkInfo.Str_SourceFields = Me.Cls_FileInfo.SearchHelpDispInfo(LoopCnt).FieldNames(LoopTable)
                        LinkInfo.Int_TableNo = Me.Cls_FileInfo.SearchHelpDispInfo(LoopCnt).HelpListTableNo(LoopTable)
                        ' The link field list is comma separated, so "CODE,NAME" becomes the two
                        ' elements CODE and NAME.
                        LinkInfo.Str_LinkFields = Me.Cls_FileInfo.SearchHelpDispInfo(LoopCnt).HelpValueField(LoopTable).Split(",")

                        '配置されている場所にすでに同一のものないか？
                        Dim Blnadd As Boolean = True                            '追加チェックフラグ　TRUEなら追加
                        ' The list is created lazily on the first link; the first candidate is
                        ' then always added without a duplicate check.
                        If Me.Cls_LinkInfo Is Nothing = True Then
                            Me.Cls_LinkInfo = New ArrayList
                        Else
                            For Cnt As Integer = 0 To Me.Cls_LinkInfo.Count - 1
                                With CType(Me.Cls_LinkInfo(Cnt), NSD_PG_HelpList_LinkInfo)
                                    ' A candidate counts as a duplicate only if source field and
                                    ' table number match and the link field lists are both Nothing
                                    ' or equal element by element in the same order; for example
                                    ' an existing CODE,NAME blocks another CODE,NAME but not
                                    ' NAME,CODE.
                                    If .Str_SourceFields = LinkInfo.Str_SourceFields _
                                        AndAlso .Int_TableNo = LinkInfo.Int_TableNo Then
                                        If .Str_LinkFields Is Nothing = True AndAlso LinkInfo.Str_LinkFields Is Nothing = True Then
                                            'リンク先なし
                                            Blnadd = False
                                        ElseIf .Str_LinkFields IsNot Nothing AndAlso LinkInfo.Str_LinkFields IsNot Nothing _
                                            AndAlso .Str_LinkFields.Length = LinkInfo.Str_LinkFields.Length Then
                                            Blnadd = False
                                            For Cnt2 As Integer = 0 To .Str_LinkFields.Length - 1
                                                If .Str_LinkFields(Cnt2) <> LinkInfo.Str_LinkFields(Cnt2) Then
                                                    Blnadd = True
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        ' Stop scanning once a duplicate is found; otherwise a
                                        ' later mismatch would not change the result but would
                                        ' waste work.
                                        If Blnadd = False Then
                                            Exit For
                                        End If
                                    End If
                                End With
                            Next
                        End If

                        If Blnadd = True Then
                            '表示先が同一でない場合追加
                            Me.Cls_LinkInfo.Add(LinkInfo)
                        End If

                    End If

                Next
            Next


            ' Kept from an earlier showing if already present, otherwise created so later code can
            ' fill its text boxes.
            If Me.Cls_CtrlInfo Is Nothing = True Then
                Me.Cls_CtrlInfo = New NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
            End If

            SetSearchKeyName()


            ' Cleared before the search key combo is set, so its change handling starts from a
            ' known state.
            Me.BlnCls_Cmb_SearchString_SelectedIndexChanged = False

            '初期処理ルーチン
            Dim PeculiarType() As Type = {GetType(SyneLin.WaitAnime)}
            ' Records the controls' initial layout and rescales it for the client's display size;
            ' the resulting rate is stored globally in SngPub_DispSizeRate for other code to use.
            ' WaitAnime controls are passed as a special type.
            Using StateInfo As New NSDClass.NSD_ControlStateInfo
                With StateInfo
                    .UsePeculiarType = PeculiarType
                    .GetInitState(Me)
                    .SetStateStyle(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                    Mdl_Common.SngPub_DispSizeRate = .GetStateRate(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                End With
            End Using

            ' Reset on every load so a maximized state from an earlier showing is not carried over
            ' when no setting is saved.
            Me.BlnCls_WindowsStateMaximized = False


            If Me.IntCls_TableNo <> -1 _
                AndAlso ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_Help_FormSize Is Nothing = False _
                AndAlso String.IsNullOrEmpty(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_Help_FormSize(Me.IntCls_TableNo)) = False Then
                '位置等復元　設定保存時は自動なので、情報が無い場合とりあえず処理はしない
                Using CsvCls As New NSDClass.NSD_StringInfo

                    Dim StrBuf() As String
                    ' Saved form size is stored per table as width,height,maximized. Two empty
                    ' fields are appended so an entry holding only width and height still yields a
                    ' third field, and ReDim Preserve keeps exactly three; for 800,600 this gives
                    ' width 800, height 600 and a blank maximized flag that CBool2 turns into
                    ' False.
                    StrBuf = CsvCls.NSDSplit(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_Help_FormSize(Me.IntCls_TableNo) & ",,", ",")

                    'V6　ListViewカラム幅対応
                    ReDim Preserve StrBuf(2)

                    Dim IntWidth As Integer = ConvertInt32(StrBuf(0))
                    Dim IntHeight As Integer = ConvertInt32(StrBuf(1))
                    ' The size is only applied when both values convert to nonzero, so a blank or
                    ' unreadable entry leaves the designer size.
                    If IntWidth <> 0 AndAlso IntHeight <> 0 Then
                        If Me.Width <> IntWidth OrElse Me.Height <> IntHeight Then
                            '値が違う場合、大きさは正常かチェック
                            '画面サイズは変わっていないかチェック

                            '大きさ補正は不要としか考えられない

                            Me.Width = IntWidth
                            Me.Height = IntHeight
                        End If
                    End If

                    ' The maximized flag is only stored here; Activated applies it through
                    ' Timer_Maximized.
                    If CBool2(StrBuf(2), False) = True Then
                        Me.BlnCls_WindowsStateMaximized = True
                    End If

                End Using
            End If


            Using SetPos As New NSDClass.NSD_WindowsStartPosition
                ' Centering is done after any restored size has been applied, so the form is
                ' centered with its final dimensions.
                SetPos.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using
            '-------------------------------------------------------------------------------
            '   1行の上下空間を取得
            '
            '   引数      :なし
            '
            '   備考      :   多く1行を使った場合画面情報が多くなり表示項目が多くなるので
            '             :   表示数を１行減らす
            '-------------------------------------------------------------------------------
            Select Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize
                ' Only the large display style changes the vertical space per row; the other
                ' styles keep the current value.
                Case NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_LARGE
                    '添え字超えチェック
                    Me.IntCls_OneTextVerticalSpace = 7
                Case NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_NORMAL
                Case NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_MIDDLE
                Case NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_SP_LARGE
            End Select

            ' The flag is raised while the previously used search key is selected, so handlers
            ' fired by SelectedIndexChanged can tell this initial restore from a user change;
            ' Finally clears it even if the assignment throws.
            If Me.IntCls_TableNo <> -1 Then
                '初期処理中フララグ
                Me.BlnCls_SetStartCtrlValue = True

                '前回使用時検索で使用していた検索項目
                Me.Cmb_SearchKeyName.SelectedIndex = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Help_SearchKeyNo(Me.IntCls_TableNo)
            End If

            'サーバー重量送り用タイマー初期処理
            Init_SeverTimer()

        Catch ex As Exception
            NSDMsgBox(ex.Message, MessageBoxButtons.OK, Me.Text, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        Finally
            Me.ResumeLayout()
            '初期処理中フララグ
            Me.BlnCls_SetStartCtrlValue = False
        End Try
    End Sub

    Private Sub SFrm_HelpList_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                ' Both keys come from the system key settings, not from fixed key codes; END
                ' follows the same path as the cancel button, including the stop-only behaviour
                ' during a search.
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END
                    Cancel_Button_Click_Sub()
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LookFolder      '検索
                    GetSearchDataList()
            End Select
        Catch ex As Exception

        End Try
    End Sub


    Private Sub SFrm_HelpList_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            '検索中にフォームが閉じられた場合
            If Me.BlnCls_Searching = True Then
                Me.BlnCls_SearchStopCheck = True
                e.Cancel = True
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Passes no menu strip, with the paint arguments, to the shared underline painter.
    ''' </summary>
    Private Sub SFrm_Main_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            Dim StpMenuStrip As MenuStrip = Nothing
            Call PaintMenuUnderLine(StpMenuStrip, e)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>項目選択formの終了処理</summary>
    Private Sub Dialog_HelpList_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' The handler is detached and the timer disposed and set to Nothing, so
            ' Init_SeverTimer creates a fresh timer on the next load.
            If Cls_ServerTimer IsNot Nothing Then
                Cls_ServerTimer.Enabled = False
                RemoveHandler Cls_ServerTimer.Elapsed, AddressOf CtrlTimer_Tick
                Cls_ServerTimer.Dispose()
                Cls_ServerTimer = Nothing
            End If

            ' Cleared so the next showing runs Activated's one-time work again.
            BlnCls_Start = False        '起動状態

            If Me.Tag IsNot Nothing AndAlso TypeOf (Me.Tag) Is NSDTextBox Then
                Dim TmpCtrl As NSDTextBox = Me.Tag
                ' The preset search values are consumed once: clearing HelpObject on the opening
                ' text box stops them from refilling and re-searching the next time the list is
                ' opened from it.
                If TmpCtrl.HelpObject IsNot Nothing Then
                    TmpCtrl.HelpObject = Nothing
                End If
                TmpCtrl = Nothing
            End If
            ' Tag is cleared after use, so the form keeps no reference to the opening control
            ' after closing.
            Me.Tag = Nothing

            ChangeTableMenu_Dispose()


            UseControlInfo_Dispose()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Releases per-showing control state built while the form was open: event handlers are removed
    ''' before controls are disposed or dropped so no handler on this form stays attached.
    ''' </summary>
    Private Sub UseControlInfo_Dispose()
        Try
            '使用項目　一覧のｸﾗｽ情報の破棄（ 名称部のみ使用（本体はfmainのDataCtrlInfoが持っている ）
            If Cls_HelpComboBoxList IsNot Nothing Then
                For IntCnt = 0 To Cls_HelpComboBoxList.Length - 1
                    If Cls_HelpComboBoxList(IntCnt) IsNot Nothing Then
                        ' Only the reference to the name info is dropped here; the object itself
                        ' is not disposed.
                        Cls_HelpComboBoxList(IntCnt).Cls_SearchDataNameInfo = Nothing
                        Cls_HelpComboBoxList(IntCnt) = Nothing
                    End If
                Next
                Cls_HelpComboBoxList = Nothing
            End If

            If Me.Cls_SearchLabel IsNot Nothing Then
                For IntCnt As Integer = 0 To Me.Cls_SearchLabel.Length - 1
                    Me.Cls_SearchLabel(IntCnt) = Nothing
                Next
                Me.Cls_SearchLabel = Nothing
            End If
            If Me.Cls_SearchValueLabel IsNot Nothing Then
                For IntCnt As Integer = 0 To Me.Cls_SearchValueLabel.Length - 1
                    Me.Cls_SearchValueLabel(IntCnt) = Nothing
                Next
            End If

            If Me.Cls_HelpList IsNot Nothing Then
                For IntCnt As Integer = 0 To Me.Cls_HelpList.Length - 1
                    ' Each help button loses its click handler and tag, and its background image
                    ' is disposed before the reference is cleared.
                    RemoveHandler Me.Cls_HelpList(IntCnt).Click, AddressOf Btn_HelpList_Click
                    Clear_HelpListTag(Me.Cls_HelpList(IntCnt))
                    If Me.Cls_HelpList(IntCnt).BackgroundImage IsNot Nothing Then
                        Me.Cls_HelpList(IntCnt).BackgroundImage.Dispose()
                        Me.Cls_HelpList(IntCnt).BackgroundImage = Nothing
                    End If
                    Me.Cls_HelpList(IntCnt) = Nothing
                Next
                Me.Cls_HelpList = Nothing
            End If

            If Me.Cls_UseTextBox IsNot Nothing Then
                Me.Cls_UseTextBox.Dispose()
                Me.Cls_UseTextBox = Nothing
            End If

            If Cls_CtrlInfo IsNot Nothing AndAlso Me.Cls_CtrlInfo.Cls_TextBox IsNot Nothing Then
                For IntCnt As Integer = 0 To Me.Cls_CtrlInfo.Cls_TextBox.Length - 1
                    ' Three handlers are attached to each search text box; all three are removed
                    ' before the box is disposed.
                    RemoveHandler Me.Cls_CtrlInfo.Cls_TextBox(IntCnt).SetTextBox.KeyDown, AddressOf Txt_SearchTextBox_KeyDown
                    RemoveHandler Me.Cls_CtrlInfo.Cls_TextBox(IntCnt).Event_TextKeyDown, AddressOf TextKeyDown
                    RemoveHandler Me.Cls_CtrlInfo.Cls_TextBox(IntCnt).Event_TextLostFocus, AddressOf TextBox_LostFocus
                    Me.Cls_CtrlInfo.Cls_TextBox(IntCnt).Dispose()
                    Me.Cls_CtrlInfo.Cls_TextBox(IntCnt) = Nothing
                Next
                Me.Cls_CtrlInfo.Cls_TextBox = Nothing
            End If

            If Me.Cls_SearchComboBox IsNot Nothing Then
                For IntCnt As Integer = 0 To Me.Cls_SearchComboBox.Length - 1
                    ' The shared selection handler is removed from every search combo so a later
                    ' showing does not add a second subscription.
                    RemoveHandler Me.Cls_SearchComboBox(IntCnt).SelectedIndexChanged, AddressOf Cmb_SearchString_SelectedIndexChanged
                    Me.Cls_SearchComboBox(IntCnt) = Nothing
                Next
                Me.Cls_SearchComboBox = Nothing
            End If

            'リンク先フォーム情報初期化
            If Me.Cls_LinkInfo IsNot Nothing Then
                ' Cleared and set to Nothing so Load rebuilds the link list from scratch and its
                ' duplicate check starts empty.
                Me.Cls_LinkInfo.Clear()
                Me.Cls_LinkInfo = Nothing
            End If

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "サーバー重量送り用タイマー"
    ''' <summary>
    ''' Called from every Load but creates the timer only when none exists; it starts disabled, so
    ''' other code must enable it for CtrlTimer_Tick to run every 500 ms.
    ''' </summary>
    Private Sub Init_SeverTimer()
        Try
            If Me.Cls_ServerTimer Is Nothing Then
                Me.Cls_ServerTimer = New System.Timers.Timer
                Me.Cls_ServerTimer.Interval = 500                                                           '0.5秒ごとに発生
                Me.Cls_ServerTimer.Enabled = False
                AddHandler Me.Cls_ServerTimer.Elapsed, AddressOf CtrlTimer_Tick
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region
End Class
