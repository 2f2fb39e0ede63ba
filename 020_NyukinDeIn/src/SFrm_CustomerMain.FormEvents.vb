' Builds the search-key combo box, the per-key field arrays and the search text boxes, then
' handles redraw, closing confirmation, teardown on close and the program's function keys.
' SetSearchKeyName fills Cmb_SearchKeyName, Cls_HelpComboBoxList, Cls_SearchFieldInfo and
' Cls_SearchTextBox from Cls_FileInfo.SearchInfo. FormClosed detaches handlers before disposing
' the objects they sit on, saves the selected search key, and writes the program ini. It also
' releases form-owned objects. ProcessCmdKey consumes the program-defined keys and routes them,
' like the form KeyDown event, through SFrm_Main_KeyDown_Sub, so each key maps to one action by
' either path. BlnCls_CallDenpyouInput gates the closing prompt, the ini write and Pg_End_Dispose
' alike.
Imports NSD_PG_CtrlInfo
Imports NSD_DenpyoDataInfo
Imports NSDClass
Imports NSDClass.NSD_ControlFKeyInfo
Imports NSD_ProgramInfo
Imports NSD_FolderSelect
Imports NSDSearchDataInfo
Imports NSDSystemTable
Imports NSD_DataAndCodecs
Imports VelveNex.VelveNexTBL
Imports VelveNex.NSDC_Otodoke
Imports VelveNex.NSDC_Otodoke.SyneLinIndex
Imports VelveNex.NSDC_Otodoke.NSDButtonKind

Partial Public Class SFrm_CustomerMain
    Inherits System.Windows.Forms.Form

#Region "コントロール"

#End Region

#Region "変数"

#End Region

