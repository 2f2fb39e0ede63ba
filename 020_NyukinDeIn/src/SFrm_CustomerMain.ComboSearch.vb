' Handles focus, selection and key events for the form's combo boxes and search controls, and
' looks up records in the data file through ClsPub_DataFile. Focus handlers repaint a surrounding
' border: the configured title color on entry and white on exit. Selection handlers record the
' change, enable the write button when the value differs, and copy combo values into paired text
' boxes. Choosing a search key sets Cls_SearchInfo and IntCls_SearchInfoNo, which
' GetSearchDataList reads later together with Cls_FileInfo and Cls_SearchTextBox, so the selection
' has to come before a search. Both lookup functions leave the found key in the shared
' Cls_SearchKey field, and every event handler swallows its exceptions.
Imports Microsoft.VisualBasic.ControlChars
Imports CYRIBEX.WinBase.API.KeyBeepAPI
Imports CYRIBEX.WinBase.API.KeyStateAPI
Imports CYRIBEX.WinBase.API.WindowAPI
Imports CYRIBEXClass.NSD_ControlToBuffer_Info
Imports CYRIBEXClass.CYRIBEX_Validation_Info
Imports CYRIBEXClass.CYRIBEX_Validation_Info.CYRIBEX_Validation_Number_Info
Imports CYRIBEXClass.CYRIBEX_Validation_Info.CYRIBEX_Validation_String_Info
Imports SyneLin
Imports CYRIBEXDataFile
Imports CYRIBEXDbDataClass.CYRIBEXShisanDbDataClass
Imports Nyukin_DeIn.SFrm_CustomerMain.CYRIBEX_PG_Text_MaintenanceInfo
Imports Nyukin_DeIn.SFrm_CustomerMain.CYRIBEX_TextBoxFocusInfo

Partial Public Class SFrm_CustomerMain
    Inherits System.Windows.Forms.Form

#Region "クラス内変数"
    '---- 変数

    '検索データ名リスト
    '検索入力テキストボックス
    '検索データ情報
    '検索データ情報№

    '対象テーブル№

#End Region

    ''' <summary>
    ''' Paints the border of each CYRIBEXGroupBox in the check box's LabelCtrlList:
    ''' GotFocus_LabelColor when BlnVal_GotFocus is True, white otherwise. Entries of other types
    ''' are skipped, and a Nothing list does nothing. Update is called on each box right after the
    ''' color change so its invalidated area is redrawn at once.
    ''' </summary>
    Private Sub CheckBoxChange_BorderColor(
                  ByRef ClsRef_CheckBox As CYRIBEXCheckBox,
                  ByVal BlnVal_GotFocus As Boolean
                )
        Dim IntLoop As Integer

        Try

            With ClsRef_CheckBox
                If .LabelCtrlList IsNot Nothing Then
                    For IntLoop = 0 To .LabelCtrlList.Count - 1
                        If TypeOf (.LabelCtrlList(IntLoop)) Is SyneLin.CYRIBEXGroupBox Then
                            With DirectCast(.LabelCtrlList(IntLoop), SyneLin.CYRIBEXGroupBox)
                                If BlnVal_GotFocus = True Then
                                    ' The highlight color is read from the check box passed in,
                                    ' not from the system color settings used by the combo
                                    ' handlers below.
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

