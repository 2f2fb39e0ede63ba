' Handles keyboard navigation, starting and stopping searches, help-list lookups and focus
' highlighting for the main form's controls. The output button either starts a search through
' GetSearchDataList or, while one is running, only sets BlnCls_SearchStopCheck. The help-list
' button handler opens a picker dialog, reads the chosen record and writes selected field values
' into the text box named in the button's Tag. Key handlers move focus between combos and the
' first usable search text box. Every handler swallows exceptions in an empty Catch, so a failure
' leaves the form as it was without any message.
Partial Public Class SFrm_Main
    Inherits System.Windows.Forms.Form

#Region "IME制御処理"
    ''' <summary>
    ''' Marking Up, Down and Right as input keys makes them reach KeyDown below instead of being
    ''' consumed by the radio button's default arrow-key navigation; Left is not marked and keeps
    ''' normal handling.
    ''' </summary>
    Private Sub RB_Ornament02_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles RB_Ornament02.PreviewKeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Up
                    e.IsInputKey = True

                Case Keys.Down
                    e.IsInputKey = True

                Case Keys.Right
                    e.IsInputKey = True

                Case Else

            End Select

        Catch ex As Exception
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Up moves back to the pattern combo and Shift+Enter moves back to the output style combo;
    ''' Down and plain Enter do nothing here.
    ''' </summary>
    Private Sub RB_Ornament02_KeyDown(sender As Object, e As KeyEventArgs) Handles RB_Ornament02.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Up
                    Cmb_Pattern.Focus()

                Case Keys.Down

                Case Keys.Enter
                    If e.Shift = True Then
                        Cmb_OutStyle.Focus()
                    End If

                Case Else

            End Select
        Catch ex As Exception
        Finally

        End Try

    End Sub



#End Region

    ''' <summary>
    ''' One button serves both actions: with no search running it starts one, passing whether
    ''' RB_SelectOut01 is checked; during a search it only raises the stop flag.
    ''' </summary>
    Private Sub Btn_Out_Click_Sub()
        Try
            If BlnCls_Searching = False Then
                Call GetSearchDataList(RB_SelectOut01.Checked)
            Else
                BlnCls_SearchStopCheck = True
            End If

        Catch ex As Exception
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' The tool menu is touched only when visible, so a hidden tool menu keeps whatever Enabled
    ''' state it already had.
    ''' </summary>
    Private Sub SetEnabled_SearchCtrl(BlnVal_Enabled As Boolean)
        Try
            TSMI_File.Enabled = BlnVal_Enabled
            TSMI_Visible.Enabled = BlnVal_Enabled
            If TSMI_Tool.Visible = True Then
                TSMI_Tool.Enabled = BlnVal_Enabled
            End If
            TSMI_HELP.Enabled = BlnVal_Enabled
            Lbl_TableName.Enabled = BlnVal_Enabled
            Cmb_Table.Enabled = BlnVal_Enabled
            GB_SelectOut.Enabled = BlnVal_Enabled
            GB_Pattern.Enabled = BlnVal_Enabled
            GB_OutStyle.Enabled = BlnVal_Enabled
        Catch ex As Exception
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Has no Handles clause, so it runs only for buttons attached to it with AddHandler; the Tag
    ''' carries the table number, the field spec and the target text box.
    ''' </summary>
    Private Sub Btn_HelpList_Click(sender As Object, e As EventArgs)
        Try
            If CType(sender, Button).Tag Is Nothing = True Then
                Exit Sub
            End If
            Dim Cls_FileInfo As NSDDataFile.NSD_DataFileInfo = Nothing
            Dim Int_TableNo As Integer
            Dim Cls_PG_HelpListButtonInfo As NSD_PG_HelpListButtonInfo = CType(CType(sender, Button).Tag, NSD_PG_HelpListButtonInfo)
            Int_TableNo = Cls_PG_HelpListButtonInfo.Int_TableNo
            'ヘルプリスト対象の台帳のファイル情報を取得
            Cls_FileInfo = ClsPub_DataFile.GetFileInfo(Int_TableNo)
            Using Frm_HelpList As New SFrm_HelpList
                With Frm_HelpList
                    'ヘルプリスト表示のタイトルセット

                    .Title = ClsPub_Table.TableName.GetTableName(Int_TableNo).Replace("台帳", "") & "一覧"
                    '表示対象台帳のファイル情報
                    .FileInfo = Cls_FileInfo
                    'ヘルプリスト用の検索設定№
                    .SearchInfoNo = 0
                    ' Single selection means SearchKeyList(0) is the only record chosen in the
                    ' dialog.
                    .UseKind = False
                    .MultiSelect = False
                    If .ShowDialog = System.Windows.Forms.DialogResult.OK Then

                        Dim ByteArr_Data As Object = Nothing
                        Dim Int_DataSize As Integer = 0
                        ' The raw record is read by its record number; if the read fails, the
                        ' target text box is left unchanged.
                        If ClsPub_DataFile.Read_DataFile(ByteArr_Data, Int_DataSize, Cls_FileInfo.FileNo,
                                .SearchKeyList(0).Int64_RecodeNo, Nothing) = True Then
                            Dim Arr_FromReturnFields() As String = Nothing
                            ' Str_ReturnFieldNo takes priority over Str_FieldNo. "+" separates
                            ' parts that are concatenated, and "O" separates alternatives tried in
                            ' order until one returns a value; for "3O5+7" the result is field 3
                            ' (or field 5 if field 3 gives Nothing) followed by field 7.
                            If String.IsNullOrEmpty(Cls_PG_HelpListButtonInfo.Str_ReturnFieldNo) = False Then
                                Arr_FromReturnFields = Cls_PG_HelpListButtonInfo.Str_ReturnFieldNo.Split("+")
                            Else
                                Arr_FromReturnFields = Cls_PG_HelpListButtonInfo.Str_FieldNo.Split("+")
                            End If
                            Dim Obj_CopyStr As Object = Nothing
                            For Int_Recode_Cnst = 0 To Arr_FromReturnFields.Length - 1
                                Dim Arr_ReturnField() As String = Arr_FromReturnFields(Int_Recode_Cnst).Split("O")

                                Dim Obj_ReturnStr As Object = Nothing
                                For Int_Cnst = 0 To Arr_ReturnField.Length - 1
                                    Dim NOStInfoArr = ClsPub_Table.GetSearchInfoNameItem(Cls_PG_HelpListButtonInfo.Int_TableNo, 0)
                                    Dim Str_FromFieldName As String = Nothing

                                    ' A numeric token is an index into the name items of search
                                    ' setting 0 and is mapped to its InsideName; any other token
                                    ' is used directly as a field name.
                                    If IsNumeric(Arr_ReturnField(Int_Cnst)) = True Then
                                        Str_FromFieldName = NOStInfoArr(CInt(Arr_ReturnField(Int_Cnst))).InsideName
                                    Else
                                        Str_FromFieldName = Arr_ReturnField(Int_Cnst)
                                    End If

                                    Obj_ReturnStr = ClsPub_DataFile.GetOneFieldValue(ByteArr_Data,
                                                                               Str_FromFieldName, NSDDataFile.NSD_DATAFILE_DATEFIELD_GET_VALUE_STYLE.STYLE_AUTO)

                                    If Obj_ReturnStr Is Nothing = False Then Exit For
                                Next
                                ' Concatenating Nothing adds an empty string, so a part whose
                                ' alternatives all return Nothing contributes nothing to the text.
                                Obj_CopyStr = Obj_CopyStr & Obj_ReturnStr
                            Next
                            Cls_PG_HelpListButtonInfo.Cls_TextBox.Text = CStr(Obj_CopyStr)
                        End If
                    End If
                End With
            End Using
        Catch ex As Exception
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' When the text box's dialog holds a month calendar in its Tag, the old dialog is disposed and
    ''' replaced by a fresh calendar dialog. The new Tag is set to that dialog's Month_Calender, so
    ''' this check still recognises it on the next call.
    ''' </summary>
    Private Sub SubFormClose(sender As Object)
        Try
            If CType(sender, NSDTextBox).SetDialogForm Is Nothing = False Then
                If CType(sender, NSDTextBox).SetDialogForm.Tag Is Nothing = False Then
                    If TypeOf CType(sender, NSDTextBox).SetDialogForm.Tag Is SyneLin.NSDCalendar.NSDMonthCalendar Then
                        Dispose_SubForm(CType(sender, NSDTextBox))
                        CType(sender, NSDTextBox).SetDialogForm = New SyneLin.Dialog_Calender
                        CType(sender, NSDTextBox).SetDialogForm.Tag = CType(CType(sender, NSDTextBox).SetDialogForm, SyneLin.Dialog_Calender).Month_Calender
                    End If
                End If
            End If
        Catch ex As Exception
        Finally

        End Try
    End Sub

    Private Sub Chk_AutoNoCount_GotFocus(sender As Object, e As EventArgs) Handles Chk_AutoNoCount.GotFocus
        Try
            ' Disables the help-list key while the checkbox has focus; LostFocus below does not
            ' turn it back on.
            Me.Cls_KeyInfo.KeyEnabled(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = False
            ' Update forces an immediate repaint so the border colour changes before any further
            ' processing.
            GB_SelectIn.BorderColor = Cls_GotFocus_LabelColor
            GB_SelectIn.Update()
        Catch ex As Exception
        Finally
        End Try
    End Sub

    Private Sub Chk_AutoNoCount_LostFocus(sender As Object, e As EventArgs) Handles Chk_AutoNoCount.LostFocus
        Try
            GB_SelectIn.BorderColor = System.Drawing.Color.White
            GB_SelectIn.Update()
        Catch ex As Exception
        Finally

        End Try
    End Sub


    ''' <summary>
    ''' Wraps the key handling so the logic can also be called without the event.
    ''' </summary>
    Private Sub Chk_AutoNoCount_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Chk_AutoNoCount.KeyDown
        Try
            Chk_AutoNoCount_KeyDown_Sub(sender, e)
        Catch ex As Exception
        Finally
        End Try
    End Sub

    Private Sub Chk_AutoNoCount_KeyDown_Sub(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Down

                Case System.Windows.Forms.Keys.Enter
                    If e.Shift = True Then
                        ' Shift+Enter moves back to the key combo and returns before the forward
                        ' search; Down does nothing.
                        Cmb_Key.Focus()
                        Exit Sub
                    End If

                    ' Plain Enter moves focus forward to the first search text box, in
                    ' Cls_CtrlInfo order, that is both visible and enabled.
                    Dim Cls_EnabledSerch As Integer = -1
                    For Int_Cnst = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                        If Cls_CtrlInfo.Cls_TextBox(Int_Cnst).SetTextBox.Visible = True AndAlso
                            Cls_CtrlInfo.Cls_TextBox(Int_Cnst).SetTextBox.Enabled = True Then
                            Cls_EnabledSerch = Int_Cnst
                            Exit For
                        End If
                    Next
                    ' With no usable search box, focus goes to the use text box when
                    ' BlnCls_UseKind is set, otherwise to the pattern combo; if the use text box
                    ' is disabled, focus stays on the checkbox.
                    If Cls_EnabledSerch = -1 Then
                        If BlnCls_UseKind = True Then
                            If Cls_UseTextBox.SetTextBox.Enabled = True Then
                                Cls_UseTextBox.SetTextBox.Focus()
                            End If
                        Else
                            Cmb_Pattern.Focus()
                        End If

                    Else
                        Cls_CtrlInfo.Cls_TextBox(Cls_EnabledSerch).SetTextBox.Focus()
                    End If
            End Select

        Catch ex As Exception
        End Try

    End Sub

End Class