#Region "コンボボックス設定"

    ''' <summary>
    ''' キー名称表示専用コンボボックス設定
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    ''' <remarks>
    ''' </remarks>
    Private Sub SetSearchKeyName()

        ' IntCnt walks SearchInfo entries and later the text box slots, IntNowIndex walks the
        ' field names of one key, and IntSearchMaxLength keeps the largest upper bound of
        ' FieldNames over all keys.
        Dim IntCnt As Integer
        Dim IntNowIndex As Integer
        Dim IntSearchMaxLength As Integer

        ' Any exception ends the setup where it was reached and keeps whatever arrays were already
        ' rebuilt.
        Try

            '初期化
            Me.Cmb_SearchKeyName.Items.Clear()

            ' The combo items were cleared first, so the combo ends up empty when SearchInfo is
            ' Nothing.
            With Me.Cls_FileInfo

                '空チェック
                If .SearchInfo Is Nothing = True Then
                    ' Leaving here skips the field-info and text-box rebuild, so
                    ' Cls_SearchFieldInfo and Cls_SearchTextBox keep their earlier contents.
                    Exit Sub
                End If

                '領域解放
                Me.Cls_InpuCommon.Dispose_HelpComboBoxList(Me.Cls_HelpComboBoxList)

                'ヘルプ一覧セット
                For IntCnt = 0 To .SearchInfo.Length - 1

                    'ヘルプ一覧使用可能な場合
                    If (.SearchInfo(IntCnt).SearchHelpDispInfo.DispListStyle(0) And 1) <> 0 Then

                        'ヘルプコンボボックス用インスタンスを作成する
                        ReDim Preserve Me.Cls_HelpComboBoxList(IntCnt)
                        ' An entry is made only when bit 0 of DispListStyle(0) is set. ReDim
                        ' Preserve up to IntCnt keeps each slot at its SearchInfo index, so
                        ' skipped keys leave Nothing gaps: with only keys 0 and 2 enabled, the
                        ' array has 3 slots and slot 1 is Nothing.
                        Me.Cls_HelpComboBoxList(IntCnt) = New NSDSearchDataInfo.NSD_HelpSelsectDispInfo
                        Me.Cls_HelpComboBoxList(IntCnt).Cls_SearchDataNameInfo = .SearchInfo(IntCnt)

                        ' The name is taken from the linked search info as a separate string copy.
                        Me.Cls_HelpComboBoxList(IntCnt).Name = CStr(Me.Cls_HelpComboBoxList(IntCnt).Cls_SearchDataNameInfo.Name.Clone)
                        ' The combo position counts only enabled keys, so Int_Index records the
                        ' real SearchInfo position; with keys 0 and 2 enabled, combo item 1
                        ' carries Int_Index 2.
                        Me.Cls_HelpComboBoxList(IntCnt).Int_Index = IntCnt

                        'コンボボックスに追加
                        Me.Cmb_SearchKeyName.Items.Add(Me.Cls_HelpComboBoxList(IntCnt))

                    End If
                Next

                '再度設定
                If Me.Cmb_SearchKeyName.Items.Count <> 0 Then
                    ' The first entry is selected whenever any key is enabled. FormClosed later
                    ' saves this SelectedIndex, which is a combo position and not a SearchInfo
                    ' index.
                    Me.Cmb_SearchKeyName.SelectedIndex = 0
                End If

            End With    'Me.Cls_FileInfo

            '領域解放
            Me.Cls_InpuCommon.Dispose_SearchFieldInfo(Me.Cls_SearchFieldInfo)

            '初期化
            IntSearchMaxLength = 0

            ' This second pass covers every key, whatever its help-list bit, so
            ' Cls_SearchFieldInfo gets one entry per SearchInfo entry.
            With Me.Cls_FileInfo

                ' ReDim without Preserve starts a fresh array. An empty SearchInfo gives
                ' ReDim(-1), an empty array, and the loop below does not run.
                ReDim Me.Cls_SearchFieldInfo(.SearchInfo.Length - 1)

                For IntCnt = 0 To .SearchInfo.Length - 1

                    '各検索キー情報をインスタンスする
                    Me.Cls_SearchFieldInfo(IntCnt) = New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO

                    '-------------------------------------------------------------------------------
                    '　検索キー項目数確認
                    '-------------------------------------------------------------------------------
                    If IntSearchMaxLength < .SearchInfo(IntCnt).FieldNames.Length - 1 Then
                        ' The upper bound is kept, not the count. For keys with 2 and 4 field
                        ' names the result is 3, so the text box array later gets 4 slots.
                        IntSearchMaxLength = .SearchInfo(IntCnt).FieldNames.Length - 1
                    End If

                    '-------------------------------------------------------------------------------
                    '　検索キー用項目情報
                    '-------------------------------------------------------------------------------
                    '各検索キー項目情報をインスタンスする
                    ReDim Preserve Me.Cls_SearchFieldInfo(IntCnt).Item(.SearchInfo(IntCnt).FieldNames.Length - 1)

                    ' Each field gets its own copied FieldName and an empty SearchData, so no
                    ' earlier search value carries over.
                    For IntNowIndex = 0 To .SearchInfo(IntCnt).FieldNames.Length - 1

                        Me.Cls_SearchFieldInfo(IntCnt).Item(IntNowIndex) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
                        With Me.Cls_SearchFieldInfo(IntCnt).Item(IntNowIndex)
                            .FieldName = CStr(Me.Cls_FileInfo.SearchInfo(IntCnt).FieldNames(IntNowIndex).Clone)
                            .SearchData = Nothing
                        End With

                    Next
                Next

            End With    'Me.Cls_FileInfo

            '領域解放
            Me.Dispose_SearchTextBox()

            ' The array size is IntSearchMaxLength + 1, one box per field of the widest key. An
            ' empty SearchInfo leaves the maximum at 0, so one box is still created.
            ReDim Me.Cls_SearchTextBox(IntSearchMaxLength)

            '検索キー数分、種別分をループ
            For IntCnt = 0 To Me.Cls_SearchTextBox.Length - 1

                ' The wrapper is created first and the physical text box is attached to it by
                ' slot.
                Me.Cls_SearchTextBox(IntCnt) = New NSDTextBox

                '表示コントロールをセット
                Select Case IntCnt
                    ' Slots 0 to 4 are tied to Txt_Search01 to Txt_Search05 in order.
                    Case 0
                        Me.Cls_SearchTextBox(IntCnt).SetTextBox = Me.Txt_Search01
                    Case 1
                        Me.Cls_SearchTextBox(IntCnt).SetTextBox = Me.Txt_Search02
                    Case 2
                        Me.Cls_SearchTextBox(IntCnt).SetTextBox = Me.Txt_Search03
                    Case 3
                        Me.Cls_SearchTextBox(IntCnt).SetTextBox = Me.Txt_Search04
                    Case 4
                        Me.Cls_SearchTextBox(IntCnt).SetTextBox = Me.Txt_Search05
                End Select

                Select Case IntCnt
                    Case 0
                        '処理なし

                    Case Else
                        ' Only the first box stays as it is; every other slot's text box is hidden
                        ' here.
                        Me.Cls_SearchTextBox(IntCnt).SetTextBox.Visible = False
                End Select

                '説明表示用フレームをセット
                Me.Cls_SearchTextBox(IntCnt).AddLabelCtrl(Me.GB_Search, False)

                With Me.Cls_SearchTextBox(IntCnt)

                    '入力可能な文字列を指定
                    .InputString = NSDTextBox.INPUT_STRING.ALL

                    'オートSELECT
                    .GotFocusSelectedText = True

                    'BackColorグレー表示
                    .BackColorChange = True

                    'LabelForeColor表示
                    .LabelColorChange = True

                    '状態表示コントロールをセット
                    .SetToolStripStatusLabel = Me.ToolStripStatusLabel1
                    ' All search boxes share the same two status strip labels.
                    .SetToolStripStatusLabel2 = Me.ToolStripStatusLabel2

                    '文字列入力時に項目の最大長に合わせてテキストボックスの幅を自動で変更しない
                    .InputTextChangeWidth = False

                    '文字列入力欄のサイズ設定でデフォルトの大きさを変更
                    .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize

                    'KEY設定
                    Dim LstCls_KeyInfo As New NSD_ControlFKeyInfo_EnabledInfo
                    ' The list is created only if the new key info has none yet. Then the
                    ' help-list key is added, so these boxes enable that function key.
                    With LstCls_KeyInfo
                        If .Cls_Enabled_True_List Is Nothing = True Then
                            .Cls_Enabled_True_List = New ArrayList
                        End If
                        .Cls_Enabled_True_List.Add(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList)
                    End With
                    .FKeyInfo = LstCls_KeyInfo

                End With

                'イベントハンドラー追加
                AddHandler Me.Cls_SearchTextBox(IntCnt).SetTextBox.KeyDown, AddressOf Txt_SearchTextBox_KeyDown
                ' Dispose_SearchTextBox removes these two handlers. SetSearchKeyName calls it
                ' before rebuilding, so repeated calls do not stack handlers on the same
                ' Txt_Search controls.
                AddHandler Me.Cls_SearchTextBox(IntCnt).SetTextBox.PreviewKeyDown, AddressOf Txt_SearchTextBox_PreviewKeyDown

                '共通設定
                Call InitControl_TextBox_SetStdInfo(Me.Cls_SearchTextBox(IntCnt))
            Next

        Catch ex As Exception
            '例外発生時は処理なし
        End Try

    End Sub

