' Fills the search-key selector of the help-list form and binds the form's five fixed rows of
' search controls to the search definitions in Cls_FileInfo.SearchInfo. SetSearchKeyName first
' lays out the table-switch button and key-name combo. It then builds one comma-joined field list
' per search definition in Cls_SearchFieldInfo, and sizes the text box, help button, label and
' comparison-combo arrays to the largest field count. Each row is wired to shared handlers that
' tell rows apart by array position or Tag. Finally it restores the previously chosen search
' definition in the key-name combo, or falls back to the first entry.
Option Explicit On

Imports SyneLin

Partial Public Class SFrm_HelpList
    Inherits System.Windows.Forms.Form

#Region "定数・変数定義"
    'DataFileNo

    '値入力欄の総数

    '検索キーの設定情報

    '各検索条件のヘルプボタンコントロール一覧用操作ヘルプボタンイメージ

    '表示している検索条件の元々の格納場所を保存するカウンタ

    '再表示時に条件が維持されるように、選択されたインデックスを保存

    '各テーブルのヘルプコンボボックスに表示するヘルプリスト一覧

    '使用テーブルのテーブル番号

    '入力ボックス間の垂直方向幅

    '画面サイズ変化時の各コントロールのリサイズ比率

    '検索ボタン押下時に検索してよいかの判定用
#End Region

