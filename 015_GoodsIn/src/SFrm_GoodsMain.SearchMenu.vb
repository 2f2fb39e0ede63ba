' Handles search and menu actions for the goods-in main form. These cover choosing a search key,
' finding a record from the search boxes or from a single value, finding the highest slip number
' on file, picking records from a help list dialog, opening linked edit forms, and changing
' display and input font sizes. The combo box stores the chosen search definition in
' Cls_SearchInfo and IntCls_SearchInfoNo, which GetSearchDataList and the help list read, so a key
' must be chosen before searching. Each lookup builds key structures, turns them into key objects
' with SetDataClassSearchKeyData, wraps them with GetArgumentInfo and queries with
' GetInputSearchKeyData; GetSearchDataList and GetSearchOneDataNo keep a hit in Cls_SearchKey.
' Most methods swallow exceptions with an empty Catch, while GetLastNo rethrows.
Option Explicit On

Imports NSDClass
Imports NSDDataFile
Imports NSDLibrary
Imports NSDSystemTable
Imports NSDMsgBox

Partial Public Class SFrm_GoodsMain
    Inherits Form

    ''' <summary>
    ''' 検索項目名コンボボックスキー操作
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cmb_SearchKeyName_KeyDown(sender As Object, e As KeyEventArgs) Handles Cmb_SearchKeyName.KeyDown
        Try
            Dim PType As ComboBox = DirectCast(sender, ComboBox)
            ' The help-list key set in the system key info opens the dropdown. Enter moves focus
            ' to the first search text box, in array order, that is both visible and enabled, and
            ' does nothing if no box qualifies.
            Select Case e.KeyCode
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    PType.DroppedDown = True
                Case Keys.Enter
                    For CtrlCnt As Integer = 0 To Cls_SearchTextBox.Length - 1 Step 1
                        Dim PCtrl As TextBox = Cls_SearchTextBox(CtrlCnt).SetTextBox
                        If (PCtrl.Visible = True AndAlso PCtrl.Enabled = True) = True Then
                            '検索画面遷移
                            PCtrl.Focus()
                            Exit For
                        End If
                        PCtrl = Nothing
                    Next
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' 検索項目名コンボボックス選択変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cmb_SearchKeyName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cmb_SearchKeyName.SelectedIndexChanged
        Try
            ' Cls_SearchInfo is cleared before the cast, so a Nothing or wrong-typed SelectedItem
            ' throws, the error is swallowed and the field stays Nothing instead of keeping the
            ' previous key's info. IntCls_SearchInfoNo keeps its old value in that case.
            Cls_SearchInfo = Nothing
            Dim PType As NSDSearchDataInfo.NSD_HelpSelsectDispInfo = DirectCast(Cmb_SearchKeyName.SelectedItem, NSDSearchDataInfo.NSD_HelpSelsectDispInfo)
            Cls_SearchInfo = PType.Cls_SearchDataNameInfo
            ' IntCls_SearchInfoNo is the index into Cls_FileInfo.SearchInfo used by
            ' GetSearchDataList and the help list dialog, so it has to change together with
            ' Cls_SearchInfo.
            IntCls_SearchInfoNo = PType.Int_Index

            'クリア処理
            ClearData(False)

            '前フォーカスコントロールセット
            SetBeforeSearchText()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 前フォーカスコントロールセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetBeforeSearchText()
        Try
            ' Each link of the chain is checked because Cls_OneTableInfo may be unset or hold
            ' Nothing at IntPrv_MainCtrlInfoNo; in that case the back-focus target is left
            ' untouched.
            If (Cls_MainCtrlInfo Is Nothing = False) AndAlso (Cls_MainCtrlInfo.Cls_OneTableInfo Is Nothing = False) AndAlso (Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo) Is Nothing = False) Then
                ' Reset first so that when no search box is visible and enabled the target ends up
                ' Nothing rather than a box chosen for an earlier key.
                Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Nothing
                ' Walks from the end so the target is the last visible, enabled search box; with
                ' boxes 0 and 1 shown and box 2 hidden, box 1 is chosen.
                For CtrlCnt As Integer = Cls_SearchTextBox.Length - 1 To 0 Step -1
                    Dim PTextBox As NSDTextBox = Cls_SearchTextBox(CtrlCnt)
                    Dim PCtrl As Control = CType(PTextBox.SetTextBox, Control)
                    If (PCtrl.Visible = True AndAlso PCtrl.Enabled = True) = True Then
                        Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo).Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = PCtrl
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' 検索データ読込
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSearchDataList() As Long
        ' Receives the record number of the match. It stays 0 when no search text was entered,
        ' when nothing is found, or when any step throws, since both Catch blocks below swallow
        ' the error.
        Dim Int64_RtnJanCode As Long = 0
        Try

            '検索項目の配列定義
            Dim Int32_FieldsCount As Integer = 0
            Try
                '検索項目数読込
                Int32_FieldsCount = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames.Length

                ' One comparison style per key field, each set to GET_GT_EQUAL, so every field of
                ' the start key is compared greater-or-equal.
                Dim NSD_SEARCH_GET_STYLE(Int32_FieldsCount - 1) As NSD_SEARCH_GET_STYLE
                For LoopCnt As Integer = 0 To NSD_SEARCH_GET_STYLE.Length - 1 Step 1
                    NSD_SEARCH_GET_STYLE(LoopCnt) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                Next

                '自動採番項目データセット
                SetAutoNoCount(Cls_FileInfo, IntCls_MainTableNo, IntCls_SearchInfoNo, Nothing, Cls_SearchTextBox)

                'コントロールデータチェック
                Dim Bln_SearchValidData As Boolean = False
                Dim strText As String
                ' Assumes Cls_SearchTextBox has at least as many entries as the search key has
                ' fields; a shorter array throws here and the method returns 0. The search goes
                ' ahead only if some visible box holds non-blank text.
                For FieldsCnt As Integer = 0 To Int32_FieldsCount - 1 Step 1
                    'コントロールの存在チェック
                    If (Cls_SearchTextBox(FieldsCnt).SetTextBox.Visible = True) = False Then Continue For
                    strText = Cls_SearchTextBox(FieldsCnt).SetTextBox.Text
                    ' Checking the trimmed text as well means a box holding only spaces does not
                    ' count as search input.
                    If (String.IsNullOrEmpty(strText) = True OrElse String.IsNullOrEmpty(strText.Trim) = True) = True Then Continue For
                    Bln_SearchValidData = True
                    Exit For
                Next

                If Bln_SearchValidData = True Then

                    ' Fixed two-digit prefixes for the start key and the second key; PadLeft(2,
                    ' "0"c) leaves these values unchanged and would only add a zero to a single
                    ' digit.
                    Dim Str_Key_Data(1) As String
                    Str_Key_Data(0) = Convert.ToString(10).PadLeft(2, "0"c)
                    Str_Key_Data(1) = Convert.ToString(11).PadLeft(2, "0"c)

                    'キー情報初期化
                    Dim KeyInfo(1) As NSD_SEARCH_KEY_FIELDS_INFO
                    ' KeyInfo(0) becomes the start key and KeyInfo(1) the second key for
                    ' GetArgumentInfo; each gets one entry per field of the chosen search
                    ' definition, named from FieldNames.
                    For LoopCnt As Integer = 0 To KeyInfo.Length - 1 Step 1

                        KeyInfo(LoopCnt) = New NSD_SEARCH_KEY_FIELDS_INFO
                        KeyInfo(LoopCnt).Item = New NSD_SEARCH_KEY_FIELD_INFO(Int32_FieldsCount - 1) {}
                        For FieldsCnt As Integer = 0 To Int32_FieldsCount - 1 Step 1
                            KeyInfo(LoopCnt).Item(FieldsCnt) = New NSD_SEARCH_KEY_FIELD_INFO
                            With KeyInfo(LoopCnt).Item(FieldsCnt)
                                .FieldName = CStr(Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames(FieldsCnt).Clone)
                                'キー情報内容セット
                                .SearchData = New Object(0) {}
                                .SearchData(0) = Str_Key_Data(LoopCnt)

                                ' Only the start key receives the typed text: a field becomes "10"
                                ' followed by its box text, so "ABC" gives "10ABC", and a hidden
                                ' box leaves just "10". The second key's fields keep the bare "11"
                                ' prefix.
                                If LoopCnt = 0 Then
                                    If Cls_SearchTextBox(FieldsCnt).SetTextBox.Visible = True Then
                                        'SearchKeyの中身を格納
                                        .SearchData(0) &= Cls_SearchTextBox(FieldsCnt).SetTextBox.Text.Clone
                                    End If
                                Else

                                    Select Case NSD_SEARCH_GET_STYLE(FieldsCnt)
                                        Case NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT
                                        Case NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                                        Case NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
                                        Case NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT
                                        Case NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                                        Case Else
                                            .SearchData(0) = Str_Key_Data(0)
                                    End Select
                                End If
                            End With
                        Next
                    Next
                    'キー項目データセット
                    Dim Key_Data(1) As Object
                    ' Both key structures are converted into the key objects the data file layer
                    ' works with before GetArgumentInfo is called, since it takes the pair.
                    Key_Data(0) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, KeyInfo(0))
                    Key_Data(1) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, KeyInfo(1))

                    '検索設定
                    Dim SearchInfo As New NSD_SEARCH_ARGUMENT_INFO
                    ' The search runs on definition IntCls_SearchInfoNo with Cls_SearchInfo, so it
                    ' always follows the current combo box choice.
                    SearchInfo = ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, IntCls_SearchInfoNo, 0, Key_Data(0), Cls_SearchInfo, Key_Data(1), -1)

                    '読込件数
                    Dim SearchCount As Integer = 1

                    '読込レコードNo
                    Dim Int64_SearchRecodeNo() As NSD_DATA_SearchKeyInfo = Nothing

                    ' SearchCount of 1 asks for a single record, and only element 0 of the
                    ' returned array is used.
                    Dim Bln_RtnDateExist As Boolean = ClsPub_DataFile.GetInputSearchKeyData(SearchInfo, NSD_SEARCH_GET_STYLE, Cls_SearchInfo, IntCls_SearchInfoNo, Int64_SearchRecodeNo, SearchCount, NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False)
                    If Bln_RtnDateExist = True AndAlso Int64_SearchRecodeNo Is Nothing = False Then

                        ' The hit is kept in Cls_SearchKey for the rest of the form, and its
                        ' record number becomes the return value.
                        Cls_SearchKey = Nothing
                        Cls_SearchKey = Int64_SearchRecodeNo(0)

                        Int64_RtnJanCode = Cls_SearchKey.Int64_RecodeNo
                    Else
                        ' Shown only when search text was entered but no record came back; with no
                        ' text the method returns 0 silently.
                        NSDMsgBox("検索データが見つかりません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)       '検索データが見つかりません。
                    End If
                End If

            Catch ex As Exception
            End Try
        Catch ex As Exception
        Finally
        End Try
        Return Int64_RtnJanCode
    End Function

    ''' <summary>
    ''' JANCodeから検索読み込み
    ''' </summary>
    ''' <param name="StrVal_Data">読込データ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSearchOneDataNo(ByVal StrVal_Data As String) As Boolean
        ' Returns True as soon as one use kind finds a record, and False when none does or an
        ' error is swallowed.
        Dim Bln_RtnDateExist As Boolean = False     '読込結果(True:成功 / False:失敗)
        Try
            Dim Int32_FieldsCount As Integer = 0

            '検索項目の配列定義
            Dim Int32_SerchCnt As Integer = 0
            ' Always uses search definition 0, whatever key is chosen in the combo box, and
            ' compares every field with GET_EQUAL.
            Dim NSD_SerchInfo As NSD_SEARCH_DATA_NAME_INFO = Cls_FileInfo.SearchInfo(Int32_SerchCnt)

            '検索項目数読込
            Int32_FieldsCount = Cls_FileInfo.SearchInfo(Int32_SerchCnt).FieldNames.Length

            Dim NSD_SEARCH_GET_STYLE(Int32_FieldsCount - 1) As NSD_SEARCH_GET_STYLE
            For LoopCnt As Integer = 0 To NSD_SEARCH_GET_STYLE.Length - 1 Step 1
                NSD_SEARCH_GET_STYLE(LoopCnt) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
            Next

            ' Tries USE_OK, then USE_STOP, then USE_DELETE and stops at the first hit, so a record
            ' in use is preferred over a stopped or deleted one with the same value.
            For DataUseCnt As Integer = 0 To 2 '0=使用中 1=使用停止 2=削除
                Dim DataUse As NSD_DATA_USE_KIND
                '一項目毎キーセット時のデータ用意
                Select Case DataUseCnt
                    Case 0 : DataUse = NSD_DATA_USE_KIND.USE_OK
                    Case 1 : DataUse = NSD_DATA_USE_KIND.USE_STOP
                    Case 2 : DataUse = NSD_DATA_USE_KIND.USE_DELETE
                End Select
                ' The use kind's integer, padded to two digits, prefixes the value: a kind of 2
                ' with StrVal_Data "12345" gives "0212345". The same string goes into every key
                ' field.
                Dim StrUseCd As String = Convert.ToString(CInt(DataUse)).PadLeft(2, "0"c)

                'キー情報初期化
                Dim KeyInfo As New NSD_SEARCH_KEY_FIELDS_INFO
                KeyInfo.Item = New NSD_SEARCH_KEY_FIELD_INFO(Int32_FieldsCount - 1) {}
                For FieldsCnt As Integer = 0 To Int32_FieldsCount - 1 Step 1
                    KeyInfo.Item(FieldsCnt) = New NSD_SEARCH_KEY_FIELD_INFO
                    With KeyInfo.Item(FieldsCnt)
                        'キー項目名
                        .FieldName = CStr(Cls_FileInfo.SearchInfo(Int32_SerchCnt).FieldNames(FieldsCnt).Clone)

                        'キー項目内容
                        .SearchData = New Object(0) {}
                        .SearchData(0) = StrUseCd & StrVal_Data
                    End With
                Next

                'キー項目データセット
                Dim Key_Data As Object = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, KeyInfo)

                '検索設定
                Dim SearchInfo As New NSD_SEARCH_ARGUMENT_INFO
                ' Nothing is passed as the second key, so only the single start key is used with
                ' exact matching.
                SearchInfo = ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, Int32_SerchCnt, 0, Key_Data, NSD_SerchInfo, Nothing, -1)

                '読込件数
                Dim SearchCount As Integer = 1

                '読込レコードNo
                Dim Int64_SearchRecodeNo() As NSD_DATA_SearchKeyInfo = Nothing

                Dim Bln_Result As Boolean = ClsPub_DataFile.GetInputSearchKeyData(SearchInfo, NSD_SEARCH_GET_STYLE, NSD_SerchInfo, Int32_SerchCnt, Int64_SearchRecodeNo, SearchCount, NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False)
                ' On a hit Cls_SearchKey is replaced and True is returned at once; if no kind
                ' matches, Cls_SearchKey keeps its previous value.
                If Bln_Result = True AndAlso Int64_SearchRecodeNo Is Nothing = False Then
                    Cls_SearchKey = Nothing
                    Cls_SearchKey = Int64_SearchRecodeNo(0)

                    Bln_RtnDateExist = True
                    Return Bln_RtnDateExist
                End If
            Next
        Catch ex As Exception
        End Try
        Return Bln_RtnDateExist
    End Function

    ''' <summary>
    ''' 一番最後に登録した伝票No取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetLastNo() As Decimal
        ' Running maximum over the three use kinds, starting at 0 so a kind with no record or a
        ' failed read adds nothing.
        Dim Flt_SiteDenNo As Decimal = 0

        Try
            Dim Int32_FieldsCount As Integer = 0

            '検索項目の配列定義
            Dim Int32_SerchCnt As Integer = 0

            Try
                ' Uses search definition 0 like GetSearchOneDataNo, but compares every field with
                ' GET_LT.
                Dim NSD_SerchInfo As NSD_SEARCH_DATA_NAME_INFO = Cls_FileInfo.SearchInfo(Int32_SerchCnt)

                '検索項目数読込
                Int32_FieldsCount = Cls_FileInfo.SearchInfo(Int32_SerchCnt).FieldNames.Length

                Dim NSD_SEARCH_GET_STYLE(Int32_FieldsCount - 1) As NSD_SEARCH_GET_STYLE
                For LoopCnt As Integer = 0 To NSD_SEARCH_GET_STYLE.Length - 1 Step 1
                    NSD_SEARCH_GET_STYLE(LoopCnt) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT
                Next

                For DataUseCnt As Integer = 0 To 2 '0=使用中 1=使用停止 2=削除
                    Dim DataUse As NSD_DATA_USE_KIND
                    '一項目毎キーセット時のデータ用意
                    Select Case DataUseCnt
                        Case 0 : DataUse = NSD_DATA_USE_KIND.USE_OK
                        Case 1 : DataUse = NSD_DATA_USE_KIND.USE_STOP
                        Case 2 : DataUse = NSD_DATA_USE_KIND.USE_DELETE
                    End Select
                    Dim Str_Key_Data(1) As String
                    ' The start key's prefix is one above the use kind and the second key's prefix
                    ' is the kind itself: a kind of 0 gives "01" and "00". With less-than
                    ' comparison and SearchCount 1, this asks for one record under the start key,
                    ' with the second key as the other bound.
                    Str_Key_Data(0) = Convert.ToString(CInt(DataUse) + 1).PadLeft(2, "0"c)
                    Str_Key_Data(1) = Convert.ToString(CInt(DataUse)).PadLeft(2, "0"c)

                    'キー情報初期化
                    Dim KeyInfo(1) As NSD_SEARCH_KEY_FIELDS_INFO
                    For LoopCnt As Integer = 0 To KeyInfo.Length - 1 Step 1

                        KeyInfo(LoopCnt) = New NSD_SEARCH_KEY_FIELDS_INFO
                        KeyInfo(LoopCnt).Item = New NSD_SEARCH_KEY_FIELD_INFO(Int32_FieldsCount - 1) {}
                        For FieldsCnt As Integer = 0 To Int32_FieldsCount - 1 Step 1
                            KeyInfo(LoopCnt).Item(FieldsCnt) = New NSD_SEARCH_KEY_FIELD_INFO
                            With KeyInfo(LoopCnt).Item(FieldsCnt)
                                'キー項目名
                                .FieldName = CStr(Cls_FileInfo.SearchInfo(Int32_SerchCnt).FieldNames(FieldsCnt).Clone)

                                'キー項目内容
                                .SearchData = New Object(0) {}
                                .SearchData(0) = Str_Key_Data(LoopCnt)
                            End With
                        Next
                    Next
                    'キー項目データセット
                    Dim Key_Data(1) As Object
                    Key_Data(0) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, KeyInfo(0))
                    Key_Data(1) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, KeyInfo(1))

                    '検索設定
                    Dim SearchInfo As New NSD_SEARCH_ARGUMENT_INFO
                    SearchInfo = ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, Int32_SerchCnt, 0, Key_Data(0), NSD_SerchInfo, Key_Data(1), -1)

                    '読込件数
                    Dim SearchCount As Integer = 1

                    '読込レコードNo
                    Dim Int64_SearchRecodeNo() As NSD_DATA_SearchKeyInfo = Nothing

                    If ClsPub_DataFile.GetInputSearchKeyData(SearchInfo, NSD_SEARCH_GET_STYLE, NSD_SerchInfo, Int32_SerchCnt, Int64_SearchRecodeNo, SearchCount, NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False) = True Then
                        If Int64_SearchRecodeNo Is Nothing = False Then
                            Dim PData As Object = Nothing
                            Dim Int64_ChangeCount() As Long = Nothing
                            '該当データ読込
                            If ClsPub_DataFile.Read_DataFile(PData, Int32Cls_ChangeCount(0), Cls_FileInfo.FileNo, Int64_SearchRecodeNo(0).Int64_RecodeNo, Int64_ChangeCount) = True Then
                                Dim strRtn() As Object = Nothing
                                ClsPub_DataFile.GetSearchKeyDataValue(PData, Cls_FileInfo.SearchInfo(Int32_SerchCnt).FieldNames, strRtn)

                                '取得値を返却用変数にセット
                                Dim strVal As String = CStr(strRtn(0))

                                ''伝票No(マスタ)のカウントが有効なら
                                If ClsPub_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(IntCls_MainTableNo) = True Then
                                    'マスターカウントより長かったら
                                    If strVal.Length > ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainTableNo) Then
                                        'インサート
                                        strVal = strVal.Insert(ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainTableNo), ".")
                                    End If
                                End If


                                ' Only a larger value replaces the running maximum, so the result
                                ' is the highest of the three use kinds, or 0 if none returned a
                                ' record. A value that fails to convert throws, which ends the
                                ' loop and passes the exception to the caller.
                                If Flt_SiteDenNo < Convert.ToDecimal(strVal) Then
                                    Flt_SiteDenNo = Convert.ToDecimal(strVal)
                                End If
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Unlike the other lookups, this method rethrows, so a failed read or search
                ' reaches the caller instead of producing 0.
                Throw
            End Try
        Catch ex As Exception
            Throw
        End Try

        Return Flt_SiteDenNo
    End Function

    ''' <summary>
    ''' ヘルプリストからの呼び出し時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Btn_HelpList_Click(sender As Object, e As EventArgs) Handles Btn_HelpList.Click
        Try
            Btn_HelpList_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' ヘルプリストからの呼び出し時
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Btn_HelpList_Click_Sub()
        Try
            ' Using disposes the dialog once it closes. The search definition number and the
            ' use-kind flag passed in decide what it lists.
            Using HelpList As New SFrm_HelpList
                With HelpList
                    .Title = StrCls_MyTableListName & "一覧"
                    .FileInfo = Cls_FileInfo
                    .SearchInfoNo = IntCls_SearchInfoNo
                    .UseKind = True
                    .FontSizeRate = SngCls_FontRate

                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' Clone makes a shallow copy of the array, so Cls_SearchKeyList does not
                        ' share the dialog's array after it is disposed.
                        Cls_SearchKeyList = DirectCast(.SearchKeyList.Clone, NSD_DATA_SearchKeyInfo())

                        With NUD_DispData
                            '検索データの合計数をセット
                            SetLbl_MaxDataCount(Cls_SearchKeyList.Length)

                            '表示ページ固定(更新する前に比較して更新されない場合帰ってこないため)
                            If .Value = 1 Then
                                Disp_SearchData(NSD_PG_SearchDataNoStyle.Data_First, 0)
                            Else
                                .Value = 1
                            End If

                            ' With exactly one key picked, focus moves to the first text box of
                            ' the current table, after checking that the table info and its text
                            ' box exist.
                            If Cls_SearchKeyList.Length = 1 Then
                                If Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo) Is Nothing = False _
                                AndAlso Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo).Cls_TextBox(0).SetTextBox Is Nothing = False Then
                                    Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo).Cls_TextBox(0).SetTextBox.Focus()
                                End If
                            End If
                        End With
                    End If
                End With
            End Using
        Catch ex As Exception
        End Try
    End Sub

    '前処理編集フォームに連動できるように(編集中フォームはあらかじめshowされてないと使えない)
    ''' <summary>
    ''' フォームの起動ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FromShow_Button_Click(sender As Object, e As EventArgs)
        Try
            ' The button's Tag must hold a NSD_PG_WriteButtonInfo. A Tag of any other type throws
            ' in the CType below and the click does nothing.
            Dim Btn_Event As Button = DirectCast(sender, Button)
            If Btn_Event.Tag Is Nothing = False Then
                'まずtagを取得
                Dim TableNumber As NSD_PG_CtrlInfo.NSD_PG_WriteButtonInfo = CType(Btn_Event.Tag, NSD_PG_CtrlInfo.NSD_PG_WriteButtonInfo)
                'tagから必要なテーブル番号を所得
                Dim TableNo As TableNo = TableNumber.Int_TableNo
                '対象外のテーブルは処理しない
                Select Case TableNo
                    ' Clicks for these five tables are ignored.
                    Case TableNo.Tbl_ServerKanri, TableNo.Tbl_ClientKanri, TableNo.Tbl_OtodokeInfo, TableNo.Tbl_UriageDenpyou, TableNo.Tbl_KaguEigyousyo
                    Case Else
                        ' 存在している
                        If Cls_OtherForm(TableNo) Is Nothing = False AndAlso Cls_OtherForm(TableNo).Cls_Form Is Nothing = False Then
                            Dim OtherForm As SFrm_WriteMain = CType(Cls_OtherForm(TableNo).Cls_Form, SFrm_WriteMain)
                            OtherForm.CallDenpyouIn = True
                            OtherForm.StartTableNo = Cls_OtherForm(TableNo).Int_Form_TableNo
                            OtherForm.ShowDialog(Me)
                            CType(DirectCast(sender, Button).Tag, NSD_PG_CtrlInfo.NSD_PG_WriteButtonInfo).Cls_TextBox.SetTextBox.Focus()
                            ' Clears only the local reference; the form stays in Cls_OtherForm and
                            ' is reused on the next click.
                            OtherForm = Nothing
                        End If
                End Select
            End If
            Btn_Event = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' メニュー書込
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_Write_Click(sender As Object, e As EventArgs) Handles TSMI_Write.Click
        Try
            'データベース書込
            WriteData()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' メニュー新規
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_New_Click(sender As Object, e As EventArgs) Handles TSMI_New.Click
        ' New uses ClearData(True), whereas a search key change uses ClearData(False).
        Try
            'クリア処理
            ClearData(True)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' メニュー終了
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_End_Click(sender As Object, e As EventArgs) Handles TSMI_End.Click
        Try
            ' Any exception raised while ending is swallowed, so the form stays open if PgEnd
            ' fails.
            PgEnd()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' メニュー表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_Visible_Click(sender As Object, e As EventArgs) Handles TSMI_Visible.Click
        Try
            'クライアント設定チェックセット
            SetChecked_TSMI_Visible_Info()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' 表示設定メニュー設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetChecked_TSMI_Visible_Info()
        Try
            ' Each flag array is indexed by an enum's integer value, so only the entry equal to
            ' the current setting is True. This holds while display sizes fall in 0 to 2 and text
            ' sizes in 0 to 5; a value outside that range throws and leaves the later menu items
            ' unchanged.
            Dim Bln_ChkDispSize() As Boolean
            Dim DispSize As NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize
            ReDim Bln_ChkDispSize(2)
            For LoopCnt As Integer = 0 To Bln_ChkDispSize.Length - 1
                Bln_ChkDispSize(LoopCnt) = DirectCast(DispSize, Int32) = LoopCnt
            Next
            TSMI_Size_Normal.Checked = Bln_ChkDispSize(NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_NORMAL)
            TSMI_Size_Middle.Checked = Bln_ChkDispSize(NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_MIDDLE)
            TSMI_Size_Large.Checked = Bln_ChkDispSize(NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_LARGE)

            Dim InputTextSize As NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
            ReDim Bln_ChkDispSize(5)
            For LoopCnt As Integer = 0 To Bln_ChkDispSize.Length - 1
                Bln_ChkDispSize(LoopCnt) = DirectCast(InputTextSize, Int32) = LoopCnt
            Next
            TSMI_InputTxtSize_01.Text = "標準"
            ' The first text-size item is labelled 標準, and each of the others shows the point size
            ' GetTextFontSize gives for the current display size, so these labels follow the
            ' display size setting.
            TSMI_InputTxtSize_02.Text = GetTextFontSize(DispSize, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01).ToString() & "Point"
            TSMI_InputTxtSize_03.Text = GetTextFontSize(DispSize, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02).ToString() & "Point"
            TSMI_InputTxtSize_04.Text = GetTextFontSize(DispSize, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03).ToString() & "Point"
            TSMI_InputTxtSize_05.Text = GetTextFontSize(DispSize, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04).ToString() & "Point"
            TSMI_InputTxtSize_06.Text = GetTextFontSize(DispSize, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05).ToString() & "Point"
            TSMI_InputTxtSize_01.Checked = Bln_ChkDispSize(NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_00)
            TSMI_InputTxtSize_02.Checked = Bln_ChkDispSize(NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01)
            TSMI_InputTxtSize_03.Checked = Bln_ChkDispSize(NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02)
            TSMI_InputTxtSize_04.Checked = Bln_ChkDispSize(NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03)
            TSMI_InputTxtSize_05.Checked = Bln_ChkDispSize(NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04)
            TSMI_InputTxtSize_06.Checked = Bln_ChkDispSize(NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' メニュー表示フォントサイズ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_InputTxtSize_Click(sender As Object, e As EventArgs) Handles TSMI_InputTxtSize_01.Click, TSMI_InputTxtSize_02.Click, TSMI_InputTxtSize_03.Click, TSMI_InputTxtSize_04.Click, TSMI_InputTxtSize_05.Click, TSMI_InputTxtSize_06.Click
        Try
            '現在のiniファイルを読み込む
            ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)
            'クリック時にその値を変数に保存している
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize = CType(CInt(DirectCast(sender, ToolStripMenuItem).Tag), NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE)
            'iniファイルに書き込む
            WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)
            'サイズ変更
            ChangeDispFontSize()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 表示されているコントロールのフォントサイズ変更
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeDispFontSize()
        Try
            ' GetTextFontSize is called with -1 for both arguments, and the one size it returns is
            ' applied to every box below.
            Dim FontSize As Single = GetTextFontSize(CType(-1, NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE), CType(-1, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE))

            '表示されているコントロールのフォントサイズ変更
            If Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo) Is Nothing = False Then
                ' Main-table entries and their TextBox are checked for Nothing; InputTextSize is
                ' still updated when an entry has no TextBox.
                For CtrlCnt As Integer = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo).Cls_TextBox.Length - 1 Step 1
                    If Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo).Cls_TextBox(CtrlCnt) Is Nothing = False Then
                        With Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo).Cls_TextBox(CtrlCnt)
                            If .SetTextBox Is Nothing = False Then
                                .SetInputFont = New Font(.SetTextBox.Font.FontFamily, FontSize)
                            End If
                            .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                        End With
                    End If
                Next
            End If

            Dim Ctrl As NSDTextBox
            ' Search boxes are not checked for Nothing. An empty entry throws, the rest of the
            ' loop is skipped and the error is swallowed.
            For CtrlCnt As Integer = 0 To Cls_SearchTextBox.Length - 1 Step 1
                Ctrl = Cls_SearchTextBox(CtrlCnt)
                Ctrl.SetInputFont = New Font(Ctrl.SetTextBox.Font.FontFamily, FontSize)
                Ctrl.InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                Ctrl = Nothing
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
