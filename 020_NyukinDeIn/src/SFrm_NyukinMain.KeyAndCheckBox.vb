' Handles keyboard and check-box events for a slip-entry form. Page keys step the slip-kind and
' search-key combo boxes. The configured Delete and Insert keys remove or open a detail row by
' shifting text box contents, and Delete also clears a box outside the detail rows together with
' its linked boxes. Up, Down and Enter move focus among the visible search boxes, and from the
' last one they look up a matching record or start a new one. Check-box changes run per-item
' condition rules, focus changes recolour linked group-box borders, and write buttons open related
' forms modally. The detail-row code relies on rows of equal width sitting back to back in
' Cls_NowDenpyouKind.Cls_TextBox.
Option Explicit On

Imports SyneLin
Imports NSD_DenpyoDataInfo
Imports NSD_PG_CtrlInfo
Imports NSDSystemTable
Imports NSDSystemTableWrite

Partial Public Class SFrm_NyukinMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "
#End Region
    ''' <summary>
    ''' Keyboard handler for the slip's input text boxes. Page Up and Page Down act only in the
    ''' own-slip-number box, where they step the slip-kind combo. Every other key is compared with
    ''' the configured Delete and Insert keys. Any exception is caught and ignored, so the form
    ''' stays as it was at the point of failure.
    ''' </summary>
    Private Sub TextKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            Select Case e.KeyCode
                Case Windows.Forms.Keys.Prior
                    ' A sender that is not an NSDTextBox makes this cast throw, which the outer
                    ' Catch absorbs, so nothing happens.
                    Dim TmpCls_Text As SyneLin.NSDTextBox = CType(sender, SyneLin.NSDTextBox)
                    If TmpCls_Text.IndexNo = Cls_NowDenpyouKind.IntCls_JisyaDenpyouNo_TextBoxIndex Then
                        ' Stops at the first entry; with index 0 selected, Page Up does nothing.
                        If Cmb_DenpyouKind.SelectedIndex <> 0 Then
                            Cmb_DenpyouKind.SelectedIndex -= 1
                        End If
                    End If
                Case Windows.Forms.Keys.Next
                    Dim TmpCls_Text As SyneLin.NSDTextBox = CType(sender, SyneLin.NSDTextBox)
                    If TmpCls_Text.IndexNo = Cls_NowDenpyouKind.IntCls_JisyaDenpyouNo_TextBoxIndex Then
                        ' Stops at the last entry, so SelectedIndex never goes past Items.Count -
                        ' 1.
                        If Cmb_DenpyouKind.SelectedIndex < Cmb_DenpyouKind.Items.Count - 1 Then
                            Cmb_DenpyouKind.SelectedIndex += 1
                        End If
                    End If
                Case Else
                    ' The configured key codes live in this chain; if any link is missing, the key
                    ' is ignored instead of being compared.
                    If ClsPub_PgInfo Is Nothing OrElse _
                        ClsPub_PgInfo.Cls_SystemInfo Is Nothing OrElse _
                        ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo Is Nothing Then Exit Sub

                    Select Case e.KeyCode
                        ' Case values are read at run time from the key settings, so the Delete
                        ' and Insert actions follow whatever keys are configured there.
                        Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete
                            Dim TmpCls_Text As SyneLin.NSDTextBox = CType(sender, SyneLin.NSDTextBox)
                            Dim BlnVal_Hit As Boolean = False
                            Dim IntVal_HitIndex As Integer = 0
                            With Cls_NowDenpyouKind
                                ' Finds the detail row the box belongs to, taking the first row
                                ' whose entry equals the box; IntVal_HitIndex is meaningful only
                                ' when BlnVal_Hit is set.
                                For intCnt As Integer = 0 To .Cls_MeisaiInfo.MaxCount - 1
                                    If Not (.Cls_MeisaiInfo(intCnt).Equals(TmpCls_Text)) Then Continue For
                                    BlnVal_Hit = True
                                    IntVal_HitIndex = intCnt
                                    Exit For
                                Next intCnt
                            End With
                            ' Delete inside a detail row always asks for confirmation, and
                            ' answering No leaves every row unchanged.
                            If BlnVal_Hit Then
                                Dim StrVal_Msg As String = Nothing
                                ' The row number shown is 1-based, so deleting index 2 asks about
                                ' row 3.
                                StrVal_Msg = "明細行： " & (IntVal_HitIndex + 1).ToString & "行目を削除します。" & vbCrLf
                                StrVal_Msg &= "よろしいですか？"
                                If NSDMsgBox(StrVal_Msg, MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then
                                    With Cls_NowDenpyouKind.Cls_MeisaiInfo
                                        ' Number of boxes per row, taken from the deleted row and
                                        ' used as the distance to the same column in the next row.
                                        ' Example: StartTextIndex 20 and EndTextIndex 24 give 5,
                                        ' so box 25 is the same column one row down. This holds
                                        ' only while every row has this width and rows follow each
                                        ' other in Cls_TextBox.
                                        Dim intVal_GyouCnt As Integer = .EndTextIndex(IntVal_HitIndex) - .StartTextIndex(IntVal_HitIndex) + 1
                                        ' Moves each later row up by one, working top to bottom so
                                        ' every source row is read before it is overwritten.
                                        ' Example: with MaxCount 10 and row index 3 deleted, rows
                                        ' 4 to 9 are copied into rows 3 to 8.
                                        For intMCnt As Integer = IntVal_HitIndex To .MaxCount - 2
                                            For intTCnt As Integer = .StartTextIndex(intMCnt) To .EndTextIndex(intMCnt)
                                                ' The row-number box keeps its own text so the
                                                ' numbering stays fixed; only its Tag moves with the
                                                ' row.
                                                If Not (.GyouNoText(intMCnt).SetTextBox.Equals(Cls_NowDenpyouKind.Cls_TextBox(intTCnt).SetTextBox)) Then
                                                    Cls_NowDenpyouKind.Cls_TextBox(intTCnt).SetTextBox.Text = Cls_NowDenpyouKind.Cls_TextBox(intTCnt + intVal_GyouCnt).SetTextBox.Text()
                                                End If
                                                Cls_NowDenpyouKind.Cls_TextBox(intTCnt).SetTextBox.Tag = Cls_NowDenpyouKind.Cls_TextBox(intTCnt + intVal_GyouCnt).SetTextBox.Tag()
                                            Next intTCnt
                                        Next intMCnt

                                        ' The last row has no row below it to copy from, so it is
                                        ' blanked instead. Its row-number text is kept, but every
                                        ' Tag in the row is cleared.
                                        For intTCnt As Integer = .StartTextIndex(.MaxCount - 1) To .EndTextIndex(.MaxCount - 1)
                                            If Not (.GyouNoText(.MaxCount - 1).SetTextBox.Equals(Cls_NowDenpyouKind.Cls_TextBox(intTCnt).SetTextBox)) Then
                                                Cls_NowDenpyouKind.Cls_TextBox(intTCnt).SetTextBox.Text = Nothing
                                            End If
                                            Cls_NowDenpyouKind.Cls_TextBox(intTCnt).SetTextBox.Tag = Nothing
                                        Next intTCnt
                                    End With
                                End If
                            Else
                                ' The box is not in a detail row, so Delete clears this box and
                                ' the boxes tied to it.
                                With TmpCls_Text
                                    ' Delete leaves the customer box untouched.
                                    If TmpCls_Text.SetTextBox.Equals(Me.Txt_NCustomer) Then
                                        Exit Select
                                    End If

                                    If Not (.SetLinkInfoObject Is Nothing) Then '関連連動項目がある場合
                                        ' Reads the input settings and the item-to-box index map
                                        ' for this box's style in the main table. This box's own
                                        ' item is found by its IndexNo.
                                        Dim TmpCls_NTI As NSDSystemTableWrite.NSDTableItemInputInfo = ClsPub_SystemTableWrite(IntCls_MainTableNo, TmpCls_Text.StyleNo)
                                        Dim TmpCls_NTII As NSDSystemTableWrite.NSDTableItemIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(IntCls_MainTableNo, TmpCls_Text.StyleNo)
                                        ' テキストボックスにグループ番号がある場合
                                        If Not (TmpCls_NTI.Items(TmpCls_Text.IndexNo).Int_GroupNo = -1) Then
                                            ' Clears every item in the same group that has a link
                                            ' field, which can include this box itself; a group
                                            ' number of -1 means the item has no group. Tags are
                                            ' cleared only for items whose special input style
                                            ' stores an ID there, so other tags survive.
                                            For intCnt As Integer = 0 To TmpCls_NTI.Items.Length - 1
                                                If TmpCls_NTI.Items(TmpCls_Text.IndexNo).Int_GroupNo = TmpCls_NTI.Items(intCnt).Int_GroupNo AndAlso Not (mdl_Common.NSDIsNullOrEmpty(TmpCls_NTI.Items(intCnt).Str_LinkFieldNo)) Then
                                                    Cls_NowDenpyouKind.Cls_TextBox(TmpCls_NTII.Items(intCnt)).SetTextBox.Text = Nothing
                                                    If TmpCls_NTI.Items(intCnt).Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue Then
                                                        Cls_NowDenpyouKind.Cls_TextBox(TmpCls_NTII.Items(intCnt)).SetTextBox.Tag = Nothing
                                                    End If
                                                End If
                                            Next intCnt
                                        End If
                                    End If
                                    ' The box's own text is cleared after its group partners,
                                    ' whatever its link settings.
                                    TmpCls_Text.SetTextBox.Text = Nothing
                                    ' SetObject holds control info whose Cls_CtrlList lists the
                                    ' controls. The entry wrapping this same text box supplies the
                                    ' secondary display boxes to clear.
                                    Dim TmpCls_PG As NSD_PG_Text_DenpyoInfo = CType(TmpCls_Text.SetObject, NSD_PG_Text_DenpyoInfo)
                                    For intCnt As Integer = 0 To TmpCls_PG.Cls_CtrlList.Count - 1
                                        If TypeOf (TmpCls_PG.Cls_CtrlList(intCnt)) Is NSDTextBox Then
                                            Dim TmpCls_CtrlText As SyneLin.NSDTextBox = CType(TmpCls_PG.Cls_CtrlList(intCnt), SyneLin.NSDTextBox)
                                            If Object.Equals(TmpCls_CtrlText.SetTextBox, TmpCls_Text.SetTextBox) Then
                                                If Not (TmpCls_CtrlText.SetOtherTextBox Is Nothing) Then
                                                    TmpCls_CtrlText.SetOtherTextBox.Text = Nothing
                                                End If
                                                ' Without a secondary list there is nothing more to
                                                ' clear. The loop also ends after the first match.
                                                If TmpCls_CtrlText.SetOtherTextBoxs Is Nothing Then Exit For
                                                For i As Integer = 0 To TmpCls_CtrlText.SetOtherTextBoxs.Length - 1
                                                    TmpCls_CtrlText.SetOtherTextBoxs(i).Text = Nothing
                                                Next i
                                                Exit For
                                            End If
                                        End If
                                    Next intCnt
                                End With
                            End If
                        ' Insert opens a blank row at the current detail row by pushing that row
                        ' and the rows below it down by one.
                        Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_INSERT
                            Dim TmpCls_Text As SyneLin.NSDTextBox = CType(sender, SyneLin.NSDTextBox)
                            Dim BlnVal_Hit As Boolean = False
                            Dim IntVal_HitIndex As Integer = 0
                            With Cls_NowDenpyouKind
                                For intCnt As Integer = 0 To .Cls_MeisaiInfo.MaxCount - 1
                                    If Not (.Cls_MeisaiInfo(intCnt).Equals(TmpCls_Text)) Then Continue For
                                    BlnVal_Hit = True
                                    IntVal_HitIndex = intCnt
                                    Exit For
                                Next intCnt
                            End With
                            ' Insert has an effect only inside a detail row; elsewhere the key
                            ' passes without action.
                            If BlnVal_Hit Then
                                Dim BlnVal_Set As Boolean = False
                                With Cls_NowDenpyouKind.Cls_MeisaiInfo
                                    ' Rows can be pushed down only if the last row is completely
                                    ' empty, checking both Text and Tag of each of its boxes, so
                                    ' that no data falls off the end.
                                    For intTCnt As Integer = .StartTextIndex(.MaxCount - 1) To .EndTextIndex(.MaxCount - 1)
                                        If NSDIsNullOrEmpty(Cls_NowDenpyouKind.Cls_TextBox(intTCnt).SetTextBox.Text) AndAlso NSDIsNullOrEmpty(CType(Cls_NowDenpyouKind.Cls_TextBox(intTCnt).SetTextBox.Tag, String)) Then
                                            Continue For
                                        Else
                                            BlnVal_Set = True
                                            Exit For
                                        End If
                                    Next intTCnt
                                End With
                                Dim StrVal_Msg As String = Nothing
                                If BlnVal_Set Then
                                    ' The last row holds data, so the insert is refused with a
                                    ' warning and nothing moves.
                                    StrVal_Msg = "これ以上、明細行の追加はできません。"
                                    NSDMsgBox(StrVal_Msg, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Me)
                                Else
                                    With Cls_NowDenpyouKind.Cls_MeisaiInfo
                                        Dim intVal_GyouCnt As Integer = .EndTextIndex(IntVal_HitIndex) - .StartTextIndex(IntVal_HitIndex) + 1
                                        ' Copies bottom to top, the reverse of Delete, so each row
                                        ' is written into the one below before that row's own
                                        ' contents are needed. Example: with MaxCount 10 and an
                                        ' insert at index 3, rows 8 down to 3 are copied into rows
                                        ' 9 down to 4, overwriting the empty last row first.
                                        For intMCnt As Integer = .MaxCount - 2 To IntVal_HitIndex Step -1
                                            For intTCnt As Integer = .StartTextIndex(intMCnt) To .EndTextIndex(intMCnt)
                                                If Not (.GyouNoText(intMCnt).SetTextBox.Equals(Cls_NowDenpyouKind.Cls_TextBox(intTCnt).SetTextBox)) Then
                                                    Cls_NowDenpyouKind.Cls_TextBox(intTCnt + intVal_GyouCnt).SetTextBox.Text = Cls_NowDenpyouKind.Cls_TextBox(intTCnt).SetTextBox.Text()
                                                End If
                                                Cls_NowDenpyouKind.Cls_TextBox(intTCnt + intVal_GyouCnt).SetTextBox.Tag = Cls_NowDenpyouKind.Cls_TextBox(intTCnt).SetTextBox.Tag()
                                            Next intTCnt
                                        Next intMCnt
                                        ' Each box of the opened row, except the row-number box,
                                        ' gets empty text and then InitCtrol_TextBoxValue. The
                                        ' row-number box keeps its number.
                                        For intTCnt As Integer = .StartTextIndex(IntVal_HitIndex) To .EndTextIndex(IntVal_HitIndex)
                                            If Not (.GyouNoText(IntVal_HitIndex).SetTextBox.Equals(Cls_NowDenpyouKind.Cls_TextBox(intTCnt).SetTextBox)) Then
                                                Cls_NowDenpyouKind.Cls_TextBox(intTCnt).SetTextBox.Text = Nothing
                                                InitCtrol_TextBoxValue(Cls_NowDenpyouKind.Cls_TextBox(intTCnt))
                                            End If
                                        Next intTCnt
                                    End With
                                End If
                            End If
                    End Select

            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Highlights the group boxes listed as labels of a text box. On focus they take the box's
    ''' GotFocus_LabelColor, and on leaving they turn white. Labels that are not group boxes are
    ''' skipped. Update repaints each border at once instead of waiting for the next paint cycle.
    ''' </summary>
    Private Sub TextBox_BorderColor(ByRef ClsRef_TextBox As SyneLin.NSDTextBox, ByVal BlnVal_GotFocus As Boolean, Optional ByVal ByVal_MeRefresh As Boolean = False)
        Try
            With ClsRef_TextBox
                If Not (.LabelCtrlList Is Nothing) Then
                    For i As Integer = 0 To .LabelCtrlList.Count - 1
                        If Not (TypeOf (.LabelCtrlList(i)) Is NSDGroupBox) Then Continue For
                        Dim TmpCtrol As SyneLin.NSDGroupBox = CType(.LabelCtrlList(i), SyneLin.NSDGroupBox)
                        If BlnVal_GotFocus Then
                            TmpCtrol.BorderColor = ClsRef_TextBox.GotFocus_LabelColor
                        Else
                            TmpCtrol.BorderColor = System.Drawing.Color.White
                        End If
                        TmpCtrol.Update()
                    Next i
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs before KeyDown and matches the whole KeyData, so modifier keys must match the
    ''' configured value exactly. Each configured key runs the same routine as its navigation or
    ''' help button, but only while that button is enabled.
    ''' </summary>
    Private Sub Txt_SearchTextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Try
            Select Case e.KeyData
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    If Me.Btn_HelpList.Enabled Then
                        Call Btn_HelpList_Click_Sub(False)
                    End If
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_FirstData
                    If Me.Btn_FirstData.Enabled Then
                        Call Btn_FirstData_Click_Sub()
                    End If
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_BeforeData
                    If Me.Btn_BeforeData.Enabled Then
                        Call Btn_BeforeData_Click_Sub()
                    End If
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_AfterData
                    If Me.Btn_NextData.Enabled Then
                        Call Btn_NextData_Click_Sub()
                        ' Only for the next-record key, the key is marked as not an input key for
                        ' this box once the next record has been shown.
                        e.IsInputKey = False
                    End If
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LastData
                    If Me.Btn_LastData.Enabled Then
                        Call Btn_LastData_Click_Sub()
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Key navigation among the search text boxes in Cls_SearchTextBox. Array order is the movement
    ''' order, and hidden boxes are skipped.
    ''' </summary>
    Private Sub Txt_SearchTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            Select Case e.KeyCode
                Case Windows.Forms.Keys.Prior
                    ' Page Up and Page Down step the search-key combo and stop at either end.
                    If Me.Cmb_SearchKeyName.SelectedIndex <> 0 Then
                        Me.Cmb_SearchKeyName.SelectedIndex -= 1
                    End If
                Case Windows.Forms.Keys.Next
                    If Me.Cmb_SearchKeyName.SelectedIndex < Me.Cmb_SearchKeyName.Items.Count - 1 Then
                        Me.Cmb_SearchKeyName.SelectedIndex += 1
                    End If
                Case Windows.Forms.Keys.Up
                    Dim CurrentControlNo As Integer = -1                    '　現在のコントロールNo
                    ' If sender is not in the array, CurrentControlNo stays -1 and the backward
                    ' search below makes no passes, so focus does not move.
                    For intCnt As Integer = 0 To Cls_SearchTextBox.Length - 1
                        '　現在のテキストボックス位置から検索位置を取得
                        If Object.Equals(Cls_SearchTextBox(intCnt).SetTextBox, sender) Then
                            CurrentControlNo = intCnt
                            Exit For
                        End If
                    Next intCnt
                    ' テキストボックスが一つ目なら上のコントロールを操作しない
                    If CurrentControlNo = 0 Then Exit Sub
                    '　前のコントロール位置を検索
                    Dim IntBefInd As Integer = -1
                    ' Looks for the nearest visible box above; if every box above is hidden, focus
                    ' stays where it is.
                    For jCnt As Integer = CurrentControlNo - 1 To 0 Step -1
                        If Not (Cls_SearchTextBox(jCnt).SetTextBox.Visible) Then Continue For
                        IntBefInd = jCnt
                        Exit For
                    Next jCnt
                    '　最もTab位置が近いコントロールが確定していたら、フォーカス設定
                    If IntBefInd <> -1 Then Cls_SearchTextBox(IntBefInd).SetTextBox.Focus()
                ' Enter and Down move to the next visible box. From the last visible box they
                ' instead look up or create a record.
                Case Windows.Forms.Keys.Return, Windows.Forms.Keys.Down
                    Dim CurrentControlNo As Integer = -1                    '　現在のコントロールNo
                    For intCnt As Integer = 0 To Cls_SearchTextBox.Length - 1
                        '　現在のテキストボックス位置から検索位置を取得
                        If Object.Equals(Cls_SearchTextBox(intCnt).SetTextBox, sender) Then
                            CurrentControlNo = intCnt
                            Exit For
                        End If
                    Next intCnt
                    '　次のコントロール位置を検索
                    Dim IntAftInd As Integer = -1       '　順番的にひとつ後のコントロール
                    ' If sender was not found, the search starts at index 0, so the first visible
                    ' box gets focus. Example: with boxes 0 to 2 and box 2 hidden, Enter in box 1
                    ' skips box 2 and finds none, which leads to the record lookup.
                    For jCnt As Integer = CurrentControlNo + 1 To Cls_SearchTextBox.Length - 1
                        If Not (Cls_SearchTextBox(jCnt).SetTextBox.Visible) Then Continue For
                        IntAftInd = jCnt
                        Exit For
                    Next jCnt
                    '　最もTab位置が近いコントロールが確定していない場合、
                    If IntAftInd = -1 Then
                        '新規登録を行う
                        Dim BlnVal_Exists As Boolean = False                '入力パターンが既存パターンと合致していない場合False
                        Dim LngVal_ExistsPCode As Long = 0                  '合致しているデータのコード

                        '　現在のテキストボックスに入力されている情報があるか検索する
                        LngVal_ExistsPCode = GetSearchDataList()
                        ' Nothing for a Long is 0, so any non-zero code counts as a match.
                        If Not (LngVal_ExistsPCode = Nothing) Then BlnVal_Exists = True

                        If BlnVal_Exists Then
                            '　現在のテキストボックスの情報から合致するデータがある場合
                            Disp_SearchData(NSDClass.NSD_PG_SearchDataNoStyle.Data_SelectNo, 0, LngVal_ExistsPCode)
                        Else
                            Call Btn_New_Click_Sub(True, True)
                        End If
                    Else
                        '　確定していたら、フォーカス設定
                        Cls_SearchTextBox(IntAftInd).SetTextBox.Focus()
                    End If
                Case Windows.Forms.Keys.ShiftKey To Windows.Forms.Keys.Space, Windows.Forms.Keys.End, _
                     Windows.Forms.Keys.Home, Windows.Forms.Keys.Left, Windows.Forms.Keys.Right
                    '　上、下、右、左キー、Shift、Ctrl、alt、単独キー判定は無効
                Case Else
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Focus on a check box colours its linked group-box borders; CheckBox_Validated turns them
    ''' white again.
    ''' </summary>
    Private Sub CheckBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim TmpCls_CheckBox As SyneLin.NSDCheckBox = CType(sender, SyneLin.NSDCheckBox)
            CheckBoxChange_BorderColor(TmpCls_CheckBox, True)
            sender = TmpCls_CheckBox
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Call CheckBox_CheckedChanged_Sub(sender)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Applies the condition rules of the check box's item whenever its state changes; nothing
    ''' happens without SetObject or without conditions. SetCheckObject doubles as a busy flag: it
    ''' is set while the rules run and cleared in Finally. A CheckedChanged raised again during
    ''' ChangeCtrlConditions therefore finds it set and skips, and the next real change is evaluated
    ''' normally.
    ''' </summary>
    Private Sub CheckBox_CheckedChanged_Sub(ByVal sender As Object)
        Try
            Dim TmpCls_CheckBox As SyneLin.NSDCheckBox = CType(sender, SyneLin.NSDCheckBox)
            If Not (TmpCls_CheckBox.SetObject Is Nothing) Then
                '　設定用オブジェクトが存在していた場合、型換え（データ型の取得）
                Dim TmpCls_PG_CtrlInfo As NSD_PG_Text_DenpyoInfo = CType(TmpCls_CheckBox.SetObject, NSD_PG_Text_DenpyoInfo)
                Dim TmpCls_DI_DCI As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item = TmpCls_PG_CtrlInfo.Cls_Item
                Try
                    Dim intCnt As Integer = 0
                    If Not (TmpCls_DI_DCI.Cls_Conditions Is Nothing) AndAlso TmpCls_CheckBox.SetCheckObject Is Nothing Then
                        Dim TmpCls_GetStr As New NSDClass.NSD_CalcInfo()
                        Try

                            TmpCls_CheckBox.SetCheckObject = CstIntCls_ConditionsCheck

                            Dim BlnVal_Conditions As Boolean = False
                            ' Each condition is judged on its own and applied at once, so several
                            ' matching conditions act in list order.
                            For intCnt = 0 To TmpCls_DI_DCI.Cls_Conditions.Length - 1
                                Dim TmpCls_DDI_DCI_Conditions As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item_Conditions = TmpCls_DI_DCI.Cls_Conditions(intCnt)
                                BlnVal_Conditions = False
                                Dim ts As String() = Nothing
                                ' An empty value becomes a one-element array holding Nothing, so
                                ' the loops below still test one value.
                                If NSDIsNullOrEmpty(TmpCls_DDI_DCI_Conditions.Str_Value) Then
                                    ReDim ts(0)
                                Else
                                    ' Str_Value may list several values separated by commas.
                                    ts = TmpCls_DDI_DCI_Conditions.Str_Value.Split(",")
                                End If
                                Dim tn As Integer = 0
                                Select Case TmpCls_DDI_DCI_Conditions.Int_FormulaNo
                                    ' Equal holds if any listed value, converted by CBoolean,
                                    ' equals the current Checked state; with two values listed,
                                    ' one match is enough.
                                    Case NSD_D_DDI_FORMULA_NO.NO_Equal
                                        For tn = 0 To ts.Length - 1
                                            If TmpCls_GetStr.CBoolean(ts(tn)) = TmpCls_CheckBox.SetCheckBox.Checked Then
                                                BlnVal_Conditions = True
                                                Exit For
                                            End If
                                        Next tn

                                    ' NotEqual holds only if no listed value matches Checked.
                                    ' Formula numbers other than these two leave the condition
                                    ' false.
                                    Case NSD_D_DDI_FORMULA_NO.NO_NotEqual
                                        Dim BlnVal_Not As Boolean = False
                                        For tn = 0 To ts.Length - 1
                                            If TmpCls_GetStr.CBoolean(ts(tn)) = TmpCls_CheckBox.SetCheckBox.Checked Then
                                                BlnVal_Not = True
                                                Exit For
                                            End If
                                        Next tn
                                        If Not (BlnVal_Not) Then
                                            BlnVal_Conditions = True
                                        End If

                                End Select
                                If BlnVal_Conditions Then
                                    ChangeCtrlConditions(TmpCls_PG_CtrlInfo, TmpCls_DDI_DCI_Conditions.Int_Change_No, TmpCls_DDI_DCI_Conditions.Str_ChangeValue)
                                End If
                            Next
                        Catch ex As Exception
                        Finally
                            ' Runs even when a condition throws, so the busy flag never stays set
                            ' and later changes are still evaluated.
                            TmpCls_CheckBox.SetCheckObject = Nothing
                            TmpCls_GetStr = Nothing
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
            Dim TmpCls_CheckBox As SyneLin.NSDCheckBox = CType(sender, SyneLin.NSDCheckBox)
            CheckBoxChange_BorderColor(TmpCls_CheckBox, False)
            sender = TmpCls_CheckBox
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same border highlighting as TextBox_BorderColor, applied to the group boxes listed as labels
    ''' of a check box.
    ''' </summary>
    Private Sub CheckBoxChange_BorderColor(ByRef ClsRef_CheckBox As SyneLin.NSDCheckBox, ByVal BlnVal_GotFocus As Boolean)
        Try
            With ClsRef_CheckBox
                If Not (.LabelCtrlList Is Nothing) Then
                    For i As Integer = 0 To .LabelCtrlList.Count - 1
                        If Not (TypeOf (.LabelCtrlList(i)) Is NSDGroupBox) Then Continue For
                        Dim TmpCtrol As SyneLin.NSDGroupBox = CType(.LabelCtrlList(i), SyneLin.NSDGroupBox)
                        If BlnVal_GotFocus Then
                            TmpCtrol.BorderColor = ClsRef_CheckBox.GotFocus_LabelColor
                        Else
                            TmpCtrol.BorderColor = System.Drawing.Color.White
                        End If
                        TmpCtrol.Update()
                    Next i
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The button's Tag carries write-button info. Its table number picks which registered form in
    ''' Cls_OtherForm to open, and its Cls_TextBox gets focus back. Nothing opens for a button with
    ''' no Tag, a table with no registered form, or the management and sales-slip tables.
    ''' </summary>
    Private Sub FromShow_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim TmpButton As System.Windows.Forms.Button = CType(sender, System.Windows.Forms.Button)
            If Not (TmpButton.Tag Is Nothing) Then
                Dim TableNo As NSDSystemTable.TableNo = CType(TmpButton.Tag, NSD_PG_CtrlInfo.NSD_PG_WriteButtonInfo).Int_TableNo
                Select Case TableNo
                    Case NSDSystemTable.TableNo.Tbl_ServerKanri, NSDSystemTable.TableNo.Tbl_ClientKanri
                        '何もしなし
                    Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        If Not (Cls_OtherForm(TableNo) Is Nothing) AndAlso Not (Cls_OtherForm(TableNo).Cls_Form Is Nothing) Then
                            Dim CustomerMain As Customer_Nyu.SFrm_CustomerMain = CType(Cls_OtherForm(TableNo).Cls_Form, Customer_Nyu.SFrm_CustomerMain)
                            ' ShowDialog blocks until the opened form closes, so focus returns to
                            ' the linked text box only afterwards.
                            CustomerMain.CallDenpyouIn = True
                            CustomerMain.ShowDialog()
                            CType(CType(sender, System.Windows.Forms.Button).Tag, NSD_PG_CtrlInfo.NSD_PG_WriteButtonInfo).Cls_TextBox.SetTextBox.Focus()

                        End If
                    Case NSDSystemTable.TableNo.Tbl_Tantousya
                        If Not (Cls_OtherForm(TableNo) Is Nothing) AndAlso Not (Cls_OtherForm(TableNo).Cls_Form Is Nothing) Then
                            Dim TantousyaMain As SFrm_TantousyaMain = CType(Cls_OtherForm(TableNo).Cls_Form, SFrm_TantousyaMain)
                            TantousyaMain.CallDenpyouIn = True
                            TantousyaMain.ShowDialog()
                            CType(CType(sender, System.Windows.Forms.Button).Tag, NSD_PG_CtrlInfo.NSD_PG_WriteButtonInfo).Cls_TextBox.SetTextBox.Focus()
                        End If
                    Case NSDSystemTable.TableNo.Tbl_UriageDenpyou
                        '売上伝票は、呼び出し元　仕入伝票、売上伝票、受取書
                    Case NSDSystemTable.TableNo.Tbl_NyuukinStyle
                        If Not (Cls_OtherForm(TableNo) Is Nothing) AndAlso Not (Cls_OtherForm(TableNo).Cls_Form Is Nothing) Then
                            Dim WriteMainForm As SFrm_WriteMain = CType(Cls_OtherForm(TableNo).Cls_Form, SFrm_WriteMain)
                            WriteMainForm.CallDenpyouIn = True
                            ' This form also receives the registered table number to start on,
                            ' converted to the table enum.
                            WriteMainForm.StartTableNo = CType(Cls_OtherForm(TableNo).Int_Form_TableNo, NSDSystemTable.TableNo)
                            WriteMainForm.ShowDialog()
                            CType(CType(sender, System.Windows.Forms.Button).Tag, NSD_PG_CtrlInfo.NSD_PG_WriteButtonInfo).Cls_TextBox.SetTextBox.Focus()
                        End If
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Calls the same help-list routine as the configured help key in
    ''' Txt_SearchTextBox_PreviewKeyDown, passing False in both places.
    ''' </summary>
    Private Sub Btn_HelpList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_HelpList.Click
        Try
            Call Btn_HelpList_Click_Sub(False)
        Catch ex As Exception
        End Try
    End Sub

End Class
