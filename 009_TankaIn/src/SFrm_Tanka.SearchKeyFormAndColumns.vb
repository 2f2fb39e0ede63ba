' Manages part of the unit-price form: the search-key combo box and the search text boxes behind
' it, shortcut-key handling, list-view column widths, the saved form size and teardown on close.
' SetSearchKeyName first saves the previous table's selected key through SetSearchKeyNo. It then
' rebuilds the combo entries, the per-entry field array and the text-box wrappers from the new
' table's search info, and restores that table's remembered index. ProcessCmdKey catches the
' configured function keys before the focused control does and passes them to
' SFrm_Main_KeyDown_Sub. Column widths live in a 3×24 array, loaded from comma strings by
' Get_ColumsAllWidth and captured and written back by Set_ColumsAllWidth. FormClosed saves widths,
' size and the search index to the INI settings, then detaches handlers and disposes the wrappers.
Option Explicit On
Imports CYRIBEXSystemTable.clsTbl_SystemTable
Imports CYRIBEXStdTable.clsTbl_Std
Imports CYRIBEXClass
Imports SyneLin

Imports CYRIBEXSystemTable
Imports CYRIBEXSystemTable.clsTbl_SystemTable.clsDspTbl_System.Tbl_SystemTable.CYRIBEX_PG_CtrlInfo
Imports CYRIBEXSystemTable.clsTbl_SystemTable.clsDspTbl_System
Imports CYRIBEX_Customer.clsCustomerInfo
Imports SyneLin.CYRIBEXTextBox
Imports SyneLin.CYRIBEXButton

Imports CYRIBEXSearchDataInfo
Imports CYRIBEXDataFile.CYRIBEXDataFileInfo
Imports CYRIBEXDataFile
Imports CYRIBEXDataFile.CYRIBEX_SearchData