#Region "自クラスのデータ操作関連"

    '''=========================================================================
    '''<summary>検索キー名称コンボボックスのリストデータをセットする</summary>
    '''=========================================================================
    Private Sub SetSearchKeyName()
        ' Every exception in the setup below is caught and discarded, so a failure part way
        ' through leaves the remaining arrays and controls as they were and the caller is not
        ' told.
        Try
            '使用するテーブル数が１つなら、テーブル切り替えボタンは使用不可
            If IntCls_UsedTableNo.Length = 1 Then
                ' With one table there is nothing to switch, so the button is hidden and the
                ' key-name combo takes its place at the left edge.
                With Me.Btn_CTable
                    .Enabled = False
                    .Visible = False
                End With

                With Me.Cmb_SearchKeyName
                    .Left = 5
                    .Top = 2
                    .Width = 143
                End With
            Else
                ' Both branches keep the combo's right edge at 148 (5 + 143), so the layout does
                ' not shift between single-table and multi-table files.
                With Me.Btn_CTable
                    .Enabled = True
                    .Visible = True
                    .Left = 5
                    .Top = 2
                End With

                With Me.Cmb_SearchKeyName
                    ' The combo starts 6 pixels to the right of the button and gives up the same
                    ' width; for example, a 20-pixel button puts the combo at Left 31 with Width
                    ' 117, and 31 + 117 still ends at 148.
                    .Left = Me.Btn_CTable.Left + Me.Btn_CTable.Width + 6
                    .Top = 2
                    .Width = 143 - (Me.Btn_CTable.Width + 6)
                End With
            End If

            ' The list is cleared before refilling so repeated calls do not stack duplicate key
            ' names; the early exit below leaves it empty when no search definitions exist.
            Me.Cmb_SearchKeyName.Items.Clear()

            With Cls_FileInfo
                If .SearchInfo Is Nothing Then
                    Exit Sub
                End If

                Dim Cnt1 As Integer
                For Cnt1 = 0 To .SearchInfo.Length - 1
                    ' Only definitions whose first DispListStyle value has bit 1 set appear in the
                    ' key-name combo; the others are skipped here but still get field info and
                    ' controls below.
                    If (.SearchInfo(Cnt1).SearchHelpDispInfo.DispListStyle(0) And 1) <> 0 Then
                        ' The array is sized by the SearchInfo index rather than by a running
                        ' count, so a skipped definition leaves a Nothing slot and positions keep
                        ' matching SearchInfo indexes.
                        ReDim Preserve Cls_HelpComboBoxList(Cnt1)
                        Cls_HelpComboBoxList(Cnt1) = New NSDSearchDataInfo.NSD_HelpSelsectDispInfo
                        Cls_HelpComboBoxList(Cnt1).Cls_SearchDataNameInfo = .SearchInfo(Cnt1)
                        Cls_HelpComboBoxList(Cnt1).Name = CStr(Cls_HelpComboBoxList(Cnt1).Cls_SearchDataNameInfo.Name.Clone)
                        ' Int_Index keeps the SearchInfo position, because a combo position
                        ' differs from it once any definition has been filtered out; the final
                        ' selection step matches on this value.
                        Cls_HelpComboBoxList(Cnt1).Int_Index = Cnt1

                        Me.Cmb_SearchKeyName.Items.Add(Cls_HelpComboBoxList(Cnt1))
                    End If
                Next
            End With

            '最大値入力欄数
            Dim IntCls_MaxItemCount As Integer

            ' Upper bound 4 gives five flags each for text boxes, labels and comparison combos,
            ' matching the five physical rows on the form.
            ReDim BlnCls_Enabled_TextBox(4)
            ReDim BlnCls_Enabled_Label(4)
            ReDim BlnCls_Enabled_SearchCmb(4)

            '各テーブルの検索キーを集計していき、その検索キー全体の配列情報を作成する
            With Cls_FileInfo
                '集計用一時変数
                Dim IntCnt1 As Integer
                Dim IntCnt2 As Integer
                Dim IntCnt3 As Integer

                'キーの最大想定数を初期値として設定しておく
                IntCls_MaxItemCount = 0

                '初期設定
                Cls_SearchFieldInfo = Nothing

                '検索情報の数に合わせ、検索項目を作成
                For IntCnt1 = 0 To .SearchInfo.Length - 1

                    'もし、テーブル単位のキー数の方が、現在の最大キー数より多ければ入れ替える
                    'Cls_SearchFieldInfoにデータをセット
                    If IntCls_MaxItemCount < .SearchInfo(IntCnt1).FieldNames.Length - 1 Then
                        ' IntCls_MaxItemCount is an upper bound, not a count: definitions with 2
                        ' and 3 field names give 2, which later produces three rows (indexes 0 to
                        ' 2).
                        IntCls_MaxItemCount = .SearchInfo(IntCnt1).FieldNames.Length - 1
                    End If

                    '検索フィールド情報の要素数を1つ増やす
                    ReDim Preserve Me.Cls_SearchFieldInfo(IntCls_SearchKeyItemCount)

                    ' Entries are appended at IntCls_SearchKeyItemCount, which is advanced once
                    ' per definition, so Cls_SearchFieldInfo follows SearchInfo order.
                    Me.Cls_SearchFieldInfo(IntCls_SearchKeyItemCount) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO()

                    With Me.Cls_SearchFieldInfo(IntCls_SearchKeyItemCount)
                        '各キーフィールド名を再設定
                        .FieldName = Nothing

                        ' Joins the definition's field names with commas, adding a separator only
                        ' once something is already present; names A, B and C become "A,B,C".
                        For IntCnt2 = 0 To Cls_FileInfo.SearchInfo(IntCnt1).FieldNames.Length - 1
                            If Not String.IsNullOrEmpty(.FieldName) Then
                                .FieldName &= ","
                            End If
                            .FieldName &= Cls_FileInfo.SearchInfo(IntCnt1).FieldNames(IntCnt2).Clone
                        Next

                        .SearchData = Nothing
                    End With

                    ' Advancing the counter here makes the next definition's ReDim Preserve grow
                    ' the array by exactly one element.
                    IntCls_SearchKeyItemCount += 1
                Next

                '##########################################
                'ここより画面上のコントロールと関連付けする
                '##########################################
                '最後に入力欄間のマージンをセット
                IntCnt3 = Me.IntCls_OneTextVerticalSpace

                '最大検索項目数に合わせ、各コントロールの初期設定を行う
                ReDim Cls_CtrlInfo.Cls_TextBox(IntCls_MaxItemCount)

                ' One NSDTextBox wrapper is created per row up to the largest field count, but
                ' only indexes 0 to 4 have a physical text box; any larger index ends the loop.
                For IntCnt1 = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                    Cls_CtrlInfo.Cls_TextBox(IntCnt1) = New NSDTextBox

                    Select Case IntCnt1
                        Case 0
                            Cls_CtrlInfo.Cls_TextBox(IntCnt1).SetTextBox = Txt_SearchString01
                        Case 1
                            Cls_CtrlInfo.Cls_TextBox(IntCnt1).SetTextBox = Txt_SearchString02
                        Case 2
                            Cls_CtrlInfo.Cls_TextBox(IntCnt1).SetTextBox = Txt_SearchString03
                        Case 3
                            Cls_CtrlInfo.Cls_TextBox(IntCnt1).SetTextBox = Txt_SearchString04
                        Case 4
                            Cls_CtrlInfo.Cls_TextBox(IntCnt1).SetTextBox = Txt_SearchString05

                        Case Else
                            Exit For
                    End Select

                    'テキストボックスを表示してテキスト入力もできるように
                    If IntCnt1 <> 0 Then
                        ' Row 0 is not touched here, so only the extra rows are made visible and
                        ' enabled by this call.
                        Cls_CtrlInfo.Cls_TextBox(IntCnt1).SetTextBox.Visible = True
                        Cls_CtrlInfo.Cls_TextBox(IntCnt1).SetTextBox.Enabled = True
                    End If

                    'テキストボックス自体の初期値設定
                    With Cls_CtrlInfo.Cls_TextBox(IntCnt1)
                        '入力可能な文字種を設定
                        .InputString = NSDTextBox.INPUT_STRING.ALL
                        ' All rows share the same input rules, status-bar label, font scaling and
                        ' system colours, so they look and behave alike whichever definition is
                        ' chosen.
                        .GotFocusSelectedText = True
                        .BackColorChange = True
                        .LabelColorChange = True

                        .SetToolStripStatusLabel = ToolStripStatusLabel1

                        .InputTextChangeWidth = False
                        .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                        .FontSizeRate = Me.SngCls_FontRate
                        ' The input font keeps the designer's font family but takes its size from
                        ' GetTextFontSize, so scaling changes only the size.
                        .SetInputFont = New Font(.SetTextBox.Font.FontFamily, GetTextFontSize())

                        '入力ボックスフォーカス時の背景色を設定
                        .GotFocusColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                        .GotFocus_LabelColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                        .GotFocus_ComboBoxColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                        .TextBoxForColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor

                    End With

                    ' Every row goes to the same KeyDown, key and lost-focus handlers; those
                    ' handlers must work out from the sender which row raised the event.
                    AddHandler Cls_CtrlInfo.Cls_TextBox(IntCnt1).SetTextBox.KeyDown, AddressOf Txt_SearchTextBox_KeyDown
                    AddHandler Cls_CtrlInfo.Cls_TextBox(IntCnt1).Event_TextKeyDown, AddressOf TextKeyDown
                    AddHandler Cls_CtrlInfo.Cls_TextBox(IntCnt1).Event_TextLostFocus, AddressOf TextBox_LostFocus
                Next

                'ドロップダウンコンボボタン用のイメージイメージを取得
                If Cls_DropDownComboButtonImage Is Nothing Then
                    ' The drop-down image is fetched only while the cached field is Nothing, so
                    ' later calls reuse the same image.
                    Dim Cls_ControlInfo As New NSDClass.NSD_ControlInfo()

                    Cls_DropDownComboButtonImage = Cls_ControlInfo.GetDropDownComboButtonImage()
                    Cls_ControlInfo = Nothing
                End If

                'ヘルプリストコンボボタンを集計されたキー数に合わせて初期化
                ReDim Cls_HelpList(IntCls_MaxItemCount)

                '各コントロール操作処理時に利用する関連づけ
                For IntCnt1 = 0 To Cls_HelpList.Length - 1
                    Select Case IntCnt1
                        Case 0
                            Cls_HelpList(IntCnt1) = Btn_HelpList01
                        Case 1
                            Cls_HelpList(IntCnt1) = Btn_HelpList02
                        Case 2
                            Cls_HelpList(IntCnt1) = Btn_HelpList03
                        Case 3
                            Cls_HelpList(IntCnt1) = Btn_HelpList04
                        Case 4
                            Cls_HelpList(IntCnt1) = Btn_HelpList05

                        Case Else
                            Exit For
                    End Select

                    ' Each button gets its own clone of the cached image rather than the shared
                    ' instance; without the cached image the buttons keep their designer
                    ' background.
                    If Not Cls_DropDownComboButtonImage Is Nothing Then
                        'ヘルプリストコンボボタンのイメージを設定
                        Cls_HelpList(IntCnt1).BackgroundImage = CType(Cls_DropDownComboButtonImage.Clone(), Image)
                    End If

                    'コントロールの操作を可能にするイベントを追加
                    AddHandler Cls_HelpList(IntCnt1).Click, AddressOf Btn_HelpList_Click
                Next

                'テキストボタンとセットになるテキストボックスコントロールをセット
                'テキストボックス関連のコントロール情報を設定
                Cls_UseTextBox = New NSDTextBox

                'テキストボックス自体の初期値設定
                With Cls_UseTextBox
                    ' Unlike the search rows, this wrapper pairs a text box with a combo box,
                    ' accepts digits only, and shows the usage-kind prompt (0 in use, 1 stopped, 2
                    ' deleted) as its custom message.
                    .SetTextBox = Me.Txt_UseKind
                    .SetComboBox = Me.Cmb_UseKind

                    '入力可能な文字種を設定
                    .InputString = NSDTextBox.INPUT_STRING.Number
                    .GotFocusSelectedText = True
                    .BackColorChange = True
                    .LabelColorChange = True

                    .SetToolStripStatusLabel = ToolStripStatusLabel1

                    .InputTextChangeWidth = False
                    .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                    .FontSizeRate = Me.SngCls_FontRate
                    .SetInputFont = New Font(.SetTextBox.Font.FontFamily, GetTextFontSize())

                    'コメントダイアログ表示時に再表示するコメント
                    .InputCustomMsg = "使用種類(0:使用中 1:停止中 2:削除)を入力します。"

                    'テキストボックスフォーカス時の背景色を設定
                    .GotFocusColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                    .GotFocus_LabelColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                    .GotFocus_ComboBoxColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                    .TextBoxForColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor
                End With

                ' Only the raw KeyDown event is hooked for this box; the wrapper's own key and
                ' lost-focus events used by the search rows are not subscribed.
                AddHandler Cls_UseTextBox.SetTextBox.KeyDown, AddressOf Txt_SearchTextBox_KeyDown

                ' Label arrays take the help-button array's length, which equals the text-box
                ' count, so label, value label, text box and help button share an index per row.
                ReDim Cls_SearchLabel(Cls_HelpList.Length - 1)
                For IntCnt1 = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                    Select Case IntCnt1
                        Case 0
                            Cls_SearchLabel(IntCnt1) = Lbl_SearchString01
                        Case 1
                            Cls_SearchLabel(IntCnt1) = Lbl_SearchString02
                        Case 2
                            Cls_SearchLabel(IntCnt1) = Lbl_SearchString03
                        Case 3
                            Cls_SearchLabel(IntCnt1) = Lbl_SearchString04
                        Case 4
                            Cls_SearchLabel(IntCnt1) = Lbl_SearchString05

                        Case Else
                            Exit For

                    End Select
                Next

                ReDim Cls_SearchValueLabel(Cls_HelpList.Length - 1)
                For IntCnt1 = 0 To Cls_CtrlInfo.Cls_TextBox.Length - 1
                    Select Case IntCnt1
                        Case 0
                            Cls_SearchValueLabel(IntCnt1) = Lbl_SearchValue01
                        Case 1
                            Cls_SearchValueLabel(IntCnt1) = Lbl_SearchValue02
                        Case 2
                            Cls_SearchValueLabel(IntCnt1) = Lbl_SearchValue03
                        Case 3
                            Cls_SearchValueLabel(IntCnt1) = Lbl_SearchValue04
                        Case 4
                            Cls_SearchValueLabel(IntCnt1) = Lbl_SearchValue05

                        Case Else
                            Exit For

                    End Select
                Next

                ' One remembered index is kept per row (first dimension) and per search definition
                ' (second dimension), so each definition can restore its own earlier choices.
                ReDim IntCls_BeforeKeyIndex(IntCls_MaxItemCount, Cls_FileInfo.SearchInfo.Length - 1)

                '検索キー数に合わせた初期設定
                ReDim Cls_SearchComboBox(Cls_HelpList.Length - 1)
                For IntCnt1 = 0 To Cls_SearchComboBox.Length - 1
                    Select Case IntCnt1
                        Case 0
                            Cls_SearchComboBox(IntCnt1) = Cmb_SearchString01
                        Case 1
                            Cls_SearchComboBox(IntCnt1) = Cmb_SearchString02
                        Case 2
                            Cls_SearchComboBox(IntCnt1) = Cmb_SearchString03
                        Case 3
                            Cls_SearchComboBox(IntCnt1) = Cmb_SearchString04
                        Case 4
                            Cls_SearchComboBox(IntCnt1) = Cmb_SearchString05
                        Case Else
                            Exit For
                    End Select

                    '検索キーの数の数だけ選べる検索方式コンボボックスに、それぞれ選択可能とする検索方式の文字列をセット
                    With Cls_SearchComboBox(IntCnt1)
                        ' Clearing first keeps the ten comparison kinds from piling up when this
                        ' setup runs again.
                        .Items.Clear()

                        .Items.Add(New NSD_PG_HelpList_SearchKind("同じ (=)", NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL))
                        .Items.Add(New NSD_PG_HelpList_SearchKind("小さい (<)", NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT))
                        .Items.Add(New NSD_PG_HelpList_SearchKind("大きい (>)", NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT))
                        .Items.Add(New NSD_PG_HelpList_SearchKind("同じか小さい (<=)", NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT_EQUAL))
                        .Items.Add(New NSD_PG_HelpList_SearchKind("同じか大きい (>=)", NSDDataFile.NSD_SEARCH_GET_STYLE.GET_GT_EQUAL))
                        .Items.Add(New NSD_PG_HelpList_SearchKind("等しくない (<>)", NSDDataFile.NSD_SEARCH_GET_STYLE.GET_NOT_EQUAL))
                        .Items.Add(New NSD_PG_HelpList_SearchKind("含まれる (Like)", NSDDataFile.NSD_SEARCH_GET_STYLE.GET_CONTAIN))
                        .Items.Add(New NSD_PG_HelpList_SearchKind("含まれない (Not Like)", NSDDataFile.NSD_SEARCH_GET_STYLE.GET_NOTCONTAIN))
                        .Items.Add(New NSD_PG_HelpList_SearchKind("先頭一致", NSDDataFile.NSD_SEARCH_GET_STYLE.GET_FIRST_EQUAL))
                        .Items.Add(New NSD_PG_HelpList_SearchKind("後方一致", NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LAST_EQUAL))

                        ' Index 4 is the fifth item added, "同じか大きい (>=)" (GET_GT_EQUAL), so every
                        ' row starts with greater-or-equal; it is set before the handler is
                        ' attached below.
                        .SelectedIndex = 4

                        ' Each later combo is placed below the previous one by its height plus
                        ' IntCls_OneTextVerticalSpace; row 0 keeps its designer position and
                        ' visibility.
                        If IntCnt1 <> 0 Then
                            'コンボボックスの位置設定
                            Cls_SearchComboBox(IntCnt1).Top = Cls_SearchComboBox(IntCnt1 - 1).Top + Cls_SearchComboBox(IntCnt1 - 1).Height + IntCnt3
                            Cls_SearchComboBox(IntCnt1).Visible = True
                            Cls_SearchComboBox(IntCnt1).Enabled = True
                        End If

                        ' The Tag holds the row index so the shared SelectedIndexChanged handler
                        ' can tell which row changed.
                        Cls_SearchComboBox(IntCnt1).Tag = IntCnt1
                        AddHandler Cls_SearchComboBox(IntCnt1).SelectedIndexChanged, AddressOf Cmb_SearchString_SelectedIndexChanged
                    End With
                Next

                'ヘルプ情報がセットされていれば選択行数があるのでそれを設定
                If Me.Cmb_SearchKeyName.Items.Count <> 0 Then
                    ' IntCls_SearchInfoNo is a SearchInfo index, so it is compared with each
                    ' item's Int_Index, not with the combo position; if no item matches, the
                    ' selection is left unchanged.
                    If IntCls_SearchInfoNo <> -1 Then
                        For IntCnt1 = 0 To Me.Cmb_SearchKeyName.Items.Count - 1
                            If CType(Me.Cmb_SearchKeyName.Items.Item(IntCnt1), NSDSearchDataInfo.NSD_HelpSelsectDispInfo).Int_Index = IntCls_SearchInfoNo Then
                                Me.Cmb_SearchKeyName.SelectedIndex = IntCnt1
                                Exit For
                            End If
                        Next
                    Else
                        ' With no remembered definition (-1), the first listed key name is
                        ' selected.
                        Me.Cmb_SearchKeyName.SelectedIndex = 0
                    End If
                End If
            End With
        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
