' Supplies the sales entry form's menu handling, plus helpers that find the highest stored
' increment number and set the list's maximum display count. Most menu clicks pass straight to
' form routines such as WriteData, Btn_New_Click_Sub, Btn_Print_Click_Sub and PgEnd, and any
' exception they raise is discarded. The display-size and input-text-size menus follow one
' pattern: reload the program and system settings files, change one value taken from the clicked
' item's Tag, and write the files back. Input size then resizes fonts at once, while display size
' offers a restart. The two printer menus first fix the slip exclusive number, then open either a
' slip-kind selection dialog or a settings dialog that works on copies of the print data and saves
' them only on OK.
Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region " ●ファンクション "
    ''' <summary>
    ''' インクリメント項目の一番大きい値を取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetLastNo() As Decimal
        ' Stays 0 when no record is found for any use kind.
        GetLastNo = 0

        ' The outer Try only rethrows, so both this handler and the inner one pass every exception
        ' to the caller unchanged.
        Try
            Dim Int_ListTargetNo As Integer
            Dim Sarch_Info As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO
            Dim nFieldCount As Integer
            Dim GetArray() As NSDDataFile.NSD_SEARCH_GET_STYLE
            Dim SarchArray() As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
            Dim ArgumentInfo As NSDDataFile.NSD_SEARCH_ARGUMENT_INFO
            Dim KeyInfo() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing
            Dim use_kind As NSDDataFile.NSD_DATA_USE_KIND

            Int_ListTargetNo = 0    '参照先データファイルのインデックス
            ' Any exception inside this Try ends the whole loop. A failure while reading one use
            ' kind is passed on to the caller, so no partial maximum is returned.
            Try
                ' The search layout of data file index 0 is read once and reused for every use
                ' kind below, so all three searches share one list of fields.
                Sarch_Info = Cls_FileInfo.SearchInfo(Int_ListTargetNo)
                nFieldCount = Cls_FileInfo.SearchInfo(Int_ListTargetNo).FieldNames.Length

                ' One get style per search field, all set to the same value, so the search treats
                ' every field of the key alike.
                ReDim GetArray(nFieldCount - 1)
                For IntLoopCounter1 As Integer = 0 To GetArray.Length - 1
                    'インクリメントの項目の数字を取得する
                    GetArray(IntLoopCounter1) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT
                Next

                ' The maximum is taken over records of all three use kinds, so a number held by a
                ' stopped or deleted record still counts when finding the last one.
                For use_count As Integer = 0 To 2
                    Select Case use_count
                        Case 0
                            use_kind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
                        Case 1
                            use_kind = NSDDataFile.NSD_DATA_USE_KIND.USE_STOP
                        Case 2
                            use_kind = NSDDataFile.NSD_DATA_USE_KIND.USE_DELETE
                    End Select
                    ' Builds the two bounds of the search from the use kind's integer value,
                    ' padded to two digits. For a use kind with value 1, bound 0 is "02" and bound
                    ' 1 is "01".
                    Dim Str_SarchValue() As String
                    ReDim Str_SarchValue(1)
                    Str_SarchValue(0) = Convert.ToString(CInt(use_kind) + 1).PadLeft(2, "0"c)    '使用区分 （次の番号）
                    Str_SarchValue(1) = Convert.ToString(CInt(use_kind)).PadLeft(2, "0"c)        '使用区分 (対象データ)

                    ' Two complete key sets are built, one per bound. In each set every search
                    ' field carries the same single value, Str_SarchValue(0) in the first set and
                    ' Str_SarchValue(1) in the second.
                    ReDim SarchArray(1)
                    For IntLoopCounter1 As Integer = 0 To SarchArray.Length - 1
                        SarchArray(IntLoopCounter1) = New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
                        ReDim SarchArray(IntLoopCounter1).Item(nFieldCount - 1)
                        For IntLoopCounter2 As Integer = 0 To nFieldCount - 1
                            SarchArray(IntLoopCounter1).Item(IntLoopCounter2) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
                            With SarchArray(IntLoopCounter1).Item(IntLoopCounter2)
                                .FieldName = CStr(Cls_FileInfo.SearchInfo(Int_ListTargetNo).FieldNames(IntLoopCounter2).Clone)
                                ReDim .SearchData(0)
                                .SearchData(0) = Str_SarchValue(IntLoopCounter1)
                            End With
                        Next
                    Next

                    'SETステートメント対策
                    Dim StrArray(1) As Object
                    ' Each key set is turned into a search key object, and these two objects
                    ' become the arguments of GetArgumentInfo below in this order.
                    StrArray(0) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, SarchArray(0))
                    StrArray(1) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, SarchArray(1))

                    ArgumentInfo = New NSDDataFile.NSD_SEARCH_ARGUMENT_INFO
                    ' The New on the line above is replaced at once by the value GetArgumentInfo
                    ' returns.
                    ArgumentInfo = ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, Int_ListTargetNo, 0, StrArray(0), Sarch_Info, StrArray(1), -1)

                    ' Asks the search for one key only, paired with STYLE_SMALL below, so at most
                    ' KeyInfo(0) is used.
                    Dim nCount As Integer = 1
                    ' KeyInfo is cleared on every pass so that a key found for the previous use
                    ' kind cannot be read again when this search finds none.
                    KeyInfo = Nothing
                    Dim bln As Boolean = ClsPub_DataFile.GetInputSearchKeyData(ArgumentInfo, GetArray, _
                                               Sarch_Info, Int_ListTargetNo, KeyInfo, _
                                               nCount, NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False)

                    ' When the search fails or returns no key, this use kind adds nothing and the
                    ' loop goes on to the next one.
                    If bln = True Then
                        If KeyInfo IsNot Nothing Then
                            Dim vntDataClass As Object = Nothing
                            ' Reads the whole record at the record number of the key that was
                            ' found. If the read fails, the record is skipped without error.
                            If ClsPub_DataFile.Read_DataFile(vntDataClass, Int32Cls_ChangeCount, _
                                                             Cls_FileInfo.FileNo, KeyInfo(0).Int64_RecodeNo, _
                                                             Nothing) Then

                                Dim strData() As Object = Nothing   '検索項目格納用
                                ' Pulls the search key values out of the record in the order of
                                ' FieldNames, so that strData(0) belongs to the first search
                                ' field.
                                ClsPub_DataFile.GetSearchKeyDataValue(vntDataClass, Cls_FileInfo.SearchInfo(Int_ListTargetNo).FieldNames, strData)

                                ' Only the first search field is treated as the increment number.
                                ' Other fields of the key are read but not used.
                                Dim strValue As String = CType(strData(0), String)

                                '取得したデータをフォーマットする
                                If ClsPub_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(IntCls_MainHeaderTableNo) Then
                                    If strValue.Length > ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainHeaderTableNo) Then
                                        strValue = strValue.Insert(ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainHeaderTableNo), ".")
                                    End If
                                End If

                                ' Convert.ToDecimal throws on text that is not a number, and that
                                ' lands in the inner Catch.
                                If GetLastNo < Convert.ToDecimal(strValue) Then

                                    GetLastNo = Convert.ToDecimal(strValue)
                                Else
                                    '処理しないのと同じ
                                End If

                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Rethrowing without an argument keeps the original stack trace for the caller.
                Throw
            End Try
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 一覧の最大表示件数をセットする
    ''' </summary>
    ''' <param name="Int64_Count">一覧の最大表示件数</param>
    ''' <remarks></remarks>
    Private Sub SetLbl_MaxDataCount(ByVal Int64_Count As Int64)
        ' Any exception is discarded, so the spinner and label may be left partly updated.
        Try
            With NUD_DispData
                ' Moves the current value below the new count before the maximum changes. Value 10
                ' with count 5 gives value 4 and maximum 5.
                If .Value > Int64_Count Then
                    ' With a count of 0 the value is not set here. Setting Maximum to 0 on the
                    ' next line then clamps a larger Value down to the new maximum.
                    If Int64_Count - 1 < 0 Then
                    Else
                        .Value = Int64_Count - 1
                    End If
                End If
                .Maximum = Int64_Count
            End With
            ' Shows the count with thousands separators, so 1234 is shown as "/1,234".
            Lbl_MaxDataCount.Text = "/" & Int64_Count.ToString("#,0")

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region " ●コントロールイベント "

    ''' <summary>
    ''' 登録ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_Write_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMI_Write.Click
        ' Any exception from WriteData is discarded here, so it must report its own errors if the
        ' user is to see them.
        Try

            WriteData()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 新規ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_New.Click
        Try
            ' The flag is set before the call so that Btn_New_Click_Sub sees that the search key
            ' list must be cleared.
            BlnCls_SearchKeyListClear = True    '検索キーリストをクリアする
            '新規ボタンの処理
            Btn_New_Click_Sub(True, True)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 印刷ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Print.Click
        Try
            ' Printing runs only when the key table enables the print key for this form, so the
            ' menu item and the function key follow the same rule.
            If Cls_KeyInfo.Item(Cls_FKey.Int_Key_Print) Then
                '印刷ボタンの処理
                Btn_Print_Click_Sub(False)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 削除ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Delete.Click
        Try
            ' Sends the delete function key to the form in brace syntax instead of calling a
            ' delete routine. Deletion therefore goes through the same key handling as the
            ' physical key.
            SendKeys.Send("{" & Cls_FKey.Int_Key_Delete.ToString & "}")

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 終了ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_End_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMI_End.Click
        ' Closing goes through PgEnd, so the form's closing events run here as they do on any
        ' other close.
        Try
            '終了ボタンの処理をする
            PgEnd()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 終了ボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PgEnd()
        Try
            ' Close raises the form's closing events, and an exception thrown from them is
            ' discarded here.
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' [メニュー]-[表示]
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_Visible_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Visible.Click
        Try
            ' Refreshes the check marks and size labels from the current settings each time the
            ' display menu is clicked.
            SetChecked_TSMI_Visible_Info()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' [メニュー]-[表示]の選択メニューのチェックを行う
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetChecked_TSMI_Visible_Info()
        Try
            ' Each check flag compares the stored display size with its position in the array, so
            ' exactly the item whose index equals the size's integer value is checked. With size
            ' 1, only TSMI_Size_Middle is checked.
            Dim Size As NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize
            ' Four flags are built, but only the first three are given to menu items. A size value
            ' of 3 leaves all three unchecked.
            Dim Once_Chked_Array(3) As Boolean
            For IntLoopCounter1 As Integer = 0 To Once_Chked_Array.Length - 1
                If Size = IntLoopCounter1 Then
                    Once_Chked_Array(IntLoopCounter1) = True
                Else
                    Once_Chked_Array(IntLoopCounter1) = False
                End If
            Next
            TSMI_Size_Normal.Checked = Once_Chked_Array(0)
            TSMI_Size_Middle.Checked = Once_Chked_Array(1)
            TSMI_Size_Large.Checked = Once_Chked_Array(2)

            ' Same rule as above for the six input text sizes: position n is checked when the
            ' stored size's integer value equals n.
            Dim InputSize As NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
            Once_Chked_Array = New Boolean(5) {}
            For IntLoopCounter1 As Integer = 0 To Once_Chked_Array.Length - 1
                If InputSize = IntLoopCounter1 Then
                    Once_Chked_Array(IntLoopCounter1) = True
                Else
                    Once_Chked_Array(IntLoopCounter1) = False
                End If
            Next
            TSMI_InputTxtSize_01.Text = "標準"
            ' Each font-size item's label is worked out from the current display size, so the
            ' listed point sizes change when the screen size changes. The first item keeps a fixed
            ' label.
            TSMI_InputTxtSize_02.Text = GetTextFontSize(Size, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01).ToString & "Point"
            TSMI_InputTxtSize_03.Text = GetTextFontSize(Size, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02).ToString & "Point"
            TSMI_InputTxtSize_04.Text = GetTextFontSize(Size, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03).ToString & "Point"
            TSMI_InputTxtSize_05.Text = GetTextFontSize(Size, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04).ToString & "Point"
            TSMI_InputTxtSize_06.Text = GetTextFontSize(Size, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05).ToString & "Point"
            TSMI_InputTxtSize_01.Checked = Once_Chked_Array(0)
            TSMI_InputTxtSize_02.Checked = Once_Chked_Array(1)
            TSMI_InputTxtSize_03.Checked = Once_Chked_Array(2)
            TSMI_InputTxtSize_04.Checked = Once_Chked_Array(3)
            TSMI_InputTxtSize_05.Checked = Once_Chked_Array(4)
            TSMI_InputTxtSize_06.Checked = Once_Chked_Array(5)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' [メニュー]-[表示]-[入力文字サイズ]
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_InputTxtSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMI_InputTxtSize_01.Click, _
                                                                                                        TSMI_InputTxtSize_02.Click, _
                                                                                                        TSMI_InputTxtSize_03.Click, _
                                                                                                        TSMI_InputTxtSize_04.Click, _
                                                                                                        TSMI_InputTxtSize_05.Click, _
                                                                                                        TSMI_InputTxtSize_06.Click
        ' Any exception is discarded, so a failed settings write leaves the menu and the fonts as
        ' they were, with no message.
        Try
            '最新のシステム情報ファイルを読込
            ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)
            'ファイルに書込む
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize = CType(CType(sender, ToolStripMenuItem).Tag, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE)
            WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)

            ' Unlike a change of screen size, a new text size is applied to the open form at once,
            ' with no restart.
            ChangeDispFontSize()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 表示のフォントサイズを変更する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeDispFontSize()
        Dim sng_size As Single
        Dim nKindCtrl As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo

        Try
            ' A single point size is worked out here and used for every input box below, on the
            ' slip kind boxes and the search boxes alike.
            sng_size = GetTextFontSize(CType(-1, NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE), _
                                       CType(-1, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE))

            '各種設定
            With Cmb_DenpyouKind
                ' Updates the text boxes of every slip kind in the combo box, not only the
                ' selected one, so switching kinds later keeps the new size.
                For i As Integer = 0 To .Items.Count - 1
                    nKindCtrl = CType(.Items(i), NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
                    With nKindCtrl
                        For IntLoopCnt1 As Integer = 0 To .Cls_TextBox.Length - 1
                            ' Empty slots in the text box array are skipped.
                            If .Cls_TextBox(IntLoopCnt1) IsNot Nothing Then
                                With .Cls_TextBox(IntLoopCnt1)
                                    ' A new font is built only when a text box is attached,
                                    ' keeping that box's font family. The size setting is stored
                                    ' either way.
                                    If .SetTextBox IsNot Nothing Then
                                        .SetInputFont = New Font(.SetTextBox.Font.FontFamily, sng_size)
                                    End If
                                    .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                                End With
                            End If
                        Next
                    End With
                Next
            End With

            ' Unlike the loop above, this one expects every entry and its SetTextBox to be set. An
            ' exception stops the remaining entries and is discarded by the Catch.
            For intCnt As Integer = 0 To Cls_SearchTextBox.Length - 1
                With Cls_SearchTextBox(intCnt)
                    .SetInputFont = New Font(.SetTextBox.Font.FontFamily, sng_size)
                    .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                End With
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' [メニュー]-[表示]-[表示の色設定]
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_DispColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMI_DispColor.Click
        Try
            ' The Using block disposes the colour dialog after it closes, whatever the user chose.
            Using Dlg_Color As New Dialog_Color
                Dlg_Color.ShowDialog(Me)
            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' [メニュー]-[表示]-[画面サイズ]
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_Size_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Size_Normal.Click, _
    TSMI_Size_Middle.Click, _
    TSMI_Size_Large.Click
        Try
            ' Nothing is read or written unless the user agrees to the first prompt.
            If NSDMsgBox("画面サイズを変更する場合は、プログラムの再起動が必要になります。" & vbCrLf & _
                         "画面サイズを変更します。よろしいですか？", _
                         MessageBoxButtons.YesNo, _
                         Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = DialogResult.Yes Then

                '最新のシステム情報ファイルを読込
                ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)
                'ファイルに書込む
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize = CType(CType(sender, ToolStripMenuItem).Tag, NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE)
                ' The new size is saved before the restart prompt. If the user declines the
                ' restart, the saved size still takes effect at the next launch.
                WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)

                'プログラムを再起動する
                If NSDMsgBox("プログラムを再起動します。" & vbCrLf & _
                             "よろしいですか？", _
                             MessageBoxButtons.YesNo, _
                             Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = DialogResult.Yes Then

                    ' The flag is set before Application.Restart, which closes the forms, so the
                    ' closing code can tell a restart apart from a normal exit.
                    BlnCls_Restart = True
                    Application.Restart()
                End If
            End If

        Catch ex As Exception
            ' This handler shows the error to the user, while most other handlers here discard it.
            NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        End Try
    End Sub

    ''' <summary>
    ''' [メニュー]-[プリンターレイアウト設定]
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_PrintLayout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMI_PrintLayout.Click
        Dim cls_DenpyoInfo As NSD_DenpyoDataInfo = Nothing
        ' The outer Try exists for its Finally, which clears the exclusive-number flag on every
        ' path, including exceptions the inner handlers discard.
        Try
            Try
                cls_DenpyoInfo = New NSD_DenpyoDataInfo
                With Cls_NowDenpyouKind

                    Dim bln_Denpyou As Boolean = False
                    ' SetDenpyouExclusiveNo sets IntCls_DenpyouExclusiveNo and reports in
                    ' bln_Denpyou whether the user must pick a slip kind first. The number is then
                    ' copied into the current slip kind.
                    SetDenpyouExclusiveNo(bln_Denpyou) '排他番号の設定
                    .Int_DenpyouExclusiveNo = IntCls_DenpyouExclusiveNo

                    ' The print slip kind is set from the current kind before either dialog opens.
                    ClsPub_DenpyouPrint.DenpyouKind = cls_DenpyoInfo.GetNO_DenpyouKindToUriageDenpyouHeaderKind(.Int_Kind)
                    If bln_Denpyou Then
                        ' Set while the selection dialog is open, so that other code does not
                        ' reset the exclusive number during that time.
                        BlnCls_NotSetDenpyouExclusiveNo = True
                        Using Dlg_SelectKind As New Dialog_SelectDenpyouKind
                            With Dlg_SelectKind
                                .DKind = Cls_NowDenpyouKind
                                .FormStyle = Dialog_SelectDenpyouKind.CYRIBEX_PG_SelectPrnFormStyle.Style_PrnCoord

                                .SourceForm = Me
                                .PatternNo = Cmb_PrintPattern.SelectedIndex

                                ' The handler keeps IntCls_DenpyouExclusiveNo up to date while the
                                ' user changes the selection inside the dialog. It is removed
                                ' after the dialog closes so that the form does not stay
                                ' subscribed to a disposed dialog.
                                AddHandler Dlg_SelectKind.Event_ChangeDenpyouExclusiveNo, AddressOf ChangeDenpyouExclusiveNo

                                ' An exception from inside the dialog is discarded, so the handler
                                ' is still removed and the final number is still read.
                                Try
                                    .ShowDialog(Me)
                                Catch ex As Exception

                                End Try

                                RemoveHandler Dlg_SelectKind.Event_ChangeDenpyouExclusiveNo, AddressOf ChangeDenpyouExclusiveNo
                                ' The number the dialog holds when it closes wins over any value
                                ' set by the events.
                                IntCls_DenpyouExclusiveNo = .DenpyouExclusiveNo
                            End With
                        End Using
                    Else
                        Using Dlg As New Dialog_PrnCoord
                            With Dlg
                                ' The current exclusive number picks which print settings are
                                ' edited. It must be a valid index into Cls_PrintInfo and
                                ' Cls_RunInfo.
                                Dim Print_Info As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo = Cls_NowDenpyouKind.Cls_PrintInfo(IntCls_DenpyouExclusiveNo)
                                .DenpyouKind = Cls_NowDenpyouKind.Int_Kind
                                .DenpyouExclusiveNo = IntCls_DenpyouExclusiveNo
                                .PatternNo = Cmb_PrintPattern.SelectedIndex
                                .DenpyouName = Cls_NowDenpyouKind.Cls_RunInfo.Cls_RunInfo(IntCls_DenpyouExclusiveNo).Str_DenpyouPaperName
                                .RunInfo = Cls_NowDenpyouKind.Cls_RunInfo
                                '印字設定ファイル情報
                                .PrintLayOutInfoList = CType(Print_Info.Cls_PPI_List.Clone, NSDPrinterPrintInfo.NSD_P_LayoutInfo())
                                .InitPrintLayOutInfo = CType(Print_Info.Cls_PPI_InitData.Clone, NSDPrinterPrintInfo.NSD_P_LayoutInfo)
                                '読込用の伝票プリンター情報
                                .PrintSettingInfoList = CType(Print_Info.Cls_Printer_SettingInfoList.Clone, NSDPrinterInfo.SettingInfo())
                                .Event_P_PrintPreviewShow = Print_Info.Int_Instance_Event_PrintPreviewShow

                                .InformationFolder = Print_Info.Str_PrinterInformationFolder
                                ' On OK the edited lists are copied back into the print settings
                                ' and written to the printer information folder. On Cancel nothing
                                ' is saved.
                                If .ShowDialog(Me) = DialogResult.OK Then

                                    Print_Info.Cls_PPI_List = CType(.PrintLayOutInfoList.Clone, NSDPrinterPrintInfo.NSD_P_LayoutInfo())
                                    Print_Info.Cls_Printer_SettingInfoList = CType(.PrintSettingInfoList.Clone, NSDPrinterInfo.SettingInfo())
                                    Dim Cls_Printer As New NSDPrinterInfo
                                    Cls_Printer.WriteInfo_PrinterLayOut(Print_Info.Str_PrinterInformationFolder, -1, Print_Info.Cls_PPI_List)
                                    Cls_Printer.WriteInfo_PrinterSetting(Print_Info.Str_PrinterInformationFolder, -1, Print_Info.Cls_Printer_SettingInfoList)
                                    Cls_Printer = Nothing
                                End If
                            End With
                        End Using
                    End If
                End With

            Catch ex As System.IO.IOException
                ' Only a file I/O failure while saving gets a message. Any other exception is
                ' discarded.
                NSDMsgBox("設定ファイルの書き込みに失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            Catch ex As Exception

            End Try
        Finally
            If cls_DenpyoInfo IsNot Nothing Then
                cls_DenpyoInfo = Nothing
            End If
            ' Cleared on every exit path, so a failure inside the dialog cannot leave
            ' exclusive-number updates blocked.
            BlnCls_NotSetDenpyouExclusiveNo = False
        End Try
    End Sub

    '20160412 Add START
    ''' <summary>
    ''' [メニュー]-[プリンターの設定]-[売上伝票]
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_SerPrinter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_SerPrinter.Click
        Try
            ' Passes the current slip kind, so the print settings edited are those of the kind
            ' shown on the form.
            TSMI_SerPrinter_Click_Sub(Cls_NowDenpyouKind)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' [メニュー]-[プリンターの設定]
    ''' </summary>
    ''' <param name="ClsRef_DKind"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_SerPrinter_Click_Sub(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        Dim cls_DenpyoInfo As NSD_DenpyoDataInfo = Nothing
        Try
            Try
                With Cls_NowDenpyouKind
                    Dim bln_Denpyou As Boolean = False
                    ' Same sequence as the print layout menu: fix the exclusive number first and
                    ' copy it into the current kind, because it picks the print settings below.
                    SetDenpyouExclusiveNo(bln_Denpyou) '排他番号の設定
                    .Int_DenpyouExclusiveNo = IntCls_DenpyouExclusiveNo

                    cls_DenpyoInfo = New NSD_DenpyoDataInfo
                    ClsPub_DenpyouPrint.DenpyouKind = cls_DenpyoInfo.GetNO_DenpyouKindToUriageDenpyouHeaderKind(.Int_Kind)
                    If bln_Denpyou Then

                        Using Dlg_SelectKind As New Dialog_SelectDenpyouKind
                            With Dlg_SelectKind
                                ' Here the flag is set just before the selection dialog's
                                ' properties are filled. As in the layout menu, the Finally clears
                                ' it on every path.
                                BlnCls_NotSetDenpyouExclusiveNo = True
                                .DKind = Cls_NowDenpyouKind
                                .FormStyle = Dialog_SelectDenpyouKind.CYRIBEX_PG_SelectPrnFormStyle.Style_SetPrinter
                                .PatternNo = Cmb_PrintPattern.SelectedIndex

                                .SourceForm = Me

                                AddHandler Dlg_SelectKind.Event_ChangeDenpyouExclusiveNo, AddressOf ChangeDenpyouExclusiveNo

                                Try
                                    .ShowDialog(Me)
                                Catch ex As Exception

                                End Try

                                RemoveHandler Dlg_SelectKind.Event_ChangeDenpyouExclusiveNo, AddressOf ChangeDenpyouExclusiveNo
                                IntCls_DenpyouExclusiveNo = .DenpyouExclusiveNo
                            End With
                        End Using
                    Else
                        Using Dlg As New Dialog_SetPrinter
                            With Dlg
                                ' The print and run information come from ClsRef_DKind, while the
                                ' kind number comes from Cls_NowDenpyouKind. The only caller
                                ' passes Cls_NowDenpyouKind, so both refer to the same kind.
                                Dim Print_Info As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo = ClsRef_DKind.Cls_PrintInfo(IntCls_DenpyouExclusiveNo)
                                .DenpyouKind = Cls_NowDenpyouKind.Int_Kind
                                .DenpyouExclusiveNo = IntCls_DenpyouExclusiveNo
                                .PatternNo = Cmb_PrintPattern.SelectedIndex
                                .DenpyouName = ClsRef_DKind.Cls_RunInfo.Cls_RunInfo(IntCls_DenpyouExclusiveNo).Str_DenpyouPaperName
                                .RunInfo = ClsRef_DKind.Cls_RunInfo
                                ' Copies go to the dialog. Only the printer settings and layout
                                ' lists are written back on OK, and InitPrintLayOutInfo is never
                                ' read back.
                                .PrintSettingInfoList = CType(Print_Info.Cls_Printer_SettingInfoList.Clone, NSDPrinterInfo.SettingInfo())
                                .PrintLayoutInfoList = CType(Print_Info.Cls_PPI_List.Clone, NSDPrinterPrintInfo.NSD_P_LayoutInfo())
                                .InitPrintLayOutInfo = CType(Print_Info.Cls_PPI_InitData.Clone, NSDPrinterPrintInfo.NSD_P_LayoutInfo)
                                .Event_P_PrintPreviewShow = Print_Info.Int_Instance_Event_PrintPreviewShow

                                If .ShowDialog(Me) = DialogResult.OK Then

                                    Print_Info.Cls_PPI_List = CType(.PrintLayoutInfoList.Clone, NSDPrinterPrintInfo.NSD_P_LayoutInfo())
                                    Print_Info.Cls_Printer_SettingInfoList = CType(.PrintSettingInfoList.Clone, NSDPrinterInfo.SettingInfo())
                                    Dim Cls_Printer As New NSDPrinterInfo
                                    ' The -1 argument is passed the same way as in the print
                                    ' layout menu, so both menus save to the same places in the
                                    ' folder.
                                    Cls_Printer.WriteInfo_PrinterLayOut(Print_Info.Str_PrinterInformationFolder, -1, Print_Info.Cls_PPI_List)
                                    Cls_Printer.WriteInfo_PrinterSetting(Print_Info.Str_PrinterInformationFolder, -1, Print_Info.Cls_Printer_SettingInfoList)
                                    Cls_Printer = Nothing
                                End If
                            End With
                        End Using
                    End If
                End With
            Catch ex As System.IO.IOException
                NSDMsgBox("設定ファイルの書き込みに失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            Catch ex As Exception

            End Try
        Finally
            If cls_DenpyoInfo IsNot Nothing Then
                cls_DenpyoInfo = Nothing
            End If
            ' The flag is cleared on every exit path, as in the print layout menu.
            BlnCls_NotSetDenpyouExclusiveNo = False
        End Try
    End Sub
    '20160412 Add END

    ''' <summary>
    ''' 伝票排他番号が変更された場合に発生するイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ChangeDenpyouExclusiveNo(ByVal sender As Object, ByVal e As EventArgs)
        Try

            ' The sender must be a Dialog_SelectDenpyouKind. Any other sender makes the cast
            ' throw, and the number stays unchanged.
            IntCls_DenpyouExclusiveNo = CType(sender, Dialog_SelectDenpyouKind).DenpyouExclusiveNo

        Catch ex As Exception

        Finally
        End Try
    End Sub

    ''' <summary>
    ''' [メニュー]-[オプション]-[オプション]
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_Option_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Option.Click
        Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' [Help]-[目次とキーワード]
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub HELP_ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HELP_ContentsToolStripMenuItem.Click
        Try
            ' Process.Start opens the string through the shell, so a web address opens in the
            ' default browser. A failure to start is discarded with no message.
            System.Diagnostics.Process.Start(StrCls_Help_Url)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' [Help]-[ご利用の手引き]
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_Used_Move_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMI_Used_Move.Click
        Try
            ' Opened the same way as the help contents, and a failure is likewise discarded.
            System.Diagnostics.Process.Start(StrCls_Used_Move_Url)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' [Help]-[HPアドレス]
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub HPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HPToolStripMenuItem.Click
        Try
            ' Opened the same way as the help contents. A missing or invalid address just does
            ' nothing that the user can see.
            System.Diagnostics.Process.Start(StrPub_NSD_WebAddress)
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
