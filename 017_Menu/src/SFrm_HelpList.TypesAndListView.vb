' Fills and drives the help-list form's ListView of search results, and declares the small helper
' types that carry search kinds, help-button bindings, link-table settings, auto-search input and
' per-row tags. During a search the data-file object calls back once per record: one handler reads
' the record, builds its display columns (optionally swapping a value for fields read from a
' linked table) and adds a tagged row, while the others only offer to stop the search. Stopping is
' coordinated through BlnCls_SearchStop, BlnCls_SearchStopCheck and ClsPub_DataFile.SearchStop. A
' timer periodically ends and restarts ListView batch updating so rows appear while loading, and
' SetEnabled_SearchCtrl saves the search controls' Enabled states with False and restores them
' with True.
Option Explicit On

Partial Public Class SFrm_HelpList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The XmlType and XmlEnum attributes make XML serialization write these members as "0" and "1"
    ''' instead of their names; MAXINDEX equals Style_Cancel, so it is the highest valid value for
    ''' range checks.
    ''' </summary>
    <System.Xml.Serialization.XmlType("E_CYRIBEX_T_H_S")>
    Enum NSD_HELPLIST_RESULT_STYLE
        <System.Xml.Serialization.XmlEnum("0")>
        Style_OK = 0 '閉じる
        <System.Xml.Serialization.XmlEnum("1")>
        Style_Cancel = 1
        MAXINDEX = Style_Cancel
    End Enum

    ''' <summary>
    ''' Handlers of this shape receive how the help list ended as an NSD_HELPLIST_RESULT_STYLE
    ''' value.
    ''' </summary>
    Public Delegate Sub HelpListResultEventHandler(ByVal sender As Object, ByVal e As NSD_HELPLIST_RESULT_STYLE)
    ''' <summary>
    ''' The values run from 0 to 9 with no gaps, so they can double as list indexes.
    ''' </summary>
    Enum CYRIBEX_HELP_SEARCH_KIND_INDEX As Integer
        GET_EQUAL = 0

        GET_LT = 1

        GET_GT = 2

        GET_LT_EQUAL = 3

        GET_GT_EQUAL = 4

        GET_NOT_EQUAL = 5


        GET_CONTAIN = 6

        GET_NOTCONTAIN = 7

        GET_FIRST_EQUAL = 8

        GET_LAST_EQUAL = 9

    End Enum

    ''' <summary>
    ''' Pairs a display name with a data-file search style; because ToString returns Name, an
    ''' instance can be put straight into a ComboBox and shows its name.
    ''' </summary>
    Public Class NSD_PG_HelpList_SearchKind
        Public Name As String
        Public Int_GetStyle As CYRIBEXDataFile.NSD_SEARCH_GET_STYLE
        Public Sub New(ByVal StrVal_Name As String, ByVal IntVal_GetStyle As CYRIBEXDataFile.NSD_SEARCH_GET_STYLE)
            Name = Nothing
            Try
                Name = StrVal_Name
                Int_GetStyle = IntVal_GetStyle
            Catch ex As Exception

            End Try
        End Sub

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>
    ''' Binds a help button to the table number and field number it looks up, the text box that
    ''' receives the chosen value and the label that shows the search value.
    ''' </summary>
    Public Class NSD_PG_HelpListButtonInfo
        '用途（ヘルプを呼ぶためのテーブル名）
        Public Int_TableNo As Integer
        '用途（ヘルプを呼ぶためのテーブルのフィールドNO）
        Public Str_FieldNo As String
        Public Cls_TextBox As TextBox
        Public Cls_SearchValueLabel As Label
        Public Sub New()
            Int_TableNo = 0
            Str_FieldNo = Nothing
            Cls_TextBox = Nothing
            Cls_SearchValueLabel = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' Describes one link: when a displayed column contains the field Str_SourceFields, its value
    ''' is taken as a record number in table Int_TableNo, and the fields in Str_LinkFields are read
    ''' from that record and shown instead; ChangeTableMenu_Click builds these entries.
    ''' </summary>
    Public Class NSD_PG_HelpList_LinkInfo
        '元となるテーブルのフィールドデータ（１+２の場合２つのフィールド or ２つのフィールドの + 文字を含む）
        Public Str_SourceFields As String
        'リンク先のテーブルNO
        Public Int_TableNo As Integer
        'リンク先のフィールドデータ（１+２の場合２つのフィールド or ２つのフィールドの + 文字を含む）×リンク先のテーブル数分
        Public Str_LinkFields() As String
        Public Sub New()
            Str_SourceFields = Nothing
            Int_TableNo = 0
            Str_LinkFields = Nothing
        End Sub
    End Class

    'オート検索用情報
    Public Class NSD_PG_HelpList_AutoSearchInfo
        '入力された文字
        Public Str_InputString As String
        '検索文字列の種類
        Public Int_SearchStyle As CYRIBEXDataFile.NSD_SEARCH_GET_STYLE
        Public Obj_Tag As Object
        Public Sub New()
            Str_InputString = Nothing
            ' A new auto-search entry defaults to exact-match searching.
            Int_SearchStyle = CYRIBEXDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
            Obj_Tag = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' Stored in each ListViewItem.Tag so a selected row can be traced back to its search key and
    ''' record number; the record number may be replaced by the parent record number for link
    ''' tables.
    ''' </summary>
    Public Class NSD_PG_LV_ItemTagInfo
        Public Cls_SearchKey As CYRIBEXDataFile.NSD_DATA_SearchKeyInfo
        Public Int64_RecodeNo As Int64
        Public Sub New()
            Cls_SearchKey = Nothing
            Int64_RecodeNo = 0
        End Sub
    End Class

    'データファイル情報用
    '単体データ検索用テキスト箱格納用
    '検索キー画面表示用Labelコントロール
    '検索キー（入力用コンボボックス）
    '検索内容を指定するコントロール情報
    'メニューオープン時の初期起動・検索情報の指定
    '元となるファイルのテーブルNo
    '選択テーブルNo
    'データをセットされたデータ型に合わせて画面に表示する場合に使用
    'セットされているデータ型となるフィールド名をセットする。
    '2017/11/24 複数選択ができる様に修正する。--------------------------------------------------START
    'ヘルプ終了時の処理内容を保持する！
    'Enabled対応

    'ヘルプリスト情報

    Private Sub SearchGetOneDataEventHandler(ByRef sender As Object, ByRef ObjRef_SearchKeyInfo As CYRIBEXDataFile.NSD_DATA_SearchKeyInfo)
        ' Runs once per record found by the search. A pending stop request is handled first: if
        ' the form is accessible the user is asked, otherwise the search stops silently. Answering
        ' No clears BlnCls_SearchStopCheck so this record is still added; answering Yes leaves it
        ' set, so the block below is skipped for this and any later callback.
        Try
            If BlnCls_SearchStop = False AndAlso BlnCls_SearchStopCheck Then
                If Me.IsAccessible Then
                    ' SetWaiteAnimeStop is called with False before the dialog and with True only
                    ' when the user chooses to continue.
                    SetWaiteAnimeStop(False)
                    'メッセージを表示する
                    If CYRIBEXMsgBox("検索を中止します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = System.Windows.Forms.DialogResult.Yes Then
                        ' Both flags are set: the data file's SearchStop ends its loop, and
                        ' BlnCls_SearchStop keeps later callbacks from asking again.
                        ClsPub_DataFile.SearchStop = True
                        BlnCls_SearchStop = True
                    Else
                        SetWaiteAnimeStop(True)
                        BlnCls_SearchStopCheck = False
                    End If
                Else
                    ClsPub_DataFile.SearchStop = True
                    BlnCls_SearchStop = True
                End If
            End If
            If BlnCls_SearchStopCheck = False Then
                Dim ObjInt_Data As Object = Nothing
                Dim LV_Item As ListViewItem = Nothing
                Dim IntLoop_A As Integer
                Dim BlnLoop_A As Boolean
                Dim IntLoop_B As Integer

                ' A FileType longer than one character selects the any-style reader, which also
                ' takes StrCls_DataStyleFieldName; otherwise the plain reader is used. Either way
                ' ObjInt_Data receives the record object.
                If Cls_FileInfo.FileType.Length > 1 Then
                    BlnLoop_A = ClsPub_DataFile.Read_AnyStyleDataFile(ObjInt_Data, IntLoop_A,
                                                                   Cls_FileInfo.FileNo, ObjRef_SearchKeyInfo.Int64_RecodeNo,
                                                                   StrCls_DataStyleFieldName, IntLoop_B, Nothing)
                Else
                    BlnLoop_A = ClsPub_DataFile.Read_DataFile(ObjInt_Data, IntLoop_A, Cls_FileInfo.FileNo, ObjRef_SearchKeyInfo.Int64_RecodeNo, Nothing)
                End If
                If BlnLoop_A Then
                    Dim IntLoop_C As Integer
                    ' One column per FieldNames entry of the current display info
                    ' IntCls_SearchInfoNo; the first value becomes the item text and the rest
                    ' become subitems, so column order follows FieldNames.
                    For IntLoop_C = 0 To Cls_FileInfo.SearchHelpDispInfo(IntCls_SearchInfoNo).FieldNames.Length - 1
                        '1つのフィールドの名称を取得する
                        Dim FieldAry_1 As String()
                        ' An entry may join several field names with "+", such as "A+B";
                        ' GetFieldValue concatenates their values into one column.
                        FieldAry_1 = Cls_FileInfo.SearchHelpDispInfo(IntCls_SearchInfoNo).FieldNames(IntLoop_C).Split("+"c)

                        'フィールドデータ収集
                        Dim ObjVal_FieldData As Object
                        ObjVal_FieldData = GetFieldValue(ObjInt_Data, FieldAry_1)

                        'ヘルプリスト情報があるかをチェック(無ければ以下の処理は無用)
                        If Not Cls_LinkInfo Is Nothing Then
                            Dim i As Integer
                            For i = 0 To Cls_LinkInfo.Count - 1
                                Dim ClsInfo As NSD_PG_HelpList_LinkInfo = DirectCast(Cls_LinkInfo(i), NSD_PG_HelpList_LinkInfo)
                                Dim ii As Integer
                                For ii = 0 To FieldAry_1.Length - 1
                                    ' When a link's source field is one of this column's names,
                                    ' the column value is converted to Int64 and used as a record
                                    ' number in the linked table, so a value of "15" reads record
                                    ' 15. A value Convert.ToInt64 rejects throws into the outer
                                    ' Catch, and no row is added for that record.
                                    If ClsInfo.Str_SourceFields = FieldAry_1(ii) Then
                                        Dim T_FInfo As CYRIBEXDataFile.NSD_DataFileInfo
                                        T_FInfo = ClsPub_DataFile.GetFileInfo(ClsInfo.Int_TableNo)

                                        Dim ObjInt_Data_2 As Object = Nothing
                                        Dim Int64_RecodeNo As Int64 = Convert.ToInt64(ObjVal_FieldData)
                                        BlnLoop_A = ClsPub_DataFile.Read_DataFile(ObjInt_Data_2, IntLoop_A, T_FInfo.FileNo, Int64_RecodeNo, Nothing)
                                        If BlnLoop_A Then
                                            Dim StrVal_Result As Object = Nothing
                                            Dim ObjVal_SourceFieldData As Object = Nothing
                                            'リンクTableが複数存在する可能性がある為、ループする
                                            Dim ii_2 As Integer
                                            ' Each Str_LinkFields entry may itself be "+"-joined;
                                            ' every non-Nothing value found is appended with one
                                            ' space between, so values "X" and "Y" give "X Y".
                                            For ii_2 = 0 To ClsInfo.Str_LinkFields.Length - 1
                                                '各TableのLinkフィールド(複数の可能性有)全てをループする事になる。
                                                Dim FieldAry_2 As String() = ClsInfo.Str_LinkFields(ii_2).Split("+"c)
                                                Dim ii_3 As Integer
                                                For ii_3 = 0 To FieldAry_2.Length - 1
                                                    'フィールドデータ収集
                                                    ObjVal_SourceFieldData = GetFieldValue(ObjInt_Data_2, New String() {FieldAry_2(ii_3)})
                                                    If ObjVal_SourceFieldData Is Nothing = False Then
                                                        If StrVal_Result Is Nothing = False Then
                                                            StrVal_Result = StrVal_Result & " "
                                                        End If
                                                        StrVal_Result = StrVal_Result & ObjVal_SourceFieldData
                                                    End If

                                                Next ii_3

                                            Next ii_2
                                            'リンクの情報があり、条件に当てはまれば上記StrVal_Resultには文字列（１つ前のフィールドデータとリンクのフィールド情報が収集される）が返される
                                            'よって、その情報を採用する事になる。
                                            If StrVal_Result Is Nothing = False Then
                                                ObjVal_FieldData = StrVal_Result
                                            End If
                                        End If
                                    End If
                                Next

                            Next

                        End If

                        ' Nothing becomes "" so the ToString calls below cannot fail and the
                        ' column is still added, keeping subitems aligned with the column headers.
                        If ObjVal_FieldData Is Nothing Then
                            ObjVal_FieldData = ""
                        End If
                        ' Display style 1 inserts a hyphen after the first three characters, so
                        ' "1234567" becomes "123-4567"; values of three characters or fewer, and
                        ' every other style, are left as they are.
                        Select Case Cls_FileInfo.SearchHelpDispInfo(IntCls_SearchInfoNo).DispDataStyle(IntLoop_C)
                            Case 1 '社員番号
                                Dim StrVal_Data As String = ObjVal_FieldData.ToString
                                If String.IsNullOrEmpty(StrVal_Data) = False Then
                                    If StrVal_Data.Length > 3 Then
                                        Dim StrVal_1 As String = StrVal_Data.Substring(0, 3)
                                        Dim StrVal_2 As String = StrVal_Data.Substring(3)
                                        StrVal_Data = StrVal_1 & "-" & StrVal_2
                                    End If
                                End If
                                ObjVal_FieldData = StrVal_Data
                        End Select

                        If LV_Item Is Nothing = True Then
                            LV_Item = New ListViewItem(ObjVal_FieldData.ToString)
                        Else
                            LV_Item.SubItems.Add(ObjVal_FieldData.ToString)
                        End If
                    Next IntLoop_C
                End If
                ' LV_Item stays Nothing when the read failed or FieldNames is empty, so such
                ' records add no row.
                If LV_Item Is Nothing = False Then
                    'オブジェクト用情報
                    Dim ClsItemTagInfo As New NSD_PG_LV_ItemTagInfo
                    'データが特定できる様にするためにセット
                    ClsItemTagInfo.Cls_SearchKey = ObjRef_SearchKeyInfo
                    ClsItemTagInfo.Int64_RecodeNo = ObjRef_SearchKeyInfo.Int64_RecodeNo
                    '元ファイルと異なり、リンクTableのデータを登録する場合に備える為の対応
                    '2018/03/07----------------------------------------------------------------------------------Start
                    If IntCls_SourceTableNo <> IntCls_TableNo AndAlso
                    String.IsNullOrEmpty(Cls_FileInfo.LinkDataParentIDFieldName) = False Then
                        'リンクTable専用な為、基本的にＴagのRecordNoにはデータNoをセットするが
                        '元データとなるRecordNoを特定させる様にここで上書きする。
                        Dim FieldInfo As System.Reflection.FieldInfo
                        FieldInfo = ObjInt_Data.GetType().GetField(Cls_FileInfo.LinkDataParentIDFieldName)
                        If FieldInfo Is Nothing = False Then
                            ClsItemTagInfo.Int64_RecodeNo = CType(FieldInfo.GetValue(ObjInt_Data), Int64)
                        End If
                    End If
                    '2018/03/07----------------------------------------------------------------------------------End
                    LV_Item.Tag = ClsItemTagInfo
                    LV_Data.Items.Add(LV_Item)
                    ' The status label shows the running number of rows.
                    ToolStripStatusLabel1.Text = CType(Me.LV_Data.Items.Count, String)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    'フィールドデータを収集して返す
    Private Function GetFieldValue(ByVal ObjVal_Data As Object, ByVal StrVal_FieldNames As String()) As Object

        ' Starts as Nothing, so if every name is empty the caller gets Nothing and shows "". Names
        ' containing an apostrophe are literal text with the apostrophes removed, so {"Code",
        ' "'-'", "Sub"} yields the Code value, "-", then the Sub value. Date fields are fetched in
        ' the STYLE_DATE form. On an exception, whatever was joined so far is returned.
        Dim ObjR_Data As Object = Nothing

        Try
            Dim i As Integer
            For i = 0 To StrVal_FieldNames.Length - 1

                If String.IsNullOrEmpty(StrVal_FieldNames(i)) Then Continue For
                If StrVal_FieldNames(i).IndexOf("'"c) <> -1 Then
                    '「'」が含まれている場合（役職コードの取得時など）データファイルのフィールド名ではなく文字列扱い
                    ObjR_Data = ObjR_Data & StrVal_FieldNames(i).Replace("'", "")
                Else
                    'フィールドデータ収集
                    ObjR_Data = ObjR_Data & ClsPub_DataFile.GetOneFieldValue(ObjVal_Data, StrVal_FieldNames(i), CYRIBEXDataFile.NSD_DATAFILE_DATEFIELD_GET_VALUE_STYLE.STYLE_DATE)
                End If

            Next

        Catch ex As Exception

        End Try

        Return ObjR_Data

    End Function

    ''' <summary>
    ''' Called during link searches to let the search be stopped. DoEvents first lets the form
    ''' handle pending input. In single-select mode, once Cls_DialogResult is OK the search stops
    ''' without asking; otherwise the user is asked. Setting Bln_Stop on the passed info is how the
    ''' data file is told to stop.
    ''' </summary>
    Private Sub SearchLinkOneDataCheckEventHandler(ByRef sender As Object, ByRef ObjRef_SearchOneDataCheckInfo As CYRIBEXDataFile.NSD_SEARCH_ONE_DATA_CHECK_INFO)
        Try
            System.Windows.Forms.Application.DoEvents()
            If BlnCls_SearchStop = False AndAlso BlnCls_SearchStopCheck Then
                SetWaiteAnimeStop(False)
                Dim BlnVal_SelectStop As Boolean = False
                If BlnCls_MultiSelect = False Then
                    If Cls_DialogResult = DialogResult.OK Then
                        BlnVal_SelectStop = True
                        ClsPub_DataFile.SearchStop = True
                        BlnCls_SearchStop = True
                        ObjRef_SearchOneDataCheckInfo.Bln_Stop = True
                    End If
                End If
                If BlnVal_SelectStop = False Then
                    If CYRIBEXMsgBox("検索を中止します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = System.Windows.Forms.DialogResult.Yes Then
                        ClsPub_DataFile.SearchStop = True
                        BlnCls_SearchStop = True
                        ObjRef_SearchOneDataCheckInfo.Bln_Stop = True
                    Else
                        SetWaiteAnimeStop(True)
                        BlnCls_SearchStopCheck = False
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handles the same stop prompt as the per-record handler, but reads and displays nothing.
    ''' </summary>
    Private Sub SearchGetLinkOneDataEventHandler(ByRef sender As Object, ByRef ObjRef_SearchKeyInfo As CYRIBEXDataFile.NSD_DATA_SearchKeyInfo)
        Try
            If BlnCls_SearchStop = False AndAlso BlnCls_SearchStopCheck Then
                If Me.IsAccessible Then
                    SetWaiteAnimeStop(False)
                    'メッセージを表示する
                    If CYRIBEXMsgBox("検索を中止します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = System.Windows.Forms.DialogResult.Yes Then
                        ClsPub_DataFile.SearchStop = True
                        BlnCls_SearchStop = True
                    Else
                        SetWaiteAnimeStop(True)
                        BlnCls_SearchStopCheck = False
                    End If
                Else
                    ClsPub_DataFile.SearchStop = True
                    BlnCls_SearchStop = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' With False, each control's current Enabled state is saved into the BlnCls_Enabled_* arrays
    ''' and fields before everything is disabled; with True, those saved states are restored, while
    ''' Cmb_SearchKeyName, Chk_AutoNoCount and Btn_SearchData are simply enabled. False must
    ''' therefore be called before True. The arrays, Cls_SearchLabel and Cls_SearchComboBox share
    ''' their indexes with Cls_CtrlInfo.Cls_TextBox.
    ''' </summary>
    Private Sub SetEnabled_SearchCtrl(ByVal BlnVal_Enabled As Boolean)
        Try
            Dim IntLoop_A As Integer
            Select Case BlnVal_Enabled
                Case False
                    For IntLoop_A = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                        BlnCls_Enabled_TextBox(IntLoop_A) = Cls_CtrlInfo.Cls_TextBox(IntLoop_A).SetTextBox.Enabled
                        BlnCls_Enabled_Label(IntLoop_A) = Cls_SearchLabel(IntLoop_A).Enabled
                        BlnCls_Enabled_SearchCmb(IntLoop_A) = Cls_SearchComboBox(IntLoop_A).Enabled
                    Next
                    BlnCls_Chk_AutoNoCount = Chk_AutoNoCount.Enabled
                    BlnCls_UseTextBox = Cls_UseTextBox.SetTextBox.Enabled
                    BlnCls_UseLabel = Lbl_UseKind.Enabled
                    BlnCls_UseComboBox = Cmb_UseKind.Enabled

                    For IntLoop_A = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                        Cls_CtrlInfo.Cls_TextBox(IntLoop_A).SetTextBox.Enabled = BlnVal_Enabled
                        Cls_SearchLabel(IntLoop_A).Enabled = BlnVal_Enabled
                        Cls_SearchComboBox(IntLoop_A).Enabled = BlnVal_Enabled
                    Next
                    Cmb_SearchKeyName.Enabled = BlnVal_Enabled
                    Chk_AutoNoCount.Enabled = BlnVal_Enabled
                    Btn_SearchData.Enabled = BlnVal_Enabled
                    Cls_UseTextBox.SetTextBox.Enabled = BlnVal_Enabled
                    Lbl_UseKind.Enabled = BlnVal_Enabled
                    Cmb_UseKind.Enabled = BlnVal_Enabled

                Case True
                    For IntLoop_A = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                        Cls_CtrlInfo.Cls_TextBox(IntLoop_A).SetTextBox.Enabled = BlnCls_Enabled_TextBox(IntLoop_A)
                        Cls_SearchLabel(IntLoop_A).Enabled = BlnCls_Enabled_Label(IntLoop_A)
                        Cls_SearchComboBox(IntLoop_A).Enabled = BlnCls_Enabled_SearchCmb(IntLoop_A)
                    Next
                    Cmb_SearchKeyName.Enabled = BlnVal_Enabled
                    Chk_AutoNoCount.Enabled = BlnVal_Enabled
                    Btn_SearchData.Enabled = BlnVal_Enabled
                    Cls_UseTextBox.SetTextBox.Enabled = BlnCls_UseTextBox
                    Lbl_UseKind.Enabled = BlnCls_UseLabel
                    Cmb_UseKind.Enabled = BlnCls_UseComboBox
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Marks every row as selected.
    ''' </summary>
    Private Sub Btn_AllSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_AllSelect.Click
        Try
            If LV_Data.Items.Count = 0 Then Exit Sub
            Dim i As Integer
            For i = 0 To LV_Data.Items.Count - 1
                LV_Data.Items(i).Selected = True
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears the selection of every row.
    ''' </summary>
    Private Sub Btn_AllNotSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_AllNotSelect.Click
        Try
            If LV_Data.Items.Count = 0 Then Exit Sub
            Dim i As Integer
            For i = 0 To LV_Data.Items.Count - 1
                LV_Data.Items(i).Selected = False
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_AllChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_AllChange.Click
        Try
            If LV_Data.Items.Count = 0 Then Exit Sub
            Dim i As Integer
            For i = 0 To LV_Data.Items.Count - 1
                ' The second "=" is a comparison, so each row's selection is inverted.
                LV_Data.Items(i).Selected = LV_Data.Items(i).Selected = False
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LV_Data_ColumnHeaderClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LV_Data.ColumnHeaderClick
    End Sub

    ''' <summary>
    ''' Enter confirms through OK_Button_Click_Sub(True) when a row is selected. Up on the first row
    ''' moves focus back to the input area: to the use-kind text box when BlnCls_UseKind is set,
    ''' otherwise to the last visible search text box, scanning from the end.
    ''' </summary>
    Private Sub LV_Data_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LV_Data.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    If DirectCast(sender, ListView).SelectedItems.Count > 0 Then
                        OK_Button_Click_Sub(True)
                    End If
                Case Keys.Up
                    If DirectCast(sender, ListView).SelectedItems.Count = 1 Then
                        If DirectCast(sender, ListView).SelectedItems(0).Index = 0 Then
                            If BlnCls_UseKind = True Then
                                Cls_UseTextBox.SetTextBox.Focus()
                            Else
                                Dim i As Integer
                                For i = Cls_CtrlInfo.Cls_TextBox.Length - 1 To 0 Step -1
                                    If Cls_CtrlInfo.Cls_TextBox(i).SetTextBox.Visible = True Then
                                        Cls_CtrlInfo.Cls_TextBox(i).SetTextBox.Focus()
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A double-click confirms the selection the same way Enter does.
    ''' </summary>
    Private Sub LV_Data_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LV_Data.MouseDoubleClick
        Try
            If DirectCast(sender, ListView).SelectedItems.Count > 0 Then
                OK_Button_Click_Sub(True)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The flag makes a nested call, such as one raised while focus moves, return without doing
    ''' anything. The ComboBox Tag holds an index into Cls_CtrlInfo.Cls_TextBox; a hidden ComboBox
    ''' leaves the index at -1 and nothing is focused.
    ''' </summary>
    Private Sub Cmb_SearchString_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If BlnCls_Cmb_SearchString_SelectedIndexChanged = False Then
                BlnCls_Cmb_SearchString_SelectedIndexChanged = True
                Dim Cmb_Sender As ComboBox = DirectCast(sender, ComboBox)
                Dim IntVal_TagNo As Integer = -1
                If Cmb_Sender.Visible Then
                    IntVal_TagNo = CType(Cmb_Sender.Tag, Integer)
                End If
                If IntVal_TagNo <> -1 Then
                    If Cls_CtrlInfo.Cls_TextBox(IntVal_TagNo).SetTextBox.Visible Then
                        Cls_CtrlInfo.Cls_TextBox(IntVal_TagNo).SetTextBox.Focus()
                    End If
                End If
                BlnCls_Cmb_SearchString_SelectedIndexChanged = False
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Walks the items from last to first, unhooks the Click handler ChangeTableMenu_AddItem
    ''' attached and disposes each item, then disposes the menu and sets it to Nothing so the next
    ''' AddItem call creates a new one.
    ''' </summary>
    Private Sub ChangeTableMenu_Dispose()
        Try
            If Cls_CTableMenu Is Nothing = False Then
                Dim ii As Integer
                For ii = Cls_CTableMenu.Items.Count - 1 To 0 Step -1
                    If Cls_CTableMenu.Items(ii) Is Nothing = False Then
                        With Cls_CTableMenu.Items(ii)
                            RemoveHandler .Click, AddressOf Me.ChangeTableMenu_Click
                            .Dispose()
                        End With
                    End If
                Next ii
                Cls_CTableMenu.Dispose()
                Cls_CTableMenu = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The menu is created on the first call; the table number stored in each item's Tag is read
    ''' back by ChangeTableMenu_Click.
    ''' </summary>
    Private Sub ChangeTableMenu_AddItem(ByVal StrVal_Text As String, ByVal IntVal_TableNo As Integer)
        Try
            If Cls_CTableMenu Is Nothing Then
                Cls_CTableMenu = New System.Windows.Forms.ContextMenuStrip
            End If
            With Cls_CTableMenu.Items.Add(StrVal_Text)
                .Tag = IntVal_TableNo
                AddHandler .Click, AddressOf Me.ChangeTableMenu_Click
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the table menu at the mouse cursor with no check or image margin. The menu exists only
    ''' after ChangeTableMenu_AddItem has run; if it is Nothing, the exception is caught and nothing
    ''' is shown.
    ''' </summary>
    Private Sub Btn_CTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CTable.Click
        Try
            'マウスの位置を取得する
            Dim p As Point = System.Windows.Forms.Cursor.Position
            '呼び出し済み対応---------------------------------------------------START

            ''チェックマーク分の隙間を表示しないようにする
            Cls_CTableMenu.ShowCheckMargin = False
            ''アイコン分の隙間を表示しないようにする
            Cls_CTableMenu.ShowImageMargin = False

            ''表示
            Cls_CTableMenu.Show(p)
            '呼び出し済み対応---------------------------------------------------END
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Switches the help list to the table stored in the clicked item's Tag. The current search
    ''' controls are disposed, and the table's file info is fetched. A link entry is added for each
    ''' field of SearchHelpDispInfo(0) whose HelpListTableNo is above 0, with its HelpValueField
    ''' split on commas into one link field per linked table. The search-key display is then rebuilt
    ''' and the table's saved default key is selected. sender.Tag is read through late binding.
    ''' </summary>
    Private Sub ChangeTableMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Call UseControlInfo_Dispose()
            Cls_FileInfo = Nothing
            'メニューのタグにはテーブルのNOが入っている
            IntCls_TableNo = CType(sender.Tag, Integer)
            'クリックしたメニューと同じ名前のテーブル情報を得る
            Cls_FileInfo = ClsPub_DataFile.GetFileInfo(IntCls_TableNo)

            Dim i As Integer
            For i = 0 To Cls_FileInfo.SearchHelpDispInfo(0).HelpListTableNo.Length - 1
                If Cls_FileInfo.SearchHelpDispInfo(0).HelpListTableNo(i) > 0 Then
                    Dim ClsLinkInfo As New NSD_PG_HelpList_LinkInfo
                    ClsLinkInfo.Str_SourceFields = Cls_FileInfo.SearchHelpDispInfo(0).FieldNames(i)
                    ClsLinkInfo.Int_TableNo = Cls_FileInfo.SearchHelpDispInfo(0).HelpListTableNo(i)
                    ClsLinkInfo.Str_LinkFields = Cls_FileInfo.SearchHelpDispInfo(0).HelpValueField(i).Split(","c)
                    If Cls_LinkInfo Is Nothing Then
                        Cls_LinkInfo = New ArrayList
                    End If
                    Cls_LinkInfo.Add(ClsLinkInfo)
                End If
            Next

            If Cls_CtrlInfo Is Nothing Then
                Cls_CtrlInfo = New CYRIBEX_DenpyoDataInfo.NSD_OneTableCtrlInfo
            End If

            'ベース用の検索キー画面表示を作成
            Call SetSearchKeyName()

            ' BlnCls_SetStartCtrlValue is set before changing SelectedIndex so the resulting
            ' selection change applies start-up defaults.
            If IntCls_TableNo <> -1 Then
                '検索スタート時はデフォルトを設定する
                BlnCls_SetStartCtrlValue = True
                Cmb_SearchKeyName.SelectedIndex = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Help_SearchKeyNo(IntCls_TableNo)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' While batch updating is active, the timer is disabled during the refresh because
    ''' SetLVDataRefresh calls DoEvents, which could otherwise run another Tick inside this one.
    ''' </summary>
    Private Sub CtrlTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If BlnCls_LV_Data_BeginUpdate = True Then
                sender.Enabled = False
                SetLVDataRefresh()
                sender.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Delegate Sub LV_Data_RefreshEventHandler()
    ''' <summary>
    ''' Marshals itself to the UI thread with Invoke when needed. EndUpdate lets the rows added so
    ''' far paint, DoEvents processes that repaint, and BeginUpdate resumes batching, with the flag
    ''' kept in step with the ListView's state.
    ''' </summary>
    Private Sub SetLVDataRefresh()
        Try
            If InvokeRequired Then
                Dim d As New LV_Data_RefreshEventHandler(AddressOf SetLVDataRefresh)
                Invoke(d)
            Else

                If BlnCls_LV_Data_BeginUpdate = True Then
                    LV_Data.EndUpdate()
                    BlnCls_LV_Data_BeginUpdate = False
                    Application.DoEvents()
                    LV_Data.BeginUpdate()
                    BlnCls_LV_Data_BeginUpdate = True
                End If
                System.Windows.Forms.Application.DoEvents()

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs once: the timer turns itself off and then maximizes the form.
    ''' </summary>
    Private Sub Timer_Maximized_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer_Maximized.Tick
        Try
            DirectCast(sender, System.Windows.Forms.Timer).Enabled = False
            Me.WindowState = FormWindowState.Maximized
        Catch ex As Exception

        End Try
    End Sub

#Region "非表示"

#End Region
End Class
