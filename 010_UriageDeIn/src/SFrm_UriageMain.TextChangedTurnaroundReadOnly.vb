' Turns text boxes on the sales form editable or read-only, and shows or hides detail entries,
' according to a kind code typed into a field. The text-change handler reads header field 3 as a
' turnaround kind. It unlocks a fixed set of header and footer boxes, then relocks a subset and
' sets how many trailing detail entries are visible for that kind. For detail-row fields it
' instead blanks dependent boxes in the same row. ChangeCtrl_Sports does similar lock and unlock
' work on every sports detail row, using the kind read from list control 3. Every unlock call is
' guarded by IsInitReadOnly, and all changes go through SetTextReadOnly so the ReadOnly flag and
' the background colour stay paired.
Imports VB = Microsoft.VisualBasic
Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region "スポーツ"
#End Region
#Region "てんかいぶんるい"
#End Region
#Region "てんかいぶんるいTextChangedに移動"
    ''' <summary>てんかいぶんるい
    ''' </summary>
    Private Sub TextBox_TextChanged_Turnaround(ByVal sender As Object, _
                                    ByVal ClsVal_TextChangedArgInfo As TextChangedArgInfo)
        ' Two independent parts run in sequence: the header block (field 3 in header style) and
        ' the detail block (any field in detail style while BlnCls_ReadDispData is False). Any
        ' exception, such as a bad cast of sender or an index outside a control list, is caught
        ' with no action. The handler then stops partway, and whatever locks or blanks were
        ' already applied stay in place.
        Try
            Dim BlnSnd_EqualFocus As Boolean
            Dim ClsSnd_Text As NSDTextBox
            ' sender must be an NSDTextBox; any other type makes the cast throw and ends the
            ' handler silently.
            ClsSnd_Text = CType(sender, NSDTextBox)
            BlnSnd_EqualFocus = ClsVal_TextChangedArgInfo.Bln_EqualFocus

            With ClsSnd_Text
                ' Table number and data style 9 select the system-table entry that IsInitReadOnly
                ' consults for every header and footer box below.
                Dim EnmSnd_Tbl As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou

                Dim IntSnd_DataStyle As Integer = 9
                Dim IntSnd_ControlIndex_Tbl As Integer = 0
                Dim IntSnd_ControlIndex_Meisai As Integer = 0
                Dim ClsSnd_NSDD_Head_Turnaround As RalmeLia.NSDD_Head_Turnaround
                Dim ClsSnd_NSDD_Footer_Turnaround As RalmeLia.NSDD_Footer_Turnaround
                Dim EnmSnd_PG_D As SFrm_UriageMain.NSD_PG_D_Turnaround_DKind
                Dim IntSnd_Loop_H As Integer
                Dim IntSnd_Loop_F As Integer

                ' Only field number 3 drives the layout switch; other field numbers skip straight
                ' to the detail-row block after End With.
                Select Case ClsVal_TextChangedArgInfo.Cls_DInfo.Cls_FieldInfo.Int_FieldNo
                    Case 3
                        If ClsVal_TextChangedArgInfo.Cls_DInfo.Cls_FieldInfo.Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header Then
                            ' The typed text is converted to an integer and used directly as the
                            ' turnaround kind. A value that matches no kind still gets the unlock
                            ' pass below but no relock and no visibility change.
                            EnmSnd_PG_D = Mdl_LowLevelFunction.ConvertInt32(.SetTextBox.Text)
                            ' Only the first header and first footer turnaround controls are
                            ' affected, whichever row or page is active.
                            ClsSnd_NSDD_Head_Turnaround = NsdD_Head_Turnaround1
                            ClsSnd_NSDD_Footer_Turnaround = NsdD_Footer_Turnaround1
