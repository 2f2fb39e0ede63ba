' Routes keyboard, focus and check events for this dialog's search boxes, entry text boxes, check
' boxes and buttons. Search boxes move focus among the visible search fields, and once past the
' last visible one they run the search and load the record found. Entry text boxes color their
' related group boxes on focus and, on leaving, run TextBox_LostFocus_Sub, which enables writing
' on change, resolves a customer group or linked data, and reloads by number through
' SetNewNoInputText. Check boxes evaluate their configured conditions and push values into other
' controls through ChangeCtrlConditions, which can re-enter TextBox_LostFocus_Sub. A
' SetCheckObject marker, held on a control for one change pass, stops these chained updates from
' reprocessing that control, and each handler swallows its exceptions.
Partial Public Class Dialog_TankaWrite
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

#End Region

#Region "定数宣言"

    'メンテナンス系の変数

    '(2008.11.10) セキュリティチェック追加

#End Region

#Region "Txt_SearchTextBox_KeyDown - 検索 - KeyDownイベント"

    ''' <summary>
    ''' Moves focus through Cls_SearchTextBox in array order, skipping hidden boxes, and runs the
    ''' search when Enter or Down finds no visible box after the current one. PageUp and PageDown
    ''' step the search key combo box instead.
    ''' </summary>
    Private Sub Txt_SearchTextBox_KeyDown(ByVal sender As Object, _
                                          ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            ' Holds the sender's position in Cls_SearchTextBox and stays -1 when the sender is not
            ' in the array, which both the Up and the Enter/Down branches depend on.
            Dim ForwardFocusIndex As Integer = -1           '前へフォーカスを設定するインデックス番号
            Dim CountIndex As Integer                       'インデックス番号を数えるためのカウント変数
            Dim SearchIndex As Integer = -1                 'フォーカスを設定するインデックス番号
            Dim LoopCount As Integer                        'ループ数を数えるためのカウント変数
            Dim BlnSearch As Boolean                        '検索に成功したときTrue

            Select Case e.KeyCode
                'PageUpキー
                Case Keys.PageUp
                    ' Steps back one entry and stops at the first; Exit Sub keeps the key away
                    ' from everything below.
                    If Me.Cmb_SearchKeyName.SelectedIndex <> 0 Then
                        Me.Cmb_SearchKeyName.SelectedIndex -= 1
                    End If
                    Exit Sub
                    'Pagedownキー
                Case Keys.PageDown
                    ' Steps forward one entry and stops at the last; with no Exit Sub the branch
                    ' ends at End Select and the handler returns.
                    If Me.Cmb_SearchKeyName.SelectedIndex < Me.Cmb_SearchKeyName.Items.Count - 1 Then
                        Me.Cmb_SearchKeyName.SelectedIndex += 1
                    End If
                    '上キー
                Case Keys.Up
                    ' Matches the sender by reference, so two boxes holding the same text are
                    ' still told apart.
                    For CountIndex = 0 To Cls_SearchTextBox.Length - 1
                        '同じオブジェクトの場合
                        If Cls_SearchTextBox(CountIndex).SetTextBox Is sender Then
                            'インデックス番号の保持
                            ForwardFocusIndex = CountIndex
                            Exit For
                        End If
                    Next

                    '検索項目が一つ目でない場合は、前にあるコントロールを検索
                    If ForwardFocusIndex <> 0 Then
                        ' If the sender was not found, ForwardFocusIndex is -1, the loop below
                        ' runs from -2 down to 0 and never executes, and the handler exits with
                        ' focus unchanged.
                        SearchIndex = -1

                        ' Walks back to the nearest visible box: with boxes 0 to 3 and box 2
                        ' hidden, Up from box 3 lands on box 1.
                        For LoopCount = ForwardFocusIndex - 1 To 0 Step -1
                            If Cls_SearchTextBox(LoopCount).SetTextBox.Visible = True Then
                                SearchIndex = LoopCount
                                Exit For
                            End If
                        Next

                        ' No visible box comes before the sender, so focus stays where it is
                        ' instead of going to the combo box.
                        If SearchIndex = -1 Then
                            Exit Sub
                        End If

                        Cls_SearchTextBox(SearchIndex).SetTextBox.Focus()
                    Else
                        '検索項目が一つ目の場合、検索条件選択コントロールへフォーカス
                        If Me.Cmb_SelectStd.Enabled = True Then
                            ' Reached only from the first search box; opening the drop-down lets
                            ' the user pick the search standard straight away.
                            Me.Cmb_SelectStd.Focus()
                            Me.Cmb_SelectStd.DroppedDown = True
                        End If
                    End If
                    Exit Sub
                    'Enterキー
                Case Keys.Enter, Keys.Down
                    ' Same lookup as in the Up branch; a missing sender leaves ForwardFocusIndex
                    ' at -1, so the forward loop starts at 0 and the first visible box gets focus.
                    For CountIndex = 0 To Cls_SearchTextBox.Length - 1
                        '同じオブジェクトの場合
                        If Cls_SearchTextBox(CountIndex).SetTextBox Is sender Then
                            'インデックス番号の保持
                            ForwardFocusIndex = CountIndex
                            Exit For
                        End If
                    Next

                    SearchIndex = -1

                    '後にあるコントロールを検索
                    For LoopCount = ForwardFocusIndex + 1 To Cls_SearchTextBox.Length - 1
                        If Cls_SearchTextBox(LoopCount).SetTextBox.Visible = True Then
                            SearchIndex = LoopCount
                            Exit For
                        End If
                    Next

                    ' No visible box follows, so the key acts as the search command: with boxes 0
                    ' to 3 and box 3 hidden, Enter on box 2 searches instead of moving.
                    If SearchIndex = -1 Then
                        '検索処理

                        BlnSearch = False

                        ' A result of 0 means no match; any other value is passed on as the record
                        ' number to load.
                        Dim Int64_SreachResult As Long = GetSearchDataList()
                        If Int64_SreachResult <> 0 Then
                            BlnSearch = True
                        End If

                        ' With no match the screen is cleared through ClearData(True) rather than
                        ' leaving the previous record shown.
                        If BlnSearch = True Then
                            ' A False return shows an error box, but the focus step below still
                            ' runs.
                            If DataReadAndDisp(Int64_SreachResult) = False Then
                                Call CYRIBEXMsgBox("データの読込に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Me)
                            End If
                        Else
                            '画面クリア
                            ClearData(True)
                        End If

                        ' The focus target after a search depends on the first element of
                        ' BlnCls_Found_GenTanka: when it is False, focus goes to the main text box
                        ' whose index is stored at position 9 of IntCls_SetTextBoxIndexList,
                        ' otherwise to main text box 0.
                        If Not BlnCls_Found_GenTanka(0) Then

                            Me.Cls_MainTableCtrlInfo.Cls_TextBox(IntCls_SetTextBoxIndexList(9)).SetTextBox.Focus()

                        Else

                            Me.Cls_MainTableCtrlInfo.Cls_TextBox(0).SetTextBox.Focus()

                        End If

                    Else
                        Cls_SearchTextBox(SearchIndex).SetTextBox.Focus()
                    End If
                    Exit Sub

            End Select
        Catch ex As Exception

        End Try
    End Sub

#End Region


#Region "TextBox_GotFocus - データ入力*各テキストボックスコントロール - Gotfocusイベント - TextBoxの共通イベント"

    '**********************************************************************
    '　機能：フォーカスが設定された時の処理
    '
    '　引数：sender : コントロール自体
    '        e      : イベントの引数
    '
    '　戻値：- : -
    '
    '**********************************************************************
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Shared by the entry text boxes: it enables function keys for the control, highlights its
        ' related group boxes, and for the number input box only it keeps the text that box held
        ' on entry.
        Try
            '例外が発生する可能性あり

            'ファンクションキー制御
            Cls_KeyInfo.SetKeyEnabled(sender, True, True)

            'ボーダーカラー変更
            TextBox_BorderColor(sender, True, False)

            '伝票№の場合
            If Not Me.Cls_MainTableCtrlInfo.Cls_TextBox Is Nothing Then
                ' SetNewNoInputText compares against the text saved here, so leaving the number
                ' box with an unchanged value does not reload the record.
                If Me.Cls_MainTableCtrlInfo.Cls_TextBox(Me.Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Equals(sender) Then
                    'フォーカスを取得した時のNo(伝票№)のテキストを変数に保持する
                    Me.StrCls_NoInputTextBoxGotFocusText = Me.Cls_MainTableCtrlInfo.Cls_TextBox(Me.Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Text
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "TextBox_KeyDown - データ入力*各テキストボックスコントロール - KeyDownイベント - TextBoxの共通イベント"

    '**********************************************************************
    '　機能：キーが押された時の処理
    '
    '　引数：sender : コントロール自体
    '        e      : イベントの引数
    '
    '　戻値：- : -
    '
    '**********************************************************************
    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Enter on the last input box writes the record, while Txt_GroupNo gets its own Up, Down
        ' and Enter handling.
        Try
            '例外が発生する可能性あり

            '(2006.09.27) 最後のコントロールでEnter時書き込み処理
            If Not Me.Cls_LastInputTextBox Is Nothing Then
                ' Any key on the last input box ends the handler after this Select, so the
                ' group-number branch below never runs for that box.
                If Me.Cls_LastInputTextBox.Equals(sender) Then
                    Select Case e.KeyCode
                        ' Writing needs Enter without Shift, the Bln_LastDataInputWrite setting
                        ' and an enabled OK button; Shift+Enter or a disabled button does nothing.
                        Case Keys.Enter
                            'Enter時書き込み処理
                            If e.Shift = False AndAlso _
                               ClsPub_PgInfo.Cls_SystemInfo.Bln_LastDataInputWrite Then
                                'OKボタンClickイベントの処理をサブルーチン化した為 (2006.09.27)
                                If Me.OK_Button.Enabled = True Then
                                    Me.OK_Button_Click_Sub()
                                End If
                            End If
                        Case Else
                            'なにもしない
                    End Select
                    Exit Sub
                End If
            End If

            ' Up returns to the search-standard combo box with its list open; Down and Enter force
            ' the customer-group lookup.
            If (sender.Equals(Me.Txt_GroupNo)) Then

                Select Case e.KeyCode
                    Case Keys.Up
                        Me.Cmb_SelectStd.Focus()
                        'フォーカスが設定する
                        Me.Cmb_SelectStd.DroppedDown = True
                    ' Setting GotLostTextChange before the call makes TextBox_LostFocus_Sub take
                    ' its changed-value path, so the group lookup runs even when the text was not
                    ' edited.
                    Case Keys.Down, Keys.Enter
                        '無理やり テキストボックスの文字列変更を行う
                        Me.Cls_CustomerGroupTxtBox.GotLostTextChange = True
                        Me.TextBox_LostFocus_Sub(Me.Cls_CustomerGroupTxtBox)
                End Select
            End If
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "TextPreviewKeyDown - データ入力*各テキストボックスコントロール - PreviewKeyDownイベント - TextBoxの共通イベント"
    ''' <summary>
    ''' Clears the box and every text box paired with it when the configured delete key is pressed;
    ''' PageUp and PageDown end the handler with nothing done.
    ''' </summary>
    Private Sub TextPreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        '(2017.01.10) トークン番号:000
        '機能：Delete、BackSpaceキーの制御
        Dim CountIndex As Integer
        Dim CheckCtrl As CYRIBEXTextBox
        Dim Ctrl As CYRIBEXTextBox

        Try
            Select Case e.KeyCode
                'PageUpキー
                Case Keys.PageUp
                    Exit Sub

                    'pagedownキー
                Case Keys.PageDown
                    Exit Sub
                ' Compared with e.KeyCode, so only the key itself counts and modifier keys are
                ' ignored.
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete

                    ' The box itself is cleared before SetObject is cast, so if that cast throws
                    ' the box stays empty while its paired boxes keep their text.
                    Ctrl = DirectCast(sender, CYRIBEXTextBox)
                    Ctrl.SetTextBox.Text = Nothing

                    With DirectCast(Ctrl.SetObject, CYRIBEX_PG_Text_MaintenanceInfo)
                        ' Finds the list entry that wraps the same inner TextBox and clears its
                        ' SetOtherTextBox and every box in SetOtherTextBoxs; only the first
                        ' matching entry is used.
                        For CountIndex = 0 To .Cls_CtrlList.Count - 1
                            If TypeOf .Cls_CtrlList.Item(CountIndex) Is CYRIBEXTextBox Then
                                CheckCtrl = DirectCast(.Cls_CtrlList.Item(CountIndex), CYRIBEXTextBox)
                                If CheckCtrl.SetTextBox Is Ctrl.SetTextBox Then
                                    If Not CheckCtrl.SetOtherTextBox Is Nothing Then
                                        CheckCtrl.SetOtherTextBox.Text = Nothing
                                    End If
                                    If Not CheckCtrl.SetOtherTextBoxs Is Nothing Then
                                        Dim i As Integer
                                        For i = 0 To CheckCtrl.SetOtherTextBoxs.Length - 1
                                            CheckCtrl.SetOtherTextBoxs(i).Text = Nothing
                                        Next i
                                    End If
                                    Exit For
                                End If
                            End If
                        Next CountIndex

                    End With

            End Select
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "TextBox_PreviewKeyDown - データ入力*各テキストボックスコントロール - PreviewKeyDownイベント - TextBoxの共通イベント"

    '**********************************************************************
    '　機能：キーが押された時の処理
    '
    '　引数：sender : コントロール自体
    '        e      : イベントの引数
    '
    '　戻値：- : -
    '
    '**********************************************************************
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        '(2019.03.27)
        '機能：ファンクションキーの制御
        Try
            'ShowWritePgキー(CF12)の場合
            If e.KeyData = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg Then
                ' e.KeyData includes modifier flags, so the full key combination must match; a
                ' match clicks the button stored in SetOtherFormObject, with Nothing as the event
                ' arguments.
                With DirectCast(sender, CYRIBEXTextBox)
                    If Not .SetOtherFormObject Is Nothing Then
                        If Not DirectCast(.SetOtherFormObject, CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button Is Nothing Then
                            Me.FromShow_Button_Click(DirectCast(.SetOtherFormObject, CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button, Nothing)
                        End If
                    End If
                End With
            End If
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "TextBox_LostFocus - データ入力*各テキストボックスコントロール - Lostfocusイベント - TextBoxの共通イベント"

    '**********************************************************************
    '　機能：フォーカスが解除された時の処理
    '
    '　引数：sender : コントロール自体
    '        e      : イベントの引数
    '
    '　戻値：- : -
    '
    '**********************************************************************
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Skipped while the form is closing, so no lookup or record reload runs during closing.
        Try
            '例外が発生する可能性あり

            'フォームが閉じられる処理中でないとき
            If Me.BlnCls_Form1_FormClosing = False Then

                'ファンクションキー制御
                If Not Cls_KeyInfo Is Nothing Then
                    ' Cls_KeyInfo is checked for Nothing here, unlike in TextBox_GotFocus.
                    Me.Cls_KeyInfo.SetKeyEnabled(sender, True, False)
                End If

                Call Me.TextBox_LostFocus_Sub(sender)

            End If
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Does the leave-the-box work for one text box and is also called by TextBox_KeyDown and
    ''' ChangeCtrlConditions. It claims the SetCheckObject marker, enables writing when the text
    ''' differs from SetInputCheckObject, resets the border, resolves a customer group or the box's
    ''' link data when GotLostTextChange is set, and finally reloads by number for the number box.
    ''' Passing BlnVal_ColorChange as False skips the border reset.
    ''' </summary>
    Private Sub TextBox_LostFocus_Sub(ByVal sender As Object, Optional ByVal BlnVal_ColorChange As Boolean = True)
        Try
            Dim CtrlBuf As CYRIBEXTextBox = DirectCast(sender, CYRIBEXTextBox)
            Dim BlnMarkerSet As Boolean = False
            ' The inner Try lets its Finally release the marker even when a lookup throws.
            Try
                '連動の処理を行っていない場合
                If CtrlBuf.SetCheckObject Is Nothing Then
                    '連動の処理が動作中であることを定数で代入します。
                    '連動は表示を変えるコントロールを直接変える為、
                    'ログ書込の処理を無視する為にフラグとしても
                    '使用します。
                    CtrlBuf.SetCheckObject = CstIntCls_ConditionsCheck
                    ' Records that this call owns the marker; a call that finds SetCheckObject
                    ' already set does nothing, which stops chained updates from re-running the
                    ' same box.
                    BlnMarkerSet = True

                    '入力前データの取得
                    Dim DestTextBox As System.Windows.Forms.TextBox = DirectCast(sender, CYRIBEXTextBox).SetTextBox

                    ' With no SetInputCheckObject the old value is Nothing, which VB string
                    ' comparison treats like an empty string, so empty text counts as unchanged
                    ' and any other text as changed.
                    Dim BeforeDataBuf As String = Nothing
                    If Not (DirectCast(sender, CYRIBEXTextBox).SetInputCheckObject Is Nothing) Then
                        BeforeDataBuf = DirectCast(sender, CYRIBEXTextBox).SetInputCheckObject.ToString
                    End If

                    '作成（2015.05.13）
                    If CtrlBuf.LostFocusChangeDataCheck = True Then
                        '変更があったか？
                        If BeforeDataBuf <> DestTextBox.Text Then
                            '書込ボタンを使用可能にする
                            Me.SetEnabled_WriteButton(True)

                        End If
                    End If
                    'ボーダーカラー変更
                    If BlnVal_ColorChange Then
                        TextBox_BorderColor(sender, False, False)
                    End If

                    'このコントロールの値が変わったとき
                    If CtrlBuf.GotLostTextChange = True Then

                        'グループコードへ付託で処理
                        Dim BlnVal_GroupCodeDispParam As Boolean = False

                        'リンク情報で直接取ってくる事前チェック
                        If Not CtrlBuf.SetLinkInfoObject Is Nothing Then

                            ' Only a link to the customer-group table takes this direct path;
                            ' every other link table falls through to SearchLinkData below.
                            Select Case DirectCast(CtrlBuf.SetLinkInfoObject, _
                                        CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo).IntCls_LinkTableNo

                                Case CYRIBEXSystemTable.TableNo.Tbl_CustomerGroup
                                    ' When Cls_CustomerGroupList is Nothing nothing is loaded, yet
                                    ' BlnVal_GroupCodeDispParam is still set, so SearchLinkData is
                                    ' skipped too.
                                    If Not Cls_CustomerGroupList Is Nothing Then

                                        Dim NumberCount As Integer

                                        NumberCount = 0

                                        ' Non-numeric text means group 0; CInt rounds, so "2.6"
                                        ' becomes 3, and a value too large for Integer throws,
                                        ' which ends the pass through the Finally.
                                        If IsNumeric(DestTextBox.Text) = True Then
                                            NumberCount = CInt(DestTextBox.Text)
                                        End If

                                        Select Case NumberCount
                                            ' Numbers outside the group table fall back to 0: with
                                            ' 5 groups (indices 0 to 4), both "7" and "-1" become
                                            ' 0.
                                            Case Is < 0, Is > ClsPub_Table.MyCustomerGroupInfo.Cls_Item.Length - 1
                                                NumberCount = 0
                                        End Select

                                        ' Writes the normalized number back, so the box shows the
                                        ' group that was actually used.
                                        Me.Cls_CustomerGroupList.GroupNoCodeTextBox.SetTextBox.Text = NumberCount
                                        Me.Cls_CustomerGroupList.GroupNameLabel.Text = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(NumberCount).Str_Name
                                        '登録する単価の得意先側はこのグループ№
                                        Me.Int64Cls_CustomerGoodsID = NumberCount

                                        '得意先グループのテキストボックスがフォーカス喪失イベントを所持しているので
                                        '得意先グループマスタからのリンク情報は作成されない。為に直接取ってくる。
                                        ReDim Int64Cls_ReadDataID(0)
                                        ' Starts at 0, so a failed lookup leaves record 0 as the
                                        ' stored ID.
                                        Int64Cls_ReadDataID(0) = 0

                                        Dim OneData As Object = Nothing

                                        ' Searches customer-group style unit-price data for this
                                        ' group number and IntCls_SourceID, asking for a single
                                        ' exact match, then reads that record into OneData.
                                        Using Cls_TableSearch As New CYRIBEX_TableSearch()
                                            With Cls_TableSearch

                                                'CustomerGroup
                                                .SearchTanka(CYRIBEXSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup, _
                                                                     CType(NumberCount, Long), _
                                                                     IntCls_SourceID, _
                                                                     CYRIBEX_TableSearch.CYRIBEX_SearchGetStyle.Style_EqualOneData)


                                                If Not .SearchKeyList Is Nothing Then
                                                    If .ReadOneData(OneData, _
                                                                      CYRIBEXSystemTable.TableNo.Tbl_Tanka, _
                                                                      .SearchKeyList(0).Int64_RecodeNo) Then
                                                        '前の値を保持する
                                                        Int64Cls_ReadDataID(0) = .SearchKeyList(0).Int64_RecodeNo
                                                    End If
                                                End If

                                                ' When no record was read, two fallbacks run in
                                                ' order: SetStdTanka with False and 0, then, only if
                                                ' OneData is still Nothing, with True and
                                                ' IntCls_SourceID.
                                                If OneData Is Nothing Then
                                                    SetStdTanka(False, OneData, 0)
                                                End If
                                                If OneData Is Nothing Then
                                                    SetStdTanka(True, OneData, IntCls_SourceID)
                                                End If

                                            End With
                                        End Using

                                        ' Shows whatever OneData holds after the lookup and
                                        ' fallbacks, enables the unit-price group box and moves
                                        ' focus to Chk_GenTanka.
                                        SetDispOneData(OneData)

                                        GB_Tanka.Enabled = True

                                        Me.Chk_GenTanka.Focus()

                                    End If

                                    BlnVal_GroupCodeDispParam = True

                            End Select

                        End If
                        ' Generic path for boxes without a customer-group link: it sets the main
                        ' table from TableInfo when that is present, then lets Cls_InpuCommon
                        ' fetch linked data for the sender.
                        If BlnVal_GroupCodeDispParam = False Then
                            '作成（2015.05.13）

                            'リンクコントロールの取得処理
                            If Not DirectCast(sender, CYRIBEXTextBox).TableInfo Is Nothing Then
                                Me.Cls_InpuCommon.MainTableNo = CType(DirectCast(sender, CYRIBEXTextBox).TableInfo, CYRIBEX_PG_CtrlInfo.NSD_PG_TableInfo).TableNo
                            End If

                            Me.Cls_InpuCommon.SearchLinkData(DirectCast(sender, CYRIBEXTextBox), -1)

                        End If

                    End If

                    ' Runs whether or not the text changed; SetNewNoInputText decides for itself
                    ' whether a reload is needed.
                    If Not Me.Cls_MainTableCtrlInfo.Cls_TextBox Is Nothing Then
                        If Me.Cls_MainTableCtrlInfo.Cls_TextBox(Me.Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Equals(DestTextBox) Then
                            'No(伝票№)コントロールのフォーカス喪失時
                            Call Me.SetNewNoInputText()
                        End If
                    End If

                End If
            Catch ex As Exception

            Finally

                ' The marker is cleared only by the call that set it, and it is kept if something
                ' during the pass set it to CstIntCls_ConditionsNotRun.
                If BlnMarkerSet AndAlso Not (CtrlBuf.SetCheckObject = CstIntCls_ConditionsNotRun) Then
                    'チェック中のフラグを初期化
                    CtrlBuf.SetCheckObject = Nothing
                End If
            End Try

            CtrlBuf = Nothing
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "SetNewNoInputText - データ入力*伝票No入力テキストボックスを作成 - Lostfocusイベント - 伝票No処理"

    '**********************************************************************
    '　機能：入力した№に該当するデータをテーブルから読み込む
    '
    '　引数：- : -
    '
    '　戻値：- : -
    '
    '**********************************************************************
    Private Sub SetNewNoInputText()

        '(2006.09.27)処理内容をプロシージャから切り離し
        Try

            'データが存在する場合
            If Not Me.Cls_MainTableCtrlInfo Is Nothing Then

                'データが存在する場合
                If Not Me.Cls_MainTableCtrlInfo Is Nothing Then

                    '伝票№コントロールが存在する場合
                    If Not Me.Cls_MainTableCtrlInfo.Cls_TextBox(Me.Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput) Is Nothing Then

                        ' Normalizes the number box text by trimming it, auto-numbering it when
                        ' empty and zero-padding it, then loads the record with that number; when
                        ' no such record exists the normalized text is written back into the box
                        ' instead.
                        If Not Me.Cls_MainTableCtrlInfo.Cls_TextBox(Me.Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox Is Nothing Then

                            Dim StringCount As String = Me.Cls_MainTableCtrlInfo.Cls_TextBox(Me.Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Text

                            'テキストの空白を取り除く
                            If String.IsNullOrEmpty(StringCount) = False Then
                                StringCount = StringCount.Trim
                            End If

                            ' An empty or all-space entry gets the next number only when
                            ' Bln_SetAutoNo is on; otherwise it stays empty and nothing below
                            ' runs.
                            If String.IsNullOrEmpty(StringCount) Then
                                '伝票№がからの場合
                                '自動採番機能を使用する場合
                                If ClsPub_PgInfo.Cls_SystemInfo.Bln_SetAutoNo = True Then
                                    ' Fix drops any fraction from GetLastNo before adding 1, so a
                                    ' last number of 125 gives "126".
                                    StringCount = (Fix(GetLastNo()) + 1).ToString
                                End If
                            End If

                            If String.IsNullOrEmpty(StringCount) = False Then
                                ' Pads to the digit count configured for IntCls_MainTableNo: with
                                ' 6 digits "42" becomes "000042", while "1234567" is left
                                ' unchanged.
                                If ClsPub_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(CInt(Me.IntCls_MainTableNo)) = True Then
                                    '作成（2016.11.25）
                                    '現在の入力桁す取得
                                    If ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(CInt(Me.IntCls_MainTableNo)) > StringCount.Length Then
                                        '作成（2016.11.25）
                                        StringCount = StringCount.PadLeft(ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(CInt(Me.IntCls_MainTableNo)), CChar("0"))
                                    End If
                                End If
                            End If

                            '入力された№をもとに該当レコードが決定された場合
                            If String.IsNullOrEmpty(StringCount) = False Then
                                'テキストが変わっていない場合は処理を行わない
                                If Me.Cls_MainTableCtrlInfo.Cls_TextBox(Me.Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Text <> StringCount OrElse _
                                   Me.StrCls_NoInputTextBoxGotFocusText <> StringCount Then
                                    '同じ№を所有するデータの検索成功時
                                    If Me.GetSearchOneDataNo(StringCount) = True Then
                                        ' Reached only when the normalized number differs from the
                                        ' box text or from the text saved on GotFocus, so leaving
                                        ' an untouched box skips the lookup; a value altered by
                                        ' trimming, padding or auto-numbering differs from the box
                                        ' text and is processed.
                                        If Me.DataReadAndDisp(Me.Cls_SearchKey.Int64_RecodeNo) = False Then
                                            ' A read failure shows an error and leaves the box
                                            ' text as it was.
                                            Call CYRIBEXMsgBox("データの読込に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Me)
                                        End If
                                    Else
                                        '同じ№を所有するデータが存在しない場合
                                        Me.Cls_MainTableCtrlInfo.Cls_TextBox(Me.Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Text = StringCount
                                    End If
                                End If
                            End If

                        End If
                    End If

                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region


#Region "TextBox_BorderColor - 枠取り表示変更 - Gotfocus、Lostfocusイベント"
    ''' <summary>
    ''' Recolors only the CYRIBEXGroupBox entries in LabelCtrlList: the focus color on entry, white
    ''' on leave.
    ''' </summary>
    Private Sub TextBox_BorderColor(ByRef ClsRef_TextBox As CYRIBEXTextBox, _
                                    ByVal BlnVal_GotFocus As Boolean, _
                                    Optional ByVal ByVal_MeRefresh As Boolean = False)
        ' Me.Refresh runs only when ByVal_MeRefresh is True, which the button handlers pass; it
        ' repaints the whole form once for each matching group box, before that box's Update.
        Try
            With ClsRef_TextBox

                '関連ラベルコントロール追加
                If Not .LabelCtrlList Is Nothing Then

                    Dim ctrlCount As Integer

                    For ctrlCount = 0 To .LabelCtrlList.Count - 1

                        ' LabelCtrlList entries of other types are skipped, so only group-box
                        ' frames change color.
                        If TypeOf .LabelCtrlList.Item(ctrlCount) Is SyneLin.CYRIBEXGroupBox Then

                            With DirectCast(.LabelCtrlList.Item(ctrlCount), SyneLin.CYRIBEXGroupBox)
                                If BlnVal_GotFocus Then
                                    .BorderColor = ClsRef_TextBox.GotFocus_LabelColor
                                Else
                                    .BorderColor = Color.White
                                End If
                                If ByVal_MeRefresh = True Then
                                    Me.Refresh()
                                End If
                                .Update()
                            End With
                        End If

                    Next ctrlCount

                End If
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "CheckBox_GotFocus - データ入力*各チェックボックスコントロール - Gotfocusイベント - CheckBoxの共通処理 (2006.08.29)"

    ''' <summary>
    ''' Highlights the check box's group boxes on entry; CheckBox_Validated resets them.
    ''' </summary>
    Private Sub CheckBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            'ボーダーカラーの変更
            CheckBoxChange_BorderColor(sender, True)

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "CheckBox_CheckedChanged - データ入力*各チェックボックスコントロール - CheckChangedイベント - CheckBoxの共通処理 (2006.10.19)"

    Private Sub CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Each change, whether made by the user or by ChangeCtrlConditions, runs the condition
            ' pass.
            CheckBox_CheckedChanged_Sub(sender)
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Applies the check box's configured conditions. Each condition lists values in Str_Value;
    ''' when a value matches the current Checked state (NO_Equal), or when none matches
    ''' (NO_NotEqual), the control at Int_Change_No in the same maintenance info receives
    ''' Str_ChangeValue. A box without SetObject, item or conditions does nothing.
    ''' </summary>
    Private Sub CheckBox_CheckedChanged_Sub(ByVal sender As Object)
        Try
            Dim CtrlBuf As CYRIBEXCheckBox = DirectCast(sender, CYRIBEXCheckBox)

            Dim TextCls As CYRIBEX_PG_Text_MaintenanceInfo
            Dim Cls_Item As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item

            If Not CtrlBuf.SetObject Is Nothing Then
                TextCls = DirectCast(CtrlBuf.SetObject, CYRIBEX_PG_Text_MaintenanceInfo)
                Cls_Item = TextCls.Cls_Item

                Try
                    Dim Conditions As Integer = 0

                    If Not Cls_Item Is Nothing Then
                        If Not Cls_Item.Cls_Conditions Is Nothing Then
                            'テキストボックスの変更違反の場合の処理で
                            'ログの書込処理をしない為に使用する
                            If CtrlBuf.SetCheckObject Is Nothing Then
                                ' While the marker is set, a CheckedChanged raised again on this
                                ' same box skips the condition pass, so a condition that changes
                                ' its own box cannot recurse.
                                Dim Cls_CalcInfo As New CYRIBEXClass.NSD_CalcInfo
                                Try
                                    '連動の処理が動作中であることを定数で代入します。
                                    '連動は表示を変えるコントロールを直接変える為、
                                    'ログ書込の処理を無視する為にフラグとしても
                                    '使用します。
                                    CtrlBuf.SetCheckObject = CstIntCls_ConditionsCheck
                                    Dim BlnHit As Boolean = False

                                    Dim DestText() As String

                                    '条件の数だけ比較を行う
                                    For Conditions = 0 To Cls_Item.Cls_Conditions.Length - 1
                                        BlnHit = False
                                        Dim Cls_Condition As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item_Conditions = Cls_Item.Cls_Conditions(Conditions)

                                        If String.IsNullOrEmpty(Cls_Condition.Str_Value) = True Then
                                            ' An empty Str_Value becomes a one-element array
                                            ' holding Nothing, so one comparison is still made.
                                            ReDim DestText(0)
                                        Else
                                            DestText = Cls_Condition.Str_Value.Split(CChar(","))
                                        End If

                                        Dim IntLoop As Integer

                                        Dim BlnDestLoop As Boolean

                                        IntLoop = 0

                                        Select Case Cls_Condition.Int_FormulaNo
                                            '条件の符号が等しい
                                            Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_FORMULA_NO.NO_Equal
                                                ' Hits as soon as one listed value, converted by
                                                ' CBoolean, equals the current Checked state.
                                                For IntLoop = 0 To DestText.Length - 1
                                                    If Cls_CalcInfo.CBoolean(DestText(IntLoop)) = CtrlBuf.SetCheckBox.Checked Then

                                                        BlnHit = True
                                                        Exit For
                                                    End If
                                                Next IntLoop

                                            ' The reverse test: a single matching value blocks the
                                            ' hit, so it hits only when no listed value matches
                                            ' the current state.
                                            Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_FORMULA_NO.NO_NotEqual
                                                BlnDestLoop = False

                                                For IntLoop = 0 To DestText.Length - 1
                                                    '条件の符号が等しくない
                                                    If Cls_CalcInfo.CBoolean(DestText(IntLoop)) = CtrlBuf.SetCheckBox.Checked Then

                                                        BlnDestLoop = True
                                                        Exit For
                                                    End If
                                                Next
                                                If BlnDestLoop Then Exit Select Else BlnHit = True

                                        End Select

                                        ' Formula codes other than NO_Equal and NO_NotEqual never
                                        ' hit, because BlnHit stays False for them.
                                        If BlnHit Then
                                            Me.ChangeCtrlConditions(TextCls, Cls_Condition.Int_Change_No, Cls_Condition.Str_ChangeValue)
                                        End If
                                    Next

                                Catch ex As Exception
                                Finally
                                    'チェック中のフラグを初期化
                                    CtrlBuf.SetCheckObject = Nothing
                                    ' Runs even when a condition throws, so the marker is always
                                    ' released and the next change is processed.
                                    Cls_CalcInfo = Nothing
                                End Try
                            End If
                        End If
                    End If
                Catch ex As Exception
                Finally
                End Try
            End If
            CtrlBuf = Nothing
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "CheckBox_Validated - データ入力*各チェックボックスコントロール - Validatedイベント - CheckBoxの共通処理"

    ''' <summary>
    ''' Validated fires only after validation succeeds, so the frame stays highlighted while a
    ''' failed validation keeps focus in the box.
    ''' </summary>
    Private Sub CheckBox_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            'ボーダーカラーの変更
            CheckBoxChange_BorderColor(sender, False)

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "CheckBoxChange_BorderColor - 枠取り表示変更 - Gotfocus、Validatedイベント (2006.08.29)"
    ''' <summary>
    ''' Same frame coloring as TextBox_BorderColor but without a form repaint; entries that are not
    ''' group boxes are skipped.
    ''' </summary>
    Private Sub CheckBoxChange_BorderColor(ByRef ClsRef_CheckBox As CYRIBEXCheckBox, ByVal BlnVal_GotFocus As Boolean)
        Try
            With ClsRef_CheckBox

                '関連ラベルコントロール追加
                If Not .LabelCtrlList Is Nothing Then

                    Dim ctrlCount As Integer

                    For ctrlCount = 0 To .LabelCtrlList.Count - 1

                        If TypeOf .LabelCtrlList.Item(ctrlCount) Is SyneLin.CYRIBEXGroupBox Then

                            With DirectCast(.LabelCtrlList.Item(ctrlCount), SyneLin.CYRIBEXGroupBox)
                                If BlnVal_GotFocus Then
                                    .BorderColor = ClsRef_CheckBox.GotFocus_LabelColor
                                Else
                                    .BorderColor = Color.White
                                End If
                                .Update()
                            End With

                        End If

                    Next ctrlCount

                End If
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Button_GotFocus - データ入力*全てのボタンの枠取り - Gotfocus/Validatedイベント - Button共通処理 (2006.09.04)"

    ''' <summary>
    ''' Uses the text-box frame routine with ByVal_MeRefresh True, so the form is repainted before
    ''' each frame update.
    ''' </summary>
    Private Sub Button_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            'ボーダーカラーの変更
            TextBox_BorderColor(sender, True, True)


        Catch ex As Exception
        End Try
    End Sub

#End Region


#Region "Button_LostFocus - データ入力*全てのボタンの枠取り - Lostfocusイベント - Button共通処理 (2006.09.04)"

    ''' <summary>
    ''' Resets the frames to white when the button loses focus, again with a form repaint.
    ''' </summary>
    Private Sub Button_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            'ボーダーカラーの変更
            TextBox_BorderColor(sender, False, True)

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "指定のコントロールに設定する値を変える - コントロールの共通"
    ''' <summary>
    ''' Applies one condition result to the control at IntVal_ChangeNo in ClsRef_DInfo.Cls_CtrlList.
    ''' A text box gets the value as text and then runs TextBox_LostFocus_Sub, so its write-button
    ''' check and link lookups follow. A check box gets CBoolean of the value, which raises its
    ''' CheckedChanged event when the state changes. Other control types are left alone, and an
    ''' out-of-range index throws and is swallowed.
    ''' </summary>
    Private Sub ChangeCtrlConditions(ByRef ClsRef_DInfo As CYRIBEX_PG_Text_MaintenanceInfo, _
                                     ByVal IntVal_ChangeNo As Integer, _
                                     ByVal StrVal_ChangeValue As String)
        Try
            With ClsRef_DInfo
                ' Select Case True takes the first TypeOf test that holds.
                Select Case True
                    Case TypeOf .Cls_CtrlList.Item(IntVal_ChangeNo) Is CYRIBEXTextBox
                        Dim TextCls As CYRIBEXTextBox = DirectCast(.Cls_CtrlList.Item(IntVal_ChangeNo), CYRIBEXTextBox)
                        TextCls.SetTextBox.Text = StrVal_ChangeValue
                        TextBox_LostFocus_Sub(TextCls)

                    Case TypeOf .Cls_CtrlList.Item(IntVal_ChangeNo) Is CYRIBEXCheckBox
                        Dim CalcInfo As New CYRIBEXClass.NSD_CalcInfo
                        Dim CheckCtrl As CYRIBEXCheckBox = CType(.Cls_CtrlList.Item(IntVal_ChangeNo), CYRIBEXCheckBox)
                        CheckCtrl.SetCheckBox.Checked = CalcInfo.CBoolean(StrVal_ChangeValue)

                End Select
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region


#Region "Cmb_SearchKeyName_GotFocus - 検索 - コンボボックスがフォーカスを受け取った時"
    Private Sub Cmb_SearchKeyName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_SearchKeyName.GotFocus
        Try

            ' Colors the search group frame with the configured title color and repaints it at
            ' once instead of waiting for the next paint.
            Me.GB_Search.BorderColor = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            Me.GB_Search.Refresh()

        Catch ex As Exception
        End Try

    End Sub
#End Region

End Class
