' Runs the help list's data search. GetSearchDataList guards against re-entry and locks the search
' controls. It builds a start key and an end key from use-kind prefixes plus the text boxes, then
' asks ClsPub_DataFile for matching records while the list view is frozen. SetSearchData_UseKind
' makes the two prefixes, SetSerachData_SearchFieldsInfo turns them and the text boxes into
' per-field key strings, and GetSearchString reads one box. When the help display names a linked
' table, a one-record lookup there runs first and its record number is spliced into the main keys.
' During the main search, SearchOneDataCheckEventHandler lets the search be stopped, while
' SetWaiteAnime and SetWaiteAnimeStop drive the wait animation.
Imports Menu.NSDDataFile
Imports NSD_DenpyoDataInfo
Imports NSDSystemTable
Imports NSD_PG_CtrlInfo

Partial Public Class SFrm_HelpList
    Inherits System.Windows.Forms.Form

    'ファイル情報クラス

    'データ検索方法変更コンボボックスコントロール配列

    'テーブル入力コントロール管理クラス

    '辞書データ検索情報クラス

    '辞書検索情報№

    '自動採番を行う検索情報№

    '自動採番を行うテーブル№

    'データ選択時のメッセージ表示

    'データ検索中かを示すフラグ(True:検索中)

    'データ検索中に強制的に中止するかのチェック実行中かを示すフラグ(True:チェック実行中)

    '強制的に中止する判定を行うフラグ(True:中止)

    ''検索時の待ち時間(秒)を計上するためのServerTimer