#Region "再入力不可属性を全て解除"
                            ' Unlock pass: restores every candidate box to editable before the
                            ' kind-specific relock, so switching from a locking kind back to kind
                            ' 1 leaves nothing stale. Each pair maps a system-table item index
                            ' (Meisai) to a control slot (Tbl): 18→16, 19→17, 20→15, 8→18.
                            For IntSnd_Loop_H = 0 To 3
                                Select Case IntSnd_Loop_H
                                    Case 0
                                        IntSnd_ControlIndex_Meisai = 18
                                        IntSnd_ControlIndex_Tbl = 16
                                    Case 1
                                        IntSnd_ControlIndex_Meisai = 19
                                        IntSnd_ControlIndex_Tbl = 17
                                    Case 2
                                        IntSnd_ControlIndex_Meisai = 20
                                        IntSnd_ControlIndex_Tbl = 15
                                    Case 3
                                        IntSnd_ControlIndex_Meisai = 8
                                        IntSnd_ControlIndex_Tbl = 18
                                End Select
                                ' A box flagged read-only in the system table is skipped here and
                                ' in every relock below, so it keeps whatever state it was
                                ' initialised with.
                                If IsInitReadOnly(EnmSnd_Tbl, IntSnd_DataStyle, IntSnd_ControlIndex_Meisai) = False Then
                                    SetTextReadOnly(ClsSnd_NSDD_Head_Turnaround.Ctrl_Txt(IntSnd_ControlIndex_Tbl), False)
                                End If
                            Next
                            ' Footer pairs for the unlock pass, system-table item → control slot:
                            ' 25→34, 26→35, 27→36, 28→33, 29→37.
                            For IntSnd_Loop_F = 0 To 4
                                Select Case IntSnd_Loop_F
                                    Case 0
                                        IntSnd_ControlIndex_Meisai = 25
                                        IntSnd_ControlIndex_Tbl = 34
                                    Case 1
                                        IntSnd_ControlIndex_Meisai = 26
                                        IntSnd_ControlIndex_Tbl = 35
                                    Case 2
                                        IntSnd_ControlIndex_Meisai = 27
                                        IntSnd_ControlIndex_Tbl = 36
                                    Case 3
                                        IntSnd_ControlIndex_Meisai = 28
                                        IntSnd_ControlIndex_Tbl = 33
                                    Case 4
                                        IntSnd_ControlIndex_Meisai = 29
                                        IntSnd_ControlIndex_Tbl = 37
                                End Select
                                If IsInitReadOnly(EnmSnd_Tbl, IntSnd_DataStyle, IntSnd_ControlIndex_Meisai) = False Then
                                    SetTextReadOnly(ClsSnd_NSDD_Footer_Turnaround.Ctrl_Txt(IntSnd_ControlIndex_Tbl), False)
                                End If
                            Next
#End Region
                            ' The relock step runs after the unlock pass, so each kind's final
                            ' state is "all candidates editable except the ones locked here".
                            Select Case EnmSnd_PG_D
#Region "てんかいぶんるい1 / てんかいぶんるい2 / てんかいぶんるい3 / てんかいぶんるい4"
                                ' Kinds 1 to 4 leave every candidate box editable; they differ
                                ' only in the visibility step further down.
                                Case SFrm_UriageMain.NSD_PG_D_Turnaround_DKind.D_Turnaround_1, SFrm_UriageMain.NSD_PG_D_Turnaround_DKind.D_Turnaround_2, _
                                     SFrm_UriageMain.NSD_PG_D_Turnaround_DKind.D_Turnaround_3, SFrm_UriageMain.NSD_PG_D_Turnaround_DKind.D_Turnaround_4
                                    'Do Nothing
#End Region
#Region "てんかいぶんるいたいぷ"
                                ' Locks all four header pairs and all five footer pairs, the same
                                ' sets the unlock pass opened.
                                Case SFrm_UriageMain.NSD_PG_D_Turnaround_DKind.D_Turnaround_Type
                                    For IntSnd_Loop_H = 0 To 3
                                        Select Case IntSnd_Loop_H
                                            Case 0
                                                IntSnd_ControlIndex_Meisai = 18
                                                IntSnd_ControlIndex_Tbl = 16
                                            Case 1
                                                IntSnd_ControlIndex_Meisai = 19
                                                IntSnd_ControlIndex_Tbl = 17
                                            Case 2
                                                IntSnd_ControlIndex_Meisai = 20
                                                IntSnd_ControlIndex_Tbl = 15
                                            Case 3
                                                IntSnd_ControlIndex_Meisai = 8
                                                IntSnd_ControlIndex_Tbl = 18
                                        End Select
                                        If IsInitReadOnly(EnmSnd_Tbl, IntSnd_DataStyle, IntSnd_ControlIndex_Meisai) = False Then
                                            SetTextReadOnly(ClsSnd_NSDD_Head_Turnaround.Ctrl_Txt(IntSnd_ControlIndex_Tbl), True)
                                        End If
                                    Next
                                    For IntSnd_Loop_F = 0 To 4
                                        Select Case IntSnd_Loop_F
                                            Case 0
                                                IntSnd_ControlIndex_Meisai = 25
                                                IntSnd_ControlIndex_Tbl = 34
                                            Case 1
                                                IntSnd_ControlIndex_Meisai = 26
                                                IntSnd_ControlIndex_Tbl = 35
                                            Case 2
                                                IntSnd_ControlIndex_Meisai = 27
                                                IntSnd_ControlIndex_Tbl = 36
                                            Case 3
                                                IntSnd_ControlIndex_Meisai = 28
                                                IntSnd_ControlIndex_Tbl = 33
                                            Case 4
                                                IntSnd_ControlIndex_Meisai = 29
                                                IntSnd_ControlIndex_Tbl = 37
                                        End Select
                                        If IsInitReadOnly(EnmSnd_Tbl, IntSnd_DataStyle, IntSnd_ControlIndex_Meisai) = False Then
                                            SetTextReadOnly(ClsSnd_NSDD_Footer_Turnaround.Ctrl_Txt(IntSnd_ControlIndex_Tbl), True)
                                        End If
                                    Next
