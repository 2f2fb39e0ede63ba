' Runs a keyed range search over the form's data file and hands the matching records to the output
' routine. GetSearchDataList drives the whole run: it locks the search controls and function keys,
' can first resolve a record from a linked help-list table, and then searches once per selected
' use kind, collecting each result array in a list. Each search brackets its keys between a start
' key and an end key. SetSearchData_UseKind, SetSerachData_SearchFieldsInfo and GetSearchString
' build those keys from two-digit use-kind prefixes and the text-box values. The class flags
' BlnCls_Searching and BlnCls_SearchStop, together with the event handlers attached to
' ClsPub_DataFile, are shared across these calls. The Finally block of the outer Try restores the
' controls and keys on every path.
Imports NSDDBFILELib

Partial Public Class SFrm_Main
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' 検索によるデータ取得関数
    ''' </summary>
    ''' <param name="BlnVal_GetAll">
    ''' True = 全データを検索する
    ''' False = 条件の指定された項目で検索
    ''' </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSearchDataList(ByVal BlnVal_GetAll As Boolean) As Integer

        ' The return value is 0 on every path, because nothing else is ever assigned to it. A call
        ' made while a search is already running returns at once, and the Finally block at the end
        ' clears BlnCls_Searching again.
        GetSearchDataList = 0
        If BlnCls_Searching Then Exit Function
        BlnCls_Searching = True

        '検索停止確認フラグOFF
        BlnCls_SearchStopCheck = False
        '検索停止フラグOFF
        BlnCls_SearchStop = False

        Dim BlnLocal_HelpListFlg As Boolean = False
        ' Holds one entry per text box, in the same order as Cls_CtrlInfo.Cls_TextBox. The
        ' key-building loop later reads it to decide which boxes contribute search text.
        Dim BlnLocal_BeforeCtrlEnabled(Cls_CtrlInfo.Cls_TextBox.Length - 1) As Boolean

        For i As Integer = 0 To BlnLocal_BeforeCtrlEnabled.Length - 1
            '状態保持
            BlnLocal_BeforeCtrlEnabled(i) = Cls_CtrlInfo.Cls_TextBox(i).SetTextBox.Enabled
        Next
        ' The enabled states must be captured before this call disables the controls. Otherwise
        ' every saved entry would be False and no text box would feed the start key.
        Call SetEnabled_SearchCtrl(False) '操作不能にするforループの後でなくてはならない
        Call SetWaiteAnime(True)
        Cls_ServerTimer.Enabled = True
        'プログレスバーカウント
        IntCls_ProgressBarCount = 0

        ' Only indices 0 and 1 of Cmb_OutStyle set a maximum. Index 0 gives 5, and index 1 gives
        ' 9, or 10 when RB_Ornament02 is checked. Any other index leaves the maximum at 0.
        Dim IntLocal_ProgressBarMaxValue As Integer = 0
        '.............................................................. 出力の設定によって変わる
        Select Case Cmb_OutStyle.SelectedIndex '仮の値
            Case 0
                IntLocal_ProgressBarMaxValue = 5
            Case 1
                IntLocal_ProgressBarMaxValue = 9
                If RB_Ornament02.Checked Then
                    IntLocal_ProgressBarMaxValue = 10
                End If
        End Select

        Call SetProgressBar(0, IntLocal_ProgressBarMaxValue)
        '.............................................................. データ検索中...
        Call SetStatusLabel("データ検索中...")

        '-----------------------------------------------------------------------------

        BlnLocal_HelpListFlg = Cls_KeyInfo.Item(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList)
        ' While the search runs, the print key acts as the stop key. The HELPList and END keys are
        ' disabled here. The Finally block restores the print caption to "出力" and puts back the
        ' saved HELPList state, and it always sets END back to True.
        Cls_KeyInfo.ChangeKeyString(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print, "中止")
        Cls_KeyInfo.Item(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = False
        Cls_KeyInfo.Item(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END) = False

        ' Any exception that reaches this outer Catch is discarded. Only the Finally cleanup below
        ' runs.
        Try
            '検索キー列数
            Dim IntLocal_SearchKeyCount As Integer = 0
            Dim IntLocal_DataCount As Integer

            Dim ClsLocal_AllSearchDataList As New System.Collections.ArrayList()
            Try
                Dim StrLocal_OneKey As String = Nothing

                'ヘルプ検索のためのデータをあらかじめ取得
                Dim BlnLocal_HelpKeyCheck As Boolean = False
                ' A help table number of -1 or 0 skips the linked lookup. Any other number
                ' triggers a one-record lookup in that table, and the number found there later
                ' becomes the first start key.
                Select Case ClsPrv_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.HelpListTableNo(0)
                    Case -1, 0
                        'デフォルト以外（伝票データ以外）を対象とする
                    Case Else
                        BlnLocal_HelpKeyCheck = True
                        Dim IntLocal_CheckField As Integer = 0
                        Dim ClsLocal_TableNo As NSDSystemTable.TableNo = ClsPrv_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.HelpListTableNo(0)
                        ' The table number is resolved to that table's file info. Its first search
                        ' definition (index 0) is used for the lookup.
                        Dim ClsLocal_AfterFileInfo As NSDDataFile.NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(ClsLocal_TableNo)
                        Dim IntLocal_SearchInfoNo As Integer = 0

                        'キーを構成するフィールド数
                        IntLocal_CheckField = ClsLocal_AfterFileInfo.SearchInfo(IntLocal_SearchInfoNo).FieldNames.Length

                        Dim GetHelpStyle() As NSDDataFile.NSD_SEARCH_GET_STYLE
                        ReDim GetHelpStyle(IntLocal_CheckField - 1)
                        For i As Integer = 0 To GetHelpStyle.Length - 1
                            ' Every field of the lookup key is matched for equality.
                            ' SetSearchData_UseKind receives only element 0 of this array, while
                            ' SetSerachData_SearchFieldsInfo receives all of it.
                            GetHelpStyle(i) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
                        Next

                        ' 検索条件の取り出し
                        Dim StrLocal_UseKind() As String = Nothing
                        Call SetSearchData_UseKind(ClsLocal_AfterFileInfo, GetHelpStyle(0), StrLocal_UseKind)

                        Dim ClsLocal_SerachKeyFieldsInfo() As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO = Nothing
                        ' Returns two key descriptions: element 0 is the start key and element 1
                        ' is the end key. The True argument tells the builder to follow the
                        ' table's InsideSearchStyle setting when it reads the text boxes.
                        Call SetSerachData_SearchFieldsInfo(ClsLocal_AfterFileInfo, IntLocal_SearchInfoNo, StrLocal_UseKind, GetHelpStyle, ClsLocal_SerachKeyFieldsInfo, True)

                        '商品マスタの呼び出し
                        '検索情報を渡す
                        Dim ObjLocal_FirstVal() As Object = New Object(1) {}
                        ObjLocal_FirstVal(0) = ClsPub_DataFile.SetDataClassSearchKeyData(ClsLocal_AfterFileInfo, ClsLocal_SerachKeyFieldsInfo(0))
                        ' The first item of the end key can name several fields joined by "+".
                        ' Only the first of them is looked up by reflection on FileType(0), to
                        ' decide whether it is a date field.
                        Dim StrLocal_FieldNames() As String = ClsLocal_SerachKeyFieldsInfo(1).Item(0).FieldName.Split("+")
                        Dim ClsFLocal_FieldInfo As Reflection.FieldInfo = ClsLocal_AfterFileInfo.FileType(0).GetField(StrLocal_FieldNames(0))
                        Dim IntLocal_StartCount As Integer = -1 '何文字目から取得する？
                        ' For a date field, no end key value is passed and the start count is 10.
                        ' For any other field, the converted end key is passed and the start count
                        ' stays -1.
                        If ClsPub_DataFile.IsDateField(ClsFLocal_FieldInfo) Then
                            ObjLocal_FirstVal(1) = Nothing
                            IntLocal_StartCount = 10
                        Else
                            ObjLocal_FirstVal(1) = ClsPub_DataFile.SetDataClassSearchKeyData(ClsLocal_AfterFileInfo, ClsLocal_SerachKeyFieldsInfo(1))
                        End If
                        '検索に使用する情報構造体
                        Dim ClsLocal_HelpSearchArgumentInfo As NSDDataFile.NSD_SEARCH_ARGUMENT_INFO = New NSDDataFile.NSD_SEARCH_ARGUMENT_INFO()
                        '出力するデータの情報が入った構造体
                        Dim ClsLocal_HelpSearchDataNameInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO = ClsLocal_AfterFileInfo.SearchInfo(IntLocal_SearchInfoNo)

                        ClsLocal_HelpSearchArgumentInfo = ClsPub_DataFile.GetArgumentInfo(ClsLocal_AfterFileInfo, IntLocal_SearchInfoNo,
                                                                               0, ObjLocal_FirstVal(0), ClsLocal_HelpSearchDataNameInfo, ObjLocal_FirstVal(1), IntLocal_StartCount)

                        ' The count passed to the lookup is 1, and only element 0 of the result is
                        ' read afterwards.
                        Dim IntLocal_GetCount As Integer = 1
                        Dim ClsLocal_AfterHelpDataInfo() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing
                        Dim BlnLocal_Check As Boolean = False
                        ' These handlers are attached only for this lookup. The Finally block
                        ' removes them, so they do not stay on the shared ClsPub_DataFile object
                        ' when the main search attaches its own handlers.
                        AddHandler ClsPub_DataFile.Event_SearchOneDataCheck, AddressOf SearchLinkOneDataCheckEventHandler
                        AddHandler ClsPub_DataFile.Event_SearchGetOneData, AddressOf SearchGetLinkOneDataEventHandler
                        Try
                            BlnLocal_Check = ClsPub_DataFile.GetInputSearchKeyData(ClsLocal_HelpSearchArgumentInfo,
                                                                                GetHelpStyle, ClsLocal_HelpSearchDataNameInfo,
                                                                                IntLocal_SearchInfoNo, ClsLocal_AfterHelpDataInfo, IntLocal_GetCount,
                                                                                NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False)
                        Catch ex As Exception
                            ' The rethrow reaches the inner Catch below, which shows the error
                            ' message and skips the main search.
                            Throw
                        Finally
                            'データ取得イベント除去
                            RemoveHandler ClsPub_DataFile.Event_SearchGetOneData, AddressOf SearchGetLinkOneDataEventHandler
                            RemoveHandler ClsPub_DataFile.Event_SearchOneDataCheck, AddressOf SearchLinkOneDataCheckEventHandler
                        End Try

                        If BlnLocal_Check AndAlso ClsLocal_AfterHelpDataInfo IsNot Nothing Then
                            ' The record number of the first record found becomes the text of the
                            ' first start key, not a field value. If the lookup failed,
                            ' StrLocal_OneKey stays Nothing and that key holds only the use kind
                            ' prefix. If it threw, the search ends with an error message.
                            StrLocal_OneKey = ClsLocal_AfterHelpDataInfo(0).Int64_RecodeNo
                        End If

                End Select


                ' IsStop is checked after the lookup, so a stop request made while the lookup was
                ' running ends the run before the main search starts.
                If IsStop() Then Exit Try

                '検索項目数
                IntLocal_SearchKeyCount = ClsPrv_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames.Length
                Dim GetStyleStart() As NSDDataFile.NSD_SEARCH_GET_STYLE
                Dim GetStyleEnd() As NSDDataFile.NSD_SEARCH_GET_STYLE
                ' Both style arrays are sized to the key field count of the main search
                ' definition. By default, each field is bounded from below by the start key and
                ' from above by the end key.
                ReDim GetStyleStart(IntLocal_SearchKeyCount - 1)
                ReDim GetStyleEnd(IntLocal_SearchKeyCount - 1)

                '検索キーの全件検索用
                For i As Integer = 0 To GetStyleStart.Length - 1
                    '開始コード
                    GetStyleStart(i) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                    '終了コード
                    GetStyleEnd(i) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                Next

                ' When the linked lookup ran, the first key field holds the record number that was
                ' found. That field is therefore matched exactly at both ends of the range.
                If BlnLocal_HelpKeyCheck Then
                    '検索キー１つ目の検索条件 （比較を行う項目）
                    GetStyleStart(0) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
                    GetStyleEnd(0) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
                End If

                '検索する伝票区分 (開始)
                Dim IntLocal_UseKindStart As Integer = 0

                ' The loop bound below follows from this value. Slip-style tables and every
                ' non-"all" selection run one pass. A non-slip table with USE_ALL selected runs
                ' three passes, L = 0, 1 and 2, for USE_OK, USE_STOP and USE_DELETE.
                Select Case ClsPrv_FileInfo.DataTableStyle
                    Case NSDDBFILELib.NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU
                        IntLocal_UseKindStart = 0
                    Case Else
                        If BlnCls_UseKind Then
                            Select Case CType(Cmb_UseKind.SelectedItem, NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind
                                Case NSDDBFILELib.NSDDataFile.NSD_DATA_USE_KIND.USE_ALL
                                    IntLocal_UseKindStart = 2
                            End Select
                        End If
                End Select

                '検索する伝票区分 (終了)
                Dim IntLocal_UseKind As NSDDBFILELib.NSDDataFile.NSD_DATA_USE_KIND = NSDDBFILELib.NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN

                '検索する伝票区分数分繰り返し
                For L As Integer = 0 To IntLocal_UseKindStart
                    Dim TblLocal_AfterSearchKeyData() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing 'アフター
                    Dim StrLocal_UseKind(1) As String

                    ' In a single pass, the kind comes from the combo box when BlnCls_UseKind is
                    ' set. Otherwise the kind is USE_OK.
                    If IntLocal_UseKindStart = 0 Then

                        If BlnCls_UseKind Then
                            '０：使用区分  使用
                            IntLocal_UseKind = CType(Cmb_UseKind.SelectedItem, NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind
                        Else
                            IntLocal_UseKind = NSDDBFILELib.NSDDataFile.NSD_DATA_USE_KIND.USE_OK
                        End If
                    Else
                        Select Case L
                            Case 0
                                IntLocal_UseKind = NSDDBFILELib.NSDDataFile.NSD_DATA_USE_KIND.USE_OK
                            Case 1
                                IntLocal_UseKind = NSDDBFILELib.NSDDataFile.NSD_DATA_USE_KIND.USE_STOP
                            Case 2
                                IntLocal_UseKind = NSDDBFILELib.NSDDataFile.NSD_DATA_USE_KIND.USE_DELETE
                        End Select
                    End If

                    '伝票データの場合条件をクリア
                    Select Case ClsPrv_FileInfo.DataTableStyle
                        ' For slip-style tables, this line overrides whatever kind was chosen
                        ' above and sets USE_UNKNOWN.
                        Case NSDDBFILELib.NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU
                            IntLocal_UseKind = NSDDBFILELib.NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN
                    End Select

                    ' The start prefix is the kind and the end prefix is the kind plus one, each
                    ' padded to two digits. Together they bracket the keys that begin with the
                    ' kind's prefix.
                    StrLocal_UseKind(0) = Convert.ToString(IntLocal_UseKind).PadLeft(2, "0")
                    StrLocal_UseKind(1) = Convert.ToString(IntLocal_UseKind + 1).PadLeft(2, "0")
                    Dim ClsLocal_SearchKeyFieldsInfo(0 To 1) As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO

                    For j As Integer = 0 To ClsLocal_SearchKeyFieldsInfo.Length - 1
                        ClsLocal_SearchKeyFieldsInfo(j) = New NSDDBFILELib.NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO()
                        ' Element 0 of this array is the start key and element 1 is the end key.
                        ' Each has one item per key field, and every item begins with its own
                        ' prefix.
                        ClsLocal_SearchKeyFieldsInfo(j).Item = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO(IntLocal_SearchKeyCount - 1) {}

                        '検索キーとなるフィールド情報&検索データ入力
                        For k As Integer = 0 To IntLocal_SearchKeyCount - 1

                            ClsLocal_SearchKeyFieldsInfo(j).Item(k) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO()

                            ClsLocal_SearchKeyFieldsInfo(j).Item(k).FieldName = ClsPrv_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames(k).Clone
                            ClsLocal_SearchKeyFieldsInfo(j).Item(k).SearchData = New Object(0) {}
                            ClsLocal_SearchKeyFieldsInfo(j).Item(k).SearchData(0) = StrLocal_UseKind(j)

                            ' When BlnVal_GetAll is True, each key holds only its prefix. The
                            ' search then returns the whole range of the current kind.
                            If BlnVal_GetAll = False Then

                                Select Case j
                                    Case 0

                                        ' A field gets start text only when its box is visible and
                                        ' was enabled before the search disabled the controls.
                                        ' Otherwise the start item keeps only the prefix.
                                        If Cls_CtrlInfo.Cls_TextBox(k).SetTextBox.Visible AndAlso BlnLocal_BeforeCtrlEnabled(k) Then

                                            ' With the linked lookup active, the first field uses
                                            ' StrLocal_OneKey in place of the box text.
                                            If k = 0 AndAlso BlnLocal_HelpKeyCheck <> False Then
                                                '伝票集計ヘルプリスト２つ目も見る

                                                ClsLocal_SearchKeyFieldsInfo(j).Item(k).SearchData(0) &= StrLocal_OneKey
                                            Else
                                                ClsLocal_SearchKeyFieldsInfo(j).Item(k).SearchData(0) &= Cls_CtrlInfo.Cls_TextBox(k).SetTextBox.Text.Clone
                                            End If
                                        End If
                                    ' The end key for field k is read from text box k + 5. When
                                    ' that box is not empty, the end item is rebuilt on the start
                                    ' prefix (the same kind), not on the kind-plus-one prefix.
                                    ' When the box is empty, the end item keeps the next-kind
                                    ' prefix.
                                    Case 1
                                        '伝票集計PG用

                                        If Not (String.IsNullOrEmpty(Cls_CtrlInfo.Cls_TextBox(k + 5).SetTextBox.Text)) Then
                                            ClsLocal_SearchKeyFieldsInfo(j).Item(k).SearchData(0) = StrLocal_UseKind(0) & Cls_CtrlInfo.Cls_TextBox(k + 5).SetTextBox.Text.Clone
                                        End If

                                End Select
                            End If
                        Next k

                    Next j


                    '検索条件の取り出し
                    Dim TblLocal_SearchKeyData() As Object = New Object(1) {}
                    TblLocal_SearchKeyData(0) = ClsPub_DataFile.SetDataClassSearchKeyData(ClsPrv_FileInfo, ClsLocal_SearchKeyFieldsInfo(0))
                    TblLocal_SearchKeyData(1) = ClsPub_DataFile.SetDataClassSearchKeyData(ClsPrv_FileInfo, ClsLocal_SearchKeyFieldsInfo(1))
                    Dim ClsLocal_ArgumentInfo As NSDDataFile.NSD_SEARCH_ARGUMENT_INFO = New NSDDataFile.NSD_SEARCH_ARGUMENT_INFO()
                    ' The start count of -1 matches the non-date case of the linked lookup.
                    ' Cls_SearchInfo serves as the name info for this search.
                    ClsLocal_ArgumentInfo = ClsPub_DataFile.GetArgumentInfo(ClsPrv_FileInfo, IntCls_SearchInfoNo, 0, TblLocal_SearchKeyData(0), Cls_SearchInfo, TblLocal_SearchKeyData(1), -1)
                    Dim IntLocal_SearchDataCount As Integer = 0
                    Dim BlnLocal_Check As Boolean = False
                    ' The main search uses a different pair of handlers from the linked lookup.
                    ' The Finally block removes them even when the search throws.
                    AddHandler ClsPub_DataFile.Event_SearchOneDataCheck, AddressOf SearchOneDataCheckEventHandler
                    AddHandler ClsPub_DataFile.Event_SearchGetOneData, AddressOf SearchGetOneDataEventHandler
                    Try
                        BlnLocal_Check = ClsPub_DataFile.GetInputSearchKeyData(ClsLocal_ArgumentInfo, GetStyleStart, GetStyleEnd, Cls_SearchInfo,
                                                                            IntCls_SearchInfoNo, TblLocal_AfterSearchKeyData, IntLocal_SearchDataCount,
                                                                            NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False)

                    Catch ex As Exception
                        Throw
                    Finally
                        'データ取得イベント除去
                        RemoveHandler ClsPub_DataFile.Event_SearchGetOneData, AddressOf SearchGetOneDataEventHandler
                        RemoveHandler ClsPub_DataFile.Event_SearchOneDataCheck, AddressOf SearchOneDataCheckEventHandler
                    End Try


                    If BlnLocal_Check AndAlso TblLocal_AfterSearchKeyData IsNot Nothing Then
                        ' Each pass adds its own copy of the result array as one list element.
                        ' Passes that return nothing add no element.
                        ClsLocal_AllSearchDataList.Add(TblLocal_AfterSearchKeyData.Clone())
                    End If

                    ' Pumping messages here lets a click on the stop key set BlnCls_SearchStop
                    ' between passes. When it is set, the remaining kinds are skipped.
                    Application.DoEvents()

                    If BlnCls_SearchStop Then Exit For
                Next L

                '該当件数
                IntLocal_DataCount = 0
                ' The Count value is converted to Boolean here, so any non-zero count counts as
                ' True.
                If ClsLocal_AllSearchDataList IsNot Nothing AndAlso ClsLocal_AllSearchDataList.Count Then
                    For Cnt As Integer = 0 To ClsLocal_AllSearchDataList.Count - 1
                        ' The total is the sum of the array lengths. For example, passes that
                        ' return 4, nothing and 2 records give a list of two arrays and a total of
                        ' 6.
                        IntLocal_DataCount += CType(ClsLocal_AllSearchDataList(Cnt), NSDDataFile.NSD_DATA_SearchKeyInfo()).Length
                    Next
                End If


                ' When the total is 0, an information message is shown and no output happens. The
                ' Finally block still restores the form.
                If IntLocal_DataCount = 0 Then
                    Call NSDMsgBox("指定された範囲のデータが見つかりません。" & vbCrLf & "検索の内容を変更して、再度出力してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                    Exit Try
                End If

                If IsStop() Then Exit Try

                ' Results gathered before a stop request are discarded without output.
                If BlnCls_SearchStop = False Then

                    Call SetWaiteAnimeStop(False)

                    Select Case Cmb_OutStyle.SelectedIndex
                        Case 0
                        Case 1
                            ' For output style 1, the row cap depends on the client's Excel format
                            ' setting. A total above 1048576, or above 65534 for the xlExcel8
                            ' format, shows an error and ends the run. Output style 0 has no cap.
                            Select Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_OutExcelStyle
                                Case ClsSystemMain.XlFileFormat.xlWorkbookNormal 'OK（2007-2010)
                                    If IntLocal_DataCount > 1048576 Then
                                        Call NSDMsgBox("該当する件数が1048576を超えました。" & vbCrLf _
                                                     & "検索範囲を狭くして、再度出力してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                                        Exit Try
                                    End If
                                Case ClsSystemMain.XlFileFormat.xlExcel8
                                    If IntLocal_DataCount > 65534 Then
                                        Call NSDMsgBox("該当する件数が65534を超えました。" & vbCrLf _
                                                     & "検索範囲を狭くして、再度出力してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                                        Exit Try
                                    End If
                            End Select

                    End Select

                    Dim BlnLocal_OutCheck As Boolean = False
                    ' A full search (BlnVal_GetAll) skips the confirmation. Otherwise the total is
                    ' shown and output runs only on Yes.
                    If BlnVal_GetAll Then BlnLocal_OutCheck = True Else If NSDMsgBox("該当する伝票データが " & IntLocal_DataCount.ToString & " 件検索されました。" & vbCrLf & "出力を実行しますか?", MessageBoxButtons.YesNo,
                                               Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then BlnLocal_OutCheck = True

                    If BlnLocal_OutCheck Then
                        SetWaiteAnimeStop(True)

                        Select Case Cmb_OutStyle.SelectedIndex
                            Case 0
                            Case 1
                                'EXCEL
                                If Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False Then
                                    Call NSDMsgBox("試用状態では、Excelに出力はできません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                                    Exit Try
                                End If
                        End Select
                        ' Receives the list of per-kind arrays and the total record count.
                        Call OutData_SearchData(ClsLocal_AllSearchDataList, IntLocal_DataCount)
                    End If
                End If

            Catch ex As Exception
                ' This message covers exceptions from key building, from either search call, and
                ' from output. The exception is not passed on.
                Call NSDMsgBox("データの検索中にエラーが発生しました。" & vbCrLf & ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            Finally
                ' The list is emptied and released on every path once the inner Try finishes,
                ' whether or not output ran.
                If ClsLocal_AllSearchDataList IsNot Nothing Then
                    ClsLocal_AllSearchDataList.Clear()
                    ClsLocal_AllSearchDataList = Nothing
                End If
            End Try
        Catch ex As Exception
        Finally
            ' The cleanup runs on every path, including the early Exit Try points and exceptions.
            Call SetProgressBar(0, 0)

            Call SetEnabled_SearchCtrl(True)
            Call SetWaiteAnime(False)

            Cls_ServerTimer.Enabled = False

            Cls_KeyInfo.ChangeKeyString(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Print, "出力")
            Cls_KeyInfo.Item(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = BlnLocal_HelpListFlg
            Cls_KeyInfo.Item(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END) = True

            ' Clears the status text that was set when the search started.
            ToolStripStatusLabel1.Text = Nothing

            ' This flag is cleared last, so a new search cannot start until the restore steps
            ' above have run.
            BlnCls_Searching = False
        End Try
    End Function

    ''' <summary>
    ''' 検索時の使用区分を取得する
    ''' </summary>
    ''' <param name="ClsVal_FileInfo"></param>
    ''' <param name="IntVal_GetStyle"></param>
    ''' <param name="StrRef_UseKind"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetSearchData_UseKind(ByVal ClsVal_FileInfo As NSDDataFile.NSD_DataFileInfo, ByVal IntVal_GetStyle As NSDDataFile.NSD_SEARCH_GET_STYLE, ByRef StrRef_UseKind() As String, Optional ByVal BlnVal_SetKind As Boolean = False, Optional ByVal IntVal_UseKind As NSDDataFile.NSD_DATA_USE_KIND = NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN) As Boolean
        ' The result is False on every path. Callers get their data only through StrRef_UseKind.
        Dim BlnLocal_Return As Boolean = False

        Try
            ' The ReDim replaces whatever array the caller passed in with a new two-element array.
            ' Element 0 is the start prefix and element 1 is the end prefix.
            ReDim StrRef_UseKind(1)

            ' When BlnVal_SetKind is True, the prefixes come from IntVal_UseKind alone, and the
            ' file info and the combo box are ignored.
            If BlnVal_SetKind Then
                StrRef_UseKind(0) = Convert.ToString(IntVal_UseKind).PadLeft(2, "0")
                StrRef_UseKind(1) = Convert.ToString(IntVal_UseKind + 1).PadLeft(2, "0")
                Exit Try
            End If

            ' A file without a use field always gets the prefixes "00" and "01", because 0 and 1
            ' are padded to two digits.
            If ClsVal_FileInfo.DataUseFieldName Is Nothing Then
                StrRef_UseKind(0) = Convert.ToString(0).PadLeft(2, "0")
                StrRef_UseKind(1) = Convert.ToString(1).PadLeft(2, "0")
            Else
                If BlnCls_UseKind Then
                    'ヘルプから飛んできた場合は、選択された使用区分が検索キーとなる
                    With Cmb_UseKind
                        ' The start prefix is the selected kind. The end prefix depends on the
                        ' style: LT and LT_EQUAL give the kind minus one, EQUAL, GT and GT_EQUAL
                        ' give the kind plus one, and any other style gives the kind itself.
                        ' GetSearchDataList passes GET_EQUAL, so there the end prefix is the kind
                        ' plus one.
                        StrRef_UseKind(0) = Convert.ToString(CType(.SelectedItem, NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind).PadLeft(2, "0")
                        Select Case IntVal_GetStyle
                            Case NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT, NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                                StrRef_UseKind(1) = Convert.ToString(CType(.SelectedItem, NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind - 1).PadLeft(2, "0")

                            Case NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL, NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT, NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                                StrRef_UseKind(1) = Convert.ToString(CType(.SelectedItem, NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind + 1).PadLeft(2, "0")

                            Case Else
                                StrRef_UseKind(1) = Convert.ToString(CType(.SelectedItem, NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind).PadLeft(2, "0")
                        End Select
                    End With
                Else
                    '伝票データを全件検索
                    StrRef_UseKind(0) = Convert.ToString(10).PadLeft(2, "0")
                    StrRef_UseKind(1) = Convert.ToString(11).PadLeft(2, "0")
                End If
            End If
        Catch ex As Exception
        End Try

        ' An exception inside the Try is discarded, which can leave one or both prefixes as
        ' Nothing.
        Return BlnLocal_Return
    End Function

    Private Function SetSerachData_SearchFieldsInfo(ByVal ClsVal_FileInfo As NSDDataFile.NSD_DataFileInfo, ByVal IntVal_SearchInfoNo As Integer,
                                                    ByVal StrVal_UseKind() As String,
                                                    ByVal IntVal_GetStyle() As NSDDataFile.NSD_SEARCH_GET_STYLE,
                                                    ByRef ClsRef_OneSearchFieldInfo() As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO, ByVal BlnVal_InsideSearchStyleCheck As Boolean) As Boolean

        ' This function also returns False on every path. Its output is ClsRef_OneSearchFieldInfo.
        Dim BlnLocal_Return As Boolean = False

        Try
            Dim ClsLocal_SearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO = ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo)

            Dim IntLocal_CheckField As Integer = ClsLocal_SearchInfo.FieldNames.Length

            Dim StrLocal_CheckStyle() As String = Nothing
            ' The style string is taken at the position IntVal_SearchInfoNo and split on "+",
            ' giving one entry per key field. An entry "0" reads the box's Tag, and "1" or
            ' anything else reads the box's text.
            If ClsLocal_SearchInfo.SearchHelpDispInfo.InsideSearchStyle(IntVal_SearchInfoNo) IsNot Nothing Then
                StrLocal_CheckStyle = ClsLocal_SearchInfo.SearchHelpDispInfo.InsideSearchStyle(IntVal_SearchInfoNo).Split("+")
            End If
            ' When DispDataStyle is Nothing, this line fails. The exception is caught below,
            ' leaving ClsRef_OneSearchFieldInfo unchanged.
            Dim IntLocal_DispDataStyle() As Integer = ClsLocal_SearchInfo.SearchHelpDispInfo.DispDataStyle.Clone

            ' Element 0 becomes the start key and element 1 the end key. Each has one item per key
            ' field of the chosen search definition.
            ReDim ClsRef_OneSearchFieldInfo(1)

            For i As Integer = 0 To ClsRef_OneSearchFieldInfo.Length - 1
                ClsRef_OneSearchFieldInfo(i) = New NSDDBFILELib.NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO()
                ClsRef_OneSearchFieldInfo(i).Item = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO(IntLocal_CheckField - 1) {}

                '検索キーとなるフィールド情報&検索データ入力
                For j As Integer = 0 To IntLocal_CheckField - 1

                    '使用区分をセット
                    ClsRef_OneSearchFieldInfo(i).Item(j) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO()

                    With ClsRef_OneSearchFieldInfo(i).Item(j)
                        .FieldName = ClsLocal_SearchInfo.FieldNames(j).Clone
                        .SearchData = New Object(0) {}
                        .SearchData(0) = StrVal_UseKind(i)

                        ' Only the start key takes values from the text boxes. Unlike the main
                        ' search, this check looks only at visibility and not at whether the box
                        ' was enabled before.
                        If i = 0 Then
                            If Cls_CtrlInfo.Cls_TextBox(j).SetTextBox.Visible Then

                                If BlnVal_InsideSearchStyleCheck Then
                                    If StrLocal_CheckStyle Is Nothing Then
                                        ' A style string with fewer entries than there are fields
                                        ' throws at the first missing index. The Catch then ends
                                        ' the loops, so the remaining items stay Nothing.
                                        .SearchData(0) &= GetSearchString(j, IntLocal_DispDataStyle)
                                    Else
                                        Select Case StrLocal_CheckStyle(j)
                                            Case "0"
                                                ' With style "0", a box whose Tag is Nothing adds
                                                ' nothing, and the item keeps only the prefix.
                                                If Cls_CtrlInfo.Cls_TextBox(j).SetTextBox.Tag IsNot Nothing Then .SearchData(0) &= Cls_CtrlInfo.Cls_TextBox(j).SetTextBox.Tag
                                            Case "1"
                                                .SearchData(0) &= GetSearchString(j, IntLocal_DispDataStyle)
                                            Case Else
                                                .SearchData(0) &= GetSearchString(j, IntLocal_DispDataStyle)
                                        End Select
                                    End If
                                Else
                                    .SearchData(0) &= GetSearchString(j, IntLocal_DispDataStyle)
                                End If
                            End If
                        Else
                            ' For LT, LT_EQUAL, EQUAL, GT and GT_EQUAL, the end item keeps the end
                            ' prefix. Any other style replaces it with the start prefix. The end
                            ' key never carries box values.
                            Select Case IntVal_GetStyle(j)
                                Case NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT, NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                                Case NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL, NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT, NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT_EQUAL

                                Case Else
                                    .SearchData(0) = StrVal_UseKind(0)
                            End Select
                        End If
                    End With
                Next j
            Next i

        Catch ex As Exception
        End Try

        Return BlnLocal_Return
    End Function

    ''' <summary>
    ''' コントロールから検索で使用する文字列取得関数
    ''' </summary>
    ''' <param name="IntVal_Index"></param>
    ''' <param name="IntVal_DispDataStyle"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSearchString(ByVal IntVal_Index As Integer, ByVal IntVal_DispDataStyle() As Integer) As String
        ' The result stays Nothing only when the box text cannot be read at all.
        GetSearchString = Nothing
        Try
            GetSearchString = Cls_CtrlInfo.Cls_TextBox(IntVal_Index).SetTextBox.Text.Clone

            If IntVal_DispDataStyle IsNot Nothing Then
                ' A style array that is shorter than the index leaves the text as it is.
                If IntVal_DispDataStyle.Length - 1 >= IntVal_Index Then
                    Select Case IntVal_DispDataStyle(IntVal_Index)
                        ' Style 1 removes every hyphen. For example, "123-456" becomes "123456".
                        Case 1
                            If Not (String.IsNullOrEmpty(GetSearchString)) Then
                                GetSearchString = GetSearchString.Replace("-", "")
                            End If
                    End Select
                End If
            End If
        Catch ex As Exception
            ' When the style handling throws, the raw box text is read again and returned without
            ' changes.
            Try
                GetSearchString = Cls_CtrlInfo.Cls_TextBox(IntVal_Index).SetTextBox.Text.Clone
            Catch ex2 As Exception
            End Try
        End Try
    End Function

    '一件の検索が行われている場合のイベント関数
    Private Sub SearchLinkOneDataCheckEventHandler(ByRef sender As Object,
                                    ByRef ObjRef_SearchOneDataCheckInfo As NSDDataFile.NSD_SEARCH_ONE_DATA_CHECK_INFO)

        Try

            ' The linked lookup raises this event as it checks records. Pumping messages here
            ' keeps the form responsive so the stop key can be pressed during the lookup. The
            ' handler does not change the check info it receives.
            Application.DoEvents()
            '通常検索処理でコールバックが入った時にキャンセルボタンの押下を許可する。

        Catch ex As Exception
        End Try

    End Sub

End Class
