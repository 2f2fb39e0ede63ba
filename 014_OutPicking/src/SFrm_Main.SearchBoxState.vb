' Builds the search-range inputs of the main form from Cls_SearchInfo, and drives focus colouring
' and Enter/help-key navigation for three combo boxes. SetLabelAndTextBoxState first clears and
' hides every range text box, caption and help button, then rebuilds them. A single field gets a
' full-width start/end pair with no caption; several fields get captioned rows aligned on the
' widest caption. Each shown pair is either a date entry with a calendar dialog or free text that
' may carry a help-list button, whose Tag holds an NSD_PG_HelpListButtonInfo. The combo handlers
' share the focus colours, Cls_KeyInfo and the status strip, and their KeyDown handlers chain
' focus from the range boxes through Cmb_Suu, Cmb_Pattern and Cmb_OutStyle to the ornament radio
' buttons.
Option Explicit On

Partial Public Class SFrm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    '''テキストボックス／ラベル情報画面／実データとの整合
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetLabelAndTextBoxState()

        ' The whole rebuild runs in one Try with an empty Catch. An exception, such as an index
        ' past the end of DataStyle or of a name array, silently stops the layout wherever it has
        ' reached, and the Refresh at the end is then skipped.
        Try


            Dim i As Integer
            ' Start boxes and their end partners sit this many slots apart in both Cls_TextBox and
            ' Cls_Button_Help, so start index i pairs with end index i + 5. The inner loops use
            ' this value as both their end and their step, so they run exactly twice, with offsets
            ' 0 and 5.
            Const CONGET_TXT_END_OFFSET As Integer = 5

            '一旦すべてのテキストボックスを無効化かつ入力値クリア
            For i = Me.Cls_CtrlInfo.Cls_TextBox.Length - 1 To 0 Step -1
                '20191023 TextBox側の入力値もクリア
                Me.Cls_CtrlInfo.Cls_TextBox(i).SetTextBox.Text = vbNullString
                ' Text is cleared through SetTextBox, while the caption SetLabel is passed to
                ' SetCtrlEnabledVisible with False. Only the multi-field branch shows captions
                ' again, and only for rows that hold a field, so the single-field branch leaves
                ' every caption hidden.
                SetCtrlEnabledVisible(Me.Cls_CtrlInfo.Cls_TextBox(i).SetLabel, False)
            Next
            'Work用Dummyに一旦テキストをセットする
            Me.Lbl_Dummy.Text = vbNullString

            '一旦ヘルプボタンも不可能化する
            For i = Me.Cls_CtrlInfo.Cls_TextBox.Length / 2 - 1 To 0 Step -1
                ' i walks the first half of the box array and j adds 0 or 5. For example, with ten
                ' boxes i runs from 4 down to 0, and buttons 0 to 9 are each reached once.
                For j As Integer = 0 To CONGET_TXT_END_OFFSET Step 5
                    SetCtrlEnabledVisible(Me.Cls_CtrlInfo.Cls_Button_Help(i + j), False)
                Next
            Next

            '区分用のコントロールの場合、１コントロール分にすべての項目を表示可能
            Dim intWorkFld As Integer = Me.Cls_SearchInfo.FieldNames.Length
            ' One search field is shown in the first start/end pair (indices 0 and 5), stretched
            ' across the group box. Any other count takes the captioned-row layout. That includes
            ' zero fields, where the measuring loop does nothing and every row ends up disabled.
            If intWorkFld = 1 Then
                ' The descending order matters. Boxes 5 and above are first widened and disabled
                ' by the Else below, and only when i reaches 0 are boxes 0 and 5 re-enabled and
                ' resized for the field. An ascending loop would let the later i = 5 pass reset
                ' the width of the end box and disable it again.
                For i = Me.Cls_CtrlInfo.Cls_TextBox.Length - 1 To 0 Step -1
                    '配置位置を決定
                    Me.Cls_CtrlInfo.Cls_TextBox(i).SetTextBox.Left = Me.IntCls_OneTexthorizontalSpace
                    '幅もグループボックス基準とし可変対応
                    Me.Cls_CtrlInfo.Cls_TextBox(i).SetTextBox.Width = Me.Cls_CtrlInfo.Cls_TextBox(i).SetTextBox.Parent.Width - (Me.IntCls_OneTexthorizontalSpace * 2)

                    '最後の項目のみ共通のテキストを表示
                    If Me.Cls_SearchInfo.FieldNames.Length - 1 = i Then
                        '項目が選択されている場合に表示する
                        Dim strTitle As String = vbNullString
                        ' The title prefers MainDispNames(0) and falls back to DispNames(0) when
                        ' that is Nothing or empty. It only feeds the input messages, because no
                        ' caption is shown in this layout.
                        If String.IsNullOrEmpty(Me.Cls_SearchInfo.SearchHelpDispInfo.MainDispNames(i)) Then
                            strTitle = Me.Cls_SearchInfo.SearchHelpDispInfo.DispNames(i)
                        Else
                            strTitle = Me.Cls_SearchInfo.SearchHelpDispInfo.MainDispNames(i)
                        End If
                        ' intJCnt is 0 for the start box and 5 for its end partner. Both are
                        ' enabled, and each gets its own guidance message: an empty start means
                        ' from the first record, and an empty end means up to the last.
                        For intJCnt As Integer = 0 To CONGET_TXT_END_OFFSET Step 5
                            Me.Cls_CtrlInfo.Cls_TextBox(i + intJCnt).SetTextBox.Enabled = True
                            Select Case intJCnt
                                Case 0
                                    Me.Cls_CtrlInfo.Cls_TextBox(i + intJCnt).InputCustomMsg = "検索開始の" & strTitle & "を入力します。(入力なし=先頭データから)"
                                Case Else
                                    Me.Cls_CtrlInfo.Cls_TextBox(i + intJCnt).InputCustomMsg = "検索終了の" & strTitle & "を入力します。(入力なし=最終データまで)"
                            End Select
                            '型によって入力データを変える
                            Select Case Me.Cls_SearchInfo.DataStyle(i)
                                ' Date fields narrow the box to SngCls_DayWidth plus one margin
                                ' and bind the help button to it. For example, with Left 8, margin
                                ' 8 and day width 100, the box is 108 wide and intLeft becomes
                                ' 116.
                                Case NSDData.NSD_DATA_STYLE.STYLE_DATETIME
                                    Dim intLeft As Integer = 0
                                    With Me.Cls_CtrlInfo.Cls_TextBox(i + intJCnt)
                                        .InputString = NSDTextBox.INPUT_STRING.DateNo
                                        .SetTextBox.Width = Me.SngCls_DayWidth + Me.IntCls_OneTexthorizontalSpace
                                        intLeft = .SetTextBox.Left + .SetTextBox.Width
                                        .SetButton = Me.Cls_CtrlInfo.Cls_Button_Help(i + intJCnt)
                                        If Not .SetDialogForm Is Nothing Then
                                            ' Any earlier dialog is torn down before it is
                                            ' replaced. The calendar held in its Tag is disposed
                                            ' first, then the form itself, so repeated calls do
                                            ' not keep stacking undisposed dialogs.
                                            If Not .SetDialogForm.Tag Is Nothing Then DirectCast(.SetDialogForm.Tag, SyneLin.NSDCalendar.NSDMonthCalendar).Dispose()
                                            .SetDialogForm.Dispose()
                                        End If
                                        ' The new dialog's Month_Calender is stored in its Tag.
                                        ' Every teardown path in this method casts that Tag to
                                        ' NSDMonthCalendar and disposes it.
                                        .SetDialogForm = New SyneLin.Dialog_Calender()
                                        '2022.11.10_スピン機能の追加
                                        .SetDialogForm.Tag = DirectCast(.SetDialogForm, SyneLin.Dialog_Calender).Month_Calender
                                        '20211105_ダイアログエスケープ機能追加
                                        .LostFocusDataChange = True
                                        ' The date box starts filled with today's date as
                                        ' yyyy/MM/dd. If NSDDate throws, the empty Catch leaves
                                        ' the box blank from the reset and the layout carries on.
                                        Dim NDate As NSDDate = Nothing
                                        Try
                                            NDate = New NSDDate
                                            .SetTextBox.Text = NDate.GetDay_DateFormat("yyyy/MM/dd", Now())
                                        Catch ex As Exception

                                        Finally
                                            NDate = Nothing
                                        End Try
                                    End With

                                    ' The button takes the box's Top and sits at its right edge.
                                    ' It uses intLeft, which was captured after the width change.
                                    With Me.Cls_CtrlInfo.Cls_Button_Help(i + intJCnt)
                                        .Top = Me.Cls_CtrlInfo.Cls_TextBox(i + intJCnt).SetTextBox.Top
                                        .Left = intLeft
                                    End With
                                    ' Only date rows and the start box of a help-list row get a
                                    ' visible button. Every other button stays hidden from the
                                    ' reset at the top.
                                    SetCtrlEnabledVisible(Me.Cls_CtrlInfo.Cls_Button_Help(i + intJCnt), True)
                                Case Else
                                    '項目によっては任意入力可能項目として使用
                                    With Me.Cls_CtrlInfo.Cls_TextBox(i + intJCnt)
                                        ' Non-date fields accept any input. Whether they get a
                                        ' help-list button depends only on HelpListTableNo(0), the
                                        ' first entry, whichever field this is.
                                        .InputString = NSDTextBox.INPUT_STRING.All
                                        Select Case Me.Cls_SearchInfo.SearchHelpDispInfo.HelpListTableNo(0)
                                            ' Table numbers -1 and 0 get no button. The box
                                            ' stretches to the right margin, for example 400 − (8
                                            ' + 8) = 384 for a 400-wide group box. Any calendar
                                            ' dialog left over from an earlier date layout is
                                            ' disposed and cleared so it is not reopened.
                                            Case -1, 0
                                                .SetTextBox.Width = .SetTextBox.Parent.Width - (.SetTextBox.Left + Me.IntCls_OneTexthorizontalSpace)
                                                .SetButton = Nothing
                                                ''20180801 クリア処理追加
                                                .LostFocusDataChange = False
                                                If Not .SetDialogForm Is Nothing Then
                                                    If Not .SetDialogForm.Tag Is Nothing Then
                                                        With DirectCast(.SetDialogForm.Tag, SyneLin.NSDCalendar.NSDMonthCalendar)
                                                            .Dispose()
                                                        End With
                                                        .SetDialogForm.Tag = Nothing
                                                    End If
                                                    .SetDialogForm.Dispose()
                                                    .SetDialogForm = Nothing
                                                End If
                                                SetCtrlEnabledVisible(Me.Cls_CtrlInfo.Cls_Button_Help(i + intJCnt), False)
                                            Case Else
                                                ' Width leaves room for the button. For example,
                                                ' parent 400, Left 8, button 24 and margin 8 give
                                                ' 400 − (8 + 24 + 8) = 360, and the button is then
                                                ' placed at Left 368.
                                                .SetTextBox.Width = .SetTextBox.Parent.Width - (.SetTextBox.Left + _
                                                                                                Me.Cls_CtrlInfo.Cls_Button_Help(i + intJCnt).Width + _
                                                                                                  Me.IntCls_OneTexthorizontalSpace)
                                                ' SetButton is cleared while an old calendar dialog
                                                ' is disposed, and then rebound below to the help
                                                ' button of this slot.
                                                .SetButton = Nothing
                                                ''20180801 クリア処理追加
                                                If Not .SetDialogForm Is Nothing Then
                                                    If Not .SetDialogForm.Tag Is Nothing Then
                                                        With DirectCast(.SetDialogForm.Tag, SyneLin.NSDCalendar.NSDMonthCalendar)
                                                            .Dispose()
                                                        End With
                                                        .SetDialogForm.Tag = Nothing
                                                    End If
                                                    .SetDialogForm.Dispose()
                                                    .SetDialogForm = Nothing
                                                End If

                                                Dim intLeft As Integer = .SetTextBox.Left + .SetTextBox.Width
                                                .SetButton = Me.Cls_CtrlInfo.Cls_Button_Help(i + intJCnt)
                                                With Me.Cls_CtrlInfo.Cls_Button_Help(i + intJCnt)
                                                    .Top = Me.Cls_CtrlInfo.Cls_TextBox(i + intJCnt).SetTextBox.Top
                                                    .Left = intLeft
                                                End With

                                                ' An earlier NSD_PG_HelpListButtonInfo on the button
                                                ' has its text-box link cleared before it is
                                                ' dropped, so the old info no longer points at this
                                                ' box.
                                                If Me.Cls_CtrlInfo.Cls_Button_Help(i + intJCnt).Tag Is Nothing = False Then
                                                    DirectCast(Me.Cls_CtrlInfo.Cls_Button_Help(i + intJCnt).Tag, NSD_PG_HelpListButtonInfo).Cls_TextBox = Nothing
                                                    Me.Cls_CtrlInfo.Cls_Button_Help(i + intJCnt).Tag = Nothing
                                                End If
                                                ' Each layout builds a fresh info object, filled
                                                ' with the table, value field and return field from
                                                ' index 0 and with this slot's TextBox as the
                                                ' target.
                                                Dim Cls_NSD_PG_HelpListButtonInfo As New NSD_PG_HelpListButtonInfo
                                                Cls_NSD_PG_HelpListButtonInfo.Int_TableNo = Me.Cls_SearchInfo.SearchHelpDispInfo.HelpListTableNo(0)
                                                Cls_NSD_PG_HelpListButtonInfo.Str_FieldNo = Me.Cls_SearchInfo.SearchHelpDispInfo.HelpValueField(0)
                                                Cls_NSD_PG_HelpListButtonInfo.Str_ReturnFieldNo = Me.Cls_SearchInfo.SearchHelpDispInfo.HelpReturnValueField(0)
                                                Cls_NSD_PG_HelpListButtonInfo.Cls_TextBox = Me.Cls_CtrlInfo.Cls_TextBox(i + intJCnt).SetTextBox
                                                Select Case intJCnt
                                                    Case 0
                                                    Case Else
                                                        ' For the end box (offset 5) the TextBox is disabled
                                                        ' through the info's reference, so with a help list
                                                        ' only the start box stays editable.
                                                        Cls_NSD_PG_HelpListButtonInfo.Cls_TextBox.Enabled = False
                                                End Select
                                                ' The end box's button still gets its Tag and
                                                ' position, but only the start box's button is made
                                                ' visible below.
                                                Me.Cls_CtrlInfo.Cls_Button_Help(i + intJCnt).Tag = Cls_NSD_PG_HelpListButtonInfo

                                                Select Case intJCnt
                                                    Case 0
                                                        SetCtrlEnabledVisible(Me.Cls_CtrlInfo.Cls_Button_Help(i + intJCnt), True)
                                                    Case Else
                                                End Select
                                        End Select
                                        '20211105_ダイアログエスケープ機能追加
                                        .LostFocusDataChange = False
                                    End With
                            End Select
                        Next
                    Else
                        ' Every index other than the field's is disabled here. Box 5 is disabled
                        ' on an earlier pass and re-enabled when i reaches 0.
                        Me.Cls_CtrlInfo.Cls_TextBox(i).SetTextBox.Enabled = False
                    End If

                Next
            Else
                ' intMax ends as the largest Width the dummy label reports across the captions:
                ' MainDispNames(0) for field 0 and SubDispNames(i − 1) for the others. That value
                ' fixes one shared left edge for every text box.
                Dim intMax As Integer = 0
                For i = 0 To Me.Cls_SearchInfo.FieldNames.Length - 1
                    If i = 0 Then
                        Me.Lbl_Dummy.Text = Me.Cls_SearchInfo.SearchHelpDispInfo.MainDispNames(i)
                    Else
                        Me.Lbl_Dummy.Text = Me.Cls_SearchInfo.SearchHelpDispInfo.SubDispNames(i - 1)
                    End If
                    If intMax < Me.Lbl_Dummy.Width Then
                        intMax = Me.Lbl_Dummy.Width
                    End If
                Next
                '計算用はすべて空白
                Me.Lbl_Dummy.Text = vbNullString
                ' Row i covers start box i and end box i + 5, and every row is placed whether or
                ' not it holds a field.
                For i = Me.Cls_CtrlInfo.Cls_TextBox.Length / 2 - 1 To 0 Step -1
                    For j As Integer = 0 To CONGET_TXT_END_OFFSET Step 5
                        With Me.Cls_CtrlInfo.Cls_TextBox(i + j)
                            '配置位置を決定
                            .SetLabel.Left = Me.IntCls_OneTexthorizontalSpace
                            ' For example, with margin 8, intMax 120 and parent width 400, the
                            ' caption sits at Left 8, the box at Left 120 + 16 = 136, and its
                            ' width is 400 − (136 + 8) = 256.
                            .SetTextBox.Left = intMax + (Me.IntCls_OneTexthorizontalSpace * 2)
                            .SetTextBox.Width = .SetTextBox.Parent.Width - _
                                                (.SetTextBox.Left + Me.IntCls_OneTexthorizontalSpace)
                        End With
                        ' Rows past the field count are repositioned and disabled, and their captions stay
                        ' hidden from the reset. DataStyle(i) and SubDispNames(i − 1) must have an
                        ' entry for every row shown.
                        If (Me.Cls_SearchInfo.FieldNames.Length - 1) >= i Then
                            '項目が選択されている場合に表示する
                            Dim strTitle As String = vbNullString
                            With Me.Cls_CtrlInfo.Cls_TextBox(i + j)
                                SetCtrlEnabledVisible(.SetTextBox, True)
                                ' Centres the caption on the box. For example, box Top 20, box
                                ' Height 24 and caption Height 14 give 20 + 5 = 25. The division
                                ' yields a Double, which is rounded when stored as Top.
                                .SetLabel.Top = .SetTextBox.Top + ((.SetTextBox.Height - .SetLabel.Height) / 2)
                                '表示用のデータをセットする（項目２つ表示の場合、）
                                If i = 0 Then
                                    ' Field 0 prefers MainDispNames(0) and falls back to
                                    ' DispNames(0) when that is empty.
                                    If String.IsNullOrEmpty(Me.Cls_SearchInfo.SearchHelpDispInfo.MainDispNames(i)) Then
                                        strTitle = Me.Cls_SearchInfo.SearchHelpDispInfo.DispNames(i)
                                    Else
                                        strTitle = Me.Cls_SearchInfo.SearchHelpDispInfo.MainDispNames(i)
                                    End If
                                Else
                                    ' Later fields prefer SubDispNames(i − 1) and fall back to
                                    ' MainDispNames(i − 1) when it is empty.
                                    If String.IsNullOrEmpty(Me.Cls_SearchInfo.SearchHelpDispInfo.SubDispNames(i - 1)) Then
                                        strTitle = Me.Cls_SearchInfo.SearchHelpDispInfo.MainDispNames(i - 1)
                                    Else
                                        strTitle = Me.Cls_SearchInfo.SearchHelpDispInfo.SubDispNames(i - 1)
                                    End If
                                End If
                                ' One caption text serves both boxes of the row. Start and end
                                ' differ only in the guidance message chosen by j.
                                .SetLabel.Text = strTitle
                                Select Case j
                                    Case 0
                                        .InputCustomMsg = "検索開始の" & strTitle & "を入力します。(入力なし=先頭データから)"
                                    Case Else
                                        .InputCustomMsg = "検索終了の" & strTitle & "を入力します。(入力なし=最終データまで)"
                                End Select
                                SetCtrlEnabledVisible(.SetLabel, True)
                            End With

                            '型によって入力データを変える
                            Select Case Me.Cls_SearchInfo.DataStyle(i)
                                ' Date rows repeat the single-field date setup for boxes i and i +
                                ' 5. Every call rebuilds the calendar dialog and resets the text
                                ' to today, so a date typed earlier is not kept across calls.
                                Case NSDData.NSD_DATA_STYLE.STYLE_DATETIME
                                    Dim intLeft As Integer = 0
                                    With Me.Cls_CtrlInfo.Cls_TextBox(i + j)
                                        .InputString = NSDTextBox.INPUT_STRING.DateNo
                                        .SetTextBox.Width = Me.SngCls_DayWidth + Me.IntCls_OneTexthorizontalSpace
                                        intLeft = .SetTextBox.Left + .SetTextBox.Width
                                        .SetButton = Me.Cls_CtrlInfo.Cls_Button_Help(i + j)
                                        If Not .SetDialogForm Is Nothing Then
                                            If Not .SetDialogForm.Tag Is Nothing Then DirectCast(.SetDialogForm.Tag, SyneLin.NSDCalendar.NSDMonthCalendar).Dispose()
                                            .SetDialogForm.Dispose()
                                        End If
                                        .SetDialogForm = New SyneLin.Dialog_Calender()
                                        '2022.11.10_スピン機能の追加
                                        .SetDialogForm.Tag = DirectCast(.SetDialogForm, SyneLin.Dialog_Calender).Month_Calender
                                        '20211105_ダイアログエスケープ機能追加
                                        .LostFocusDataChange = True
                                        Dim NDate As NSDDate = Nothing
                                        Try
                                            NDate = New NSDDate
                                            .SetTextBox.Text = NDate.GetDay_DateFormat("yyyy/MM/dd", Now())
                                        Catch ex As Exception

                                        Finally
                                            NDate = Nothing
                                        End Try
                                    End With

                                    With Me.Cls_CtrlInfo.Cls_Button_Help(i + j)
                                        .Top = Me.Cls_CtrlInfo.Cls_TextBox(i + j).SetTextBox.Top
                                        .Left = intLeft
                                    End With
                                    SetCtrlEnabledVisible(Me.Cls_CtrlInfo.Cls_Button_Help(i + j), True)
                                Case Else
                                    '項目によっては任意入力可能項目として使用
                                    With Me.Cls_CtrlInfo.Cls_TextBox(i + j)
                                        '''かならず一つのTextBoxのみ先頭ゼロ無効、両端トリムするものを対象とする
                                        .InputString = NSDTextBox.INPUT_STRING.All
                                        ' The help-list choice again reads entry 0, so every
                                        ' non-date row shares the same table, value field and
                                        ' return field whatever its own field is.
                                        Select Case Me.Cls_SearchInfo.SearchHelpDispInfo.HelpListTableNo(0)
                                            ' With no help list, the box runs to the right margin,
                                            ' the button is unbound and hidden, and any leftover
                                            ' calendar dialog is disposed.
                                            Case -1, 0
                                                .SetTextBox.Width = .SetTextBox.Parent.Width - _
                                                                    (.SetTextBox.Left + _
                                                                     Me.IntCls_OneTexthorizontalSpace)
                                                .SetButton = Nothing
                                                ''20180801 クリア処理追加
                                                .LostFocusDataChange = False
                                                If Not .SetDialogForm Is Nothing Then
                                                    If Not .SetDialogForm.Tag Is Nothing Then
                                                        With DirectCast(.SetDialogForm.Tag, SyneLin.NSDCalendar.NSDMonthCalendar)
                                                            .Dispose()
                                                        End With
                                                        .SetDialogForm.Tag = Nothing
                                                    End If
                                                    .SetDialogForm.Dispose()
                                                    .SetDialogForm = Nothing
                                                End If
                                                SetCtrlEnabledVisible(Me.Cls_CtrlInfo.Cls_Button_Help(i + j), False)
                                            Case Else
                                                ' Room is kept for the button between the box's
                                                ' right edge and the margin. The button is then
                                                ' moved to that gap at the box's Top.
                                                .SetTextBox.Width = .SetTextBox.Parent.Width - _
                                                                    (.SetTextBox.Left + _
                                                                      Me.Cls_CtrlInfo.Cls_Button_Help(i + j).Width + _
                                                                      Me.IntCls_OneTexthorizontalSpace)
                                                .SetButton = Nothing
                                                ''20180801 クリア処理追加
                                                If Not .SetDialogForm Is Nothing Then
                                                    If Not .SetDialogForm.Tag Is Nothing Then
                                                        With DirectCast(.SetDialogForm.Tag, SyneLin.NSDCalendar.NSDMonthCalendar)
                                                            .Dispose()
                                                        End With
                                                        .SetDialogForm.Tag = Nothing
                                                    End If
                                                    .SetDialogForm.Dispose()
                                                    .SetDialogForm = Nothing
                                                End If

                                                Dim intLeft As Integer = .SetTextBox.Left + .SetTextBox.Width
                                                .SetButton = Me.Cls_CtrlInfo.Cls_Button_Help(i + j)
                                                With Me.Cls_CtrlInfo.Cls_Button_Help(i + j)
                                                    .Top = Me.Cls_CtrlInfo.Cls_TextBox(i + j).SetTextBox.Top
                                                    .Left = intLeft
                                                End With

                                                ' Detaches and drops any previous info object on
                                                ' this button before the new one is stored.
                                                If Me.Cls_CtrlInfo.Cls_Button_Help(i + j).Tag Is Nothing = False Then
                                                    DirectCast(Me.Cls_CtrlInfo.Cls_Button_Help(i + j).Tag, NSD_PG_HelpListButtonInfo).Cls_TextBox = Nothing
                                                    Me.Cls_CtrlInfo.Cls_Button_Help(i + j).Tag = Nothing
                                                End If
                                                Dim Cls_NSD_PG_HelpListButtonInfo As New NSD_PG_HelpListButtonInfo
                                                Cls_NSD_PG_HelpListButtonInfo.Int_TableNo = Me.Cls_SearchInfo.SearchHelpDispInfo.HelpListTableNo(0)
                                                Cls_NSD_PG_HelpListButtonInfo.Str_FieldNo = Me.Cls_SearchInfo.SearchHelpDispInfo.HelpValueField(0)
                                                Cls_NSD_PG_HelpListButtonInfo.Str_ReturnFieldNo = Me.Cls_SearchInfo.SearchHelpDispInfo.HelpReturnValueField(0)
                                                Cls_NSD_PG_HelpListButtonInfo.Cls_TextBox = Me.Cls_CtrlInfo.Cls_TextBox(i + j).SetTextBox
                                                ' As in the single-field layout, the end box is
                                                ' disabled through the info's TextBox reference, and
                                                ' only the start box's button is shown.
                                                Select Case j
                                                    Case 0
                                                    Case Else
                                                        Cls_NSD_PG_HelpListButtonInfo.Cls_TextBox.Enabled = False
                                                End Select
                                                Me.Cls_CtrlInfo.Cls_Button_Help(i + j).Tag = Cls_NSD_PG_HelpListButtonInfo

                                                Select Case j
                                                    Case 0
                                                        SetCtrlEnabledVisible(Me.Cls_CtrlInfo.Cls_Button_Help(i + j), True)
                                                    Case Else
                                                End Select
                                        End Select
                                        '20211105_ダイアログエスケープ機能追加
                                        .LostFocusDataChange = False
                                    End With
                            End Select
                        Else
                            ' Rows past the field count keep their position and width but stay
                            ' disabled.
                            Me.Cls_CtrlInfo.Cls_TextBox(i + j).SetTextBox.Enabled = False
                        End If

                    Next
                Next
            End If

            ' Repaints once, after every position, size, enabled state and visibility has been
            ' set.
            Me.Refresh()

        Catch ex As Exception

        End Try

    End Sub