#End Region
#Region "てんかいぶんるいたいぷ1"
                                ' Locks only the first three header pairs (18→16, 19→17, 20→15)
                                ' and the single footer pair 29→37. Header slot 18 and footer
                                ' slots 34, 35, 36 and 33 stay editable.
                                Case SFrm_UriageMain.NSD_PG_D_Turnaround_DKind.D_Turnaround_Type_1
                                    For IntSnd_Loop_H = 0 To 2
                                        Select Case IntSnd_Loop_H
                                            Case 0
                                                IntSnd_ControlIndex_Meisai = 18
                                                IntSnd_ControlIndex_Tbl = 16
                                            Case 1
                                                IntSnd_ControlIndex_Meisai = 19
                                                IntSnd_ControlIndex_Tbl = 17
                                            Case 2
                                                IntSnd_ControlIndex_Meisai = 20
                                                IntSnd_ControlIndex_Tbl = 15
                                        End Select
                                        If IsInitReadOnly(EnmSnd_Tbl, IntSnd_DataStyle, IntSnd_ControlIndex_Meisai) = False Then
                                            SetTextReadOnly(ClsSnd_NSDD_Head_Turnaround.Ctrl_Txt(IntSnd_ControlIndex_Tbl), True)
                                        End If
                                    Next
                                    For IntSnd_Loop_F = 0 To 0
                                        Select Case IntSnd_Loop_F
                                            Case 0
                                                IntSnd_ControlIndex_Meisai = 29
                                                IntSnd_ControlIndex_Tbl = 37
                                        End Select
                                        If IsInitReadOnly(EnmSnd_Tbl, IntSnd_DataStyle, IntSnd_ControlIndex_Meisai) = False Then
                                            SetTextReadOnly(ClsSnd_NSDD_Footer_Turnaround.Ctrl_Txt(IntSnd_ControlIndex_Tbl), True)
                                        End If
                                    Next
