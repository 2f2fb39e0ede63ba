' Runs the window lifecycle, keyboard routing and saving for a single-record entry form, plus a
' routine that bulk-writes generated test records. Function keys are read from the system key
' settings, take priority over the focused control in ProcessCmdKey and end up in
' SFrm_Main_KeyDown_Sub, which starts navigation, clearing, closing or WriteData. WriteData
' compares each input control with its stored baseline, enforces required fields, copies the
' controls into a new record buffer and writes it through the shared data file object, using the
' current record ID and change count. Closing asks for confirmation, then FormClosed saves
' settings, detaches event handlers and releases the helper objects in a fixed order.
' BlnCls_CallOtherInput decides whether the closing message, the settings write and the
' program-wide release happen at all.
Option Explicit On

Imports NSD_DenpyoDataInfo
Imports NSDClass
Imports NSDClass.NSD_ControlToBuffer_Info
Imports NSDDataFile
Imports NSDInputCommon
Imports NSD_PG_CtrlInfo
Imports NSDSystemTable
Imports NSDSystemTableWrite
Imports NSDzmxComm

Partial Public Class SFrm_ReceiveMain
    Inherits Form

#Region "フォームクラス変数定義"
    '# コントロール情報クラス

    '# タイプテーブルの出力情報クラス

    '# 入力共通クラス

    '# ファンクションキーのフォーム表示クラス

    '# フォーカスを持つテキストボックスを保持するオブジェクト

    '# 検索条件を入力するテキストボックス

    '# 検索キーの情報

    '# 検索キーのフィールド情報

    '# 現在のデータのID

    '# コンボボックスの情報

    '# 初期表示を行うテーブルの添字(ComboBox)

    '# 初期表示を行うスタイルNo

    '# データベース変更用カウント

    '# データバッファと入力コントロールの関係★

    '# 外部から呼び出しフラグ

    '# 再描画フラグ

    '# プログラム情報の書込を行わないフラグ

    '# 自身のフォームを閉じているかを保持するフラグ

#End Region

    ''' <summary>
    ''' Repaints at once after a move so the hand-drawn menu underline from the Paint handler is
    ''' drawn again at the new position.
    ''' </summary>
    Private Sub SFrm_Main_Move(sender As Object, e As EventArgs) Handles Me.Move
        Try
            Me.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Repaints when a resize drag ends so the menu underline matches the final size; errors are
    ''' ignored so a resize can never raise an exception.
    ''' </summary>
    Private Sub SFrm_Main_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Try
            Me.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' On every paint, hands the menu strip and the paint arguments to PaintMenuUnderLine; any
    ''' error is swallowed so a failed paint does not stop the form.
    ''' </summary>
    Private Sub SFrm_Main_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Try
            Call PaintMenuUnderLine(MenuStrip1, e)
        Catch ex As Exception
        End Try
    End Sub