#Region "コンボボックス操作イベント"
    'コンボボックスのフォーカス
    Private Sub Cmb_GotFocus(ByVal sender As Object,
                             ByVal e As System.EventArgs
                            )
        ' Shared focus-entry handler for the combos registered in Cls_CmbBoxList. It searches the
        ' list for the entry whose Cls_Cmb is the sender and paints that entry's
        ' Cls_BColorChangeCtrl border in the system title color. A sender that is not in the list
        ' changes nothing.
        Dim IntLoop As Integer
        Dim TmpClsCmbBoxInfo As CYRIBEXClass.NSD_Combobox_Info
        Try
            If Cls_CmbBoxList IsNot Nothing Then
                For IntLoop = 0 To Cls_CmbBoxList.Count - 1
                    TmpClsCmbBoxInfo = DirectCast(Cls_CmbBoxList(IntLoop), CYRIBEXClass.NSD_Combobox_Info)
                    If sender.Equals(TmpClsCmbBoxInfo.Cls_Cmb) = True Then
                        Try
                            If TmpClsCmbBoxInfo.Cls_BColorChangeCtrl IsNot Nothing Then
                                TmpClsCmbBoxInfo.Cls_BColorChangeCtrl.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                                ' Refresh redraws the border immediately so the highlight follows
                                ' the focus change.
                                TmpClsCmbBoxInfo.Cls_BColorChangeCtrl.Refresh()
                            End If
                            ' The loop ends after the first match whether or not a border control
                            ' is set, and an error while painting also just leaves the loop.
                            Exit For
                        Catch ex As Exception
                            Exit For
                        End Try
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    'コンボボックスのフォーカス
    Private Sub Cmb_LostFocus(ByVal sender As Object,
                              ByVal e As System.EventArgs
                          )
        ' Mirror of Cmb_GotFocus: the matching entry's border goes back to white when its combo
        ' loses focus.
        Dim IntLoop As Integer
        Dim TmpClsCmbBoxInfo As CYRIBEXClass.NSD_Combobox_Info
        Try
            If Cls_CmbBoxList IsNot Nothing Then
                For IntLoop = 0 To Cls_CmbBoxList.Count - 1
                    TmpClsCmbBoxInfo = DirectCast(Cls_CmbBoxList(IntLoop), CYRIBEXClass.NSD_Combobox_Info)
                    If sender.Equals(TmpClsCmbBoxInfo.Cls_Cmb) = True Then
                        Try
                            If TmpClsCmbBoxInfo.Cls_BColorChangeCtrl IsNot Nothing Then
                                TmpClsCmbBoxInfo.Cls_BColorChangeCtrl.BorderColor = Color.White
                                TmpClsCmbBoxInfo.Cls_BColorChangeCtrl.Refresh()
                            End If
                            Exit For
                        Catch ex As Exception
                            Exit For
                        End Try
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    '---------------------------------------------------------------------------
    'ComboBox_SelectChangeイベント
    '---------------------------------------------------------------------------
    Private Sub Cmb_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Keeps the last seen index for each combo in its NSD_Combobox_Info entry, so the write
        ' button is enabled only on a real change of selection.
        Dim IntLoop As Integer
        Dim TmpClsCmbBoxInfo As CYRIBEXClass.NSD_Combobox_Info
        Dim IntTmpSelectIndexVal As Integer
        Try
            If Cls_CmbBoxList IsNot Nothing Then
                For IntLoop = 0 To Cls_CmbBoxList.Count - 1
                    TmpClsCmbBoxInfo = DirectCast(Cls_CmbBoxList(IntLoop), CYRIBEXClass.NSD_Combobox_Info)
                    If sender.Equals(TmpClsCmbBoxInfo.Cls_Cmb) = True Then
                        Try
                            ' The sender must be a ComboBox; any other type throws here, and the
                            ' catch simply leaves the loop without updating the stored indexes.
                            IntTmpSelectIndexVal = DirectCast(sender, System.Windows.Forms.ComboBox).SelectedIndex
                            ' Example: with Int_BeforeSelectedIndex 2 and a new index 3, the write
                            ' button is enabled. A later event still at index 3 finds the values
                            ' equal and leaves the button as it is.
                            If TmpClsCmbBoxInfo.Int_BeforeSelectedIndex <> IntTmpSelectIndexVal Then
                                SetEnabled_WriteButton(True)
                            End If
                            ' Both stored indexes are updated only after the comparison; updating
                            ' them first would make every change look unchanged.
                            TmpClsCmbBoxInfo.Int_BeforeSelectedIndex = IntTmpSelectIndexVal
                            TmpClsCmbBoxInfo.Int_SelectedIndex = IntTmpSelectIndexVal
                            Exit For
                        Catch ex As Exception
                            Exit For
                        End Try

                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    '-----------------------------------------------------------------------------------------------------------
    'キー押下時イベント
    '-----------------------------------------------------------------------------------------------------------
    'F1キー押下
    Private Sub Cmb_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Opens the drop-down list when the pressed key equals the configured help-list key,
        ' Int_Key_HELPList; every other key passes through untouched.
        Try
            Select Case e.KeyCode
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    DirectCast(sender, System.Windows.Forms.ComboBox).DroppedDown = True

            End Select
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "入金区分"
    'フォーカス時処理
    Private Sub Cmb_UseKind_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_UseKind.GotFocus
        Try
            ' Highlights GB_Main in the title color while Cmb_UseKind has focus; the LostFocus
            ' handler below restores white.
            Me.GB_Main.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            Me.GB_Main.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    'OnLostFocus
    Private Sub Cmb_UseKind_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_UseKind.LostFocus
        Try
            Me.GB_Main.BorderColor = Color.White
            Me.GB_Main.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    '---------------------------------------------------------------------------
    'ComboBox_SelectChangeイベント
    '---------------------------------------------------------------------------
    Private Sub Cmb_UseKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_UseKind.SelectedIndexChanged
        ' Finds the paired CYRIBEXTextBox through IntPrv_MainCtrlInfoNo and
        ' IntCls_CmbValue_TextIndex, and enables the write button when the new index differs from
        ' the value held in the box's SetInputCheckObject.
        Dim TmpCtrl As CYRIBEXTextBox
        Dim StrTmpBeforeName As String
        Try
            '対象コントロールがない場合は、処理終了
            If Me.Cls_MainCtrlInfo.Cls_OneTableInfo(Me.IntPrv_MainCtrlInfoNo) Is Nothing _
                OrElse Me.Cls_SpeciallyIndexInfo.IntCls_CmbValue_TextIndex = -1 Then
                Exit Try
            End If

            ' Exits when the control list is missing, when the index is past its end (a count of 3
            ' with index 3 exits), or when the control at that slot is not a CYRIBEXTextBox. The
            ' DirectCast below needs all three conditions to hold.
            If Me.Cls_MainCtrlInfo.Cls_OneTableInfo(Me.IntPrv_MainCtrlInfoNo).Cls_CtrlList Is Nothing _
                OrElse Me.Cls_MainCtrlInfo.Cls_OneTableInfo(Me.IntPrv_MainCtrlInfoNo).Cls_CtrlList.Count <=
                       Me.Cls_SpeciallyIndexInfo.IntCls_CmbValue_TextIndex _
                OrElse Not TypeOf (Me.Cls_MainCtrlInfo.Cls_OneTableInfo(
                                                                Me.IntPrv_MainCtrlInfoNo).Cls_CtrlList(
                                                                        Me.Cls_SpeciallyIndexInfo.IntCls_CmbValue_TextIndex
                                                                                                      )
                                  ) Is CYRIBEXTextBox Then

                Exit Try

            End If

            StrTmpBeforeName = Nothing
            TmpCtrl = DirectCast(Me.Cls_MainCtrlInfo.Cls_OneTableInfo(
                                        Me.IntPrv_MainCtrlInfoNo).Cls_CtrlList(
                                            Me.Cls_SpeciallyIndexInfo.IntCls_CmbValue_TextIndex), CYRIBEXTextBox)
            ' SetInputCheckObject holds the comparison value. When it is Nothing the name stays
            ' Nothing, which VB string comparison treats as an empty string, so any selection such
            ' as "0" counts as a change.
            If TmpCtrl.SetInputCheckObject IsNot Nothing Then
                StrTmpBeforeName = TmpCtrl.SetInputCheckObject.ToString()
            End If
            ' Example: SetInputCheckObject "1" with index 2 selected compares "1" with "2",
            ' enables the write button and writes "2" into the box. Choosing index 1 leaves the
            ' button state alone. With no selection the index text is "-1".
            If StrTmpBeforeName <> DirectCast(sender, System.Windows.Forms.ComboBox).SelectedIndex.ToString Then
                SetEnabled_WriteButton(True)
            End If
            '選んだ項目を対になるテキストボックスへ(登録時の変更チェックはテキストボックスを見る)
            TmpCtrl.SetTextBox.Text = DirectCast(sender, System.Windows.Forms.ComboBox).SelectedIndex.ToString

        Catch ex As Exception
        End Try
    End Sub

    '-----------------------------------------------------------------------------------------------------------
    'キー押下時イベント
    '-----------------------------------------------------------------------------------------------------------
    'F1キー押下
    Private Sub Cmb_UseKind_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Cmb_UseKind.KeyDown
        ' Same help-list key behavior as Cmb_KeyDown, bound directly to Cmb_UseKind.
        Try
            Select Case e.KeyCode
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    DirectCast(sender, System.Windows.Forms.ComboBox).DroppedDown = True
            End Select
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "CYRIBEXTextBox"
    '-----------------------------------------------------------------------------------------------------------
    'Buttonフォーカスイベント
    '-----------------------------------------------------------------------------------------------------------
    'フォーカス時処理
    Private Sub Button_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Buttons reuse TextBox_BorderColor for their focus border. The second argument tells
        ' whether focus arrived (True) or left (False); the third is True in both handlers.
        Try
            TextBox_BorderColor(sender, True,
                                        True)
        Catch ex As Exception

        End Try
    End Sub

    'OnLostFocus
    Private Sub Button_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            TextBox_BorderColor(sender, False,
                                        True)
        Catch ex As Exception

        End Try
    End Sub