#End Region
                                ' Same lock set as D_Turnaround_Type: all four header pairs and
                                ' all five footer pairs.
                                Case SFrm_UriageMain.NSD_PG_D_Turnaround_DKind.D_Turnaround_Tegaki
                                    For IntSnd_Loop_H = 0 To 3
                                        Select Case IntSnd_Loop_H
                                            Case 0
                                                IntSnd_ControlIndex_Meisai = 18
                                                IntSnd_ControlIndex_Tbl = 16
                                            Case 1
                                                IntSnd_ControlIndex_Meisai = 19
                                                IntSnd_ControlIndex_Tbl = 17
                                            Case 2
                                                IntSnd_ControlIndex_Meisai = 20
                                                IntSnd_ControlIndex_Tbl = 15
                                            Case 3
                                                IntSnd_ControlIndex_Meisai = 8
                                                IntSnd_ControlIndex_Tbl = 18
                                        End Select
                                        If IsInitReadOnly(EnmSnd_Tbl, IntSnd_DataStyle, IntSnd_ControlIndex_Meisai) = False Then
                                            SetTextReadOnly(ClsSnd_NSDD_Head_Turnaround.Ctrl_Txt(IntSnd_ControlIndex_Tbl), True)
                                        End If
                                    Next
                                    For IntSnd_Loop_F = 0 To 4
                                        Select Case IntSnd_Loop_F
                                            Case 0
                                                IntSnd_ControlIndex_Meisai = 25
                                                IntSnd_ControlIndex_Tbl = 34
                                            Case 1
                                                IntSnd_ControlIndex_Meisai = 26
                                                IntSnd_ControlIndex_Tbl = 35
                                            Case 2
                                                IntSnd_ControlIndex_Meisai = 27
                                                IntSnd_ControlIndex_Tbl = 36
                                            Case 3
                                                IntSnd_ControlIndex_Meisai = 28
                                                IntSnd_ControlIndex_Tbl = 33
                                            Case 4
                                                IntSnd_ControlIndex_Meisai = 29
                                                IntSnd_ControlIndex_Tbl = 37
                                        End Select
                                        If IsInitReadOnly(EnmSnd_Tbl, IntSnd_DataStyle, IntSnd_ControlIndex_Meisai) = False Then
                                            SetTextReadOnly(ClsSnd_NSDD_Footer_Turnaround.Ctrl_Txt(IntSnd_ControlIndex_Tbl), True)
                                        End If
                                    Next
                                ' Same lock set as D_Turnaround_Type_1: three header pairs plus
                                ' footer pair 29→37.
                                Case SFrm_UriageMain.NSD_PG_D_Turnaround_DKind.D_Turnaround_Tegaki_1
                                    For IntSnd_Loop_H = 0 To 2
                                        Select Case IntSnd_Loop_H
                                            Case 0
                                                IntSnd_ControlIndex_Meisai = 18
                                                IntSnd_ControlIndex_Tbl = 16
                                            Case 1
                                                IntSnd_ControlIndex_Meisai = 19
                                                IntSnd_ControlIndex_Tbl = 17
                                            Case 2
                                                IntSnd_ControlIndex_Meisai = 20
                                                IntSnd_ControlIndex_Tbl = 15
                                        End Select
                                        If IsInitReadOnly(EnmSnd_Tbl, IntSnd_DataStyle, IntSnd_ControlIndex_Meisai) = False Then
                                            SetTextReadOnly(ClsSnd_NSDD_Head_Turnaround.Ctrl_Txt(IntSnd_ControlIndex_Tbl), True)
                                        End If
                                    Next
                                    For IntSnd_Loop_F = 0 To 0
                                        Select Case IntSnd_Loop_F
                                            Case 0
                                                IntSnd_ControlIndex_Meisai = 29
                                                IntSnd_ControlIndex_Tbl = 37
                                        End Select
                                        If IsInitReadOnly(EnmSnd_Tbl, IntSnd_DataStyle, IntSnd_ControlIndex_Meisai) = False Then
                                            SetTextReadOnly(ClsSnd_NSDD_Footer_Turnaround.Ctrl_Txt(IntSnd_ControlIndex_Tbl), True)
                                        End If
                                    Next
                            End Select
                            ' Visibility of Cls_InputMeisai_Turnaround entries from index 6 upward
                            ' depends on the kind; entries 0 to 5 are never touched here. Kinds
                            ' outside this list change nothing.
                            Select Case EnmSnd_PG_D
                                Case SFrm_UriageMain.NSD_PG_D_Turnaround_DKind.D_Turnaround_1, _
                                    SFrm_UriageMain.NSD_PG_D_Turnaround_DKind.D_Turnaround_Type, _
                                    SFrm_UriageMain.NSD_PG_D_Turnaround_DKind.D_Turnaround_Type_1, _
                                    SFrm_UriageMain.NSD_PG_D_Turnaround_DKind.D_Turnaround_Tegaki, _
                                    SFrm_UriageMain.NSD_PG_D_Turnaround_DKind.D_Turnaround_Tegaki_1

                                    ' Kind 1 and every locking kind hide and disable all entries
                                    ' from 6 to the last one.
                                    For IntSnd_Loop_H = 6 To UBound(Cls_InputMeisai_Turnaround)
                                        CType(Cls_InputMeisai_Turnaround(IntSnd_Loop_H), Control).Enabled = False
                                        CType(Cls_InputMeisai_Turnaround(IntSnd_Loop_H), Control).Visible = False
                                    Next
                                ' Kind 2 shows entries 6 to 8 and hides the rest. For example,
                                ' with UBound 11, entries 6, 7 and 8 become visible and 9, 10 and
                                ' 11 are hidden.
                                Case SFrm_UriageMain.NSD_PG_D_Turnaround_DKind.D_Turnaround_2
                                    For IntSnd_Loop_H = 6 To 8
                                        CType(Cls_InputMeisai_Turnaround(IntSnd_Loop_H), Control).Enabled = True
                                        CType(Cls_InputMeisai_Turnaround(IntSnd_Loop_H), Control).Visible = True
                                    Next
                                    For IntSnd_Loop_H = 9 To UBound(Cls_InputMeisai_Turnaround)
                                        CType(Cls_InputMeisai_Turnaround(IntSnd_Loop_H), Control).Enabled = False
                                        CType(Cls_InputMeisai_Turnaround(IntSnd_Loop_H), Control).Visible = False
                                    Next
                                ' Kind 3 shows one entry more than kind 2 (6 to 9) and hides from
                                ' 10 up.
                                Case SFrm_UriageMain.NSD_PG_D_Turnaround_DKind.D_Turnaround_3
                                    For IntSnd_Loop_H = 6 To 9
                                        CType(Cls_InputMeisai_Turnaround(IntSnd_Loop_H), Control).Enabled = True
                                        CType(Cls_InputMeisai_Turnaround(IntSnd_Loop_H), Control).Visible = True
                                    Next
                                    For IntSnd_Loop_H = 10 To UBound(Cls_InputMeisai_Turnaround)
                                        CType(Cls_InputMeisai_Turnaround(IntSnd_Loop_H), Control).Enabled = False
                                        CType(Cls_InputMeisai_Turnaround(IntSnd_Loop_H), Control).Visible = False
                                    Next
                                ' Kind 4 shows and enables every entry from 6 to the end.
                                Case SFrm_UriageMain.NSD_PG_D_Turnaround_DKind.D_Turnaround_4
                                    For IntSnd_Loop_H = 6 To UBound(Cls_InputMeisai_Turnaround)
                                        CType(Cls_InputMeisai_Turnaround(IntSnd_Loop_H), Control).Enabled = True
                                        CType(Cls_InputMeisai_Turnaround(IntSnd_Loop_H), Control).Visible = True
                                    Next
                            End Select
                        End If
                End Select
            End With


            ' Runs for detail-style fields of any field number, including after the header block
            ' above has done nothing. It is skipped entirely while BlnCls_ReadDispData is True.
            If ClsVal_TextChangedArgInfo.Cls_DInfo.Cls_FieldInfo.Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai AndAlso _
               BlnCls_ReadDispData = False Then

                Dim IntSnd_LoopCount As Integer = VB.UBound(Cls_NowDenpyouKind.Int_MeisaiTextIndexList, 2)
                ' Int_GyouNo is treated as 1-based: row 1 reads StartTextIndex(0). The result is
                ' the base index of that row's boxes in Cls_TextBoxList, and all offsets below
                ' (+2, +11 … +20) are added to it.
                Dim IntSnd_Gyou As Integer = Cls_NowDenpyouKind.Cls_MeisaiInfo.StartTextIndex(ClsVal_TextChangedArgInfo.Cls_DInfo.Int_GyouNo - 1)
                Dim IntSnd_ControlIndex As Integer
                Dim ClsSnd_TextBox As NSDTextBox

                IntSnd_ControlIndex = IntSnd_Gyou + 2

                ClsSnd_TextBox = CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox)
                Dim ClsSnd_KeyField As NSDSystemTable.NSDTbl_GoodsCommonInfo = Nothing
                ' The row's box at offset 2 is passed to GetGoodsTankaInfo together with a
                ' key-field holder that starts as Nothing.
                GetGoodsTankaInfo(ClsSnd_TextBox, ClsSnd_KeyField)

                Dim BlnSnd_SaisyuZengo_Suu As Boolean = False
                Dim BlnSnd_SaisyuZengo_Tanka As Boolean = False
                Dim BlnSnd_TotalZengo_Suu As Boolean = False
                Dim BlnSnd_TotalZengo_Tanka As Boolean = False

                ' Emptiness pass: each empty source box sets the two flags that depend on it.
                ' Empty +12 sets both Suu flags, empty +11 both Tanka flags, empty +15 both
                ' SaisyuZengo flags, and empty +18 both TotalZengo flags.
                IntSnd_ControlIndex = IntSnd_Gyou + 12
                If String.IsNullOrEmpty(CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox).SetTextBox.Text) = True Then
                    BlnSnd_SaisyuZengo_Suu = True
                    BlnSnd_TotalZengo_Suu = True
                End If
                IntSnd_ControlIndex = IntSnd_Gyou + 11
                If String.IsNullOrEmpty(CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox).SetTextBox.Text) = True Then
                    BlnSnd_SaisyuZengo_Tanka = True
                    BlnSnd_TotalZengo_Tanka = True
                End If
                IntSnd_ControlIndex = IntSnd_Gyou + 15
                If String.IsNullOrEmpty(CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox).SetTextBox.Text) = True Then
                    BlnSnd_SaisyuZengo_Suu = True
                    BlnSnd_SaisyuZengo_Tanka = True
                End If
                IntSnd_ControlIndex = IntSnd_Gyou + 18
                If String.IsNullOrEmpty(CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox).SetTextBox.Text) = True Then
                    BlnSnd_TotalZengo_Suu = True
                    BlnSnd_TotalZengo_Tanka = True
                End If


                ' Sender pass: when the edited box is itself one of the sources or targets, flags
                ' for boxes that should survive this edit are cleared. Editing +12 keeps both
                ' Tanka targets, editing +11 keeps both Suu targets, editing +15 keeps the
                ' TotalZengo pair, and editing +18 keeps the SaisyuZengo pair.
                IntSnd_ControlIndex = IntSnd_Gyou + 12
                If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox)) = True Then
                    BlnSnd_SaisyuZengo_Tanka = False
                    BlnSnd_TotalZengo_Tanka = False
                End If

                IntSnd_ControlIndex = IntSnd_Gyou + 11
                If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox)) = True Then
                    BlnSnd_SaisyuZengo_Suu = False
                    BlnSnd_TotalZengo_Suu = False
                End If

                IntSnd_ControlIndex = IntSnd_Gyou + 15
                If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox)) = True Then
                    BlnSnd_TotalZengo_Suu = False
                    BlnSnd_TotalZengo_Tanka = False
                End If

                IntSnd_ControlIndex = IntSnd_Gyou + 18
                If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox)) = True Then
                    BlnSnd_SaisyuZengo_Suu = False
                    BlnSnd_SaisyuZengo_Tanka = False
                End If

                ' Editing target +16 clears every flag except SaisyuZengo_Suu. That flag's own
                ' target is the sender, and the sender is never blanked, so editing +16 clears
                ' nothing.
                IntSnd_ControlIndex = IntSnd_Gyou + 16
                If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox)) = True Then
                    BlnSnd_SaisyuZengo_Tanka = False
                    BlnSnd_TotalZengo_Tanka = False
                    BlnSnd_TotalZengo_Suu = False
                End If

                ' Editing target +17 leaves only SaisyuZengo_Tanka, whose target is the sender, so
                ' nothing is blanked.
                IntSnd_ControlIndex = IntSnd_Gyou + 17
                If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox)) = True Then
                    BlnSnd_SaisyuZengo_Suu = False
                    BlnSnd_TotalZengo_Tanka = False
                    BlnSnd_TotalZengo_Suu = False
                End If

                ' Editing target +19 leaves only TotalZengo_Suu, whose target is the sender, so
                ' nothing is blanked.
                IntSnd_ControlIndex = IntSnd_Gyou + 19
                If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox)) = True Then
                    BlnSnd_SaisyuZengo_Suu = False
                    BlnSnd_SaisyuZengo_Tanka = False
                    BlnSnd_TotalZengo_Tanka = False
                End If

                ' Editing target +20 leaves only TotalZengo_Tanka, whose target is the sender, so
                ' nothing is blanked.
                IntSnd_ControlIndex = IntSnd_Gyou + 20
                If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox)) = True Then
                    BlnSnd_SaisyuZengo_Suu = False
                    BlnSnd_SaisyuZengo_Tanka = False
                    BlnSnd_TotalZengo_Suu = False
                End If