#Region "終了処理"
    ''' <summary>
    ''' フォームを閉じる時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SFrm_Main_FormClosing(ByVal sender As Object,
                                      ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' The closing flag stays True only while this handler runs, because Finally always clears
        ' it, whether the user confirms, cancels or an exception occurs.
        Try
            '# フォームをクローズ中であるフラグをON
            BlnCls_Form1_FormClosing = True

            '# 完全に終了時のみメッセージを表示する
            If (BlnCls_CallOtherInput = False) AndAlso
               (ClsPub_PgInfo.Cls_SystemInfo.Bln_PgEndMsg = True) AndAlso
               (BlnCls_Restart = False) AndAlso
               (NSDMsgBox("プログラムを終了します。" & ControlChars.CrLf &
                          "よろしいですか？", MessageBoxButtons.YesNo,
                          Nothing, MessageBoxIcon.Question,
                          MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No) Then
                ' Cancelling keeps the form open. The question is asked only when the form was not
                ' opened from another input form, the end-message setting is on and no restart is
                ' pending, so in every other case the form closes without asking.
                e.Cancel = True
            End If
        Catch ex As Exception
        Finally
            '# フォームをクローズ中であるフラグをOFF
            BlnCls_Form1_FormClosing = False
        End Try
    End Sub

    ''' <summary>
    ''' フォーム解放時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SFrm_Main_FormClosed(ByVal sender As Object,
                                     ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Teardown order matters: settings are saved and event handlers are removed while the
        ' helper objects still exist, and only then are those objects disposed. An exception in
        ' any step jumps to the empty Catch and skips every later release step.
        Try
            '-------------------------------------------------
            '# コントロール用のキーバインドクラスを破棄
            '-------------------------------------------------
            If (Cls_KeyInfo IsNot Nothing) Then
                ' The key binding object is disposed and its field cleared, so the Nothing check
                ' stops a second dispose if this handler runs again.
                Call Cls_KeyInfo.Dispose()
                Cls_KeyInfo = Nothing
            End If

            '-------------------------------------------------
            '# コントロール情報を破棄
            '-------------------------------------------------
            If (Cls_LastInputTextBox IsNot Nothing) Then
                ' Drops only the reference to the last focused text box; the control itself stays
                ' owned by the form.
                Cls_LastInputTextBox = Nothing
            End If

            '#検索キーの番号を保管
            If (Cmb_SearchKeyName.Items.Count <> 0) Then
                ' Stores the chosen search key position in the client settings under the current
                ' main table number, so each table keeps its own choice. If the combo has items
                ' but nothing is selected, -1 is stored.
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Help_SearchKeyNo(IntCls_MainTableNo) =
                    Cmb_SearchKeyName.SelectedIndex
            End If

            '#プログラム情報の書込を行う
            If (BlnCls_CallOtherInput = False) _
                AndAlso (BlnCls_WriteProgramIni_NotSave = False) Then
                ' Settings are not written when the form was opened from another input form or
                ' when the not-save flag is set.
                Call WriteProgramIni(ClsPub_PgInfo, Nothing, Nothing, True)
            End If

            '# メニュー上のヘルプを解放
            Call SetHelpList(False)

            '# 変換元情報の解放
            Call SetOtherFormInfo(False)

            '# HELP用コンボボックス情報を解放
            Call Cls_InpuCommon.Dispose_HelpComboBoxList(Cls_HelpComboBoxList)

            '-------------------------------------------------
            '# 検索クラスを解放
            '-------------------------------------------------
            Call Cls_InpuCommon.Dispose_SearchFieldInfo(Cls_SearchFieldInfo)

            '-------------------------------------------------
            '# 共通クラスを解放
            '-------------------------------------------------
            If (Cls_InpuCommon IsNot Nothing) Then
                ' The common input object is released only after it has been used to release the
                ' help combo list and the search field info just above, because both calls go
                ' through it.
                Call Cls_InpuCommon.Dispose()
                Cls_InpuCommon = Nothing
            End If

            '-------------------------------------------------
            '# 検索用コントロールを破棄
            '-------------------------------------------------
            Call Dispose_SearchTextBox()

            '-------------------------------------------------
            '# コントロール情報を解放
            '-------------------------------------------------
            If Cls_CtrlInfo IsNot Nothing Then
                If (Cls_CtrlInfo.Cls_TextBox IsNot Nothing) Then
                    ' Goes through every input entry and removes the handlers that were added for
                    ' it, checking each sub-object first, because an entry may have no text box,
                    ' no button, no other-form link or no link info.
                    For i As Integer = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                        '-------------------------------------------------
                        '# イベント追加が行われるコントロール
                        '-------------------------------------------------
                        If Cls_CtrlInfo.Cls_TextBox(i).SetTextBox IsNot Nothing Then

                            RemoveHandler Cls_CtrlInfo.Cls_TextBox(i).Event_TextGotFocus, AddressOf TextBox_GotFocus
                            RemoveHandler Cls_CtrlInfo.Cls_TextBox(i).SetTextBox.KeyDown, AddressOf TextBox_KeyDown
                            RemoveHandler Cls_CtrlInfo.Cls_TextBox(i).Event_TextPreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                            RemoveHandler Cls_CtrlInfo.Cls_TextBox(i).Event_TextLostFocus, AddressOf TextBox_LostFocus
                        End If
                        If Cls_CtrlInfo.Cls_TextBox(i).SetButton IsNot Nothing Then
                            RemoveHandler Cls_CtrlInfo.Cls_TextBox(i).Event_ButtonGotFocus, AddressOf Button_GotFocus
                            RemoveHandler Cls_CtrlInfo.Cls_TextBox(i).Event_ButtonLostFocus, AddressOf Button_LostFocus
                        End If
                        ' The other-form object is held as Object and cast to
                        ' NSD_PG_OtherFormRunInfo here; its button's Click handler must be removed
                        ' before the control info is disposed.
                        If Cls_CtrlInfo.Cls_TextBox(i).SetOtherFormObject IsNot Nothing Then
                            Dim NSDOtherFormInfo As NSD_PG_OtherFormRunInfo
                            NSDOtherFormInfo =
                                DirectCast(Cls_CtrlInfo.Cls_TextBox(i).SetOtherFormObject, NSD_PG_OtherFormRunInfo)
                            If NSDOtherFormInfo.Cls_Button IsNot Nothing Then
                                RemoveHandler NSDOtherFormInfo.Cls_Button.Click, AddressOf FromShow_Button_Click
                            End If
                        End If

                        ' When link info has a setting object, that object is disposed and its
                        ' reference set to Nothing, so the later dispose of the control info does
                        ' not reach it again.
                        If Cls_CtrlInfo.Cls_TextBox(i).SetLinkInfoObject IsNot Nothing Then
                            Dim NSDLinkInfo As NSD_PG_Text_LinkInfo
                            NSDLinkInfo =
                                DirectCast(Cls_CtrlInfo.Cls_TextBox(i).SetLinkInfoObject, NSD_PG_Text_LinkInfo)
                            If NSDLinkInfo.Cls_SettingObject IsNot Nothing Then
                                DirectCast(NSDLinkInfo.Cls_SettingObject, NSD_READ_AND_SETTING_CONTROL_INFO).Dispose()
                                NSDLinkInfo.Cls_SettingObject = Nothing
                            End If
                        End If
                    Next
                End If

                ' Called only after the loop above has detached every handler the form added to
                ' the entries.
                Call Cls_CtrlInfo.Dispose()
                Cls_CtrlInfo = Nothing
            End If

            '# System_Writeクラス解放
            If (Cls_SystemTableWrite IsNot Nothing) Then
                Call Cls_SystemTableWrite.Dispose()
                Cls_SystemTableWrite = Nothing
            End If

            Cls_SpeciallyIndexInfo = Nothing

            '-------------------------------------------------
            '# 自身のIconを開放
            '-------------------------------------------------
            Call Dispose_MyIcon()

            '-------------------------------------------------
            '# システム全体のオブジェクトを解放する　★
            '-------------------------------------------------
            If (BlnCls_CallOtherInput = False) Then
                ' The program-wide release runs only when this form is the top-level program; a
                ' form opened from another input form leaves shared objects to its caller.
                Call Pg_End_Dispose()
            End If


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 検索テキストボックスの解放
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Dispose_SearchTextBox()
        ' Removes the four handlers from each search text box before disposing it, sets each array
        ' slot to Nothing, then clears the array itself, so calling this again does nothing.
        Try
            If (Cls_SearchTextBox IsNot Nothing) Then
                For j As Integer = 0 To Cls_SearchTextBox.Length - 1
                    RemoveHandler Cls_SearchTextBox(j).SetTextBox.KeyDown, AddressOf Txt_SearchTextBox_KeyDown
                    RemoveHandler Cls_SearchTextBox(j).SetTextBox.PreviewKeyDown, AddressOf Txt_SearchTextBox_PreviewKeyDown
                    RemoveHandler Cls_SearchTextBox(j).Event_TextGotFocus, AddressOf TextBox_GotFocus
                    RemoveHandler Cls_SearchTextBox(j).Event_TextLostFocus, AddressOf TextBox_LostFocus
                    Call Cls_SearchTextBox(j).Dispose()
                    Cls_SearchTextBox(j) = Nothing
                Next
                Cls_SearchTextBox = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 自身のIconを開放
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Dispose_MyIcon()
        ' Only sets the form's Icon property to Nothing; any error is ignored.
        Try
            If (Me.Icon IsNot Nothing) Then
                Me.Icon = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "フォームに関するキー操作実行処理"
    ''' <summary>
    ''' フォームのキー押下イベント(直接登録イベントのみ)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SFrm_Main_KeyDown(ByVal sender As Object,
                                  ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Passes only e.KeyCode, so modifier keys are dropped on this path. Keys already consumed
        ' by ProcessCmdKey never reach this handler.
        Try
            Call SFrm_Main_KeyDown_Sub(e.KeyCode)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' フォームのキー押下イベント(直接登録イベントのみ)
    ''' </summary>
    ''' <param name="IntVal_Keys">キー情報</param>
    ''' <remarks></remarks>
    Private Sub SFrm_Main_KeyDown_Sub(ByVal IntVal_Keys As Keys)

        ' The Case values come from the runtime key settings, not from constants, so which
        ' physical key starts each action depends on that configuration. A key that matches none
        ' of them does nothing.
        Try
            Select Case IntVal_Keys
                '--------------------------------------------------------------------
                '# フォーム終了処理(ESCキー)
                '--------------------------------------------------------------------
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END
                    ' If either combo box's list is open, the end key only closes that list and
                    ' the program does not end.
                    Dim Bln_EndControlMove As Boolean = False

                    '# コンボボックスでの操作であればなにも実行しない
                    If Cmb_SearchKeyName.DroppedDown OrElse
                       Cmb_UseKind.DroppedDown Then
                        Bln_EndControlMove = True
                    End If

                    If (Bln_EndControlMove = False) Then
                        Call PgEnd()
                    End If

                    '--------------------------------------------------------------------
                    '# 新規データ処理
                    '--------------------------------------------------------------------
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData
                    ' Clears the screen for a new entry; True is passed through to ClearData
                    ' unchanged.
                    Call ClearData(True)

                    '--------------------------------------------------------------------
                    '# 登録処理(F3キー)
                    '--------------------------------------------------------------------
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write
                    ' The write key and each navigation key below act only while the matching
                    ' button is enabled, so the keyboard can do exactly what the buttons allow at
                    ' that moment.
                    If (Btn_Write.Enabled = True) Then
                        Call WriteData()
                    End If

                    '--------------------------------------------------------------------
                    '# 先頭データ(Startキー＋Ctrlｷｰ)
                    '--------------------------------------------------------------------
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_FirstData
                    If (Btn_FirstData.Enabled = True) Then
                        Call Btn_FirstData_Click_Sub()
                    End If

                    '--------------------------------------------------------------------
                    '# 前のデータ(PageUpキー)
                    '--------------------------------------------------------------------
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_BeforeData
                    If (Btn_BeforeData.Enabled = True) Then
                        Call Btn_BeforeData_Click_Sub()
                    End If

                    '--------------------------------------------------------------------
                    '# 次のデータ(PageDownキー)
                    '--------------------------------------------------------------------
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_AfterData
                    If (Btn_NextData.Enabled = True) Then
                        Call Btn_NextData_Click_Sub()
                    End If


                    '--------------------------------------------------------------------
                    '# 最後のデータ(Endキー＋Ctrlｷｰ)
                    '--------------------------------------------------------------------
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LastData
                    If (Btn_LastData.Enabled = True) Then
                        Call Btn_LastData_Click_Sub()
                    End If
            End Select

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' フォームのキー押下イベント(メニュー、コントロールへの問合せが必要)
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' The keys handled below are taken before the focused control sees them. Returning True
        ' consumes the key, so neither the control nor the form's KeyDown handles it again. Any
        ' other key falls through to the base class.
        Select Case keyData
            ' keyData includes modifier bits, so each setting must equal the full key combination,
            ' for example a Ctrl combination, to match here. That is unlike the KeyDown path,
            ' which sees the key code only.
            Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData,
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write,
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_BeforeData,
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_AfterData,
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END,
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_FirstData,
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LastData
                ' keyData is passed on with its modifiers, so the Select in SFrm_Main_KeyDown_Sub
                ' compares the same combined value that matched here.
                Call SFrm_Main_KeyDown_Sub(keyData)
                Return True
            '#Delete
            Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete,
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList,
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print,
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LookFolder,
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_INSERT
                '# 処理が無いキーはコントロールへ渡す
        End Select

        ' Delete, help list, print, folder and insert keys match the empty Case above and arrive
        ' here like any other key, so the focused control receives them.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

#End Region

#Region "データ操作処理"

    ''' <summary>
    ''' データ書込処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub WriteData()
        ' Three stages: find whether any control differs from its baseline, check required fields,
        ' then build the buffer and write it. An error message, a No answer or a failed check
        ' returns early and also skips the data count refresh at the end.
        Try
            Dim FoundIndex As Integer
            Dim Bln_ModifyData As Boolean       '# 変更済かを確認

            ' Stays False unless some control differs. An untouched new form therefore gets the
            ' no-data message, not the required-field messages.
            Bln_ModifyData = False

            '# コントロールの内容とバッファの内容を比較
            For ConIndex As Integer = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                ' SetInputCheckObject holds the value the control showed when the record was
                ' loaded. With no baseline, any non-empty text counts as a change; with a
                ' baseline, its ToString must equal the text exactly. The loop stops at the first
                ' difference.
                With Cls_CtrlInfo.Cls_TextBox(ConIndex)
                    If (.SetInputCheckObject Is Nothing) Then
                        If ((Cls_CtrlInfo.Cls_TextBox(ConIndex).SetTextBox.Text IsNot Nothing) AndAlso
                            (String.IsNullOrEmpty(Cls_CtrlInfo.Cls_TextBox(ConIndex).SetTextBox.Text) = False)) Then
                            Bln_ModifyData = True
                            Exit For
                        End If
                    Else
                        If (.SetInputCheckObject.ToString <> Cls_CtrlInfo.Cls_TextBox(ConIndex).SetTextBox.Text) Then
                            Bln_ModifyData = True
                            Exit For
                        End If
                    End If
                End With
            Next

            '# 変更されていたら処理する
            If Bln_ModifyData = True Then

                '# 必須入力のチェックを行う
                FoundIndex = Cls_SystemTableWrite.GetTableFieldMaxCount(CType(IntCls_MainTableNo, NSDSystemTable.TableNo),
                                                                        IntCls_DataStyleNo,
                                                                        NSD_MAX_INDEX_STYLE.Style_All,
                                                                        NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
                ' FoundIndex is the highest field index, so the loop includes it. Field i of the
                ' table definition is checked through control entry i, so the two lists must be in
                ' the same order.
                For i As Integer = 0 To FoundIndex
                    With Cls_SystemTableWrite(IntCls_MainTableNo, IntCls_DataStyleNo).Items(i)
                        Select Case .Int_NecessaryInput
                            Case NSD_NecessaryInput_Style.Style_ON, NSD_NecessaryInput_Style.Style_FixON
                                ' The flag is tested with a bitwise And, so a field can carry
                                ' other specially-input bits as well. When this bit is set, the
                                ' field counts as filled only if a combo item is selected
                                ' (SelectedIndex not -1).
                                If ((.Int_Specially_InputStyle And NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) <> 0) Then
                                    ' Example: a required combo field with no selection reaches
                                    ' the error message, gets focus and ends the write. Nothing is
                                    ' saved and the count label is not refreshed.
                                    If (Cls_CtrlInfo.Cls_TextBox(i).SetComboBox.SelectedIndex <> -1) Then Continue For
                                    Call NSDMsgBox("「" & .Str_Name & "」を選択してください。", MessageBoxButtons.OK,
                                                   Nothing, MessageBoxIcon.Error,
                                                   MessageBoxDefaultButton.Button1, Me)
                                    Cls_CtrlInfo.Cls_TextBox(i).SetComboBox.Focus()
                                    Exit Sub
                                Else
                                    ' Plain fields only need non-empty text; a field of spaces
                                    ' passes this check. Fields that are not required go to Case
                                    ' Else and are skipped.
                                    If (String.IsNullOrEmpty(Cls_CtrlInfo.Cls_TextBox(i).SetTextBox.Text) = False) Then Continue For
                                    Call NSDMsgBox("「" & .Str_Name & "」を入力してください。", MessageBoxButtons.OK,
                                                   Nothing, MessageBoxIcon.Error,
                                                   MessageBoxDefaultButton.Button1, Me)
                                    Cls_CtrlInfo.Cls_TextBox(i).SetTextBox.Focus()
                                    Exit Sub
                                End If
                            Case Else
                                Continue For
                        End Select
                    End With
                Next
            End If

            ' This message also disables the write button, so after it the user must change
            ' something before the button works again.
            If Bln_ModifyData = False Then
                Call NSDMsgBox("入力データが無いか、データの変更が行われていません。", MessageBoxButtons.OK,
                               Nothing, MessageBoxIcon.Error,
                               MessageBoxDefaultButton.Button1, Me)
                Call SetEnabled_WriteButton(False)
            Else
                ' The confirmation appears only when the before-write message setting is on;
                ' answering No returns before any buffer is built.
                If (ClsPub_PgInfo.Cls_SystemInfo.Bln_BeforeWriteMsg = True) AndAlso
                   (NSDMsgBox("登録します。" & ControlChars.CrLf &
                              "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question,
                              MessageBoxDefaultButton.Button1, Me) =
                    Windows.Forms.DialogResult.No) Then
                    Exit Sub
                End If

                ' A new, empty record buffer is built on every write; SetCtrlToDataBuffer copies
                ' the control values into it.
                Dim Cls_WriteDate As New NSDTbl_OtodokeInfo

                '# データバッファーに値をセットする
                Call SetCtrlToDataBuffer(NSD_PG_SetCtrlBuffStyle.CtrlToBuffer, Cls_WriteDate)

                ' The success error number is set just before the write and NOTSET_ERR_SUCCESS is
                ' cleared right after it, whatever the result, so ErrNo read in the failure branch
                ' comes from this call.
                ClsPub_DataFile.NOTSET_ERR_SUCCESS = True
                ClsPub_DataFile.ErrNo = NSD_DATAFILE_ERROR_NO.ERR_SUCCESS
                ' The change count and the current record ID go to the write together with the
                ' table's file number. An ID of 0 is what the form uses after clearing for new
                ' data.
                If (ClsPub_DataFile.Write_DataFile(Cls_WriteDate, Int32Cls_ChangeCount,
                                                   ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_OtodokeInfo),
                                                   IntCls64_ReadDataID)) Then

                    Call NSDMsgBox("登録しました。", MessageBoxButtons.OK,
                                   Nothing, MessageBoxIcon.Information,
                                   MessageBoxDefaultButton.Button1, Me)

                    ' After saving with the write-then-new setting on, the form clears for new
                    ' input only when there are no search keys or just one. With more keys, the
                    ' write button is disabled and the screen is left as it is.
                    If (ClsPub_PgInfo.Cls_SystemInfo.Bln_WriteAfterNewData = True) Then
                        Dim Bln_NewWriteMsg As Boolean = False

                        '# 検索キーが無い場合
                        If ((Cls_SearchKeyList Is Nothing) OrElse (Cls_SearchKeyList.Length <= 1)) Then
                            Bln_NewWriteMsg = True
                        End If

                        If (Bln_NewWriteMsg = True) Then
                            ' Resetting the ID to 0 before clearing makes the next write use the
                            ' new-record ID instead of overwriting the record just saved.
                            IntCls64_ReadDataID = 0
                            Call ClearData(True)
                            ' Focus goes to the first input entry so typing can start at once;
                            ' this needs at least one entry in the control info.
                            Cls_CtrlInfo.Cls_TextBox(0).SetTextBox.Focus()
                        End If
                    Else

                        '# ラベル文字列セット
                        Call SetLbl_EditKind()
                    End If

                    '# データバッファを登録済みに変更
                    Call SetEnabled_WriteButton(False)
                Else
                    ' The message depends on ErrNo: a change-conflict error asks the user to
                    ' reload the data, a duplicate error names the clashing item when ErrItemInfo
                    ' is filled, and any other code gives a general failure message.
                    Select Case ClsPub_DataFile.ErrNo
                        Case NSD_DATAFILE_ERROR_NO.ERR_CHANGE_DATA
                            Call NSDMsgBox("既に他のクライアントでデータが変更されています。" & ControlChars.CrLf &
                                           "データの変更を行う前に、再度データを呼び出してください。", MessageBoxButtons.OK,
                                           Nothing, MessageBoxIcon.Error,
                                           MessageBoxDefaultButton.Button1, Me)

                        Case NSD_DATAFILE_ERROR_NO.ERR_DUPLICATION_DATA
                            If (String.IsNullOrEmpty(ClsPub_DataFile.ErrItemInfo) = True) Then
                                Call NSDMsgBox("同一データが存在します。", MessageBoxButtons.OK,
                                               Nothing, MessageBoxIcon.Error,
                                               MessageBoxDefaultButton.Button1, Me)
                            Else
                                Call NSDMsgBox("同一の" & ClsPub_DataFile.ErrItemInfo & "が存在します。", MessageBoxButtons.OK,
                                               Nothing, MessageBoxIcon.Error,
                                               MessageBoxDefaultButton.Button1, Me)
                            End If

                        Case Else
                            Call NSDMsgBox("登録に失敗しました。", MessageBoxButtons.OK,
                                           Nothing, MessageBoxIcon.Error,
                                           MessageBoxDefaultButton.Button1, Me)
                    End Select
                End If
                ' Cleared here whether the write succeeded or failed, so other users of the shared
                ' data file object see the normal setting.
                ClsPub_DataFile.NOTSET_ERR_SUCCESS = False

                '# データの件数表示
                Call SetLbl_WriteMaxDataCount()
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "デバッグ用データの登録"

    ''' <summary>
    ''' Builds 1000 staff records from the loop counter and writes each to the staff table, then
    ''' shows one completion message; any exception stops the loop without a message.
    ''' </summary>
    Private Sub DebugSampleDataWrite()
        Try
            Dim Cls_TantouWriteData As New NSDSystemTable.NSDTbl_Tantousya

            Dim Str_BusyoName As String = Nothing
            Dim Str_OfficeName As String = Nothing
            Dim Str_Hurigana As String = Nothing
            Dim Debug_Err As Boolean = False

            ' Lookup tables indexed by a decimal digit 0 to 9: kanji numerals and their half-width
            ' kana readings, used to spell the counter digit by digit.
            Dim JapaneaseNumberStr_10() As String =
                {"零", "一", "二", "三", "四", "五", "六", "七", "八", "九"}
            Dim KanaNumberStr_10() As String =
                {"ｾﾞﾛ", "ｲﾁ", "ﾆ", "ｻﾝ", "ﾖﾝ", "ｺﾞ", "ﾛｸ", "ﾅﾅ", "ﾊﾁ", "ｷｭｳ"}
            If (Debug_Err = False) Then
                Dim ListMaxCount As Integer = 0
                Dim NumStr As String
                Dim Str_UseSNNo As String = Nothing

                ListMaxCount = 1000

                NumStr = Nothing
                For i As Integer = 1 To ListMaxCount
                    ' DoEvents runs on each pass so the window keeps painting during the long
                    ' loop; it also lets other input be handled while records are being written.
                    System.Windows.Forms.Application.DoEvents()

                    With Cls_TantouWriteData
                        ' The record number is the counter padded to 8 digits and NumStr is its
                        ' last four, for example 23 gives 00000023 and 0023.
                        .Str_No = i.ToString.PadLeft(8, "0"c)
                        NumStr = .Str_No.Substring(4, 4)

                        ' Example for i = 23: 23 Mod 3 = 2 picks the third department, and 23 Mod
                        ' 11 = 1 picks the second office name.
                        Select Case (i Mod 3)
                            Case 0
                                Str_BusyoName = "営業部"
                            Case 1
                                Str_BusyoName = "技術部"
                            Case 2
                                Str_BusyoName = "開発部"
                        End Select
                        .Str_Syozoku = Str_BusyoName

                        Select Case (i Mod 11)
                            Case 0
                                Str_OfficeName = "開発"
                                Str_Hurigana = "ｶｲﾊﾂ"
                            Case 1
                                Str_OfficeName = "坂出"
                                Str_Hurigana = "ｻｶｲﾃﾞ"
                            Case 2
                                Str_OfficeName = "高松"
                                Str_Hurigana = "ﾀｶﾏﾂ"
                            Case 3
                                Str_OfficeName = "丸亀"
                                Str_Hurigana = "ﾏﾙｶﾞﾒ"
                            Case 4
                                Str_OfficeName = "宇多津"
                                Str_Hurigana = "ｳﾀｽﾞ"
                            Case 5
                                Str_OfficeName = "多度津"
                                Str_Hurigana = "ﾀﾄﾞﾂ"
                            Case 6
                                Str_OfficeName = "三豊"
                                Str_Hurigana = "ﾐﾄﾖ"
                            Case 7
                                Str_OfficeName = "観音寺"
                                Str_Hurigana = "ｶﾝｵﾝｼﾞ"
                            Case 8
                                Str_OfficeName = "さぬき"
                                Str_Hurigana = "ｻﾇｷ"
                            Case 9
                                Str_OfficeName = "東香川"
                                Str_Hurigana = "ﾋｶﾞｼｶｶﾞﾜ"
                            Case 10
                                Str_OfficeName = "香川"
                                Str_Hurigana = "ｶｶﾞﾜ"
                        End Select
                        ' A space and then one numeral per digit of i are added to the name and
                        ' its reading. For 23, the entries at index 2 and then index 3 are
                        ' appended.
                        Str_OfficeName &= " "
                        Str_Hurigana &= " "
                        Str_UseSNNo = i.ToString
                        For j As Integer = 0 To Str_UseSNNo.Length - 1
                            Str_OfficeName &= JapaneaseNumberStr_10(Convert.ToInt32(Str_UseSNNo.Substring(j, 1)))
                            Str_Hurigana &= KanaNumberStr_10(Convert.ToInt32(Str_UseSNNo.Substring(j, 1)))
                        Next
                        .Str_PersonalName = Str_OfficeName
                        .Str_KanaName = Str_Hurigana

                        ' The phone number format changes with i Mod 3 (dash, half-width brackets,
                        ' full-width brackets), and the last four digits come from NumStr. Case
                        ' Else can never match because the remainder is always 0, 1 or 2.
                        Select Case (i Mod 3)
                            Case 0
                                .Str_Tel_1 = "000-000-" & NumStr
                            Case 1
                                .Str_Tel_1 = "000(000)" & NumStr
                            Case 2
                                .Str_Tel_1 = "000（000）" & NumStr
                            Case Else
                                .Str_Tel_1 = "000-000-" & NumStr
                        End Select

                        ' The classification is the last digit of i, and the memo gets 1, 2, 4 or
                        ' 5 lines, or Nothing, for remainders 0 to 4 of i Mod 5.
                        .Str_Bunrui1 = (i Mod 10).ToString
                        Select Case (i Mod 5)
                            Case 0
                                .Str_Memo = "あいうえお"
                            Case 1
                                .Str_Memo = "あいうえお" & ControlChars.CrLf &
                                            "かきくけこ"
                            Case 2
                                .Str_Memo = "あいうえお" & ControlChars.CrLf &
                                            "かきくけこ" & ControlChars.CrLf &
                                            "さしすせそ" & ControlChars.CrLf &
                                            "たちつてと"
                            Case 3
                                .Str_Memo = "あいうえお" & ControlChars.CrLf &
                                            "かきくけこ" & ControlChars.CrLf &
                                            "さしすせそ" & ControlChars.CrLf &
                                            "たちつてと" & ControlChars.CrLf &
                                            "なにぬねの"
                            Case 4
                                .Str_Memo = Nothing
                        End Select


                        ' Multiples of 15 or 25 get 30, other multiples of 17 get 90, and all
                        ' remaining numbers get 10. For example 75 gives 30, while 85 (a multiple
                        ' of 17 but not of 15 or 25) gives 90.
                        If (i Mod 15 = 0) OrElse (i Mod 25 = 0) Then
                            .Int_UseKind = 30
                        ElseIf (i Mod 17 = 0) Then
                            .Int_UseKind = 90
                        Else
                            .Int_UseKind = 10
                        End If

                    End With

                    ' On one specific counter value this sets BlnPub_DebugOn and clears
                    ' BlnPub_DebugOn2. On every other pass only BlnPub_DebugOn is cleared, so
                    ' BlnPub_DebugOn2 is left as it was.
                    If (i = 697) Then
                        BlnPub_DebugOn = True
                        BlnPub_DebugOn2 = False
                    Else
                        BlnPub_DebugOn = False
                    End If
                    ' The ID is reset to 0 before every record so each generated record is written
                    ' with the new-record ID.
                    IntCls64_ReadDataID = 0
                    Dim TestCount As Integer = 0
                    ' Write_DataFile is called twice for each record, with the same buffer, change
                    ' count and ID variable. Whether each call succeeded only sets the local
                    ' TestCount.
                    If (ClsPub_DataFile.Write_DataFile(Cls_TantouWriteData, Int32Cls_ChangeCount,
                                                       ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_Tantousya),
                                                       IntCls64_ReadDataID) = True) Then
                    Else
                        TestCount = 0
                    End If
                    If (ClsPub_DataFile.Write_DataFile(Cls_TantouWriteData, Int32Cls_ChangeCount,
                                                       ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_Tantousya),
                                                       IntCls64_ReadDataID) = True) Then

                    Else
                        TestCount = 1
                    End If
                Next

                Call NSDMsgBox("登録しました。", MessageBoxButtons.OK,
                               Nothing, MessageBoxIcon.Information,
                               MessageBoxDefaultButton.Button1, Me)

            End If

        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
