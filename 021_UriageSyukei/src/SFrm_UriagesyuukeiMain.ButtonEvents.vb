' Runs the aggregation button and the form's search helpers. A click reads the start and end
' billing dates, requires at least one valid date, and resolves the customer record number. That
' number comes from the customer text box's Tag, or else from an exact-match key search on the
' customer file. It then stores the grouping choice and calls GetSearchDataList. A click during a
' running search only raises a stop flag. Other routines toggle search-related controls, open the
' customer help list modally behind a reentrancy flag, and swap a shown calendar sub-form for a
' fresh one. Every routine catches and discards exceptions, so a failure ends the action quietly.
Option Strict Off
Option Explicit On

Imports SyneLin
Partial Public Class SFrm_UriagesyuukeiMain
    Inherits System.Windows.Forms.Form

    '売上集計

    '検索関連(共通部)

    '検索中に画面を閉じることを制御

    'ヘルプリスト

    '請求年月日関連

    '検索設定情報

    Private Sub Btn_PrintOut_Click_Sub()

        ' Any exception from the date parsing, the customer lookup or the search is caught and
        ' discarded below, so the click simply ends with no message.
        Try
            '検索中であれば検索の中止を行う
            If BlnCls_Searching = False Then

                Dim IntLoop_Cnt As Integer
                Dim IntVal_Index As CYRIBEX_SE_Index
                Dim IntVal_TargetIndex As Integer

                Dim Cls_SetSarchArgInfo As NSD_PG_SetSearchArgumentInfo

                Dim IntLoop_Cnt2 As Integer
                Dim BlnWork_OK As Boolean

                '検索時必要情報の取得⇒日付情報

                'クリア
                IntLoop_Cnt = 0
                ' Loops over the start and end slots. Both arrays are reset first, so a date typed
                ' on an earlier click never survives into this one.
                For IntVal_Index = CYRIBEX_SE_Index.Index_Start To CYRIBEX_SE_Index.Index_End
                    StrCls_SeikyuYMD(IntVal_Index) = Nothing
                    DateCls_SeikyuYMD(IntVal_Index) = Nothing
                    ' Default text box for the slot; the Select below maps the start slot to the
                    ' first billing-day box and the end slot to the second.
                    IntVal_TargetIndex = NSD_PG_TextBox_Index.Index_SeikyuDay1

                    Select Case IntVal_Index
                        Case CYRIBEX_SE_Index.Index_Start
                            IntVal_TargetIndex = NSD_PG_TextBox_Index.Index_SeikyuDay1

                        Case CYRIBEX_SE_Index.Index_End
                            IntVal_TargetIndex = NSD_PG_TextBox_Index.Index_SeikyuDay2

                    End Select


                    ' Valid text is normalised to "yyyy/MM/dd", then re-checked and converted to
                    ' DateTime. IntLoop_Cnt counts the slots that produced a date. For example, a
                    ' valid start with an empty end gives a count of 1, and the search runs with
                    ' only the start set.
                    If Cls_Date.IsDateData(Cls_TextBox(IntVal_TargetIndex).SetTextBox.Text) = True Then
                        StrCls_SeikyuYMD(IntVal_Index) = Cls_Date.GetDay_DateFormat("yyyy/MM/dd", Cls_Date.GetDateTime(Cls_TextBox(IntVal_TargetIndex).SetTextBox.Text), True)
                    End If

                    If Cls_Date.IsDateData(StrCls_SeikyuYMD(IntVal_Index)) = True Then
                        DateCls_SeikyuYMD(IntVal_Index) = Cls_Date.GetDateTime(StrCls_SeikyuYMD(IntVal_Index))
                        IntLoop_Cnt = IntLoop_Cnt + 1
                    End If

                Next

                '日付データチェック
                If IntLoop_Cnt = 0 Then
                    ' Shown only when neither box holds a valid date; the sub exits without
                    ' touching the customer or grouping fields.
                    Mdl_Msg.CYRIBEXMsgBox("開始請求日または終了請求日のどちらかは、指定してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                    Exit Sub
                End If

                '集計対象=>グループ番号取得
                IntCls_GetGroupNo = ConvertInt32(Cls_TextBox(NSD_PG_TextBox_Index.Index_GroupNo).SetTextBox.Text())

                '得意先コードがあればインデックス値を記憶、なければ0（集計対象）
                If Cls_TextBox(NSD_PG_TextBox_Index.Index_Customer).SetTextBox.Tag Is Nothing Then
                    ' No Tag means no customer was picked through the lookup, so 0 marks the
                    ' aggregation as not limited to one customer unless the text search below
                    ' finds one.
                    IntCls_CustomerID = 0
                Else
                    IntCls_CustomerID = ConvertInt64(Cls_TextBox(NSD_PG_TextBox_Index.Index_Customer).SetTextBox.Tag)
                End If

                ' Fallback: the typed customer text is looked up directly in the customer file to
                ' find the record number.
                If IntCls_CustomerID = 0 Then
                    '得意先集計対象値が取得できていない場合でかつCtrlイベントで値が取れていれば
                    'その値で検索を実施する
                    If Cls_TextBox(NSD_PG_TextBox_Index.Index_Customer).SetTextBox.Text IsNot Nothing Then

                        'データ検索設定情報をセット
                        Cls_SetSarchArgInfo = New NSD_PG_SetSearchArgumentInfo

                        With Cls_SetSarchArgInfo

                            '検索情報を表すIndexを記憶
                            .IntCls_SearchInfoNo = 0

                            '使用するファイル情報を設定
                            .Cls_FileInfo = Cls_CustomerFileInfo

                            'IDが設定されている場合、何時の構造でも得意先コードの取得が可能
                            '従って常に得意先コードで検索を実行
                            Dim IntLoop_Cnt3 As Integer = 0
                            IntLoop_Cnt3 = 1
                            ' A single-element start-key array holding a copy of the typed text,
                            ' as the search takes key arrays.
                            ReDim .StrCls_StartData(IntLoop_Cnt3 - 1)
                            '開始データ
                            .StrCls_StartData(0) = CloneStringValue(Cls_TextBox(NSD_PG_TextBox_Index.Index_Customer).SetTextBox.Text)

                        End With

                        '使用するインデックス番号などを取得
                        Call SetSearchArgumentInfo(Cls_SetSarchArgInfo, True)

                        '得意先コードを特定するので取得方法は指定値。終了値も求めない
                        With Cls_SetSarchArgInfo
                            ' Must follow SetSearchArgumentInfo, which fills in the style array;
                            ' this forces an exact-match lookup with no end value.
                            .IntCls_GetStyle(0) = CYRIBEXDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
                        End With


                        ' Passed as the count argument to GetInputSearchKeyData.
                        IntLoop_Cnt2 = 1

                        '得意先コードから売上のIDを取得する
                        With Cls_SetSarchArgInfo
                            BlnWork_OK = False
                            ' Handlers are attached only around this one call and removed in
                            ' Finally, so repeated clicks do not stack subscriptions and other
                            ' searches on the shared data file do not reach these handlers.
                            AddHandler Mdl_Common.ClsPub_DataFile.Event_SearchOneDataCheck, AddressOf SearchOneDataCheckEventHandler
                            AddHandler Mdl_Common.ClsPub_DataFile.Event_SearchGetOneData, AddressOf SearchGetCustomerOneDataEventHandler
                            Try
                                BlnWork_OK = Mdl_Common.ClsPub_DataFile.GetInputSearchKeyData(.Cls_SearchArgumentInfo, .IntCls_GetStyle, .IntCls_GetEndStyle, .Cls_FSearchInfo, .IntCls_SearchInfoNo, .Cls_SearchKeyList, IntLoop_Cnt2, CYRIBEXDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False)
                            Catch ex As Exception
                            Finally
                                RemoveHandler Mdl_Common.ClsPub_DataFile.Event_SearchGetOneData, AddressOf SearchGetCustomerOneDataEventHandler
                                RemoveHandler Mdl_Common.ClsPub_DataFile.Event_SearchOneDataCheck, AddressOf SearchOneDataCheckEventHandler
                            End Try
                        End With

                        ' A customer ID is taken only when exactly one key comes back; no match or
                        ' several matches leave IntCls_CustomerID at 0.
                        If Cls_SetSarchArgInfo.Cls_SearchKeyList IsNot Nothing Then
                            If Cls_SetSarchArgInfo.Cls_SearchKeyList.Length = 1 Then
                                '検索結果を格納
                                IntCls_CustomerID = Cls_SetSarchArgInfo.Cls_SearchKeyList(0).Int64_RecodeNo
                            End If
                        End If

                    End If

                End If

                '得意先残高一覧表示時の集計単位の取得
                IntCls_CustomerTotalStyle = Cmb_CustomerTotalStyle.SelectedIndex

                'データの検索を行う
                Call GetSearchDataList()

            Else
                ' A click during a search does not start a second one; it only sets the
                ' stop-request flag.
                BlnCls_SearchStopCheck = True
            End If

        Catch ex As Exception
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Enables or disables the menus and the billing-date group together, so the user cannot change
    ''' criteria while a search runs.
    ''' </summary>
    Private Sub SetEnabled_SearchCtrl(ByVal BlnVal_Enabled As Boolean)
        Try

            TSMI_File.Enabled = BlnVal_Enabled
            TSMI_Visible.Enabled = BlnVal_Enabled
            ' The tool menu is changed only while visible, so a hidden tool menu keeps its current
            ' enabled state.
            If TSMI_Tool.Visible = True Then
                TSMI_Tool.Enabled = BlnVal_Enabled
            End If
            TSMI_HELP.Enabled = BlnVal_Enabled

            GB_SeikyuDay.Enabled = BlnVal_Enabled
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_HelpList_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim IntVal_No As NSD_PG_TextBox_Index

            ' Maps the clicked button back to the text box index it serves.
            IntVal_No = GetTextIndexNo(sender)

            Call Btn_HelpList_Click_Sub(IntVal_No)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_HelpList_Click_Sub(ByVal IntVal_TextBoxIndex As NSD_PG_TextBox_Index)
        Try
            '一旦ヘルプ一覧を表示
            Select Case IntVal_TextBoxIndex
                ' Only the customer index opens a list; any other index falls through and does
                ' nothing.
                Case NSD_PG_TextBox_Index.Index_Customer
                    '現在ヘルプを表示していない場合
                    If BlnCls_HelpShow = False Then
                        ' The flag is set before the modal dialog and cleared in Finally. A second
                        ' trigger while the list is open is ignored, and the flag is reset even if
                        ' showing fails.
                        BlnCls_HelpShow = True
                        Try
                            'ヘルプを呼び出したテキストboxのインデックスを記憶
                            IntCls_HelpTextBoxIndex = IntVal_TextBoxIndex

                            With Cls_HelpList(NSD_PG_HelpList_Index.Index_Customer)
                                ' Tag is reset before each show, so any value left from the
                                ' previous use is discarded.
                                .Tag = Nothing
                                .ShowDialog()
                            End With

                        Catch ex As Exception
                        Finally
                            BlnCls_HelpShow = False
                        End Try
                    End If
            End Select

        Catch ex As Exception
        End Try
    End Sub

    Private Sub SubFormClose(ByVal sender As Object)
        Try
            Dim TmpCls_CYRIBEXTextBox As CYRIBEXTextBox

            ' The sender must be a CYRIBEXTextBox. Any other type fails here and the exception is
            ' swallowed.
            TmpCls_CYRIBEXTextBox = sender
            'カレンダーが表示中の場合
            If TmpCls_CYRIBEXTextBox.SetDialogForm IsNot Nothing Then
                ' Acts only when the dialog's Tag holds a month calendar, meaning the calendar
                ' sub-form is the one in use.
                If TmpCls_CYRIBEXTextBox.SetDialogForm.Tag IsNot Nothing Then
                    'カレンダーが表示中の場合
                    If TypeOf TmpCls_CYRIBEXTextBox.SetDialogForm.Tag Is SyneLin.CYRIBEXCalendar.CYRIBEXMonthCalendar = True Then
                        'カレンダーを消す
                        Call Dispose_SubForm(CType(sender, CYRIBEXTextBox))
                        ' After disposal a new calendar dialog is attached, and its month calendar
                        ' is stored in Tag. The text box then has a working calendar again, and
                        ' its Tag passes the same type check next time.
                        TmpCls_CYRIBEXTextBox.SetDialogForm = New SyneLin.Dialog_Calender()
                        TmpCls_CYRIBEXTextBox.SetDialogForm.Tag = CType(TmpCls_CYRIBEXTextBox.SetDialogForm, Dialog_Calender).Month_Calender()
                    End If
                End If
            End If
            ' Only the local reference is cleared; the text box keeps its new dialog.
            TmpCls_CYRIBEXTextBox = Nothing
        Catch ex As Exception
        End Try
    End Sub
End Class