#Region "ユーザコントロールに項目追加"
                '   数量、金額　の処理
                If BlnSnd_SaisyuZengo_Suu = True Then
                    ' Each surviving flag blanks one target: SaisyuZengo_Suu → +16,
                    ' SaisyuZengo_Tanka → +17, TotalZengo_Suu → +19, TotalZengo_Tanka → +20.
                    ' Worked case: the sender is +15 holding "5", +12 is empty, and +11 and +18
                    ' are filled. +12 sets both Suu flags, then the sender clears the TotalZengo
                    ' pair, so only +16 is emptied.
                    IntSnd_ControlIndex = IntSnd_Gyou + 16
                    ' The sender test keeps the box being typed into from being wiped by its own
                    ' change.
                    If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox)) = False Then
                        CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox).SetTextBox.Text = ""
                    End If
                End If
                If BlnSnd_SaisyuZengo_Tanka = True Then
                    IntSnd_ControlIndex = IntSnd_Gyou + 17
                    If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox)) = False Then
                        CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox).SetTextBox.Text = ""
                    End If
                End If
                If BlnSnd_TotalZengo_Suu = True Then
                    IntSnd_ControlIndex = IntSnd_Gyou + 19
                    If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox)) = False Then
                        CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox).SetTextBox.Text = ""
                    End If
                End If
                If BlnSnd_TotalZengo_Tanka = True Then
                    IntSnd_ControlIndex = IntSnd_Gyou + 20
                    If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox)) = False Then
                        CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex), NSDTextBox).SetTextBox.Text = ""
                    End If
                End If