#Region "SetSearchData"
    '************************************************************************************************
    '機能      : 検索データ取得を行う関数
    '返り値    : 検索データ件数
    '************************************************************************************************
    Private Function GetSearchDataList() As Integer

        ' Stays 0 when the search finds nothing, fails, or is skipped because another search is
        ' already running.
        Dim IntRtn_Cnt As Integer = 0   '取得データ件数を返します

        ' Set only on the "no data" path; the Finally block uses it to move focus back to an input
        ' control.
        Dim Blnflg_SearchNone As Boolean = False

        ' Re-entry guard: the DoEvents calls below can let another search start while this one
        ' runs, and that nested call returns 0 at once.
        If BlnCls_Searching Then Exit Function

        BlnCls_Searching = True

        ' Both stop flags are cleared for each search so a stop request left over from the
        ' previous run cannot cancel this one.
        BlnCls_SearchStopCheck = False
        BlnCls_SearchStop = False

        '処理前にアニメーションを表示
        SetWaiteAnime(True)

        Try
            '入力項目をすべて操作不能にする
            SetEnabled_SearchCtrl(False)

            'リストボックスの全行を削除
            LV_Data.Items.Clear()

            '画面の状態を更新する
            Me.ToolStripStatusLabel1.Text = Nothing
            ' Pumps messages so the cleared list and status text are painted before the blocking
            ' search starts.
            System.Windows.Forms.Application.DoEvents()
            Try
                Dim IntLoopCnt As Integer = 0

                Dim ArrayI_GetStyle() As NSD_SEARCH_GET_STYLE

                Dim BlnOneData_c As Boolean = False

                Dim StrControlName_c As String = Nothing
                Dim IntCls_TableNo As NSDSystemTable.TableNo   '検索先テーブル

                ' A value other than -1 or 0 names a linked table; only then is a one-record
                ' lookup run there first, and its record number later replaces part of the main
                ' search keys.
                Dim IntAutoNoSearchInfoNo As Integer = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.HelpListTableNo(0)
                If IntAutoNoSearchInfoNo <> -1 AndAlso IntAutoNoSearchInfoNo <> 0 Then
                    BlnOneData_c = True

                    '検索先テーブルをセット
                    IntCls_TableNo = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).SearchHelpDispInfo.HelpListTableNo(0)

                    Dim OneClsFileInfo As NSD_DataFileInfo
                    OneClsFileInfo = ClsPub_DataFile.GetFileInfo(IntCls_TableNo)

                    Dim IntTargetSearchInfoNo As Integer = 0
                    ' Every key field of the linked table's first search info is matched with
                    ' GET_EQUAL.
                    Dim ArrayIntGetStyle(OneClsFileInfo.SearchInfo(IntTargetSearchInfoNo).FieldNames.Length - 1) As NSD_SEARCH_GET_STYLE
                    For IntLoopCnt = 0 To ArrayIntGetStyle.Length - 1
                        ArrayIntGetStyle(IntLoopCnt) = NSD_SEARCH_GET_STYLE.GET_EQUAL
                    Next

                    If Me.Chk_AutoNoCount.Checked = True Then
                        ' When auto numbering is ticked it runs against the linked table here, and
                        ' BlnOneData_c keeps it from running a second time for the main table
                        ' below.
                        SetAutoNoCount(OneClsFileInfo, IntCls_TableNo, IntTargetSearchInfoNo, Nothing, Cls_CtrlInfo.Cls_TextBox)
                    End If

                    Dim ArrayStrFindValue() As String = Nothing
                    ' With BlnVal_SetKind False the prefixes come from the linked file's use-kind
                    ' setting and the combo, not from the passed kind.
                    SetSearchData_UseKind(OneClsFileInfo, ArrayIntGetStyle(0), ArrayStrFindValue, False, NSD_DATA_USE_KIND.USE_UNKNOWN)

                    Dim ArrayClsOneSearchFieldInfo() As NSD_SEARCH_KEY_FIELDS_INFO = Nothing
                    SetSerachData_SearchFieldsInfo(OneClsFileInfo, IntTargetSearchInfoNo, ArrayStrFindValue, ArrayIntGetStyle, ArrayClsOneSearchFieldInfo, True)

                    Dim ArrayObjSearchKeyValue(1) As Object

                    '検索キー項目の値を取得する
                    ArrayObjSearchKeyValue(0) = ClsPub_DataFile.SetDataClassSearchKeyData(OneClsFileInfo, ArrayClsOneSearchFieldInfo(0))

                    ' A key field name may join several fields with "+"; only the first one
                    ' decides whether the end key is treated as a date field.
                    Dim StrFieldNames_c() As String = ArrayClsOneSearchFieldInfo(1).Item(0).FieldName.Split("+".ToCharArray())

                    Dim OneFieldInfo As Reflection.FieldInfo = OneClsFileInfo.FileType(0).GetField(StrFieldNames_c(0))

                    Dim IntUseKind As Integer = -1
                    '検索キー値がNULL（開始日、終了日指定)の場合とそうでない場合で処理を変える
                    If Not ClsPub_DataFile.IsDateField(OneFieldInfo) Then
                        'NULLではないのでデータをセット
                        ArrayObjSearchKeyValue(1) = ClsPub_DataFile.SetDataClassSearchKeyData(OneClsFileInfo, ArrayClsOneSearchFieldInfo(1))
                    Else
                        '日付検索なのでNULL
                        ArrayObjSearchKeyValue(1) = Nothing
                        ' For a date first field the end key is left empty and use kind 10 is
                        ' passed on with it.
                        IntUseKind = 10

                    End If


                    ' GetArgumentInfo combines the start key, end key and use kind with search
                    ' info 0 of the linked table.
                    Dim SearchArgument As New NSD_SEARCH_ARGUMENT_INFO
                    Dim STmpSearchInfo As NSD_SEARCH_DATA_NAME_INFO = OneClsFileInfo.SearchInfo(IntTargetSearchInfoNo)
                    '引数情報クラスを取得する
                    SearchArgument = ClsPub_DataFile.GetArgumentInfo(OneClsFileInfo, _
                        IntTargetSearchInfoNo, 0, ArrayObjSearchKeyValue(0), STmpSearchInfo, ArrayObjSearchKeyValue(1), IntUseKind)

                    'データの取得を要求する
                    Dim IntMax As Integer = 1
                    Dim ArrayCls_SearchKeyInfo() As NSD_DATA_SearchKeyInfo = Nothing
                    Dim BlnRtn_c As Boolean = False

                    '検索データ存在チェックイベントのセット
                    AddHandler ClsPub_DataFile.Event_SearchOneDataCheck, AddressOf SearchLinkOneDataCheckEventHandler

                    '取得データ数完了イベントのセット
                    AddHandler ClsPub_DataFile.Event_SearchGetOneData, AddressOf SearchGetLinkOneDataEventHandler
                    Try
                        ' IntMax of 1 asks for a single record; any exception is swallowed,
                        ' leaving BlnRtn_c False.
                        BlnRtn_c = ClsPub_DataFile.GetInputSearchKeyData(SearchArgument, ArrayIntGetStyle, STmpSearchInfo, IntTargetSearchInfoNo, ArrayCls_SearchKeyInfo, IntMax, NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False)
                    Catch ex As Exception
                    Finally
                        '取得データ数完了イベントのリリース
                        RemoveHandler ClsPub_DataFile.Event_SearchGetOneData, AddressOf SearchGetLinkOneDataEventHandler

                        '検索データ存在チェックイベントのリリース
                        RemoveHandler ClsPub_DataFile.Event_SearchOneDataCheck, AddressOf SearchLinkOneDataCheckEventHandler
                    End Try

                    ' The first hit's record number becomes a string; if the lookup fails
                    ' StrControlName_c stays Nothing.
                    If BlnRtn_c = True AndAlso ArrayCls_SearchKeyInfo IsNot Nothing Then
                        StrControlName_c = CStr(ArrayCls_SearchKeyInfo(0).Int64_RecodeNo)
                    End If
                End If
                ' One get style per key field of the main search info, read from the matching
                ' search-kind combo, so the combo array needs at least as many entries as fields.
                ReDim ArrayI_GetStyle(Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames.Length - 1)

                For IntLoopCnt = 0 To ArrayI_GetStyle.Length - 1
                    ArrayI_GetStyle(IntLoopCnt) = DirectCast(Cls_SearchComboBox(IntLoopCnt).SelectedItem, NSD_PG_HelpList_SearchKind).Int_GetStyle
                Next

                ' Auto numbering for the main table runs only when the linked-table path did not
                ' already run it.
                If Me.Chk_AutoNoCount.Checked = True AndAlso BlnOneData_c = False Then
                    SetAutoNoCount(Cls_FileInfo, IntCls_AutoNoCountTableNo, IntCls_AutoNoCountSearchInfoNo, Nothing, Cls_CtrlInfo.Cls_TextBox)
                End If

                Dim StrAllSearchData_c() As String = Nothing
                SetSearchData_UseKind(Cls_FileInfo, ArrayI_GetStyle(0), StrAllSearchData_c, False, NSD_DATA_USE_KIND.USE_UNKNOWN)


                Dim ArrayClass_OneSearchInfo() As NSD_SEARCH_KEY_FIELDS_INFO = Nothing
                SetSerachData_SearchFieldsInfo(Cls_FileInfo, IntCls_SearchInfoNo, StrAllSearchData_c, ArrayI_GetStyle, ArrayClass_OneSearchInfo, True)

                Dim ArrayObjSearchKey_c(1) As Object
                '検索の引数情報を生成する

                Dim IntUseKind_c As Integer = -1

                ArrayObjSearchKey_c(0) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, ArrayClass_OneSearchInfo(0))

                Dim StrFieldNames() As String = ArrayClass_OneSearchInfo(1).Item(0).FieldName.Split("+".ToCharArray())
                Dim OneFieldInfo_c As Reflection.FieldInfo = Cls_FileInfo.FileType(0).GetField(StrFieldNames(0))

                '検索キー値がNULL（開始日、終了日指定)の場合とそうでない場合で処理を変える
                If Not ClsPub_DataFile.IsDateField(OneFieldInfo_c) Then
                    'NULLではないのでデータをセット
                    ArrayObjSearchKey_c(1) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, ArrayClass_OneSearchInfo(1))
                Else
                    '日付検索なのでNULL
                    ArrayObjSearchKey_c(1) = Nothing
                    ' With a date first field the end key is empty and the use kind is 0, or the
                    ' combo's selection when the use-kind selector is active.
                    IntUseKind_c = 0
                    If BlnCls_UseKind = True Then
                        IntUseKind_c = CType(Cmb_UseKind.SelectedItem, NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind
                    End If
                End If

                ' Splices the linked record number into each non-empty key: the first field's
                ' value keeps its first two characters and the rest is replaced, e.g. "05123" with
                ' record 42 becomes "0542". Values of two characters or fewer are untouched, and a
                ' Nothing StrControlName_c leaves just the two characters.
                If BlnOneData_c = True Then
                    For IntKeyLoopCnt As Integer = 0 To 1
                        If ArrayObjSearchKey_c(IntKeyLoopCnt) IsNot Nothing Then
                            Dim StrCtrlWork As String = CStr(OneFieldInfo_c.GetValue(ArrayObjSearchKey_c(IntKeyLoopCnt)))
                            If StrCtrlWork.Length > 2 Then
                                StrCtrlWork = StrCtrlWork.Substring(0, 2) & StrControlName_c
                                Select Case OneFieldInfo_c.FieldType.Name
                                    Case "Int64", "Int32"
                                        '2007/01/18 ADD　データ型がINT64,INT32の場合は意図的にINT64型として扱う
                                        OneFieldInfo_c.SetValue(ArrayObjSearchKey_c(IntKeyLoopCnt), ConvertInt64(StrCtrlWork))
                                    ' Any other field type takes the spliced string as it is.
                                    Case Else
                                        OneFieldInfo_c.SetValue(ArrayObjSearchKey_c(IntKeyLoopCnt), StrCtrlWork)
                                End Select
                            End If
                        End If
                    Next
                End If

                Dim SearchArgument_c As New NSD_SEARCH_ARGUMENT_INFO
                '引数情報クラスを取得する
                SearchArgument_c = ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, _
                    IntCls_SearchInfoNo, 0, ArrayObjSearchKey_c(0), Cls_SearchInfo, ArrayObjSearchKey_c(1), IntUseKind_c)


                'データの取得を要求する
                Dim INtMax_c As Integer = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_GetSearchCount
                Dim ArrayCls_SearchKeyInfo_c() As NSD_DATA_SearchKeyInfo = Nothing

                ' BeginUpdate stops the list view repainting during the search; the flag records
                ' that EndUpdate is still owed, and Finally calls it and clears the flag even if
                ' the search throws.
                LV_Data.BeginUpdate()
                BlnCls_LV_Data_BeginUpdate = True
                ' The server timer runs only for the duration of the request and is switched off
                ' in Finally.
                Cls_ServerTimer.Enabled = True
                Dim BlnRtn_d As Boolean = False

                '検索データ存在チェックイベントのセット
                AddHandler ClsPub_DataFile.Event_SearchOneDataCheck, AddressOf SearchOneDataCheckEventHandler

                '取得データ数完了イベントのセット
                AddHandler ClsPub_DataFile.Event_SearchGetOneData, AddressOf SearchGetOneDataEventHandler
                Try
                    ' Exceptions from the search itself are swallowed, so such a failure ends in
                    ' the "not found" message rather than the error box.
                    BlnRtn_d = ClsPub_DataFile.GetInputSearchKeyData(SearchArgument_c, ArrayI_GetStyle, Cls_SearchInfo, IntCls_SearchInfoNo, ArrayCls_SearchKeyInfo_c, INtMax_c, NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False)
                Catch ex As Exception
                Finally
                    '取得データ数完了イベントのリリース
                    RemoveHandler ClsPub_DataFile.Event_SearchGetOneData, AddressOf SearchGetOneDataEventHandler

                    '検索データ存在チェックイベントのリリース
                    RemoveHandler ClsPub_DataFile.Event_SearchOneDataCheck, AddressOf SearchOneDataCheckEventHandler
                    If BlnCls_LV_Data_BeginUpdate = True Then
                        LV_Data.EndUpdate()
                        BlnCls_LV_Data_BeginUpdate = False
                    End If
                    Cls_ServerTimer.Enabled = False
                End Try

                If BlnRtn_d = True AndAlso ArrayCls_SearchKeyInfo_c IsNot Nothing Then
                    ' The returned count is the length of the key array handed back by the search.
                    IntRtn_Cnt = ArrayCls_SearchKeyInfo_c.Length
                Else
                    ' The animation is hidden before the modal message so it does not keep running
                    ' behind the box.
                    SetWaiteAnime(False)
                    NSDMsgBox("検索データが見つかりません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Me)
                    Blnflg_SearchNone = True
                End If
            Catch ex As Exception
                ' Reached for errors while building keys or arguments, such as an index outside an
                ' array; errors from the search call were already caught above.
                SetWaiteAnime(False)
                NSDMsgBox("検索処理でエラーが発生しました。" & vbCrLf & ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            End Try
        Catch ex As Exception
        Finally

            '入力項目をすべて操作可能にする
            SetEnabled_SearchCtrl(True)

            ' The select button is enabled only if the list holds at least one row.
            SetDataSelectButtonEnabled(LV_Data.Items.Count <> 0)

            '処理後にアニメーションを消す
            SetWaiteAnime(False)

            ' After an empty result, focus goes to the use-kind box if it is usable, otherwise to
            ' a text box.
            If Blnflg_SearchNone = True Then
                If Me.Txt_UseKind.Enabled = True AndAlso Me.Txt_UseKind.Visible = True Then
                    Me.Txt_UseKind.Focus()
                Else
                    ' The loop runs from the last box down and calls Focus on each enabled visible
                    ' one, so the lowest-index usable box ends up focused.
                    For i As Integer = Cls_CtrlInfo.Cls_TextBox.Length - 1 To 0 Step -1
                        If Cls_CtrlInfo.Cls_TextBox(i).SetTextBox.Enabled = True AndAlso Cls_CtrlInfo.Cls_TextBox(i).SetTextBox.Visible = True Then
                            Cls_CtrlInfo.Cls_TextBox(i).SetTextBox.Focus()
                        End If
                    Next
                End If
            End If

            ' Cleared last, inside Finally, so an exception cannot leave the form refusing every
            ' later search.
            BlnCls_Searching = False
        End Try

        Return IntRtn_Cnt

    End Function

    ''名称(略称)を検索するために必要な検索KeyとValueをセットする
    Private Function SetSearchData_UseKind(ByVal ClsVal_FileInfo As NSD_DataFileInfo, _
            ByVal IntVal_GetStyle As NSD_SEARCH_GET_STYLE, _
            ByRef StrRef_UseKind() As String, ByVal BlnVal_SetKind As Boolean, ByVal IntVal_UseKind As NSD_DATA_USE_KIND) As Boolean

        ' The result is never set to True here and the callers ignore it; the output is
        ' StrRef_UseKind.
        SetSearchData_UseKind = False
        Try
            ' Element 0 becomes the start-key prefix and element 1 the end-key prefix.
            ReDim StrRef_UseKind(1)
            If BlnVal_SetKind = True Then
                ' Explicit kind: start is the kind and end the next kind, e.g. 3 gives "03" and
                ' "04"; PadLeft never trims, so 100 stays "100".
                StrRef_UseKind(0) = CStr(IntVal_UseKind).PadLeft(2, "0")
                StrRef_UseKind(1) = CStr(CInt(IntVal_UseKind) + 1).PadLeft(2, "0")
            Else
                '使用区分項目が存在していない場合は、全ての場合と施設毎に表示する場合
                If ClsVal_FileInfo.DataUseFieldName Is Nothing Then
                    ' Without a use-kind field in the file the range is fixed from "00" to "01".
                    StrRef_UseKind(0) = CStr(0).PadLeft(2, "0")
                    StrRef_UseKind(1) = CStr(1).PadLeft(2, "0")
                Else
                    '2005.01.27
                    '共通	1	全ての項目を表示する
                    '施設	2	施設毎に表示する
                    If BlnCls_UseKind = True Then
                        With Cmb_UseKind
                            StrRef_UseKind(0) = CStr(CType(.SelectedItem, NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind).PadLeft(2, "0")

                            ' The end prefix follows the comparison: less-than styles step down
                            ' one, equal and greater-than styles step up one, other styles keep
                            ' the same value. Kind 2 with GET_EQUAL gives "02" and "03", with
                            ' GET_LT "02" and "01".
                            Select Case IntVal_GetStyle
                                Case NSD_SEARCH_GET_STYLE.GET_LT, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                                    StrRef_UseKind(1) = CStr(CType(.SelectedItem, NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind - 1).PadLeft(2, "0")
                                Case NSD_SEARCH_GET_STYLE.GET_EQUAL, NSD_SEARCH_GET_STYLE.GET_GT, NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                                    StrRef_UseKind(1) = CStr(CType(.SelectedItem, NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind + 1).PadLeft(2, "0")
                                Case Else
                                    StrRef_UseKind(1) = CStr(CType(.SelectedItem, NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind).PadLeft(2, "0")

                            End Select
                        End With
                    Else
                        '区分設定が無い場合の処理データ内者をそのまま読込みます。
                        StrRef_UseKind(0) = CStr(10).PadLeft(2, "0")
                        ' Without the selector the range is fixed from "10" to "11".
                        StrRef_UseKind(1) = CStr(11).PadLeft(2, "0")

                    End If
                End If
            End If

        Catch ex As Exception
        End Try
    End Function

    ''一行分の検索項目をセットする
    Private Function SetSerachData_SearchFieldsInfo(ByVal ClsVal_FileInfo As NSD_DataFileInfo, _
            ByVal IntVal_SearchInfoNo As Integer, ByVal StrVal_UseKind() As String, ByVal IntVal_GetStyle() As NSD_SEARCH_GET_STYLE, _
            ByRef ClsRef_OneSearchFieldInfo() As NSD_SEARCH_KEY_FIELDS_INFO, ByVal BlnVal_InsideSearchStyleCheck As Boolean) As Boolean

        ' The result is never set to True; errors are swallowed, so an exception can leave
        ' ClsRef_OneSearchFieldInfo partly filled.
        SetSerachData_SearchFieldsInfo = False

        Try
            Dim ClsSearchInfo As NSD_SEARCH_DATA_NAME_INFO = ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo)
            Dim IntFieldCnt As Integer = ClsSearchInfo.FieldNames.Length
            Dim StrInsideSearchStyleArray() As String = Nothing
            ' The inside-search style string is picked by the search info number and split on "+",
            ' giving one style code per field position.
            If ClsSearchInfo.SearchHelpDispInfo.InsideSearchStyle(IntVal_SearchInfoNo) IsNot Nothing Then
                StrInsideSearchStyleArray = ClsSearchInfo.SearchHelpDispInfo.InsideSearchStyle(IntVal_SearchInfoNo).Split("+")
            End If

            ' Passed to GetSearchString, where it decides whether minus signs are removed from a
            ' field's text.
            Dim IntDispDataStyleCtrl() As Integer = ClsSearchInfo.SearchHelpDispInfo.DispDataStyle.Clone()

            ' Two entries: 0 builds the start key, 1 the end key; each holds one item per search
            ' field.
            ReDim ClsRef_OneSearchFieldInfo(1)
            For i As Integer = 0 To ClsRef_OneSearchFieldInfo.Length - 1
                ClsRef_OneSearchFieldInfo(i) = New NSD_SEARCH_KEY_FIELDS_INFO
                ClsRef_OneSearchFieldInfo(i).Item = New NSD_SEARCH_KEY_FIELD_INFO(IntFieldCnt - 1) {}

                For j As Integer = 0 To IntFieldCnt - 1
                    ClsRef_OneSearchFieldInfo(i).Item(j) = New NSD_SEARCH_KEY_FIELD_INFO

                    With ClsRef_OneSearchFieldInfo(i).Item(j)

                        .FieldName = CStr(ClsSearchInfo.FieldNames(j).Clone())
                        ReDim .SearchData(0)
                        ' Every field's value begins with the use-kind prefix of its own key.
                        .SearchData(0) = StrVal_UseKind(i)
                        If i = 0 Then
                            ' Field j is paired with text box j; a hidden box adds nothing, so
                            ' that start value is just the prefix.
                            If Cls_CtrlInfo.Cls_TextBox(j).SetTextBox.Visible = True Then
                                If BlnVal_InsideSearchStyleCheck = True Then
                                    If StrInsideSearchStyleArray Is Nothing Then
                                        .SearchData(0) &= GetSearchString(j, IntDispDataStyleCtrl)
                                    Else
                                        If StrInsideSearchStyleArray.Length > j Then
                                            Select Case StrInsideSearchStyleArray(j)
                                                ' Style "0" appends the box's Tag, if one is set,
                                                ' instead of its text; "1", any other code, or a
                                                ' field beyond the style list use the typed text.
                                                Case "0"
                                                    '中から検索キーの最初から検索する 2017/10/02
                                                    If Not Cls_CtrlInfo.Cls_TextBox(j).SetTextBox.Tag Is Nothing Then
                                                        .SearchData(0) &= Cls_CtrlInfo.Cls_TextBox(j).SetTextBox.Tag
                                                    End If
                                                Case "1"
                                                    '中から検索する 2017/10/02
                                                    .SearchData(0) &= GetSearchString(j, IntDispDataStyleCtrl)
                                                Case Else
                                                    .SearchData(0) &= GetSearchString(j, IntDispDataStyleCtrl)
                                            End Select
                                        Else
                                            .SearchData(0) &= GetSearchString(j, IntDispDataStyleCtrl)
                                        End If
                                    End If
                                Else
                                    '中から検索する 2017/10/02
                                    .SearchData(0) &= GetSearchString(j, IntDispDataStyleCtrl)
                                End If
                            End If
                        Else
                            ' For the end key, comparison styles keep only the end prefix and any
                            ' other style sets the end value to the start prefix. Example: kind 2,
                            ' GET_EQUAL and text "AB" give start "02AB" and end "03".
                            Select Case IntVal_GetStyle(j)

                                Case NSD_SEARCH_GET_STYLE.GET_EQUAL, NSD_SEARCH_GET_STYLE.GET_GT, NSD_SEARCH_GET_STYLE.GET_GT_EQUAL, NSD_SEARCH_GET_STYLE.GET_LT, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL

                                Case Else
                                    '使用区分直前を検索対象とする
                                    .SearchData(0) = StrVal_UseKind(0)
                            End Select
                        End If

                    End With
                Next

            Next

        Catch ex As Exception
        End Try
    End Function

    ''コントロールより検索文字を取得する
    Private Function GetSearchString(ByVal IntVal_Index As Integer, ByVal IntVal_DispDataStyle() As Integer) As String
        ' Stays Nothing only if even the fallback read of the text fails.
        GetSearchString = Nothing
        Try
            '検索文字の取得
            GetSearchString = CStr(Cls_CtrlInfo.Cls_TextBox(IntVal_Index).SetTextBox.Text.Clone())

            '表示データ変換形態でマイナス記号を削除する指定ならマイナス記号を削除
            If IntVal_DispDataStyle Is Nothing = False AndAlso IntVal_DispDataStyle.Length - 1 >= IntVal_Index Then
                ' Only style 1 changes the text, so "12-34" becomes "1234"; a missing or too short
                ' style array leaves the text as typed.
                Select Case IntVal_DispDataStyle(IntVal_Index)
                    Case 0  '変換なし
                        '何もしない
                    Case 1  'マイナス記号削除

                        If String.IsNullOrEmpty(GetSearchString) = False Then
                            GetSearchString = GetSearchString.Replace("-", "")
                        End If

                End Select
            End If

        Catch ex As Exception
            ' On any error the raw text is returned without conversion.
            Try
                GetSearchString = CStr(Cls_CtrlInfo.Cls_TextBox(IntVal_Index).SetTextBox.Text.Clone())
            Catch ex2 As Exception
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Shows or hides the wait animation and forces an immediate repaint, since the UI thread stays
    ''' busy in the search and would not redraw on its own.
    ''' </summary>
    Private Sub SetWaiteAnime(ByVal BlnVal_OnOff As Boolean)
        Try
            WA_01.Enabled = BlnVal_OnOff
            WA_01.TimerEnabled = BlnVal_OnOff
            WA_01.Visible = BlnVal_OnOff
            WA_01.PaintEllipseStyle = WA_01.PaintEllipseStyle
            Me.Refresh()
            WA_01.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Pauses or resumes only the animation's timer and leaves it visible; used while the stop
    ''' question is on screen.
    ''' </summary>
    Private Sub SetWaiteAnimeStop(ByVal BlnVal_OnOff As Boolean)
        Try
            WA_01.TimerEnabled = BlnVal_OnOff
        Catch ex As Exception
        End Try
    End Sub

    ''検索データ存在チェックイベントハンドラー
    Private Sub SearchOneDataCheckEventHandler(ByRef sender As Object, ByRef ObjRef_SearchOneDataCheckInfo As NSD_SEARCH_ONE_DATA_CHECK_INFO)
        ' Raised by ClsPub_DataFile during the main search; DoEvents lets UI events queued during
        ' the search run, which is how the stop-check flag or the dialog result can change
        ' mid-search.
        Try
            ''取得しているデータ分だけ回る
            System.Windows.Forms.Application.DoEvents()
            ' Acts only on a pending stop request: once stopped, BlnCls_SearchStop blocks further
            ' prompts, and a "No" answer clears the request flag.
            If BlnCls_SearchStop = False AndAlso BlnCls_SearchStopCheck = True Then
                SetWaiteAnimeStop(False)
                Dim BlnMultiSelect_c As Boolean = False
                ' In single-select mode with the dialog result already OK, the search stops at
                ' once without asking.
                If BlnCls_MultiSelect = False AndAlso Cls_DialogResult = Windows.Forms.DialogResult.OK Then
                    BlnMultiSelect_c = True
                    ClsPub_DataFile.SearchStop = True
                    BlnCls_SearchStop = True
                    ' Stop is signalled three ways: on the data file, on this form's flag, and
                    ' through the ByRef info returned to the caller.
                    ObjRef_SearchOneDataCheckInfo.Bln_Stop = True
                End If

                If BlnMultiSelect_c = False Then
                    If NSDMsgBox("検索を中止します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = DialogResult.Yes Then
                        ClsPub_DataFile.SearchStop = True
                        BlnCls_SearchStop = True
                        ObjRef_SearchOneDataCheckInfo.Bln_Stop = True
                    Else
                        ' Answering No resumes the animation and clears the request, so the search
                        ' continues until a stop is requested again.
                        SetWaiteAnimeStop(True)
                        BlnCls_SearchStopCheck = False
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