#Region "フォーカスイベント発生毎に色を変える処理"
    ''' <summary>
    ''' 1.コンボボックス
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cmb_Suu_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_Suu.GotFocus

        Try

            ' Sets the Cls_KeyInfo entry for the help-list key to True while Cmb_Suu takes focus.
            ' Cmb_Suu_KeyDown answers that same key code by opening the drop-down.
            Me.Cls_KeyInfo.Item(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = True

            ' The combo and its group box frame and caption switch to the focus colours, and the
            ' status strip shows the prompt for this input.
            DirectCast(sender, System.Windows.Forms.ComboBox).BackColor = Cls_ComboboxGotFocusColor

            'グループボックス枠の色・ラベルフォーカス時の色を任意の色に変更
            Me.GB_Suu.ForeColor = Cls_GotFocus_LabelColor
            Me.GB_Suu.BorderColor = Cls_GotFocus_LabelColor
            ' Update repaints the group box straight away, so the highlighted frame shows without
            ' waiting for the next paint cycle.
            Me.GB_Suu.Update()


            ToolStripStatusLabel1.Text = "出力数量を選択してください。"
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Reverses the focus styling. The combo and caption go back to the stored lost-focus colours,
    ''' but the border is set to a fixed White rather than a stored colour.
    ''' </summary>
    Private Sub Cmb_Suu_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_Suu.LostFocus

        Try

            ' コンボボックスのフォーカス解除時処理
            DirectCast(sender, System.Windows.Forms.ComboBox).BackColor = Cls_ComboboxLostFocusColor

            'グループボックスの色を戻す
            Me.GB_Suu.ForeColor = Cls_LostFocus_LabelColor
            Me.GB_Suu.BorderColor = Color.White
            Me.GB_Suu.Update()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' コンボボックス要素のKeyDownイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cmb_Suu_KeyDown(ByVal sender As Object, ByVal e As _
        System.Windows.Forms.KeyEventArgs) Handles Cmb_Suu.KeyDown

        Try

            Select Case e.KeyCode

                ' Enter moves focus, backward when Shift is held and forward otherwise. Each
                ' branch sets focus directly, and none sets a handled flag on the event.
                Case System.Windows.Forms.Keys.Enter 'Enterキー
                    'フォーカスを移動する。Shiftキーが押されている場合は前に毎回、
                    '戻らない場合、次項目に
                    If e.Shift = True Then

                        ' Backward order from Cmb_Suu: first Cls_UseTextBox when BlnCls_UseKind is
                        ' True, then RB_SelectOut01 if it is enabled and checked. Otherwise focus
                        ' goes to the highest-index range box that is both visible and enabled.
                        If Me.BlnCls_UseKind = True Then

                            Me.Cls_UseTextBox.SetTextBox.Focus()
                            Return
                        Else
                            If Me.RB_SelectOut01.Enabled = True AndAlso Me.RB_SelectOut01.Checked Then

                                Me.RB_SelectOut01.Focus()
                                Return
                            End If
                        End If
                        '後ろの表示可能なBoxにフォーカスする
                        For i As Integer = Me.Cls_CtrlInfo.Cls_TextBox.Length - 1 To 0 Step -1
                            With Me.Cls_CtrlInfo.Cls_TextBox(i).SetTextBox
                                If .Visible = True And .Enabled = True Then
                                    Me.Cls_CtrlInfo.Cls_TextBox(i).SetTextBox.Focus()
                                    Exit For
                                End If
                            End With
                        Next
                        Return
                    ElseIf e.Shift = False Then

                        ' Forward from Cmb_Suu always goes to Cmb_Pattern.
                        Me.Cmb_Pattern.Focus()

                    End If

                ' The help-list key code comes from the shared system key settings and opens the
                ' drop-down list. Enter is tested first, so it is never treated as that key.
                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    'F6ボタン押下
                    DirectCast(sender, System.Windows.Forms.ComboBox).DroppedDown = True

            End Select

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' 2.コンボボックス
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cmb_Pattern_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_Pattern.GotFocus

        Try
            ' Same focus setup as Cmb_Suu: the help-list key flag, the highlighted group box and a
            ' pattern prompt in the status strip.
            Me.Cls_KeyInfo.Item(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = True
            'グループボックス枠の色・ラベルフォーカス時の色を任意の色に変更
            Me.GB_Pattern.ForeColor = Cls_GotFocus_LabelColor
            Me.GB_Pattern.BorderColor = Cls_GotFocus_LabelColor
            Me.GB_Pattern.Update()

            DirectCast(sender, System.Windows.Forms.ComboBox).BackColor = Cls_ComboboxGotFocusColor
            ToolStripStatusLabel1.Text = "出力パターンを選択してください。"
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Cmb_Pattern_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_Pattern.LostFocus

        Try

            Me.GB_Pattern.ForeColor = Cls_LostFocus_LabelColor
            ' This block always runs, so the border is reset on every focus loss.
            If True Then
                'グループボックスの色を戻す
                Me.GB_Pattern.BorderColor = Color.White
                Me.GB_Pattern.Update()
            End If


            ' コンボボックスのフォーカス解除時処理
            DirectCast(sender, System.Windows.Forms.ComboBox).BackColor = Cls_ComboboxLostFocusColor
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' コンボボックス要素のKeyDownイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cmb_Pattern_KeyDown(ByVal sender As Object, ByVal e As _
        System.Windows.Forms.KeyEventArgs) Handles Cmb_Pattern.KeyDown

        Try

            Select Case e.KeyCode

                Case System.Windows.Forms.Keys.Enter 'Enterキー
                    'フォーカスを移動する。Shiftキーが押されている場合は前に毎回、
                    '戻らない場合、次項目に
                    If e.Shift = True Then

                        ' Backward from Cmb_Pattern goes to Cls_UseTextBox when BlnCls_UseKind is
                        ' True, which skips Cmb_Suu in that mode. Otherwise it goes to Cmb_Suu.
                        If Me.BlnCls_UseKind = True Then

                            Me.Cls_UseTextBox.SetTextBox.Focus()
                            Return
                        End If
                        '後ろの表示可能なBoxにフォーカスする
                        Me.Cmb_Suu.Focus()
                        Return
                    ElseIf e.Shift = False Then

                        ' Forward from Cmb_Pattern goes to Cmb_OutStyle.
                        Me.Cmb_OutStyle.Focus()
                    End If

                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    'F6ボタン押下
                    DirectCast(sender, System.Windows.Forms.ComboBox).DroppedDown = True

            End Select

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' 3.コンボボックス
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cmb_OutStyle_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_OutStyle.GotFocus

        ' Same focus setup again, with the output-destination prompt in the status strip.
        Try
            Me.Cls_KeyInfo.Item(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = True
            'グループボックス枠の色・ラベルフォーカス時の色を任意の色に変更
            Me.GB_OutStyle.ForeColor = Cls_GotFocus_LabelColor
            Me.GB_OutStyle.BorderColor = Cls_GotFocus_LabelColor
            Me.GB_OutStyle.Update()

            DirectCast(sender, System.Windows.Forms.ComboBox).BackColor = Cls_ComboboxGotFocusColor
            ToolStripStatusLabel1.Text = "出力先を選択してください。"
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Restores the caption colour, the White border and the combo colour, as the other LostFocus
    ''' handlers do.
    ''' </summary>
    Private Sub Cmb_OutStyle_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_OutStyle.LostFocus

        Try

            Me.GB_OutStyle.ForeColor = Cls_LostFocus_LabelColor
            'グループボックスの色を戻す
            Me.GB_OutStyle.BorderColor = Color.White
            Me.GB_OutStyle.Update()

            ' コンボボックスのフォーカス解除時処理
            DirectCast(sender, System.Windows.Forms.ComboBox).BackColor = Cls_ComboboxLostFocusColor
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' コンボボックス要素のKeyDownイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cmb_OutStyle_KeyDown(ByVal sender As Object, ByVal e As _
        System.Windows.Forms.KeyEventArgs) Handles Cmb_OutStyle.KeyDown

        Try

            Select Case e.KeyCode

                Case System.Windows.Forms.Keys.Enter 'Enterキー
                    'フォーカスを移動する。Shiftキーが押されている場合は前に毎回、
                    '戻らない場合、次項目に
                    If e.Shift = True Then
                        '後ろの表示可能なBoxにフォーカスする
                        Me.Cmb_Pattern.Focus()
                        Return
                    ElseIf e.Shift = False Then

                        ' Forward focus lands on RB_Ornament01 when it is checked, and on
                        ' RB_Ornament02 in every other case, including when neither is checked.
                        If Me.RB_Ornament01.Checked = True Then
                            Me.RB_Ornament01.Focus()
                        Else

                            Me.RB_Ornament02.Focus()
                        End If

                    End If
                ' The help-list key drops the output-destination list open, just as in the other
                ' two combos.
                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    'F6ボタン押下
                    DirectCast(sender, System.Windows.Forms.ComboBox).DroppedDown = True

            End Select

        Catch ex As Exception

        End Try
    End Sub
#End Region
End Class