#End Region

#Region "イメージリストへイメージ登録"

    ''' <summary>
    ''' イメージリストへイメージ登録
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    ''' <remarks>
    ''' </remarks>
    Private Sub SetImageList()

        ' The list is cleared before the image is added. If loading fails, the exception is
        ' swallowed and the list stays empty.
        Try

            'イメージリスト初期化
            Me.ImageList1.Images.Clear()

            'イメージリストへアイコンファイルから取得したイメージを登録
            Me.ImageList1.Images.Add(System.Drawing.Image.FromFile(""))


        Catch ex As Exception
            '例外発生時は処理なし
        End Try

    End Sub

#End Region

#Region "画面移動"

    ''' <summary>
    ''' 画面移動時、再描画
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' 作成情報：2013/11/27
    ''' </remarks>
    Private Sub SFrm_Main_Move(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Move
        ' Refresh forces a full repaint, so the Paint handler redraws the menu underline after the
        ' form moves.
        Try

            '再描画
            Me.Refresh()

        Catch ex As Exception
            '処理なし
        End Try
    End Sub

    ''' <summary>
    ''' ResizeEnd時、再描画
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' 作成情報：2013/11/27
    ''' </remarks>
    Private Sub SFrm_Main_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' A repaint is done once, when resizing ends, rather than on every resize step.
        Try

            '再描画
            Me.Refresh()

        Catch ex As Exception
            '処理なし
        End Try
    End Sub

    ''' <summary>
    ''' Paint時再描画（メニュー下罫線描画用）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' 作成情報：2013/11/27
    ''' </remarks>
    Private Sub SFrm_Main_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            ' The underline is drawn with this Paint event's graphics, so it is redrawn whenever
            ' the form repaints.
            PaintMenuUnderLine(Me.MenuStrip1, e)
        Catch ex As Exception
            '処理なし
        End Try
    End Sub

#End Region

#Region "FORM終了時処理"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     フォーム終了時処理 </summary>
    ''' <param name="sender">   ｲﾍﾞﾝﾄ発生元 </param>
    ''' <param name="e">        イベント情報 </param>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub SFrm_Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The closing flag is True only while this handler runs, including while the confirmation
        ' box is open. Finally resets it on every exit.
        Try

            'FORMCLOSINGフラグセット
            Me.BlnCls_Form1_FormClosing = True

            '２重起動モードかつエラー終了判定
            '終了確認メッセージ表示（あり設定かつ通常表示以外の終了モードで終了しようとしている）
            If Me.BlnCls_CallDenpyouInput = False Then
                ' The prompt appears only when all three hold: the form was not opened from slip
                ' input, the end-message setting is on, and no restart is under way.
                If ClsPub_PgInfo.Cls_SystemInfo.Bln_PgEndMsg = True Then
                    If Me.BlnCls_Restart = False Then
                        '通常終了ではない場合
                        If NSDMsgBox("プログラムを終了します。" & vbCrLf & "よろしいですか？", _
                                                MessageBoxButtons.YesNo, Nothing, _
                                                MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, _
                                                Me) = System.Windows.Forms.DialogResult.No Then
                            '終了しない場合
                            e.Cancel = True
                            ' Answering No cancels the close. Exit Sub still runs the Finally
                            ' block, which clears the closing flag.
                            Exit Sub
                        End If
                    End If

                End If
            End If


        Catch ex As Exception
            '処理なし
        Finally
            Me.BlnCls_Form1_FormClosing = False
        End Try

    End Sub

#End Region

#Region "FORMCLOSED"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' フォームCLOSED処理中にエラーが発生しても、異常終了はさせない </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub SFrm_Main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Throughout this handler, event handlers are detached before the objects that raise them
        ' are disposed. An exception anywhere skips the rest of the teardown.
        Try

            'キーコントロールを解放
            If Me.Cls_KeyInfo Is Nothing = False Then
                ' Setting the field to Nothing after Dispose means a second pass finds nothing to
                ' release.
                Me.Cls_KeyInfo.Dispose()
                Me.Cls_KeyInfo = Nothing
            End If

            'フォーカス設定入力ボックスを初期化
            If Me.Cls_LastInputTextBox Is Nothing = False Then
                Me.Cls_LastInputTextBox = Nothing
            End If

            'チェック入力ボックス領域確保解放
            If Me.Cls_LastInputTextBoxCheck Is Nothing = False Then

                ' Each element is cleared before the array reference is dropped.
                For IntCnt As Integer = 0 To Me.Cls_LastInputTextBoxCheck.Length - 1
                    Me.Cls_LastInputTextBoxCheck(IntCnt) = Nothing
                Next

                Me.Cls_LastInputTextBoxCheck = Nothing

            End If

            'コンボボックス解放
            If Me.Cls_CmbBoxList Is Nothing = False Then
                For IntCnt As Integer = 0 To Me.Cls_CmbBoxList.Count - 1
                    ' Each list item is cast directly. An item of another type throws, and the
                    ' Catch then skips every later release step.
                    Dim StCls_ComboBoxInfo As NSD_Combobox_Info = DirectCast(Me.Cls_CmbBoxList(IntCnt), NSD_Combobox_Info)
                    RemoveHandler StCls_ComboBoxInfo.Cls_Cmb.GotFocus, AddressOf Cmb_GotFocus
                    RemoveHandler StCls_ComboBoxInfo.Cls_Cmb.LostFocus, AddressOf Cmb_LostFocus
                    RemoveHandler StCls_ComboBoxInfo.Cls_Cmb.SelectedIndexChanged, AddressOf Cmb_SelectedIndexChanged
                    RemoveHandler StCls_ComboBoxInfo.Cls_Cmb.KeyDown, AddressOf Cmb_KeyDown
                    ' All four combo handlers are removed before the wrapper is disposed, so no
                    ' event reaches this form through a disposed wrapper.
                    StCls_ComboBoxInfo.Dispose()
                    StCls_ComboBoxInfo = Nothing
                Next
                ' The list is cleared and then dropped, so the Nothing check skips this block if
                ' it runs again.
                Me.Cls_CmbBoxList.Clear()
                Me.Cls_CmbBoxList = Nothing
            End If

            'データ検索コンボボックス選択インデックス保持
            If Me.Cmb_SearchKeyName.Items.Count <> 0 Then
                ' The saved value is stored per main table number. It is the combo position among
                ' enabled keys, or -1 when nothing is selected.
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Help_SearchKeyNo(Me.IntCls_MainTableNo) = Me.Cmb_SearchKeyName.SelectedIndex
            End If

            '終了時処理（主に終了戻り値に関する処理を行う）
            '二重起動モードをエラー終了された場合にも、プログラムのインスタンスとして残ってしまうため、FormClosingでは行っていない
            If Me.BlnCls_CallDenpyouInput = False Then
                ' Ini writing is skipped when the form was opened from slip input or the not-save
                ' flag is set. Per the comment above, it is done here rather than in FormClosing.
                If Me.BlnCls_WriteProgramIni_NotSave = False Then
                    Call WriteProgramIni(ClsPub_PgInfo, Nothing, Nothing, True)
                End If
            End If

            If Me.BlnCls_CtrlSetEventInfo Is Nothing = False Then

                ' All three controls are addressed at index SAKI1.
                Dim IntCtrlIndex As SyneLinIndex
                IntCtrlIndex = SAKI1

                ' Each flag records whether its handler was attached, so only attached handlers
                ' are removed. Resetting the flag stops a second removal.
                If Me.BlnCls_CtrlSetEventInfo(0) = True Then
                    RemoveHandler Me.NsdC_Otodoke1.Ctrl_Button(BTN1_OTODOKE_ADD, IntCtrlIndex).Click, AddressOf Btn_OtodokeListAdd_Click
                    Me.BlnCls_CtrlSetEventInfo(0) = False
                End If
                If Me.BlnCls_CtrlSetEventInfo(1) = True Then
                    RemoveHandler Me.NsdC_Otodoke1.Ctrl_Button(BTN1_OTODOKE_DELETE, IntCtrlIndex).Click, AddressOf Btn_OtodokeListDelete_Click
                    Me.BlnCls_CtrlSetEventInfo(1) = False
                End If
                If Me.BlnCls_CtrlSetEventInfo(2) = True Then
                    RemoveHandler Me.NsdC_Otodoke1.Ctrl_ListView(SAKI1).SelectedIndexChanged, AddressOf Lv_OtodokeList_SelectedIndexChanged
                    Me.BlnCls_CtrlSetEventInfo(2) = False
                End If
            End If

            'ラベルの解放
            If Me.Cls_HelpLabelList Is Nothing = False Then
                For IntCnt As Integer = 0 To Me.Cls_HelpLabelList.Count - 1
                    ' Each label is cast and disposed before the list is cleared and dropped.
                    Dim StCls_Label As NSDLabel = DirectCast(Me.Cls_HelpLabelList(IntCnt), NSDLabel)
                    StCls_Label.Dispose()
                    StCls_Label = Nothing
                Next
                Me.Cls_HelpLabelList.Clear()
                Me.Cls_HelpLabelList = Nothing
            End If

            '領域解放
            Me.SetHelpList(False)

            '領域解放
            Me.Dispose_HelpCustomer()

            Me.SetOtherFormInfo(False)

            '領域解放
            Me.Cls_InpuCommon.Dispose_HelpComboBoxList(Me.Cls_HelpComboBoxList)
            ' Both arrays are released through Cls_InpuCommon, so these calls must come before it
            ' is disposed and set to Nothing below.
            Me.Cls_InpuCommon.Dispose_SearchFieldInfo(Me.Cls_SearchFieldInfo)

            If Me.Cls_InpuCommon Is Nothing = False Then

                Me.Cls_InpuCommon.Dispose()
                Me.Cls_InpuCommon = Nothing

            End If

            ' Search boxes are released after Cls_InpuCommon, and their handlers are removed
            ' inside Dispose_SearchTextBox.
            Me.Dispose_SearchTextBox()

            '画面コントロール格納用クラスインスタンスを解放
            If Me.Cls_MainCtrlInfo Is Nothing = False Then

                ' Every table's text box wrappers have their handlers detached and their linked
                ' setting objects disposed before the table info itself is disposed.
                For IntCnt As Integer = 0 To Me.Cls_MainCtrlInfo.Cls_OneTableInfo.Length - 1

                    If Me.Cls_MainCtrlInfo.Cls_OneTableInfo(IntCnt) Is Nothing = False Then

                        With Me.Cls_MainCtrlInfo.Cls_OneTableInfo(IntCnt)

                            If .Cls_TextBox Is Nothing = False Then

                                For IntLoopCnt As Integer = 0 To .Cls_TextBox.Length - 1

                                    If .Cls_TextBox(IntLoopCnt).SetTextBox Is Nothing = False Then

                                        'オブジェクト解放
                                        RemoveHandler .Cls_TextBox(IntLoopCnt).Event_TextGotFocus, AddressOf TextBox_GotFocus

                                        ' KeyDown is removed from the inner text box, while the
                                        ' focus and preview events are removed from the wrapper's
                                        ' own events.
                                        RemoveHandler .Cls_TextBox(IntLoopCnt).SetTextBox.KeyDown, AddressOf TextBox_KeyDown

                                        'オブジェクト解放
                                        RemoveHandler .Cls_TextBox(IntLoopCnt).Event_TextPreviewKeyDown, AddressOf TextPreviewKeyDown

                                        'オブジェクト解放
                                        RemoveHandler .Cls_TextBox(IntLoopCnt).Event_TextPreviewKeyDown, AddressOf TextBox_PreviewKeyDown

                                        'オブジェクト解放
                                        RemoveHandler .Cls_TextBox(IntLoopCnt).Event_TextLostFocus, AddressOf TextBox_LostFocus

                                    End If

                                    If .Cls_TextBox(IntLoopCnt).SetButton Is Nothing = False Then

                                        RemoveHandler .Cls_TextBox(IntLoopCnt).Event_ButtonGotFocus, AddressOf Button_GotFocus
                                        RemoveHandler .Cls_TextBox(IntLoopCnt).Event_ButtonLostFocus, AddressOf Button_LostFocus

                                    End If

                                    If .Cls_TextBox(IntLoopCnt).SetOtherFormObject Is Nothing = False Then

                                        ' The stored object is cast so that the Click handler on
                                        ' its button can be removed.
                                        Dim StCls_OtherFrom As NSD_PG_OtherFormRunInfo = DirectCast(.Cls_TextBox(IntLoopCnt).SetOtherFormObject, NSD_PG_OtherFormRunInfo)

                                        If StCls_OtherFrom.Cls_Button Is Nothing = False Then
                                            RemoveHandler StCls_OtherFrom.Cls_Button.Click, AddressOf FromShow_Button_Click
                                        End If

                                    End If

                                    'Cls_SettingObjectのオブジェクト解放処理
                                    If Me.Cls_MainCtrlInfo.Cls_OneTableInfo(IntCnt) Is Nothing = False Then
                                        If Me.Cls_MainCtrlInfo.Cls_OneTableInfo(IntCnt).Cls_TextBox(IntLoopCnt).SetLinkInfoObject Is Nothing = False Then

                                            Dim StCls_TextLinkInfo As NSD_PG_Text_LinkInfo
                                            ' The linked setting object is disposed and the
                                            ' reference cleared, so the link info no longer holds
                                            ' it.
                                            StCls_TextLinkInfo = DirectCast(Me.Cls_MainCtrlInfo.Cls_OneTableInfo(IntCnt).Cls_TextBox(IntLoopCnt).SetLinkInfoObject, NSD_PG_Text_LinkInfo)

                                            If StCls_TextLinkInfo.Cls_SettingObject Is Nothing = False Then
                                                DirectCast(StCls_TextLinkInfo.Cls_SettingObject, NSDDataFile.NSD_READ_AND_SETTING_CONTROL_INFO).Dispose()
                                                StCls_TextLinkInfo.Cls_SettingObject = Nothing
                                            End If

                                        End If
                                    End If

                                Next

                            End If

                        End With

                        ' The table entry is disposed and then set to Nothing, so the Nothing
                        ' check above skips it on a later pass.
                        Me.Cls_MainCtrlInfo.Cls_OneTableInfo(IntCnt).Dispose()
                        Me.Cls_MainCtrlInfo.Cls_OneTableInfo(IntCnt) = Nothing
                    End If
                Next

                ' The container is disposed only after every table entry it holds has been
                ' released.
                Me.Cls_MainCtrlInfo.Dispose()
                Me.Cls_MainCtrlInfo = Nothing

            End If

            'システムテーブルを閉じる
            If Me.Cls_SystemTableWrite Is Nothing = False Then
                ' The system table writer is disposed and dropped.
                Me.Cls_SystemTableWrite.Dispose()
                Me.Cls_SystemTableWrite = Nothing
            End If

            If Me.Cls_TabManager Is Nothing = False Then
                ' The tab manager is released the same way, by dispose and then Nothing.
                Me.Cls_TabManager.Dispose()
                Me.Cls_TabManager = Nothing
            End If

            ' This field is only dropped, not disposed.
            Me.Cls_SpeciallyIndexInfo = Nothing

            ' The form's icon is released next, through Dispose_MyIcon.
            Dispose_MyIcon()

            '二重起動モードかつエラー終了
            If Me.BlnCls_CallDenpyouInput = False Then
                ' The same flag that gates the closing prompt and the ini write also gates the
                ' final end processing.
                Call Pg_End_Dispose()
            End If


        Catch ex As Exception
            'PG終了時にエラーが発生してもメニューへは戻る
        End Try

    End Sub

#Region "アイコンの解放"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' アイコンの解放（解放処理１）：呼び出し元（SFrm_CustomerMain）自身のアイコン</summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub Dispose_MyIcon()
        ' Setting Icon to Nothing drops the form's reference to its icon. Any exception is
        ' ignored.
        Try
            If Me.Icon Is Nothing = False Then
                Me.Icon = Nothing
            End If
        Catch ex As Exception
            '何もしない
        End Try
    End Sub

#End Region

#Region "画面内生成オブジェクト解放"

    ''' <summary>
    ''' 検索用テキストボックス解放
    ''' </summary>
    ''' <remarks>
    ''' 作成情報：2011/02/10
    ''' </remarks>
    Private Sub Dispose_SearchTextBox()

        Dim IntCnt As Integer

        Try

            ' For each slot, the wrapper's focus events are detached from TextBox_GotFocus and
            ' TextBox_LostFocus, besides the two key handlers added in SetSearchKeyName. Then the
            ' wrapper is disposed, its slot is cleared and finally the array is dropped.
            If Me.Cls_SearchTextBox Is Nothing = False Then
                For IntCnt = 0 To Me.Cls_SearchTextBox.Length - 1
                    RemoveHandler Me.Cls_SearchTextBox(IntCnt).SetTextBox.KeyDown, AddressOf Txt_SearchTextBox_KeyDown
                    RemoveHandler Me.Cls_SearchTextBox(IntCnt).SetTextBox.PreviewKeyDown, AddressOf Txt_SearchTextBox_PreviewKeyDown
                    RemoveHandler Me.Cls_SearchTextBox(IntCnt).Event_TextGotFocus, AddressOf TextBox_GotFocus
                    RemoveHandler Me.Cls_SearchTextBox(IntCnt).Event_TextLostFocus, AddressOf TextBox_LostFocus
                    Me.Cls_SearchTextBox(IntCnt).Dispose()
                    Me.Cls_SearchTextBox(IntCnt) = Nothing
                Next
                Me.Cls_SearchTextBox = Nothing
            End If

        Catch ex As Exception
            '但し、例外発生時は処理なし
        End Try

    End Sub

    ''' <summary>
    ''' 画面内生成オブジェクト解放：得意先ヘルプフォームオブジェクト解放
    ''' </summary>
    ''' <remarks>
    ''' 作成情報：2011/02/10
    ''' 変更情報：2011/04/20
    ''' </remarks>
    Private Sub Dispose_HelpCustomer()

        Try

            If Me.Cls_HelpCustomer Is Nothing = False Then

            End If

        Catch ex As Exception
            '但し、例外発生時は処理なし
        End Try

    End Sub

