' Rebuilds the help list window's search area and result list each time a different search key is
' chosen in Cmb_SearchKeyName, and keeps per-table user settings for list column widths and window
' size. The selection handler first works out which table governs auto-numbering. It then rebuilds
' LV_Data's columns with widths from Get_ColumsWidth and lays out one row per search field (label,
' combo box, text box, optional help button and value label), stacking rows down from
' IntCls_FirstCtrlTop. It ends by placing the use-kind controls and sizing LV_Data to the space
' above Btn_AllSelect. Set_ColumsWidth writes the same ';' and ',' separated width text that
' Get_ColumsWidth reads, and Set_FormSize stores the window bounds; both keep their values in
' client settings indexed by IntCls_TableNo.
Partial Public Class SFrm_HelpList
    Inherits System.Windows.Forms.Form

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     検索キー変更処理 </summary>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Private Sub Cmb_SearchKeyName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cmb_SearchKeyName.SelectedIndexChanged
        ' The flag is raised for the whole rebuild and cleared in the Finally block, also when an
        ' exception stops the rebuild part way, so it is true exactly while this handler runs.
        Try
            BlnCls_SearchKeyNameChange = True

            Cls_SearchInfo = Nothing
            ' The selected item must be a NSD_HelpSelsectDispInfo. Its Int_Index picks the search
            ' definition used for both the list columns and the search rows, and it also seeds the
            ' auto-numbering search number, which the link search below may replace.
            Dim ClsObj_SelectItem As NSDSearchDataInfo.NSD_HelpSelsectDispInfo = CType(Cmb_SearchKeyName.SelectedItem, NSDSearchDataInfo.NSD_HelpSelsectDispInfo)
            Cls_SearchInfo = ClsObj_SelectItem.Cls_SearchDataNameInfo
            IntCls_SearchInfoNo = ClsObj_SelectItem.Int_Index
            IntCls_AutoNoCountSearchInfoNo = ClsObj_SelectItem.Int_Index

            ' A table number of -1 on the item triggers a lookup. The form's own table is the
            ' default, then the first display column whose '+'-joined field names include a link's
            ' source field decides. Example: FieldNames(2) = "A+B" and a link whose
            ' Str_SourceFields is "B" give search number 2 and that link's table number.
            If ClsObj_SelectItem.Int_TableNo = -1 Then
                '自動採番設定用区分

                IntCls_AutoNoCountTableNo = IntCls_TableNo

                Dim ClsObj_Disp As NSDDataFile.NSD_SEARCH_DATA_DISPLAY_NAME_INFO
                ClsObj_Disp = Cls_FileInfo.SearchHelpDispInfo(IntCls_SearchInfoNo)

                ' Without link info, the form's own table stays the auto-numbering table.
                If Cls_LinkInfo IsNot Nothing Then
                    For IntLoop_Col As Integer = 0 To ClsObj_Disp.FieldNames.Length - 1
                        ' Each FieldNames entry may join several fields with '+'; each part is
                        ' compared on its own against every link.
                        Dim StrBuf_Field() As String = ClsObj_Disp.FieldNames(IntLoop_Col).Split("+"c)
                        For IntLoop_Row As Integer = 0 To Cls_LinkInfo.Count - 1
                            Dim Obj_LinkInfo As NSD_PG_HelpList_LinkInfo = CType(Cls_LinkInfo(IntLoop_Row), NSD_PG_HelpList_LinkInfo)
                            For IntLoop_FieldNo As Integer = 0 To StrBuf_Field.Length - 1
                                If Obj_LinkInfo.Str_SourceFields = StrBuf_Field(IntLoop_FieldNo) Then
                                    IntCls_AutoNoCountSearchInfoNo = IntLoop_Col
                                    IntCls_AutoNoCountTableNo = Obj_LinkInfo.Int_TableNo
                                    ' GoTo leaves all three nested loops at once, so the first
                                    ' match in column, then link, then field order wins.
                                    GoTo LinkSearchEnd
                                End If
                            Next
                        Next
                    Next
                End If
LinkSearchEnd:
                ' Writing the result back into the selected item caches it. The next time this
                ' item is chosen, its table number is no longer -1 (unless the result itself was
                ' -1), and the lookup is skipped.
                ClsObj_SelectItem.Int_TableNo = IntCls_AutoNoCountTableNo

            End If

            ' Items that skipped the lookup supply their stored table number here; for the others
            ' this is the value just written back, so both paths end with the same value.
            IntCls_AutoNoCountTableNo = ClsObj_SelectItem.Int_TableNo
            '自動採番設定
            '-------------------------------------------------

            If IntCls_AutoNoCountTableNo <> -1 AndAlso Not ClsPub_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(IntCls_AutoNoCountTableNo) Then
                '自動採番可能設定がされており、自動採番権限かない場合

                Chk_AutoNoCount.Checked = False
                ' Auto-numbering is switched off and locked when the resolved table lacks
                ' permission; a table number of -1 skips this check and leaves the box as it is.
                Chk_AutoNoCount.Enabled = False
            End If

            With LV_Data
                ' Both items and columns are cleared because the column set depends on the
                ' selected search definition.
                .Items.Clear()
                .Columns.Clear()

                Dim IntLoop_LvDataColumns As Integer()
                IntLoop_LvDataColumns = Nothing
                ' Get_ColumsWidth returns one width per definition column: the definition width,
                ' replaced by a saved width where one exists.
                Get_ColumsWidth(IntCls_SearchInfoNo, IntLoop_LvDataColumns)
                '最終セッション時の値を記録

                If Cls_FileInfo IsNot Nothing AndAlso Cls_FileInfo.SearchHelpDispInfo IsNot Nothing Then
                    Dim ClsObj_Disp As NSDDataFile.NSD_SEARCH_DATA_DISPLAY_NAME_INFO
                    ClsObj_Disp = Cls_FileInfo.SearchHelpDispInfo(IntCls_SearchInfoNo)

                    ' Growing the array with zero entries keeps the indexed loop below in range
                    ' whatever length Get_ColumsWidth returned.
                    If IntLoop_LvDataColumns.Length < ClsObj_Disp.DispNames.Length Then
                        ReDim Preserve IntLoop_LvDataColumns(ClsObj_Disp.DispNames.Length - 1)
                    End If

                    '一覧表示
                    For Col_LoopCnt As Integer = 0 To ClsObj_Disp.DispNames.Length - 1
                        ' Bit 0 of DispListStyle marks a definition column as shown in the list.
                        ' Other columns get no ListView column, so list column numbers can differ
                        ' from definition column numbers. Example: with styles 1, 0, 1, definition
                        ' columns 0 and 2 become list columns 0 and 1.
                        If (ClsObj_Disp.DispListStyle(Col_LoopCnt) And 1) <> 0 Then
                            Dim IntLoop_Width As Integer
                            IntLoop_Width = ClsObj_Disp.Width(Col_LoopCnt)
                            ' A zero entry means no usable width, so the definition width is kept.
                            If IntLoop_LvDataColumns(Col_LoopCnt) <> 0 Then
                                IntLoop_Width = IntLoop_LvDataColumns(Col_LoopCnt)
                            End If

                            '一覧の列の設定
                            LV_Data.Columns.Add(ClsObj_Disp.DispNames(Col_LoopCnt), IntLoop_Width)
                        End If
                    Next Col_LoopCnt
                    ClsObj_Disp = Nothing
                End If

                ' The list is empty at this point, and the selection buttons are disabled to
                ' match.
                SetDataSelectButtonEnabled(False)

                '並び替え用パラメータを設定
                Dim ClsLvData As SyneLin.NSDListView
                ' LV_Data is accessed through its SyneLin.NSDListView type to reach the sort
                ' settings.
                ClsLvData = LV_Data
                With ClsLvData

                    ' One comparer mode per column is needed. The array is sized from the rebuilt
                    ' column count, so it must be built after the columns are added. Example:
                    ' three shown columns give three entries, each set to mode 0.
                    Dim Array_Type(.Columns.Count - 1) As SyneLin.NSDListView.NSDListViewItemComparer.ComparerMode

                    For Int_No As Integer = 0 To Array_Type.Length - 1
                        Array_Type(Int_No) = 0
                    Next Int_No

                    .SetCompareMode(Array_Type)
                    ' Clicking a column header then sorts the list by that column.
                    .ColumnClickSort = True
                End With
            End With

            '区分および検索文字列項目設定
            '-----------------------------------------
            If Cls_FileInfo IsNot Nothing Then
                If Cls_FileInfo.SearchInfo IsNot Nothing Then
                    If Cls_CtrlInfo.Cls_TextBox IsNot Nothing Then
                        Dim BlnLoop_UseKindVisible As Boolean = False
                        Dim IntLoop_CtrlValueIndex As Integer = 0

                        Dim IntLoop_KeyCount As Integer

                        ' The number of field names in the selected search definition is the
                        ' number of search rows in use; a count of exactly 1 selects the
                        ' single-row layout below.
                        IntLoop_KeyCount = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames.Length
                        ' Five "1" entries are appended so that control numbers past the
                        ' configured entries still find a style; any entry other than "0" takes
                        ' the branch without a value label. Example: a style of "0+1" yields
                        ' "0","1","1","1","1","1","1".
                        Dim StrLoop_KeyList() As String = (Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.InsideSearchStyle(0) & "+1+1+1+1+1").Split("+"c)

                        Dim StrLoop_ArraySubDispNames() As String = Nothing         'サブ表示名(日付以外)
                        Dim IntLoop_ComboMaxWidth As Integer = 0                    'コンボボックスの最大幅

                        ' SubDispNames(0) holds comma-separated captions for the rows after the
                        ' first; the first row takes MainDispNames(0), or DispNames(0) when that
                        ' is empty.
                        If Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.SubDispNames IsNot Nothing AndAlso Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.SubDispNames(0) IsNot Nothing Then
                            StrLoop_ArraySubDispNames = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.SubDispNames(0).Split(",")
                        End If

                        '1.コンボボックスの最大幅及び条件数を求める
                        If IntLoop_KeyCount <> 1 AndAlso StrLoop_ArraySubDispNames IsNot Nothing Then
                            For IntLoop_CtrlNo As Integer = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                                If IntLoop_CtrlNo = 0 Then
                                    If String.IsNullOrEmpty(Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.MainDispNames(0)) Then
                                        Lbl_SearchStringDummy.Text = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.DispNames(0)
                                    Else
                                        Lbl_SearchStringDummy.Text = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.MainDispNames(0)
                                    End If
                                ElseIf IntLoop_KeyCount - 1 > IntLoop_CtrlValueIndex Then
                                    Lbl_SearchStringDummy.Text = StrLoop_ArraySubDispNames(IntLoop_CtrlValueIndex)
                                    IntLoop_CtrlValueIndex += 1
                                End If
                                ' Pending messages are processed before Width is read, so the
                                ' measured width follows the text just assigned.
                                Application.DoEvents()

                                If IntLoop_ComboMaxWidth < Lbl_SearchStringDummy.Width Then
                                    IntLoop_ComboMaxWidth = Lbl_SearchStringDummy.Width
                                End If
                            Next

                            ' The use-kind caption is measured too, because Lbl_UseKind is later
                            ' placed at the same left edge as the search labels.
                            Lbl_SearchStringDummy.Text = Lbl_UseKind.Text
                            If IntLoop_ComboMaxWidth < Lbl_SearchStringDummy.Width Then
                                IntLoop_ComboMaxWidth = Lbl_SearchStringDummy.Width
                            End If
                        End If

                        Dim IntLoop_UseKindSearchInfoTop As Integer = 0
                        Dim IntLoop_UseKindSearchInfoLeft As Integer = 0               '領収/請求のキー情報
                        Dim IntLoop_KeyNameLeft As Integer = 0               '領収/請求のキー情報

                        ' The sub-name index restarts so that step 2 hands out the same captions
                        ' that step 1 measured.
                        IntLoop_CtrlValueIndex = 0
                        ' IntLoop_TopWork is the top of the next row. It advances only past rows
                        ' that end up visible, so hidden rows take no vertical space.
                        Dim IntLoop_TopWork As Integer = IntCls_FirstCtrlTop
                        '2.コントロールを作成する
                        For IntLoop_CtrlNo As Integer = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                            ' Rows numbered beyond the key count start hidden; the multi-row
                            ' layout later recomputes this from the label text.
                            If IntLoop_CtrlNo <= IntLoop_KeyCount - 1 Then
                                BlnLoop_UseKindVisible = True
                            Else
                                BlnLoop_UseKindVisible = False
                            End If

                            ' Every row's value label is emptied so that no value from the
                            ' previous key remains.
                            Cls_SearchValueLabel(IntLoop_CtrlNo).Text = Nothing

                            ' In the single-row layout there is no caption label: the combo box
                            ' sits right of Cmb_SearchKeyName and the text box right of the combo
                            ' box.
                            If IntLoop_KeyCount = 1 Then
                                'リストに表示する項目が１つの場合

                                Cls_SearchLabel(IntLoop_CtrlNo).Visible = False
                                Cls_SearchLabel(IntLoop_CtrlNo).Enabled = False

                                Cls_SearchValueLabel(IntLoop_CtrlNo).Top = IntLoop_TopWork

                                Cls_SearchComboBox(IntLoop_CtrlNo).Visible = BlnLoop_UseKindVisible
                                Cls_SearchComboBox(IntLoop_CtrlNo).Enabled = BlnLoop_UseKindVisible
                                Cls_SearchComboBox(IntLoop_CtrlNo).TabStop = BlnLoop_UseKindVisible

                                Cls_SearchComboBox(IntLoop_CtrlNo).Left = (Cmb_SearchKeyName.Left + Cmb_SearchKeyName.Width) + IntCls_OneTexthorizontalSpace
                                ' In this layout the combo box's left edge is also where
                                ' Lbl_UseKind will be placed.
                                IntLoop_KeyNameLeft = (Cmb_SearchKeyName.Left + Cmb_SearchKeyName.Width) + IntCls_OneTexthorizontalSpace

                                Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Visible = BlnLoop_UseKindVisible
                                Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Enabled = BlnLoop_UseKindVisible
                                Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.TabStop = BlnLoop_UseKindVisible
                                Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Left = (Cls_SearchComboBox(IntLoop_CtrlNo).Left + Cls_SearchComboBox(IntLoop_CtrlNo).Width) + IntCls_OneTexthorizontalSpace
                                ' SetButton is cleared first; only the help-table case below
                                ' assigns it again.
                                Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetButton = Nothing
                                ' In this layout both cases hide the value label, so the style
                                ' entry changes nothing here.
                                Select Case StrLoop_KeyList(IntLoop_CtrlNo)
                                    Case "0"
                                        Cls_SearchValueLabel(IntLoop_CtrlNo).Visible = False
                                        Cls_SearchValueLabel(IntLoop_CtrlNo).Enabled = False

                                    Case Else
                                        Cls_SearchValueLabel(IntLoop_CtrlNo).Visible = False
                                        Cls_SearchValueLabel(IntLoop_CtrlNo).Enabled = False
                                End Select

                                ' Values other than -1 and 0 are used as the help button's table
                                ' number; the first two need no help button.
                                Select Case Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.HelpListTableNo(0)
                                    Case -1, 0
                                        '-1:文字列,0:コンボボックス選択

                                        Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Width = Btn_SearchData.Left - IntCls_OneTexthorizontalSpace - Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Left

                                        Cls_HelpList(IntLoop_CtrlNo).Enabled = False
                                        Cls_HelpList(IntLoop_CtrlNo).Visible = False

                                        ' The button is hidden and its tag detached, so no earlier
                                        ' key's text box stays attached to it.
                                        Me.Clear_HelpListTag(Cls_HelpList(IntLoop_CtrlNo))

                                    Case Else
                                        '自動検索
                                        With Cls_SearchComboBox(IntLoop_CtrlNo)
                                            ' With a help table, the combo box is fixed to its
                                            ' first entry and locked.
                                            .SelectedIndex = 0
                                            .Enabled = False
                                        End With

                                        ' The text box stops short of the help button, which is
                                        ' then placed flush against its right edge. Example:
                                        ' Btn_SearchData.Left 600, help width 24, gap 4 and text
                                        ' left 300 give width 272 and a help button left of 572.
                                        Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Width = Btn_SearchData.Left - Cls_HelpList(IntLoop_CtrlNo).Width - IntCls_OneTexthorizontalSpace - Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Left

                                        Cls_HelpList(IntLoop_CtrlNo).Top = Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Top
                                        Cls_HelpList(IntLoop_CtrlNo).Left = Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Left + Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Width

                                        Cls_HelpList(IntLoop_CtrlNo).Enabled = BlnLoop_UseKindVisible
                                        Cls_HelpList(IntLoop_CtrlNo).Visible = BlnLoop_UseKindVisible

                                        Me.Clear_HelpListTag(Cls_HelpList(IntLoop_CtrlNo))

                                        ' The tag bundles this row's table number, field number,
                                        ' text box and value label. In this layout the field
                                        ' number is StrPub_Field_Name_No, whereas the multi-row
                                        ' layout takes it from HelpValueField.
                                        Dim ClsObj_Tag As New NSD_PG_HelpListButtonInfo
                                        ClsObj_Tag.Int_TableNo = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.HelpListTableNo(0)
                                        ClsObj_Tag.Str_FieldNo = StrPub_Field_Name_No
                                        ClsObj_Tag.Cls_TextBox = Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox
                                        ClsObj_Tag.Cls_SearchValueLabel = Cls_SearchValueLabel(IntLoop_CtrlNo)

                                        Cls_HelpList(IntLoop_CtrlNo).Tag = ClsObj_Tag

                                        ' SetButton ties the text box to the help button just
                                        ' configured.
                                        Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetButton = Cls_HelpList(IntLoop_CtrlNo)
                                End Select
                                ' The prompt uses MainDispNames(0), or DispNames(0) when the main
                                ' name is empty. When DispNames(0) itself is empty, the selected
                                ' key's Name is used whatever MainDispNames(0) holds.
                                If String.IsNullOrEmpty(Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.DispNames(0)) Then
                                    Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).InputCustomMsg = Cmb_SearchKeyName.SelectedItem.Name
                                ElseIf String.IsNullOrEmpty(Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.MainDispNames(0)) Then
                                    Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).InputCustomMsg = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.DispNames(0)
                                Else
                                    Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).InputCustomMsg = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.MainDispNames(0)
                                End If
                                Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).InputCustomMsg &= "を入力します。"
                                ' The row advances by the line height only, without the vertical
                                ' gap the multi-row layout adds.
                                If BlnLoop_UseKindVisible Then
                                    IntLoop_TopWork += IntCls_SearchItemLineHeight
                                End If

                            Else
                                ' In the multi-row layout, each row runs left to right at
                                ' IntLoop_TopWork: label, combo box, text box, then an optional
                                ' help button and value label.
                                Cls_SearchLabel(IntLoop_CtrlNo).Top = IntLoop_TopWork
                                Cls_SearchLabel(IntLoop_CtrlNo).Left = (Cmb_SearchKeyName.Left + Cmb_SearchKeyName.Width) + IntCls_OneTexthorizontalSpace
                                ' Every label gets the width measured in step 1, which stays 0
                                ' when step 1 was skipped for lack of sub names.
                                Cls_SearchLabel(IntLoop_CtrlNo).Width = IntLoop_ComboMaxWidth

                                Cls_SearchValueLabel(IntLoop_CtrlNo).Top = IntLoop_TopWork

                                ' Row 0 takes its caption and prompt from the main names; later
                                ' rows take the next sub name.
                                If IntLoop_CtrlNo = 0 Then
                                    If String.IsNullOrEmpty(Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.MainDispNames(0)) Then
                                        Cls_SearchLabel(IntLoop_CtrlNo).Text = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.DispNames(0)
                                    Else
                                        Cls_SearchLabel(IntLoop_CtrlNo).Text = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.MainDispNames(0)
                                    End If
                                    If String.IsNullOrEmpty(Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.DispNames(0)) Then
                                        Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).InputCustomMsg = Cmb_SearchKeyName.SelectedItem.Name
                                    ElseIf String.IsNullOrEmpty(Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.MainDispNames(0)) Then
                                        Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).InputCustomMsg = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.DispNames(0)
                                    Else
                                        Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).InputCustomMsg = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.MainDispNames(0)
                                    End If
                                    Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).InputCustomMsg &= "を入力します。"
                                Else
                                    If StrLoop_ArraySubDispNames IsNot Nothing Then
                                        ' At most KeyCount - 1 sub names are used, so no more than
                                        ' KeyCount rows get a caption.
                                        If IntLoop_KeyCount - 1 > IntLoop_CtrlValueIndex Then
                                            Cls_SearchLabel(IntLoop_CtrlNo).Text = StrLoop_ArraySubDispNames(IntLoop_CtrlValueIndex)
                                            IntLoop_CtrlValueIndex += 1
                                        Else
                                            Cls_SearchLabel(IntLoop_CtrlNo).Text = Nothing
                                        End If
                                    Else
                                        Cls_SearchLabel(IntLoop_CtrlNo).Text = Nothing
                                    End If
                                    Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).InputCustomMsg = Cls_SearchLabel(IntLoop_CtrlNo).Text & "を入力します。"
                                End If

                                ' Visibility is recomputed from the caption. A row without caption
                                ' text is hidden together with its combo box, text box and help
                                ' button, whatever the key count said.
                                BlnLoop_UseKindVisible = Not String.IsNullOrEmpty(Cls_SearchLabel(IntLoop_CtrlNo).Text)
                                Cls_SearchLabel(IntLoop_CtrlNo).Visible = BlnLoop_UseKindVisible
                                Cls_SearchLabel(IntLoop_CtrlNo).Enabled = BlnLoop_UseKindVisible
                                If BlnLoop_UseKindVisible Then
                                    IntLoop_KeyNameLeft = Cls_SearchLabel(IntLoop_CtrlNo).Left
                                End If

                                Cls_SearchComboBox(IntLoop_CtrlNo).Top = IntLoop_TopWork
                                Cls_SearchComboBox(IntLoop_CtrlNo).Visible = BlnLoop_UseKindVisible
                                Cls_SearchComboBox(IntLoop_CtrlNo).Enabled = BlnLoop_UseKindVisible
                                Cls_SearchComboBox(IntLoop_CtrlNo).TabStop = BlnLoop_UseKindVisible

                                ' Because all labels share one width, every combo box in this
                                ' layout starts at the same left edge.
                                Cls_SearchComboBox(IntLoop_CtrlNo).Left = Cls_SearchLabel(IntLoop_CtrlNo).Left + Cls_SearchLabel(IntLoop_CtrlNo).Width + IntCls_OneTexthorizontalSpace

                                ' The text box top sits one pixel below the row top used by the
                                ' label and combo box.
                                Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Top = IntLoop_TopWork + 1
                                Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Visible = BlnLoop_UseKindVisible
                                Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Enabled = BlnLoop_UseKindVisible
                                Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.TabStop = BlnLoop_UseKindVisible

                                Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Left = Cls_SearchComboBox(IntLoop_CtrlNo).Left + Cls_SearchComboBox(IntLoop_CtrlNo).Width + IntCls_OneTexthorizontalSpace


                                ' The help table number is read per row here, whereas the
                                ' single-row layout always uses entry 0.
                                Select Case Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.HelpListTableNo(IntLoop_CtrlNo)
                                    Case -1, 0
                                        '-1:文字列,0:コンボボックス選択

                                        Select Case StrLoop_KeyList(IntLoop_CtrlNo)
                                            ' Style "0" keeps the text box at IntCls_TextMinWidth
                                            ' and gives the space between it and Btn_SearchData to
                                            ' the value label. The combo box is locked to its
                                            ' first entry.
                                            Case "0"
                                                Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Width = IntCls_TextMinWidth

                                                Cls_SearchValueLabel(IntLoop_CtrlNo).Visible = True
                                                Cls_SearchValueLabel(IntLoop_CtrlNo).Enabled = True
                                                With Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox
                                                    Cls_SearchValueLabel(IntLoop_CtrlNo).Left = .Left + .Width + IntCls_OneTexthorizontalSpace
                                                    Cls_SearchValueLabel(IntLoop_CtrlNo).Width = Btn_SearchData.Left - IntCls_OneTexthorizontalSpace - Cls_SearchValueLabel(IntLoop_CtrlNo).Left
                                                End With

                                                Cls_SearchComboBox(IntLoop_CtrlNo).Enabled = False
                                                Cls_SearchComboBox(IntLoop_CtrlNo).SelectedIndex = 0

                                            Case Else
                                                ' Other styles stretch the text box to one gap
                                                ' before Btn_SearchData and hide the value label.
                                                Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Width = Btn_SearchData.Left - IntCls_OneTexthorizontalSpace - Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Left
                                                Cls_SearchValueLabel(IntLoop_CtrlNo).Visible = False
                                                Cls_SearchValueLabel(IntLoop_CtrlNo).Enabled = False

                                        End Select
                                        Cls_HelpList(IntLoop_CtrlNo).Enabled = False
                                        Cls_HelpList(IntLoop_CtrlNo).Visible = False

                                        Me.Clear_HelpListTag(Cls_HelpList(IntLoop_CtrlNo))

                                    Case Else
                                        '自動検索
                                        With Cls_SearchComboBox(IntLoop_CtrlNo)
                                            ' With a help table, the combo box is fixed to its
                                            ' first entry and locked, as in the single-row layout.
                                            .SelectedIndex = 0
                                            .Enabled = False
                                        End With

                                        ' Style "0" narrows the text box; the remaining width goes
                                        ' to the value label, which is placed after the help
                                        ' button further down.
                                        Select Case StrLoop_KeyList(IntLoop_CtrlNo)
                                            Case "0"
                                                Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Width = IntCls_TextMinWidth
                                                Cls_SearchComboBox(IntLoop_CtrlNo).Enabled = False
                                                Cls_SearchComboBox(IntLoop_CtrlNo).SelectedIndex = 0
                                            Case Else
                                                Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Width = Btn_SearchData.Left - Cls_HelpList(IntLoop_CtrlNo).Width - IntCls_OneTexthorizontalSpace - Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Left
                                                Cls_SearchValueLabel(IntLoop_CtrlNo).Visible = False
                                                Cls_SearchValueLabel(IntLoop_CtrlNo).Enabled = False
                                        End Select

                                        ' The help button is positioned only after the text box
                                        ' width is final, because it sits at the text box's right
                                        ' edge.
                                        Cls_HelpList(IntLoop_CtrlNo).Top = Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Top
                                        Cls_HelpList(IntLoop_CtrlNo).Left = Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Left + Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Width

                                        Cls_HelpList(IntLoop_CtrlNo).Enabled = BlnLoop_UseKindVisible
                                        Cls_HelpList(IntLoop_CtrlNo).Visible = BlnLoop_UseKindVisible

                                        Me.Clear_HelpListTag(Cls_HelpList(IntLoop_CtrlNo))

                                        ' With style "0", the value label starts one gap after the
                                        ' help button and runs to one gap before Btn_SearchData;
                                        ' other styles leave it hidden as set above.
                                        Select Case StrLoop_KeyList(IntLoop_CtrlNo)
                                            Case "0"
                                                Cls_SearchValueLabel(IntLoop_CtrlNo).Visible = True
                                                Cls_SearchValueLabel(IntLoop_CtrlNo).Enabled = True
                                                With Cls_HelpList(IntLoop_CtrlNo)
                                                    Cls_SearchValueLabel(IntLoop_CtrlNo).Left = .Left + .Width + IntCls_OneTexthorizontalSpace
                                                    Cls_SearchValueLabel(IntLoop_CtrlNo).Width = Btn_SearchData.Left - IntCls_OneTexthorizontalSpace - Cls_SearchValueLabel(IntLoop_CtrlNo).Left
                                                End With
                                            Case Else
                                        End Select

                                        Dim ClsObj_Tag As New NSD_PG_HelpListButtonInfo
                                        ClsObj_Tag.Int_TableNo = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.HelpListTableNo(IntLoop_CtrlNo)
                                        ' The field number comes from this row's HelpValueField
                                        ' entry.
                                        ClsObj_Tag.Str_FieldNo = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.HelpValueField(IntLoop_CtrlNo)
                                        ClsObj_Tag.Cls_TextBox = Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox
                                        ClsObj_Tag.Cls_SearchValueLabel = Cls_SearchValueLabel(IntLoop_CtrlNo)

                                        Cls_HelpList(IntLoop_CtrlNo).Tag = ClsObj_Tag

                                End Select
                                If BlnLoop_UseKindVisible Then
                                    ' Visible rows in this layout advance by the line height plus
                                    ' one vertical gap.
                                    IntLoop_TopWork += IntCls_SearchItemLineHeight + IntCls_OneTextVerticalSpace
                                End If
                            End If

                            ' IntCls_BeforeKeyIndex remembers each row's combo selection per
                            ' search key, stored as index + 1 so that 0 means nothing is recorded.
                            ' The first visit records the current selection; later visits restore
                            ' it. Example: selection 2 is stored as 3 and restored as 3 - 1 = 2,
                            ' while a selection of -1 stores 0 and stays unrecorded.
                            If IntCls_BeforeKeyIndex(IntLoop_CtrlNo, Cmb_SearchKeyName.SelectedIndex) = 0 Then
                                IntCls_BeforeKeyIndex(IntLoop_CtrlNo, Cmb_SearchKeyName.SelectedIndex) = Cls_SearchComboBox(IntLoop_CtrlNo).SelectedIndex + 1
                            Else
                                Cls_SearchComboBox(IntLoop_CtrlNo).SelectedIndex = IntCls_BeforeKeyIndex(IntLoop_CtrlNo, Cmb_SearchKeyName.SelectedIndex) - 1
                            End If

                            ' The last visible text box supplies the left edge and bottom used for
                            ' the use-kind controls after the loop.
                            If Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Visible = True Then
                                IntLoop_UseKindSearchInfoLeft = Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Left
                                IntLoop_UseKindSearchInfoTop = Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Top + Cls_CtrlInfo.Cls_TextBox(IntLoop_CtrlNo).SetTextBox.Height
                            End If
                        Next

                        ' The use-kind controls go one gap below the last visible row: the label
                        ' under the search captions, the text box under the search text boxes and
                        ' the combo box to its right. The list top then moves past one more row
                        ' and two gaps.
                        If BlnCls_UseKind = True Then
                            With Lbl_UseKind
                                .Left = IntLoop_KeyNameLeft
                                .Top = IntLoop_UseKindSearchInfoTop + IntCls_OneTextVerticalSpace
                            End With
                            With Txt_UseKind
                                .Left = IntLoop_UseKindSearchInfoLeft
                                .Top = IntLoop_UseKindSearchInfoTop + IntCls_OneTextVerticalSpace
                            End With
                            With Cmb_UseKind
                                .Left = Txt_UseKind.Left + Txt_UseKind.Width + IntCls_OneTexthorizontalSpace
                                .Top = IntLoop_UseKindSearchInfoTop + IntCls_OneTextVerticalSpace
                            End With
                            IntLoop_UseKindSearchInfoTop = IntLoop_UseKindSearchInfoTop + IntCls_SearchItemLineHeight + (IntCls_OneTextVerticalSpace * 2)
                        Else
                            IntLoop_UseKindSearchInfoTop = IntLoop_UseKindSearchInfoTop + IntCls_OneTextVerticalSpace
                        End If

                        ' The list must also start below Chk_AutoNoCount.
                        If Chk_AutoNoCount.Top + Chk_AutoNoCount.Height > IntLoop_UseKindSearchInfoTop Then
                            IntLoop_UseKindSearchInfoTop = Chk_AutoNoCount.Top + Chk_AutoNoCount.Height + IntCls_OneTextVerticalSpace
                        End If

                        LV_Data.Top = IntLoop_UseKindSearchInfoTop
                        ' The list fills the space down to Btn_AllSelect, less one gap and one
                        ' pixel. Example: Btn_AllSelect.Top 500, list top 120 and gap 4 give a
                        ' height of 500 - (120 + 4 + 1) = 375.
                        LV_Data.Height = Btn_AllSelect.Top - (LV_Data.Top + IntCls_OneTextVerticalSpace + 1)

                        If BlnCls_SetStartCtrlValue Then
                            '開始時の値を設定

                            Dim StrLoop_ArrayCtrlValue() As String = (ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_Help_SearchStringNo(IntCls_TableNo) & ",,,,,").Split(",")

                            '自動表示の前に設定されていた項目を表示する
                            For IntLoop_ComboNo As Integer = 0 To Cls_SearchComboBox.Length - 1
                                ' The saved selections for this table are comma-separated, with
                                ' five commas appended so combo numbers 0 to 5 always find an
                                ' entry. Empty or non-numeric entries, and combo boxes that are
                                ' not visible, are skipped.
                                If Cls_SearchComboBox(IntLoop_ComboNo).Visible AndAlso IsNumeric(StrLoop_ArrayCtrlValue(IntLoop_ComboNo)) Then
                                    Dim IntLoop_SelectedIndex As Integer = Convert.ToInt32(StrLoop_ArrayCtrlValue(IntLoop_ComboNo))

                                    ' Saved indexes at or beyond the combo box's item count are
                                    ' ignored.
                                    If IntLoop_SelectedIndex < Cls_SearchComboBox(IntLoop_ComboNo).Items.Count Then
                                        Cls_SearchComboBox(IntLoop_ComboNo).SelectedIndex = IntLoop_SelectedIndex
                                    End If
                                End If
                            Next

                            ' The restore is skipped for a table without auto-numbering
                            ' permission, which keeps the unchecked, disabled state set near the
                            ' top.
                            If IntCls_AutoNoCountTableNo = -1 OrElse ClsPub_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(IntCls_AutoNoCountTableNo) Then
                                Chk_AutoNoCount.Checked = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Bln_Help_AutoStringCheck(IntCls_AutoNoCountTableNo)
                            End If

                        End If
                    End If
                End If
            End If

        Catch ex As Exception

        Finally
            ' This also runs after an exception ended the rebuild early, so the flag never stays
            ' raised.
            BlnCls_SearchKeyNameChange = False

        End Try

    End Sub

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     一覧へのカラム幅を取得する</summary>
    ''' <param name="IntVal_SearchNo">
    '''     (INPUT) 検索条件No</param>
    ''' <param name="IntVal_Width">
    '''     (OUTPUT) 一覧のカラム幅</param>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Private Sub Get_ColumsWidth(ByVal IntVal_SearchNo As Integer, ByRef IntVal_Width() As Integer)

        Try

            ' NSD_StringInfo is used only for NSDSplit, and the Using block disposes of it.
            Using ClsObj_NSDString As New NSDClass.NSD_StringInfo

                Dim StrLoop_ColumnsWidth As String() = Nothing
                ' The saved text for IntCls_TableNo holds one ';'-separated segment per search key
                ' index, each a ','-separated list of widths for the shown columns, as written by
                ' Set_ColumsWidth. Example: "120,80;;200" holds two widths for key 0, none for key
                ' 1 and one for key 2.
                If ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_Help_ColumnsWidth IsNot Nothing Then
                    StrLoop_ColumnsWidth = ClsObj_NSDString.NSDSplit(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_Help_ColumnsWidth(IntCls_TableNo) & ";", ";")
                End If

                Dim IntLoop_ComboCount As Integer = Cmb_SearchKeyName.Items.Count
                ' Resizing to the key count plus one gives every key index an entry even when
                ' nothing was saved; ReDim Preserve on a Nothing array creates a new array with
                ' Nothing entries.
                ReDim Preserve StrLoop_ColumnsWidth(IntLoop_ComboCount)

                Dim Int_Columns As Integer = 0
                If Cls_FileInfo IsNot Nothing AndAlso Cls_FileInfo.SearchHelpDispInfo IsNot Nothing Then

                    Int_Columns = Cls_FileInfo.SearchHelpDispInfo(IntVal_SearchNo).DispNames.Length
                    ' The output starts as the definition widths of every definition column, shown
                    ' or not, so columns without a saved value keep their defaults.
                    ReDim IntVal_Width(Int_Columns - 1)
                    With Cls_FileInfo.SearchHelpDispInfo(IntVal_SearchNo)
                        For IntLoop_LvColumnsNo As Integer = 0 To .DispNames.Length - 1
                            IntVal_Width(IntLoop_LvColumnsNo) = .Width(IntLoop_LvColumnsNo)
                        Next
                    End With
                End If

                ' With no definition columns there is nothing to override, and the output array is
                ' left as the caller passed it.
                If Int_Columns <> 0 Then
                    ' The buffer is resized to the definition column count so the loop cannot run
                    ' past it; padded entries are Nothing, which IsNumeric rejects.
                    Dim StrLoop_WidthBuf() As String = ClsObj_NSDString.NSDSplit(StrLoop_ColumnsWidth(IntVal_SearchNo) & ",", ",")

                    ReDim Preserve StrLoop_WidthBuf(Int_Columns - 1)

                    ' IntLoop_ListColNo counts shown columns only, so it never exceeds the
                    ' definition index and stays inside the buffer.
                    Dim IntLoop_ListColNo As Integer = 0
                    For IntLoop_LvColumnsNo As Integer = 0 To StrLoop_WidthBuf.Length - 1
                        ' Saved widths follow the list's column order, so only columns shown in
                        ' the list take the next saved entry.
                        If (Cls_FileInfo.SearchHelpDispInfo(IntVal_SearchNo).DispListStyle(IntLoop_LvColumnsNo) And 1) <> 0 Then
                            ' Non-numeric entries keep the default width. Example: styles 1, 0, 1
                            ' with saved "150,90" give column 0 a width of 150, leave column 1 at
                            ' its default and give column 2 a width of 90.
                            If IsNumeric(StrLoop_WidthBuf(IntLoop_ListColNo)) Then
                                IntVal_Width(IntLoop_LvColumnsNo) = CInt(ConvertSing(StrLoop_WidthBuf(IntLoop_ListColNo)))
                            End If
                            IntLoop_ListColNo += 1
                        End If
                    Next IntLoop_LvColumnsNo
                End If

            End Using

        Catch ex As Exception

        End Try

    End Sub

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     一覧カラム幅を保存する </summary>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Private Sub Set_ColumsWidth()

        Try
            Using ClsObj_NSDString As New NSDClass.NSD_StringInfo

                ' Widths are filed under the selected key's Int_Index, so this must run while
                ' LV_Data still holds that key's columns.
                Dim IntLoop_SearchNo As Integer = CType(Cmb_SearchKeyName.SelectedItem, NSDSearchDataInfo.NSD_HelpSelsectDispInfo).Int_Index

                Dim StrLoop_ColumnsWidth As String() = Nothing
                If ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_Help_ColumnsWidth IsNot Nothing Then
                    StrLoop_ColumnsWidth = ClsObj_NSDString.NSDSplit(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_Help_ColumnsWidth(IntCls_TableNo) & ";", ";")
                End If

                Dim IntLoop_ComboCount As Integer = Cmb_SearchKeyName.Items.Count
                Dim StrLoop_WidthWork As String = Nothing
                With LV_Data
                    ' Only the ListView's columns are saved, in list order. These are the shown
                    ' definition columns, matching the order in which Get_ColumsWidth consumes
                    ' entries. Example: widths 150 and 90 give "150,90".
                    For IntLoop_ColNo As Integer = 0 To .Columns.Count - 1
                        If IntLoop_ColNo <> 0 Then
                            StrLoop_WidthWork = StrLoop_WidthWork & ","
                        End If
                        StrLoop_WidthWork = StrLoop_WidthWork & .Columns(IntLoop_ColNo).Width.ToString
                    Next

                End With
                ' Sizing to the key count plus one gives the selected key a slot even when nothing
                ' was saved before, and the other keys' segments are kept.
                ReDim Preserve StrLoop_ColumnsWidth(IntLoop_ComboCount)
                StrLoop_ColumnsWidth(IntLoop_SearchNo) = StrLoop_WidthWork

                Dim StrLoop_DataWork As String = Nothing
                ' Segments are rejoined with ';', empty ones included, so each key keeps its
                ' position. Example: "100,50", "90,60" and an empty third segment give
                ' "100,50;90,60;".
                For IntLoop_ComboNo As Integer = 0 To StrLoop_ColumnsWidth.Length - 1
                    If IntLoop_ComboNo <> 0 Then
                        StrLoop_DataWork = StrLoop_DataWork & ";"
                    End If
                    StrLoop_DataWork = StrLoop_DataWork & StrLoop_ColumnsWidth(IntLoop_ComboNo)
                Next

                ' The result goes back into the per-table setting that Get_ColumsWidth reads.
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_Help_ColumnsWidth(IntCls_TableNo) = StrLoop_DataWork

            End Using

        Catch ex As Exception

        End Try

    End Sub


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     ヘルプのフォームのサイズを記憶する</summary>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Private Sub Set_FormSize()
        Try

            ' Only Maximized is recorded as True; a minimized window is saved with False.
            Dim StrLoop_Maximum As String = "False"
            If Me.WindowState = FormWindowState.Maximized Then
                StrLoop_Maximum = "True"
            End If

            ' Stored as "width,height,True|False", for example "800,600,False". When the window is
            ' maximized or minimized, the saved width and height are its restore bounds.
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_Help_FormSize(IntCls_TableNo) = If(Me.WindowState = FormWindowState.Normal, Me.Width, Me.RestoreBounds.Width).ToString & "," & If(Me.WindowState = FormWindowState.Normal, Me.Height, Me.RestoreBounds.Height).ToString & "," & StrLoop_Maximum

        Catch ex As Exception


        End Try

    End Sub

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     コントロールのタグをクリアする</summary>
    ''' <param name="ClsRef_HelpBtn">
    '''     (INPUT) ヘルプボタン</param>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Private Sub Clear_HelpListTag(ByRef ClsRef_HelpBtn As Button)
        Try
            ' The old tag's text box and value label references are cleared before the tag is
            ' dropped, so that object no longer points at these controls even if it is still
            ' referenced elsewhere.
            If ClsRef_HelpBtn.Tag IsNot Nothing Then
                ' A Tag of another type makes this cast throw; the exception is caught and the Tag
                ' is then left as it was.
                With CType(ClsRef_HelpBtn.Tag, NSD_PG_HelpListButtonInfo)
                    .Cls_TextBox = Nothing
                    .Cls_SearchValueLabel = Nothing
                End With
            End If
            ' A button without a tag ends up with Nothing here as well, so the caller can always
            ' assign a fresh tag afterwards.
            ClsRef_HelpBtn.Tag = Nothing
        Catch ex As Exception

        End Try
    End Sub

End Class
