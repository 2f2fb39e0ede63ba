' Handles the OK and Cancel buttons of the help-list dialog. OK_Button_Click uses BlnCls_Searching
' and the list selection to decide between only flagging a running search to stop and calling
' OK_Button_Click_Sub. That sub builds Cls_SearchKeyList from the selected ListView items' tags,
' sets Cls_Caller and the dialog result, and raises Event_HelpListResult. It then saves the chosen
' search settings, column widths and form size to the program INI file and closes the form. Cancel
' passes straight to Cancel_Button_Click_Sub.
Partial Public Class SFrm_HelpList
    Inherits System.Windows.Forms.Form

    Public Event Event_HelpListResult As HelpListResultEventHandler

    Private Sub OK_Button_Click(
              ByVal sender As System.Object,
              ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            If BlnCls_Searching = True Then
                '検索中なら、検索中止状態とする()
                With LV_Data
                    'データが選択されていない
                    'アイテムが選択されていない
                    If .SelectedItems Is Nothing OrElse .SelectedItems.Count = 0 Then
                        ' While a search runs with nothing selected, the click only sets the stop
                        ' flag; no message is shown and the dialog stays open.
                        BlnCls_SearchStopCheck = True
                    Else
                        ' With a selection during a search, True makes the sub stop the search
                        ' before the keys are taken.
                        OK_Button_Click_Sub(True)
                    End If
                End With
            Else
                OK_Button_Click_Sub()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>OKボタン</summary>
    ''' <remarks>OKボタンを押す以外にダブルクリックでも選択完了処理を行うため、現在のコードをメソッド化して呼び出しを入れることにする。
    ''' </remarks>
    Private Sub OK_Button_Click_Sub(Optional ByVal BlnVal_StopCheck As Boolean = False)
        Try

            '呼び出し元にEventを渡す
            Dim Wk_StringNo As String


            ' The stop request is sent only when the caller asked for it and a search is still
            ' running; the plain OK path passes False.
            If BlnVal_StopCheck = True AndAlso BlnCls_Searching = True Then
                ClsPub_DataFile.SearchStop = True
            End If

            '選択完了
            With LV_Data
                'データが選択されていない
                'アイテムが選択されていない
                If .SelectedItems Is Nothing OrElse .SelectedItems.Count = 0 Then
                    Call NSDMsgBox(
                        "データが選択されていません。",
                        MessageBoxButtons.OK,
                        Nothing,
                        MessageBoxIcon.Error,
                        MessageBoxDefaultButton.Button1,
                        Me)
                Else

                    ' The selection has at least one item here, so the array gets one slot per
                    ' selected item, e.g. 3 selected items give indices 0 to 2.
                    ReDim Cls_SearchKeyList(.SelectedItems.Count - 1)

                    For Wk_cnt = 0 To Cls_SearchKeyList.Length - 1
                        'アイテム内に設定してあるKey情報を取得
                        Dim typeTemp As NSD_PG_LV_ItemTagInfo
                        typeTemp = CType(.SelectedItems.Item(Wk_cnt).Tag, NSD_PG_LV_ItemTagInfo)
                        ' The item's record number is copied into its search key so each returned
                        ' key carries the record it came from.
                        typeTemp.Cls_SearchKey.Int64_RecodeNo = typeTemp.Int64_RecodeNo
                        Cls_SearchKeyList(Wk_cnt) = typeTemp.Cls_SearchKey

                    Next
                    ' DialogResult and the caller fields are set before the event is raised, so a
                    ' handler can read them. The event fires before the settings are saved.
                    '呼び出し元Formデータの設定 (Mono closes a modal form when DialogResult is set, and the closing clears Tag)
                    Cls_Caller = Me.Tag
                    DialogResult = DialogResult.OK
                    '呼び出し元に返す値の設定
                    Cls_DialogResult = DialogResult
                    RaiseEvent Event_HelpListResult(Me, NSD_HELPLIST_RESULT_STYLE.Style_OK)

                    ' Settings are read again before the help-list fields for IntCls_TableNo are
                    ' changed, so the write below saves these fields on top of what was just read.
                    ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)
                    ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Help_SearchKeyNo(IntCls_TableNo) = Cmb_SearchKeyName.SelectedIndex
                    Wk_StringNo = Nothing
                    ' Only visible search combo boxes are recorded, comma-joined in array order:
                    ' if boxes 0 and 2 are visible with SelectedIndex 1 and 3, the string is
                    ' "1,3"; with none visible it stays Nothing.
                    For work_cnt = 0 To Cls_SearchComboBox.Length - 1
                        If Cls_SearchComboBox(work_cnt).Visible = True Then
                            ' SelectedIndex text is never empty (even -1 gives "-1"), so a comma
                            ' goes before every entry except the first.
                            If String.IsNullOrEmpty(Wk_StringNo) = False Then
                                Wk_StringNo = Wk_StringNo & ","
                            End If
                            Wk_StringNo = Wk_StringNo & Cls_SearchComboBox(work_cnt).SelectedIndex.ToString
                        End If
                    Next

                    ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_Help_SearchStringNo(IntCls_TableNo) = Wk_StringNo

                    ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Bln_Help_AutoStringCheck(IntCls_TableNo) = Chk_AutoNoCount.Checked

                    ' Column widths and form size are put into ClsPub_PgInfo here so the single
                    ' write below saves them together with the search settings.
                    Set_ColumsWidth()
                    Set_FormSize()
                    WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)

                    Me.Close()

                End If
            End With

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            Call Cancel_Button_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub

End Class
