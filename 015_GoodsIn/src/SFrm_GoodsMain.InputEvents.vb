' Handles keyboard, focus and selection events for the entry form's text boxes, check boxes, combo
' boxes and buttons. Focus events set the frame colour of the group boxes tied to each control: a
' highlight colour on entry and white on exit. Leaving a text box runs a check guarded by
' SetCheckObject. It enables the write button when the text differs from the value in
' SetInputCheckObject and looks up linked data. If the box is the number input box, it loads the
' record for that number or fills in a generated number. Check box changes evaluate configured
' conditions and push values into other controls through ChangeCtrlConditions, which can run the
' text box check again. Every routine catches and discards its exceptions, so a failure stops at
' that step without any message.
Imports System.Data.SqlClient
Imports CYRIBEX_DenpyoDataInfo
Imports CYRIBEXClass
Imports CYRIBEXInputCommon
Imports CYRIBEXSystemTable.TableNo
Imports FC_Common

Partial Public Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

#Region "定数宣言"
#End Region

#Region "変数宣言"

    '初期のテキストボックスに表示されている初期文字列を保持

    '検索キー

#End Region


    ''' <summary>
    ''' Prior and Next are listed as empty cases, so PageUp and PageDown do nothing here, even if
    ''' the configured delete key has the same code. Only the configured delete key clears the box
    ''' and its companion boxes.
    ''' </summary>
    Private Sub TextPreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs)

        Try

            Select Case e.KeyCode

                Case Keys.Prior
                Case Keys.Next
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete

                    ' The sender must convert to CYRIBEXTextBox and its SetObject to
                    ' CYRIBEX_PG_Text_MaintenanceInfo. If either cast fails, the catch discards
                    ' the key after the sender's own text may already be cleared.
                    Dim ClsRef_TextBox As CYRIBEXTextBox = CType(sender, CYRIBEXTextBox)

                    With ClsRef_TextBox

                        '値をクリア
                        .SetTextBox.Text = Nothing

                        ' Companion boxes are read from the matching entry in the maintenance
                        ' info's control list, not from the sender, so the list is scanned for an
                        ' entry that wraps the same inner TextBox.
                        Dim Cls_TextMaintenanceInfo As CYRIBEX_PG_Text_MaintenanceInfo = _
                            CType(ClsRef_TextBox.SetObject, CYRIBEX_PG_Text_MaintenanceInfo)

                        For IntCnt As Integer = 0 To Cls_TextMaintenanceInfo.Cls_CtrlList.Count - 1
                            If TypeOf Cls_TextMaintenanceInfo.Cls_CtrlList(IntCnt) Is CYRIBEXTextBox Then
                                Dim ClsWk_TextBox As CYRIBEXTextBox = CType(Cls_TextMaintenanceInfo.Cls_CtrlList(IntCnt), CYRIBEXTextBox)

                                ' Entries are matched by identity of the inner SetTextBox, not of
                                ' the wrapper. The first match ends the scan, so only one entry's
                                ' companions are cleared.
                                If Object.Equals(ClsWk_TextBox.SetTextBox, ClsRef_TextBox.SetTextBox) Then

                                    ' The single companion and the companion array are optional
                                    ' and checked separately. A box can have either, both or
                                    ' neither.
                                    If Not ClsWk_TextBox.SetOtherTextBox Is Nothing Then
                                        ClsWk_TextBox.SetOtherTextBox.Text = Nothing
                                    End If

                                    If Not ClsWk_TextBox.SetOtherTextBoxs Is Nothing Then
                                        For IntCnt1 As Integer = 0 To ClsWk_TextBox.SetOtherTextBoxs.Length - 1
                                            ClsWk_TextBox.SetOtherTextBoxs(IntCnt1).Text = Nothing
                                        Next
                                    End If

                                    Exit For

                                End If

                            End If
                        Next

                    End With

            End Select


        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Compares the full KeyData, modifiers included, with the configured key, unlike
    ''' TextPreviewKeyDown, which compares KeyCode. A matching key acts as a click on the button
    ''' stored in the box's other-form info.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, e As PreviewKeyDownEventArgs)

        Try

            If e.KeyData = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg Then

                Dim ClsRef_TextBox As CYRIBEXTextBox = DirectCast(sender, CYRIBEXTextBox)

                If Not ClsRef_TextBox.SetOtherFormObject Is Nothing Then
                    ' SetOtherFormObject must be an NSD_PG_OtherFormRunInfo, or DirectCast throws
                    ' and the key is ignored. A run info with no button also does nothing.
                    If Not DirectCast(ClsRef_TextBox.SetOtherFormObject, CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormRunInfo) _
                            .Cls_Button Is Nothing Then

                        ' FromShow_Button_Click receives the stored button as sender and Nothing
                        ' as event arguments, so that handler must not read e.
                        FromShow_Button_Click(DirectCast(ClsRef_TextBox.SetOtherFormObject,
                                                        CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button, Nothing)

                    End If

                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Forms the LostFocus entry point; ChangeCtrlConditions skips it and calls
    ''' TextBox_LostFocus_Sub directly.
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As Object, e As EventArgs)

        Try

            ' While the form is closing, nothing runs, so no lookup, data load or message box is
            ' triggered by the focus loss that closing causes.
            If BlnCls_Form1_FormClosing Then
                Exit Sub
            End If

            ' Cls_KeyInfo is updated for the sender before the shared check runs.
            Call Cls_KeyInfo.SetKeyEnabled(sender, True, False)

            Call TextBox_LostFocus_Sub(sender)


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' SetCheckObject serves as a re-entry flag. Any non-Nothing value means a check is running on
    ''' this box or has been marked not to run, so the routine returns. That stops loops when
    ''' SearchLinkData or a condition writes back into the same box.
    ''' </summary>
    Private Sub TextBox_LostFocus_Sub(ByVal sender As Object)

        Try

            With CType(sender, CYRIBEXTextBox)

                If Not .SetCheckObject Is Nothing Then
                    Exit Sub
                End If

                Try

                    ' The flag is set before any other work, so calls made by the steps below see
                    ' it and return at the guard.
                    .SetCheckObject = CstIntCls_ConditionsCheck

                    Dim ClsWk_TextBox As TextBox = CType(sender, CYRIBEXTextBox).SetTextBox
                    ' SetInputCheckObject holds the value to compare against. When it is Nothing
                    ' the string stays Nothing.
                    Dim StrWk_InputCheckObject As String = Nothing
                    If Not CType(sender, CYRIBEXTextBox).SetInputCheckObject Is Nothing Then
                        StrWk_InputCheckObject = CType(sender, CYRIBEXTextBox).SetInputCheckObject.ToString()
                    End If

                    ' VB string equality treats Nothing and "" as equal, so an empty box with no
                    ' stored value does not count as a change. A stored "12" against text "012"
                    ' does count and enables the write button.
                    If Not StrWk_InputCheckObject = ClsWk_TextBox.Text Then
                        ' This step only turns the write button on and never off.
                        Call SetEnabled_WriteButton(True)
                    End If

                    'OutLineの変更
                    Call TextBox_BorderColor(sender, False)

                    ' The linked lookup runs only when GotLostTextChange is set and the box has
                    ' table info. MainTableNo is taken from that table info before SearchLinkData
                    ' is called with the box.
                    If .GotLostTextChange Then

                        If Not CType(sender, CYRIBEXTextBox).TableInfo Is Nothing Then
                            Cls_InpuCommon.MainTableNo = DirectCast(CType(sender, CYRIBEXTextBox).TableInfo, _
                                                           CYRIBEX_PG_CtrlInfo.NSD_PG_TableInfo).TableNo
                            '連動する後続コントロールをチェック
                            Call Cls_InpuCommon.SearchLinkData(CType(sender, CYRIBEXTextBox))

                        End If

                    End If

                    ' The number input box of the first table always gets SetNewNoInputText,
                    ' whether or not GotLostTextChange is set.
                    If Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput) _
                        .SetTextBox.Equals(ClsWk_TextBox) Then

                        Call SetNewNoInputText()

                    End If

                Catch ex As Exception

                Finally
                    ' The flag is cleared unless something set it to CstIntCls_ConditionsNotRun
                    ' during the check. That marker stays, so later calls for this box return at
                    ' the guard.
                    If Not .SetCheckObject = CstIntCls_ConditionsNotRun Then
                        .SetCheckObject = Nothing
                    End If
                End Try

            End With


        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' 新しいNoInputデータを得る
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetNewNoInputText()
        Try

            ' Returns without action unless the main info, its first table, that table's number
            ' input box and its inner TextBox all exist.
            If Cls_MainCtrlInfo Is Nothing Then
                Exit Sub
            End If

            If Cls_MainCtrlInfo.Cls_OneTableInfo(0) Is Nothing Then
                Exit Sub
            End If

            If Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput) _
                Is Nothing Then
                Exit Sub
            End If

            If Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox _
                Is Nothing Then
                Exit Sub
            End If

            Dim StrNewNo As String = Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput) _
                .SetTextBox.Text

            '入力された伝票NOを正規化
            If Not String.IsNullOrEmpty(StrNewNo) Then
                ' Surrounding blanks are removed before the empty test, so a box holding only
                ' spaces counts as empty.
                StrNewNo = StrNewNo.Trim()
            End If

            If String.IsNullOrEmpty(StrNewNo) Then
                'データベースをサーチ

                '自動付番なのかをしらべ
                If ClsPub_PgInfo.Cls_SystemInfo.Bln_SetAutoNo Then
                    ' With automatic numbering on, an empty box gets the last number truncated by
                    ' Fix plus one. For example, 41 gives "42". When numbering is off the value
                    ' stays empty and the rest is skipped.
                    StrNewNo = (Fix(Me.GetLastNo()) + 1).ToString
                End If

            End If

            If Not String.IsNullOrEmpty(StrNewNo) Then
                ' Zero-padding applies only when the main table's digit-count flag is set and the
                ' configured width exceeds the current length. With width 6, "42" becomes
                ' "000042". A number as long as or longer than the width is kept as is.
                If ClsPub_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(IntCls_MainTableNo) AndAlso _
                    ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainTableNo) > StrNewNo.Length Then
                    StrNewNo = StrNewNo.PadLeft(ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainTableNo), "0"c)
                End If
            End If


            '同じナンバーでもBackボタンをクリックされて戻ってこられる場合があるためチェック
            If Not String.IsNullOrEmpty(StrNewNo) Then
                ' The lookup runs if the box text differs from the normalised number, as with "
                ' 42" becoming "000042", or if the number differs from the text saved when the box
                ' got focus.
                If Not Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput) _
                        .SetTextBox.Text = StrNewNo OrElse
                     Not (StrCls_NoInputTextBoxGotFocusText = StrNewNo) Then
                    ' When the number is found, the record at Cls_SearchKey.Int64_RecodeNo is read
                    ' and shown. A failed read shows an error box and leaves the fields as they
                    ' were.
                    If GetSearchOneDataNo(StrNewNo) Then
                        If Not DataReadAndDisp(Cls_SearchKey.Int64_RecodeNo) Then
                            Call CYRIBEXMsgBox("データの読込に失敗しました。", MessageBoxButtons.OK, Nothing,
                                      MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Me)
                        End If
                    Else
                        ' When the number is not found, the trimmed, padded or generated number is
                        ' written back, so the box shows the exact value that will be used.
                        Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput) _
                            .SetTextBox.Text = StrNewNo
                    End If

                End If
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets each CYRIBEXGroupBox in the control's LabelCtrlList to its focus colour or to white.
    ''' Other entries in the list are skipped, and a list of Nothing does nothing.
    ''' </summary>
    Private Sub TextBox_BorderColor(ByRef ClsRef_TextBox As CYRIBEXTextBox, ByVal BlnVal_GotFocus As Boolean,
                                    Optional ByVal_MeRefresh As Boolean = False)

        Try

            With ClsRef_TextBox
                If Not .LabelCtrlList Is Nothing Then
                    For IntCnt As Integer = 0 To .LabelCtrlList.Count - 1
                        If TypeOf .LabelCtrlList(IntCnt) Is SyneLin.CYRIBEXGroupBox Then
                            Dim ClsWk_Label As SyneLin.CYRIBEXGroupBox = CType(.LabelCtrlList(IntCnt), SyneLin.CYRIBEXGroupBox)

                            If BlnVal_GotFocus Then
                                ClsWk_Label.BorderColor = ClsRef_TextBox.GotFocus_LabelColor

                            Else
                                ClsWk_Label.BorderColor = Color.White

                            End If
                            ' When ByVal_MeRefresh is set, the whole form repaints for every
                            ' matching group box, not once per call. The button handlers pass
                            ' True.
                            If ByVal_MeRefresh Then
                                Me.Refresh()
                            End If
                            ' Update paints the changed border at once, without waiting for the
                            ' message loop.
                            ClsWk_Label.Update()

                        End If
                    Next
                End If
            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The highlight is set on GotFocus but cleared on Validated, not LostFocus, so the frame stays
    ''' highlighted until the check box validates.
    ''' </summary>
    Private Sub CheckBox_GotFocus(ByVal sender As Object, e As EventArgs)

        Try

            Call CheckBoxChange_BorderColor(sender, True)

        Catch ex As Exception
        End Try

    End Sub

    Private Sub CheckBox_CheckedChanged(ByVal sender As Object, e As EventArgs)


        Try

            Call CheckBox_CheckedChanged_Sub(sender)

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Evaluates every condition of the check box's item in order against its new Checked state.
    ''' Each condition that holds writes its change value into another control in the same control
    ''' list.
    ''' </summary>
    Private Sub CheckBox_CheckedChanged_Sub(ByVal sender As Object)

        Dim Cls_CalcInfo As CYRIBEXClass.NSD_CalcInfo
        Dim Cls_Item As NSD_DDI_DCI_Item
        Dim IntCnt As Integer

        Try

            With CType(sender, CYRIBEXCheckBox)

                If Not .SetObject Is Nothing Then
                    Dim Cls_ObjData As CYRIBEX_PG_Text_MaintenanceInfo = _
                        CType(.SetObject, CYRIBEX_PG_Text_MaintenanceInfo)

                    Cls_Item = Cls_ObjData.Cls_Item

                    Try

                        IntCnt = 0

                        If Not Cls_Item Is Nothing Then
                            If Not Cls_Item.Cls_Conditions Is Nothing Then

                                ' The same SetCheckObject guard as the text boxes stops a
                                ' condition that changes this check box from starting a nested
                                ' pass. Here the Finally always clears the flag, with no
                                ' CstIntCls_ConditionsNotRun exception.
                                If .SetCheckObject Is Nothing Then
                                    Cls_CalcInfo = New CYRIBEXClass.NSD_CalcInfo

                                    Try
                                        Dim BlnWk_ConditionsExecution As Boolean

                                        .SetCheckObject = CstIntCls_ConditionsCheck

                                        BlnWk_ConditionsExecution = False

                                        For IntCnt = 0 To Cls_Item.Cls_Conditions.Length - 1

                                            With Cls_Item.Cls_Conditions(IntCnt)
                                                ' The result is reset for each condition, so one
                                                ' condition that held cannot apply another
                                                ' condition's change.
                                                BlnWk_ConditionsExecution = False 'リセット

                                                Dim ArrStr_CheckValue() As String
                                                If String.IsNullOrEmpty(.Str_Value) Then
                                                    ' An empty Str_Value gives a one-element array
                                                    ' holding Nothing, so the check still makes exactly
                                                    ' one comparison using CBoolean(Nothing).
                                                    ReDim ArrStr_CheckValue(0)

                                                Else
                                                    ' Str_Value is a comma-separated list of candidate
                                                    ' values, each converted by CBoolean and compared
                                                    ' with Checked.
                                                    ArrStr_CheckValue = .Str_Value.Split(","c)

                                                End If

                                                Dim IntCnt1 As Integer = 0


                                                Select Case .Int_FormulaNo
                                                    ' Equal holds as soon as any listed value converts
                                                    ' to the current Checked state.
                                                    Case NSD_D_DDI_FORMULA_NO.NO_Equal

                                                        For IntCnt1 = 0 To ArrStr_CheckValue.Length - 1
                                                            If Cls_CalcInfo.CBoolean(ArrStr_CheckValue(IntCnt1)) =
                                                                CType(sender, CYRIBEXCheckBox).SetCheckBox.Checked Then

                                                                BlnWk_ConditionsExecution = True
                                                                Exit For

                                                            End If
                                                        Next

                                                    ' NotEqual holds only when no listed value converts
                                                    ' to the current Checked state. For "A,B", both must
                                                    ' differ from Checked.
                                                    Case NSD_D_DDI_FORMULA_NO.NO_NotEqual

                                                        Dim BlnWk_NotField As Boolean = False

                                                        For IntCnt1 = 0 To ArrStr_CheckValue.Length - 1
                                                            If Cls_CalcInfo.CBoolean(ArrStr_CheckValue(IntCnt1)) =
                                                                CType(sender, CYRIBEXCheckBox).SetCheckBox.Checked Then

                                                                BlnWk_NotField = True
                                                                Exit For

                                                            End If
                                                        Next

                                                        If BlnWk_NotField = False Then
                                                            BlnWk_ConditionsExecution = True
                                                        End If

                                                End Select

                                                If BlnWk_ConditionsExecution Then
                                                    ' Int_Change_No indexes the same control list.
                                                    ' Conditions run in order, so a later condition that
                                                    ' holds can overwrite a value set by an earlier one.
                                                    Call ChangeCtrlConditions(Cls_ObjData, .Int_Change_No, .Str_ChangeValue)
                                                End If

                                            End With

                                        Next

                                    Catch ex As Exception

                                    Finally
                                        .SetCheckObject = Nothing 'Nothingの解除
                                        Cls_CalcInfo = Nothing

                                    End Try

                                End If

                            End If
                        End If


                    Catch ex As Exception

                    Finally

                    End Try

                End If

            End With


        Catch ex As Exception
        End Try

    End Sub

    Private Sub CheckBox_Validated(ByVal sender As Object, e As EventArgs)

        Try
            Call CheckBoxChange_BorderColor(sender, False)

        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Works like TextBox_BorderColor for check boxes, without the optional whole-form refresh.
    ''' </summary>
    Private Sub CheckBoxChange_BorderColor(ByRef ClsRef_CheckBox As CYRIBEXCheckBox, ByVal BlnVal_GotFocus As Boolean)

        Try

            With ClsRef_CheckBox
                If Not .LabelCtrlList Is Nothing Then
                    For IntCnt As Integer = 0 To .LabelCtrlList.Count - 1
                        If TypeOf .LabelCtrlList(IntCnt) Is SyneLin.CYRIBEXGroupBox Then
                            Dim ClsWk_Label As SyneLin.CYRIBEXGroupBox = CType(.LabelCtrlList(IntCnt), SyneLin.CYRIBEXGroupBox)

                            If BlnVal_GotFocus Then
                                ClsWk_Label.BorderColor = ClsRef_CheckBox.GotFocus_LabelColor

                            Else
                                ClsWk_Label.BorderColor = Color.White

                            End If
                            ClsWk_Label.Update()

                        End If
                    Next
                End If
            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Finds the first entry in Cls_CmbBoxList whose Cls_Cmb is the sender and sets its frame to
    ''' the highlight colour. A combo box not in the list is left unchanged.
    ''' </summary>
    Private Sub Cmb_GotFocus(ByVal sender As Object, e As EventArgs)

        Try

            If Not Cls_CmbBoxList Is Nothing Then
                For IntCnt As Integer = 0 To Cls_CmbBoxList.Count - 1
                    Dim ClsWk_ComboInfo As CYRIBEX_Combobox_Info = _
                        CType(Cls_CmbBoxList.Item(IntCnt), CYRIBEX_Combobox_Info)

                    If sender.Equals(ClsWk_ComboInfo.Cls_Cmb) Then

                        Try
                            If Not ClsWk_ComboInfo.Cls_BColorChangeCtrl Is Nothing Then
                                ClsWk_ComboInfo.Cls_BColorChangeCtrl.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                                ClsWk_ComboInfo.Cls_BColorChangeCtrl.Refresh()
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
    ''' Mirrors Cmb_GotFocus and sets the matched entry's frame back to white.
    ''' </summary>
    Private Sub Cmb_LostFocus(ByVal sender As Object, e As EventArgs)

        Try

            If Not Cls_CmbBoxList Is Nothing Then
                For IntCnt As Integer = 0 To Cls_CmbBoxList.Count - 1
                    Dim ClsWk_ComboInfo As CYRIBEX_Combobox_Info = _
                        CType(Cls_CmbBoxList.Item(IntCnt), CYRIBEX_Combobox_Info)

                    If sender.Equals(ClsWk_ComboInfo.Cls_Cmb) Then

                        Try
                            If Not ClsWk_ComboInfo.Cls_BColorChangeCtrl Is Nothing Then
                                ClsWk_ComboInfo.Cls_BColorChangeCtrl.BorderColor = Color.White
                                ClsWk_ComboInfo.Cls_BColorChangeCtrl.Refresh()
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
    ''' Tracks the selection in the combo box's list entry. The write button is enabled only when
    ''' the new index differs from Int_BeforeSelectedIndex. Going from 0 to 2 enables it, and both
    ''' stored indexes become 2, so choosing 2 again changes nothing.
    ''' </summary>
    Private Sub Cmb_SelectedIndexChanged(ByVal sender As Object, e As EventArgs)

        Try

            If Not Cls_CmbBoxList Is Nothing Then
                For IntCnt As Integer = 0 To Cls_CmbBoxList.Count - 1
                    Dim ClsWk_ComboInfo As CYRIBEX_Combobox_Info = _
                        CType(Cls_CmbBoxList.Item(IntCnt), CYRIBEX_Combobox_Info)

                    If sender.Equals(ClsWk_ComboInfo.Cls_Cmb) Then

                        Try
                            Dim intWk_NewSelectedIndex As Integer = CType(sender, ComboBox).SelectedIndex
                            If Not ClsWk_ComboInfo.Int_BeforeSelectedIndex = intWk_NewSelectedIndex Then
                                Call SetEnabled_WriteButton(True)
                            End If
                            ClsWk_ComboInfo.Int_BeforeSelectedIndex = intWk_NewSelectedIndex
                            ClsWk_ComboInfo.Int_SelectedIndex = intWk_NewSelectedIndex


                            'Ｈ２２－０－００＿デバック１２月中  消費税適用対応
                            If Cmb_TaxKbn.Equals(ClsWk_ComboInfo.Cls_Cmb) Then

                                '現行消費税率を参照し、表示
                                Dim Wk_Uriage As CYRIBEXUriageDenpyou = New CYRIBEXUriageDenpyou()

                                Dim IntRate As Integer = 0
                                IntRate = Wk_Uriage.GetTaxIndex(Now)


                                Dim Wk_Tax_Ritu As Single = 0
                                Select Case intWk_NewSelectedIndex
                                    Case 0
                                        Wk_Tax_Ritu = ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item(IntRate).Sng_Ritu1
                                    Case 1
                                        Wk_Tax_Ritu = ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item(IntRate).Sng_Ritu2
                                    Case 2
                                        Wk_Tax_Ritu = ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item(IntRate).Sng_Ritu3

                                End Select

                                ' Any other index, such as -1 after the selection is cleared,
                                ' leaves the rate at 0, so the label shows 0%.
                                Lbl_Tax_Ritu.Text = "税率：" & Wk_Tax_Ritu & "%"


                            End If
                            '-------ここまで----------------------------------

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
    ''' The configured help-list key opens the drop-down list. Other keys pass through unchanged.
    ''' </summary>
    Private Sub Cmb_KeyDown(ByVal sender As Object, e As KeyEventArgs)

        Try

            Select Case e.KeyCode
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    CType(sender, ComboBox).DroppedDown = True
            End Select
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Cmb_UseKind highlights the GB_Main frame instead of a frame found through Cls_CmbBoxList.
    ''' </summary>
    Private Sub Cmb_UseKind_GotFocus(sender As Object, e As EventArgs) Handles _
        Cmb_UseKind.GotFocus

        Try
            GB_Main.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            GB_Main.Refresh()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Cmb_UseKind_LostFocus(sender As Object, e As EventArgs) Handles _
        Cmb_UseKind.LostFocus

        Try
            GB_Main.BorderColor = Color.White
            GB_Main.Refresh()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Copies the selected index of Cmb_UseKind as text into the text box at
    ''' IntCls_CmbValue_TextIndex in the current table's control list. The guards exit when the
    ''' table is missing, the index is -1 or out of range, or that slot is not a text box.
    ''' </summary>
    Private Sub Cmb_UseKind_SelectedIndexChanged(ByVal sender As Object, e As EventArgs) Handles _
       Cmb_UseKind.SelectedIndexChanged

        Try

            If Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo) Is Nothing Then Exit Sub
            '統合Noが連動して変更しないようにCmb_UseKindの値を判断の仲間に追加する
            If Cls_SpeciallyIndexInfo.IntCls_CmbValue_TextIndex = -1 Then Exit Sub
            If Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo).Cls_CtrlList Is Nothing Then Exit Sub
            If Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo).Cls_CtrlList.Count <=
                Cls_SpeciallyIndexInfo.IntCls_CmbValue_TextIndex Then Exit Sub
            If Not TypeOf Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo).Cls_CtrlList _
                (Cls_SpeciallyIndexInfo.IntCls_CmbValue_TextIndex) Is CYRIBEXTextBox Then Exit Sub

            Dim ClsWk_Text As CYRIBEXTextBox = CType(Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo).Cls_CtrlList _
                (Cls_SpeciallyIndexInfo.IntCls_CmbValue_TextIndex), CYRIBEXTextBox)
            Dim StrWk_InputCheckObject As String = Nothing


            If Not ClsWk_Text.SetInputCheckObject Is Nothing Then
                StrWk_InputCheckObject = ClsWk_Text.SetInputCheckObject.ToString()
            End If

            ' The stored check value and the index are compared as strings. A stored "1" with
            ' index 2 enables the write button; a stored Nothing enables it for any index.
            If Not (StrWk_InputCheckObject = CType(sender, ComboBox).SelectedIndex.ToString) Then
                Call SetEnabled_WriteButton(True)
            End If
            '選んだ項目を対になるテキストボックスへ(登録時の変更チェックはテキストボックスを見る)
            ClsWk_Text.SetTextBox.Text = CType(sender, ComboBox).SelectedIndex.ToString

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Cmb_UseKind_KeyDown(sender As Object, e As KeyEventArgs) Handles _
        Cmb_UseKind.KeyDown

        Try
            Select Case e.KeyCode
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    CType(sender, ComboBox).DroppedDown = True
            End Select

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Buttons pass True for the form refresh, so the whole form repaints as the button's group
    ''' frames change colour.
    ''' </summary>
    Private Sub Button_GotFocus(ByVal sender As Object, e As EventArgs)

        Try
            ' Buttons reuse the text box routine, so the sender must convert to CYRIBEXTextBox.
            ' If it does not, the conversion fails and the Catch drops it, leaving the frame
            ' unchanged.
            Call TextBox_BorderColor(sender, True, True)


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Resets the button's group frames to white, with the same whole-form refresh as on focus.
    ''' </summary>
    Private Sub Button_LostFocus(ByVal sender As Object, e As EventArgs)

        Try

            Call TextBox_BorderColor(sender, False, True)

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Applies one condition result to the control at IntVal_ChangeNo. An index outside the list
    ''' throws and the change is dropped, and controls other than text boxes and check boxes are
    ''' ignored.
    ''' </summary>
    Private Sub ChangeCtrlConditions(ByRef ClsRef_DInfo As CYRIBEX_PG_Text_MaintenanceInfo, ByVal IntVal_ChangeNo As Integer, ByVal StrVal_ChangeValue As String)

        Try

            Dim ObjWk_Ctrl As Object = ClsRef_DInfo.Cls_CtrlList(IntVal_ChangeNo)

            Select Case True

                Case TypeOf ObjWk_Ctrl Is CYRIBEXTextBox
                    With CType(ClsRef_DInfo.Cls_CtrlList(IntVal_ChangeNo), CYRIBEXTextBox)
                        ' After the text is set, the target runs the full text box check directly.
                        ' That check is guarded by the target's own SetCheckObject and can in turn
                        ' enable the write button, look up linked data or load a record.
                        .SetTextBox.Text = StrVal_ChangeValue
                        Call TextBox_LostFocus_Sub(CType(ClsRef_DInfo.Cls_CtrlList(IntVal_ChangeNo), CYRIBEXTextBox))

                    End With

                Case TypeOf ObjWk_Ctrl Is CYRIBEXCheckBox

                    Dim ClsWk_CalcInfo As CYRIBEXClass.NSD_CalcInfo = New CYRIBEXClass.NSD_CalcInfo

                    With CType(ClsRef_DInfo.Cls_CtrlList(IntVal_ChangeNo), CYRIBEXCheckBox)
                        ' Setting Checked to a different value raises the check box's
                        ' CheckedChanged event. If the handler is attached, another condition pass
                        ' can start for that check box.
                        .SetCheckBox.Checked = ClsWk_CalcInfo.CBoolean(StrVal_ChangeValue)
                    End With

            End Select


        Catch ex As Exception
        End Try

    End Sub

#Region "検索キーEnableChange"

    ''' <summary>
    ''' The search key combo box highlights the GB_Search frame on focus and sets it back to white
    ''' on losing focus.
    ''' </summary>
    Private Sub Cmb_SearchKeyName_GotFocus(sender As Object, e As EventArgs) Handles _
    Cmb_SearchKeyName.GotFocus

        Try
            GB_Search.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            GB_Search.Refresh()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Cmb_SearchKeyName_LostFocus(sender As Object, e As EventArgs) Handles _
        Cmb_SearchKeyName.LostFocus

        Try
            GB_Search.BorderColor = Color.White
            GB_Search.Refresh()

        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
