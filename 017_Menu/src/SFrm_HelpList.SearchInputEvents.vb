' Handles the keyboard, selection and click events of the help list form's search area: the search
' key and search string combo boxes, the generated search text boxes, and the lookup buttons
' linked to them. Key presses move focus among the visible entries of Cls_CtrlInfo.Cls_TextBox,
' step combo selections, or run GetSearchDataList. When a lookup text box loses focus, or its
' button's dialog returns a choice, the record number found goes to Set_DataReadAndCtrl, which
' reads that record and writes its fields into the text box and its value label.
' Cls_CtrlInfo.Cls_TextBox, Cls_SearchComboBox and Cls_HelpList are addressed by the same index,
' and every handler here swallows exceptions silently.
Imports Menu.NSDDataFile


Partial Public Class SFrm_HelpList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enables or disables the three bulk selection buttons together; in single-select mode the
    ''' argument is ignored and the buttons are both disabled and hidden.
    ''' </summary>
    Private Sub SetDataSelectButtonEnabled(ByVal BlnVal_Enabled As Boolean)
        Try
            If BlnCls_MultiSelect = True Then
                Btn_AllSelect.Enabled = BlnVal_Enabled
                Btn_AllNotSelect.Enabled = BlnVal_Enabled
                Btn_AllChange.Enabled = BlnVal_Enabled
            Else
                Btn_AllSelect.Enabled = False
                Btn_AllNotSelect.Enabled = False
                Btn_AllChange.Enabled = False
                Btn_AllSelect.Visible = False
                Btn_AllNotSelect.Visible = False
                Btn_AllChange.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shared KeyDown for the search combo boxes: the configured help-list key opens the dropdown,
    ''' and Enter moves focus to the first entry of Cls_SearchComboBox that is both visible and
    ''' enabled, scanning from index 0, so focus can land back on the same combo.
    ''' </summary>
    Private Sub Cmb_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles Cmb_SearchKeyName.KeyDown, Cmb_SearchString01.KeyDown, Cmb_SearchString02.KeyDown, _
        Cmb_SearchString03.KeyDown, Cmb_SearchString04.KeyDown, Cmb_SearchString05.KeyDown, Cmb_UseKind.KeyDown
        'ComboBoxKeyDownイベント

        Try
            Select Case e.KeyCode
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    CType(sender, ComboBox).DroppedDown = True
                Case Windows.Forms.Keys.Enter
                    Dim ComboBox_tmp As ComboBox
                    For index As Integer = 0 To Cls_SearchComboBox.Length - 1
                        ComboBox_tmp = Cls_SearchComboBox(index)
                        If ComboBox_tmp.Visible = True AndAlso ComboBox_tmp.Enabled = True Then
                            ComboBox_tmp.Focus()
                            Exit For
                        End If
                    Next
            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Records the user's pick per search string combo and per selected search key in
    ''' IntCls_BeforeKeyIndex, stored one-based: SelectedIndex 2 in Cmb_SearchString03 under key 1
    ''' writes 3 into (2, 1), and a cleared selection (-1) writes 0.
    ''' </summary>
    Private Sub Cmb_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Cmb_SearchString01.SelectedIndexChanged, Cmb_SearchString02.SelectedIndexChanged, Cmb_SearchString03.SelectedIndexChanged, _
        Cmb_SearchString04.SelectedIndexChanged, Cmb_SearchString05.SelectedIndexChanged           'SelectedIndexChanged()
        Try


            ' While this flag is True the change is not recorded, and nothing is recorded when no
            ' search key is selected.
            If BlnCls_Cmb_SearchString_SelectedIndexChanged = False Then
                If Cmb_SearchKeyName.SelectedIndex <> -1 Then
                    Dim index As Integer = 0

                    ' Maps the sender to its row in IntCls_BeforeKeyIndex; any other sender keeps
                    ' row 0.
                    If Object.Equals(sender, Cmb_SearchString01) = True Then
                        index = 0

                    ElseIf Object.Equals(sender, Cmb_SearchString02) = True Then
                        index = 1

                    ElseIf Object.Equals(sender, Cmb_SearchString03) = True Then
                        index = 2

                    ElseIf Object.Equals(sender, Cmb_SearchString04) = True Then
                        index = 3

                    ElseIf Object.Equals(sender, Cmb_SearchString05) = True Then
                        index = 4

                    End If
                    IntCls_BeforeKeyIndex(index, Cmb_SearchKeyName.SelectedIndex) = CType(sender, ComboBox).SelectedIndex + 1


                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same search that Enter triggers in the last search entry.
    ''' </summary>
    Private Sub Btn_SearchData_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Btn_SearchData.Click        '検索
        Try

            GetSearchDataList()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' KeyDown for the search text boxes and Cls_UseTextBox: PageUp/PageDown step the combo paired
    ''' with the box, Shift with them steps the search key combo, and Up, Down and Enter move focus
    ''' forward or back or start a search.
    ''' </summary>
    Private Sub Txt_SearchTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        '検索項目・検索文字テキストボックスのKeyDown

        Try
            Select Case e.KeyCode
                Case Keys.PageUp
                    ' Shift+PageUp moves the search key to the previous item and stops at the
                    ' first one.
                    If e.Shift = True Then

                        '   Shift＋PageUp

                        If Cmb_SearchKeyName.SelectedIndex <> 0 Then
                            Cmb_SearchKeyName.SelectedIndex -= 1
                        End If
                    Else

                        '   PageUp

                        Dim index As Integer = -1
                        ' Position of the sender in Cls_CtrlInfo.Cls_TextBox; the same position
                        ' addresses its paired combo in Cls_SearchComboBox.
                        For cnt As Integer = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                            If Cls_CtrlInfo.Cls_TextBox(cnt).SetTextBox Is sender Then
                                index = cnt
                                Exit For
                            End If
                        Next

                        ' Steps back one item but never past the first.
                        If Cls_SearchComboBox(index).SelectedIndex <> 0 Then
                            Cls_SearchComboBox(index).SelectedIndex -= 1
                        End If

                    End If

                Case Keys.PageDown
                    ' Shift+PageDown advances the search key, bounded by the last item: with 4
                    ' items, index 3 stays at 3.
                    If e.Shift = True Then

                        '   Shift＋PageDown

                        If Cmb_SearchKeyName.SelectedIndex < Cmb_SearchKeyName.Items.Count - 1 Then
                            Cmb_SearchKeyName.SelectedIndex += 1
                        End If
                    Else

                        '   PageDown

                        Dim index As Integer = -1
                        For cnt As Integer = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                            If Cls_CtrlInfo.Cls_TextBox(cnt).SetTextBox Is sender Then
                                index = cnt
                                Exit For
                            End If
                        Next
                        ' Steps forward one item but never past the last.
                        If Cls_SearchComboBox(index).SelectedIndex < Cls_SearchComboBox(index).Items.Count - 1 Then
                            Cls_SearchComboBox(index).SelectedIndex += 1
                        End If

                    End If

                ' Up from Cls_UseTextBox wraps to the last visible search text box; from a search
                ' text box it goes to the nearest visible one above, and on the first box (index
                ' 0) nothing happens.
                Case Keys.Up

                    '  前のコントロールにフォーカス移動

                    If Cls_UseTextBox.SetTextBox Is sender Then

                        ' Scans from the end so the bottom-most visible search box gets focus.
                        For cnt As Integer = Cls_CtrlInfo.Cls_TextBox.Length - 1 To 0 Step -1
                            If Cls_CtrlInfo.Cls_TextBox(cnt).SetTextBox.Visible = True Then
                                Cls_CtrlInfo.Cls_TextBox(cnt).SetTextBox.Focus()
                                Exit For
                            End If
                        Next

                    Else
                        '最後のコントロールからか
                        Dim index As Integer = -1
                        'indexを求める

                        For cnt As Integer = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                            If Cls_CtrlInfo.Cls_TextBox(cnt).SetTextBox Is sender Then
                                index = cnt
                                Exit For
                            End If

                        Next
                        '最後でないとき
                        If index <> 0 Then
                            Dim index_after As Integer = -1
                            ' Hidden boxes are skipped: from index 3 with index 2 hidden, index 1
                            ' gets focus; if none above is visible, index_after stays -1 and focus
                            ' does not move.
                            For cnt As Integer = index - 1 To 0 Step -1
                                If Cls_CtrlInfo.Cls_TextBox(cnt).SetTextBox.Visible = True Then
                                    index_after = cnt
                                    Exit For
                                End If
                            Next

                            'Indexが見つかったとき
                            If index_after <> -1 Then
                                Cls_CtrlInfo.Cls_TextBox(index_after).SetTextBox.Focus()
                            End If

                        End If
                    End If

                ' Down and Enter share forward navigation; only at the end of the chain do they
                ' differ, Enter searching and Down entering the result list.
                Case Keys.Down, Keys.Enter
                    '   行の最下行かを調べる

                    '後のコントロールからか
                    If Cls_UseTextBox.SetTextBox Is sender Then
                        Select Case e.KeyCode
                            Case Windows.Forms.Keys.Enter
                                GetSearchDataList()
                            Case Windows.Forms.Keys.Down
                                ' An empty result list leaves focus where it is.
                                If LV_Data.Items.Count = 0 Then
                                    'LV_Data_Helpに移る
                                Else
                                    'LV_Data_Helpに移る
                                    LV_Data.Focus()
                                End If
                        End Select
                    Else
                        'indexを求める
                        Dim index As Integer = -1
                        For cnt As Integer = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                            If Cls_CtrlInfo.Cls_TextBox(cnt).SetTextBox Is sender Then
                                index = cnt
                                Exit For
                            End If
                        Next
                        '次にFocus移動できるコントロールを調べる
                        Dim index_after As Integer = -1
                        ' Next visible search text box after the sender; -1 when the sender is the
                        ' last visible one.
                        For cnt As Integer = index + 1 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                            If Cls_CtrlInfo.Cls_TextBox(cnt).SetTextBox.Visible = True Then
                                index_after = cnt
                                Exit For
                            End If
                        Next
                        '次にFocus移動できるコントロールがなかったとき
                        If index_after = -1 Then
                            '抽出項目があったとき
                            If BlnCls_UseKind = True Then
                                ' With the use-kind box present, leaving the last search box
                                ' always lands there, so only that box starts the search or enters
                                ' the list.
                                Cls_UseTextBox.SetTextBox.Focus()
                            Else
                                ' Without the use-kind box, the last visible search text box acts
                                ' as the final entry: Enter searches and Down enters LV_Data when
                                ' it has rows.
                                Select Case e.KeyCode
                                    Case Windows.Forms.Keys.Enter
                                        GetSearchDataList()
                                    Case Windows.Forms.Keys.Down
                                        If LV_Data.Items.Count = 0 Then
                                            'LV_Data_Helpに移る
                                        Else
                                            'LV_Data_Helpに移る
                                            LV_Data.Focus()
                                        End If
                                End Select
                                Exit Sub
                            End If
                        Else
                            'Focusを移す
                            Cls_CtrlInfo.Cls_TextBox(index_after).SetTextBox.Focus()
                        End If
                    End If

            End Select

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The help-list key in an NSDTextBox clicks its linked SetButton to open the lookup; boxes
    ''' with no linked button ignore the key.
    ''' </summary>
    Private Sub TextKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'テキストボックスのKeyDown

        Try
            If e.KeyCode = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList Then
                Dim Cls_Temp As NSDTextBox = CType(sender, NSDTextBox)

                If Cls_Temp.SetButton Is Nothing Then
                Else
                    Cls_Temp.SetButton.PerformClick()
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On leaving a lookup text box, finds the record matching what was typed and fills the box and
    ''' its label from it, or resets them when nothing matches.
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        'テキストボックスFocus移動

        Try
            Dim index As Integer = -1
            ' Compares the sender with the array entries themselves, last to first; if none
            ' matches, index stays -1 and nothing is done.
            For cnt As Integer = Cls_CtrlInfo.Cls_TextBox.Length - 1 To 0 Step -1
                If sender Is Cls_CtrlInfo.Cls_TextBox(cnt) Then
                    index = cnt
                    Exit For
                End If
            Next

            'テキストボックスが見つかったとき
            If index <> -1 Then
                'Selecterが作成されているとき
                If Not Cls_HelpList Is Nothing AndAlso Cls_HelpList.Length > index Then
                    '情報があるとき
                    Dim Cls_NSD_PG_HelpListButtonInfo As NSD_PG_HelpListButtonInfo = CType(Cls_HelpList(index).Tag, NSD_PG_HelpListButtonInfo)
                    ' The lookup configuration lives in the Tag of the matching Cls_HelpList
                    ' button; without it no lookup runs.
                    If Not Cls_NSD_PG_HelpListButtonInfo Is Nothing Then
                        'データファイル情報
                        Dim Cls_FileInfo As NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(Cls_NSD_PG_HelpListButtonInfo.Int_TableNo)
                        '検索情報配列のSTART位
                        Dim IntTmp_Start As Integer = 0
                        '検索情報配列フィールド
                        Dim FieldNoAry() As String = Cls_NSD_PG_HelpListButtonInfo.Str_FieldNo.Split(",")
                        ' The first comma-separated entry of Str_FieldNo names the key field, and
                        ' its position among SearchHelpDispInfo(0).FieldNames picks the SearchInfo
                        ' entry used; if it is at position 2, IntTmp_Start is 2, and an empty or
                        ' unmatched name leaves 0.
                        If String.IsNullOrEmpty(FieldNoAry(0)) = False Then
                            '検索情報配列のSTART位取得
                            Dim strKeyName As String = FieldNoAry(0).Trim
                            For CntKeyName As Integer = 0 To Cls_FileInfo.SearchHelpDispInfo(0).FieldNames.Length - 1
                                If strKeyName = Cls_FileInfo.SearchHelpDispInfo(0).FieldNames(CntKeyName) Then
                                    IntTmp_Start = CntKeyName
                                    Exit For
                                End If
                            Next
                        End If

                        '引数保持するため
                        Dim Arr_Get_style(Cls_FileInfo.SearchInfo(IntTmp_Start).FieldNames.Length - 1) As NSDDataFile.NSD_SEARCH_GET_STYLE
                        ' Every key field of that search entry is matched with GET_EQUAL, giving
                        ' an exact-match lookup.
                        For CntField As Integer = 0 To Arr_Get_style.Length - 1
                            Arr_Get_style(CntField) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
                        Next

                        ' With the auto-number option checked, SetAutoNoCount is run for this
                        ' table and text box before the lookup.
                        If Chk_AutoNoCount.Checked = True Then
                            SetAutoNoCount(Cls_FileInfo, CType(Cls_NSD_PG_HelpListButtonInfo.Int_TableNo, NSDSystemTable.TableNo), IntTmp_Start, Nothing, Cls_NSD_PG_HelpListButtonInfo.Cls_TextBox)
                        End If

                        Dim DexptionAry() As String
                        If Cls_FileInfo.SearchInfo(IntTmp_Start).SearchHelpDispInfo.InsideSearchStyle(IntTmp_Start) Is Nothing = False Then
                            DexptionAry = Cls_FileInfo.SearchInfo(IntTmp_Start).SearchHelpDispInfo.InsideSearchStyle(IntTmp_Start).Split("+")
                        End If

                        '該当index情報 
                        Dim StrAry_Search As String()
                        '抽出情報設定
                        SetSearchData_UseKind(Cls_FileInfo, _
                                            Arr_Get_style(0), _
                                            StrAry_Search, _
                                            True, _
                                            NSDDataFile.NSD_DATA_USE_KIND.USE_OK)

                        '検索項目設定

                        Dim Cls_SearchField() As NSD_SEARCH_KEY_FIELDS_INFO = Nothing
                        ' Builds Cls_SearchField for the chosen search entry; elements 0 and 1 are
                        ' turned into the two search values passed below.
                        SetSerachData_SearchFieldsInfo(Cls_FileInfo, _
                                                    IntTmp_Start, _
                                                    StrAry_Search, _
                                                    Arr_Get_style, _
                                                    Cls_SearchField, _
                                                    True)

                        '検索文字保持
                        Dim Obj_StrAry(1) As Object
                        Obj_StrAry(0) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, Cls_SearchField(0))


                        ' Only the first "+"-joined field name of element 1 decides, by reflection
                        ' on FileType(0), whether that value is a date.
                        Dim FieldNoStr As String() = Cls_SearchField(1).Item(0).FieldName.Split("+")

                        Dim TmpFieldInfo As System.Reflection.FieldInfo = Cls_FileInfo.FileType(0).GetField(FieldNoStr(0))
                        '該当項目が日付項目か否か
                        Dim IntCls_IsDateFlg As Integer = -1
                        ' A date field sends Nothing as the second value and flag 10; otherwise
                        ' the converted value is sent with flag -1.
                        If ClsPub_DataFile.IsDateField(TmpFieldInfo) = True Then
                            Obj_StrAry(1) = Nothing
                            IntCls_IsDateFlg = 10
                        Else
                            Obj_StrAry(1) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, Cls_SearchField(1))
                        End If


                        '引数情報
                        Dim Cls_ArgumentInfo As New NSDDataFile.NSD_SEARCH_ARGUMENT_INFO
                        Cls_ArgumentInfo = ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, _
                                                                       IntTmp_Start, _
                                                                       0, _
                                                                       Obj_StrAry(0), _
                                                                       Cls_FileInfo.SearchInfo(IntTmp_Start), _
                                                                       Obj_StrAry(1), IntCls_IsDateFlg)


                        '取得件数
                        Dim GetCount As Integer = 1
                        Dim ClsNSD_SearchKeyList() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing
                        Dim BlnTmp_end As Boolean = False
                        Try
                            ' Requests a single record (GetCount 1) in STYLE_SMALL order; a
                            ' failure inside is swallowed and leaves BlnTmp_end False.
                            BlnTmp_end = ClsPub_DataFile.GetInputSearchKeyData(Cls_ArgumentInfo, _
                                                                        Arr_Get_style, _
                                                                        Cls_FileInfo.SearchInfo(IntTmp_Start), _
                                                                        IntTmp_Start, _
                                                                        ClsNSD_SearchKeyList, _
                                                                        GetCount, _
                                                                        NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False)
                        Catch ex As Exception

                        End Try

                        ' A hit passes the first record number; otherwise 0, which
                        ' Set_DataReadAndCtrl treats as no data.
                        If BlnTmp_end = True AndAlso Not ClsNSD_SearchKeyList Is Nothing Then
                            Set_DataReadAndCtrl(Cls_NSD_PG_HelpListButtonInfo, ClsNSD_SearchKeyList(0).Int64_RecodeNo)
                        Else
                            Set_DataReadAndCtrl(Cls_NSD_PG_HelpListButtonInfo, 0)
                        End If
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens a new single-select help list dialog for the button's table and, on OK, writes the
    ''' first selected record into the linked controls.
    ''' </summary>
    Private Sub Btn_HelpList_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        '検索項目Button
        Try
            Dim Cls_FileInfo As NSD_DataFileInfo = Nothing
            Dim Cls_NSD_PG_HelpListButtonInfo As NSD_PG_HelpListButtonInfo = CType(CType(sender, Button).Tag, NSD_PG_HelpListButtonInfo)

            '対象ファイル取得
            Dim IntTmp_TableNo As Integer = Cls_NSD_PG_HelpListButtonInfo.Int_TableNo
            Cls_FileInfo = ClsPub_DataFile.GetFileInfo(IntTmp_TableNo)

            Using SFrm_HelpList As New SFrm_HelpList()
                With SFrm_HelpList
                    ' Title is the table name with "台帳" removed and "一覧" appended; the caller's
                    ' font scale is passed on.
                    .Title = ClsPub_Table.TableName.GetTableName(CType(IntTmp_TableNo, NSDSystemTable.TableNo)).Replace("台帳", "") & "一覧"
                    .FileInfo = Cls_FileInfo
                    .SearchInfoNo = 0
                    .UseKind = False
                    .FontSizeRate = FontSizeRate
                    .MultiSelect = False
                    ' SearchKeyList is read inside the Using block, before the dialog is disposed.
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        'コントロールにデータセット
                        Set_DataReadAndCtrl(Cls_NSD_PG_HelpListButtonInfo, .SearchKeyList(0).Int64_RecodeNo)
                    End If
                End With
            End Using

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Str_FieldNo lists comma-separated items; an item's "+" parts are concatenated, and each part
    ''' lists "O"-separated alternatives, of which the first giving a value wins. Item 0 fills the
    ''' text box and the first later item without an apostrophe fills the label: "0,4+5O6" puts
    ''' field 0 in the box and field 4 followed by field 5 (or field 6 when 5 is Nothing) in the
    ''' label.
    ''' </summary>
    Private Sub Set_DataReadAndCtrl(ByRef ClsRef_OneInfo As SFrm_HelpList.NSD_PG_HelpListButtonInfo, ByVal Int64_ReadCodeNo As Int64)
        'コントロールにデータセット
        Try
            'ボタン設定ファイル情報
            Dim Cls_FileInfo As NSD_DataFileInfo = Nothing
            Cls_FileInfo = ClsPub_DataFile.GetFileInfo(ClsRef_OneInfo.Int_TableNo)

            Dim obj_Dypen As Object = Nothing       'データ格納
            Dim IntTmp_HenkanNo As Integer = 0      '変換Index
            '対象データがあるとき
            Dim BlnTmp_ReadOK As Boolean = False
            ' Record number 0 means no data: nothing is read and BlnTmp_ReadOK stays False.
            If Not Int64_ReadCodeNo = 0 Then
                BlnTmp_ReadOK = ClsPub_DataFile.Read_DataFile(obj_Dypen, IntTmp_HenkanNo, Cls_FileInfo.FileNo, Int64_ReadCodeNo)
            End If

            '項目１件ずつ所得する

            Dim BlnTmp_LabelStr As Boolean = False
            Dim FieldNoArry() As String = ClsRef_OneInfo.Str_FieldNo.Split(",")     '検索情報配列()
            For CntField As Integer = 0 To FieldNoArry.Length - 1
                '１項目ずつ取得する
                Dim FieldNoArryPls() As String = FieldNoArry(CntField).Split("+")       'フィールド
                Dim StrTmp_FugouStr As Object = Nothing     'フィールドが複数のとき文字を繋げる

                '１項目に対する複数フィールドを取得する
                If BlnTmp_ReadOK = True Then
                    For Cnt_Field As Integer = 0 To FieldNoArryPls.Length - 1
                        ' Alternatives within one part are tried in order until one returns a
                        ' value.
                        Dim FieldNoArryO() As String = FieldNoArryPls(Cnt_Field).Split("O")     'フィールドへ文字をつけ足す
                        Dim StrTmp_ReadString As Object = Nothing   '取得文字

                        'フィールドへ文字をつけ足す
                        For Counter As Integer = 0 To FieldNoArryO.Length - 1

                            'テーブルに対する情報取得
                            Dim Cls_NSDSearch_ItemName() As NSDSystemTable.NSDSearch_ItemName = ClsPub_Table.GetSearchInfoNameItem(ClsRef_OneInfo.Int_TableNo, 0)

                            Dim Int_FieldNo As Integer = -1
                            ' An alternative is either a numeric index into the table's search
                            ' item names or an inside name looked up among them; an unknown name
                            ' leaves -1 and is skipped.
                            If IsNumeric(FieldNoArryO(Counter)) Then
                                Int_FieldNo = CType(FieldNoArryO(Counter), Integer)
                            Else
                                For CntFieldMax As Integer = 0 To Cls_NSDSearch_ItemName.Length - 1
                                    If Cls_NSDSearch_ItemName(CntFieldMax).InsideName = FieldNoArryO(Counter) Then
                                        Int_FieldNo = CntFieldMax
                                        Exit For
                                    End If
                                Next
                            End If

                            If Int_FieldNo <> -1 Then


                                '当該情報の取得
                                Dim FieldNameStr As String = Cls_NSDSearch_ItemName(Int_FieldNo).InsideName
                                StrTmp_ReadString = ClsPub_DataFile.GetOneFieldValue(obj_Dypen, FieldNameStr, NSD_DATAFILE_DATEFIELD_GET_VALUE_STYLE.STYLE_AUTO)

                                '文字がNothingでないとき
                                If Not StrTmp_ReadString Is Nothing Then
                                    Exit For
                                End If
                            End If
                        Next
                        ' Concatenating with & treats Nothing as an empty string, so a part with
                        ' no value adds nothing.
                        StrTmp_FugouStr = StrTmp_FugouStr & StrTmp_ReadString
                    Next
                End If

                '文字列設定

                If CntField = 0 Then
                    ' On a successful read the box gets the value and its Tag the record number;
                    ' otherwise only the Tag is reset to 0 and the typed text stays.
                    If BlnTmp_ReadOK = True Then
                        ClsRef_OneInfo.Cls_TextBox.Text = StrTmp_FugouStr
                        ClsRef_OneInfo.Cls_TextBox.Tag = Int64_ReadCodeNo
                    Else
                        ClsRef_OneInfo.Cls_TextBox.Tag = 0
                    End If

                Else
                    'Labelに対する処理
                    If BlnTmp_LabelStr = False AndAlso FieldNoArry(CntField).IndexOf("'") = -1 Then

                        ' Reached once at most: the first non-apostrophe item after item 0 sets
                        ' BlnTmp_LabelStr, so later items never touch the label.
                        If BlnTmp_ReadOK = True Then
                            ClsRef_OneInfo.Cls_SearchValueLabel.Text = StrTmp_FugouStr
                        Else
                            ' A failed or skipped read clears the label.
                            ClsRef_OneInfo.Cls_SearchValueLabel.Text = Nothing
                        End If

                        BlnTmp_LabelStr = True

                    End If

                End If
            Next

        Catch ex As Exception

        End Try

    End Sub
End Class
