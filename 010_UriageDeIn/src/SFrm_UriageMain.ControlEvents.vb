' Handles keyboard, focus and selection events for the entry form. Enter in the last usable input
' box runs WriteData and then queues a refocus through Cls_LastTextBox and a timer. Page keys step
' through slip kinds and search keys. Arrow and Enter keys walk the visible search boxes and start
' a search after the last one. The configured delete key clears linked fields. Checkbox condition
' rules run through ChangeCtrlConditions, group box borders change colour on focus, and buttons
' open other forms modally. The handlers share state held on the form: Cls_NowDenpyouKind,
' Cls_SearchTextBox, Cls_CmbBoxList and Cls_OtherForm. Each handler wraps its work in Try with an
' empty Catch, so an exception ends that handler without reaching the caller.
Option Explicit On

Imports CYRIBEXClass
Imports CYRIBEX_PG_CtrlInfo
Imports CYRIBEX_DenpyoDataInfo

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

    '*****************************************************
    '条件チェック定数
    '*****************************************************

    '入力レイアウト定義

    'コンボボックス情報
    'キー情報
    'F11キー制御情報

    '電票ヘッダーテーブルNo

    '他フォーム
    '検索コントロール

    '書き込み終了判定
    '最後のテキストボックス

    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Dim Int_NowIndex As Integer
        Dim Int_TempRowsIndex As Integer

        Dim Ctrl_TextBox As TextBox

        Try

            '押されたキーで処理を分ける
            Select Case e.KeyCode


                ' Only Enter without Shift reaches the write path; Shift+Enter and every other key
                ' leave this handler without doing anything.
                Case Keys.Enter

                    If e.Shift = False Then
                        ' Writing on Enter needs both the system switch and the write key entry in
                        ' Cls_KeyInfo to be True; if either is False, Enter does nothing here.
                        If ClsPub_PgInfo.Cls_SystemInfo.Bln_LastDataInputWrite = True Then

                            If Cls_KeyInfo(Cls_FKey.Int_Key_Write) = True Then

                                If Cls_NowDenpyouKind IsNot Nothing Then
                                    If Cls_NowDenpyouKind.Cls_CtrlMoveInfo IsNot Nothing Then
                                        If Cls_NowDenpyouKind.Cls_CtrlMoveInfo.Cls_CtrlList IsNot Nothing Then
                                            ' A value of -1 means the last input control has not
                                            ' been found yet. It is computed once here and then
                                            ' reused on later Enter presses until something sets
                                            ' it back to -1.
                                            If Cls_NowDenpyouKind.IntCls_LastTextIndex = -1 Then
                                                '最後の入力項目が無ければ

                                                Int_NowIndex = Cls_NowDenpyouKind.Cls_CtrlMoveInfo.Cls_CtrlList.Count - 1

                                                ' Scans backwards for the last control that is both
                                                ' enabled and visible. For example, with five
                                                ' controls where indices 3 and 4 are hidden, the
                                                ' result is 2. If no control qualifies, the start
                                                ' value Count - 1 is kept.
                                                For Int_TempRowsIndex = Int_NowIndex To 0 Step -1

                                                    If (Cls_NowDenpyouKind.Cls_CtrlMoveInfo.Cls_CtrlList.Item(Int_TempRowsIndex).Enabled = False OrElse _
                                                        Cls_NowDenpyouKind.Cls_CtrlMoveInfo.Cls_CtrlList.Item(Int_TempRowsIndex).Visible = False) = False Then
                                                        Int_NowIndex = Int_TempRowsIndex
                                                        Exit For
                                                    End If
                                                Next

                                                Cls_NowDenpyouKind.IntCls_LastTextIndex = Int_NowIndex

                                            End If

                                            ' WriteData runs only when the sender is the cached
                                            ' last control; Enter in any other box falls through
                                            ' with no action.
                                            If Cls_NowDenpyouKind.Cls_CtrlMoveInfo.Cls_CtrlList.Item(Cls_NowDenpyouKind.IntCls_LastTextIndex).Equals(sender) Then

                                                WriteData()

                                                ' The flag is read right after WriteData returns,
                                                ' and focus is put back only when it is True.
                                                If BlnCls_WriteDataExit = True Then

                                                    Ctrl_TextBox = Nothing

                                                    ' The sender may be a plain TextBox or the
                                                    ' CYRIBEXTextBox wrapper. For the wrapper, its
                                                    ' inner SetTextBox is the control that takes focus.
                                                    If TypeOf sender Is TextBox Then

                                                        Ctrl_TextBox = DirectCast(sender, TextBox)

                                                    ElseIf TypeOf sender Is CYRIBEXTextBox Then

                                                        Ctrl_TextBox = (DirectCast(sender, CYRIBEXTextBox)).SetTextBox

                                                    End If

                                                    If Ctrl_TextBox IsNot Nothing Then


                                                        ' CanFocus is False for a hidden or disabled box, so
                                                        ' no refocus is queued for such a box.
                                                        If Ctrl_TextBox.CanFocus = True Then

                                                            '最後にフォーカスを飛ばすテキストボックスを指定
                                                            Cls_LastTextBox = Nothing
                                                            ' Cls_LastTextBox is assigned before
                                                            ' Time_MoveLastCtrol is enabled, so the target is
                                                            ' already in place when the timer is switched on.
                                                            Cls_LastTextBox = Ctrl_TextBox

                                                            '注意点：移動する前にフォームを閉じたり、別に移動した場合等は他に移動する

                                                            '最後に指定されたコントロールにフォーカスを移動
                                                            Time_MoveLastCtrol.Enabled = True

                                                        End If

                                                    End If

                                                End If

                                            End If
                                        End If
                                    End If
                                End If

                            End If

                        End If

                    End If

            End Select


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Handles PageUp and PageDown slip type paging and the configured delete key for CYRIBEX text
    ''' boxes. Every branch casts the sender to CYRIBEXTextBox.
    ''' </summary>
    Private Sub TextKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim Ctrl_TextBox As CYRIBEXTextBox
        Dim Ctrl_TextBoxPageDown As CYRIBEXTextBox
        Dim Ctrl_TextBoxs As CYRIBEXTextBox
        Dim Obj_Temp As NSD_PG_Text_DenpyoInfo
        Dim Cls_TableItemIndexInfo As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo
        Dim Cls_TableItemInputInfo As CYRIBEXSystemTableWrite.NSDTableItemInputInfo

        Dim Int_TempRowsIndex As Integer
        Dim ClsTemp As CYRIBEXTextBox
        Dim Int_TempIndex As Integer

        '押されたキーで処理を分ける
        Try

            ' Case expressions are checked in order, and the delete case uses a configured key
            ' value. If that value equals PageUp or PageDown, the earlier case takes the key.
            ' PageUp or PageDown in any box other than the one at
            ' IntCls_JisyaDenpyouNo_TextBoxIndex ends without action, because only one case runs.
            Select Case e.KeyCode


                Case Keys.PageUp

                    Ctrl_TextBox = CType(sender, CYRIBEXTextBox)

                    '事業所伝票番号？
                    If Ctrl_TextBox.IndexNo = Cls_NowDenpyouKind.IntCls_JisyaDenpyouNo_TextBoxIndex Then

                        ' At index 0, PageUp leaves the selection unchanged; otherwise it moves
                        ' one kind back, for example from 3 to 2.
                        If Cmb_DenpyouKind.SelectedIndex <> 0 Then
                            Cmb_DenpyouKind.SelectedIndex -= 1
                        End If

                        Exit Sub

                    End If

                Case Keys.PageDown

                    Ctrl_TextBoxPageDown = CType(sender, CYRIBEXTextBox)

                    '事業所伝票番号？
                    If Ctrl_TextBoxPageDown.IndexNo = Cls_NowDenpyouKind.IntCls_JisyaDenpyouNo_TextBoxIndex Then

                        ' PageDown moves one kind forward and stops at the last item; with 4
                        ' items, index 3 stays 3.
                        If Cmb_DenpyouKind.SelectedIndex < Cmb_DenpyouKind.Items.Count - 1 Then
                            Cmb_DenpyouKind.SelectedIndex += 1
                        End If

                        Exit Sub

                    End If


                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete

                    Ctrl_TextBoxs = CType(sender, CYRIBEXTextBox)

                    With Ctrl_TextBoxs

                        ' Group clearing applies only to boxes that carry link info; the pressed
                        ' box still has its own value cleared below either way.
                        If .SetLinkInfoObject IsNot Nothing Then

                            '入力情報を取得
                            Cls_TableItemInputInfo = ClsPub_SystemTableWrite.TableInfo(IntCls_MainHeaderTableNo, Ctrl_TextBoxs.StyleNo)
                            ' Both lookups use the main header table and the box's StyleNo. The
                            ' input info supplies group numbers and link field numbers. The index
                            ' info maps the same item position to a text box in the current layout
                            ' through Cls_TextBox.
                            Cls_TableItemIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(IntCls_MainHeaderTableNo, Ctrl_TextBoxs.StyleNo)

                            'テーブル０番の同グループのコントロールを削除
                            If Cls_TableItemInputInfo.Items(Ctrl_TextBoxs.IndexNo).Int_GroupNo <> -1 Then '0はコード

                                ' Every item that shares the group number and has a link field
                                ' number is cleared. The pressed box itself can be among them, and
                                ' it is cleared again after the loop.
                                For Int_TempRowsIndex = 0 To Cls_TableItemInputInfo.Items.Length - 1 '0はコード

                                    If Cls_TableItemInputInfo.Items(Ctrl_TextBoxs.IndexNo).Int_GroupNo = Cls_TableItemInputInfo.Items(Int_TempRowsIndex).Int_GroupNo AndAlso _
                                        NSDIsNullOrEmpty(Cls_TableItemInputInfo.Items(Int_TempRowsIndex).Str_LinkFieldNo) = False Then

                                        '同グループでリンクフィールドへの書き込みの場合

                                        'リンクフィールドコントロールに書き込み
                                        Call InitCtrol_TextBoxValue(Cls_NowDenpyouKind.Cls_TextBox(Cls_TableItemIndexInfo.Items(Int_TempRowsIndex)))


                                    End If

                                Next

                            End If

                        End If

                        'カーソルがあるテキストボックスはコントロールの中でこれを実行
                        Call InitCtrol_TextBoxValue(Ctrl_TextBoxs)

                        ' SetObject is cast to NSD_PG_Text_DenpyoInfo, and its control list is
                        ' searched for the entry wrapping the same inner text box as the pressed
                        ' one.
                        Obj_Temp = CType(.SetObject, NSD_PG_Text_DenpyoInfo)

                        With Obj_Temp

                            For Int_TempRowsIndex = 0 To .Cls_CtrlList.Count - 1

                                If (TypeOf .Cls_CtrlList.Item(Int_TempRowsIndex) Is CYRIBEXTextBox) = True Then

                                    ClsTemp = CType(.Cls_CtrlList.Item(Int_TempRowsIndex), CYRIBEXTextBox)

                                    ' Entries are matched by their inner SetTextBox rather than by
                                    ' the wrapper object, and only the first match is handled.
                                    If ClsTemp.SetTextBox.Equals(Ctrl_TextBoxs.SetTextBox) = True Then

                                        ' The single companion box and every box in
                                        ' SetOtherTextBoxs are blanked as well; either can be
                                        ' Nothing, and it is then skipped.
                                        If ClsTemp.SetOtherTextBox IsNot Nothing Then
                                            ClsTemp.SetOtherTextBox.Text = Nothing
                                        End If

                                        If ClsTemp.SetOtherTextBoxs IsNot Nothing Then

                                            For Int_TempIndex = 0 To ClsTemp.SetOtherTextBoxs.Length - 1
                                                ClsTemp.SetOtherTextBoxs(Int_TempIndex).Text = Nothing
                                            Next

                                        End If

                                        Exit For

                                    End If

                                End If

                            Next

                        End With

                    End With


            End Select


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Recolours every CYRIBEXGroupBox in LabelCtrlList: GotFocus_LabelColor on focus, white
    ''' otherwise. Other label control types are left alone. With ByVal_MeRefresh set, the whole
    ''' form is refreshed once per group box, before that group box is updated.
    ''' </summary>
    Private Sub TextBox_BorderColor(ByRef ClsRef_TextBox As CYRIBEXTextBox, _
                                     ByVal BlnVal_GotFocus As Boolean, _
                                      Optional ByVal ByVal_MeRefresh As Boolean = False)

        Dim Ctrl_GroupBox As SyneLin.CYRIBEXGroupBox
        Dim Int_TempCtrlIndex As Integer

        Try
            With ClsRef_TextBox

                If .LabelCtrlList IsNot Nothing Then

                    For Int_TempCtrlIndex = 0 To .LabelCtrlList.Count - 1

                        If TypeOf .LabelCtrlList.Item(Int_TempCtrlIndex) Is SyneLin.CYRIBEXGroupBox = True Then

                            Ctrl_GroupBox = DirectCast(.LabelCtrlList.Item(Int_TempCtrlIndex), SyneLin.CYRIBEXGroupBox)

                            If BlnVal_GotFocus = True Then
                                Ctrl_GroupBox.BorderColor = ClsRef_TextBox.GotFocus_LabelColor
                            Else
                                Ctrl_GroupBox.BorderColor = Color.White
                            End If

                            If ByVal_MeRefresh = True Then
                                Me.Refresh()
                            End If

                            ' Update repaints any invalidated area of the group box at once
                            ' instead of waiting for the next paint message.
                            Ctrl_GroupBox.Update()

                            Ctrl_GroupBox = Nothing

                        End If
                    Next
                End If

            End With

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' KeyData includes modifier keys, so it must equal the configured help key exactly; with Shift
    ''' held, for example, the value differs and nothing happens.
    ''' </summary>
    Private Sub Txt_SearchTextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)

        Try
            Select Case e.KeyData

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList

                    ' When Btn_HelpList is disabled, the key is ignored, so the list cannot be
                    ' opened from the keyboard while the button cannot be clicked.
                    If Btn_HelpList.Enabled = True Then
                        '//検索コントロールNo#0で検索
                        Btn_HelpList_Click_Sub(False)
                        Exit Sub
                    End If

            End Select


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Moves focus between the boxes in Cls_SearchTextBox, pages the search key combo, and runs the
    ''' search on Down or Enter past the last visible box.
    ''' </summary>
    Private Sub Txt_SearchTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim Int_NowIndex As Integer
        Dim Int_TempRowsIndex As Integer
        Dim Int_BackIndex As Integer
        Dim Int_NextIndex As Integer
        Dim Int_StartIndex As Integer
        Dim Int_EndIndex As Integer
        Dim Int_Index As Integer
        Dim BlnT_Edit As Boolean
        Dim Lng_DenpyouNumber As Long
        '押されたキーで処理を分ける
        Try

            Select Case e.KeyCode

                ' Keys.Prior and Keys.Next have the same values as PageUp and PageDown; they step
                ' Cmb_SearchKeyName and stop at either end.
                Case Keys.Prior

                    If Cmb_SearchKeyName.SelectedIndex <> 0 Then
                        Cmb_SearchKeyName.SelectedIndex -= 1
                    End If

                Case Keys.Next

                    If Cmb_SearchKeyName.SelectedIndex < Cmb_SearchKeyName.Items.Count - 1 Then
                        Cmb_SearchKeyName.SelectedIndex += 1
                    End If

                Case Keys.Up

                    ' 現在の検索コントロールインデックスを探す

                    Int_NowIndex = -1

                    ' Boxes are matched on their inner SetTextBox; if the sender is not found, the
                    ' index stays -1.
                    For Int_TempRowsIndex = 0 To Cls_SearchTextBox.Length - 1
                        If Cls_SearchTextBox(Int_TempRowsIndex).SetTextBox.Equals(sender) = True Then
                            Int_NowIndex = Int_TempRowsIndex
                            Exit For
                        End If
                    Next

                    ' The first box has nothing before it. With -1 (not found), the backward loop
                    ' below starts at -2 and does not run, so Up does nothing.
                    If Int_NowIndex = 0 Then Exit Sub

                    Int_BackIndex = -1

                    ' Hidden boxes are skipped: from box 3 with box 2 hidden, focus goes to box 1.
                    ' If every earlier box is hidden, focus stays where it is.
                    For Int_NextIndex = Int_NowIndex - 1 To 0 Step -1

                        If Cls_SearchTextBox(Int_NextIndex).SetTextBox.Visible = True Then
                            Int_BackIndex = Int_NextIndex
                            Exit For
                        End If

                    Next

                    If Int_BackIndex <> -1 Then
                        Cls_SearchTextBox(Int_BackIndex).SetTextBox.Focus()
                    End If

                Case Keys.Down, Keys.Enter

                    ' 現在の検索コントロールインデックスを探す
                    Int_StartIndex = -1

                    For Int_Index = 0 To Cls_SearchTextBox.Length - 1

                        If Cls_SearchTextBox(Int_Index).SetTextBox.Equals(sender) = True Then
                            Int_StartIndex = Int_Index
                            Exit For

                        End If
                    Next

                    Int_EndIndex = -1

                    ' If the sender was not found, Int_StartIndex is -1, so this scan starts at 0
                    ' and focuses the first visible box.
                    For Int_Index = Int_StartIndex + 1 To Cls_SearchTextBox.Length - 1


                        If Cls_SearchTextBox(Int_Index).SetTextBox.Visible = True Then
                            Int_EndIndex = Int_Index
                            Exit For
                        End If

                    Next

                    ' No visible box follows the sender, so Down or Enter runs the search. For
                    ' example, with four boxes, box 3 hidden and the sender at box 2, control ends
                    ' up here.
                    If Int_EndIndex = -1 Then

                        BlnT_Edit = False
                        ' A return of 0 is taken as no hit. Any other value is passed to
                        ' Disp_SearchData as its third argument, together with Data_SelectNo and
                        ' 0.
                        Lng_DenpyouNumber = GetSearchDataList()

                        If Lng_DenpyouNumber <> 0 Then
                            BlnT_Edit = True
                        End If

                        If BlnT_Edit = True Then
                            '///検索データがある時
                            Disp_SearchData(CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_SelectNo, 0, Lng_DenpyouNumber)
                        Else
                            '検索データなし
                            Btn_New_Click_Sub(True, True)
                        End If
                    Else
                        '次の表示中の検索項目に移動
                        Cls_SearchTextBox(Int_EndIndex).SetTextBox.Focus()
                    End If

            End Select

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Highlights the checkbox's group boxes. The highlight is removed in CheckBox_Validated, which
    ''' runs only after validation succeeds, so the highlight stays while a cancelled validation
    ''' keeps focus in the box.
    ''' </summary>
    Private Sub CheckBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)


        Try
            CheckBoxChange_BorderColor(DirectCast(sender, CYRIBEXCheckBox), True)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' All work is in CheckBox_CheckedChanged_Sub, which needs only the sender.
    ''' </summary>
    Private Sub CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)


        Try
            CheckBox_CheckedChanged_Sub(sender)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Runs the condition rules attached to the checkbox's item. Each condition compares the new
    ''' Checked state with its listed values; when the condition holds, ChangeCtrlConditions is
    ''' called with the condition's change number and change value.
    ''' </summary>
    Private Sub CheckBox_CheckedChanged_Sub(ByVal sender As Object)

        Dim Obj_PG_Text_DenpyoInfo As NSD_PG_Text_DenpyoInfo
        Dim Ctrl_CheckBox As CYRIBEXCheckBox
        Dim Cls_Item As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item
        Dim Cls_Condition As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item_Conditions
        Dim Int_Index As Integer
        Dim BlnT_ChangeCheck As Boolean
        Dim Cls_CalcInfo As CYRIBEXClass.NSD_CalcInfo
        Dim Int_NowIndex As Integer
        Dim StrAry_EquelValue() As String
        Dim BlnT_WorkCheck As Boolean

        Try

            Ctrl_CheckBox = CType(sender, CYRIBEXCheckBox)

            ' A checkbox without SetObject has no item and so no conditions to run.
            If Ctrl_CheckBox.SetObject IsNot Nothing Then

                Obj_PG_Text_DenpyoInfo = CType(Ctrl_CheckBox.SetObject, NSD_PG_Text_DenpyoInfo)

                Cls_Item = Obj_PG_Text_DenpyoInfo.Cls_Item

                Try

                    Int_Index = 0

                    '条件確認
                    If Cls_Item.Cls_Conditions IsNot Nothing AndAlso Ctrl_CheckBox.SetCheckObject Is Nothing Then

                        Cls_CalcInfo = New CYRIBEX_CalcInfo

                        Try

                            Ctrl_CheckBox.SetCheckObject = CstIntCls_ConditionsCheck

                            BlnT_ChangeCheck = False

                            '関連付けのチェック
                            For Int_Index = 0 To Cls_Item.Cls_Conditions.Length - 1

                                Cls_Condition = Cls_Item.Cls_Conditions(Int_Index)

                                ' The flag is reset for each condition, so every condition is
                                ' judged on its own, and several can fire in array order.
                                BlnT_ChangeCheck = False

                                ' An empty value gives a one-element array holding Nothing, which
                                ' is still passed to CBoolean once. Otherwise the value is split
                                ' on commas, so "A,B" gives two candidates.
                                If NSDIsNullOrEmpty(Cls_Condition.Str_Value) = True Then
                                    ReDim StrAry_EquelValue(0)
                                Else
                                    StrAry_EquelValue = Cls_Condition.Str_Value.Split(",")
                                End If

                                Int_NowIndex = 0

                                ' Equal fires when any listed value converts to the current
                                ' Checked state; NotEqual fires only when none does. Any other
                                ' formula number leaves the flag False and changes nothing.
                                Select Case Cls_Condition.Int_FormulaNo

                                    Case NSD_D_DDI_FORMULA_NO.NO_Equal

                                        For Int_NowIndex = 0 To StrAry_EquelValue.Length - 1

                                            If Cls_CalcInfo.CBoolean(StrAry_EquelValue(Int_NowIndex)) = Ctrl_CheckBox.SetCheckBox.Checked Then
                                                BlnT_ChangeCheck = True
                                                Exit For
                                            End If
                                        Next

                                    Case NSD_D_DDI_FORMULA_NO.NO_NotEqual

                                        BlnT_WorkCheck = False

                                        For Int_NowIndex = 0 To StrAry_EquelValue.Length - 1

                                            If Cls_CalcInfo.CBoolean(StrAry_EquelValue(Int_NowIndex)) = Ctrl_CheckBox.SetCheckBox.Checked Then
                                                BlnT_WorkCheck = True
                                                Exit For
                                            End If
                                        Next

                                        If BlnT_WorkCheck = False Then BlnT_ChangeCheck = True

                                End Select

                                If BlnT_ChangeCheck = True Then
                                    '変更処理

                                    Call ChangeCtrlConditions(Obj_PG_Text_DenpyoInfo, Cls_Condition.Int_Change_No, Cls_Condition.Str_ChangeValue)
                                End If

                            Next

                        Catch ex As Exception

                        Finally

                            ' This runs even when a condition throws, so the guard does not stay
                            ' set after a failure and later changes are still processed.
                            Ctrl_CheckBox.SetCheckObject = Nothing

                            Cls_CalcInfo = Nothing

                        End Try

                    End If

                Catch ex As Exception

                Finally

                End Try

            End If


        Catch ex As Exception
        End Try

    End Sub


    Private Sub CheckBox_Validated(ByVal sender As Object, ByVal e As System.EventArgs)


        Try
            CheckBoxChange_BorderColor(DirectCast(sender, CYRIBEXCheckBox), False)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Gives checkboxes the same colouring as TextBox_BorderColor, but without the optional form
    ''' refresh.
    ''' </summary>
    Private Sub CheckBoxChange_BorderColor(ByRef ClsRef_CheckBox As CYRIBEXCheckBox, _
                                            ByVal BlnVal_GotFocus As Boolean)

        Dim Ctrl_GroupBox As SyneLin.CYRIBEXGroupBox
        Dim Int_TempCtrlIndex As Integer

        Try

            With ClsRef_CheckBox

                If .LabelCtrlList IsNot Nothing Then

                    For Int_TempCtrlIndex = 0 To .LabelCtrlList.Count - 1

                        If TypeOf .LabelCtrlList.Item(Int_TempCtrlIndex) Is SyneLin.CYRIBEXGroupBox = True Then

                            Ctrl_GroupBox = DirectCast(.LabelCtrlList.Item(Int_TempCtrlIndex), SyneLin.CYRIBEXGroupBox)

                            If BlnVal_GotFocus = True Then

                                Ctrl_GroupBox.BorderColor = ClsRef_CheckBox.GotFocus_LabelColor

                            Else

                                Ctrl_GroupBox.BorderColor = Color.White

                            End If

                            Ctrl_GroupBox.Update()

                            Ctrl_GroupBox = Nothing

                        End If
                    Next
                End If

            End With


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Finds the CYRIBEX_Combobox_Info registered for this combo in Cls_CmbBoxList and sets its
    ''' Cls_BColorChangeCtrl border to the system title colour. Only the first matching entry is
    ''' used, and a combo missing from the list is left unchanged.
    ''' </summary>
    Private Sub Cmb_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Int_TempIndex As Integer
        Dim Cls_NowInfo As CYRIBEX_Combobox_Info

        Try

            If Cls_CmbBoxList IsNot Nothing Then

                For Int_TempIndex = 0 To Cls_CmbBoxList.Count - 1

                    Cls_NowInfo = CType(Cls_CmbBoxList.Item(Int_TempIndex), CYRIBEX_Combobox_Info)

                    If sender.Equals(Cls_NowInfo.Cls_Cmb) = True Then

                        Try
                            If Cls_NowInfo.Cls_BColorChangeCtrl IsNot Nothing Then
                                Cls_NowInfo.Cls_BColorChangeCtrl.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                                Cls_NowInfo.Cls_BColorChangeCtrl.Refresh()
                            End If

                        Catch ex As Exception

                        End Try

                        Exit For

                    End If

                Next

            End If


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Reverses Cmb_GotFocus: the same lookup sets the border back to white.
    ''' </summary>
    Private Sub Cmb_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Int_TempIndex As Integer
        Dim Cls_NowInfo As CYRIBEX_Combobox_Info

        Try

            If Cls_CmbBoxList IsNot Nothing Then

                For Int_TempIndex = 0 To Cls_CmbBoxList.Count - 1

                    Cls_NowInfo = CType(Cls_CmbBoxList.Item(Int_TempIndex), CYRIBEX_Combobox_Info)

                    If sender.Equals(Cls_NowInfo.Cls_Cmb) = True Then

                        Try
                            If Cls_NowInfo.Cls_BColorChangeCtrl IsNot Nothing Then
                                Cls_NowInfo.Cls_BColorChangeCtrl.BorderColor = Color.White
                                Cls_NowInfo.Cls_BColorChangeCtrl.Refresh()
                            End If

                        Catch ex As Exception

                        End Try

                        Exit For

                    End If

                Next

            End If


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Write is enabled only when the index actually changes. For example, with
    ''' Int_BeforeSelectedIndex at 2, a new selection of 3 enables it and stores 3; a second event
    ''' with 3 does not. The event also fires for changes made in code, which enable writing too
    ''' unless Int_BeforeSelectedIndex already holds that index.
    ''' </summary>
    Private Sub Cmb_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Int_TempIndex As Integer
        Dim Cls_NowInfo As CYRIBEX_Combobox_Info
        Dim Int_SelectedIndex As Integer

        Try

            If Cls_CmbBoxList IsNot Nothing Then

                For Int_TempIndex = 0 To Cls_CmbBoxList.Count - 1

                    Cls_NowInfo = CType(Cls_CmbBoxList.Item(Int_TempIndex), CYRIBEX_Combobox_Info)

                    If sender.Equals(Cls_NowInfo.Cls_Cmb) = True Then

                        Try

                            Int_SelectedIndex = CType(sender, ComboBox).SelectedIndex

                            If Cls_NowInfo.Int_BeforeSelectedIndex <> Int_SelectedIndex Then
                                Call SetEnabled_WriteButton(True)
                            End If
                            ' Both stored indexes follow the combo after each event, so the next
                            ' comparison is made against this selection.
                            Cls_NowInfo.Int_BeforeSelectedIndex = Int_SelectedIndex
                            Cls_NowInfo.Int_SelectedIndex = Int_SelectedIndex

                        Catch ex As Exception

                        End Try

                        Exit For

                    End If

                Next

            End If


        Catch ex As Exception
        End Try

    End Sub

    Private Sub Cmb_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Try

            Select Case e.KeyCode

                ' KeyCode ignores modifiers, so the help key opens the list with or without Shift
                ' or Ctrl held.
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList

                    '//ヘルプリスト表示
                    CType(sender, ComboBox).DroppedDown = True

            End Select

        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Opens the form chosen by the button's Tag as a modal dialog over this form, then returns
    ''' focus to the text box recorded in that Tag.
    ''' </summary>
    Private Sub FromShow_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim TableNo_Send As CYRIBEXSystemTable.TableNo
        Dim Ctrl_Button As Button
        Dim Cls_PG_WriteButtonInfo As NSD_PG_WriteButtonInfo
        Dim Cls_CustomerMain As SFrm_CustomerMain
        Dim Cls_GoodsMain As SFrm_GoodsMain
        Dim Cls_TanakaMain As SFrm_Tanka
        Dim Cls_TantousyaMain As SFrm_TantousyaMain
        Dim Cls_ReceiveMain As SFrm_ReceiveMain

        Try

            Ctrl_Button = CType(sender, Button)

            If Ctrl_Button.Tag IsNot Nothing Then

                ' A Tag of any other type makes DirectCast raise, and the handler ends in its
                ' Catch.
                Cls_PG_WriteButtonInfo = DirectCast(Ctrl_Button.Tag, CYRIBEX_PG_CtrlInfo.NSD_PG_WriteButtonInfo)

                TableNo_Send = CYRIBEXSystemTable.TableNo.Tbl_Unknown

                'コントロール指定がある？
                ' Ctrl held, or the key that stands for it (e carries the key's modifiers).
                If ((Control.ModifierKeys And Keys.Control) <> 0 OrElse (TypeOf e Is KeyEventArgs AndAlso CType(e, KeyEventArgs).Control)) AndAlso Cls_PG_WriteButtonInfo.Int_CtrlTableNo <> CYRIBEXSystemTable.TableNo.Tbl_Unknown Then
                    ' Ctrl selects Int_CtrlTableNo only when one is configured. With Tbl_Unknown
                    ' there, Ctrl+click behaves like a plain click and Int_TableNo is used.
                    TableNo_Send = Cls_PG_WriteButtonInfo.Int_CtrlTableNo
                Else
                    TableNo_Send = Cls_PG_WriteButtonInfo.Int_TableNo
                End If

                Select Case TableNo_Send

                    ' The server and client management tables, like Tbl_UriageDenpyou below, are
                    ' matched but open nothing.
                    Case CYRIBEXSystemTable.TableNo.Tbl_ServerKanri, _
                           CYRIBEXSystemTable.TableNo.Tbl_ClientKanri

                    Case CYRIBEXSystemTable.TableNo.Tbl_OtodokeInfo

                        ' Forms are taken from Cls_OtherForm by table number and reused. A missing
                        ' entry or form means the click does nothing.
                        If Cls_OtherForm(TableNo_Send) IsNot Nothing AndAlso Cls_OtherForm(TableNo_Send).Cls_Form IsNot Nothing Then
                            Cls_ReceiveMain = CType(Cls_OtherForm(TableNo_Send).Cls_Form, SFrm_ReceiveMain)
                            ' Both properties are set before ShowDialog, which blocks until the
                            ' dialog closes; the id passed is Int64Cls_CustomerReadDataID.
                            Cls_ReceiveMain.CallOtherIn = True
                            Cls_ReceiveMain.CustomerRecodeNo = Int64Cls_CustomerReadDataID
                            Cls_ReceiveMain.ShowDialog(Me)

                            ' The Tag read again from sender is the same object as
                            ' Cls_PG_WriteButtonInfo, and focus goes to its text box only after
                            ' the modal dialog has closed.
                            CType(CType(sender, Button).Tag, NSD_PG_WriteButtonInfo).Cls_TextBox.SetTextBox.Focus()

                            Cls_ReceiveMain = Nothing
                        End If

                    ' The remaining four tables follow the same pattern, using CallDenpyouIn
                    ' instead of CallOtherIn and passing no record id.
                    Case CYRIBEXSystemTable.TableNo.Tbl_CustomerCommonInfo
                        If Cls_OtherForm(TableNo_Send) IsNot Nothing AndAlso Cls_OtherForm(TableNo_Send).Cls_Form IsNot Nothing Then
                            Cls_CustomerMain = CType(Cls_OtherForm(TableNo_Send).Cls_Form, SFrm_CustomerMain)
                            Cls_CustomerMain.CallDenpyouIn = True
                            Cls_CustomerMain.ShowDialog(Me)

                            CType(CType(sender, Button).Tag, NSD_PG_WriteButtonInfo).Cls_TextBox.SetTextBox.Focus()

                            Cls_CustomerMain = Nothing
                        End If
                    Case CYRIBEXSystemTable.TableNo.Tbl_GoodsCommonInfo
                        If Cls_OtherForm(TableNo_Send) IsNot Nothing AndAlso Cls_OtherForm(TableNo_Send).Cls_Form IsNot Nothing Then
                            Cls_GoodsMain = CType(Cls_OtherForm(TableNo_Send).Cls_Form, SFrm_GoodsMain)
                            Cls_GoodsMain.CallDenpyouIn = True
                            Cls_GoodsMain.ShowDialog(Me)

                            CType(CType(sender, Button).Tag, NSD_PG_WriteButtonInfo).Cls_TextBox.SetTextBox.Focus()

                            Cls_GoodsMain = Nothing
                        End If

                    Case CYRIBEXSystemTable.TableNo.Tbl_Tanka
                        If Cls_OtherForm(TableNo_Send) IsNot Nothing AndAlso Cls_OtherForm(TableNo_Send).Cls_Form IsNot Nothing Then
                            Cls_TanakaMain = CType(Cls_OtherForm(TableNo_Send).Cls_Form, SFrm_Tanka)
                            Cls_TanakaMain.CallDenpyouIn = True
                            Cls_TanakaMain.ShowDialog(Me)

                            CType(CType(sender, Button).Tag, NSD_PG_WriteButtonInfo).Cls_TextBox.SetTextBox.Focus()

                            Cls_TanakaMain = Nothing
                        End If

                    Case CYRIBEXSystemTable.TableNo.Tbl_Tantousya

                        If Cls_OtherForm(TableNo_Send) IsNot Nothing AndAlso Cls_OtherForm(TableNo_Send).Cls_Form IsNot Nothing Then
                            Cls_TantousyaMain = CType(Cls_OtherForm(TableNo_Send).Cls_Form, SFrm_TantousyaMain)
                            Cls_TantousyaMain.CallDenpyouIn = True
                            Cls_TantousyaMain.ShowDialog(Me)

                            CType(CType(sender, Button).Tag, NSD_PG_WriteButtonInfo).Cls_TextBox.SetTextBox.Focus()

                            Cls_TantousyaMain = Nothing
                        End If

                    Case CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou

                End Select
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Makes the same call as the help key in the search boxes, also passing False.
    ''' </summary>
    Private Sub Btn_HelpList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_HelpList.Click

        '///ヘルプリストを表示
        Try
            Btn_HelpList_Click_Sub(False)
        Catch ex As Exception
        End Try

    End Sub

End Class