Partial Public Class SFrm_Tanka
    Inherits System.Windows.Forms.Form

    ''' <summary>検索番号の切り替え</summary>
    Private Sub SetSearchKeyName(ByVal IntVal_TableNo As CYRIBEXSystemTable.TableNo)
        ' Any exception ends the switch silently, so the combo box, field info and text boxes can
        ' be left partly rebuilt.
        Try


            Dim I As Integer
            Dim J As Integer
            Dim IntLoop_Loop As Integer
            Dim ClsLast_EndInfo As CYRIBEX_ControlFKeyInfo.NSD_ControlFKeyInfo_EnabledInfo


            '前回の検索番号を記憶
            Call SetSearchKeyNo(IntCls_BeforeSearchTableNo)
            ' The save on the previous line must run before this assignment: it writes the combo
            ' box's current index under the old table number while the combo box still holds the
            ' old table's entries.
            IntCls_BeforeSearchTableNo = IntVal_TableNo

            Cls_FileInfo = Nothing
            ' If the new table has no search info, the sub exits just after the combo box is
            ' cleared. The previous field info and text boxes stay as they were, and no remembered
            ' index is restored.
            Cls_FileInfo = ClsPub_DataFile.GetFileInfo(IntVal_TableNo)
            '検索名コンボボックス

            Cmb_SearchKeyName.Items.Clear()
            With Cls_FileInfo
                If .SearchInfo Is Nothing = True Then Exit Sub

                ' The old help entries are released before the array is rebuilt with ReDim
                ' Preserve, so entries from the previous table do not survive in it.
                Call Cls_InpuCommon.Dispose_HelpComboBoxList(Cls_HelpComboBoxList)
                '２方向ヘルプ専用 ********************************************************************************************
                'ヘルプコンボボックス専用


                J = 0
                For I = 0 To .SearchInfo.Length - 1
                    ' Only entries whose first DispListStyle value has bit 0 set go into the combo
                    ' box. The array is indexed by I, not by a counter, so skipped positions stay
                    ' Nothing. For example, if entries 0 and 2 qualify, the array has three slots
                    ' with slot 1 empty, and the combo box shows two items.
                    If (.SearchInfo(I).SearchHelpDispInfo.DispListStyle(0) And &H1) <> 0 Then
                        ReDim Preserve Cls_HelpComboBoxList(I) '共通項目を追加
                        Cls_HelpComboBoxList(I) = New CYRIBEXSearchDataInfo.NSD_HelpSelsectDispInfo
                        Cls_HelpComboBoxList(I).Cls_SearchDataNameInfo = .SearchInfo(I)
                        Cls_HelpComboBoxList(I).Name = Cls_HelpComboBoxList(I).Cls_SearchDataNameInfo.Name.Clone
                        ' Int_Index keeps the entry's position in SearchInfo, so a combo selection
                        ' can be mapped back to the matching slot of Cls_SearchFieldInfo even when
                        ' earlier entries were skipped.
                        Cls_HelpComboBoxList(I).Int_Index = I


                        ' The combo item is the info object itself, so the selected item carries
                        ' both the name and the source index.
                        Cmb_SearchKeyName.Items.Add(Cls_HelpComboBoxList(I))

                    End If
                Next
                If Cmb_SearchKeyName.Items.Count <> 0 Then
                    ' This selection is provisional; the last step of the sub replaces it with the
                    ' index remembered for this table.
                    Cmb_SearchKeyName.SelectedIndex = 0
                End If

                Call Cls_InpuCommon.Dispose_SearchFieldInfo(Cls_SearchFieldInfo)

                J = 0
                ' One slot is made for every search entry, including those left out of the combo
                ' box, so this array shares SearchInfo's indexing.
                ReDim Cls_SearchFieldInfo(.SearchInfo.Length - 1)
                For I = 0 To .SearchInfo.Length - 1

                    Cls_SearchFieldInfo(I) = New CYRIBEXDataFile.NSD_SEARCH_KEY_FIELDS_INFO

                    ' J ends as the largest field upper bound across all entries. Entries with 2,
                    ' 4 and 1 fields give J = 3, so four search text-box wrappers are created
                    ' below.
                    If J < (.SearchInfo(I).FieldNames.Length - 1) Then J = (.SearchInfo(I).FieldNames.Length - 1)

                    ' Item is sized to the entry's field count; each field then gets its own info
                    ' object with no search value yet.
                    ReDim Preserve Cls_SearchFieldInfo(I).Item(.SearchInfo(I).FieldNames.Length - 1)

                    For IntLoop_Loop = 0 To .SearchInfo(I).FieldNames.Length - 1
                        Cls_SearchFieldInfo(I).Item(IntLoop_Loop) = New CYRIBEXDataFile.NSD_SEARCH_KEY_FIELD_INFO
                        With Cls_SearchFieldInfo(I).Item(IntLoop_Loop)

                            .FieldName = Cls_FileInfo.SearchInfo(I).FieldNames(IntLoop_Loop).Clone
                            .SearchData = Nothing

                        End With

                    Next
                Next


                ' The old wrappers are detached and disposed first. Without this, each rebuild
                ' would attach another set of key handlers to the same physical text boxes.
                Call Dispose_SearchTextBox()

                ReDim Cls_SearchTextBox(J)


                For I = 0 To Cls_SearchTextBox.Length - 1

                    Cls_SearchTextBox(I) = New NSDTextBox '作成
                    '2008.07.24
                    Select Case I
                        Case 0
                            Cls_SearchTextBox(I).SetTextBox = Txt_Search01
                        Case 1
                            Cls_SearchTextBox(I).SetTextBox = Txt_Search02
                        Case 2
                            Cls_SearchTextBox(I).SetTextBox = Txt_Search03
                        Case 3
                            Cls_SearchTextBox(I).SetTextBox = Txt_Search04
                        Case 4
                            Cls_SearchTextBox(I).SetTextBox = Txt_Search05
                    End Select
                    ' At this point every box after the first is hidden.
                    Select Case I
                        Case 0 '1つめは必ず表示
                        Case Else
                            Cls_SearchTextBox(I).SetTextBox.Visible = False
                    End Select

                    Cls_SearchTextBox(I).AddLabelCtrl(GB_Search, False)


                    With Cls_SearchTextBox(I)


                        ' Each wrapper accepts all character types, selects its text on focus,
                        ' recolours the box and label, and reports to both status-bar labels at
                        ' the client's configured input text size.
                        .InputString = CYRIBEXTextBox.INPUT_STRING.ALL


                        .GotFocusSelectedText = True

                        .BackColorChange = True
                        .LabelColorChange = True

                        .SetToolStripStatusLabel = ToolStripStatusLabel1
                        .SetToolStripStatusLabel2 = ToolStripStatusLabel2
                        .InputTextChangeWidth = False
                        .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize

                        ' A fresh enable-info object is built for each box. It lists the help-list
                        ' key and the list-display key as the function keys enabled while that box
                        ' is in use.
                        ClsLast_EndInfo = New CYRIBEX_ControlFKeyInfo.NSD_ControlFKeyInfo_EnabledInfo


                        With ClsLast_EndInfo
                            If .Cls_Enabled_True_List Is Nothing = True Then .Cls_Enabled_True_List = New ArrayList
                            .Cls_Enabled_True_List.Add(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList)    'HELP
                            .Cls_Enabled_True_List.Add(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg) '一覧表示

                        End With

                        .FKeyInfo = ClsLast_EndInfo
                    End With

                    ' These two handlers are attached here and removed again in
                    ' Dispose_SearchTextBox, which matches them by the same method addresses.
                    AddHandler Cls_SearchTextBox(I).SetTextBox.KeyDown, AddressOf Txt_SearchTextBox_KeyDown
                    AddHandler Cls_SearchTextBox(I).SetTextBox.PreviewKeyDown, New System.Windows.Forms.PreviewKeyDownEventHandler(AddressOf Txt_SearchTextBox_PreviewKeyDown)


                    Call InitControl_TextBox_SetStdInfo(Cls_SearchTextBox(I))
                Next
            End With

            ' Restores the selection remembered for this table, either by SetSearchKeyNo on an
            ' earlier switch or by FormClosed. An index outside the combo's range makes the setter
            ' throw, and the empty Catch absorbs it.
            Cmb_SearchKeyName.SelectedIndex = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Help_SearchKeyNo(IntVal_TableNo)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>検索番号の記憶</summary>
    Private Sub SetSearchKeyNo(Optional ByVal IntVal_TableNo As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_Unknown)
        ' The default argument Tbl_Unknown means "the main table". A call with no argument
        ' therefore stores the index under IntCls_MainTableNo.
        Try
            Dim IntLoop_Tbl As CYRIBEXSystemTable.TableNo


            IntLoop_Tbl = IntVal_TableNo
            If IntLoop_Tbl = CYRIBEXSystemTable.TableNo.Tbl_Unknown Then
                IntLoop_Tbl = IntCls_MainTableNo
            End If
            ' An empty combo box has SelectedIndex -1, so the save is skipped rather than
            ' overwriting a stored index with -1.
            If Cmb_SearchKeyName.Items.Count <> 0 Then
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Help_SearchKeyNo(IntLoop_Tbl) = Cmb_SearchKeyName.SelectedIndex

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SetImageList()
        Try

            ImageList1.Images.Clear()
            ImageList1.Images.Add(Image.FromFile(""))

        Catch ex As Exception

        End Try
    End Sub


    '2008.04.07
    Private Sub SFrm_Main_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move

        Try
            ' Repaints the whole form after a move, and likewise after a resize ends, so the Paint
            ' handler redraws the menu underline.
            Me.Refresh()

        Catch ex As Exception

        End Try

    End Sub

    '2008.04.07
    Private Sub SFrm_Main_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Try
            Me.Refresh()

        Catch ex As Exception

        End Try

    End Sub
    Private Sub SFrm_Main_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Try
            Call PaintMenuUnderLine(MenuStrip1, e)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub SFrm_Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The flag is true only while this handler runs. The Finally block resets it even if
            ' the message box throws.
            BlnCls_Form1_FormClosing = True
            ' Confirmation is asked only when the form was not opened from slip input, the
            ' end-message option is on and no restart is in progress. Answering No cancels the
            ' close.
            If BlnCls_CallDenpyouInput = False Then
                If ClsPub_PgInfo.Cls_SystemInfo.Bln_PgEndMsg = True Then
                    If BlnCls_Restart = False Then
                        If CYRIBEXMsgBox("プログラムを終了します。" & vbNewLine & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No Then
                            e.Cancel = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        Finally
            BlnCls_Form1_FormClosing = False

        End Try
    End Sub
    Private Sub SFrm_Main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            Dim IntLoop_Tbl As Integer
            Dim IntLoop_Loop As Integer

            Dim ClsLoop_Label As CYRIBEXLabel
            Dim ClsLoop_OtherFormInfo As CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormRunInfo
            Dim ClsLoop_EndActInfo As CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo

            ' The settings are re-read first, so the width and size values captured next are the
            ' ones handed to WriteProgramIni.
            Call ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)

            '各コントロールの横幅などを取得
            Call Set_ColumsAllWidth()

            'フォームサイズを取得
            Call Set_FormSize()

            Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)

            If Cls_KeyInfo Is Nothing = False Then
                Cls_KeyInfo.Dispose()
                Cls_KeyInfo = Nothing
            End If
            If Cls_LastInputTextBox Is Nothing = False Then
                Cls_LastInputTextBox = Nothing
            End If
            '検索番号を記憶
            If Cmb_SearchKeyName.Items.Count <> 0 Then
                ' The selected key is stored under the main table number, whichever table's keys
                ' the combo box shows at the time.
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Help_SearchKeyNo(IntCls_MainTableNo) = Cmb_SearchKeyName.SelectedIndex
            End If
            ' This second write, with no file names, runs after the search index is stored. It is
            ' skipped when the form came from slip input or when the no-save flag is set.
            If BlnCls_CallDenpyouInput = False Then

                If BlnCls_WriteProgramIni_NotSave = False Then

                    Call WriteProgramIni(ClsPub_PgInfo, Nothing, Nothing, True)

                End If
            End If

            ' Each help label is disposed before the list is cleared and dropped.
            If Cls_HelpLabelList Is Nothing = False Then
                For IntLoop_Loop = 0 To Cls_HelpLabelList.Count - 1
                    ClsLoop_Label = Cls_HelpLabelList(IntLoop_Loop)
                    ClsLoop_Label.Dispose()
                    ClsLoop_Label = Nothing
                Next
                Cls_HelpLabelList.Clear()
                Cls_HelpLabelList = Nothing
            End If

            Call SetHelpList(False)
            Call Dispose_HelpCustomer()

            Call SetOtherFormInfo(False)

            ' The help combo list and field info are released through Cls_InpuCommon, so these
            ' calls must come before Cls_InpuCommon itself is disposed and set to Nothing.
            Call Cls_InpuCommon.Dispose_HelpComboBoxList(Cls_HelpComboBoxList)
            Call Cls_InpuCommon.Dispose_SearchFieldInfo(Cls_SearchFieldInfo)
            If Cls_InpuCommon Is Nothing = False Then
                Cls_InpuCommon.Dispose()
                Cls_InpuCommon = Nothing
            End If
            Call Dispose_SearchTextBox()

            ' For every main text box, the focus, key and button handlers and the other-form
            ' button click are detached before the container is disposed. Any link setting object
            ' is disposed and cleared.
            If Cls_MainCtrlInfo Is Nothing = False Then
                If Cls_MainCtrlInfo.Cls_TextBox Is Nothing = False Then
                    For IntLoop_Loop = 0 To Cls_MainCtrlInfo.Cls_TextBox.Length - 1

                        If Cls_MainCtrlInfo.Cls_TextBox(IntLoop_Loop).SetTextBox Is Nothing = False Then
                            RemoveHandler Cls_MainCtrlInfo.Cls_TextBox(IntLoop_Loop).Event_TextGotFocus, _
                            New SyneLin.CYRIBEXTextBox.TextGotFocusEventHandler(AddressOf TextBox_GotFocus)

                            RemoveHandler Cls_MainCtrlInfo.Cls_TextBox(IntLoop_Loop).SetTextBox.KeyDown, AddressOf TextBox_KeyDown
                            RemoveHandler Cls_MainCtrlInfo.Cls_TextBox(IntLoop_Loop).Event_TextPreviewKeyDown, New SyneLin.CYRIBEXTextBox.TextPreviewKeyDown(AddressOf TextBox_PreviewKeyDown)
                            RemoveHandler Cls_MainCtrlInfo.Cls_TextBox(IntLoop_Loop).Event_TextLostFocus, _
                            New SyneLin.CYRIBEXTextBox.TextLostFocusEventHandler(AddressOf TextBox_LostFocus)
                        End If
                        If Cls_MainCtrlInfo.Cls_TextBox(IntLoop_Loop).SetButton Is Nothing = False Then

                            RemoveHandler Cls_MainCtrlInfo.Cls_TextBox(IntLoop_Loop).Event_ButtonGotFocus, _
                            New SyneLin.CYRIBEXTextBox.ButtonGotFocusEventHandler(AddressOf Button_GotFocus)

                            RemoveHandler Cls_MainCtrlInfo.Cls_TextBox(IntLoop_Loop).Event_ButtonLostFocus, _
                            New SyneLin.CYRIBEXTextBox.ButtonLostFocusEventHandler(AddressOf Button_LostFocus)

                        End If

                        If Cls_MainCtrlInfo.Cls_TextBox(IntLoop_Loop).SetOtherFormObject Is Nothing = False Then

                            ClsLoop_OtherFormInfo = Cls_MainCtrlInfo.Cls_TextBox(IntLoop_Loop).SetOtherFormObject

                            If ClsLoop_OtherFormInfo.Cls_Button Is Nothing = False Then
                                RemoveHandler ClsLoop_OtherFormInfo.Cls_Button.Click, AddressOf FromShow_Button_Click
                            End If
                        End If

                        If Cls_MainCtrlInfo.Cls_TextBox(IntLoop_Loop).SetLinkInfoObject Is Nothing = False Then

                            ClsLoop_EndActInfo = Cls_MainCtrlInfo.Cls_TextBox(IntLoop_Loop).SetLinkInfoObject

                            If ClsLoop_EndActInfo.Cls_SettingObject Is Nothing = False Then
                                With CType(ClsLoop_EndActInfo.Cls_SettingObject, CYRIBEX_READ_AND_SETTING_CONTROL_INFO)
                                    .Dispose()
                                End With
                                ClsLoop_EndActInfo.Cls_SettingObject = Nothing
                            End If

                        End If


                    Next
                End If
                Cls_MainCtrlInfo.Dispose()
                Cls_MainCtrlInfo = Nothing
            End If

            If Cls_SystemTableWrite Is Nothing = False Then

                Cls_SystemTableWrite.Dispose()
                Cls_SystemTableWrite = Nothing

            End If

            Cls_SpeciallyIndexInfo = Nothing

            Call Dispose_MyIcon()
            ' The program-level cleanup runs only for a standalone run, not when this form was
            ' opened from slip input.
            If BlnCls_CallDenpyouInput = False Then

                Call Pg_End_Dispose()

            End If

        Catch ex As Exception

        End Try

    End Sub
    Private Sub Dispose_MyIcon()
        Try

            If Me.Icon Is Nothing = False Then
                Me.Icon = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub Dispose_SearchTextBox()
        Dim IntLoop_Loop As Integer

        Try

            ' Each wrapper loses its key and focus handlers, is disposed and cleared. The array is
            ' then set to Nothing, so a repeat call does nothing and SetSearchKeyName can rebuild
            ' it.
            If Cls_SearchTextBox Is Nothing = False Then
                For IntLoop_Loop = 0 To Cls_SearchTextBox.Length - 1

                    RemoveHandler Cls_SearchTextBox(IntLoop_Loop).SetTextBox.KeyDown, AddressOf Txt_SearchTextBox_KeyDown
                    RemoveHandler Cls_SearchTextBox(IntLoop_Loop).SetTextBox.PreviewKeyDown, New System.Windows.Forms.PreviewKeyDownEventHandler(AddressOf Txt_SearchTextBox_PreviewKeyDown)

                    RemoveHandler Cls_SearchTextBox(IntLoop_Loop).Event_TextGotFocus, New SyneLin.CYRIBEXTextBox.TextGotFocusEventHandler(AddressOf TextBox_GotFocus)
                    RemoveHandler Cls_SearchTextBox(IntLoop_Loop).Event_TextLostFocus, _
                    New SyneLin.CYRIBEXTextBox.TextLostFocusEventHandler(AddressOf TextBox_LostFocus)

                    Cls_SearchTextBox(IntLoop_Loop).Dispose()
                    Cls_SearchTextBox(IntLoop_Loop) = Nothing
                Next

                Cls_SearchTextBox = Nothing
            End If
        Catch ex As Exception

        End Try


    End Sub
    Private Sub Dispose_HelpCustomer()
        Try


            If Cls_HelpCustomer Is Nothing = True Then

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub SFrm_Main_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try
            ' Only the key code is forwarded here, without modifier flags.
            Call SFrm_Main_KeyDown_Sub(e.KeyCode)


        Catch ex As Exception

        End Try

    End Sub

    Private Sub SFrm_Main_KeyDown_Sub(ByVal IntVal_Keys As System.Windows.Forms.Keys)
        Dim BlnLoop_ImeStatus As Boolean


        Try

            With ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo
                ' Each case compares against the key codes configured in the system key settings,
                ' not fixed keys.
                Select Case IntVal_Keys
                    Case .Int_Key_END
                        '終了
                        BlnLoop_ImeStatus = False
                        If BlnLoop_ImeStatus = False Then
                            Call PgEnd()
                        End If


                    Case .Int_Key_Print
                        '印刷実行
                        If Btn_OutPut.Enabled Then
                            Call Btn_OutPut.PerformClick()
                        End If
                    Case .Int_Key_NEWData
                        '新規ボタン
                        Call ClearData(True)
                    Case .Int_Key_Write

                    Case .Int_Key_FirstData

                        If Btn_FirstData.Enabled Then
                            Call Btn_FirstData_Click_Sub()
                        End If

                    Case .Int_Key_BeforeData
                        If Btn_BeforeData.Enabled Then
                            Call Btn_BeforeData_Click_Sub()
                        End If

                    Case .Int_Key_AfterData
                        If Btn_NextData.Enabled Then
                            Call Btn_NextData_Click_Sub()
                        End If

                    Case .Int_Key_LastData
                        If Btn_LastData.Enabled Then
                            Call Btn_LastData_Click_Sub()
                        End If
                End Select
            End With

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Catches the configured function keys before the focused control sees them. keyData includes
    ''' modifier flags, so a key pressed with Shift or Ctrl does not match a plain-key entry and
    ''' falls through to the base class.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Select Case keyData
            ' The delete, help-list, write, folder and insert keys are also consumed here.
            ' SFrm_Main_KeyDown_Sub takes no action for any of them.
            Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete, _
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList, _
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print, _
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData, _
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write, _
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LookFolder, _
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_BeforeData, _
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_AfterData, _
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_INSERT, _
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END, _
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_FirstData, _
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LastData
                '2008.08.11
                Call SFrm_Main_KeyDown_Sub(keyData)

                ' Returning True marks the key as handled, so it never reaches the focused control
                ' or the form's KeyDown.
                Return True
            Case Else

                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function
    Private Sub Get_ColumsAllWidth()
        Dim IntLoop_Loop As Integer
        Dim IntLoop_ColumsLoop As Integer

        Dim StrLoop_SystemIniInfo() As String

        Try

            ' The rows are indexed by the selected standard number (0 to 2) and the columns by
            ' list-view column (0 to 23).
            ReDim IntCls_ColumsWidth(2, 23)
            '横幅
            Using ClsLoop_String As New CYRIBEX_StringInfo
                For IntLoop_Loop = 0 To 2 '会社、窓口、担当

                    ' The array is cleared for each row, so a missing settings array leaves every
                    ' entry Nothing instead of carrying over the previous row's values.
                    Erase StrLoop_SystemIniInfo
                    If ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_CGTanka_ColumnsWidth Is Nothing = False Then
                        ' A comma is appended before splitting, and the ReDim Preserve after it
                        ' forces exactly 24 entries. Extra stored values are dropped and missing
                        ' ones are left Nothing before conversion.
                        StrLoop_SystemIniInfo = ClsLoop_String.NSDSplit(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_CGTanka_ColumnsWidth(IntLoop_Loop) & ",", ",")
                    End If
                    ReDim Preserve StrLoop_SystemIniInfo(23)
                    '対象左右
                    For IntLoop_ColumsLoop = 0 To 23
                        ' Locked columns are always held as width 0, whatever the stored string
                        ' says.
                        If BlnCls_ColumsWidthLock(IntLoop_ColumsLoop) Then
                            IntCls_ColumsWidth(IntLoop_Loop, IntLoop_ColumsLoop) = 0
                        Else
                            IntCls_ColumsWidth(IntLoop_Loop, IntLoop_ColumsLoop) = ConvertInt32(StrLoop_SystemIniInfo(IntLoop_ColumsLoop))
                        End If

                    Next
                Next
            End Using
        Catch ex As Exception


        Finally

        End Try
    End Sub
    Private Sub Get_ColumsOneWidth(ByVal IntVal_No As Integer)
        Dim IntLoop_Loop As Integer

        Try
            Select Case IntVal_No
                ' -1 means no standard is selected, so nothing is applied.
                Case -1
                    Exit Sub
                Case Else
                    If IntCls_ColumsWidth Is Nothing = False Then
                        Dim BlnLoop_Change As Boolean
                        BlnLoop_Change = False
                        ' The row is applied only if at least one stored width is non-zero. A row
                        ' of all zeros, such as one never saved, leaves the current list-view
                        ' widths as they are.
                        For IntLoop_Loop = 0 To UBound(IntCls_ColumsWidth, 2)

                            If IntCls_ColumsWidth(IntVal_No, IntLoop_Loop) <> 0 Then
                                BlnLoop_Change = True
                                Exit For
                            End If
                        Next
                        If BlnLoop_Change = True Then

                            With LV_Data
                                For IntLoop_Loop = 0 To .Columns.Count - 1
                                    If BlnCls_ColumsWidthLock(IntLoop_Loop) Then
                                        .Columns(IntLoop_Loop).Width = 0
                                    Else
                                        .Columns(IntLoop_Loop).Width = IntCls_ColumsWidth(IntVal_No, IntLoop_Loop)
                                    End If
                                Next
                            End With
                        End If
                    End If

            End Select

        Catch ex As Exception


        Finally

        End Try
    End Sub
    Private Sub Set_ColumsOneWidth()
        Dim IntLoop_Loop As Integer

        Try

            ' This is the reverse of Get_ColumsOneWidth: the live list-view widths are copied into
            ' the row for the current standard, with locked columns stored as 0.
            Select Case IntCls_SelectStdNo
                Case -1
                    Exit Sub
                Case Else
                    If IntCls_ColumsWidth Is Nothing = False Then
                        With LV_Data
                            For IntLoop_Loop = 0 To .Columns.Count - 1

                                If BlnCls_ColumsWidthLock(IntLoop_Loop) Then
                                    IntCls_ColumsWidth(IntCls_SelectStdNo, IntLoop_Loop) = 0
                                Else
                                    IntCls_ColumsWidth(IntCls_SelectStdNo, IntLoop_Loop) = .Columns(IntLoop_Loop).Width
                                End If
                            Next
                        End With
                    End If

            End Select

        Catch ex As Exception


        Finally

        End Try
    End Sub
    Private Sub Set_ColumsAllWidth()
        Dim StrLoop_Write As String
        Dim IntLoop_Loop As Integer
        Dim IntLoop_ColumsLoop As Integer

        Try
            ' The current row is captured from the list view first, so the strings built below
            ' include any widths the user just changed.
            Call Set_ColumsOneWidth()
            '横幅
            For IntLoop_Loop = 0 To 2 '会社、窓口、担当

                '対象左右
                StrLoop_Write = Nothing
                With LV_Data
                    For IntLoop_ColumsLoop = 0 To 23

                        ' A comma goes before every value except the first, giving 24 values and
                        ' 23 commas, for example "120,0,80,…".
                        If IntLoop_ColumsLoop <> 0 Then StrLoop_Write = StrLoop_Write & ","

                        If IntCls_ColumsWidth Is Nothing = False Then
                            StrLoop_Write = StrLoop_Write & IntCls_ColumsWidth(IntLoop_Loop, IntLoop_ColumsLoop).ToString
                        Else
                            ' If the width array was never created, the live list-view widths are
                            ' used, so all three rows get the same string.
                            StrLoop_Write = StrLoop_Write & .Columns(IntLoop_ColumsLoop).Width.ToString
                        End If

                    Next
                End With
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_CGTanka_ColumnsWidth(IntLoop_Loop) = StrLoop_Write
            Next
        Catch ex As Exception


        Finally

        End Try
    End Sub

    Private Sub Set_FormSize()
        Dim StrLoop_Max As String

        Try
            ' Only the Maximized state writes "True"; a minimized form is saved as "False".
            StrLoop_Max = "False"
            If Me.WindowState = FormWindowState.Maximized Then
                StrLoop_Max = "True"
            End If
            ' The format is width,height,maximized. For example, "1024,768,False". When maximized
            ' or minimized, the saved size is the restore size.
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_CGTanka_FormSize(0) = If(Me.WindowState = FormWindowState.Normal, Me.Width, Me.RestoreBounds.Width).ToString & "," & If(Me.WindowState = FormWindowState.Normal, Me.Height, Me.RestoreBounds.Height).ToString & "," & StrLoop_Max

        Catch ex As Exception


        Finally

        End Try
    End Sub
    Private Sub WriteData()
        Try
            If Cls_MainCtrlInfo Is Nothing Then Exit Sub

        Catch ex As Exception

        End Try
    End Sub



End Class
