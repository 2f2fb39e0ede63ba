' Handles the search part of this dialog: choosing a search definition in the key combo, moving
' focus from the combo into the search text boxes, and looking up records through ClsPub_DataFile
' by typed key, by one value across use kinds, or for the largest existing number. Each lookup
' builds per-field key sets from Cls_FileInfo.SearchInfo, converts them with
' SetDataClassSearchKeyData, wraps them with GetArgumentInfo and runs GetInputSearchKeyData,
' keeping the first hit in the form's Cls_SearchKey. Cls_SearchInfo and IntCls_SearchInfoNo are
' set when the combo selection changes, and GetSearchDataList depends on them. Other handlers open
' the help list and the related master forms, refresh the record count label, keep the write
' button and write key in step, rescale input fonts, and create or dispose the group dialog whose
' result event fills the group text box.
Option Explicit On

Imports SyneLin
Imports System.Windows.Forms
Imports System.IO
Imports System.Drawing.Printing

Partial Public Class Dialog_TankaWrite
    Inherits System.Windows.Forms.Form

    'マスタテーブルリスト名
    '処理対象ファイル情報
    'メインテーブル・コントロール情報
    'ファンクションキー情報
    '検索エリアコントロール情報
    '検索エリアデータリスト
    '検索データ定義情報
    '検索データ定義番号
    '表示データ・・・
    'フォントサイズ比率
    '他フォーム情報
    'グループリストフォーム
    'テーブル番号
    '変更管理カウント（複数レコード列管理）
    '処理対象

    Private Sub Cmb_SearchKeyName_LostFocus(sender As Object, e As EventArgs) Handles Cmb_SearchKeyName.LostFocus

        ' Puts the search group box border back to white when the key combo loses focus; Refresh
        ' redraws the box at once instead of waiting for the next paint.
        Try
            GB_Search.BorderColor = Color.White
            GB_Search.Refresh()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Cmb_SearchKeyName_KeyDown(sender As Object, e As KeyEventArgs) Handles Cmb_SearchKeyName.KeyDown

        Try

            ' The help-list key comes from system settings, not a fixed Keys value; if it were
            ' ever set to Enter, the first Case would win.
            Select Case e.KeyCode
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    '一覧表示

                    CType(sender, ComboBox).DroppedDown = True

                Case Keys.Enter
                    'Enter押下
                    Dim L_cont As TextBox
                    ' Enter moves focus to the first search text box, in array order, that is both
                    ' visible and enabled; if none qualifies, focus stays on the combo.
                    For L_intCount As Integer = 0 To Cls_SearchTextBox.Length - 1

                        'コントロール設定
                        L_cont = Cls_SearchTextBox(L_intCount).SetTextBox
                        If L_cont.Visible AndAlso L_cont.Enabled Then
                            L_cont.Focus()
                            Exit For
                        End If
                        L_cont = Nothing

                    Next L_intCount

            End Select
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Cmb_SearchKeyName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cmb_SearchKeyName.SelectedIndexChanged

        Try

            Cls_SearchInfo = Nothing   '検索データ定義
            ' If SelectedItem is Nothing, reading its members throws and the empty Catch ends the
            ' handler, so Cls_SearchInfo stays Nothing from the line above and no clearing runs.
            Dim Cls_ComboItem As NSDSearchDataInfo.NSD_HelpSelsectDispInfo = CType(Cmb_SearchKeyName.SelectedItem, NSDSearchDataInfo.NSD_HelpSelsectDispInfo)

            'データ定義(検索キー)情報設定
            Cls_SearchInfo = Cls_ComboItem.Cls_SearchDataNameInfo   '検索データ定義
            'データ定義(キー名)番号設定
            IntCls_SearchInfoNo = Cls_ComboItem.Int_Index           '検索データ定義番号

            'データをクリアする
            ClearData(False)
            '検索データの設定前のコントロール情報設定
            SetBeforeSearchText()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Stores in Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl the last search text box that is visible and
    ''' enabled, scanning from the end; for boxes 0 to 2 with box 2 hidden, box 1 is stored.
    ''' </summary>
    Private Sub SetBeforeSearchText()

        Try

            If Cls_MainTableCtrlInfo Is Nothing OrElse Cls_MainTableCtrlInfo.Cls_CtrlMoveInfo Is Nothing Then Exit Sub

            ' Cleared before the scan so that, when no search box is usable or the array is
            ' Nothing, no box chosen for an earlier definition remains.
            Cls_MainTableCtrlInfo.Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Nothing
            If Cls_SearchTextBox Is Nothing Then Exit Sub

            For intCnt As Integer = Cls_SearchTextBox.Length - 1 To 0 Step -1

                If Cls_SearchTextBox(intCnt).SetTextBox.Visible AndAlso Cls_SearchTextBox(intCnt).SetTextBox.Enabled Then
                    Cls_MainTableCtrlInfo.Cls_CtrlMoveInfo.Cls_FirstBeforeCtrl = Cls_SearchTextBox(intCnt).SetTextBox
                    Exit For
                End If

            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns the record number of the first record found from the typed search keys, using the
    ''' definition chosen in the combo; returns 0 when no visible box has text, when nothing is
    ''' found (after a message), or when any step throws.
    ''' </summary>
    Private Function GetSearchDataList() As Long

        GetSearchDataList = 0

        Try

            'データが存在した時の最初のデータ一覧を表示する！！

            Dim BlnOK As Boolean = True 'True:OK False:NG
            Dim IntCnt As Integer = 0
            Try
                ' IntCnt is the field count of the chosen definition; the loops below index
                ' Cls_SearchTextBox by it, so that array must hold at least IntCnt boxes, or the
                ' exception ends the search with 0.
                IntCnt = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames.Length
                '取得スタイル取得(デフォルト Open 閉じOpen)
                Dim StyleCount As Integer
                Dim Arry_GetStyle() As NSDDataFile.NSD_SEARCH_GET_STYLE
                ReDim Arry_GetStyle(IntCnt - 1)
                ' Every field gets the same style, GET_GT_EQUAL; this array also decides which
                ' Case runs for key set 1 below.
                For StyleCount = 0 To Arry_GetStyle.Length - 1
                    Arry_GetStyle(StyleCount) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                Next

                Dim StrSearchNo As String
                '自動採番を設定
                SetAutoNoCount(Cls_FileInfo, IntCls_MainTableNo, IntCls_SearchInfoNo, Nothing, Cls_SearchTextBox)

                Dim VolSearchData As Boolean = False '検索データが一つでもある場合

                ' Only visible boxes count, and text made only of spaces counts as empty; one
                ' non-blank box is enough to run the search.
                For StyleCount = 0 To IntCnt - 1
                    If Cls_SearchTextBox(StyleCount).SetTextBox.Visible = True Then
                        StrSearchNo = Cls_SearchTextBox(StyleCount).SetTextBox.Text
                        If String.IsNullOrEmpty(StrSearchNo) = False AndAlso String.IsNullOrEmpty(StrSearchNo.Trim) = False Then   'あり
                            VolSearchData = True
                            Exit For
                        End If
                    End If
                Next

                If VolSearchData = True Then

                    ' Two key sets are built: set 0 gives each field the prefix "10" followed by
                    ' the text of its box, and set 1 holds only the prefix "11"; PadLeft(2) leaves
                    ' these two-digit values unchanged.
                    Dim InputKind(1) As String
                    InputKind(0) = Convert.ToString(10).PadLeft(2, "0")
                    InputKind(1) = Convert.ToString(11).PadLeft(2, "0")

                    Dim Cls_KeyFields(1) As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
                    For GCnt As Integer = 0 To Cls_KeyFields.Length - 1
                        Cls_KeyFields(GCnt) = New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO

                        ReDim Cls_KeyFields(GCnt).Item(IntCnt - 1)

                        For ICnt As Integer = 0 To IntCnt - 1
                            Cls_KeyFields(GCnt).Item(ICnt) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
                            With Cls_KeyFields(GCnt).Item(ICnt)
                                .FieldName = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames(ICnt).Clone

                                ReDim .SearchData(0)

                                .SearchData(0) = InputKind(GCnt)    '使用区分

                                If GCnt = 0 Then
                                    ' A hidden box adds nothing, so that field's key in set 0 is
                                    ' just "10".
                                    If Cls_SearchTextBox(ICnt).SetTextBox.Visible = True Then   'イネーブル？
                                        .SearchData(0) = .SearchData(0) & Cls_SearchTextBox(ICnt).SetTextBox.Text.Clone()
                                    End If
                                Else
                                    ' Because every style was set to GET_GT_EQUAL above, the first
                                    ' Case always matches and set 1 keeps "11"; the Case Else that
                                    ' puts back "10" runs only for a style outside the five
                                    ' listed.
                                    Select Case Arry_GetStyle(ICnt)
                                        Case NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL,
                                            NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT,
                                            NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT_EQUAL

                                        Case NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT,
                                            NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT_EQUAL

                                        Case Else
                                            .SearchData(0) = InputKind(0)
                                    End Select
                                End If

                            End With

                        Next ICnt
                    Next GCnt

                    Dim Atr_KeyData(1) As Object
                    ' Set 0 and set 1 go into separate argument positions of GetArgumentInfo,
                    ' together with the Cls_SearchInfo chosen in the combo.
                    Atr_KeyData(0) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, Cls_KeyFields(0))
                    Atr_KeyData(1) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, Cls_KeyFields(1))


                    Dim Cls_SearchArgumentInfo As New NSDDataFile.NSD_SEARCH_ARGUMENT_INFO

                    '検索データ定義(仮)
                    Cls_SearchArgumentInfo = ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo,
                                                                             IntCls_SearchInfoNo,
                                                                             Nothing,
                                                                             Atr_KeyData(0), Cls_SearchInfo, Atr_KeyData(1), -1)

                    'サーチデータ関数内で座標は１からとなっているから
                    Dim IntStartNo As Integer = 1

                    Dim Cls_OutSearchKeyList() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing
                    '検索データがあった場合。最初の一つだけ取得してデータを表示する
                    BlnOK = ClsPub_DataFile.GetInputSearchKeyData(Cls_SearchArgumentInfo, Arry_GetStyle,
                                                                  Cls_SearchInfo,
                                                                  IntCls_SearchInfoNo, Cls_OutSearchKeyList,
                                                                  IntStartNo,
                                                                  NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL,
                                                                  False)

                    ' Only the first result is used: it becomes Cls_SearchKey and its
                    ' Int64_RecodeNo is returned; the message appears when the call fails or
                    ' returns no list.
                    If BlnOK = True AndAlso Cls_OutSearchKeyList IsNot Nothing Then
                        Cls_SearchKey = Nothing 'データアリ
                        Cls_SearchKey = Cls_OutSearchKeyList(0)
                        GetSearchDataList = Cls_SearchKey.Int64_RecodeNo   '番号を取得
                    Else
                        NSDMsgBox("検索データが見つかりません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                    End If

                End If

            Catch ex As Exception

            End Try

        Catch ex As Exception

        Finally

        End Try

    End Function

    ''' <summary>
    ''' Looks for a record whose search fields all match StrVal_Data, always with search definition
    ''' 0, trying use kinds USE_OK, USE_STOP and USE_DELETE in that order; the first hit goes into
    ''' Cls_SearchKey and True is returned, otherwise False.
    ''' </summary>
    Private Function GetSearchOneDataNo(ByVal StrVal_Data As String) As Boolean

        GetSearchOneDataNo = False

        Dim Cls_OutSearchKeyList() As NSDDataFile.NSD_DATA_SearchKeyInfo '検索結果
        Const C_ITEM_INPUT As Integer = 1

        Try

            '上と同じ
            Dim IntCnt As Integer = 0
            Dim IntSearchFileInfoNo As Integer = 0
            ' This local Cls_SearchInfo hides the form field of the same name, so the definition
            ' chosen in the combo has no effect on this lookup.
            Dim Cls_SearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO = Cls_FileInfo.SearchInfo(IntSearchFileInfoNo)

            Dim Arry_GetStyle() As NSDDataFile.NSD_SEARCH_GET_STYLE
            '見つからないほうが困る
            IntCnt = Cls_FileInfo.SearchInfo(IntSearchFileInfoNo).FieldNames.Length
            ReDim Arry_GetStyle(IntCnt - 1)
            For IntIndex As Integer = 0 To Arry_GetStyle.Length - 1
                ' Every field uses GET_EQUAL, unlike the GET_GT_EQUAL used by GetSearchDataList.
                Arry_GetStyle(IntIndex) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
            Next

            Dim Cls_KeyFields As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO   '取得データ
            Dim Atr_KeyData As Object
            Dim Cls_SearchArgumentInfo As NSDDataFile.NSD_SEARCH_ARGUMENT_INFO
            Dim BlnOK As Boolean

            For InputStartData As Integer = 0 To 2

                Dim InputDataKind As NSDDataFile.NSD_DATA_USE_KIND '使用区分

                Select Case InputStartData
                    Case 0
                        InputDataKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
                    Case 1
                        InputDataKind = NSDDataFile.NSD_DATA_USE_KIND.USE_STOP
                    Case 2
                        InputDataKind = NSDDataFile.NSD_DATA_USE_KIND.USE_DELETE
                End Select

                ' The kind's numeric value is padded to two digits, so a value of 3 becomes "03",
                ' and StrVal_Data is appended; the same string goes into every field of the key.
                Dim StrUseKindData As String = Convert.ToString(CInt(InputDataKind)).PadLeft(2, "0")

                Cls_KeyFields = New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO

                ReDim Cls_KeyFields.Item(IntCnt - 1)

                For ICnt As Integer = 0 To IntCnt - 1
                    Cls_KeyFields.Item(ICnt) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO

                    With Cls_KeyFields.Item(ICnt)
                        .FieldName = Cls_FileInfo.SearchInfo(IntSearchFileInfoNo).FieldNames(ICnt).Clone

                        ReDim .SearchData(C_ITEM_INPUT - 1)

                        .SearchData(0) = StrUseKindData & StrVal_Data

                    End With
                Next ICnt

                Atr_KeyData = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, Cls_KeyFields)

                Cls_SearchArgumentInfo = New NSDDataFile.NSD_SEARCH_ARGUMENT_INFO
                Cls_SearchArgumentInfo = ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, IntSearchFileInfoNo, 0, Atr_KeyData, Cls_SearchInfo, Nothing, -1)

                'サーチデータ関数内で座標は１からとなっているから
                Dim IntStartNo As Integer = 1

                ' Reset on each pass so that a list left from an earlier kind cannot be read as a
                ' hit for this one.
                Cls_OutSearchKeyList = Nothing
                '検索データがあった場合。
                BlnOK = ClsPub_DataFile.GetInputSearchKeyData(Cls_SearchArgumentInfo, Arry_GetStyle,
                                                              Cls_SearchInfo,
                                                              IntSearchFileInfoNo, Cls_OutSearchKeyList,
                                                              IntStartNo,
                                                              NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL,
                                                              False)

                ' Exit Function stops at the first kind with a match, so a USE_OK match wins over
                ' USE_STOP, and USE_STOP over USE_DELETE.
                If BlnOK = True AndAlso Cls_OutSearchKeyList IsNot Nothing Then
                    Cls_SearchKey = Nothing 'データアリ
                    Cls_SearchKey = Cls_OutSearchKeyList(0)
                    GetSearchOneDataNo = True
                    Exit Function
                End If

            Next InputStartData

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns the largest master number found across the three use kinds, or 0 when none has an
    ''' entry. If an exception is raised, it is passed to the caller.
    ''' </summary>
    Private Function GetLastNo() As Decimal

        GetLastNo = 0

        Try

            Dim IntCnt As Integer = 0
            Dim IntSearchFileInfoNo As Integer = 0
            Dim Cls_SearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO = Cls_FileInfo.SearchInfo(IntSearchFileInfoNo)
            Dim Arry_GetStyle() As NSDDataFile.NSD_SEARCH_GET_STYLE
            Dim BlnOK As Boolean
            Try

                IntCnt = Cls_FileInfo.SearchInfo(IntSearchFileInfoNo).FieldNames.Length
                ReDim Arry_GetStyle(IntCnt - 1)
                For cnt As Integer = 0 To Arry_GetStyle.Length - 1
                    ' Every field uses GET_LT, whereas the other lookups here use GET_GT_EQUAL or
                    ' GET_EQUAL.
                    Arry_GetStyle(cnt) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT
                Next

                Dim Cls_SearchKey() As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO   '取得データ

                For InputStartData As Integer = 0 To 2

                    Dim InputDataKind As NSDDataFile.NSD_DATA_USE_KIND '使用区分

                    Select Case InputStartData
                        Case 0
                            InputDataKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
                        Case 1
                            InputDataKind = NSDDataFile.NSD_DATA_USE_KIND.USE_STOP
                        Case 2
                            InputDataKind = NSDDataFile.NSD_DATA_USE_KIND.USE_DELETE
                    End Select

                    Dim InputKind(1) As String
                    ' For each kind, key set 0 holds the next kind's two-digit prefix and set 1
                    ' the kind's own, so a kind value of 1 gives "02" and "01"; neither set
                    ' carries any typed data.
                    InputKind(0) = Convert.ToString(CInt(InputDataKind) + 1).PadLeft(2, "0")
                    InputKind(1) = Convert.ToString(CInt(InputDataKind)).PadLeft(2, "0")

                    ReDim Cls_SearchKey(1)

                    For GCnt As Integer = 0 To Cls_SearchKey.Length - 1
                        Cls_SearchKey(GCnt) = New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO

                        ReDim Cls_SearchKey(GCnt).Item(IntCnt - 1)

                        For ICnt As Integer = 0 To IntCnt - 1
                            Cls_SearchKey(GCnt).Item(ICnt) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
                            With Cls_SearchKey(GCnt).Item(ICnt)
                                .FieldName = Cls_FileInfo.SearchInfo(IntSearchFileInfoNo).FieldNames(ICnt).Clone
                                ReDim .SearchData(0)

                                .SearchData(0) = InputKind(GCnt)

                            End With
                        Next ICnt
                    Next GCnt

                    Dim Atr_KeyData(1) As Object
                    Atr_KeyData(0) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, Cls_SearchKey(0))
                    Atr_KeyData(1) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, Cls_SearchKey(1))

                    Dim Cls_SearchArgumentInfo As New NSDDataFile.NSD_SEARCH_ARGUMENT_INFO

                    ' Set 0 goes into the position that holds the typed key in GetSearchDataList,
                    ' and set 1 into the position of the prefix-only key there.
                    Cls_SearchArgumentInfo = ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, IntSearchFileInfoNo, Nothing, Atr_KeyData(0), Cls_SearchInfo, Atr_KeyData(1), -1)

                    'サーチデータ関数内で座標は１からとなっているから
                    Dim IntStartNo As Integer = 1

                    Dim Cls_OutSearchKeyList() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing
                    '検索データがあった場合。
                    BlnOK = ClsPub_DataFile.GetInputSearchKeyData(Cls_SearchArgumentInfo, Arry_GetStyle,
                                                                  Cls_SearchInfo,
                                                                  IntSearchFileInfoNo, Cls_OutSearchKeyList, IntStartNo,
                                                                  NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL,
                                                                  False)
                    If BlnOK = True AndAlso Cls_OutSearchKeyList IsNot Nothing Then

                        Dim RtnDo As Object = Nothing
                        Dim Int64DataFileNo() As Long = Nothing
                        ' The first result's record is read using change count slot 0, its search
                        ' field values are extracted, and only the first field's value is used as
                        ' the number.
                        If ClsPub_DataFile.Read_DataFile(RtnDo,
                                                         Int32Cls_ChangeCount(0),
                                                         Cls_FileInfo.FileNo,
                                                         Cls_OutSearchKeyList(0).Int64_RecodeNo,
                                                         Int64DataFileNo) = True Then

                            Dim Arry_SearchData() As Object = Nothing
                            'Wkデータに条件値を設定
                            ClsPub_DataFile.GetSearchKeyDataValue(RtnDo, Cls_FileInfo.SearchInfo(IntSearchFileInfoNo).FieldNames, Arry_SearchData)

                            ' Arry_SearchData(0) must parse as a number once the dot is inserted,
                            ' because Convert.ToDecimal below throws on anything else and that
                            ' exception reaches the caller.
                            Dim TmpKey As String = CType(Arry_SearchData(0), String)

                            'マスタ番号が設定されていてかつ、設定数より大きければセパレーターを入れる
                            If Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(IntCls_MainTableNo) = True AndAlso
                                TmpKey.Length > Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainTableNo) Then
                                ' With the table's master-number option on, a dot is inserted
                                ' after the configured digit count; a count of 3 turns "12345"
                                ' into "123.45", and a key no longer than the count is left as it
                                ' is.
                                TmpKey = TmpKey.Insert(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainTableNo), ".")
                            End If

                            ' The value is compared as a Decimal, so a long number such as
                            ' "123456789" is kept exactly. Because the running value starts at 0,
                            ' a negative number never replaces it.
                            If GetLastNo < Convert.ToDecimal(TmpKey) Then
                                GetLastNo = Convert.ToDecimal(TmpKey)
                            End If

                        End If

                    End If

                Next

            Catch ex As Exception
                ' A bare Throw rethrows with the original stack trace, so the caller sees where
                ' the failure began.
                Throw
            End Try

        Catch ex As Exception
            Throw
        Finally

        End Try

    End Function

    Private Sub Btn_HelpList_Click(sender As Object, e As EventArgs) Handles Btn_HelpList.Click

        Try
            Btn_HelpList_Click_Sub()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_HelpList_Click_Sub()

        Try

            ' Using disposes the help form on exit, so its SearchKeyList is cloned into a new
            ' array before the block ends.
            Using Frm_HelpList As New SFrm_HelpList
                With Frm_HelpList
                    ' The title is the master table list name followed by 一覧 (list).
                    .Title = StrCls_MyTableListName & "一覧"
                    .FileInfo = Cls_FileInfo
                    .SearchInfoNo = IntCls_SearchInfoNo
                    .UseKind = True
                    .FontSizeRate = SngCls_FontRate
                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        Cls_SearchKeyList = CType(.SearchKeyList.Clone, NSDDataFile.NSD_DATA_SearchKeyInfo())
                        With NUD_DispData
                            'データ数設定
                            SetLbl_MaxDataCount(Cls_SearchKeyList.Length)

                            ' When the value is already 1, assigning 1 would not change it, so the
                            ' first record is displayed directly; otherwise the value is set to 1
                            ' and the display is left to whatever handles that change.
                            If .Value = 1 Then
                                Disp_SearchData(NSDClass.NSD_PG_SearchDataNoStyle.Data_First, 0)
                            Else
                                .Value = 1
                            End If

                            ' With exactly one record picked, focus moves to the main table's
                            ' first text box.
                            If Cls_SearchKeyList.Length = 1 Then
                                If Cls_MainTableCtrlInfo IsNot Nothing AndAlso Cls_MainTableCtrlInfo.Cls_TextBox(0).SetTextBox IsNot Nothing Then

                                    Cls_MainTableCtrlInfo.Cls_TextBox(0).SetTextBox.Focus()

                                End If
                            End If
                        End With
                    End If
                End With
            End Using

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_HelpList_Write_Click(sender As Object, e As EventArgs) Handles Btn_HelpList_Write.Click
        Try
            Btn_HelpList_Write_Click_Sub()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_HelpList_Write_Click_Sub()
        Try

            ' The form opened depends on IntCls_SourceStd: the customer and customer-group styles
            ' open SFrm_GoodsMain, the goods style opens SFrm_CustomerMain, and any other style
            ' opens nothing.
            Select Case Me.IntCls_SourceStd
                Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer,
                    NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup

                    Using SFrm_CustomerMain As New SFrm_GoodsMain

                        With SFrm_CustomerMain
                            .CallDenpyouIn = True
                            .ShowDialog(Me)
                        End With

                    End Using
                Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods

                    Using SFrm_CustomerMain As New SFrm_CustomerMain

                        With SFrm_CustomerMain
                            .CallDenpyouIn = True
                            .ShowDialog(Me)
                        End With

                    End Using

            End Select

            'データ数設定
            SetLbl_MaxDataCount(ClsPub_DataFile.GetDataCount(Cls_FileInfo, NSDDataFile.NSD_DATA_USE_KIND.USE_OK))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps the OK button and the write function-key entry of Cls_KeyInfo in the same enabled
    ''' state; the key entry is skipped while Cls_KeyInfo is Nothing.
    ''' </summary>
    Private Sub SetEnabled_WriteButton(ByVal BlnVal_Enabled As Boolean)

        Try

            OK_Button.Enabled = BlnVal_Enabled

            If Cls_KeyInfo IsNot Nothing Then Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write) = BlnVal_Enabled

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Acts on the table number in a button's Tag, which must hold NSD_PG_WriteButtonInfo: the
    ''' listed system tables do nothing, the customer group table opens Dialog_GroupInfo modally,
    ''' and other tables are ignored. A Tag of another type makes the cast throw, and the empty
    ''' Catch ends the handler.
    ''' </summary>
    Private Sub FromShow_Button_Click(sender As Object, e As EventArgs)

        Try

            With CType(sender, Button)

                If .Tag IsNot Nothing Then

                    Select Case CType(.Tag, NSD_PG_CtrlInfo.NSD_PG_WriteButtonInfo).Int_TableNo

                        Case NSDSystemTable.TableNo.Tbl_ServerKanri,      'サーバー管理テーブル
                            NSDSystemTable.TableNo.Tbl_ClientKanri,       'クライアント管理テーブル
                            NSDSystemTable.TableNo.Tbl_OtodokeInfo,       'お届け先情報テーブル
                            NSDSystemTable.TableNo.Tbl_UriageDenpyou,     '売上伝票テーブル
                            NSDSystemTable.TableNo.Tbl_KaguEigyousyo       '化具営業所テーブル

                        Case NSDSystemTable.TableNo.Tbl_CustomerGroup       'グループテーブル

                            Using FrmMainInfo As New Dialog_GroupInfo

                                With FrmMainInfo

                                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                                    End If

                                End With

                            End Using

                    End Select

                End If

            End With

        Catch ex As Exception

        End Try


    End Sub

    Private Sub ChangeDispFontSize()

        Try

            ' One size is fetched with unknown control state and text size, then applied to every
            ' main and search text box, each box keeping its own font family.
            Dim SngFontSize As Single = Mdl_Common.GetTextFontSize(
                NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STYLE_UNKNOWN,
                NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.TEXT_STYLE_UNKNOWN)

            If Cls_MainTableCtrlInfo IsNot Nothing AndAlso
                Cls_MainTableCtrlInfo.Cls_TextBox IsNot Nothing Then

                For intCnt As Integer = 0 To Cls_MainTableCtrlInfo.Cls_TextBox.Length - 1

                    With Cls_MainTableCtrlInfo.Cls_TextBox(intCnt)
                        .SetInputFont = New System.Drawing.Font(.SetTextBox.Font.FontFamily, SngFontSize)
                        ' InputTextSize comes from the client display settings and is the same for
                        ' every box.
                        .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                    End With
                Next

            End If

            If Cls_SearchTextBox IsNot Nothing Then
                For intCnt As Integer = 0 To Cls_SearchTextBox.Length - 1

                    With Cls_SearchTextBox(intCnt)
                        .SetInputFont = New System.Drawing.Font(.SetTextBox.Font.FontFamily, SngFontSize)
                        .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                    End With
                Next
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' With BlnVal_Set False, disposes each stored other form, clears the array, and unhooks and
    ''' disposes the group dialog. With True, sizes Cls_OtherForm to one slot per table number and
    ''' creates the group dialog with its result handler.
    ''' </summary>
    Private Sub SetOtherFormInfo(ByVal BlnVal_Set As Boolean)

        Const C_BlnSet As Boolean = True

        Try

            If BlnVal_Set = False Then
                If Cls_OtherForm IsNot Nothing Then

                    For intCnt As Integer = 0 To Cls_OtherForm.Length - 1

                        If Cls_OtherForm(intCnt) Is Nothing = False Then

                            If Cls_OtherForm(intCnt).Cls_Form IsNot Nothing Then
                                Cls_OtherForm(intCnt).Cls_Form.Dispose()
                                Cls_OtherForm(intCnt).Cls_Form = Nothing
                            End If

                            Cls_OtherForm(intCnt) = Nothing

                        End If
                    Next

                    Cls_OtherForm = Nothing
                End If

                If Cls_CustomerGroupList IsNot Nothing Then
                    ' The handler is removed before Dispose so the disposed dialog keeps no
                    ' reference back to this form.
                    RemoveHandler Cls_CustomerGroupList.CustomerGroupListResult, AddressOf Event_CustomerGroupListResult
                    Cls_CustomerGroupList.Dispose()
                    Cls_CustomerGroupList = Nothing
                End If

            ElseIf BlnVal_Set = C_BlnSet Then '情報を作る

                ' ReDim takes the upper bound, so the array gets MaxIndex + 1 slots; the loop
                ' below assigns none of them, leaving every slot Nothing.
                ReDim Cls_OtherForm(NSDSystemTable.TableNo.MaxIndex)
                For intCnt As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_ServerKanri To NSDSystemTable.TableNo.MaxIndex

                    Select Case intCnt

                        Case NSDSystemTable.TableNo.Tbl_ServerKanri,      'サーバー管理テーブル
                            NSDSystemTable.TableNo.Tbl_ClientKanri,       'クライアント管理テーブル
                            NSDSystemTable.TableNo.Tbl_UriageDenpyou     '売上伝票テーブル

                    End Select

                Next intCnt

                'グループ
                If Cls_CustomerGroupList Is Nothing Then
                    ' The dialog is created only when missing, so calling with True twice adds the
                    ' handler only once.
                    Cls_CustomerGroupList = New Dialog_GroupInfo
                    AddHandler Cls_CustomerGroupList.CustomerGroupListResult, AddressOf Event_CustomerGroupListResult
                End If

            Else
                Exit Sub
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Runs when the group dialog reports a choice: shows the chosen number and name on that
    ''' dialog, stores the number as Int64Cls_CustomerGoodsID, and then processes the group text box
    ''' as if it had just lost focus.
    ''' </summary>
    Private Sub Event_CustomerGroupListResult(sender As Object, e As Integer)

        Try

            With CType(sender, Dialog_GroupInfo)

                .GroupNoCodeTextBox.SetTextBox.Text = .SelectGroupNo
                Me.Int64Cls_CustomerGoodsID = .SelectGroupNo

                ' Number 0 means no group and is shown as グループ指定なし (no group specified).
                If .SelectGroupNo = 0 Then

                    .GroupNameLabel.Text = "グループ指定なし"

                Else

                    .GroupNameLabel.Text = .SelectGroupName

                End If

            End With

            ' A picked group is loaded as a typed one: its price is read and the price area opens.
            Me.Cls_CustomerGroupTxtBox.GotLostTextChange = True
            Me.TextBox_LostFocus_Sub(Me.Cls_CustomerGroupTxtBox)


        Catch ex As Exception

        End Try

    End Sub

End Class