#End Region

#End Region

#Region "キーイベント処理"

    '-2014.02.15 Add Start
    '--------------------------------------------------------------------------
    '■ ON-OFF保証にて,内部プロシージャー化
    '--------------------------------------------------------------------------

    Private Sub SFrm_Main_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Only KeyCode is passed, so modifiers are dropped here, while ProcessCmdKey passes the
        ' full keyData including modifiers.
        Try

            '変更係るキーアサインの処理には本体へ追加すること.
            SFrm_Main_KeyDown_Sub(e.KeyCode)

        Catch ex As Exception
        End Try

    End Sub

    Private Sub SFrm_Main_KeyDown_Sub(ByVal IntVal_Keys As System.Windows.Forms.Keys)

        ' BlnCls_Flg becomes True when either combo list is dropped down.
        Dim BlnCls_Flg As Boolean

        Try

            ' Cases are compared in order against the configured key values, so if two settings
            ' hold the same key, the earlier case wins.
            Select Case IntVal_Keys

                ' PgEnd is skipped while either combo list is open, so the end key then ends
                ' nothing.
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END

                    'コンボボックスが開かれていた場合は閉じる
                    BlnCls_Flg = False
                    If Me.Cmb_SearchKeyName.DroppedDown = True Then
                        BlnCls_Flg = True
                    End If
                    If Me.Cmb_UseKind.DroppedDown = True Then
                        BlnCls_Flg = True
                    End If

                    If BlnCls_Flg = False Then
                        Call PgEnd()
                    End If

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData
                    ' Passing True to ClearData starts a new record.
                    Call ClearData(True)

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write
                    ' The write runs only after IsWriteOk allows it.
                    If IsWriteOk() = True Then
                        Call WriteData()
                    End If

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_FirstData	 'Home key
                    ' Each navigation key acts only while its button is enabled, so a key cannot
                    ' do what the disabled button cannot.
                    If Me.Btn_FirstData.Enabled = True Then
                        Call Btn_FirstData_Click_Sub()
                    End If

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_BeforeData	 'PageUp
                    If Me.Btn_BeforeData.Enabled = True Then
                        Call Btn_BeforeData_Click_Sub()
                    End If

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_AfterData	 'PageDown
                    If Me.Btn_NextData.Enabled = True Then
                        Call Btn_NextData_Click_Sub()
                    End If

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LastData	 'End
                    If Me.Btn_LastData.Enabled = True Then
                        Call Btn_LastData_Click_Sub()
                    End If

            End Select

        Catch ex As Exception
        End Try

    End Sub

    '----------------------------------------------------------------------------------------------------------------
    '機能：プログラムキー定義
    '引数：なし
    '戻値：なし
    '備考：
    '----------------------------------------------------------------------------------------------------------------
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        '>>>>>プログラム定義キーが押された場合
        Select Case keyData

            ' The listed keys are consumed by returning True, so the focused control and the form
            ' KeyDown event do not get them for the same press. Delete, HELPList, Print,
            ' LookFolder and INSERT have no case in SFrm_Main_KeyDown_Sub, so this form gives them
            ' no action here.
            Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList,
                 ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData,
                 ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LookFolder,
                 ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_BeforeData, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_AfterData,
                 ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_INSERT, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END,
                 ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_FirstData,
                 ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LastData

                Call SFrm_Main_KeyDown_Sub(keyData)
                Return True


            ' Every other key goes through normal WinForms command-key processing.
            Case Else
                '>>>>>プログラム定義キー以外が押された場合は、通常の処理が実行される
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select

    End Function

    '-2014.02.15 Add  End

#End Region

End Class
