' Clears the form, moves between stored records and shows the chosen one, all through the number
' box NUD_DispData. The navigation buttons only change that box's value, and its ValueChanged
' handler either clears the form with ClearData or loads a record with Disp_SearchData.
' Disp_SearchData gets a record ID in one of two ways. With no Cls_SearchKeyList it asks the data
' file for a key by position; otherwise it indexes the loaded key list from zero, which is why
' callers pass the box value minus one in that mode. The methods share IntCls64_ReadDataID,
' Cls_SearchKeyList, Cls_SearchKey and IntCls_DispDataNo, and two boolean flags stop nested runs
' when a handler's own change to the box value raises ValueChanged again.
#Region "Imports"

Imports NSDClass
Imports NSDClass.NSD_ControlToBuffer_Info
Imports SyneLin
Imports NSDSystemTable
Imports NSDTextBox
Imports NSDDataFile
Imports NSD_DenpyoDataInfo

#End Region

Partial Public Class SFrm_ReceiveMain
    Inherits Form

#Region "Private Variable"



#End Region

#Region "Function"

    ''' <summary>
    ''' <para>機能：各種データを初期化します。</para>
    ''' <para>引数：なし</para>
    ''' <para>戻値：なし</para>
    ''' </summary>
    Private Sub ClearData(Optional ByVal BlnVal_MoveCtrl As Boolean = True)

        Try

            ' Reentry guard: step 82 sets the number box to zero, which raises ValueChanged, and
            ' that handler calls ClearData again for a zero value; the flag turns that nested call
            ' into a no-op.
            If BlnCls_CheckRun_ClearData = False Then
                Try


                    BlnCls_CheckRun_ClearData = True

                    '★コピー新規時のデータのクリア確認

                    '取り込んだデータがあり、ローカル設定「読込データ部分を元に新規作成時にチェックする」がTrueの時

                    Dim BlnMove = True


                    ' The copy prompt appears only when the local setting is on and a stored
                    ' record is loaded (a nonzero read ID). Answering No, or closing the box,
                    ' leaves BlnMove True, so every control is cleared as usual.
                    If ClsPub_PgInfo.Cls_SystemInfo.Bln_CheckNewDataUseReadData = True AndAlso
                                            IntCls64_ReadDataID <> 0 Then

                        '確認する

                        Select Case NSDMsgBox("現在の内容をコピーして新しいお届先を作成しますか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me)

                            Case DialogResult.Yes

                                ' On Yes the on-screen values are kept as the base for a new
                                ' record; only the designated number text box is emptied, after
                                ' the chain of null checks confirms it exists.
                                BlnMove = False

                                If Me.Cls_CtrlInfo IsNot Nothing AndAlso
                                                        Me.Cls_CtrlInfo.Cls_TextBox IsNot Nothing AndAlso
                                                        Me.Cls_CtrlInfo.Cls_TextBox(Me.Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput) IsNot Nothing AndAlso
                                                        Me.Cls_CtrlInfo.Cls_TextBox(Me.Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox IsNot Nothing Then

                                    Me.Cls_CtrlInfo.Cls_TextBox(Me.Cls_SpeciallyIndexInfo.IntCls_TextIndex_NoInput).SetTextBox.Text = Nothing

                                End If

                        End Select

                    End If


                    ' The read ID is zeroed in both branches, so even a copied screen is no longer
                    ' bound to the record it came from.
                    Me.IntCls64_ReadDataID = 0

                    '各コントロールへ値を初期設定
                    If BlnMove = True Then SetCtrlToDataBuffer(NSD_PG_SetCtrlBuffStyle.ClearCtrl, Nothing)

                    '検索キー情報初期化
                    Me.Cls_SearchKeyList = Nothing

                    ' Cls_SearchKeyList is already Nothing at this point, so the ValueChanged
                    ' raised by setting zero takes the no-key-list branch and reaches the guarded
                    ' ClearData. It does not show the "return to new state?" prompt.
                    With Me.NUD_DispData

                        .Value = Decimal.Zero

                        ' The maximum label is refreshed from the count of USE_OK records in the
                        ' data file, not from any search list.
                        SetLbl_MaxDataCount(ClsPub_DataFile.GetDataCount(Me.Cls_FileInfo, NSD_DATA_USE_KIND.USE_OK))

                    End With

                    SetNewNoInputText()

                    SetLbl_EditKind()

                    '先頭コントロールにフォーカスを移動
                    If BlnVal_MoveCtrl = True AndAlso
                                                Cls_CtrlInfo IsNot Nothing AndAlso
                                                Cls_CtrlInfo.Cls_TextBox(0).SetTextBox IsNot Nothing Then

                        ' Focus moves to the first text box only when the caller leaves
                        ' BlnVal_MoveCtrl at its default of True.
                        Cls_CtrlInfo.Cls_TextBox(0).SetTextBox.Focus()

                    End If


                    '保存値変更メニューの押下可能状態を変更
                    Me.TSMI_ChangeNo.Enabled = False


                    ' Called after the controls have reached their final state for this clear,
                    ' whether emptied or kept, so whatever it captures matches the screen.
                    Call SetTextBoxChangeBeforeValue()


                    ' Copy path only: the loop clears the input-check object of the first text box
                    ' whose Text is not Nothing, then stops. The write button is then enabled so
                    ' the copied values can be saved without further edits.
                    If BlnMove = False Then

                        '入力済みのテキストボックスの入力チェック対象をクリア
                        If Me.Cls_CtrlInfo IsNot Nothing AndAlso
                                                Me.Cls_CtrlInfo.Cls_TextBox IsNot Nothing Then

                            For IntCnt1 As Integer = 0 To Me.Cls_CtrlInfo.Cls_TextBox.Length - 1

                                With Me.Cls_CtrlInfo.Cls_TextBox(IntCnt1)

                                    If .SetTextBox.Text IsNot Nothing Then

                                        .SetInputCheckObject = Nothing

                                        Exit For

                                    End If

                                End With

                            Next

                        End If

                        '「書込ボタン」の押下可能状態を可に設定
                        Call SetEnabled_WriteButton(True)

                    End If

                Catch ex As Exception

                Finally
                    ' Reset in Finally so that a failure part-way through does not leave the guard
                    ' set and block every later clear.
                    BlnCls_CheckRun_ClearData = False

                End Try

            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' <para>機能：終了処理を行ないます。</para>
    ''' <para>引数：なし</para>
    ''' <para>戻値：なし</para>
    ''' </summary>
    Private Sub PgEnd()

        Try

            ' Exceptions from closing are swallowed, and the caller gets no result.
            Me.Close()

        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Event"

