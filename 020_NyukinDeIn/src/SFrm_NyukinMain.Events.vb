Option Explicit On

Partial Public Class SFrm_NyukinMain
    Inherits System.Windows.Forms.Form

#Region "新規ボタン処理"

    ''' <summary>
    ''' Shows a hint in the status strip as soon as the new button takes focus, before it is
    ''' clicked.
    ''' </summary>
    Private Sub Btn_New_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_New.GotFocus
        Try
            'ToolStripにメッセージを表示する
            ToolStripStatusLabel1.Text = "新規入力状態にします。"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A user click both drops the current search key list and lets the "return to new"
    ''' confirmation appear.
    ''' </summary>
    Private Sub Btn_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_New.Click
        Try
            '新規入力状態にする
            BlnCls_SearchKeyListClear = True
            ' True, True asks for confirmation if a slip is loaded and then puts the caret in the
            ' slip's first text box.
            Btn_New_Click_Sub(True, True)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 新規入力状態にする
    ''' </summary>
    ''' <param name="BlnVal_Message">伝票を読み込んでいる場合に確認メッセージを出す</param>
    ''' <param name="BlnVal_SetFocus">伝票の先頭のテキストへフォーカスを移す</param>
    Private Sub Btn_New_Click_Sub(Optional ByVal BlnVal_Message As Boolean = False, Optional ByVal BlnVal_SetFocus As Boolean = True)
        ' BlnCls_CheckRun_ClearData guards against re-entry. A nested call made while a reset is
        ' running finds it True and returns without doing anything. Such a call also skips the
        ' inner Finally, so the running call's BlnCls_SearchKeyListClear is left as it is.
        Try
            ' 実行中の再入を防ぐ
            If BlnCls_CheckRun_ClearData = False Then
                Try
                    ' The guard is raised before any dialog or control change. Events fired by
                    ' those changes, such as a combo box SelectedIndexChanged, therefore cannot
                    ' start a second reset partway through.
                    BlnCls_CheckRun_ClearData = True

                    ' BlnCls_NewClick is False until Load has set up the form, so calls made while
                    ' the combo boxes are filled do nothing.
                    If BlnCls_NewClick = True Then
                        ' The prompt is shown only when all of these hold: the caller asked for
                        ' it, BlnCls_Start is set, BlnCls_NewMessageSkip is off, and a slip is
                        ' loaded (IntCls64_ReadDataID is not 0). AndAlso stops the dialog from
                        ' opening otherwise. Answering No takes the empty branch, so nothing is
                        ' cleared.
                        If BlnVal_Message = True AndAlso BlnCls_Start AndAlso BlnCls_NewMessageSkip = False AndAlso Not IntCls64_ReadDataID = 0 AndAlso _
                           NSDMsgBox("新規入力状態に戻します。" & vbCrLf & _
                                     "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No Then

                        Else
                            ' True means every control is wiped and its fixed defaults are
                            ' reapplied. It becomes False only when the user chooses to copy the
                            ' loaded slip.
                            Dim BlnLocal_ClearData As Boolean = True

                            Try
                                ' Cleared while the reset runs so a nested call does nothing, even
                                ' one the re-entry guard would let through. The Finally below sets
                                ' it back to True on every path.
                                BlnCls_NewClick = False

                                With Cls_NowDenpyouKind
                                    ' 新規入力時のみ、前回伝票入力情報を引き継いで入力するか否かの確認メッセージを出す。
                                    If ClsPub_PgInfo.Cls_SystemInfo.Bln_CheckNewDataUseReadData Then
                                        ' The copy offer needs the system setting, a loaded slip,
                                        ' and no skip request. A search key change sets the skip
                                        ' flag so it never sees this prompt. BlnVal_Message and
                                        ' BlnCls_NewMessageSkip do not affect this prompt.
                                        If Not IntCls64_ReadDataID = 0 AndAlso BlnCls_Skip_CheckNewDataUseReadData = False Then
                                            If NSDMsgBox("現在の内容をコピーして新しい伝票を作成しますか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then
                                                ' With Yes, all entered values stay on screen and
                                                ' only the slip number box is emptied. The copy is
                                                ' then entered as a new slip with its own number.
                                                BlnLocal_ClearData = False

                                                '最優先入力項目(伝票№)はクリア
                                                If Cls_NowDenpyouKind IsNot Nothing AndAlso _
                                                   .Cls_TextBox(IntCls_TextIndex_NoInput) IsNot Nothing AndAlso _
                                                   .Cls_TextBox(IntCls_TextIndex_NoInput).SetTextBox IsNot Nothing Then
                                                    ' Only the priority entry box
                                                    ' (IntCls_TextIndex_NoInput) is reset. The other
                                                    ' text boxes, combo boxes and check boxes keep the
                                                    ' copied values.
                                                    InitCtrol_TextBoxValue(.Cls_TextBox(IntCls_TextIndex_NoInput))
                                                End If
                                            End If
                                        End If
                                    End If

                                    '読込み時の情報クリア
                                    Clear_ReadIDInfo()

                                    If Cls_NowDenpyouKind IsNot Nothing Then
                                        If BlnLocal_ClearData Then
                                            ' -1 clears every header and detail row, not a single
                                            ' detail line.
                                            ClearAllDenpyouCtrl(Cls_NowDenpyouKind, -1)
                                        End If

                                        ' The read data is dropped whether or not the user copies.
                                        ' A copied slip is therefore no longer tied to the record
                                        ' it came from.
                                        If .Cls_ReadData IsNot Nothing Then
                                            .Cls_ReadData.Clear()
                                        End If

                                        '固定情報表示
                                        If BlnLocal_ClearData Then
                                            ' Defaults such as the standard values and today's
                                            ' date are reapplied only after a full clear. Applying
                                            ' them after a copy would overwrite the copied values.
                                            SetFixData(Cls_NowDenpyouKind, -1)
                                        End If
                                    End If
                                End With

                                ' The search key list is discarded only when the caller set the
                                ' one-shot flag before calling. The button click and a search key
                                ' change both do this.
                                If BlnCls_SearchKeyListClear Then Cls_SearchKeyList = Nothing

                                ' 検索伝票の読込中(Disp_SearchData)は表示番号を残す
                                With NUD_DispData
                                    ' The display counter is reset to 0 and the total count is
                                    ' re-read from the data file. Both are skipped when
                                    ' BlnCls_NotClearDispDataNo asks to keep the current number.
                                    If Not BlnCls_NotClearDispDataNo Then
                                        If Not .Value = 0 Then .Value = 0
                                        '最大表示数カウント
                                        SetLbl_MaxDataCount(ClsPub_DataFile.GetDataCount(Cls_FileInfo, NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN))
                                    End If
                                End With

                                '画面状態ラベル
                                SetLbl_EditKind()

                                '初期フォーカス
                                If Cls_NowDenpyouKind IsNot Nothing AndAlso BlnVal_SetFocus Then
                                    ' Index 0 is the first text box of the slip. Focus moves there
                                    ' only when the caller passed BlnVal_SetFocus = True.
                                    Cls_NowDenpyouKind.Cls_TextBox(0).SetTextBox.Focus()
                                End If

                                '債権情報の表示クリア
                                DispSaikenInfo(Nothing)

                                '編集中ロックフラグクリア(True:ロックされている)
                                BlnCls_EditLock = False
                                '読込み時ロックフラグクリア(True:ロックされている)
                                BlnCls_ReadEditLock = False

                                ' コピー時は入力済みとして登録可能にする
                                If BlnLocal_ClearData = False Then
                                    ' A copied slip already holds input, so the write button is
                                    ' enabled at once rather than waiting for an edit.
                                    SetEnabled_WriteButton(True)
                                End If

                            Catch ex As Exception

                            Finally
                                ' Re-arms the reset for the next call, even if a step above threw
                                ' an exception.
                                BlnCls_NewClick = True
                            End Try

                        End If
                    End If
                Catch ex As Exception

                Finally
                    ' BlnCls_SearchKeyListClear is one-shot: callers set it before each call.
                    BlnCls_CheckRun_ClearData = False
                    ' Both flags are reset in every run that passes the re-entry guard. This
                    ' includes runs where BlnCls_NewClick was False or the user answered No.
                    BlnCls_SearchKeyListClear = False
                End Try
            End If

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "画面表示"

    ''' <summary>
    ''' 伝票の登録状況(新規/編集)をラベルに表示する
    ''' </summary>
    Private Sub SetLbl_EditKind()
        ' Updates the new/edit label and sets whether the slip number box can be edited. The
        ' caller runs this after IntCls64_ReadDataID has been changed, so both follow the current
        ' load state.
        Try
            Dim ClsLocal_1Text As NSDTextBox = Nothing
            ' The slip number box may be missing for some slip kinds. In that case only the label
            ' is updated.
            If Cls_NowDenpyouKind IsNot Nothing AndAlso Cls_NowDenpyouKind.Cls_TextBox(IntCls_TextIndex_NoInput) IsNot Nothing Then
                ClsLocal_1Text = Cls_NowDenpyouKind.Cls_TextBox(IntCls_TextIndex_NoInput)
            End If

            ' A new slip allows entering the slip number; a loaded slip keeps its number.
            If IntCls64_ReadDataID = 0 Then
                Lbl_EditKind.ForeColor = Color.Red
                Lbl_EditKind.Text = "新規"
                If ClsLocal_1Text IsNot Nothing Then ClsLocal_1Text.SetTextBox.ReadOnly = False
            Else
                Lbl_EditKind.ForeColor = Color.Blue
                Lbl_EditKind.Text = "編集"
                If ClsLocal_1Text IsNot Nothing Then ClsLocal_1Text.SetTextBox.ReadOnly = True
            End If

            'ボーダーカラーを再適用する(フォーカスのあるときのみ強調)
            If ClsLocal_1Text IsNot Nothing Then
                If ActiveControl Is Nothing Then
                    ClsLocal_1Text.ChangeColor(False)
                Else
                    ' The box is drawn highlighted only when the form's active control is this
                    ' box's TextBox. With no active control it is drawn plain.
                    ClsLocal_1Text.ChangeColor(ActiveControl.Equals(ClsLocal_1Text.SetTextBox))
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "伝票種類の選択ボックス"

    ''' <summary>
    ''' Shows a hint in the status strip when the slip kind combo box receives focus.
    ''' </summary>
    Private Sub Cmb_DenpyouKind_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Cmb_DenpyouKind.GotFocus
        Try
            'ToolStripにメッセージを表示する
            ToolStripStatusLabel1.Text = "伝票種類を選択します。"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmb_DenpyouKind_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Cmb_DenpyouKind.LostFocus
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 選択されている伝票種類を現在の伝票とし、新規入力状態にする
    ''' </summary>
    Private Sub Cmb_DenpyouKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cmb_DenpyouKind.SelectedIndexChanged
        ' Makes the chosen kind current. It includes only that kind's common fields in checking
        ' and focus movement, shows only its group box, and resets the form to new input.
        Dim ClsLocal_Common As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.CYRIBEX_TextBoxCommonInfo
        Dim IntLocal_I As Integer

        Try
            ' SelectedIndex is 0-based and becomes a 1-based kind number. For example, the first
            ' item (0) gives kind 1, and no selection (-1) gives 0, which the If below skips.
            IntCls_DenpyouKind = Cmb_DenpyouKind.SelectedIndex + 1

            If IntCls_DenpyouKind > 0 Then

                ' Each combo item is itself the control info object for its slip kind, so no
                ' lookup is needed.
                Cls_NowDenpyouKind = CType(Cmb_DenpyouKind.SelectedItem, NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)

                '共通項目を判定・移動の対象にする
                With Cls_NowDenpyouKind
                    If .Cls_Common_TextBoxIndexs IsNot Nothing Then
                        ' For the current kind, the common text boxes lose their check object and
                        ' their move flags are switched on. They therefore take part in validation
                        ' and focus movement again.
                        For Each ClsLocal_Common In .Cls_Common_TextBoxIndexs
                            .Cls_TextBox(ClsLocal_Common.Int_TextIndex).SetCheckObject = Nothing
                            .Cls_CtrlMoveInfo(ClsLocal_Common.Int_MoveInfoIndex) = True
                        Next
                    End If
                End With

                ' 伝票グループボックスは伝票種類が複数の場合のみ登録される(Init_DenpyouComboBox)
                If Cls_GB_Denpyou IsNot Nothing Then
                    ' Items(IntLocal_I) uses the same index as Cls_GB_Denpyou. The group box array
                    ' and the combo items must therefore be in the same order.
                    For IntLocal_I = 0 To Cls_GB_Denpyou.Length - 1
                        ' 選択された伝票のみ表示、それ以外を非表示にする
                        If Cls_GB_Denpyou(IntLocal_I).Equals(Cls_NowDenpyouKind.Cls_GB) Then
                            Cls_GB_Denpyou(IntLocal_I).Enabled = True
                            Cls_GB_Denpyou(IntLocal_I).Visible = True
                        Else
                            Cls_GB_Denpyou(IntLocal_I).Enabled = False
                            Cls_GB_Denpyou(IntLocal_I).Visible = False

                            '共通項目を判定・移動の対象外にする
                            With CType(Cmb_DenpyouKind.Items(IntLocal_I), NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
                                If .Cls_Common_TextBoxIndexs IsNot Nothing Then
                                    For Each ClsLocal_Common In .Cls_Common_TextBoxIndexs
                                        ' For the other kinds, the common text boxes are marked
                                        ' with CstIntCls_ConditionsNotRun and their move flags are
                                        ' switched off. Their hidden boxes then take no part in
                                        ' checking or focus movement.
                                        .Cls_TextBox(ClsLocal_Common.Int_TextIndex).SetCheckObject = CstIntCls_ConditionsNotRun
                                        .Cls_CtrlMoveInfo(ClsLocal_Common.Int_MoveInfoIndex) = False
                                    Next
                                End If
                            End With
                        End If
                    Next
                End If

                'そのほかの設定
                Cls_InpuCommon.OneDenpyouCtrlInfo = Cls_NowDenpyouKind

                Try
                    ' The reset is called with the "return to new" prompt suppressed, so a kind
                    ' change does not ask for confirmation. The copy prompt can still appear,
                    ' because it does not depend on this flag. The Finally restores the flag even
                    ' if the reset throws.
                    BlnCls_NewMessageSkip = True
                    Call Btn_New_Click_Sub(False, True)
                Catch ex As Exception
                Finally
                    BlnCls_NewMessageSkip = False
                End Try

            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "検索項目選択"

    Private Sub Cmb_SearchKeyName_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_SearchKeyName.GotFocus
        ' Draws the search group's border in the title color while the search key combo box has
        ' focus.
        Try
            '選択色を設定
            GB_Search.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            GB_Search.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmb_SearchKeyName_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_SearchKeyName.LostFocus
        Try
            '選択色を解除
            GB_Search.BorderColor = System.Drawing.Color.White
            ' Redraws at once so the white border replaces the highlight without waiting for the
            ' next paint.
            GB_Search.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 選択された検索キーを検索情報とし、新規入力状態にする
    ''' </summary>
    Private Sub Cmb_SearchKeyName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_SearchKeyName.SelectedIndexChanged
        Try
            ' Cleared first. If there is no selected item, reading its members throws, the
            ' exception is caught, and no search info is left set.
            Cls_SearchInfo = Nothing
            Dim NowSearchInfo As NSDSearchDataInfo.NSD_HelpSelsectDispInfo
            NowSearchInfo = DirectCast(Cmb_SearchKeyName.SelectedItem, NSDSearchDataInfo.NSD_HelpSelsectDispInfo)
            Cls_SearchInfo = NowSearchInfo.Cls_SearchDataNameInfo
            ' Int_Index is kept next to the search info so later searches know which key entry is
            ' in use.
            IntCls_SearchInfoNo = NowSearchInfo.Int_Index

            ' 検索キーの変更ではコピーの確認を出さない
            Dim BlnSaveNewDataUseReadDataFlag As Boolean = BlnCls_Skip_CheckNewDataUseReadData
            BlnCls_Skip_CheckNewDataUseReadData = True
            BlnCls_SearchKeyListClear = True
            ' True, False may still ask "return to new" if a slip is loaded, but focus stays on
            ' the search key combo box.
            Btn_New_Click_Sub(True, False)

            BlnCls_Skip_CheckNewDataUseReadData = BlnSaveNewDataUseReadDataFlag

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "伝票コントロールの初期化"

    ''' <summary>
    ''' 指定の伝票操作情報のコントロールを初期化する(IntVal_ClearGyouNo:-1 全て / 明細行番号 その行のみ)
    ''' </summary>
    Private Sub ClearAllDenpyouCtrl(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                    Optional ByVal IntVal_ClearGyouNo As Integer = -1)
        ' Clears the controls of one slip kind. Combo boxes return to their first item, text boxes
        ' are re-initialised, and check boxes are unchecked. The index range comes from
        ' GetStartEndNo.
        Dim IntLocal_StartNo As Integer
        Dim IntLocal_EndNo As Integer
        Dim IntLocal_I As Integer

        Try
            ' Does nothing when no slip kind is given. The reference is never reassigned here.
            If ClsRef_DKind IsNot Nothing Then
                With ClsRef_DKind
                    'Textの初期化
                    If .Cls_TextBox IsNot Nothing Then
                        ' With -1 the range covers the whole text box array. With a row number it
                        ' covers only that detail row's boxes.
                        Call GetStartEndNo(NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox, ClsRef_DKind, _
                                           IntVal_ClearGyouNo, IntLocal_StartNo, IntLocal_EndNo)
                        For IntLocal_I = IntLocal_StartNo To IntLocal_EndNo
                            If .Cls_TextBox(IntLocal_I) IsNot Nothing Then
                                'コンボボックス値の初期化
                                If .Cls_TextBox(IntLocal_I).SetComboBox IsNot Nothing Then
                                    ' SelectedIndex 0 is the first list entry, so every combo box
                                    ' cleared here must have at least one item.
                                    .Cls_TextBox(IntLocal_I).SetComboBox.SelectedIndex = 0
                                End If
                                'Textの初期化
                                If .Cls_TextBox(IntLocal_I).SetTextBox IsNot Nothing Then
                                    Call InitCtrol_TextBoxValue(.Cls_TextBox(IntLocal_I))
                                End If
                            End If
                        Next
                    End If

                    'CheckBoxの初期値
                    If .Cls_CheckBox IsNot Nothing Then
                        Call GetStartEndNo(NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox, ClsRef_DKind, _
                                           IntVal_ClearGyouNo, IntLocal_StartNo, IntLocal_EndNo)
                        For IntLocal_I = IntLocal_StartNo To IntLocal_EndNo
                            ' Check boxes are simply unchecked here. Their configured defaults
                            ' come back later through SetFixData.
                            .Cls_CheckBox(IntLocal_I).SetCheckBox.Checked = False
                        Next
                    End If
                End With
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 伝票操作情報に固定情報(標準値、入金日の当日日付)がある場合に値を設定する(IntVal_ClearGyouNo:-1 全て / 明細行番号 その行のみ)
    ''' </summary>
    Private Sub SetFixData(ByVal ClsVal_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                           Optional ByVal IntVal_ClearGyouNo As Integer = -1)
        ' Writes the configured standard values into text boxes and check boxes. A date box that
        ' has no standard value gets today's date, over the same index range used for clearing.
        Dim IntLocal_StartNo As Integer
        Dim IntLocal_EndNo As Integer
        Dim IntLocal_Text As Integer
        Dim BlnLocal_SetData As Boolean
        Dim StrLocal_FixData As String

        Try
            With ClsVal_DKind
                If .Cls_TextBox IsNot Nothing Then
                    Call GetStartEndNo(NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox, ClsVal_DKind, _
                                       IntVal_ClearGyouNo, IntLocal_StartNo, IntLocal_EndNo)
                    For IntLocal_Text = IntLocal_StartNo To IntLocal_EndNo
                        ' Reset for each box, so that one box's standard value or set flag does
                        ' not affect the date handling of the next box.
                        BlnLocal_SetData = False
                        StrLocal_FixData = Nothing
                        If .Cls_TextBox(IntLocal_Text) IsNot Nothing Then
                            If .Cls_TextBox(IntLocal_Text).SetObject IsNot Nothing Then
                                ' SetObject holds this form's per-control slip info. Only entries
                                ' whose style is a text box are filled with a text value.
                                With CType(.Cls_TextBox(IntLocal_Text).SetObject, SFrm_NyukinMain.NSD_PG_Text_DenpyoInfo)
                                    If .Int_CtrlStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox Then
                                        If .Cls_Item IsNot Nothing Then
                                            '標準値を設定
                                            ClsVal_DKind.Cls_TextBox(IntLocal_Text).SetTextBox.Text = .Cls_Item.Str_FixValue
                                            If String.IsNullOrEmpty(.Cls_Item.Str_FixValue) = False Then
                                                StrLocal_FixData = CType(.Cls_Item.Str_FixValue.Clone, String)
                                            End If
                                            BlnLocal_SetData = True
                                        Else
                                            'レコードが読み込まれていない場合
                                            Select Case ClsVal_DKind.Int_Kind
                                                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_NyukinDenpyou
                                                    BlnLocal_SetData = True
                                            End Select
                                        End If
                                    End If
                                End With
                            End If

                            '日付の項目で標準値が無い場合は、カレントの日付を設定する
                            If (.Bln_DayPcDateTime = True AndAlso .IntCls_SetDay_TextBoxIndex = IntLocal_Text) OrElse _
                               (.Bln_Day2PcDateTime = True AndAlso .IntCls_SetDay2_TextBoxIndex(1) = IntLocal_Text) Then
                                If BlnLocal_SetData = True AndAlso String.IsNullOrEmpty(StrLocal_FixData) = True Then
                                    Dim ClsLocal_Date As New NSDDate
                                    ' Example: a date box whose Str_FixValue is empty gets the
                                    ' current date formatted as yyyy/MM/dd. A box whose standard
                                    ' value is not empty keeps that value instead.
                                    .Cls_TextBox(IntLocal_Text).SetTextBox.Text = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", Now)
                                    ClsLocal_Date = Nothing
                                End If
                            End If
                        End If
                    Next
                End If

                'CheckBoxの初期値
                If .Cls_CheckBox IsNot Nothing Then
                    Call GetStartEndNo(NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox, ClsVal_DKind, _
                                       IntVal_ClearGyouNo, IntLocal_StartNo, IntLocal_EndNo)
                    ' One converter turns each check box's standard value string into a Boolean
                    ' for the whole loop.
                    Dim ClsLocal_Calc As New NSDClass.NSD_CalcInfo
                    For IntLocal_Text = IntLocal_StartNo To IntLocal_EndNo
                        If .Cls_CheckBox(IntLocal_Text).SetObject IsNot Nothing Then
                            With CType(.Cls_CheckBox(IntLocal_Text).SetObject, SFrm_NyukinMain.NSD_PG_Text_DenpyoInfo)
                                ' Check boxes without a check box style or an item record are left
                                ' as ClearAllDenpyouCtrl set them, which is unchecked.
                                If .Int_CtrlStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_CheckBox AndAlso .Cls_Item IsNot Nothing Then
                                    '標準値を設定
                                    ClsVal_DKind.Cls_CheckBox(IntLocal_Text).SetCheckBox.Checked = ClsLocal_Calc.CBoolean(.Cls_Item.Str_FixValue)
                                End If
                            End With
                        End If
                    Next
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 対象コントロールの開始番号と終了番号を返す(IntVal_GyouNo:-1 全て / 明細行番号 その行の範囲)
    ''' </summary>
    Private Function GetStartEndNo(ByVal IntVal_ControlKind As NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND, _
                                   ByVal ClsVal_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                   ByVal IntVal_GyouNo As Integer, _
                                   ByRef IntRef_StartNo As Integer, _
                                   ByRef IntRef_EndNo As Integer) As Boolean
        ' Returns True once the range has been computed, or when there is nothing to compute. The
        ' callers in this file ignore the result and rely on the ByRef values.
        Dim BlnLocal_RetValue As Boolean = False
        Dim IntLocal_DataTypeNumber As Integer
        Dim IntLocal_HTableDataType As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
        Dim IntLocal_MTableDataType As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
        Dim IntLocal_MaxIndexStyle As NSDSystemTableWrite.NSD_MAX_INDEX_STYLE
        Dim IntLocal_HCount As Integer
        Dim IntLocal_MCount As Integer
        Dim IntLocal_Length As Integer

        Try
            ' Starts both outputs at -1 so that an exception before the range is set does not
            ' leave the caller's old values in place.
            IntRef_StartNo = -1
            IntRef_EndNo = -1

            '行が指定されている場合は、債権種類に応じたテーブルを取得する
            If IntVal_GyouNo <> -1 Then
                ' Only a detail row needs the header and detail table pair. A style not listed
                ' here leaves both tables as Tbl_Unknown.
                Select Case ClsVal_DKind.Int_SaikenStyle
                    Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                        IntLocal_HTableDataType = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                        IntLocal_MTableDataType = NSDSystemTable.TableNo.Tbl_UriageMeisai
                    Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                        IntLocal_HTableDataType = NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                        IntLocal_MTableDataType = NSDSystemTable.TableNo.Tbl_NyukinMeisai
                    Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                        IntLocal_HTableDataType = NSDSystemTable.TableNo.Tbl_SiireDenpyou
                        IntLocal_MTableDataType = NSDSystemTable.TableNo.Tbl_SiireMeisai
                    Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                        IntLocal_HTableDataType = NSDSystemTable.TableNo.Tbl_SiharaiDenpyou
                        IntLocal_MTableDataType = NSDSystemTable.TableNo.Tbl_SiharaiMeisai
                End Select
            End If

            IntLocal_DataTypeNumber = GetDataTypeNo(ClsVal_DKind)

            With ClsVal_DKind
                Select Case IntVal_ControlKind
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        ' A missing array returns True with the range still -1 to -1. The callers
                        ' check the array first, so they do not reach this case.
                        If .Cls_TextBox Is Nothing Then Return True
                        IntLocal_Length = .Cls_TextBox.Length
                        IntLocal_MaxIndexStyle = NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        If .Cls_CheckBox Is Nothing Then Return True
                        IntLocal_Length = .Cls_CheckBox.Length
                        IntLocal_MaxIndexStyle = NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_CheckBoxCount
                    Case Else
                        Return True
                End Select
            End With

            ' Without a row number, the range covers the whole array, from 0 to Length - 1.
            IntRef_StartNo = 0
            IntRef_EndNo = IntLocal_Length - 1

            ' 明細行: 見出し部の項目数の後に、1行ごとに明細部の項目数ずつ並ぶ
            If IntVal_GyouNo <> -1 Then
                ' Header fields come first in the array, then each detail row's fields in turn.
                ' The field counts come from the system table for this data type number.
                IntLocal_HCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_HTableDataType, IntLocal_DataTypeNumber, _
                                                                                IntLocal_MaxIndexStyle, _
                                                                                NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
                IntLocal_MCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntLocal_MTableDataType, IntLocal_DataTypeNumber, _
                                                                                IntLocal_MaxIndexStyle, _
                                                                                NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
                ' Example: with 10 header fields and 5 fields per row, row 0 spans 10 to 14 and
                ' row 2 starts at 10 + 5 * 2 = 20. Row 2 then ends at 20 + 5 - 1 = 24.
                IntRef_StartNo = IntLocal_HCount + (IntLocal_MCount * IntVal_GyouNo)
                IntRef_EndNo = IntRef_StartNo + IntLocal_MCount - 1
            End If

            BlnLocal_RetValue = True
        Catch ex As Exception

        End Try

        ' Stays False when an exception was caught. The outputs then hold whatever was assigned
        ' before the failure.
        Return BlnLocal_RetValue
    End Function

#End Region

End Class