#End Region

            End If
        Catch ex As Exception

        Finally

        End Try
    End Sub
#End Region
#Region "スポーツ コントロールの再入力不可を設定"
    ''' <summary>
    ''' dPageName:スポーツ
    ''' </summary>
    Private Sub ChangeCtrl_Sports()
        ' Reads the sports kind from the current list's control 3 and sets column locks on every
        ' row of Cls_InputMeisai_Sports. The system table is consulted with the detail table and
        ' data style 8. Kinds other than D_Sports1 and D_Sports2 change nothing, and any exception
        ' ends the routine without action.
        Try
            Dim EnmSnd_Tbl As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Dim IntSnd_DataStyle As Integer = 8
            Dim IntSnd_ControlIndex_Tbl As Integer = 0
            Dim IntSnd_ControlIndex_Meisai As Integer = 0
            Dim IntSnd_Loop_M__S As Integer
            Dim IntSnd_Loop_M As Integer
            Dim EnmSnd_PG_D As SFrm_UriageMain.NSD_PG_D_Sports_DKind

            IntSnd_ControlIndex_Tbl = 3
            ' The kind comes from the text of the box at index 3 in Cls_TextBoxList, converted to
            ' an integer.
            EnmSnd_PG_D = Mdl_LowLevelFunction.ConvertInt32(CType(Cls_NowDenpyouKind.Cls_TextBoxList(IntSnd_ControlIndex_Tbl), NSDTextBox).SetTextBox.Text)

            Select Case EnmSnd_PG_D
#Region "スポーツ1"
                ' Kind 1 makes column 6 editable, if allowed, and locks columns 7 to 13 on every
                ' row.
                Case SFrm_UriageMain.NSD_PG_D_Sports_DKind.D_Sports1
                    IntSnd_ControlIndex_Tbl = 14
                    ' Column 6 is unlocked only when system-table item 14 is not marked read-only;
                    ' otherwise column 6 keeps its current state.
                    If IsInitReadOnly(EnmSnd_Tbl, IntSnd_DataStyle, IntSnd_ControlIndex_Tbl) = False Then
                        IntSnd_ControlIndex_Tbl = 6
                        For IntSnd_Loop_M = 0 To UBound(Cls_InputMeisai_Sports)
                            SetTextReadOnly(Cls_InputMeisai_Sports(IntSnd_Loop_M).Ctrl_Txt(IntSnd_ControlIndex_Tbl), False)
                        Next
                    End If
                    ' The seven locks are applied without any IsInitReadOnly check, so these
                    ' columns become read-only regardless of the system-table flags.
                    For IntSnd_Loop_M__S = 0 To 6
                        Select Case IntSnd_Loop_M__S
                            Case 0
                                IntSnd_ControlIndex_Tbl = 7
                            Case 1
                                IntSnd_ControlIndex_Tbl = 9
                            Case 2
                                IntSnd_ControlIndex_Tbl = 11
                            Case 3
                                IntSnd_ControlIndex_Tbl = 13
                            Case 4
                                IntSnd_ControlIndex_Tbl = 8
                            Case 5
                                IntSnd_ControlIndex_Tbl = 10
                            Case 6
                                IntSnd_ControlIndex_Tbl = 12
                        End Select
                        For IntSnd_Loop_M = 0 To UBound(Cls_InputMeisai_Sports)
                            SetTextReadOnly(Cls_InputMeisai_Sports(IntSnd_Loop_M).Ctrl_Txt(IntSnd_ControlIndex_Tbl), True)
                        Next
                    Next
#End Region
#Region "スポーツ2"
                ' Kind 2 is the mirror of kind 1: column 6 is locked unconditionally on every row,
                ' and columns 7 to 13 are unlocked where permitted.
                Case SFrm_UriageMain.NSD_PG_D_Sports_DKind.D_Sports2
                    IntSnd_ControlIndex_Tbl = 6
                    For IntSnd_Loop_M = 0 To UBound(Cls_InputMeisai_Sports)
                        SetTextReadOnly(Cls_InputMeisai_Sports(IntSnd_Loop_M).Ctrl_Txt(IntSnd_ControlIndex_Tbl), True)
                    Next
                    ' Each column c is checked against system-table item c − 1: for example,
                    ' column 9 is unlocked only if item 8 is not marked read-only.
                    For IntSnd_Loop_M__S = 0 To 6
                        Select Case IntSnd_Loop_M__S
                            Case 0
                                IntSnd_ControlIndex_Tbl = 7
                                IntSnd_ControlIndex_Meisai = 6
                            Case 1
                                IntSnd_ControlIndex_Tbl = 9
                                IntSnd_ControlIndex_Meisai = 8
                            Case 2
                                IntSnd_ControlIndex_Tbl = 11
                                IntSnd_ControlIndex_Meisai = 10
                            Case 3
                                IntSnd_ControlIndex_Tbl = 13
                                IntSnd_ControlIndex_Meisai = 12
                            Case 4
                                IntSnd_ControlIndex_Tbl = 8
                                IntSnd_ControlIndex_Meisai = 7
                            Case 5
                                IntSnd_ControlIndex_Tbl = 10
                                IntSnd_ControlIndex_Meisai = 9
                            Case 6
                                IntSnd_ControlIndex_Tbl = 12
                                IntSnd_ControlIndex_Meisai = 11
                        End Select
                        If IsInitReadOnly(EnmSnd_Tbl, IntSnd_DataStyle, IntSnd_ControlIndex_Meisai) = False Then
                            For IntSnd_Loop_M = 0 To UBound(Cls_InputMeisai_Sports)
                                SetTextReadOnly(Cls_InputMeisai_Sports(IntSnd_Loop_M).Ctrl_Txt(IntSnd_ControlIndex_Tbl), False)
                            Next
                        End If
                    Next
#End Region
            End Select
        Catch ex As Exception

        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Returns the Txt_ReadOnly flag of one system-table item for the given table and data style.
    ''' Any failure, such as a missing entry or an index beyond Items, yields False. Callers then
    ''' treat that box as freely lockable and unlockable.
    ''' </summary>
    Private Function IsInitReadOnly(ByVal IntVal_TableNo As NSDSystemTable.TableNo, ByVal IntVal_DataStyle As Integer, ByVal IntVal_Index As Integer) As Boolean
        Dim BlnSnd_ReadOnly As Boolean = False
        Try
            BlnSnd_ReadOnly = Mdl_Common.ClsPub_SystemTableWrite(IntVal_TableNo, IntVal_DataStyle).Items(IntVal_Index).Txt_ReadOnly
        Catch ex As Exception

        End Try
        Return BlnSnd_ReadOnly
    End Function

    ''' <summary>
    ''' Sets the box's ReadOnly flag together with its background colour: light grey for read-only,
    ''' white for editable. Callers therefore never need to set the colour themselves. Any exception
    ''' is caught with no action.
    ''' </summary>
    Private Sub SetTextReadOnly(ByRef ClsRef_Text As System.Windows.Forms.TextBox, ByVal BlnVal_ReadOnly As Boolean)
        Try
            With ClsRef_Text
                .ReadOnly = BlnVal_ReadOnly
                If BlnVal_ReadOnly = True Then
                    ' RGB packs the three components into an OLE colour value (241 + 241·256 +
                    ' 241·65536 = 15856113), which FromOle converts back to a Color. Because all
                    ' three components are equal, byte order does not affect the result.
                    .BackColor = System.Drawing.ColorTranslator.FromOle(RGB(241, 241, 241))
                Else
                    .BackColor = System.Drawing.Color.White
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

#Region "TextBox_LostFocus 追加"

    ''' <summary>
    ''' Lost-focus handler: it does nothing while BlnCls_Form1_FormClosing is True. Otherwise it
    ''' updates key enablement for the sender when Cls_KeyInfo exists, then delegates to
    ''' TextBox_LostFocus_Sub. Any exception is caught with no action.
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            ' Checked first, so neither the key update nor the sub-handler runs once the form is
            ' closing.
            If BlnCls_Form1_FormClosing = True Then
                Exit Sub
            End If

            ' Cls_KeyInfo may be Nothing; in that case the key update is skipped but
            ' TextBox_LostFocus_Sub still runs.
            If Not Cls_KeyInfo Is Nothing Then
                Cls_KeyInfo.SetKeyEnabled(sender, True, False)
            End If

            Call TextBox_LostFocus_Sub(sender)


        Catch ex As Exception

        End Try
    End Sub
#End Region



End Class
