' Part of the dialog class that builds search-key inputs from the chosen table's search
' definitions, maps configured function keys to dialog commands, cleans up on close, and moves
' record data between controls and buffers. SetSearchKeyName is the hub: it first saves the
' current combo index under the previous table through SetSearchKeyNo, then rebuilds the combo,
' the per-definition field info and the NSDTextBox wrappers, and finally restores the index saved
' for the new table. ProcessCmdKey and the form KeyDown event both feed
' Dialog_TankaWrite_KeyDown_Sub, so a command key behaves the same whichever control has focus.
Imports NSDConstClassLibrary

Partial Public Class Dialog_TankaWrite
    Inherits System.Windows.Forms.Form

    '*テーブル情報

    '*検索テキストボックス情報

    'ヘルプ項目情報

    '*拡張クラス情報

    Private Sub SetTextBoxInitInfo()
        ' Measures the width of the sample text "Aあ" at six font sizes and stores each width as a
        ' ratio of the first size's width; any exception is swallowed and leaves the array partly
        ' filled.
        Try
            ' Upper bound 5 gives six slots, indices 0 to 5, each cast to an
            ' NSD_TEXT_INPUT_TEXT_SIZE value when the font is built.
            ReDim SngCls_FontRate(5)
            ' An off-screen bitmap supplies a Graphics object, so text can be measured without
            ' drawing on a visible control.
            Using ClsLocal_Bmp As New Bitmap(50, 50)
                Dim ClsLocal_BmpGrap As Graphics = Nothing
                Try
                    ClsLocal_BmpGrap = Graphics.FromImage(ClsLocal_Bmp)
                    For I = 0 To SngCls_FontRate.Length - 1
                        ' Each font keeps the form's family and takes its size from
                        ' GetTextFontSize, using the client display-size setting and the size
                        ' index I.
                        Using ClsLocal_Font As New Font(Font.FontFamily, GetTextFontSize(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize, CType(I, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE)))
                            Dim ClsLocal_SizeF As SizeF = ClsLocal_BmpGrap.MeasureString("Aあ", ClsLocal_Font)
                            SngCls_FontRate(I) = ClsLocal_SizeF.Width
                        End Using
                    Next
                Catch ex As Exception
                Finally
                    ' The Graphics is not in a Using block, so it is disposed here; this runs even
                    ' when the inner Catch swallows a measuring error.
                    If ClsLocal_BmpGrap IsNot Nothing Then
                        ClsLocal_BmpGrap.Dispose()
                        ClsLocal_BmpGrap = Nothing
                    End If
                End Try
            End Using

            ' The loop runs downward and stops at 1, so slot 0 keeps the base width until every
            ' other slot is divided. Example: widths 20, 25, 30 become 1 (set below), 1.25, 1.5.
            For I = SngCls_FontRate.Length - 1 To 1 Step -1
                SngCls_FontRate(I) /= SngCls_FontRate(0)
            Next

            SngCls_FontRate(0) = 1
        Catch ex As Exception
        End Try
    End Sub

    '************************************************************************************************
    '機能      : 検索キーネームを設定
    '
    '
    '条件      : None
    '
    '
    '戻り値    : なし
    '
    '************************************************************************************************
    Private Sub SetSearchKeyName(ByVal IntVal_TableNo As NSDSystemTable.TableNo)
        ' Errors anywhere in the rebuild are swallowed, so a failure part way through leaves the
        ' combo and text boxes partly rebuilt.
        Try
            '前に設定していた検索キーを保存
            SetSearchKeyNo(IntCls_BeforeSearchTableNo)            'テーブルＮｏ設定      ※240711
            ' Records the new table, so the next call saves this table's selection.
            IntCls_BeforeSearchTableNo = IntVal_TableNo

            Cls_FileInfo = Nothing
            Cls_FileInfo = ClsPub_DataFile.GetFileInfo(IntVal_TableNo)      'テーブルファイル情報設定

            '検索キーコンボボックス初期化
            Cmb_SearchKeyName.Items.Clear()

            With Cls_FileInfo
                ' When the table has no search definitions, the method returns with an empty combo
                ' and leaves the previous text boxes and field info unchanged.
                If .SearchInfo Is Nothing Then
                    Exit Sub
                End If

                Cls_InpuCommon.Dispose_HelpComboBoxList(Cls_HelpComboBoxList)

                For I = 0 To .SearchInfo.Length - 1
                    ' Bit 0 of the first DispListStyle entry marks a normal-search definition;
                    ' other definitions are left out of the combo.
                    If (.SearchInfo(I).SearchHelpDispInfo.DispListStyle(0) And 1) <> 0 Then '通常検索
                        ' The array grows to index I, so slots of skipped definitions remain
                        ' Nothing. Int_Index keeps the SearchInfo position, because the combo
                        ' index can differ from it once entries are skipped.
                        ReDim Preserve Cls_HelpComboBoxList(I)
                        Cls_HelpComboBoxList(I) = New NSDSearchDataInfo.NSD_HelpSelsectDispInfo
                        Cls_HelpComboBoxList(I).Cls_SearchDataNameInfo = .SearchInfo(I)
                        Cls_HelpComboBoxList(I).Name = CStr(Cls_HelpComboBoxList(I).Cls_SearchDataNameInfo.Name.Clone)
                        Cls_HelpComboBoxList(I).Int_Index = I
                        Cmb_SearchKeyName.Items.Add(Cls_HelpComboBoxList(I))
                    End If
                Next
                If Cmb_SearchKeyName.Items.Count <> 0 Then
                    ' A default selection only; the index saved for this table replaces it at the
                    ' end of the method.
                    Cmb_SearchKeyName.SelectedIndex = 0
                End If
            End With

            Cls_InpuCommon.Dispose_SearchFieldInfo(Cls_SearchFieldInfo)
            Dim IntLocal_MaxFieldNameCount As Integer = 0 'ファイルのフィールド数
            With Cls_FileInfo
                ' One entry per search definition, including those left out of the combo, so these
                ' indices line up with SearchInfo.
                ReDim Cls_SearchFieldInfo(.SearchInfo.Length - 1)
                For I = 0 To .SearchInfo.Length - 1
                    Cls_SearchFieldInfo(I) = New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO

                    ' Tracks the largest FieldNames upper bound over all definitions. Example:
                    ' definitions with 1 and 3 field names give 2, which later produces three text
                    ' boxes.
                    If IntLocal_MaxFieldNameCount < .SearchInfo(I).FieldNames.Length - 1 Then
                        IntLocal_MaxFieldNameCount = .SearchInfo(I).FieldNames.Length - 1
                    End If

                    ReDim Preserve Cls_SearchFieldInfo(I).Item(.SearchInfo(I).FieldNames.Length - 1)

                    For J = 0 To .SearchInfo(I).FieldNames.Length - 1
                        Cls_SearchFieldInfo(I).Item(J) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
                        With Cls_SearchFieldInfo(I).Item(J)
                            'フィールド情報
                            .FieldName = CStr(Cls_FileInfo.SearchInfo(I).FieldNames(J).Clone)
                            ' Search values start empty for every field.
                            .SearchData = Nothing
                        End With
                    Next
                Next
            End With


            '検索テキストボックス定義
            Dispose_SearchTextBox()
            ' One wrapper per field position of the widest definition. Only indices 0 to 4 have a
            ' Select Case branch, matching the five form controls Txt_Search01 to Txt_Search05.
            ReDim Cls_SearchTextBox(0 To IntLocal_MaxFieldNameCount)
            For I = 0 To Cls_SearchTextBox.Length - 1
                Cls_SearchTextBox(I) = New NSDTextBox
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
                ' Only the first text box stays visible after the rebuild.
                Select Case I
                    Case 0
                    Case Else
                        'テキストボックス非表示
                        Cls_SearchTextBox(I).SetTextBox.Visible = False
                End Select

                '検索テキストボックスにラベルを追加
                Cls_SearchTextBox(I).AddLabelCtrl(GB_Search, False)

                'テキストボックスコントロールプロパティ設定
                With Cls_SearchTextBox(I)
                    '基本属性設定
                    .InputString = NSDTextBox.INPUT_STRING.ALL                            '入力制限文字

                    'フォーカスが移ったら選択状態
                    .GotFocusSelectedText = True

                    'フォーカスの色を変える
                    .BackColorChange = True

                    'フォーカスの色を変える
                    .LabelColorChange = True

                    'ステータスバーに情報(１行説明)
                    .SetToolStripStatusLabel = ToolStripStatusLabel1

                    'ステータスバーに情報(２行説明)
                    .SetToolStripStatusLabel2 = ToolStripStatusLabel2

                    'テキストサイズよりテキストボックスの長さを変えない
                    .InputTextChangeWidth = False

                    ' Input text size comes from the client display-size settings.
                    .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                End With


                ' Dispose_SearchTextBox removes these two handlers, and it runs at the start of
                ' every rebuild, so each control keeps a single subscription.
                AddHandler Cls_SearchTextBox(I).SetTextBox.KeyDown, AddressOf Txt_SearchTextBox_KeyDown
                AddHandler Cls_SearchTextBox(I).SetTextBox.PreviewKeyDown, AddressOf Txt_SearchTextBox_PreviewKeyDown
                InitControl_TextBox_SetStdInfo(Cls_SearchTextBox(I))
            Next

            '←※240309 前回の検索キーを設定
            Cmb_SearchKeyName.SelectedIndex = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Help_SearchKeyNo(IntVal_TableNo)
            '→
        Catch ex As Exception
        End Try
    End Sub

    '************************************************************************************************
    '機能      : 検索キー番号をセット
    '
    '
    '条件      : IntVal_TableNo : テーブルＮｏ
    '
    '
    '戻り値    : なし
    '
    '************************************************************************************************
    Private Sub SetSearchKeyNo(Optional ByVal IntVal_TableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown)
        ' Saves the current combo index into the client settings under the given table, or under
        ' IntCls_MainTableNo when the argument is omitted or is Tbl_Unknown.
        Try
            '検索キーを保存
            Dim IntLocal_TableNo As NSDSystemTable.TableNo

            Select Case IntVal_TableNo
                Case NSDSystemTable.TableNo.Tbl_Unknown
                    IntLocal_TableNo = IntCls_MainTableNo
                Case Else
                    IntLocal_TableNo = IntVal_TableNo
            End Select

            ' With an empty combo, the value saved earlier for that table is kept. Otherwise
            ' SelectedIndex is stored as is, which is -1 when nothing is selected.
            If Cmb_SearchKeyName.Items.Count <> 0 Then
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Help_SearchKeyNo(IntLocal_TableNo) = Cmb_SearchKeyName.SelectedIndex
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Repaints the whole form after each move.
    ''' </summary>
    Private Sub Dialog_TankaWrite_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        Try
            Refresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Repaints once when the user finishes resizing.
    ''' </summary>
    Private Sub Dialog_TankaWrite_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Try
            Refresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only KeyCode is passed on, so modifier keys are dropped before the configured keys are
    ''' compared.
    ''' </summary>
    Private Sub Dialog_TankaWrite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Dialog_TankaWrite_KeyDown_Sub(e.KeyCode)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Compares the key with the key codes configured in system settings; if two settings share a
    ''' value, the earlier Case wins.
    ''' </summary>
    Private Sub Dialog_TankaWrite_KeyDown_Sub(ByVal IntVal_Keys As Windows.Forms.Keys)
        Try
            Select Case IntVal_Keys
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END
                    '終了
                    Dim BolLocal_Ret As Boolean
                    BolLocal_Ret = False
                    ' The end key is ignored while either combo list is dropped down, so it does
                    ' not close the dialog then.
                    If Cmb_SearchKeyName.DroppedDown = True Or Cmb_UseKind.DroppedDown = True Then
                        BolLocal_Ret = True
                    End If

                    If BolLocal_Ret = False Then
                        PgEnd()
                    End If
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData
                    '新規データ
                    ClearData(True)
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write
                    '書込み
                    If Cls_KeyInfo.KeyEnabled(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write) = True Then
                        OK_Button_Click_Sub()
                    End If
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_FirstData
                    '先頭データ
                    If Btn_FirstData.Enabled = True Then
                        Btn_FirstData_Click_Sub()
                    End If
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_BeforeData
                    If Btn_BeforeData.Enabled = True Then
                        Btn_BeforeData_Click_Sub()
                    End If
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_AfterData
                    If Btn_NextData.Enabled = True Then
                        Btn_NextData_Click_Sub()
                    End If
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LastData
                    If Btn_LastData.Enabled = True Then
                        Btn_LastData_Click_Sub()
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Catches the configured command keys before the focused control sees them. Returning True
    ''' marks the key handled, so the control and the form KeyDown event never get it.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean

        Select Case keyData
            Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData, _
                    ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LookFolder, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_BeforeData, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_AfterData, _
                    ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_INSERT, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END,
                    ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_FirstData, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_LastData

                ' keyData still holds modifier bits here. Delete, HELPList, Print, LookFolder and
                ' INSERT have no branch in the dispatcher, so they are consumed with no action.
                Dialog_TankaWrite_KeyDown_Sub(keyData)
                Return True
        End Select
        ' All other keys get standard processing.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Releases the key info and the customer-group text box, and calls SetHelpList and
    ''' SetOtherFormInfo with False; each field is set to Nothing after disposal.
    ''' </summary>
    Private Sub Dialog_TankaWrite_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            If Cls_KeyInfo IsNot Nothing Then
                Cls_KeyInfo.Dispose()
                Cls_KeyInfo = Nothing
            End If
            SetHelpList(False)
            SetOtherFormInfo(False)
            If Cls_CustomerGroupTxtBox IsNot Nothing Then
                Cls_CustomerGroupTxtBox.Dispose()
                Cls_CustomerGroupTxtBox = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Detaches the key and focus handlers from each wrapper, disposes it, then sets the array to
    ''' Nothing, so a second call does nothing.
    ''' </summary>
    Private Sub Dispose_SearchTextBox()
        Try
            If Cls_SearchTextBox IsNot Nothing Then
                For I As Integer = 0 To Cls_SearchTextBox.Length - 1
                    RemoveHandler Cls_SearchTextBox(I).SetTextBox.KeyDown, AddressOf Txt_SearchTextBox_KeyDown
                    RemoveHandler Cls_SearchTextBox(I).SetTextBox.PreviewKeyDown, AddressOf Txt_SearchTextBox_PreviewKeyDown

                    RemoveHandler Cls_SearchTextBox(I).Event_TextGotFocus, AddressOf TextBox_GotFocus
                    RemoveHandler Cls_SearchTextBox(I).Event_TextLostFocus, AddressOf TextBox_LostFocus

                    Cls_SearchTextBox(I).Dispose()
                    Cls_SearchTextBox(I) = Nothing
                Next
                Cls_SearchTextBox = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    'データセット用
    Private Sub SetCtrlToDataBuffer(ByVal IntVal_Style As NSDClass.NSD_PG_SetCtrlBuffStyle, ByVal Int64Val_DataRecodeNo As Long, ByRef ClsRef_TableInfo As Object)
        ' Builds a transfer helper for the Tbl_Tanka table, using the current data style and
        ' control info, and moves data in the direction given by IntVal_Style.
        Try
            ' Without control info there is nothing to transfer, so the call does nothing.
            If Cls_MainTableCtrlInfo Is Nothing Then
                Exit Sub
            End If

            '-------------------------------------------------------------
            Using ClsControlToBufferInfo As New NSDClass.NSD_ControlToBuffer_Info

                With ClsControlToBufferInfo
                    .SetTableNo = NSDSystemTable.TableNo.Tbl_Tanka
                    .DataStyleNo = IntCls_DataStyleNo
                    .CtrlInfo = Cls_MainTableCtrlInfo
                    .SystemTableWrite = ClsPub_SystemTableWrite
                    .DataFile = ClsPub_DataFile

                    Select Case IntVal_Style
                        Case NSDClass.NSD_PG_SetCtrlBuffStyle.BufferToCtrl
                            .SetCtrlToDataBuffer(IntVal_Style, ClsRef_TableInfo, Int64Val_DataRecodeNo)
                            ' Only after loading a record into the controls are the text boxes'
                            ' before-change values reset, so later change checks compare against
                            ' the loaded record.
                            SetTextBoxChangeBeforeValue()
                        Case NSDClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer
                            .SetCtrlToDataBuffer(IntVal_Style, ClsRef_TableInfo, Int64Val_DataRecodeNo)
                        Case Else
                            .SetCtrlToDataBuffer(IntVal_Style, ClsRef_TableInfo, Int64Val_DataRecodeNo)
                    End Select
                End With
            End Using
        Catch ex As Exception
        End Try
    End Sub

End Class