#End Region

    ''' <summary>
    '''   制御条件のチェッククラスへ条件を渡す
    ''' </summary>
    ''' <param name="ClsRef_DInfo"></param>
    ''' <param name="IntVal_ChangeNo"></param>
    ''' <param name="StrVal_ChangeValue"></param>
    ''' <remarks></remarks>
    Private Sub ChangeCtrlConditions(ByRef ClsRef_DInfo As CYRIBEX_PG_Text_MaintenanceInfo,
                                     ByVal IntVal_ChangeNo As Integer,
                                     ByVal StrVal_ChangeValue As String
                                    )
        ' Applies a condition value to the control at IntVal_ChangeNo in
        ' ClsRef_DInfo.Cls_CtrlList. A text box gets the text and then goes through
        ' TextBox_LostFocus_Sub, the same handling as leaving the box. Any control type other than
        ' a text box or check box is ignored, and an index outside the list ends quietly in the
        ' catch.
        Dim TmpCtrlObj As Object

        Try
            TmpCtrlObj = ClsRef_DInfo.Cls_CtrlList(IntVal_ChangeNo)
            If TypeOf TmpCtrlObj Is CYRIBEXTextBox Then
                With DirectCast(ClsRef_DInfo.Cls_CtrlList(IntVal_ChangeNo),
                                CYRIBEXTextBox)
                    .SetTextBox.Text = StrVal_ChangeValue
                    TextBox_LostFocus_Sub(DirectCast(ClsRef_DInfo.Cls_CtrlList(IntVal_ChangeNo),
                                                     CYRIBEXTextBox)
                                         )
                End With

            ElseIf TypeOf TmpCtrlObj Is CYRIBEXCheckBox Then
                Dim TmpCalcInfo As New CYRIBEXClass.NSD_CalcInfo
                With DirectCast(ClsRef_DInfo.Cls_CtrlList(IntVal_ChangeNo),
                                CYRIBEXCheckBox)
                    ' NSD_CalcInfo.CBoolean turns the string into the Checked state; check boxes
                    ' get no LostFocus-style processing afterwards.
                    .SetCheckBox.Checked = TmpCalcInfo.CBoolean(StrVal_ChangeValue)
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

#Region "検索"
    '-----------------------------------------------------------------------------------------------------------
    'フォーカス時処理
    '-----------------------------------------------------------------------------------------------------------
    Private Sub Cmb_SearchKeyName_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Cmb_SearchKeyName.GotFocus
        Try
            ' Highlights GB_Search in the title color while the search key combo has focus;
            ' LostFocus restores white.
            GB_Search.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            GB_Search.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    'OnLostFocus
    Private Sub Cmb_SearchKeyName_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Cmb_SearchKeyName.LostFocus
        Try
            GB_Search.BorderColor = Color.White
            GB_Search.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    '-----------------------------------------------------------------------------------------------------------
    'キー押下時イベント
    '-----------------------------------------------------------------------------------------------------------
    Private Sub Cmb_SearchKeyName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Cmb_SearchKeyName.KeyDown
        ' Besides the help-list key opening the drop-down, Enter moves focus to the first search
        ' text box that is both visible and enabled, scanning Cls_SearchTextBox from index 0. If
        ' none qualifies, focus stays on the combo.
        Dim IntLoop As Integer
        '--------------------------
        'キー押下時処理
        '--------------------------
        Try
            Select Case e.KeyCode
                Case Is = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    DirectCast(sender, System.Windows.Forms.ComboBox).DroppedDown = True
                Case Is = Keys.Enter
                    For IntLoop = 0 To Cls_SearchTextBox.Length - 1
                        With Cls_SearchTextBox(IntLoop).SetTextBox
                            If (.Visible = True) _
                            AndAlso (.Enabled = True) _
                            Then
                                .Focus()
                                Exit For
                            End If
                        End With
                    Next
            End Select
        Catch ex As Exception
        End Try
    End Sub

    '-----------------------------------------------------------------------------------------------------------
    'SelecteChangedイベント
    '-----------------------------------------------------------------------------------------------------------
    Private Sub Cmb_SearchKeyName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
                             Handles Cmb_SearchKeyName.SelectedIndexChanged
        ' Switching the search key resets the shared search state. Cls_SearchInfo and
        ' IntCls_SearchInfoNo are taken from the selected NSD_HelpSelsectDispInfo, and
        ' GetSearchDataList reads both afterwards.
        Dim TmpClsCmbInfo As CYRIBEXSearchDataInfo.NSD_HelpSelsectDispInfo
        '------------------------------
        '検索情報生成、初期化
        '------------------------------
        Try
            '変更後名称用検索情報初期化
            Cls_SearchInfo = Nothing
            ' With no selected item the DirectCast yields Nothing and reading its field throws.
            ' The catch then leaves Cls_SearchInfo as Nothing and skips ClearData and
            ' SetBeforeSearchText.
            TmpClsCmbInfo = DirectCast(Cmb_SearchKeyName.SelectedItem, CYRIBEXSearchDataInfo.NSD_HelpSelsectDispInfo)
            Cls_SearchInfo = TmpClsCmbInfo.Cls_SearchDataNameInfo
            IntCls_SearchInfoNo = TmpClsCmbInfo.Int_Index

            '--------------------------------------------
            '検索前の状態にする
            '--------------------------------------------
            ClearData(False)
            ' Order matters: the form data is cleared with ClearData(False) first, and
            ' SetBeforeSearchText then recalculates the link from the search text boxes.
            SetBeforeSearchText()

        Catch ex As Exception

        End Try
    End Sub

    '---------------------------------------------------------------------------
    '変更前一覧のテキスト制御設定(Load)
    '---------------------------------------------------------------------------
    Private Sub SetBeforeSearchText()
        ' Sets Cls_FirstBeforeCtrl of the current table's move info to the last search text box
        ' that is visible and enabled, scanning Cls_SearchTextBox from the end. The link is reset
        ' to Nothing first, so when no box qualifies it stays Nothing instead of pointing at an
        ' old control.
        Dim IntLoop As Integer

        Try
            '-------------------------------------
            '一覧テーブルのテキスト制御設定
            '-------------------------------------
            If (Cls_MainCtrlInfo IsNot Nothing) _
            AndAlso (Cls_MainCtrlInfo.Cls_OneTableInfo IsNot Nothing) _
            AndAlso (Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo) IsNot Nothing) Then
                With Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo).Cls_CtrlMoveInfo
                    .Cls_FirstBeforeCtrl = Nothing

                    '一覧内最後のコントロールまで繰り返し
                    For IntLoop = Me.Cls_SearchTextBox.Length - 1 To 0 Step -1
                        If (Me.Cls_SearchTextBox(IntLoop).SetTextBox.Visible = True) _
                        AndAlso (Me.Cls_SearchTextBox(IntLoop).SetTextBox.Enabled = True) Then
                            .Cls_FirstBeforeCtrl = Me.Cls_SearchTextBox(IntLoop).SetTextBox
                            Exit For
                        End If
                    Next
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    '''   検索データの情報を取得する
    ''' </summary>
    ''' <returns>検索データ№(more0：成功 0以下：失敗)</returns>
    ''' <remarks></remarks>
    Private Function GetSearchDataList() As Long
        '取引名称
        Dim StrNewTorihikiName As String
        ' Finds the first record whose key is at or above the typed search text and returns its
        ' record number. It returns 0 when nothing is typed, nothing is found or an error occurs.
        ' It reads IntCls_SearchInfoNo and Cls_SearchInfo set by the search key combo, and on
        ' success stores the key in Cls_SearchKey.
        Dim BlnRegistered As Boolean

        '取得結果№
        Dim LngGetDataNo As Long
        Dim BlnIsGetData As Boolean
        '検索引数情報
        Dim TmpSearchArgumentInfo As CYRIBEX_SEARCH_ARGUMENT_INFO
        '取得方法変数
        Dim TmpStlGetStyle() As CYRIBEX_SEARCH_GET_STYLE
        '取得検索キー情報
        Dim TmpSearchKey() As CYRIBEX_DATA_SearchKeyInfo
        '検索キーフィールド情報
        Dim TmpSearchKeyFields() As CYRIBEX_SEARCH_KEY_FIELDS_INFO
        '検索キーの先頭データ
        Dim DataNameArray() As String

        '検索配列数
        Dim IntMaxDataCnt As Integer
        '検索用フィールド数
        Dim IntFieldCnt As Integer
        '検索用ループ
        Dim IntSearchLoop As Integer
        Dim IntFielddLoop As Integer

        ' 0 stays the result on every path except a successful lookup.
        LngGetDataNo = 0 '戻り値

        Try
            BlnRegistered = True

            '検索処理

            '配列数カウント
            IntFieldCnt = 0
            Try
                ' The field count comes from the selected search definition. The text boxes are
                ' indexed by the same field position, so Cls_SearchTextBox needs at least this
                ' many entries.
                IntFieldCnt = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames.Length
                ReDim TmpStlGetStyle(IntFieldCnt - 1)

                ' Every field uses GET_GT_EQUAL, so the lookup starts at the key or the next one
                ' after it.
                For IntFielddLoop = 0 To TmpStlGetStyle.Length - 1
                    '検索条件
                    TmpStlGetStyle(IntFielddLoop) = CYRIBEXDataFile.NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                Next

                '自動採番条件変更(検索to検索)
                Call SetAutoNoCount(Cls_FileInfo,
                                    IntCls_MainTableNo,
                                    IntCls_SearchInfoNo,
                                    Nothing,
                                    Cls_SearchTextBox
                                   )

                '最低条件は入力
                BlnIsGetData = False
                ' A search runs only if some visible search box holds non-blank text. Hidden boxes
                ' are skipped, and text made only of spaces does not count. With every box empty
                ' the function returns 0 without any message.
                For IntFielddLoop = 0 To IntFieldCnt - 1
                    If Me.Cls_SearchTextBox(IntFielddLoop).SetTextBox.Visible = False Then
                        Continue For
                    End If

                    StrNewTorihikiName = Me.Cls_SearchTextBox(IntFielddLoop).SetTextBox.Text
                    If (String.IsNullOrEmpty(StrNewTorihikiName) = False) _
                    AndAlso (String.IsNullOrEmpty(StrNewTorihikiName.Trim) = False) Then
                        BlnIsGetData = True
                        Exit For
                    End If
                Next

                '検索キーの値の設定
                If BlnIsGetData = True Then

                    '通常取得：検索キー設定
                    ReDim DataNameArray(1)
                    ' The two key sets get the prefixes "10" and "11"; PadLeft to two characters
                    ' leaves both unchanged.
                    DataNameArray(0) = System.Convert.ToString(10).PadLeft(2, "0"c)
                    DataNameArray(1) = System.Convert.ToString(11).PadLeft(2, "0"c)

                    '検索情報の作成
                    ReDim TmpSearchKeyFields(1)
                    ' Set 0 becomes the start key and set 1 the end key. Example: two fields whose
                    ' visible boxes hold "AB" and "" give set 0 the values "10AB" and "10", and
                    ' set 1 the value "11" for both fields.
                    For IntSearchLoop = 0 To TmpSearchKeyFields.Length - 1
                        TmpSearchKeyFields(IntSearchLoop) = New CYRIBEX_SEARCH_KEY_FIELDS_INFO
                        ReDim TmpSearchKeyFields(IntSearchLoop).Item(IntFieldCnt - 1)

                        For IntFielddLoop = 0 To IntFieldCnt - 1
                            TmpSearchKeyFields(IntSearchLoop).Item(IntFielddLoop) = New CYRIBEXDataFile.NSD_SEARCH_KEY_FIELD_INFO

                            With TmpSearchKeyFields(IntSearchLoop).Item(IntFielddLoop)
                                .FieldName = CStr(Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames(IntFielddLoop).Clone)
                                ReDim .SearchData(0)
                                .SearchData(0) = DataNameArray(IntSearchLoop)
                                Select Case IntSearchLoop
                                    Case 0
                                        ' A hidden field keeps only the "10" prefix in the start
                                        ' key.
                                        If Me.Cls_SearchTextBox(IntFielddLoop).SetTextBox.Visible = True Then
                                            .SearchData(0) &= Me.Cls_SearchTextBox(
                                                                    IntFielddLoop).SetTextBox.Text.Clone
                                        End If
                                    Case Else
                                        ' Every style was set to GET_GT_EQUAL above, so the end
                                        ' key keeps its "11" prefix. Only a style outside the
                                        ' listed cases would reset it to the set 0 prefix.
                                        Select Case TmpStlGetStyle(IntFielddLoop)
                                            Case CYRIBEX_SEARCH_GET_STYLE.GET_LT,
                                                 CYRIBEX_SEARCH_GET_STYLE.GET_LT_EQUAL
                                            Case CYRIBEX_SEARCH_GET_STYLE.GET_EQUAL,
                                                 CYRIBEX_SEARCH_GET_STYLE.GET_GT,
                                                 CYRIBEX_SEARCH_GET_STYLE.GET_GT_EQUAL
                                            Case Else
                                                .SearchData(0) = DataNameArray(0)
                                        End Select
                                End Select
                            End With
                        Next

                    Next

                    '検索キー情報生成
                    Dim TmpSearchKeyData(1) As Object
                    ' SetDataClassSearchKeyData turns each key set into key data. The first
                    ' becomes the start value and the second the end value of the argument built
                    ' next.
                    TmpSearchKeyData(0) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo,
                                                                                 TmpSearchKeyFields(0)
                                                                                )
                    TmpSearchKeyData(1) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo,
                                                                                    TmpSearchKeyFields(1)
                                                                                   )

                    '初回求引数の生成
                    TmpSearchArgumentInfo = New CYRIBEX_SEARCH_ARGUMENT_INFO
                    TmpSearchArgumentInfo = ClsPub_DataFile.GetArgumentInfo(
                                                                 Cls_FileInfo,
                                                                 IntCls_SearchInfoNo,
                                                                 0,
                                                                 TmpSearchKeyData(0),
                                                                 Cls_SearchInfo,
                                                                 TmpSearchKeyData(1),
                                                                 -1
                                                                           )

                    ' Only one key is requested, so at most the first match comes back.
                    IntMaxDataCnt = 1

                    '検索キーの値を設定引数作成
                    'キー情報の取得(複数取得用情報)
                    TmpSearchKey = Nothing
                    ' The start uses the GET_GT_EQUAL styles and the end uses an array of the same
                    ' length filled with GET_LT by Array.ConvertAll, with STYLE_SMALL ordering.
                    BlnIsGetData = ClsPub_DataFile.GetInputSearchKeyData(
                                            TmpSearchArgumentInfo,
                                            TmpStlGetStyle,
                                            Array.ConvertAll(TmpStlGetStyle, Function(S) CYRIBEX_SEARCH_GET_STYLE.GET_LT),
                                            Cls_SearchInfo,
                                            IntCls_SearchInfoNo,
                                            TmpSearchKey,
                                            IntMaxDataCnt,
                                            CYRIBEX_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL,
                                            False
                                                                        )

                    ' The first returned key becomes the shared Cls_SearchKey, and its
                    ' Int64_RecodeNo is the result. Otherwise a not-found message is shown and the
                    ' function returns 0.
                    If BlnIsGetData = True AndAlso
                       TmpSearchKey IsNot Nothing Then
                        Cls_SearchKey = Nothing
                        Cls_SearchKey = TmpSearchKey(0)
                        LngGetDataNo = Cls_SearchKey.Int64_RecodeNo
                    Else

                        CYRIBEXMsgBox("検索データが見つかりません。", MessageBoxButtons.OK, Nothing, _
                                  Windows.Forms.MessageBoxIcon.Information, _
                                  Windows.Forms.MessageBoxDefaultButton.Button1, Me)

                    End If
                End If

                ' Exit Try jumps straight to the Return; the outer catch only covers code outside
                ' this inner block.
                Exit Try
            Catch ex As Exception
                ' Any error while building or running the search shows the exception message and
                ' leaves the result at 0.
                CYRIBEXMsgBox("検索データの取得に失敗しました。" & ex.Message, MessageBoxButtons.OK, Nothing, _
                          Windows.Forms.MessageBoxIcon.Error, _
                          Windows.Forms.MessageBoxDefaultButton.Button1, Me)
            End Try

        Catch ex As Exception

        Finally
            '検索データの情報を取得する終了
        End Try

        Return LngGetDataNo
    End Function

    ''' <summary>
    '''   検索データの情報を取得する
    ''' </summary>
    ''' <returns>True：取得成功 False：取得失敗</returns>
    ''' <remarks></remarks>
    Private Function GetSearchOneDataNo(ByVal StrVal_Data As String) As Boolean
        '検索した会社区分
        Dim IntGetCmpUseKindSearchLoop As CYRIBEX_DATA_USE_KIND
        ' Looks up one record whose key fields all equal the given value, always using search
        ' definition 0 whatever the search key combo shows. It tries USE_OK, USE_STOP and
        ' USE_DELETE in that order. On the first hit it stores the key in Cls_SearchKey and
        ' returns True. False means no pass matched or an error occurred, and Cls_SearchKey then
        ' keeps its earlier value.
        Dim BlnRegistered As Boolean = False

        '取得結果№
        Dim BlnIsGetData As Boolean
        '検索引数情報
        Dim TmpSearchArgumentInfo As CYRIBEX_SEARCH_ARGUMENT_INFO
        '取得方法変数
        Dim TmpStlGetStyle() As CYRIBEX_SEARCH_GET_STYLE
        '取得検索キー情報
        Dim TmpSearchKey() As CYRIBEX_DATA_SearchKeyInfo
        '検索キーフィールド情報
        Dim TmpSearchKeyFields As CYRIBEX_SEARCH_KEY_FIELDS_INFO
        Dim TmpSearchInfo As CYRIBEX_SEARCH_DATA_NAME_INFO
        '検索キー情報
        Dim TmpSearchKeyDataBuf As Object
        Dim StrUse As String
        Dim IntLoopCnt As Integer
        '検索データ情報№
        Dim IntSearchInfoNo As Integer

        Dim IntFieldCnt As Integer


        ' An exception in any pass leaves the loop through the catch, so later use kinds are not
        ' tried and the function returns False.
        Try
            '検索処理

            '検索情報の作成
            IntFieldCnt = 0
            '検索用フィールド数
            IntSearchInfoNo = 0
            TmpSearchInfo = Cls_FileInfo.SearchInfo(IntSearchInfoNo)

            '配列数カウント
            IntFieldCnt = Cls_FileInfo.SearchInfo(IntSearchInfoNo).FieldNames.Length
            ReDim TmpStlGetStyle(IntFieldCnt - 1)

            Dim IntFielddLoop As Integer

            ' Exact-match lookup: every field uses GET_EQUAL.
            For IntFielddLoop = 0 To TmpStlGetStyle.Length - 1
                '検索条件
                TmpStlGetStyle(IntFielddLoop) = CYRIBEXDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
            Next

            IntLoopCnt = 0
            ' IntLoopCnt values 0, 1 and 2 select the three use kinds, and the loop condition ends
            ' the search after the third pass.
            Do
                Select Case IntLoopCnt
                    Case 0
                        IntGetCmpUseKindSearchLoop = CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_OK
                    Case 1
                        IntGetCmpUseKindSearchLoop = CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_STOP
                    Case 2
                        IntGetCmpUseKindSearchLoop = CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_DELETE
                End Select
                ' The use kind's integer value, padded to two digits, prefixes the data. For
                ' example, a value of 1 with data "123" searches for "01123".
                StrUse = System.Convert.ToString(CInt(IntGetCmpUseKindSearchLoop)).PadLeft(2, "0"c)
                '初回取得
                '検索キーフィールド情報
                TmpSearchKeyFields = New CYRIBEXDataFile.NSD_SEARCH_KEY_FIELDS_INFO
                ReDim TmpSearchKeyFields.Item(IntFieldCnt - 1)

                For IntFielddLoop = 0 To IntFieldCnt - 1
                    TmpSearchKeyFields.Item(IntFielddLoop) = New CYRIBEXDataFile.NSD_SEARCH_KEY_FIELD_INFO

                    With TmpSearchKeyFields.Item(IntFielddLoop)
                        .FieldName = CStr(Cls_FileInfo.SearchInfo(IntSearchInfoNo).FieldNames(IntFielddLoop).Clone)
                        ReDim .SearchData(0)

                        ' Every key field gets the same prefixed value.
                        .SearchData(0) = StrUse & StrVal_Data

                    End With
                Next


                '検索キー情報生成
                TmpSearchKeyDataBuf = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo,
                                                                                TmpSearchKeyFields
                                                                               )

                '初回求引数の生成
                TmpSearchArgumentInfo = New CYRIBEX_SEARCH_ARGUMENT_INFO
                ' Only a start key is passed here; the end key argument is Nothing.
                TmpSearchArgumentInfo = ClsPub_DataFile.GetArgumentInfo(
                                                            Cls_FileInfo,
                                                            IntSearchInfoNo,
                                                            0,
                                                            TmpSearchKeyDataBuf,
                                                            TmpSearchInfo,
                                                            Nothing,
                                                            -1
                                                                       )
                Dim IntMaxDataCnt As Integer
                IntMaxDataCnt = 1

                '検索キーの値を設定引数作成
                'キー情報の取得(複数取得用情報)
                TmpSearchKey = Nothing
                BlnIsGetData = ClsPub_DataFile.GetInputSearchKeyData(
                                                TmpSearchArgumentInfo,
                                                TmpStlGetStyle,
                                                TmpSearchInfo,
                                                IntSearchInfoNo,
                                                TmpSearchKey,
                                                IntMaxDataCnt,
                                                CYRIBEX_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL,
                                                False
                                                                    )

                ' A hit ends the loop at once, so a USE_OK record wins over USE_STOP or USE_DELETE
                ' records with the same data.
                If BlnIsGetData = True AndAlso
                   TmpSearchKey IsNot Nothing Then
                    Cls_SearchKey = Nothing
                    Cls_SearchKey = TmpSearchKey(0)
                    BlnRegistered = True
                    Exit Do
                End If
                IntLoopCnt += 1
            Loop While IntLoopCnt <= 2
            Exit Try
        Catch ex As Exception

        End Try

        Return BlnRegistered
    End Function
#End Region

End Class
