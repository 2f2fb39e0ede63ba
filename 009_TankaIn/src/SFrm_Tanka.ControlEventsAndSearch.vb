' Handles focus, change and key events for this form's text boxes, check boxes, buttons and search
' combo box, and builds the search that turns the search boxes into a record number. When a text
' box loses focus, TextBox_LostFocus_Sub enables the write button for changed input, resets border
' colours, and then either loads the Tbl_CustomerGroup entry directly or passes the box to
' Cls_InpuCommon's link search. Leaving the NoInput box also runs SetNewNoInputText, which pads or
' auto-numbers that box and loads the matching record. A check box change tests its item's
' conditions and pushes values into other controls through ChangeCtrlConditions, which calls the
' text box lost-focus logic again. Both paths use each control's SetCheckObject as a per-control
' re-entry guard.
Imports SyneLin
Imports VelveNex
Imports GalteDor

Partial Public Class SFrm_Tanka
    Inherits System.Windows.Forms.Form

#Region "定数・変数定義"

#Region "検索処理"
#End Region

#End Region

#Region "表示処理"

    ''' <summary>
    ''' TextBoxのLostFocusイベント
    ''' </summary>
    ''' <param name="sender">sender</param>
    ''' <param name="BlnVal_ColorChange">True/False=色を変更する/色を変更しない・省略可</param>
    ''' <remarks></remarks>
    Private Sub TextBox_LostFocus_Sub(ByVal sender As Object, _
                                      Optional ByVal BlnVal_ColorChange As Boolean = True)

        Dim Clss_RetTextBox As TextBox
        Dim StrInputCheckOB As String

        Try

            ' This runs before the guard test, so it also happens on a nested call that the guard
            ' then turns away.
            Cls_KeyInfo.SetKeyEnabled(sender, True, False)

            With CType(sender, NSDTextBox)
                ' Records whether this call is the one that set the guard. Only that call may
                ' clear the guard in Finally, so a nested call cannot release the outer call's
                ' guard.
                Dim WW_SetCheckOwner As Boolean = False
                Try
                    ' SetCheckObject works as a re-entry guard. The body runs only while it is
                    ' Nothing, and the Finally below of the call that set it resets it. A nested call
                    ' on the same box during this pass, such as one coming back through
                    ' ChangeCtrlConditions, therefore does nothing.
                    If .SetCheckObject Is Nothing Then
                        .SetCheckObject = CstIntCls_ConditionsCheck
                        WW_SetCheckOwner = True
                        ' Clss_RetTextBox is the inner TextBox that holds the text. All later
                        ' comparisons and lookups read this control, not the wrapper.
                        Clss_RetTextBox = DirectCast(sender, NSDTextBox).SetTextBox

                        StrInputCheckOB = Nothing
                        ' StrInputCheckOB stays Nothing when no value was stored. VB's string <>
                        ' treats Nothing as an empty string, so an untouched empty box does not
                        ' enable the write button.
                        If Not .SetInputCheckObject Is Nothing Then StrInputCheckOB = DirectCast(sender, NSDTextBox).SetInputCheckObject.ToString

                        '値に変更がある場合書込ボタンON
                        If StrInputCheckOB <> Clss_RetTextBox.Text Then
                            ' The write button is only ever switched on here, never off. Returning
                            ' to the original text after an edit leaves it enabled.
                            SetEnabled_WriteButton(True)
                        End If

                        '最後に値が変わっていれば色を変更する
                        If BlnVal_ColorChange = True Then
                            ' Passing False resets the linked group box borders to white. Callers
                            ' can skip this by passing BlnVal_ColorChange = False.
                            TextBox_BorderColor(sender, False)
                        End If

                        ' The link lookup below runs only when GotLostTextChange is set. When it
                        ' is not set, the box only gets the write-button and colour handling
                        ' above.
                        If .GotLostTextChange Then
                            '値が変わった場合

                            Dim BlnLoc_Ret As Boolean = False
                            ' If the box has no link info, BlnLoc_Ret stays False and the generic
                            ' link search below runs instead.
                            If Not .SetLinkInfoObject Is Nothing Then
                                ' Only the Tbl_CustomerGroup link table has its own branch. Any
                                ' other table number falls through with BlnLoc_Ret False.
                                Select Case DirectCast(.SetLinkInfoObject, NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo).IntCls_LinkTableNo
                                    Case NSDSystemTable.TableNo.Tbl_CustomerGroup
                                        If Not Cls_CustomerGroupList Is Nothing Then
                                            Dim IntLoc_Ret As Integer = 0
                                            ' Text that is not numeric leaves the index at 0. Text
                                            ' that IsNumeric accepts but CInt cannot hold throws,
                                            ' which the outer Catch swallows.
                                            If IsNumeric(Clss_RetTextBox.Text) Then IntLoc_Ret = CInt(Clss_RetTextBox.Text)
                                            Select Case IntLoc_Ret
                                                ' Clamps the index to the bounds of Cls_Item. With 5
                                                ' items, an entry of "7" or "-1" becomes 0, while
                                                ' "3" is kept.
                                                Case Is < 0, Is > ClsPub_Table.MyCustomerGroupInfo.Cls_Item.Length - 1
                                                    IntLoc_Ret = 0
                                            End Select
                                            '当日未処理２０２１．０１．２２ start
                                            Cls_CustomerGroupList.GroupNoCodeTextBox.SetTextBox.Text = IntLoc_Ret
                                            '当日未処理２０２１．０１．２２ end
                                            Cls_CustomerGroupList.GroupNameLabel.Text = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(IntLoc_Ret).Str_Name

                                            '当日未処理２０２１．０１．２２ start
                                            Lbl_SelectNameValue.Text = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(IntLoc_Ret).Str_Name
                                            ' The clamped group index becomes the current read ID.
                                            ' The same value is passed on to Disp_SearchAndDisp,
                                            ' so the display and the stored ID always agree.
                                            Int64Cls_NowReadDataID = IntLoc_Ret
                                            ' After this display call, GB_Tanka and Btn_Edit are
                                            ' enabled and focus moves to Btn_Edit. This happens
                                            ' only when Cls_CustomerGroupList exists.
                                            Disp_SearchAndDisp(True, IntCls_SearchDataStyle, IntLoc_Ret, 0)
                                            GB_Tanka.Enabled = True
                                            Btn_Edit.Enabled = True
                                            Btn_Edit.Focus()
                                            '当日未処理２０２１．０１．２２ end

                                        End If
                                        ' Set even when Cls_CustomerGroupList is Nothing. A
                                        ' Tbl_CustomerGroup box therefore never reaches the
                                        ' generic link search.
                                        BlnLoc_Ret = True
                                End Select
                            End If

                            ' This is the path for every link table except Tbl_CustomerGroup, and
                            ' for boxes without link info.
                            If BlnLoc_Ret = False Then
                                ' MainTableNo is updated only when the box carries TableInfo.
                                ' Otherwise SearchLinkData runs with whatever MainTableNo was set
                                ' before.
                                If Not DirectCast(sender, NSDTextBox).TableInfo Is Nothing Then Cls_InpuCommon.MainTableNo = DirectCast(DirectCast(sender, NSDTextBox).TableInfo, NSD_PG_CtrlInfo.NSD_PG_TableInfo).TableNo
                                Cls_InpuCommon.SearchLinkData(CType(sender, NSDTextBox), -1)
                            End If
                        End If

                        '初期表示のNoInputTextBoxのTextが変換されていたら
                        If Not Cls_MainCtrlInfo.Cls_TextBox Is Nothing Then
                            ' Equals compares the inner TextBox instances. Only leaving the
                            ' NoInput box triggers the number handling.
                            If Cls_MainCtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Equals(Clss_RetTextBox) Then
                                SetNewNoInputText()
                            End If
                        End If

                    End If
                Catch ex As Exception
                Finally
                    ' The call that set the guard clears it on every exit, including after an
                    ' exception, except when it holds CstIntCls_ConditionsNotRun. That marker stays
                    ' in place so the box keeps skipping this handler.
                    If WW_SetCheckOwner AndAlso Not .SetCheckObject = CstIntCls_ConditionsNotRun Then .SetCheckObject = Nothing
                End Try
            End With
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "検索処理"

    ''' <summary>
    ''' 新規伝票初期表示の伝票番号を設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetNewNoInputText()

        ' Every failure is swallowed, so a failed lookup leaves the NoInput box as it was.
        Try
            If Not Cls_MainCtrlInfo Is Nothing Then
                If Not Cls_MainCtrlInfo Is Nothing Then
                    If Not Cls_MainCtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput) Is Nothing Then
                        If Not Cls_MainCtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox Is Nothing Then
                            Dim Int_Loc_No As Integer = 0
                            Dim WrkStr_NoInputTextBoxText As String
                            ' The text is trimmed only when it is not empty. A box holding only
                            ' spaces trims to "", which then counts as no input.
                            WrkStr_NoInputTextBoxText = Cls_MainCtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Text
                            If Not String.IsNullOrEmpty(WrkStr_NoInputTextBoxText) Then WrkStr_NoInputTextBoxText = WrkStr_NoInputTextBoxText.Trim

                            '未入力時で自動採番ありなら
                            If String.IsNullOrEmpty(WrkStr_NoInputTextBoxText) AndAlso _
                               ClsPub_PgInfo.Cls_SystemInfo.Bln_SetAutoNo Then

                                '自動採番による伝票番号を取得
                                WrkStr_NoInputTextBoxText = (Fix(GetLastNo()) + 1).ToString

                            End If

                            ' Reached only with typed text or an auto number. An empty box with
                            ' auto-numbering off does nothing.
                            If Not String.IsNullOrEmpty(WrkStr_NoInputTextBoxText) Then

                                ' Padding applies only when the master-count setting is on for
                                ' IntCls_MainTableNo. For example, with a count of 6, "42" becomes
                                ' "000042". Text already that long or longer is left unchanged.
                                If ClsPub_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(IntCls_MainTableNo) Then
                                    '設定数より文字数が少なければ 0 で不足分を埋める
                                    If ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainTableNo) > WrkStr_NoInputTextBoxText.Length Then
                                        WrkStr_NoInputTextBoxText = WrkStr_NoInputTextBoxText.PadLeft(ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainTableNo), "0")
                                    End If
                                End If

                                ' The record is looked up only when the final number differs from
                                ' the box text or from the text saved at GotFocus. Leaving an
                                ' unchanged, already padded box does no search.
                                If Not String.IsNullOrEmpty(WrkStr_NoInputTextBoxText) AndAlso _
                                   (Cls_MainCtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Text <> WrkStr_NoInputTextBoxText OrElse _
                                    StrCls_NoInputTextBoxGotFocusText <> WrkStr_NoInputTextBoxText) Then
                                    '伝票番号が変わっていれば
                                    If GetSearchOneDataNo(WrkStr_NoInputTextBoxText) = True Then

                                        ' Loads the record at Cls_SearchKey.Int64_RecodeNo. Only a
                                        ' failed read is reported; a successful read shows no
                                        ' message.
                                        If DataReadAndDisp(Cls_SearchKey.Int64_RecodeNo) = False Then
                                            NSDMsgBox("データの読込に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Me)
                                        End If

                                    Else

                                        ' No record has that number, so the padded or auto number
                                        ' is written back into the box. This is how a new slip
                                        ' shows its number.
                                        Cls_MainCtrlInfo.Cls_TextBox(Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Text = WrkStr_NoInputTextBoxText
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

#Region "範囲選択関連処理"
    ''' <summary>
    ''' 入力チェックのTextBoxのBorderColorを設定する。
    ''' </summary>
    ''' <param name="ClsRef_TextBox">カーソルのあるTextBox</param>
    ''' <param name="BlnVal_GotFocus">True=GotFocus/False=LostFocus</param>
    ''' <param name="ByVal_MeRefresh">フォーム別のRefreshを実行する場合TRUE</param>
    ''' <remarks></remarks>
    Private Sub TextBox_BorderColor(ByRef ClsRef_TextBox As NSDTextBox, ByVal BlnVal_GotFocus As Boolean, Optional ByVal ByVal_MeRefresh As Boolean = False)
        ' Errors are swallowed, so a bad entry in LabelCtrlList leaves the remaining borders
        ' unchanged.
        Try
            With ClsRef_TextBox
                If Not .LabelCtrlList Is Nothing Then

                    Dim Int_Loc_No As Integer
                    ' Only NSDGroupBox entries in LabelCtrlList are recoloured. Other entries are
                    ' skipped.
                    For Int_Loc_No = 0 To .LabelCtrlList.Count - 1
                        If TypeOf .LabelCtrlList.Item(Int_Loc_No) Is SyneLin.NSDGroupBox Then

                            With DirectCast(.LabelCtrlList.Item(Int_Loc_No), SyneLin.NSDGroupBox)
                                If BlnVal_GotFocus Then

                                    ' The focus colour comes from the text box's own
                                    ' GotFocus_LabelColor. The unfocused colour is always White.
                                    .BorderColor = ClsRef_TextBox.GotFocus_LabelColor
                                Else
                                    .BorderColor = Color.White

                                End If

                                If ByVal_MeRefresh Then

                                    ' With ByVal_MeRefresh, the whole form is redrawn once for
                                    ' each linked group box, inside the loop.
                                    Me.Refresh()

                                End If

                                ' Update forces the group box to paint now, so the new border
                                ' shows before any further work in the same event.
                                .Update()
                            End With
                        End If
                    Next
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' CheckBoxのGotFocusイベントの処理
    ''' </summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">データ</param>
    ''' <remarks></remarks>
    Private Sub CheckBox_GotFocus(ByVal sender As Object, _
                                  ByVal e As System.EventArgs)

        Try
            ' Highlights the check box's linked group boxes. CheckBox_Validated below reverts them
            ' to white.
            CheckBoxChange_BorderColor(sender, True)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' チェックボックスCheckedChangedイベント
    ''' </summary>
    ''' <param name="sender">チェックボックスコントロール</param>
    ''' <param name="e">イベント変数</param>
    ''' <remarks></remarks>
    Private Sub CheckBox_CheckedChanged(ByVal sender As Object, _
                                        ByVal e As System.EventArgs)

        Try
            ' All the condition handling sits in CheckBox_CheckedChanged_Sub, so a failure there
            ' cannot escape this event.
            CheckBox_CheckedChanged_Sub(sender)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' チェックボックスCheckedChangedイベント
    ''' </summary>
    ''' <param name="sender">チェックボックスコントロール</param>
    ''' <remarks></remarks>
    Private Sub CheckBox_CheckedChanged_Sub(ByVal sender As Object)
        Dim DInfo As NSD_PG_Text_MaintenanceInfo
        Dim WrkDDI_DC_Item As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
        Dim WrkInt_Loc_No As Integer
        Dim Cls_Calc As NSDClass.NSD_CalcInfo

        Try

            With CType(sender, NSDCheckBox)

                ' Check boxes without a SetObject have no conditions and are ignored.
                If Not DirectCast(sender, NSDCheckBox).SetObject Is Nothing Then
                    DInfo = .SetObject
                    With DInfo
                        ' Cls_Item holds the condition list that this change is tested against.
                        WrkDDI_DC_Item = .Cls_Item

                        Try

                            WrkInt_Loc_No = 0

                            With WrkDDI_DC_Item

                                '変換条件があれば
                                If _
                                   Not WrkDDI_DC_Item Is Nothing AndAlso _
                                   Not .Cls_Conditions Is Nothing AndAlso _
                                   DirectCast(sender, NSDCheckBox).SetCheckObject Is Nothing Then

                                    Cls_Calc = New NSDClass.NSD_CalcInfo

                                    Try

                                        ' The guard is set before any condition runs. It is
                                        ' cleared in Finally whatever happens, unlike the text box
                                        ' guard, which keeps CstIntCls_ConditionsNotRun.
                                        DirectCast(sender, NSDCheckBox).SetCheckObject = CstIntCls_ConditionsCheck

                                        Dim BlnLoc_ConditionsOK As Boolean = False

                                        ' Every condition is evaluated in list order, and each
                                        ' match applies its change at once. A later matching
                                        ' condition aimed at the same control overwrites an
                                        ' earlier one.
                                        For WrkInt_Loc_No = 0 To .Cls_Conditions.Length - 1

                                            Dim DInfo_Condition As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item_Conditions
                                            DInfo_Condition = .Cls_Conditions(WrkInt_Loc_No)

                                            ' Reset for each condition, so one condition's match
                                            ' never carries over to the next.
                                            BlnLoc_ConditionsOK = False

                                            Dim WrkStr_ValueArray() As String
                                            ' An empty Str_Value gives a one-element array holding
                                            ' Nothing, which still goes through CBoolean once.
                                            ' Otherwise the value is split on commas: "A,B" gives
                                            ' two entries, each tested.
                                            If String.IsNullOrEmpty(DInfo_Condition.Str_Value) = True Then
                                                ReDim WrkStr_ValueArray(0)
                                            Else
                                                WrkStr_ValueArray = DInfo_Condition.Str_Value.Split(CChar(","))
                                            End If

                                            Dim WrkInt_ConditionLoc_No As Integer = 0

                                            With DInfo_Condition

                                                Select Case .Int_FormulaNo

                                                    ' NO_Equal matches when any listed value, converted
                                                    ' by CBoolean, equals the current Checked state.
                                                    Case NSD_DenpyoDataInfo.NSD_D_DDI_FORMULA_NO.NO_Equal

                                                        For WrkInt_ConditionLoc_No = 0 To WrkStr_ValueArray.Length - 1

                                                            If _
                                                               Cls_Calc.CBoolean(WrkStr_ValueArray(WrkInt_ConditionLoc_No)) = _
                                                               DirectCast(sender, NSDCheckBox).SetCheckBox.Checked Then
                                                                BlnLoc_ConditionsOK = True
                                                                Exit For
                                                            End If

                                                        Next

                                                    ' NO_NotEqual matches only when none of the listed
                                                    ' values equals the current Checked state.
                                                    Case NSD_DenpyoDataInfo.NSD_D_DDI_FORMULA_NO.NO_NotEqual
                                                        Dim BlnLoc_Ret As Boolean = False

                                                        For WrkInt_ConditionLoc_No = 0 To WrkStr_ValueArray.Length - 1

                                                            If _
                                                               Cls_Calc.CBoolean(WrkStr_ValueArray(WrkInt_ConditionLoc_No)) = _
                                                               DirectCast(sender, NSDCheckBox).SetCheckBox.Checked Then
                                                                BlnLoc_Ret = True
                                                                Exit For
                                                            End If

                                                        Next

                                                        If BlnLoc_Ret = False Then
                                                            BlnLoc_ConditionsOK = True
                                                        End If

                                                End Select

                                                ' Formula numbers other than NO_Equal and
                                                ' NO_NotEqual leave BlnLoc_ConditionsOK False, so
                                                ' they never change anything.
                                                If BlnLoc_ConditionsOK Then
                                                    ' Int_Change_No selects the target control in
                                                    ' DInfo's Cls_CtrlList, and Str_ChangeValue is the
                                                    ' value to put there.
                                                    ChangeCtrlConditions(DInfo, .Int_Change_No, .Str_ChangeValue)
                                                End If

                                            End With

                                        Next

                                    Catch ex As Exception
                                    Finally
                                        ' Cleared unconditionally, so an exception partway through
                                        ' the conditions does not leave the box locked.
                                        DirectCast(sender, NSDCheckBox).SetCheckObject = Nothing
                                        Cls_Calc = Nothing
                                    End Try

                                End If

                            End With

                        Catch ex As Exception
                        Finally
                        End Try

                    End With
                End If

            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' チェックボックスValidatedイベント
    ''' </summary>
    ''' <param name="sender">チェックボックスコントロール</param>
    ''' <param name="e">イベント変数</param>
    ''' <remarks></remarks>
    Private Sub CheckBox_Validated(ByVal sender As Object, _
                                   ByVal e As System.EventArgs)
        Try
            ' Validated, rather than LostFocus, resets the check box borders to white.
            CheckBoxChange_BorderColor(sender, False)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works like TextBox_BorderColor for a check box, but without the optional form refresh.
    ''' </summary>
    Private Sub CheckBoxChange_BorderColor(ByRef ClsRef_CheckBox As NSDCheckBox, _
                                           ByVal BlnVal_GotFocus As Boolean)

        Try
            With ClsRef_CheckBox
                If Not .LabelCtrlList Is Nothing Then

                    Dim Int_Loc_No As Integer
                    ' Only NSDGroupBox entries are recoloured. Update makes each repaint at once.
                    For Int_Loc_No = 0 To .LabelCtrlList.Count - 1
                        If TypeOf .LabelCtrlList.Item(Int_Loc_No) Is SyneLin.NSDGroupBox Then

                            With DirectCast(.LabelCtrlList.Item(Int_Loc_No), SyneLin.NSDGroupBox)
                                If BlnVal_GotFocus = True Then
                                    .BorderColor = ClsRef_CheckBox.GotFocus_LabelColor
                                Else
                                    .BorderColor = Color.White
                                End If
                                .Update()
                            End With
                        End If
                    Next
                End If
            End With
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "F1キー表示変更処理"
    ''' <summary>
    ''' 印刷ボタンの使用可能/不可を設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Btn_OutPut_Enabled(ByVal BlnVal_Enabled As Boolean)

        Try
            '印刷ボタン設定
            Btn_OutPut.Enabled = BlnVal_Enabled
            ' The print function key is kept in step with Btn_OutPut, so disabling the button also
            ' disables the key.
            Cls_KeyInfo.Item(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print) = BlnVal_Enabled
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "フォーカス制御処理"
    ''' <summary>
    ''' ボタンGotFocusイベント
    ''' </summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">イベント変数</param>
    ''' <remarks></remarks>
    Private Sub Button_GotFocus(ByVal sender As Object, _
                                ByVal e As System.EventArgs)

        Try

            ' Highlights the linked group boxes and redraws the form for each one.
            ' Button_LostFocus reverts them to white the same way.
            TextBox_BorderColor(CType(sender, NSDTextBox), True, True)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' ボタンLostFocusイベント
    ''' </summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">イベント変数</param>
    ''' <remarks></remarks>
    Private Sub Button_LostFocus(ByVal sender As Object, _
                                 ByVal e As System.EventArgs)

        Try

            ' The reverse of Button_GotFocus: the borders go back to white with a form refresh.
            TextBox_BorderColor(CType(sender, NSDTextBox), False, True)

        Catch ex As Exception


        End Try
    End Sub

#End Region

#Region "条件設定処理"

    ''' <summary>
    ''' 受け取った情報の条件を変更する
    ''' </summary>
    ''' <param name="ClsRef_DInfo">変更するコントロール情報</param>
    ''' <param name="IntVal_ChangeNo">変更するコントロール情報の変更条件番号</param>
    ''' <param name="StrVal_ChangeValue">変更する値</param>
    ''' <remarks></remarks>
    Private Sub ChangeCtrlConditions(ByRef ClsRef_DInfo As NSD_PG_Text_MaintenanceInfo, _
                                     ByVal IntVal_ChangeNo As Integer, ByVal StrVal_ChangeValue As String)
        Try

            '変更するコントロール情報
            With ClsRef_DInfo

                ' Select Case True picks the branch by the target control's type. Any type other
                ' than NSDTextBox or NSDCheckBox is left unchanged.
                Select Case True
                    Case TypeOf .Cls_CtrlList(IntVal_ChangeNo) Is NSDTextBox
                        '当日未処理２０２１．０１．２２ start
                        '単価採用方法 区分追加のため
                        With DirectCast(.Cls_CtrlList(IntVal_ChangeNo), NSDTextBox)
                            ' The value is written straight into the inner TextBox.
                            .SetTextBox.Text = StrVal_ChangeValue
                            ' Runs the full lost-focus logic on the target as if the user had left
                            ' it: write button, border reset and link lookup. If that box's guard
                            ' is already set, the nested pass does nothing.
                            TextBox_LostFocus_Sub(DirectCast(ClsRef_DInfo.Cls_CtrlList(IntVal_ChangeNo), NSDTextBox))
                        End With
                        '当日未処理２０２１．０１．２２ end

                    Case TypeOf .Cls_CtrlList(IntVal_ChangeNo) Is NSDCheckBox

                        ' The string is turned into a Boolean by the same CBoolean used to test
                        ' check box conditions.
                        Dim Cls_Calc As New NSDClass.NSD_CalcInfo

                        With DirectCast(.Cls_CtrlList(IntVal_ChangeNo), NSDCheckBox)
                            ' Setting Checked can raise CheckedChanged on the target check box,
                            ' which can then apply that box's own conditions.
                            .SetCheckBox.Checked = Cls_Calc.CBoolean(StrVal_ChangeValue)
                        End With

                End Select

            End With
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "コンボボックス内キー制御・表示処理"
    ''' <summary>
    ''' コンボボックスGotFocus時の処理
    ''' </summary>
    ''' <param name="sender">イベント発生元オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub Cmb_SearchKeyName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_SearchKeyName.GotFocus

        Try

            ' The search group box takes the system title colour while the key combo has focus.
            ' LostFocus sets it back to white.
            GB_Search.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor

            ' Refresh repaints the group box at once, so the border change shows during the focus
            ' event.
            GB_Search.Refresh()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' コンボボックスLostFocus時の処理
    ''' </summary>
    ''' <param name="sender">イベント発生元オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub Cmb_SearchKeyName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_SearchKeyName.LostFocus

        ' Resets the search group box border when the key combo loses focus.
        Try

            GB_Search.BorderColor = Color.White

            GB_Search.Refresh()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' コンボボックス内KeyDown時の処理
    ''' </summary>
    ''' <param name="sender">イベント発生元オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub Cmb_SearchKeyName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Cmb_SearchKeyName.KeyDown

        Try

            Select Case e.KeyCode
                ' The configured help-list key opens the combo's drop-down list.
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    CType(sender, ComboBox).DroppedDown = True

                ' Enter moves focus to the first search text box, in array order, that is both
                ' visible and enabled. If there is none, focus stays on the combo.
                Case Keys.Enter
                    Dim Int_Loc_No As Integer
                    For Int_Loc_No = 0 To Cls_SearchTextBox.Length - 1
                        With Cls_SearchTextBox(Int_Loc_No).SetTextBox
                            If .Visible AndAlso .Enabled Then
                                .Focus()
                                Exit For
                            End If
                        End With
                    Next
            End Select

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' コンボボックスSelectedIndexChanged時の処理
    ''' </summary>
    ''' <param name="sender">イベント発生元オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub Cmb_SearchKeyName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_SearchKeyName.SelectedIndexChanged

        Try

            ' Cleared first. If SelectedItem is Nothing, the member access below throws and the
            ' Catch leaves Cls_SearchInfo as Nothing, not the old definition. ClearData and
            ' SetBeforeSearchText are then skipped.
            Cls_SearchInfo = Nothing

            With DirectCast(Cmb_SearchKeyName.SelectedItem, NSDSearchDataInfo.NSD_HelpSelsectDispInfo)
                Cls_SearchInfo = .Cls_SearchDataNameInfo
                ' IntCls_SearchInfoNo is the index that GetSearchDataList later uses into
                ' Cls_FileInfo.SearchInfo. It must match the selected item.
                IntCls_SearchInfoNo = .Int_Index
            End With

            ' The current data is cleared each time a new search key is chosen.
            ClearData(False)

            SetBeforeSearchText()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Records the last visible and enabled search text box as Cls_FirstBeforeCtrl. The value is
    ''' stored in Cls_CtrlMoveInfo.
    ''' </summary>
    Private Sub SetBeforeSearchText()

        Try

            If Not Cls_MainCtrlInfo Is Nothing Then
                If Not Cls_MainCtrlInfo.Cls_CtrlMoveInfo Is Nothing Then

                    ' Cleared first, so it stays Nothing when no search box is visible and
                    ' enabled.
                    Cls_MainCtrlInfo.Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Nothing

                    Dim Int_Loc_No As Integer
                    ' Scans from the end of the array, so the last usable box wins.
                    For Int_Loc_No = Cls_SearchTextBox.Length - 1 To 0 Step -1
                        With Cls_SearchTextBox(Int_Loc_No).SetTextBox
                            If .Visible AndAlso .Enabled Then
                                Cls_MainCtrlInfo.Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Cls_SearchTextBox(Int_Loc_No).SetTextBox
                                Exit For
                            End If
                        End With
                    Next

                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "検索処理"

    ''' <summary>
    ''' 装置名マスター（旧）の基になる検索処理(中分類のみ)
    ''' </summary>
    ''' <returns>見つかったレコード番号/見つからない場合は0</returns>
    ''' <remarks></remarks>
    Private Function GetSearchDataList() As Long
        ' Stays 0 when nothing is entered, nothing is found, or the search throws. Callers can
        ' therefore treat 0 as no result.
        Dim ReturnvalInt64 As Long = 0
        Try

            Dim IntLoc_SearchCount As Integer = 0

            Try

                Dim Int_Loc_No As Integer = 0

                '検索するファイルデータの項目数
                IntLoc_SearchCount = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames.Length

                '検索時のGet方法の配列を作る
                Dim WrkItem_Search_GetStyles() As NSDDataFile.NSD_SEARCH_GET_STYLE
                ReDim WrkItem_Search_GetStyles(IntLoc_SearchCount - 1)
                For Int_Loc_No = 0 To WrkItem_Search_GetStyles.Length - 1
                    ' Every field is given GET_GT_EQUAL as its read style.
                    WrkItem_Search_GetStyles(Int_Loc_No) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                Next

                '自動採番を取得して空いていれば入力する
                SetAutoNoCount(Cls_FileInfo, IntCls_MainTableNo, IntCls_SearchInfoNo, Nothing, Cls_SearchTextBox)

                Dim BlnLoc_SearchOK As Boolean

                BlnLoc_SearchOK = False
                '検索する値があるか？
                For Int_Loc_No = 0 To IntLoc_SearchCount - 1

                    ' Only visible boxes count. Text made only of spaces is treated as empty.
                    If Cls_SearchTextBox(Int_Loc_No).SetTextBox.Visible Then
                        Dim StrLoc_InputText As String = Cls_SearchTextBox(Int_Loc_No).SetTextBox.Text
                        If Not String.IsNullOrEmpty(StrLoc_InputText) AndAlso _
                           Not String.IsNullOrEmpty(StrLoc_InputText.Trim) Then
                            BlnLoc_SearchOK = True
                            Exit For
                        End If
                    End If

                Next

                '何か入力されていれば
                If BlnLoc_SearchOK Then

                    Dim Int_Loc_KeyNo As Integer = 0
                    Dim StrLoc_SearchValue(1) As String

                    ' Both prefixes are plain two-character strings: "10" here and "11" below.
                    ' PadLeft(2) does not change them.
                    StrLoc_SearchValue(0) = Convert.ToString(10).PadLeft(2, "0"c)
                    StrLoc_SearchValue(1) = Convert.ToString(11).PadLeft(2, "0"c)

                    '検索する情報の検索値を設定する。
                    Dim ItemWork_SearchKey_Key(1) As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
                    For Int_Loc_KeyNo = 0 To ItemWork_SearchKey_Key.Length - 1

                        ItemWork_SearchKey_Key(Int_Loc_KeyNo) = New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO

                        ' Each key gets one field entry for each field in the search definition.
                        ReDim ItemWork_SearchKey_Key(Int_Loc_KeyNo).Item(IntLoc_SearchCount - 1)

                        '検索フィールドと検索値を設定する。
                        For Int_Loc_No = 0 To IntLoc_SearchCount - 1

                            With ItemWork_SearchKey_Key(Int_Loc_KeyNo)
                                .Item(Int_Loc_No) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
                                With .Item(Int_Loc_No)
                                    .FieldName = CType(Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames(Int_Loc_No).Clone, String)
                                    ReDim .SearchData(0)
                                    ' Each field first takes its key's prefix. Key 0 starts with
                                    ' "10", and key 1 starts with "11".
                                    .SearchData(0) = StrLoc_SearchValue(Int_Loc_KeyNo)
                                    Select Case Int_Loc_KeyNo
                                        Case 0
                                            '大分類
                                            '検索するテキストボックスの値を設定する。
                                            If Cls_SearchTextBox(Int_Loc_No).SetTextBox.Visible Then
                                                ' For key 0, a visible box appends its text to the
                                                ' prefix. For example, "5" gives "105", while a
                                                ' hidden box leaves just "10".
                                                .SearchData(0) &= Cls_SearchTextBox(Int_Loc_No).SetTextBox.Text.Clone
                                            End If

                                        Case Else
                                            '中分類
                                            Select Case WrkItem_Search_GetStyles(Int_Loc_No)
                                                Case NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT, _
                                                        NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                                                    '一致以下・以下

                                                Case NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL, _
                                                        NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT, _
                                                        NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                                                    '以上・一致以上・一致のみ

                                                Case Else
                                                    '当日未処理２０２１．０１．２２ start
                                                    ''以上のみ
                                                    .SearchData(0) = (StrLoc_SearchValue(0))
                                            End Select

                                    End Select

                                End With

                            End With
                        Next
                    Next

                    Dim WrkObject(1) As Object

                    ' Both keys are converted into the data file's key form and passed together to
                    ' GetArgumentInfo as its first and second key objects.
                    WrkObject(0) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, ItemWork_SearchKey_Key(0))
                    WrkObject(1) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, ItemWork_SearchKey_Key(1))

                    Dim Cls_ArgumentInfo As New NSDDataFile.NSD_SEARCH_ARGUMENT_INFO

                    Cls_ArgumentInfo = ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, IntCls_SearchInfoNo, 0, WrkObject(0), Cls_SearchInfo, WrkObject(1), -1)

                    Dim IntLoc_ReadMaxCount As Integer = 1
                    Dim ItemWork_ReadSearchKey() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing

                    ' GetInputSearchKeyData fills ItemWork_ReadSearchKey through its ByRef
                    ' argument. IntLoc_ReadMaxCount is passed as 1.
                    Dim BlnLoc_LocVal As Boolean = ClsPub_DataFile.GetInputSearchKeyData(Cls_ArgumentInfo, WrkItem_Search_GetStyles, Cls_SearchInfo, IntCls_SearchInfoNo, ItemWork_ReadSearchKey, IntLoc_ReadMaxCount, NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False)

                    ' A True result with no array is still treated as not found.
                    If BlnLoc_LocVal AndAlso Not ItemWork_ReadSearchKey Is Nothing Then

                        Cls_SearchKey = Nothing
                        ' Only the first returned entry is kept. Cls_SearchKey then holds the
                        ' found key for later reads.
                        Cls_SearchKey = ItemWork_ReadSearchKey(0)
                        '検索見つかり
                        ReturnvalInt64 = Cls_SearchKey.Int64_RecodeNo
                    Else

                        '検索見つからない
                        NSDMsgBox("検索データが見つかりません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)

                    End If

                End If

            Catch ex As Exception
                ' Any exception in building or running the search shows this message, and the
                ' function returns 0.
                NSDMsgBox("検索処理に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Me)
            Finally

            End Try

        Catch ex As Exception

        End Try

        ' Returns the record number of the first match, or 0.
        Return ReturnvalInt64

    End Function

#End Region

End Class