#Region "Common"

    ''' <summary>
    ''' While any navigation button has focus, the search group box border uses the title colour;
    ''' the LostFocus handler below sets it back to white. Refresh repaints the box immediately.
    ''' </summary>
    Private Sub Btn_SearchData_GotFocus(sender As Object, e As EventArgs) _
                                                                            Handles Btn_FirstData.GotFocus _
                                                                            , Btn_NextData.GotFocus _
                                                                            , Btn_BeforeData.GotFocus _
                                                                            , Btn_LastData.GotFocus _
                                                                            , Btn_HelpList.GotFocus

        Try


            'グループボックスの枠線色を変更
            GB_Search.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor

            'コントロールの再描画
            Me.GB_Search.Refresh()

        Catch ex As Exception
        End Try

    End Sub

    Private Sub Btn_SearchData_LostFocus(sender As Object, e As EventArgs) _
                                                                            Handles Btn_FirstData.LostFocus _
                                                                                , Btn_NextData.LostFocus _
                                                                                , Btn_BeforeData.LostFocus _
                                                                                , Btn_LastData.LostFocus _
                                                                                , Btn_HelpList.LostFocus

        Try

            'グループボックスの枠線色を変更
            GB_Search.BorderColor = Color.White

            'コントロールの再描画
            Me.GB_Search.Refresh()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' On focus the number box gets the input background colour and a font size from
    ''' GetTextFontSize. LostFocus restores white and the SIZE_NORMAL size, and each change builds a
    ''' new Font.
    ''' </summary>
    Private Sub NUD_DispData_GotFocus(sender As Object, e As EventArgs) _
                                        Handles NUD_DispData.GotFocus

        Try

            With CType(sender, NumericUpDown)

                '背景色を変更
                .BackColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor

                'フォントサイズを指定
                .Font = New Font(.Font.FontFamily, GetTextFontSize(-1, CType(-1, NSD_TEXT_INPUT_TEXT_SIZE)))

            End With

            'グループボックスの枠線色を変更
            GB_Search.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor

            'コントロールの再描画
            Me.GB_Search.Refresh()

        Catch ex As Exception
        End Try

    End Sub

    Private Sub NUD_DispData_LostFocus(sender As Object, e As EventArgs) _
                                        Handles NUD_DispData.LostFocus

        Try

            With CType(sender, NumericUpDown)

                '背景色を変更
                .BackColor = Color.White

                'フォントサイズを指定
                .Font = New Font(.Font.FontFamily, GetTextFontSize(-1, NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL))

            End With

            'グループボックスの枠線色を変更
            GB_Search.BorderColor = Color.White

            'コントロールの再描画
            Me.GB_Search.Refresh()

        Catch ex As Exception
        End Try

    End Sub


#End Region

    ''' <summary>
    ''' <para>機能：先頭データへ移動ボタンが押下時、先頭のデータへ移動を行ないます。</para>
    ''' <para>引数１：(In)		sender	：イベント発生オブジェクト</para>
    ''' <para>引数２：(In)		e		：発生元イベントパラメータ</para>
    ''' <para>戻値：なし</para>
    ''' </summary>
    Private Sub Btn_FirstData_Click(sender As System.Object, e As System.EventArgs) Handles Btn_FirstData.Click

        Try

            Call Btn_FirstData_Click_Sub()

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' If the value is not already 1, setting it to 1 raises ValueChanged, and that handler loads
    ''' the record. If it is already 1, no event fires, so the load is called directly. The index is
    ''' 1 for the data-file lookup and 0 for the zero-based key list.
    ''' </summary>
    Private Sub Btn_FirstData_Click_Sub()

        Try

            If Me.NUD_DispData.Value <> 1 Then

                Me.NUD_DispData.Value = 1

            Else

                ''検索処理実行（先頭のデータへ移動）
                Disp_SearchData(NSD_PG_SearchDataNoStyle.Data_First, If(Me.Cls_SearchKeyList Is Nothing OrElse Me.Cls_SearchKeyList.Length = 0, 1, 0))

            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' <para>機能：前データへ移動ボタンが押下時、現在表示中のデータの１つ前へ移動を行ないます。</para>
    ''' <para>引数１：(In)		sender	：イベント発生オブジェクト</para>
    ''' <para>引数２：(In)		e		：発生元イベントパラメータ</para>
    ''' <para>戻値：なし</para>
    ''' </summary>
    Private Sub Btn_BeforeData_Click(sender As System.Object, e As System.EventArgs) Handles Btn_BeforeData.Click

        Try

            Call Btn_BeforeData_Click_Sub()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Steps down only while the value is above both 1 and Minimum, so this button never reaches 0,
    ''' the value that triggers clearing. The record is loaded by ValueChanged.
    ''' </summary>
    Private Sub Btn_BeforeData_Click_Sub()

        Try

            With Me.NUD_DispData

                If .Value <> 1 AndAlso
                   .Value > .Minimum Then

                    .Value -= 1

                End If


            End With

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' <para>機能：次データへ移動ボタンが押下時、現在表示中のデータの１つ後へ移動を行ないます。</para>
    ''' <para>引数１：(In)		sender	：イベント発生オブジェクト</para>
    ''' <para>引数２：(In)		e		：発生元イベントパラメータ</para>
    ''' <para>戻値：なし</para>
    ''' </summary>
    Private Sub Btn_NextData_Click(sender As System.Object, e As System.EventArgs) Handles Btn_NextData.Click

        Try

            Call Btn_NextData_Click_Sub()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Steps up only while below Maximum; at the top the click does nothing, and loading happens in
    ''' ValueChanged.
    ''' </summary>
    Private Sub Btn_NextData_Click_Sub()

        Try

            With Me.NUD_DispData

                If .Value < .Maximum Then

                    .Value += 1

                End If

            End With

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' <para>機能：最終データへ移動ボタンが押下時、最後のデータへ移動を行ないます。</para>
    ''' <para>引数１：(In)		sender	：イベント発生オブジェクト</para>
    ''' <para>引数２：(In)		e		：発生元イベントパラメータ</para>
    ''' <para>戻値：なし</para>
    ''' </summary>
    Private Sub Btn_LastData_Click(sender As System.Object, e As System.EventArgs) Handles Btn_LastData.Click

        Try

            Call Btn_LastData_Click_Sub()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as the first-record button. When the value already equals Maximum, the load is
    ''' called directly. With a key list the index is Maximum-1; for example, Maximum 5 gives list
    ''' index 4.
    ''' </summary>
    Private Sub Btn_LastData_Click_Sub()

        Try

            With Me.NUD_DispData

                If .Value <> .Maximum Then

                    .Value = .Maximum

                Else

                    '最終のデータへ移動を行ないます。
                    Call Disp_SearchData(NSD_PG_SearchDataNoStyle.Data_Last, If(Me.Cls_SearchKeyList Is Nothing OrElse Me.Cls_SearchKeyList.Length = 0, CInt(.Maximum), CInt(.Maximum) - 1))

                End If

            End With

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Pressing Enter in the number box jumps to the first input text box instead of committing
    ''' anything further.
    ''' </summary>
    Private Sub NUD_DispData_KeyDown(sender As Object, e As KeyEventArgs) _
                                        Handles NUD_DispData.KeyDown

        Try

            Select Case e.KeyCode

                Case Keys.Enter

                    If Me.Cls_CtrlInfo IsNot Nothing AndAlso
                                            Me.Cls_CtrlInfo.Cls_TextBox(0).SetTextBox IsNot Nothing Then

                        Me.Cls_CtrlInfo.Cls_TextBox(0).SetTextBox.Focus()

                    End If

            End Select

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' <para>機能：NUD_DispData_ValueChanged     </para>
    ''' <para>引数１：(In)		sender	：イベント発生オブジェクト</para>
    ''' <para>引数２：(In)		e		：発生元イベントパラメータ</para>
    ''' <para>戻値：なし</para>
    ''' </summary>
    Private Sub NUD_DispData_ValueChanged(sender As System.Object, e As System.EventArgs) Handles NUD_DispData.ValueChanged

        Try

            ' The flag stays True while the sub runs. The sub can set the box value itself (step
            ' 512), and the ValueChanged raised by that write then does nothing, so nothing is
            ' reloaded twice.
            If BlnCls_NUD_DispData_ValueChanged_Flag = False Then

                BlnCls_NUD_DispData_ValueChanged_Flag = True

                With CType(sender, NumericUpDown)

                    NUD_DispData_ValueChanged_Sub(CInt(.Value), CInt(.Maximum))

                End With

                BlnCls_NUD_DispData_ValueChanged_Flag = False

            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Value 0 means "no record". With no key list it clears straight away; with a key list the
    ''' user is asked first. Non-zero values are passed as-is to the data-file lookup, but converted
    ''' to a zero-based list index when a key list exists; for example, value 3 reads
    ''' Cls_SearchKeyList(2).
    ''' </summary>
    Private Sub NUD_DispData_ValueChanged_Sub(IntVal_DataNo As Integer, IntVal_Max As Integer)

        Try


            If Me.Cls_SearchKeyList Is Nothing OrElse
                                    Me.Cls_SearchKeyList.Length = 0 Then

                If IntVal_DataNo = 0 Then

                    ''データの無い状態に戻します。
                    Call ClearData()

                Else

                    '検索処理実行（選択データNoのデータへ移動）
                    Disp_SearchData(NSD_PG_SearchDataNoStyle.Data_SelectNo, IntVal_DataNo)

                End If

            Else

                If IntVal_DataNo = 0 Then

                    '新規状態にする？

                    Select Case NSDMsgBox("呼び出しデータを初期化して、新規状態に戻します。" & vbCrLf &
                                                            "よろしいですか？",
                                                            MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me)

                        ' Yes clears everything. Otherwise the number of the last record shown is
                        ' put back, provided one was remembered (not -1), and the sub exits
                        ' without touching the edit-kind label.
                        Case DialogResult.Yes

                            Call ClearData()

                        Case Else

                            '←から押されたら数値変更するのでここで抜けるなら抜ける
                            If Me.IntCls_DispDataNo <> -1 Then

                                ' This write raises ValueChanged again, but the outer handler's
                                ' flag is still set, so the record already shown is not reloaded.
                                Me.NUD_DispData.Value = Me.IntCls_DispDataNo

                                Exit Sub

                            End If

                    End Select

                Else

                    '検索処理実行（選択データNoのデータへ移動）
                    Disp_SearchData(NSD_PG_SearchDataNoStyle.Data_SelectNo, IntVal_DataNo - 1)

                End If

            End If

            ''入力モードか参照モードには設定する（保存フラグ再設定しないとずっと入力のまま）
            SetLbl_EditKind()

        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Function"

    ''' <summary>
    ''' <para>機能：「保存データを表示します。</para>
    ''' <para>引数１：(In)	IntVal_SearchStyle	：検索スタイル</para>
    ''' <para>戻値２：(In)	IntVal_DataNo		：表示対象のNo</para>
    ''' <para>戻値　：なし</para>
    ''' </summary>
    Private Sub Disp_SearchData(ByVal IntVal_SearchStyle As NSD_PG_SearchDataNoStyle, ByVal IntVal_DataNo As Integer)

        ' Finds a record ID, reads that record into the controls and fills the search-key text
        ' boxes. Each failure ends in a message box rather than an exception to the caller.
        Try

            ' Without file information there is nothing to search, so the method returns silently.
            If Me.Cls_FileInfo Is Nothing Then Exit Sub

            '選択されている情報を取得
            Dim Stc_SearchInfo As NSD_SEARCH_DATA_NAME_INFO = Me.Cls_FileInfo.SearchInfo(Me.IntCls_SearchInfoNo)

            '取得データのデータID
            Dim IntLng_ReadID As Int64 = 0
            '一致データ有無フラグ
            Dim BlnRes_GetData As Boolean = False

            ' In data-file mode Cls_SearchKey is reset before each lookup, so an older key cannot
            ' pass as this lookup's result. A lookup that reports success but yields no key is
            ' treated as not found.
            If Me.Cls_SearchKeyList Is Nothing OrElse Me.Cls_SearchKeyList.Length = 0 Then

                '該当検索キーデータを取得する
                Select Case IntVal_SearchStyle

                    Case NSD_PG_SearchDataNoStyle.Data_First    '先頭のデータを検索

                        Me.Cls_SearchKey = Nothing

                        BlnRes_GetData = ClsPub_DataFile.GetFirstSearchKeyData(Stc_SearchInfo, NSD_DATA_USE_KIND.USE_OK, Me.IntCls_SearchInfoNo, Me.Cls_FileInfo, Me.Cls_SearchKey)

                    Case NSD_PG_SearchDataNoStyle.Data_Last     '最後のデータを検索

                        Me.Cls_SearchKey = Nothing

                        BlnRes_GetData = ClsPub_DataFile.GetLastSearchKeyData(Stc_SearchInfo, NSD_DATA_USE_KIND.USE_OK, Me.IntCls_SearchInfoNo, Me.Cls_FileInfo, Me.Cls_SearchKey)

                    Case Else '選択されたNo    '(,NSD_PG_SearchDataNoStyle.Data_Before, NSD_PG_SearchDataNoStyle.Data_Next)

                        Me.Cls_SearchKey = Nothing

                        BlnRes_GetData = ClsPub_DataFile.GetSelectNoSearchKeyData(Stc_SearchInfo, NSD_DATA_USE_KIND.USE_OK, Me.IntCls_SearchInfoNo, Me.Cls_FileInfo, IntVal_DataNo, Me.Cls_SearchKey)

                End Select

                If BlnRes_GetData = True Then

                    If Me.Cls_SearchKey IsNot Nothing Then

                        ''該当データが登録されているレコード番号
                        IntLng_ReadID = Me.Cls_SearchKey.Int64_RecodeNo

                    Else

                        BlnRes_GetData = False

                    End If

                End If

            Else

                ' Bounds check on the zero-based index: a list of length 3 accepts indexes 0 to 2,
                ' and index 3 gives "no data".
                If Me.Cls_SearchKeyList.Length - 1 >= IntVal_DataNo Then

                    ''該当データが登録されているレコード番号
                    IntLng_ReadID = Me.Cls_SearchKeyList(IntVal_DataNo).Int64_RecodeNo

                    BlnRes_GetData = True

                Else

                    BlnRes_GetData = False

                End If

            End If


            'データ読込と表示
            If BlnRes_GetData = True Then

                ' From here the flag tracks whether the record read succeeded, not whether the
                ' lookup did.
                BlnRes_GetData = False

                '構造体
                Dim stc_OneDataValue As Object = Nothing

                '各コントロールへ値を設定
                If ClsPub_DataFile.Read_DataFile(
                            stc_OneDataValue, Me.Int32Cls_ChangeCount,
                            Me.Cls_FileInfo.FileNo, IntLng_ReadID, Nothing) = True Then

                    'READデータの更新を行わないように設定
                    Call SetCtrlToDataBuffer(
                                NSD_PG_SetCtrlBuffStyle.BufferToCtrl,
                                stc_OneDataValue)

                    '検索キーデータ値を取得
                    '                                                検索定義№（テキスト№へ格納）
                    Dim Obj_SearchData() As Object = Nothing

                    ' Pulls the values of the current search definition's fields out of the
                    ' record, one per search text box.
                    Call ClsPub_DataFile.GetSearchKeyDataValue(stc_OneDataValue,
                                                                Me.Cls_FileInfo.SearchInfo(Me.IntCls_SearchInfoNo).FieldNames,
                                                                Obj_SearchData)

                    '検索キーデータからの取得スタイルをチェックして取得する。
                    Select Case Me.Cls_FileInfo.SearchInfo(Me.IntCls_SearchInfoNo).SearchHelpDispInfo.HelpListTableNo(0)

                        ' A help table number of -1 or 0 means the key values are shown as read.
                        ' Any other number treats the first key value as a record ID in that table
                        ' and reads that record.
                        Case -1, 0
                            'なにもなし。

                        Case Else
                            '専用テーブルへの参照
                            '┗検索キーデータをテーブルの参照として次のデータ取得検索キーとする。

                            'スタイル
                            Dim EnmTableNo As TableNo = Me.Cls_FileInfo.SearchInfo(Me.IntCls_SearchInfoNo).SearchHelpDispInfo.HelpListTableNo(0)

                            '対象のファイルを取得
                            Dim Cls_HelpFileInfo As NSD_DataFileInfo
                            ' The table number is used to get the related file's information,
                            ' whose FileNo the read below uses.
                            Cls_HelpFileInfo = ClsPub_DataFile.GetFileInfo(CInt(EnmTableNo))

                            '検索キーから、対象のレコードを検索する

                            '変更回数
                            Dim Int32_ChangeCount As Integer = 0

                            '検索レコードID
                            Dim Lng_SearchList As Int64 = ConvertInt64(Obj_SearchData(0))


                            '検索用項目名称の値
                            Dim Obj_SearchRes As Object = Nothing

                            '読込処理
                            If ClsPub_DataFile.Read_DataFile(Obj_SearchRes,
                                    Int32_ChangeCount,
                                    Cls_HelpFileInfo.FileNo, Lng_SearchList, Nothing) = True Then

                                '[検索用項目名称]の項目を取得。
                                Obj_SearchData(0) = Obj_SearchRes.GetType().GetField(StrPub_Field_Name_No).GetValue(Obj_SearchRes)

                            End If

                    End Select


                    ' Key value i goes into search text box i, so the search definition and the
                    ' search text boxes are expected to line up one to one.
                    For LngCnt1 As Integer = 0 To CInt(Obj_SearchData.Length - 1)

                        Me.Cls_SearchTextBox(LngCnt1).SetTextBox.Text = CStr(Obj_SearchData(LngCnt1))

                    Next


                    '値バッファのデータIDを更新
                    Me.IntCls64_ReadDataID = IntLng_ReadID

                    SetLbl_EditKind()

                    '既存なら既存の番号を記憶しておく（逆戻し用）
                    Me.IntCls_DispDataNo = CInt(Me.NUD_DispData.Value)

                    BlnRes_GetData = True

                End If

                ' A failed read gives an error message; a failed lookup gives the separate "no
                ' data" message below.
                If BlnRes_GetData = False Then

                    NSDMsgBox("データが読み込めません。",
                                               MessageBoxButtons.OK,
                                               Nothing,
                                               MessageBoxIcon.Error,
                                               MessageBoxDefaultButton.Button1,
                                               Me)

                End If

            Else


                NSDMsgBox("データがありません。",
                MessageBoxButtons.OK,
                Nothing,
                MessageBoxIcon.Asterisk,
                MessageBoxDefaultButton.Button1,
                Me)

            End If

        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Init Control"

    ''' <summary>
    ''' <para>機能：コントロール初期処理</para>
    ''' <para>引数：なし</para>
    ''' <para>備考：なし</para>
    ''' <para>戻値：なし</para>
    ''' </summary>
    Private Sub Init_Control()

        ' Builds the control objects in a fixed order: standard controls first, then the control
        ' info and the system-table writer (created only if missing, so a second call keeps the
        ' existing ones), then the delivery-address controls.
        Try

            Call Init_StdControl()

            If Me.Cls_CtrlInfo Is Nothing Then
                Me.Cls_CtrlInfo = New NSD_OneTableCtrlInfo

            End If

            If Me.Cls_SystemTableWrite Is Nothing Then
                Me.Cls_SystemTableWrite = New NSDSystemTableWrite
                ' A newly created writer is initialised with Nothing and -1 for both numeric
                ' arguments before anything else uses it.
                Me.Cls_SystemTableWrite.Init_InputInfo(Nothing, -1, -1)

            End If

            Call Init_OtodokeInfoControl()

            ' Layout state is captured only after every control has been built, so the
            ' display-size scaling covers them all. The number box is excluded from resizing, and
            ' the rate back to standard size is stored in SngPub_DispSizeRate for later use.
            Using stc_ControlStateInfo As New NSD_ControlStateInfo

                ''各種コントロールの状態を初期状態にセットする
                stc_ControlStateInfo.GetInitState(Me)

                ''最低限必要とするサイズとしない項目の登録
                stc_ControlStateInfo.AddNotSizeChangeCtrl(Me.NUD_DispData)

                ''起動時のシステム設定より、フォームの表示サイズを変更
                stc_ControlStateInfo.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)

                ''現在の設定サイズから、標準サイズへの変換レートを取得
                SngPub_DispSizeRate = stc_ControlStateInfo.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)

            End Using

            ' The closing standard-control step runs last, after scaling; any exception in this
            ' sequence is swallowed.
            Call Init_End_StdControl()

        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
