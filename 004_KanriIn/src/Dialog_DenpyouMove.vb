''' <summary>
''' Edits, for one slip data file and style at a time, which slip header, detail and footer fields
''' carry a move flag and in what move order, kept as a move-info list that NSDSystemTableWrite
''' reads and writes. Load fills the combo with one entry per usable slip style. Picking an entry
''' loads its list, folds the repeated detail rows into one row per field, and shows the fields in
''' the ListView in move-state order. Ticking Chk_Change switches to edit mode: ticks may change,
''' Up/Down swap a row with a neighbour of the same section, and the combo is locked. OK or the
''' write key run GetListViewBuff, which turns the displayed order and ticks back into move-state
''' numbers and after-move counts over all detail rows, and then save the list. Bln_FooterChange,
''' one flag per combo entry, records whether that entry's footer numbers are currently shifted down
''' to list positions, so loading and saving stay paired.
''' </summary>
Public Class Dialog_DenpyouMove

#Region " メンバー定数宣言 "
    '移動順設定のクラス
    Private Cls_SystemTableWrite As NSDSystemTableWrite = Nothing

    '移動する情報
    Private IntCls_TableNo As Integer = Global.Menu.NSDSystemTable.TableNo.Tbl_UriageDenpyou
    ''' <summary>
    ''' Header and detail table numbers of the selected slip, set together in
    ''' Cmb_DenpyouName_SelectedIndexChanged_Sub from a fixed pairing per slip table; both stay
    ''' Tbl_Unknown until a slip entry is picked.
    ''' </summary>
    Private IntCls_Header_TableNo As Global.Menu.NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
    Private IntCls_Meisai_TableNo As Global.Menu.NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
    Private IntCls_DataStyleNo As Integer = 0

    'チェック状態が変わったかどうか　これはListView利用のためユーザー操作でも内部処理でもチェックボックスが変わる為内部処理のときにそれを処理をしないようにする為利用する
    Private BlnCls_ItemCheckChange As Boolean = True

    'フッダーの処理を行ったか
    Private Bln_FooterChange() As Boolean = Nothing


#End Region


#Region " 列挙型宣言 "
    ''' <summary>
    ''' Column indices in the order the ListView columns are added: 0 is the check column, 1 the
    ''' section title that the Up/Down logic compares, 2 the field name.
    ''' </summary>
    Private Enum NSDColumnsNo As Integer
        Columns_GroupNo
        Columns_Title
        Columns_Name
    End Enum

#End Region

#Region " サブクラス宣言 "
    '一画面に表示する情報　移動
    Private Class NSD_PG_MOVEINFO
        ''' <summary>
        ''' Wraps one entry of the loaded move list with its position in that list, so that the
        ''' original position survives in MoveInfo.IndexNo after entries are re-placed by move-state
        ''' number.
        ''' </summary>
        Friend Cls_MoveInfo As NSDControlMove.NSD_CM_MoveInfo = Nothing
        Friend IntCls_IndexNo As Integer = 0
    End Class

    ''' <summary>
    ''' Per-row data kept in each ListViewItem.Tag; GetListViewBuff reads it to find where in the
    ''' saved list the row's tick and numbers belong.
    ''' </summary>
    Private Class NSD_PG_Item
        Friend Cls_ItemInfo As NSDControlMove.NSD_CM_MoveInfo = Nothing
        Friend Int_IndexNo As Integer = -1
        ''' <summary>
        ''' Position of the entry in the saved list. For a detail field this is its row-1 entry, and
        ''' the same field on row r (counted from 0) sits at this index plus r times
        ''' (IntCls_Meisai_MaxIndex + 1).
        ''' </summary>
        Friend Int_BufferIndexNo As Integer = -1
        ''' <summary>
        ''' Group number of the table item as text, or "G" plus the row's move-state slot when the
        ''' item has group -1.
        ''' </summary>
        Friend Str_GroupNo As String = Nothing
    End Class
#End Region

#Region " メンバー変数宣言 "
    '専用伝票　大伝票番号
    Private IntCls_ExclusiveDenpyouLargeKindNo As Global.Menu.NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO = Global.Menu.NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Unknown
    ''' <summary>
    ''' Together with IntCls_ExclusiveDenpyouLargeKindNo and IntCls_MoveDataStyleNo this forms the
    ''' key passed to DenpyouMeisaiMoveInfo on every read and write in this form, so all three must
    ''' describe the selected entry before OK or Btn_Init run.
    ''' </summary>
    Private IntCls_S_Style As NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_UNKNOWN  '再建のスタイル

    'データスタイル
    Private IntCls_MoveDataStyleNo As Integer = -1

    'TBLフィールド　名　テーブル　情報
    Private IntCls_Meisai_MaxIndex As Integer = -1       '明細の　最大フィールド数
    ''' <summary>
    ''' Number of detail rows a slip has; GetListViewBuff repeats each detail field's number and
    ''' tick over this many rows. Example: with IntCls_Meisai_MaxIndex 9 the stride is 10, so the
    ''' field at buffer index 4 also sits at 14, 24 and so on.
    ''' </summary>
    Private IntCls_MaxMeisaiGyouCount As Integer = 0    '明細行数

#End Region

#Region " フォーム条件設定関数 "
#End Region

#Region " Windows フォーム デザイナで生成されたコード "


#End Region
#Region " ボタン　押下 "
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            OK_Button_Click_Sub()
            ' The button carries no DialogResult (Mono would close the dialog before this handler
            ' saves): the dialog closes here, after the save.
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shared by the OK button and the write key. The ListView is copied into the move list first,
    ''' because ticks and Up/Down swaps change only the ListView until then.
    ''' </summary>
    Private Sub OK_Button_Click_Sub()
        Try
            ''書き込み　移動ファイル
            '最後にListViewを見てどうチェックされているかを反映する
            GetListViewBuff()

            ' Fetches the list with the same three keys that GetListViewBuff used and hands it to
            ' Write_DenpyouMoveInfo to be saved.
            Cls_SystemTableWrite.Write_DenpyouMoveInfo(Cls_SystemTableWrite.DenpyouMeisaiMoveInfo(IntCls_ExclusiveDenpyouLargeKindNo, IntCls_S_Style, IntCls_MoveDataStyleNo))
            NSDMsgBox("登録しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
            ' Clearing Chk_Change raises its CheckedChanged handler, which returns the dialog to
            ' view mode: combo enabled, OK and Up/Down disabled, ticks locked.
            Chk_Change.Checked = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the displayed order and ticks into the move list of the selected entry. Header and
    ''' detail rows get their ListView position as move-state number, and detail numbers and ticks
    ''' go to every detail row. Footers are numbered after all expanded detail rows. For each ticked
    ''' row, the previous ticked row also receives, as its after-move count, how many positions lie
    ''' between them.
    ''' </summary>
    Private Sub GetListViewBuff()
        Dim IntCnt As Integer
        Dim IntCntAnyStyle As Integer
        ' Buffer index of the last ticked row, -1 until the first ticked row is seen; unticked
        ' rows before that add nothing to IntMoveNo.
        Dim IntOKBuffIndexCount As Integer = -1
        ' Section of the last ticked row; it decides whether that row's count goes to one entry or
        ' to the field on every detail row.
        Dim IntOKHeaderMeisaiStyle As Integer = -1
        ' Running number over the expanded list: one per header, one per detail field per row and
        ' one per footer; footers take it as their move-state number.
        Dim IntOKBuffIndexStyleNo As Integer = 0
        With LV_List1

            ' Distance from the last ticked row in displayed rows: 0 right after a tick, then 2, 3
            ' and so on for each unticked row in between.
            Dim IntMoveNo As Integer = 0

            Dim MoveInfo As NSDControlMove.NSD_CM_MoveInfo_List = Nothing

            '一行プラス　さらに実データ　1、にの、2、3　　１個目は別処理のときに入れる

            '全部のコントロールを元に１つずつ追加、ただし、明細部は、実際行数分、増える
            MoveInfo = Cls_SystemTableWrite.DenpyouMeisaiMoveInfo(IntCls_ExclusiveDenpyouLargeKindNo, IntCls_S_Style, IntCls_MoveDataStyleNo)

            ' The loop index is the displayed position, which becomes the move-state number of
            ' header and detail rows.
            For IntCnt = 0 To .Items.Count - 1

                'アイテム取得
                With .Items(IntCnt)

                    Dim Cls_PGItem As NSD_PG_Item = CType(.Tag, NSD_PG_Item)

                    Dim TmpMoveNo As Integer = Cls_PGItem.Cls_ItemInfo.IntCls_IndexNo

                    '作成するIndexNoテーブル　伝票メンバー時
                    Dim WriteItemTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

                    '書き込む移動順番号
                    Dim IntSetMoveStateNo As Integer = IntCnt

                    Select Case Cls_PGItem.Cls_ItemInfo.IntCls_HeaderMeisaiStyle
                        Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                            'ヘッダー
                            IntOKBuffIndexStyleNo += 1

                        ' Example: 3 header fields and 2 detail fields over 5 rows leave the
                        ' counter at 3 + 2 × 5 = 13 when footers follow the other sections, so the
                        ' first footer gets 13 and the next one 14.
                        Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                            'フッター
                            IntSetMoveStateNo = IntOKBuffIndexStyleNo
                            IntOKBuffIndexStyleNo += 1

                    End Select

                    'テーブルNO取得する
                    Select Case Cls_PGItem.Cls_ItemInfo.IntCls_HeaderMeisaiStyle
                        Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                            'テーブルNo取得
                            WriteItemTableNo = IntCls_Meisai_TableNo
                            ' Writes the same number and tick to this field on every detail row,
                            ' stepping by IntCls_Meisai_MaxIndex + 1, and advances the footer
                            ' counter once per row.
                            For IntCntAnyStyle = 0 To (IntCls_MaxMeisaiGyouCount - 1)
                                MoveInfo.List(Cls_PGItem.Int_BufferIndexNo + (IntCntAnyStyle * (IntCls_Meisai_MaxIndex + 1))).IntCls_MoveStateNo = IntSetMoveStateNo
                                MoveInfo.List(Cls_PGItem.Int_BufferIndexNo + (IntCntAnyStyle * (IntCls_Meisai_MaxIndex + 1))).BlnCls_Move = .Checked
                                IntOKBuffIndexStyleNo += 1

                            Next
                        Case Else
                            ''テーブルNo取得
                            WriteItemTableNo = IntCls_Header_TableNo
                            MoveInfo.List(Cls_PGItem.Int_BufferIndexNo).IntCls_MoveStateNo = IntSetMoveStateNo
                            MoveInfo.List(Cls_PGItem.Int_BufferIndexNo).BlnCls_Move = .Checked

                    End Select

                    ' Reads back the tick just stored; for a detail field the row-1 entry stands
                    ' for all of its rows.
                    If (MoveInfo.List(Cls_PGItem.Int_BufferIndexNo).BlnCls_Move) Then
                        '移動する時で移動の最初ではない場合は、今までの情報を、その行に入れる
                        If IntOKBuffIndexCount <> -1 Then
                            ' Example: ticked A, unticked B and C, then ticked D. IntMoveNo is 2
                            ' after B and 3 after C, so A's after-move count becomes 3, the step
                            ' from A to D.
                            If IntMoveNo > 0 Then
                                Select Case IntOKHeaderMeisaiStyle
                                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                                        For IntCntAnyStyle = 0 To (IntCls_MaxMeisaiGyouCount - 1)
                                            MoveInfo.List(IntOKBuffIndexCount + (IntCntAnyStyle * (IntCls_Meisai_MaxIndex + 1))).IntCls_AfterMoveCount = IntMoveNo
                                        Next
                                    Case Else
                                        'ヘッダー、フッダー
                                        Select Case Cls_PGItem.Cls_ItemInfo.IntCls_HeaderMeisaiStyle
                                            ' When the current ticked row is a footer and the
                                            ' previous ticked row is a header or footer, nothing
                                            ' is written to the previous row.
                                            Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                                            Case Else
                                                MoveInfo.List(IntOKBuffIndexCount).IntCls_AfterMoveCount = IntMoveNo
                                        End Select
                                End Select
                            Else
                                '移動なしの時は、1行で、次のIndexNoが一つ移動するので1を入れておく
                                Select Case IntOKHeaderMeisaiStyle
                                    ' Adjacent ticked rows: the previous one is one step from the
                                    ' current one, so its count is 1.
                                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                                        For IntCntAnyStyle = 0 To (IntCls_MaxMeisaiGyouCount - 1)
                                            MoveInfo.List(IntOKBuffIndexCount + (IntCntAnyStyle * (IntCls_Meisai_MaxIndex + 1))).IntCls_AfterMoveCount = 1
                                        Next
                                    Case Else
                                        'ヘッダー、フッダー
                                        Select Case Cls_PGItem.Cls_ItemInfo.IntCls_HeaderMeisaiStyle
                                            Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                                            Case Else
                                                MoveInfo.List(IntOKBuffIndexCount).IntCls_AfterMoveCount = 1
                                        End Select
                                End Select
                            End If
                        End If

                        '一つ先のIndexNoに移動する為、したのデータ入力時に移動数を入れる為、覚えておく
                        IntOKHeaderMeisaiStyle = Cls_PGItem.Cls_ItemInfo.IntCls_HeaderMeisaiStyle
                        ' Holds the buffer slot of this ticked row, so the writes above put the
                        ' count on this row when the next ticked row is reached, in any order.
                        IntOKBuffIndexCount = Cls_PGItem.Int_BufferIndexNo

                        '移動がある場合だけ　移動数をカウントしています。
                        IntMoveNo = 0

                    Else
                        ' Unticked rows count only after a ticked row has been seen. The first one
                        ' sets 2 so that the count equals the distance from that ticked row to the
                        ' next ticked one.
                        If IntOKBuffIndexCount <> -1 Then
                            Select Case IntMoveNo
                                Case 0
                                    '初めてであれば、一つ移動させる
                                    IntMoveNo = 2
                                Case Else
                                    'それ以降なら、前に追加する
                                    IntMoveNo += 1
                            End Select
                        End If
                    End If

                End With

            Next

        End With
        ' The footers hold their numbers after all detail rows again, so the next listing of this
        ' entry shifts them again.
        Bln_FooterChange(Cmb_DenpyouName.SelectedIndex) = False
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            Cancel_Button_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Closes without writing; ListView changes that OK has not saved are dropped.
    ''' </summary>
    Private Sub Cancel_Button_Click_Sub()
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region " フォーム　クロース "
    ''' <summary>
    ''' Runs when the form loads. It prepares the writer, builds the combo of editable slip styles,
    ''' applies the display-size setting and centres the form.
    ''' </summary>
    Private Sub Dialog_DenpyouMove_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' The writer is created when the field is still Nothing, and starts with no input and
            ' an unknown style before any slip is chosen.
            If Cls_SystemTableWrite Is Nothing Then
                Cls_SystemTableWrite = New NSDSystemTableWrite
                Cls_SystemTableWrite.Init_InputInfo(Nothing, -1, -1)
                Cls_SystemTableWrite.Init_DM_MoveInfo(Nothing, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_UNKNOWN, -1)
            End If

            ''会社の会社情報の大伝票情報を得る
            '会社の設定している情報から、伝票大分類を得る事ができる
            Dim CorpDLSAry(14) As Boolean
            ' Marks in CorpDLSAry each large slip category used by an enabled exclusive style of
            ' the company; the array holds categories 0 to 14.
            With ClsPub_Table.MyCompanyInfo
                For IntCnt As Integer = 0 To (.Cls_MyName.Length - 1)
                    'リストがあるか調査
                    If (.ExclusiveDenpyouStyle(CType(IntCnt, NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO))) Then
                        If .Cls_MyName(IntCnt) IsNot Nothing Then
                            CorpDLSAry(.Cls_MyName(IntCnt).DenpyouLargeStyle) = True
                        End If
                    End If
                Next

            End With

            ''データファイルから当てはまる情報を得る
            With cmb_DenpyouName
                ' Items are rebuilt from scratch, and Bln_FooterChange grows in step with them, so
                ' index i of both refers to the same entry.
                .Items.Clear()

                ' Goes through the data files in use; only slip-type files (STYLE_DENPYOU) add
                ' entries, and other files fall to the empty Case Else.
                For IntCnt As Integer = 0 To ClsPub_DataFile.UseTableName.Count - 1
                    Dim TmpDataFileInfo As NSDDataFile.NSD_DataFileInfo = ClsPub_DataFile(CType(ClsPub_DataFile.UseTableName(IntCnt), NSDDataFile.NSD_DataFileInfoName).FileNo)

                    Dim TmpDataTableStyle As NSDDataFile.NSD_DATA_TABLE_STYLE = TmpDataFileInfo.DataTableStyle
                    Dim ClsTableNo As NSDSystemTable.TableNo
                    Dim IntDataStyleStartNo As Integer = 0
                    Dim IntDataStyleEndNo As Integer = 0

                    Select Case TmpDataTableStyle

                        Case Global.Menu.NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU
                            Select Case TmpDataFileInfo.DataTableDenpyouStyle
                                ' A single-data file keeps the style range at 0 to 0, which gives
                                ' one combo entry under the plain name.
                                Case Global.Menu.NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_ONE_DATA
                                Case Global.Menu.NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_ONE_ANY_STYLE_DATA
                                    ' Files with several styles get one candidate per FileClass
                                    ' element, for example styles 0 to 3 when FileClass has four
                                    ' elements.
                                    If IsArray(TmpDataFileInfo.FileClass) = True Then
                                        IntDataStyleEndNo = TmpDataFileInfo.FileClass.Length - 1
                                    End If

                                Case Global.Menu.NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI_ANY_STYLE
                                    If IsArray(TmpDataFileInfo.FileClass) = True Then
                                        IntDataStyleEndNo = TmpDataFileInfo.FileClass.Length - 1
                                    End If

                            End Select

                            ' The slip table number decides below whether styles are filtered by
                            ' company category.
                            ClsTableNo = ClsPub_DataFile.GetTableNo(TmpDataFileInfo.FileNo)

                            Dim BlnUseStyle() As Boolean = Nothing

                            ' One flag per candidate style, all False until set below.
                            ReDim BlnUseStyle(IntDataStyleEndNo)

                            '表示するスタイルがあるかないかを調べる
                            Select Case ClsTableNo
                                ' For the sales slip table, styles follow the company's large
                                ' categories. Category 1 enables styles 1 and 2, and categories 2
                                ' to 8 enable styles 3 to 9 (category n gives style n + 1).
                                ' Category 0 and categories above 8 enable nothing.
                                Case Global.Menu.NSDSystemTable.TableNo.Tbl_UriageDenpyou
                                    For CorpDLSCnt = 0 To CorpDLSAry.Length - 1
                                        If (CorpDLSAry(CorpDLSCnt) = True) Then
                                            '納品書・請求書
                                            Select Case CorpDLSCnt
                                                Case 1
                                                    BlnUseStyle(1) = True
                                                    BlnUseStyle(2) = True
                                                Case 2
                                                    BlnUseStyle(3) = True
                                                Case 3
                                                    BlnUseStyle(4) = True
                                                Case 4
                                                    BlnUseStyle(5) = True
                                                Case 5
                                                    BlnUseStyle(6) = True
                                                Case 6
                                                    BlnUseStyle(7) = True
                                                Case 7
                                                    BlnUseStyle(8) = True
                                                Case 8
                                                    BlnUseStyle(9) = True
                                            End Select

                                        End If

                                    Next

                                ' The other slip tables offer every style of the file.
                                Case Else
                                    'すべてtrue
                                    For IntStyleCnt = 0 To (BlnUseStyle.Length - 1)
                                        BlnUseStyle(IntStyleCnt) = True
                                    Next

                            End Select

                            For IntStyleCnt = IntDataStyleStartNo To IntDataStyleEndNo
                                If BlnUseStyle(IntStyleCnt) Then
                                    Dim Str As String = ClsPub_DataFile.UseTableName(IntCnt).Name.Clone
                                    ' With more than one style, style 0 gets no entry, and each
                                    ' other style's name gets its sub-name in brackets, as in
                                    ' "Name [sub]".
                                    If IntDataStyleStartNo <> IntDataStyleEndNo Then
                                        Select Case IntStyleCnt
                                            Case 0
                                                Continue For
                                            Case Else
                                                ' When FileClassSubName has no element for this
                                                ' style, the exception is caught and the plain name
                                                ' is kept.
                                                Try
                                                    If IsArray(TmpDataFileInfo.FileClassSubName) Then
                                                        Str &= " [" & TmpDataFileInfo.FileClassSubName(IntStyleCnt) & "]"
                                                    End If
                                                Catch ex As Exception
                                                End Try
                                        End Select
                                    End If

                                    ' DataStyleNo keeps the style index, which the selection
                                    ' handler turns into the move-style key; DataObject carries
                                    ' the slip style info read there.
                                    Dim DataFileInfo2 As New NSDDataFile.NSD_DataFileInfoName
                                    With DataFileInfo2
                                        .Name = Str
                                        .FileNo = ClsPub_DataFile.UseTableName(IntCnt).FileNo
                                        .TableNo = ClsPub_DataFile.UseTableName(IntCnt).TableNo
                                        .DataStyleNo = IntStyleCnt
                                        .DataObject = TmpDataFileInfo.DataObject
                                    End With
                                    .Items.Add(DataFileInfo2)

                                    ' Grown with Preserve so earlier entries keep their flags; the
                                    ' new entry starts unshifted (False).
                                    ReDim Preserve Bln_FooterChange(.Items.Count - 1)
                                    Bln_FooterChange(.Items.Count - 1) = False

                                End If
                            Next

                        Case Else

                    End Select

                Next

            End With

            'デバイス　X/Y値の取得
            Using ClsState As New NSDClass.NSD_ControlStateInfo
                ' Records the form's initial control state, applies the configured display-size
                ' style and stores the resulting rate in SngPub_DispSizeRate.
                With ClsState
                    .GetInitState(Me)
                    .SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                    SngPub_DispSizeRate = .GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                End With
            End Using

            'スタートポジションの設定
            Using ClsStart As New NSDClass.NSD_WindowsStartPosition

                With ClsStart
                    .SetPosition(Me, Global.Menu.NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
                End With
            End Using

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Disposes the writer and clears the field.
    ''' </summary>
    Private Sub Dialog_DenpyouMove_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            If Cls_SystemTableWrite IsNot Nothing Then
                Cls_SystemTableWrite.Dispose()
                Cls_SystemTableWrite = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The write key saves only in edit mode (OK enabled) and, unlike the OK button, leaves the
    ''' dialog open; the end key cancels.
    ''' </summary>
    Private Sub Dialog_DenpyouMove_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Try


            Select Case e.KeyCode
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write
                    If (OK_Button.Enabled = True) Then
                        OK_Button_Click_Sub()
                    End If
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END
                    Dim BlnBackup As Boolean = False
                    ' While the combo's drop-down list is open, the end key does not close the
                    ' dialog.
                    If cmb_DenpyouName.DroppedDown = True Then
                        BlnBackup = True
                    End If
                    If BlnBackup = False Then
                        Cancel_Button_Click_Sub()
                    End If
            End Select

        Catch ex As Exception
        End Try

    End Sub

    Private Sub Cmb_DenpyouName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_DenpyouName.SelectedIndexChanged
        Try
            Cmb_DenpyouName_SelectedIndexChanged_Sub()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the move list for the chosen combo entry and shows it. It derives the three key values
    ''' and the header/detail tables, then asks the writer for field counts and the detail row
    ''' count. The saved list is collapsed to one entry per header, detail and footer field, those
    ''' entries are re-placed by move-state number, and the ListView is filled from them.
    ''' </summary>
    Private Sub Cmb_DenpyouName_SelectedIndexChanged_Sub()
        Try
            IntCls_DataStyleNo = Cmb_DenpyouName.SelectedIndex

            Dim TmpDataFileInfo As NSDDataFile.NSD_DataFileInfoName = CType(cmb_DenpyouName.SelectedItem, NSDDataFile.NSD_DataFileInfoName)
            Dim IntDataStyleNo As Integer = TmpDataFileInfo.DataStyleNo
            ' Example: an entry with DataStyleNo 3 reads table fields with style 3 and the move
            ' list with style 2. A single-style entry (DataStyleNo 0) uses 0 for both, because the
            ' -1 result is raised to 0.
            IntCls_MoveDataStyleNo = TmpDataFileInfo.DataStyleNo - 1
            If IntDataStyleNo = -1 Then
                IntDataStyleNo = 0
            End If
            If (IntCls_MoveDataStyleNo = -1) Then
                IntCls_MoveDataStyleNo = 0
            End If

            ' Only sales, receipt, purchase and payment slips continue; other tables leave the
            ' ListView as it was.
            Select Case TmpDataFileInfo.TableNo
                Case Global.Menu.NSDSystemTable.TableNo.Tbl_UriageDenpyou

                Case Global.Menu.NSDSystemTable.TableNo.Tbl_NyukinDenpyou

                Case Global.Menu.NSDSystemTable.TableNo.Tbl_SiireDenpyou

                Case Global.Menu.NSDSystemTable.TableNo.Tbl_SiharaiDenpyou

                Case Else
                    Exit Sub
            End Select

            '一応テーブルNo
            Dim HeaderTableNo As NSDSystemTable.TableNo = Global.Menu.NSDSystemTable.TableNo.Tbl_Unknown
            Dim MeisaiTableNo As NSDSystemTable.TableNo = Global.Menu.NSDSystemTable.TableNo.Tbl_Unknown


            '再建設定用スタイル書き込み先　入金、売り上げすべてここに書き込み
            IntCls_S_Style = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_UNKNOWN

            ' Each of the four slips has its own S-style value and its own header/detail table
            ' pair.
            Select Case TmpDataFileInfo.TableNo

                Case Global.Menu.NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    IntCls_S_Style = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                    HeaderTableNo = Global.Menu.NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    MeisaiTableNo = Global.Menu.NSDSystemTable.TableNo.Tbl_UriageMeisai

                Case Global.Menu.NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                    IntCls_S_Style = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                    HeaderTableNo = Global.Menu.NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                    MeisaiTableNo = Global.Menu.NSDSystemTable.TableNo.Tbl_NyukinMeisai

                Case Global.Menu.NSDSystemTable.TableNo.Tbl_SiireDenpyou
                    IntCls_S_Style = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                    HeaderTableNo = Global.Menu.NSDSystemTable.TableNo.Tbl_SiireDenpyou
                    MeisaiTableNo = Global.Menu.NSDSystemTable.TableNo.Tbl_SiireMeisai

                Case Global.Menu.NSDSystemTable.TableNo.Tbl_SiharaiDenpyou
                    IntCls_S_Style = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                    HeaderTableNo = Global.Menu.NSDSystemTable.TableNo.Tbl_SiharaiDenpyou
                    MeisaiTableNo = Global.Menu.NSDSystemTable.TableNo.Tbl_SiharaiMeisai

            End Select

            IntCls_Header_TableNo = HeaderTableNo
            IntCls_Meisai_TableNo = MeisaiTableNo

            '専用伝票大分類
            Dim DenpyouStyleInfo As NSD_DenpyoDataInfo.NSD_DenpyouStyleInfo = Nothing
            ' The large category is read from the slip style info at the table style index.
            If TmpDataFileInfo.DataObject IsNot Nothing Then
                DenpyouStyleInfo = CType(TmpDataFileInfo.DataObject, NSD_DenpyoDataInfo.NSD_DenpyouStyleInfo)
                '専用伝票大分類
                IntCls_ExclusiveDenpyouLargeKindNo = DenpyouStyleInfo.Int_ExclusiveDenpyouLargeKindNo(IntDataStyleNo)
            End If

            ' For these categories the move-list key uses style 0 whatever style the entry has, so
            ' their styles share one saved move order.
            Select Case IntCls_ExclusiveDenpyouLargeKindNo
                Case Global.Menu.NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu, _
                     Global.Menu.NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi, _
                     Global.Menu.NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai, _
                     Global.Menu.NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C, _
                     Global.Menu.NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E, _
                     Global.Menu.NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports, _
                     Global.Menu.NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                    IntCls_MoveDataStyleNo = 0
                Case Else
            End Select


            'フィールド数を得る
            '種類数の得る為データタイプ数を取得で、得たデータタイプのIndexNoで処理する
            Dim IntMaxIndexCount As Integer = Cls_SystemTableWrite.GetTableFieldMaxCount(HeaderTableNo, IntDataStyleNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            '明細行のフィールド数
            '明細がいくつかのフィールドにわかれているため、それごとにとる事が必要
            IntCls_Meisai_MaxIndex = Cls_SystemTableWrite.GetTableFieldMaxCount(MeisaiTableNo, IntDataStyleNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '明細行数を得る　（リストの行数の追加分
            IntCls_MaxMeisaiGyouCount = Cls_SystemTableWrite.GetMaxMeisaiCount(IntCls_ExclusiveDenpyouLargeKindNo, IntCls_S_Style, IntDataStyleNo - 1)

            '予定する行名を作成
            Dim MoveInfo As New NSDControlMove.NSD_CM_MoveInfo_List
            ''多すぎではある。
            ReDim MoveInfo.List(((IntMaxIndexCount * 1) + (IntCls_Meisai_MaxIndex * 1) + 1))
            ' List and IndexNo get header field count + detail field count + 2 slots, room to
            ' place entries by compacted move-state number; unused slots stay Nothing and -1.
            ReDim MoveInfo.IndexNo(((IntMaxIndexCount * 1) + (IntCls_Meisai_MaxIndex * 1) + 1))

            '初期化処理
            Dim IntCnt As Integer
            'ここの配列はおおきくとっている　しかし実際はそこまで使用していない。使用していない場所がある。
            For IntCnt = 0 To MoveInfo.IndexNo.Length - 1
                ' -1 marks slots that receive no entry.
                MoveInfo.IndexNo(IntCnt) = -1
            Next

            '情報を得る
            Dim MoveInfo2 As NSDControlMove.NSD_CM_MoveInfo_List = Cls_SystemTableWrite.DenpyouMeisaiMoveInfo(IntCls_ExclusiveDenpyouLargeKindNo, IntCls_S_Style, IntCls_MoveDataStyleNo)

            '情報作成
            Dim List() As ArrayList = Nothing

            ' Builds the compact list; Finally releases the temporary ArrayLists whether or not
            ' the grouping succeeds.
            Try
                'リストのArrayListの作成
                ''どんな場合でも必要なリストを作成しておく
                ReDim List(3)
                ' Four ArrayLists, indexed by the HeaderMeisaiStyle value of their entries.
                For IntCnt = 0 To List.Length - 1
                    List(IntCnt) = New ArrayList
                Next
                ''リストに入れる
                For KIntCnt As Integer = 0 To MoveInfo2.List.Length - 1
                    'リストに追加する
                    Dim tmpNSDMoveInfo As New NSD_PG_MOVEINFO
                    tmpNSDMoveInfo.IntCls_IndexNo = KIntCnt
                    tmpNSDMoveInfo.Cls_MoveInfo = MoveInfo2.List(KIntCnt)

                    ' Keeps header and footer entries and, of the detail entries, only those on
                    ' detail row 1, so each detail field is listed once.
                    If (tmpNSDMoveInfo.Cls_MoveInfo.IntCls_HeaderMeisaiStyle <> NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai) OrElse (tmpNSDMoveInfo.Cls_MoveInfo.IntCls_MeisaiGyouNo = 1) Then
                        List(tmpNSDMoveInfo.Cls_MoveInfo.IntCls_HeaderMeisaiStyle).Add(tmpNSDMoveInfo)
                    End If

                Next

                '明細の行数を得る（ヘッダー部との調整
                Dim iIntMeisaiCnt As Integer = List(NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai).Count * (IntCls_MaxMeisaiGyouCount - 1)

                'ArrayListを基準に新しい配列に順番に編集する（番号振り直し
                For ListCnt = 0 To List.Length - 1
                    ' Within each section, entries are taken in saved order.
                    For IntCntListCnt = 0 To List(ListCnt).Count - 1
                        Dim NsdMoveInfo As NSD_PG_MOVEINFO = CType(List(ListCnt).Item(IntCntListCnt), NSD_PG_MOVEINFO)
                        Select Case ListCnt
                            Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                            Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                            Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                                ' The subtraction changes IntCls_MoveStateNo on the objects taken
                                ' from MoveInfo2. The flag for each combo entry limits it to once,
                                ' so selecting an entry again does not shift its footers twice;
                                ' GetListViewBuff clears it when it writes the full numbers back.
                                If Bln_FooterChange(Cmb_DenpyouName.SelectedIndex) = False Then
                                    ' Example: 2 detail fields over 5 rows give iIntMeisaiCnt 2 ×
                                    ' 4 = 8, so a footer saved as 13 moves to slot 5, right after
                                    ' 3 header and 2 detail slots.
                                    NsdMoveInfo.Cls_MoveInfo.IntCls_MoveStateNo -= iIntMeisaiCnt
                                End If
                        End Select
                        ' Places each entry at its move-state number, which fixes the ListView
                        ' order; IndexNo keeps the entry's position in the saved list for
                        ' GetListViewBuff.
                        MoveInfo.List(NsdMoveInfo.Cls_MoveInfo.IntCls_MoveStateNo) = NsdMoveInfo.Cls_MoveInfo
                        MoveInfo.IndexNo(NsdMoveInfo.Cls_MoveInfo.IntCls_MoveStateNo) = NsdMoveInfo.IntCls_IndexNo

                    Next
                Next
                ' Marks this entry's footers as shifted, so a later selection of the same entry
                ' skips the subtraction.
                Bln_FooterChange(Cmb_DenpyouName.SelectedIndex) = True
            Catch Ex As Exception
            Finally
                If List IsNot Nothing Then
                    For IntCnt = 0 To List.Length - 1
                        If List(IntCnt) IsNot Nothing Then
                            List(IntCnt).Clear()
                            List(IntCnt) = Nothing
                        End If
                    Next
                    List = Nothing
                End If
            End Try

            'リストの値をLV_List1に登録する

            With LV_List1
                ' Columns are recreated on every selection in NSDColumnsNo order.
                .Items.Clear()
                .Columns.Clear()
                .Columns.Add("移動有無")
                .Columns.Add("項目")
                .Columns.Add("内容")
                .Columns(NSDColumnsNo.Columns_GroupNo).TextAlign = HorizontalAlignment.Right

                'リストの追加
                BlnCls_ItemCheckChange = True

                Dim NewFont As New Font(LV_List1.Font.FontFamily, 0.1)

                ' BlnCls_ItemCheckChange was set True above so that LV_List1_ItemCheck does not
                ' undo the Checked values set on new rows. Slots are walked in ascending
                ' move-state order, and empty slots add no row.
                For IntCntIndex = 0 To MoveInfo.List.Length - 1
                    Dim tmpNSDMoveInfo As NSDControlMove.NSD_CM_MoveInfo = MoveInfo.List(IntCntIndex)
                    If tmpNSDMoveInfo IsNot Nothing Then
                        Dim IntIndexNo As Integer = tmpNSDMoveInfo.IntCls_IndexNo
                        '作成するIndexNoテーブル　伝票メンバー時
                        Dim WriteItemTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

                        'テーブルNO取得する
                        Select Case tmpNSDMoveInfo.IntCls_HeaderMeisaiStyle
                            Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                                WriteItemTableNo = HeaderTableNo

                            Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                                'テーブルNo取得
                                WriteItemTableNo = MeisaiTableNo

                            Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                                WriteItemTableNo = HeaderTableNo

                        End Select

                        '移動リスト追加
                        Dim ClsNSDTableItemEntity_PG As NSDSystemTableWrite.NSDTableItemInputInfo_Entry = Cls_SystemTableWrite(WriteItemTableNo, IntDataStyleNo).Items(IntIndexNo)
                        ' The field name comes from the writer's table item for the section's
                        ' table and table style, at the entry's IntCls_IndexNo.
                        Dim Str As String = ClsNSDTableItemEntity_PG.Str_Name
                        Dim Str2() As String = Str.Split(" ")
                        ReDim Str2(1)
                        ' The title column holds the section label; Up/Down swap only rows whose
                        ' labels match, which keeps rows inside their section.
                        Select Case ClsNSDTableItemEntity_PG.Int_HeaderMeisaiStyle
                            Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                                Str2(0) = "伝票ヘッダー"
                            Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                                Str2(0) = "伝票明細"
                            Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                                Str2(0) = "伝票フッター"
                        End Select
                        Str2(1) = ClsNSDTableItemEntity_PG.Str_Name

                        Dim ClsNSDListItem_OneLine As ListViewItem = Nothing
                        ClsNSDListItem_OneLine = .Items.Add("")
                        ClsNSDListItem_OneLine.SubItems.Add(Str2(0))
                        ClsNSDListItem_OneLine.SubItems.Add(Str2(1))

                        ' The tick shows the saved move flag, which for a detail field is that of
                        ' its row-1 entry.
                        ClsNSDListItem_OneLine.Checked = MoveInfo.List(IntCntIndex).BlnCls_Move

                        Dim Cls_PGItem As New NSD_PG_Item
                        Cls_PGItem.Cls_ItemInfo = MoveInfo.List(IntCntIndex)
                        ' Saved-list position recorded during re-placement, which GetListViewBuff
                        ' uses to write back.
                        Cls_PGItem.Int_BufferIndexNo = MoveInfo.IndexNo(IntCntIndex)
                        Cls_PGItem.Int_IndexNo = IntIndexNo
                        If ClsNSDTableItemEntity_PG.Int_GroupNo = -1 Then
                            Cls_PGItem.Str_GroupNo = "G" & IntCntIndex.ToString
                        Else
                            Cls_PGItem.Str_GroupNo = ClsNSDTableItemEntity_PG.Int_GroupNo.ToString
                        End If
                        ClsNSDListItem_OneLine.Tag = Cls_PGItem

                        ' Items hidden on the input screen are shaded silver but still listed.
                        If ClsNSDTableItemEntity_PG.Bln_InputPgVisible = False Then
                            ClsNSDListItem_OneLine.BackColor = Color.Silver
                        End If

                    End If

                Next

                ' Width -2 is the ListView setting that sizes a column to its heading.
                For Each ClsColumnHeader As Object In .Columns
                    With ClsColumnHeader
                        .Width = -2
                    End With
                Next

            End With
            ' The new list starts in view mode.
            Chk_Change.Enabled = True
            Chk_Change.Checked = False

            ' Called directly because setting Checked to False raises no CheckedChanged when it
            ' was already False. View mode still has to lock the ticks that were unlocked for
            ' loading.
            Chk_Change_CheckedChanged_Sub()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The help-list key opens the combo's drop-down.
    ''' </summary>
    Private Sub Cmb_DenpyouName_KeyDown(sender As Object, e As KeyEventArgs) Handles cmb_DenpyouName.KeyDown
        Try
            Select Case e.KeyCode
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    DirectCast(sender, ComboBox).DroppedDown = True
            End Select
        Catch ex As Exception
        End Try
    End Sub

    '変更あり、変更なしの時は、それ以外の操作を殺す
    Private Sub LV_List1_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles LV_List1.ItemCheck
        Try

            ' In view mode, any tick change, whether from the user or from code, is reverted by
            ' restoring the current value.
            If BlnCls_ItemCheckChange = False Then
                e.NewValue = e.CurrentValue
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub LV_List1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LV_List1.SelectedIndexChanged
        Try
            LV_List1_SelectedIndexChanged_Sub()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enables Up and Down for the first selected row. Up needs a previous row with the same
    ''' section title, Down needs a next row with the same title, and both need edit mode.
    ''' </summary>
    Private Sub LV_List1_SelectedIndexChanged_Sub()
        Try


            Dim BlnBackUp As Boolean = True
            Dim BlnDown As Boolean = True

            With LV_List1
                If .SelectedItems Is Nothing = False Then
                    If .SelectedItems.Count = 0 Then
                        Exit Sub
                    End If
                    Dim SelectItemNo As Integer = .SelectedItems(0).Index
                    Dim SelectBeforForwordNo As Integer = SelectItemNo - 1
                    Dim SelectForwardNo As Integer = SelectItemNo + 1

                    ' The first row cannot move up and the last row cannot move down.
                    Select Case SelectItemNo
                        Case 0
                            BlnBackUp = False
                        Case .Items.Count - 1
                            BlnDown = False
                    End Select
                    If SelectBeforForwordNo >= 0 Then
                        If .Items.Item(SelectBeforForwordNo).SubItems.Item(NSDColumnsNo.Columns_Title).Text <> .Items.Item(SelectItemNo).SubItems.Item(NSDColumnsNo.Columns_Title).Text Then
                            BlnBackUp = False
                        End If
                    End If
                    If SelectForwardNo <= .Items.Count - 1 Then
                        If .Items.Item(SelectForwardNo).SubItems.Item(NSDColumnsNo.Columns_Title).Text <> .Items.Item(SelectItemNo).SubItems.Item(NSDColumnsNo.Columns_Title).Text Then
                            BlnDown = False
                        End If
                    End If

                    If Chk_Change.Checked = False Then
                        BlnBackUp = False
                        BlnDown = False
                    End If

                    Btn_Up.Enabled = BlnBackUp
                    Btn_Down.Enabled = BlnDown
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " ボタン　離した "
    Private Sub Btn_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Up.Click
        Try
            Btn_UpDown(sender, True)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Down.Click
        Try
            Btn_UpDown(sender, False)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the first selected row with its neighbour above (Bln_Up True) or below, but only when
    ''' both carry the same section title. It then selects the moved row, which re-evaluates the
    ''' button states.
    ''' </summary>
    Private Sub Btn_UpDown(ByVal sender As System.Object, ByVal Bln_Up As Boolean)
        Dim BlnBackUp As Boolean = True
        Dim IntUpDownSrc As Integer
        Try
            With LV_List1
                If .SelectedItems Is Nothing = False Then
                    If .SelectedItems.Count = 0 Then
                        Exit Sub
                    End If


                    ' Case BlnBackUp compares against the local True, so it is the up branch: -1
                    ' moves toward the top.
                    Select Case Bln_Up
                        Case False 'down
                            IntUpDownSrc = 1
                        Case BlnBackUp 'up
                            IntUpDownSrc = -1
                    End Select


                    Dim IntSelectIndex As Integer = .SelectedItems(0).Index
                    Dim StrString As String = .Items(IntSelectIndex).SubItems(NSDColumnsNo.Columns_Title).Text
                    Dim StrString2 As String = .Items(IntSelectIndex + IntUpDownSrc).SubItems(NSDColumnsNo.Columns_Title).Text

                    If StrString = StrString2 Then

                        ' Both rows are cloned before either slot is overwritten, so the second
                        ' assignment still has the first row's content.
                        Dim TmpItemUpdown() As ListViewItem = New ListViewItem(1) {}

                        TmpItemUpdown(0) = CType(.Items(IntSelectIndex).Clone, ListViewItem)
                        TmpItemUpdown(1) = CType(.Items(IntSelectIndex + IntUpDownSrc).Clone, ListViewItem)

                        .Items(IntSelectIndex) = TmpItemUpdown(1)
                        .Items(IntSelectIndex + IntUpDownSrc) = TmpItemUpdown(0)


                        .Focus()
                        ' Focus comes first so the new selection shows; selecting the moved row at
                        ' its new position refreshes Up/Down.
                        .Items(IntSelectIndex + IntUpDownSrc).Selected = True
                    End If

                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Applies the mode, then recomputes Up/Down for the current selection.
    ''' </summary>
    Private Sub Chk_Change_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Change.CheckedChanged
        Try
            Chk_Change_CheckedChanged_Sub()
            LV_List1_SelectedIndexChanged_Sub()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_Change_CheckedChanged_Sub()
        Try
            ' Edit mode: the combo is locked so the shown list cannot be replaced before saving,
            ' ticks become changeable, and Chk_Init is reset and made available.
            If Chk_Change.Checked = True Then
                Cmb_DenpyouName.Enabled = False
                OK_Button.Enabled = True
                Chk_Init.Checked = False
                Chk_Init.Enabled = True
                BlnCls_ItemCheckChange = True
            Else
                ' View mode: Up, Down, OK and Chk_Init are disabled and ticks are locked again.
                Cmb_DenpyouName.Enabled = True
                Btn_Down.Enabled = False
                Btn_Up.Enabled = False
                OK_Button.Enabled = False
                Chk_Init.Checked = False
                Chk_Init.Enabled = False
                BlnCls_ItemCheckChange = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_Init_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Init.CheckedChanged
        Try
            ' Btn_Init can be used only while Chk_Init is ticked, a second step before the reset.
            Btn_Init.Enabled = CType(sender, CheckBox).Checked
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets the saved move order of the selected entry after confirmation. The saved file is
    ''' deleted, the writer's move info is re-initialised, and the entry is reloaded. Its rebuilt
    ''' list is then written back through GetListViewBuff and Write_DenpyouMoveInfo. When the file
    ''' is missing or the delete does not return True, nothing is reset.
    ''' </summary>
    Private Sub Btn_Init_Click(sender As Object, e As EventArgs) Handles Btn_Init.Click
        Try


            Dim StrMessage As String = Nothing

            Dim TmpDataFileInfo As NSDDataFile.NSD_DataFileInfoName = CType(cmb_DenpyouName.SelectedItem, NSDDataFile.NSD_DataFileInfoName)
            StrMessage = "「" & TmpDataFileInfo.Name & "」"

            StrMessage &= vbCrLf
            StrMessage &= "の移動設定を初期化します。"
            StrMessage &= vbCrLf
            StrMessage &= "よろしいですか？"

            If NSDMsgBox(StrMessage, MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = DialogResult.Yes Then
                Dim ClsFile As New NSDFile
                If ClsFile.IsFile(Cls_SystemTableWrite.DenpyouMeisaiMoveInfo(IntCls_ExclusiveDenpyouLargeKindNo, IntCls_S_Style, IntCls_MoveDataStyleNo).FileName) = True Then
                    If ClsFile.DeleteFile(Cls_SystemTableWrite.DenpyouMeisaiMoveInfo(IntCls_ExclusiveDenpyouLargeKindNo, IntCls_S_Style, IntCls_MoveDataStyleNo).FileName) = True Then
                        Cls_SystemTableWrite.Init_DM_MoveInfo(Nothing, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_UNKNOWN, -1)
                        ' Every entry is read again with its full numbers, so no entry's footers
                        ' count as shifted.
                        ReDim Bln_FooterChange(Bln_FooterChange.Length - 1)
                        ' Reloads from the re-initialised writer; with the flags cleared, the
                        ' footers are compacted again.
                        Cmb_DenpyouName_SelectedIndexChanged_Sub()
                        ' Writes the reloaded ListView back into the move list, which restores
                        ' full footer numbers and clears this entry's flag before the save.
                        GetListViewBuff()
                        Cls_SystemTableWrite.Write_DenpyouMoveInfo(Cls_SystemTableWrite.DenpyouMeisaiMoveInfo(IntCls_ExclusiveDenpyouLargeKindNo, IntCls_S_Style, IntCls_MoveDataStyleNo))
                        NSDMsgBox("初期化しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                        ' The second reload shows the saved result; since GetListViewBuff cleared
                        ' the flag, the footers are compacted for display once more.
                        Cmb_DenpyouName_SelectedIndexChanged_Sub()
                    End If
                End If
                ' Both boxes are reset on Yes whether or not the file was deleted, which also
                ' returns the dialog to view mode.
                Chk_Init.Checked = False
                Chk_Change.Checked = False
            End If

        Catch ex As Exception
        End Try
    End Sub
#End Region
End Class
