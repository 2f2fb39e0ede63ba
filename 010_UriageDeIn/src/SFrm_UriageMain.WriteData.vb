' Saves the slip currently entered on the sales form, for whichever slip kind is selected.
' Validation runs first, and the detail rows are compacted in place on the form so that filled
' rows sit at the top. The entered values are then copied into the per-kind header and detail
' buffers, packed together with the record numbers and change counts kept in class fields, and
' passed to the data file writer. After a successful write, those class fields are refreshed from
' the writer's results and the form is redisplayed. BlnCls_WriteDataExit stays True on every path
' except a completed save, so callers can use it to tell whether the save went through.
Imports NSDC
Imports NSDG
Imports DenpyoDataInfo
Imports System.Drawing.Printing
Imports NSDG.NSD_PrintData
Imports NSDSystemTable

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region "伝票登録処理"
    ''' <summary>
    ''' 伝票登録処理
    ''' </summary>
    Private Sub WriteData()

        ' Steps run in this order: check for input, check required header items, mark filled rows,
        ' close gaps between rows, check required detail items, recount rows, then collect and
        ' write. Any exception is caught and reported as a failed save.
        Try

            '################################################################
            '　処理開始
            '################################################################

            BlnCls_WriteDataExit = True '一旦伝票データの登録処理終了フラグを立てる

            ' With no slip kind selected, the method returns without a message and
            ' BlnCls_WriteDataExit is left True.
            If IntCls_DenpyouKind <= 0 Then Exit Sub

            Dim ClsDenpyoInfo As NSD_DenpyouKindCtrlInfo
            ' Every later step reads controls and settings through this one kind info object, so
            ' the control layout and the table definitions must belong to the same kind.
            ClsDenpyoInfo = Cls_NowDenpyouKind

            'データ種類NOから自社データ内のテーブルNOを取得
            Try
                '最大入力行数を取得
                IntCls_MaxMeisaiCount = ClsDenpyoInfo.Int_MaxMeisaiCount

                Dim IntTableDataTypeNo As Integer
                ' This data type number selects the table definition in every TableInfo and
                ' GetTableFieldMaxCount call below, and it is also passed to Write_DenpyouFile.
                IntTableDataTypeNo = GetDataTypeNo(ClsDenpyoInfo)

                ' If the kind is not a deposit slip and its receivable style matches none of the
                ' four cases below, both numbers stay Tbl_Unknown and the lookups below use that
                ' value.
                Dim IntTableNo_Denpyou As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown '伝票データのテーブルNO
                Dim IntTableNo_Meisai As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown '明細データのテーブルNO

                '伝票種類がNYUKIN伝票の場合
                If ClsDenpyoInfo.Int_Kind = NSD_DENPYOU_KIND.D_NyukinDenpyou Then
                    ' A deposit slip always maps to the deposit tables, whatever its receivable
                    ' style is.
                    IntTableNo_Denpyou = NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                    IntTableNo_Meisai = NSDSystemTable.TableNo.Tbl_NyukinMeisai
                Else
                    ' The receivable style chooses the header/detail table pair for every other
                    ' kind: sales, deposit, purchase or payment.
                    Select Case ClsDenpyoInfo.Int_SaikenStyle
                        Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            IntTableNo_Denpyou = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                            IntTableNo_Meisai = NSDSystemTable.TableNo.Tbl_UriageMeisai
                        Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                            IntTableNo_Denpyou = NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                            IntTableNo_Meisai = NSDSystemTable.TableNo.Tbl_NyukinMeisai
                        Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                            IntTableNo_Denpyou = NSDSystemTable.TableNo.Tbl_SiireDenpyou
                            IntTableNo_Meisai = NSDSystemTable.TableNo.Tbl_SiireMeisai
                        Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                            IntTableNo_Denpyou = NSDSystemTable.TableNo.Tbl_SiharaiDenpyou
                            IntTableNo_Meisai = NSDSystemTable.TableNo.Tbl_SiharaiMeisai
                    End Select
                End If

                ' Set to True as soon as any header or detail control reports changed input.
                Dim BlnInputData As Boolean = False

                'ヘッダー項目
                '入力されているテキストボックスが存在するかを調べる
                Dim IntLoop As Integer
                ' The scan covers the whole Cls_TextBox array, header and detail controls alike,
                ' and it stops at the first control that Is_ChangeInputData reports as changed.
                For IntLoop = 0 To ClsDenpyoInfo.Cls_TextBox.Length - 1
                    BlnInputData = Is_ChangeInputData(ClsDenpyoInfo.Cls_TextBox(IntLoop))
                    If BlnInputData = True Then Exit For
                Next

                If ClsDenpyoInfo.Cls_CheckBox IsNot Nothing Then
                    '入力されているチェックボックスが存在するかを調べる
                    Dim IntLoop_CB As Integer
                    For IntLoop_CB = 0 To ClsDenpyoInfo.Cls_CheckBox.Length - 1
                        ' If a text box already reported a change, OrElse skips the call and the
                        ' loop leaves on its first pass.
                        BlnInputData = BlnInputData OrElse Is_ChangeInputData(ClsDenpyoInfo.Cls_CheckBox(IntLoop_CB))
                        If BlnInputData = True Then Exit For
                    Next
                End If

                '入力されているデータが無い場合はエラーとする
                If BlnInputData = False Then
                    ' When nothing has changed, the write button is disabled as well, so the same
                    ' unchanged slip cannot be submitted again.
                    NSDMsgBox("入力データが無いか、データの変更が行われていません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                    Call SetEnabled_WriteButton(False)
                    Exit Sub
                End If

                Dim IntMeisaiNum As Integer
                Dim IntCtrlIndex As Integer
                IntMeisaiNum = 0

                '明細の最大数を取得
                Dim IntKomokuMaxNo As Integer
                ' Used as an inclusive upper index: the loop below runs from 0 through this value,
                ' reading header table item N together with control Cls_TextBox(N), so the header
                ' items and the header controls must be in the same order.
                IntKomokuMaxNo = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntTableNo_Denpyou, IntTableDataTypeNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
                Dim IntKomokuStart As Integer
                ' This header text-box count is also the index of the first detail control in
                ' Cls_TextBox, since the detail rows start immediately after the header controls.
                IntKomokuStart = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntTableNo_Denpyou, IntTableDataTypeNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
                For IntLoop = 0 To IntKomokuMaxNo
                    Dim EnpyoKomokuInfo As NSDSystemTableWrite.NSDTableItemInputInfo_Entry
                    EnpyoKomokuInfo = ClsPub_SystemTableWrite.TableInfo(IntTableNo_Denpyou, IntTableDataTypeNo).Items(IntLoop)

                    ' Only items marked Style_ON or Style_FixON are required; every other item
                    ' passes without a check.
                    Select Case EnpyoKomokuInfo.Int_NecessaryInput
                        Case NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_ON, NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixON
                            '選択系かどうか
                            If (EnpyoKomokuInfo.Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) <> 0 Then
                                ' A combo-style item that has no combo box attached is skipped,
                                ' and so is one whose combo already has a selection (SelectedIndex
                                ' other than -1).
                                If ClsDenpyoInfo.Cls_TextBox(IntLoop).SetComboBox Is Nothing Then Continue For
                                If ClsDenpyoInfo.Cls_TextBox(IntLoop).SetComboBox.SelectedIndex <> -1 Then Continue For
                                ' The message uses the item name from the table definition, and
                                ' focus moves to the combo, so the user lands on the first missing
                                ' header item.
                                Call NSDMsgBox("「" & EnpyoKomokuInfo.Str_Name & "」を選択してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                                ClsDenpyoInfo.Cls_TextBox(IntLoop).SetComboBox.Focus()
                                Exit Sub
                            Else

                                ' Non-combo items count as missing only when the text is Nothing
                                ' or empty; a text of spaces passes.
                                If String.IsNullOrEmpty(ClsDenpyoInfo.Cls_TextBox(IntLoop).SetTextBox.Text) Then
                                    Call NSDMsgBox("「" & EnpyoKomokuInfo.Str_Name & "」を入力してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                                    ClsDenpyoInfo.Cls_TextBox(IntLoop).SetTextBox.Focus()
                                    Exit Sub
                                End If
                            End If
                    End Select
                Next

                '明細行数を取得
                Dim IntMaxMeisaiLineCount As Integer
                ' The number of text boxes in one detail row. It is the stride between rows: row r
                ' starts at IntKomokuStart + r * IntMaxMeisaiLineCount.
                IntMaxMeisaiLineCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntTableNo_Meisai, IntTableDataTypeNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

                '*********
                Dim BlnMeisai_Sub() As Boolean
                ' One flag per possible detail row, True when the row holds input that counts.
                ' Rows beyond IntCls_MaxMeisaiCount cannot be represented here.
                ReDim BlnMeisai_Sub(IntCls_MaxMeisaiCount - 1)

                '明細項目の数だけループ
                For IntLoop = IntKomokuStart To ClsDenpyoInfo.Cls_TextBox.Length - 1
                    ' Each non-empty detail text box marks its own row, with two exceptions: the
                    ' one column chosen per kind below, and controls that are both disabled and
                    ' hidden.
                    With ClsDenpyoInfo.Cls_TextBox(IntLoop)
                        If .SetTextBox IsNot Nothing Then
                            If String.IsNullOrEmpty(.SetTextBox.Text) = False Then
                                BlnInputData = True

                                Dim IntLoop2 As Integer
                                ' For kinds not listed below the offset stays -1. The computed
                                ' index then falls one below the row's first control, so it never
                                ' matches and no column is excluded.
                                IntLoop2 = -1

                                '伝票種類によって比較するコントロールNo「.IntNo」を変更する
                                Select Case ClsDenpyoInfo.Int_Kind
                                    Case NSD_DENPYOU_KIND.D_Hyakaten_01
                                        IntLoop2 = 24
                                    Case NSD_DENPYOU_KIND.D_Hyakaten_02
                                        IntLoop2 = 23
                                    Case NSD_DENPYOU_KIND.D_Kagu
                                        IntLoop2 = 22
                                    Case NSD_DENPYOU_KIND.D_Kashi
                                        IntLoop2 = 27
                                    Case NSD_DENPYOU_KIND.D_Gyousai
                                        IntLoop2 = 19
                                    Case NSD_DENPYOU_KIND.D_Type_C
                                        IntLoop2 = 18
                                    Case NSD_DENPYOU_KIND.D_Type_E
                                        IntLoop2 = 19
                                    Case NSD_DENPYOU_KIND.D_Sports
                                        IntLoop2 = 27
                                    Case NSD_DENPYOU_KIND.D_Turnaround
                                        IntLoop2 = 29
                                End Select

                                Dim IntGyou As Integer
                                ' Row number from the flat index. Example: with IntKomokuStart 30
                                ' and a stride of 10, index 47 gives Fix(17 / 10) = 1, which is
                                ' row 1, column 7. If the stride were 0 the division would yield a
                                ' non-finite value, CInt would throw, and the Catch would report a
                                ' failed save.
                                IntGyou = CInt(Fix((IntLoop - IntKomokuStart) / IntMaxMeisaiLineCount))

                                ' Converts the column offset into an absolute control index for
                                ' this row. Example: offset 22, stride 40, start 30, row 1 gives
                                ' 40 + 22 + 30 = 92.
                                IntLoop2 = IntMaxMeisaiLineCount * IntGyou + IntLoop2 + IntKomokuStart

                                If IntLoop <> IntLoop2 Then
                                    ' A control that is both disabled and hidden belongs to a row
                                    ' that has been hidden, so its text does not mark the row.
                                    If .SetTextBox.Enabled = False AndAlso .SetTextBox.Visible = False Then
                                        '非表示の行を削除している場合は行の調整をしない
                                        Continue For
                                    End If

                                    BlnMeisai_Sub(IntGyou) = True
                                End If
                            End If
                        End If
                    End With
                Next

                '空行は存在しないか？
                For IntLoop = 0 To BlnMeisai_Sub.Length - 1
                    ' IntMeisaiNum becomes the number of rows marked as filled; their positions do
                    ' not matter yet.
                    If BlnMeisai_Sub(IntLoop) Then
                        IntMeisaiNum += 1
                    End If
                Next

                '明細行を入力するよう警告
                If IntMeisaiNum = 0 Then
                    ' A slip with no filled detail row is rejected, even when header data is
                    ' present.
                    NSDMsgBox("明細行を入力してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                    Exit Sub
                End If

                '行の調整をかける
                Dim IntFixLoop As Integer
                ' The loop runs exactly IntCls_MaxMeisaiCount times. IntCtrlIndex advances only
                ' past filled rows, so after an empty row is removed the same index is tested
                ' again against the row moved into it. Example: flags T,F,T,F become T,T,F,F, and
                ' filled rows end up at indexes 0 and 1.
                IntCtrlIndex = 0
                IntFixLoop = 0
                Do While IntFixLoop < IntCls_MaxMeisaiCount
                    If BlnMeisai_Sub(IntCtrlIndex) = False Then
                        '空行以降の明細を一行ずつ詰める
                        Dim IntStartNo As Integer
                        Dim IntEndNo As Integer
                        ' The first control of the empty row. Every control from here to the end
                        ' of the array moves up by one row.
                        IntStartNo = IntKomokuStart + IntMaxMeisaiLineCount * IntCtrlIndex
                        ' The last index that has a source one stride below it, so IntMoveLoop +
                        ' IntMaxMeisaiLineCount stays within the array.
                        IntEndNo = ClsDenpyoInfo.Cls_TextBox.Length - 1 - IntMaxMeisaiLineCount

                        ' The class-level skip flag is held at Type_All only while the text is
                        ' being copied. Because the Catch sits inside, the flag is reset to
                        ' Type_Nothing even if a copy throws.
                        IntCls_TextChanged_Skip = NSD_PG_TextChanged_Skip_No.Type_All
                        Try
                            Dim IntMoveLoop As Integer
                            For IntMoveLoop = IntStartNo To IntEndNo
                                ' Text, Tag and the record number in GeneralStyleNo move together,
                                ' so each shifted row keeps its link to the stored detail record
                                ' it came from.
                                ClsDenpyoInfo.Cls_TextBox(IntMoveLoop).SetTextBox.Text = ClsDenpyoInfo.Cls_TextBox(IntMoveLoop + IntMaxMeisaiLineCount).SetTextBox.Text
                                ClsDenpyoInfo.Cls_TextBox(IntMoveLoop).SetTextBox.Tag = ClsDenpyoInfo.Cls_TextBox(IntMoveLoop + IntMaxMeisaiLineCount).SetTextBox.Tag
                                ' The record number is copied only when both the source and the
                                ' target control carry a GeneralStyleNo object.
                                If ClsDenpyoInfo.Cls_TextBox(IntMoveLoop).GeneralStyleNo IsNot Nothing AndAlso ClsDenpyoInfo.Cls_TextBox(IntMoveLoop + IntMaxMeisaiLineCount).GeneralStyleNo IsNot Nothing Then
                                    CType(ClsDenpyoInfo.Cls_TextBox(IntMoveLoop).GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo = CType(ClsDenpyoInfo.Cls_TextBox(IntMoveLoop + IntMaxMeisaiLineCount).GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        IntCls_TextChanged_Skip = NSD_PG_TextChanged_Skip_No.Type_Nothing

                        Dim IntShiftLoop As Integer
                        ' The flags are shifted the same way as the controls, so each flag still
                        ' describes the row now at its index.
                        For IntShiftLoop = IntCtrlIndex + 1 To IntCls_MaxMeisaiCount - 1
                            BlnMeisai_Sub(IntShiftLoop - 1) = BlnMeisai_Sub(IntShiftLoop)
                        Next
                        BlnMeisai_Sub(BlnMeisai_Sub.Length - 1) = False

                        '最終行をクリアする
                        Call ClearAllDenpyouCtrl(ClsDenpyoInfo, BlnMeisai_Sub.Length - 1)
                        ' After the shift the last row duplicates the one above it. It is cleared,
                        ' SetFixData is called for that same last row index, and its flag is set
                        ' to False.
                        Call SetFixData(ClsDenpyoInfo, BlnMeisai_Sub.Length - 1, False, True)
                    Else
                        ' Only a filled row advances the index; an empty row is re-tested after
                        ' the rows below it move up.
                        IntCtrlIndex += 1
                    End If
                    IntFixLoop += 1
                Loop

                '必須入力項目の入力チェック
                '********************************
                Dim IntMeisaiLoop As Integer
                Dim IntCtrlLoop As Integer
                Dim StartCtrlNo As Integer
                Dim EndCtrlNo As Integer

                '全明細行数分だけループ
                For IntMeisaiLoop = 0 To IntMeisaiNum - 1
                    ' After compaction the filled rows occupy indexes 0 to IntMeisaiNum - 1, so
                    ' checking only those rows covers every filled row.
                    StartCtrlNo = 0
                    EndCtrlNo = 0
                    ' StartCtrlNo and EndCtrlNo are reset and passed to GetStartEndNo for this
                    ' row, then used as the inclusive control range of the row in Cls_TextBox.
                    Call GetStartEndNo(NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox, ClsDenpyoInfo, IntMeisaiLoop, StartCtrlNo, EndCtrlNo)

                    Dim IntKomoku As Integer
                    ' The position within the row, used to pick the matching detail table item.
                    ' The control order inside a row must follow the item order of the detail
                    ' table.
                    IntKomoku = 0

                    '明細行内の項目数だけループ
                    For IntCtrlLoop = StartCtrlNo To EndCtrlNo
                        Dim MeisaiKomokuInfo As NSDSystemTableWrite.NSDTableItemInputInfo_Entry
                        MeisaiKomokuInfo = ClsPub_SystemTableWrite.TableInfo(IntTableNo_Meisai, IntTableDataTypeNo).Items(IntKomoku)

                        Select Case MeisaiKomokuInfo.Int_NecessaryInput
                            Case NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_ON, NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixON
                                If (MeisaiKomokuInfo.Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) <> 0 Then
                                    ' Exit Select is used here rather than Continue For, so
                                    ' IntKomoku is still incremented and the item index stays
                                    ' aligned with the control index.
                                    If ClsDenpyoInfo.Cls_TextBox(IntCtrlLoop).SetComboBox Is Nothing Then Exit Select
                                    If ClsDenpyoInfo.Cls_TextBox(IntCtrlLoop).SetComboBox.SelectedIndex <> -1 Then Exit Select
                                    Call NSDMsgBox("「" & MeisaiKomokuInfo.Str_Name & "」を選択してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                                    ClsDenpyoInfo.Cls_TextBox(IntCtrlLoop).SetComboBox.Focus()
                                    Exit Sub
                                Else

                                    ' As in the header check, only a Nothing or empty text counts
                                    ' as missing.
                                    If String.IsNullOrEmpty(ClsDenpyoInfo.Cls_TextBox(IntCtrlLoop).SetTextBox.Text) Then
                                        Call NSDMsgBox("「" & MeisaiKomokuInfo.Str_Name & "」を入力してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                                        ClsDenpyoInfo.Cls_TextBox(IntCtrlLoop).SetTextBox.Focus()
                                        Exit Sub
                                    End If
                                End If
                        End Select

                        ' Advanced once per control in every case, which keeps it equal to
                        ' StartCtrlNo offset by the current control.
                        IntKomoku += 1
                    Next
                Next

                '再度入力明細をカウントしなおす
                For IntLoop = 0 To BlnMeisai_Sub.Length - 1
                    ' The flags are rebuilt from the controls because compaction moved the rows
                    ' and cleared the last row.
                    BlnMeisai_Sub(IntLoop) = False
                Next

                ' Counted again from zero; this second count sizes the detail arrays passed to the
                ' writer.
                IntMeisaiNum = 0

                '明細項目の数だけループ
                For IntLoop = IntKomokuStart To ClsDenpyoInfo.Cls_TextBox.Length - 1
                    ' Same marking rules as the first pass, now applied to the compacted rows.
                    With ClsDenpyoInfo.Cls_TextBox(IntLoop)
                        If .SetTextBox IsNot Nothing Then
                            If String.IsNullOrEmpty(.SetTextBox.Text) = False Then
                                BlnInputData = True

                                Dim IntLoop2 As Integer
                                IntLoop2 = -1

                                '伝票種類によって比較するコントロールNo「.IntNo」を変更する
                                Select Case ClsDenpyoInfo.Int_Kind
                                    ' Must match the offsets in the first pass, or the two counts
                                    ' would disagree about which rows are filled.
                                    Case NSD_DENPYOU_KIND.D_Hyakaten_01
                                        IntLoop2 = 24
                                    Case NSD_DENPYOU_KIND.D_Hyakaten_02
                                        IntLoop2 = 23
                                    Case NSD_DENPYOU_KIND.D_Kagu
                                        IntLoop2 = 22
                                    Case NSD_DENPYOU_KIND.D_Kashi
                                        IntLoop2 = 27
                                    Case NSD_DENPYOU_KIND.D_Gyousai
                                        IntLoop2 = 19
                                    Case NSD_DENPYOU_KIND.D_Type_C
                                        IntLoop2 = 18
                                    Case NSD_DENPYOU_KIND.D_Type_E
                                        IntLoop2 = 19
                                    Case NSD_DENPYOU_KIND.D_Sports
                                        IntLoop2 = 27
                                    Case NSD_DENPYOU_KIND.D_Turnaround
                                        IntLoop2 = 29
                                End Select

                                Dim IntGyou As Integer
                                IntGyou = CInt(Fix((IntLoop - IntKomokuStart) / IntMaxMeisaiLineCount))

                                IntLoop2 = IntMaxMeisaiLineCount * IntGyou + IntLoop2 + IntKomokuStart

                                If IntLoop <> IntLoop2 Then
                                    If .SetTextBox.Enabled = False AndAlso .SetTextBox.Visible = False Then
                                        '非表示の行を削除している場合は行の調整をしない
                                        Continue For
                                    End If

                                    ' Marks the row for the final count.
                                    BlnMeisai_Sub(IntGyou) = True
                                End If
                            End If
                        End If
                    End With
                Next

                '空行は存在しないか？
                For IntLoop = 0 To BlnMeisai_Sub.Length - 1
                    If BlnMeisai_Sub(IntLoop) Then
                        IntMeisaiNum += 1
                    End If
                Next

                '明細行を入力するよう警告
                If IntMeisaiNum = 0 Then
                    ' Reached if the compaction or the required-item check left no row counted as
                    ' filled.
                    NSDMsgBox("明細行を入力してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                    Exit Sub
                End If

                '************************************
                'ファイルデータへの書き込み処理
                '************************************

                If ClsPub_PgInfo.Cls_SystemInfo.Bln_BeforeWriteMsg = True Then
                    ' The confirmation appears only when Bln_BeforeWriteMsg is set. Answering No
                    ' returns with BlnCls_WriteDataExit still True and the rows already compacted
                    ' on the form.
                    If NSDMsgBox("登録します。" + vbCrLf + "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No Then Exit Sub
                End If


                ' Typed as Object so one write path serves every kind. The fields set below are
                ' found by name at run time.
                Dim ClsHeaderDataNoID As Object = Nothing
                Dim ClsMeisaiData_NoID() As Object = Nothing

                '伝票のコントロールからデータを取り込む
                Select Case (CType(Cmb_DenpyouKind.SelectedItem, NSD_DenpyouKindCtrlInfo)).Int_Kind
                    ' The kind is read again from the combo's selected item, not from
                    ' ClsDenpyoInfo. For every kind the controls are copied into the kind's
                    ' buffers, Str_Customer_LinkNo2 is filled, and the first IntMeisaiNum detail
                    ' buffers are collected.
                    Case NSD_DENPYOU_KIND.D_Hyakaten_01
                        SetControlToBuff_Hyakaten01(ClsPub_UriageDenpyou_Header_Hyakaten01_FileData, ClsPub_UriageDenpyou_Meisai_Hyakaten01_FileData)
                        ClsPub_UriageDenpyou_Header_Hyakaten01_FileData.Str_Customer_LinkNo2 = ClsPub_UriageDenpyou_Header_Hyakaten01_FileData.Str_CustomerLinkNo

                        ClsHeaderDataNoID = ClsPub_UriageDenpyou_Header_Hyakaten01_FileData
                        ' The array is sized to the compacted row count, so detail buffers past
                        ' IntMeisaiNum are not passed to the writer.
                        ReDim ClsMeisaiData_NoID(IntMeisaiNum - 1)

                        For IntLoop = 0 To ClsMeisaiData_NoID.Length - 1
                            ' Row numbers are assigned from the compacted order. Example: three
                            ' filled rows get "1", "2" and "3", whatever their row numbers were
                            ' before compaction.
                            ClsPub_UriageDenpyou_Meisai_Hyakaten01_FileData(IntLoop).Str_GyouNo = (IntLoop + 1).ToString
                            ClsMeisaiData_NoID(IntLoop) = ClsPub_UriageDenpyou_Meisai_Hyakaten01_FileData(IntLoop)
                        Next

                    ' Same steps as the case above, using the buffers of this kind.
                    Case NSD_DENPYOU_KIND.D_Hyakaten_02
                        SetControlToBuff_Hyakaten02(ClsPub_UriageDenpyou_Header_Hyakaten02_FileData, ClsPub_UriageDenpyou_Meisai_Hyakaten02_FileData)
                        ClsPub_UriageDenpyou_Header_Hyakaten02_FileData.Str_Customer_LinkNo2 = ClsPub_UriageDenpyou_Header_Hyakaten02_FileData.Str_CustomerLinkNo

                        ClsHeaderDataNoID = ClsPub_UriageDenpyou_Header_Hyakaten02_FileData
                        ReDim ClsMeisaiData_NoID(IntMeisaiNum - 1)

                        For IntLoop = 0 To ClsMeisaiData_NoID.Length - 1
                            ClsPub_UriageDenpyou_Meisai_Hyakaten02_FileData(IntLoop).Str_GyouNo = (IntLoop + 1).ToString
                            ClsMeisaiData_NoID(IntLoop) = ClsPub_UriageDenpyou_Meisai_Hyakaten02_FileData(IntLoop)
                        Next

                    ' Same steps as the first case, using this kind's buffers.
                    Case NSD_DENPYOU_KIND.D_Kagu
                        SetControlToBuff_Kagu(ClsPub_UriageDenpyou_Header_Kagu_FileData, ClsPub_UriageDenpyou_Meisai_Kagu_FileData)
                        ClsPub_UriageDenpyou_Header_Kagu_FileData.Str_Customer_LinkNo2 = ClsPub_UriageDenpyou_Header_Kagu_FileData.Str_CustomerLinkNo

                        ClsHeaderDataNoID = ClsPub_UriageDenpyou_Header_Kagu_FileData
                        ReDim ClsMeisaiData_NoID(IntMeisaiNum - 1)

                        For IntLoop = 0 To ClsMeisaiData_NoID.Length - 1
                            ClsPub_UriageDenpyou_Meisai_Kagu_FileData(IntLoop).Str_GyouNo = (IntLoop + 1).ToString
                            ClsMeisaiData_NoID(IntLoop) = ClsPub_UriageDenpyou_Meisai_Kagu_FileData(IntLoop)
                        Next

                    Case NSD_DENPYOU_KIND.D_Kashi
                        SetControlToBuff_Kashi(ClsPub_UriageDenpyou_Header_Kashi_FileData, ClsPub_UriageDenpyou_Meisai_Kashi_FileData)
                        ' For this kind only, a non-empty Str_1Code takes priority for
                        ' Str_Customer_LinkNo2; otherwise the customer link number is used, as in
                        ' the other kinds.
                        If String.IsNullOrEmpty(ClsPub_UriageDenpyou_Header_Kashi_FileData.Str_1Code) = False Then
                            ClsPub_UriageDenpyou_Header_Kashi_FileData.Str_Customer_LinkNo2 = ClsPub_UriageDenpyou_Header_Kashi_FileData.Str_1Code
                        Else
                            ClsPub_UriageDenpyou_Header_Kashi_FileData.Str_Customer_LinkNo2 = ClsPub_UriageDenpyou_Header_Kashi_FileData.Str_CustomerLinkNo
                        End If

                        ClsHeaderDataNoID = ClsPub_UriageDenpyou_Header_Kashi_FileData
                        ReDim ClsMeisaiData_NoID(IntMeisaiNum - 1)

                        For IntLoop = 0 To ClsMeisaiData_NoID.Length - 1
                            ClsPub_UriageDenpyou_Meisai_Kashi_FileData(IntLoop).Str_GyouNo = (IntLoop + 1).ToString
                            ClsMeisaiData_NoID(IntLoop) = ClsPub_UriageDenpyou_Meisai_Kashi_FileData(IntLoop)
                        Next

                    ' Same steps as the first case, using this kind's buffers.
                    Case NSD_DENPYOU_KIND.D_Gyousai
                        SetControlToBuff_Gyousai(ClsPub_UriageDenpyou_Header_Gyousai_FileData, ClsPub_UriageDenpyou_Meisai_Gyousai_FileData)
                        ClsPub_UriageDenpyou_Header_Gyousai_FileData.Str_Customer_LinkNo2 = ClsPub_UriageDenpyou_Header_Gyousai_FileData.Str_CustomerLinkNo

                        ClsHeaderDataNoID = ClsPub_UriageDenpyou_Header_Gyousai_FileData
                        ReDim ClsMeisaiData_NoID(IntMeisaiNum - 1)

                        For IntLoop = 0 To ClsMeisaiData_NoID.Length - 1
                            ClsPub_UriageDenpyou_Meisai_Gyousai_FileData(IntLoop).Str_GyouNo = (IntLoop + 1).ToString
                            ClsMeisaiData_NoID(IntLoop) = ClsPub_UriageDenpyou_Meisai_Gyousai_FileData(IntLoop)
                        Next

                    ' Same steps as the first case, using this kind's buffers.
                    Case NSD_DENPYOU_KIND.D_Type_C
                        SetControlToBuff_TypeC(ClsPub_UriageDenpyou_Header_TypeC_FileData, ClsPub_UriageDenpyou_Meisai_TypeC_FileData)
                        ClsPub_UriageDenpyou_Header_TypeC_FileData.Str_Customer_LinkNo2 = ClsPub_UriageDenpyou_Header_TypeC_FileData.Str_CustomerLinkNo

                        ClsHeaderDataNoID = ClsPub_UriageDenpyou_Header_TypeC_FileData
                        ReDim ClsMeisaiData_NoID(IntMeisaiNum - 1)

                        For IntLoop = 0 To ClsMeisaiData_NoID.Length - 1
                            ClsPub_UriageDenpyou_Meisai_TypeC_FileData(IntLoop).Str_GyouNo = (IntLoop + 1).ToString
                            ClsMeisaiData_NoID(IntLoop) = ClsPub_UriageDenpyou_Meisai_TypeC_FileData(IntLoop)
                        Next

                    ' Same steps as the first case, using this kind's buffers.
                    Case NSD_DENPYOU_KIND.D_Type_E
                        SetControlToBuff_TypeE(ClsPub_UriageDenpyou_Header_TypeE_FileData, ClsPub_UriageDenpyou_Meisai_TypeE_FileData)
                        ClsPub_UriageDenpyou_Header_TypeE_FileData.Str_Customer_LinkNo2 = ClsPub_UriageDenpyou_Header_TypeE_FileData.Str_CustomerLinkNo

                        ClsHeaderDataNoID = ClsPub_UriageDenpyou_Header_TypeE_FileData
                        ReDim ClsMeisaiData_NoID(IntMeisaiNum - 1)

                        For IntLoop = 0 To ClsMeisaiData_NoID.Length - 1
                            ClsPub_UriageDenpyou_Meisai_TypeE_FileData(IntLoop).Str_GyouNo = (IntLoop + 1).ToString
                            ClsMeisaiData_NoID(IntLoop) = ClsPub_UriageDenpyou_Meisai_TypeE_FileData(IntLoop)
                        Next

                    ' Same steps as the first case, using this kind's buffers.
                    Case NSD_DENPYOU_KIND.D_Sports
                        SetControlToBuff_Sports(ClsPub_UriageDenpyou_Header_Sports_FileData, ClsPub_UriageDenpyou_Meisai_Sports_FileData)
                        ClsPub_UriageDenpyou_Header_Sports_FileData.Str_Customer_LinkNo2 = ClsPub_UriageDenpyou_Header_Sports_FileData.Str_CustomerLinkNo

                        ClsHeaderDataNoID = ClsPub_UriageDenpyou_Header_Sports_FileData
                        ReDim ClsMeisaiData_NoID(IntMeisaiNum - 1)

                        For IntLoop = 0 To ClsMeisaiData_NoID.Length - 1
                            ClsPub_UriageDenpyou_Meisai_Sports_FileData(IntLoop).Str_GyouNo = (IntLoop + 1).ToString
                            ClsMeisaiData_NoID(IntLoop) = ClsPub_UriageDenpyou_Meisai_Sports_FileData(IntLoop)
                        Next

                    ' Same steps as the first case, using this kind's buffers.
                    Case NSD_DENPYOU_KIND.D_Turnaround
                        SetControlToBuff_Turnaround(ClsPub_UriageDenpyou_Header_Turnaround_FileData, ClsPub_UriageDenpyou_Meisai_Turnaround_FileData)
                        ClsPub_UriageDenpyou_Header_Turnaround_FileData.Str_Customer_LinkNo2 = ClsPub_UriageDenpyou_Header_Turnaround_FileData.Str_CustomerLinkNo

                        ClsHeaderDataNoID = ClsPub_UriageDenpyou_Header_Turnaround_FileData
                        ReDim ClsMeisaiData_NoID(IntMeisaiNum - 1)

                        For IntLoop = 0 To ClsMeisaiData_NoID.Length - 1
                            ClsPub_UriageDenpyou_Meisai_Turnaround_FileData(IntLoop).Str_GyouNo = (IntLoop + 1).ToString
                            ClsMeisaiData_NoID(IntLoop) = ClsPub_UriageDenpyou_Meisai_Turnaround_FileData(IntLoop)
                        Next

                End Select

                ' When Bln_ChangeWriteNewPrintData is set, the header's Str_DenpyouPrint field is
                ' set to "0" on every save.
                If ClsPub_PgInfo.Cls_SystemInfo.Bln_ChangeWriteNewPrintData = True Then
                    ' The field is set by name through reflection. Every header class must keep a
                    ' field with this exact name, or GetField returns Nothing and the outer Catch
                    ' ends the save with a failure message.
                    ClsHeaderDataNoID.GetType.GetField("Str_DenpyouPrint").SetValue(ClsHeaderDataNoID, "0")
                End If

                '書込スタイルの設定
                ClsHeaderDataNoID.GetType.GetField("Int_DenpyouWriteStyle").SetValue(ClsHeaderDataNoID, NSD_DENPYOU_WRITE_DATA_STYLE.STYLE_INPUT_DATA)

                ' Receives the result of Write_DenpyouFile; it decides between the success path
                ' and the error messages.
                Dim BlnRet As Boolean

                'ファイルデータへの書き込み
                ClsPub_DataFile.NOTSET_ERR_SUCCESS = True
                ' ErrNo is reset before the write, so the error branch below reports only the
                ' result of this write.
                ClsPub_DataFile.ErrNo = NSD_DATAFILE_ERROR_NO.ERR_SUCCESS

                ' Carries the header, the detail rows, record numbers, change counts and field
                ' names to the writer. The writer's results are read back from the same object
                ' after the call.
                Dim DynamicData As New NSD_DENPYOU_DATA_STYLE_INFO

                With DynamicData
                    ReDim .Cls_HeaerData(0)  'ヘッダー部データ指定
                    ' Exactly one header per write.
                    .Cls_HeaerData(0) = ClsHeaderDataNoID

                    ReDim .Int64_HeaderRecodeNo(0)   'ヘッダー部のRecodeNo
                    ' The record number of the loaded header. The same slot is read back after the
                    ' write and stored in IntCls64_ReadDataID.
                    .Int64_HeaderRecodeNo(0) = IntCls64_ReadDataID
                    ReDim .Int_HeaderFileNo(0)   'ヘッダー部のファイルNo
                    ' The header and detail file numbers come from the kind info.
                    .Int_HeaderFileNo(0) = ClsDenpyoInfo.Int_HeaderFileNo
                    .Int_DataStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI
                    .Str_DenpyouNoField = StrPub_Field_Name_JisyaDenpyouNo '自社伝票№フィールド名
                    ' Names the header field that links the header to its detail rows.
                    .Str_HeaderMeisaiId_Field = StrPub_Field_Name_DenpyouMeisaiID

                    ' The slip-number style and its year/month field come from Cls_DenpyouNoInfo.
                    .Int_DenpyouNoStyle = Cls_DenpyouNoInfo.Int_DenpyoNoStyle
                    .Str_DenpyouNoStyleYMField = Cls_DenpyouNoInfo.GetYmdFieldName
                    ' Stays Nothing for the deposit slip, which has no empty case below. Every
                    ' other listed kind names one or more partner slip number fields.
                    .Str_Aitesaki_DenpyouNo_Field = Nothing

                    Select Case (CType(Cmb_DenpyouKind.SelectedItem, NSD_DenpyouKindCtrlInfo)).Int_Kind
                        Case NSD_DENPYOU_KIND.D_NyukinDenpyou
                        Case NSD_DENPYOU_KIND.D_Hyakaten_01
                            ReDim .Str_Aitesaki_DenpyouNo_Field(0)
                            .Str_Aitesaki_DenpyouNo_Field(0) = "Str_AitesakiDenpyouNo"
                        Case NSD_DENPYOU_KIND.D_Hyakaten_02
                            ReDim .Str_Aitesaki_DenpyouNo_Field(0)
                            .Str_Aitesaki_DenpyouNo_Field(0) = "Str_AitesakiDenpyouNo"
                        Case NSD_DENPYOU_KIND.D_Kagu
                            ReDim .Str_Aitesaki_DenpyouNo_Field(0)
                            .Str_Aitesaki_DenpyouNo_Field(0) = "Str_AitesakiDenpyouNo"
                        Case NSD_DENPYOU_KIND.D_Kashi
                            ' This kind passes two fields. Field 0 depends on whether
                            ' Int_SeikyuTaisyouDay of Cls_DayPcDateInfo(4) is 0; field 1 is the
                            ' common partner slip number.
                            ReDim .Str_Aitesaki_DenpyouNo_Field(1)
                            '********** 20200828
                            Select Case ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(4).Int_SeikyuTaisyouDay
                                Case 0
                                    .Str_Aitesaki_DenpyouNo_Field(0) = "Str_ShiireDenpyouNo"
                                Case Else
                                    .Str_Aitesaki_DenpyouNo_Field(0) = "Str_OroshiDenpyouNo"
                            End Select
                            '**********
                            .Str_Aitesaki_DenpyouNo_Field(1) = "Str_AitesakiDenpyouNo"


                        Case NSD_DENPYOU_KIND.D_Gyousai
                            ReDim .Str_Aitesaki_DenpyouNo_Field(0)
                            .Str_Aitesaki_DenpyouNo_Field(0) = "Str_AitesakiDenpyouNo"
                        Case NSD_DENPYOU_KIND.D_Type_C
                            ReDim .Str_Aitesaki_DenpyouNo_Field(0)
                            .Str_Aitesaki_DenpyouNo_Field(0) = "Str_AitesakiDenpyouNo"
                        Case NSD_DENPYOU_KIND.D_Type_E
                            ReDim .Str_Aitesaki_DenpyouNo_Field(0)
                            .Str_Aitesaki_DenpyouNo_Field(0) = "Str_AitesakiDenpyouNo"
                        Case NSD_DENPYOU_KIND.D_Sports
                            ReDim .Str_Aitesaki_DenpyouNo_Field(0)
                            .Str_Aitesaki_DenpyouNo_Field(0) = "Str_AitesakiDenpyouNo"
                        Case NSD_DENPYOU_KIND.D_Turnaround
                            ReDim .Str_Aitesaki_DenpyouNo_Field(0)
                            .Str_Aitesaki_DenpyouNo_Field(0) = "Str_AitesakiDenpyouNo"
                    End Select
                    ' The three auto-numbering settings are copied from the system settings on
                    ' every save.
                    .Bln_Aitesaki_DenpyouNoAutoSetting = ClsPub_PgInfo.Cls_SystemInfo.Bln_DenpyouNoAutoSetting '伝票番号自動採番を行うか？
                    .Int_Aitesaki_DenpyouNoAutoSettingKetaNo = ClsPub_PgInfo.Cls_SystemInfo.Int_DenpyouNoAutoSettingKetaNo '伝票番号自動採番に利用する桁数
                    .Bln_Aitesaki_DenpyouNoAutoSettingZero = ClsPub_PgInfo.Cls_SystemInfo.Bln_DenpyouNoAutoSettingZero '伝票番号自動採番を行う際にゼロ詰めを行うか？
                    If IntCls32_HeaderChangeCount IsNot Nothing Then
                        ' Clone gives the writer its own copy of the Integer array, so whatever
                        ' the writer puts in it does not change the class field.
                        .Int32_HeaderChangeCount = CType(IntCls32_HeaderChangeCount.Clone, Integer())
                    End If

                    ' Sized to the compacted row count, one entry for each collected detail
                    ' buffer.
                    ReDim .Cls_MeisaiData(ClsMeisaiData_NoID.Length - 1)

                    For IntLoop = 0 To .Cls_MeisaiData.Length - 1
                        .Cls_MeisaiData(IntLoop) = ClsMeisaiData_NoID(IntLoop) '.Cls_MeisaiData(..)に明細データを設定する

                    Next

                    ' ReDim Preserve keeps the record numbers already loaded and pads the array up
                    ' to IntCls_MaxMeisaiCount. Example: three loaded IDs with a maximum of 10
                    ' leave seven trailing zeros.
                    ReDim Preserve IntCls64_ReadMeisaiDataID(IntCls_MaxMeisaiCount - 1)
                    ' This array has one slot per possible row, while Cls_MeisaiData holds only
                    ' the filled rows.
                    ReDim .Int64_MeisaiRecodeNo(IntCls_MaxMeisaiCount - 1)

                    For IntLoop = 0 To .Int64_MeisaiRecodeNo.Length - 1
                        .Int64_MeisaiRecodeNo(IntLoop) = IntCls64_ReadMeisaiDataID(IntLoop)
                    Next

                    If IntCls32_MeisaiChangeCount IsNot Nothing Then
                        ' Cloned the same way as the header change counts.
                        .Int32_MeisaiChangeCount = CType(IntCls32_MeisaiChangeCount.Clone, Integer())
                    End If

                    '明細データのヘッダWriteModeは上で設定した内容を利用する

                    ReDim .Int_MeisaiFileNo(0)  '明細部ファイルNo
                    ' Detail rows refer to their header through the ID field named here, as set by
                    ' STYLE_HEAD_DATA_IN_MEISAI_ID.
                    .Int_MeisaiFileNo(0) = ClsDenpyoInfo.Int_MeisaiFileNo
                    .Str_MeisaiHeaderId_Field = StrPub_Field_Name_DenpyouAtamagakiID
                    .Int_HeaderMeisaiLinkStyle = NSD_DENPYOU_DATA_LINK_STYLE.STYLE_HEAD_DATA_IN_MEISAI_ID
                End With

                '書込実施
                BlnRet = ClsPub_DataFile.Write_DenpyouFile(DynamicData, IntTableDataTypeNo)

                ' On success the header buffer holds the slip number given to it during the write,
                ' and DynamicData holds the record numbers that were written.
                If BlnRet Then
                    Dim StrDispDenpyouNo As String

                    StrDispDenpyouNo = Nothing

                    ' The number is read through the field named by Str_DenpyouNoField, so this
                    ' field name must exist on every kind's header class.
                    With DynamicData
                        'データ追加時に採番された伝票番号を取得
                        StrDispDenpyouNo = CType(.Cls_HeaerData(0).GetType.GetField(.Str_DenpyouNoField).GetValue(.Cls_HeaerData(0)), String)

                    End With

                    ' The header and detail record numbers are stored back, so that a later save
                    ' of the same slip refers to these records.
                    IntCls64_ReadDataID = DynamicData.Int64_HeaderRecodeNo(0)
                    IntCls64_ReadMeisaiDataID = DynamicData.Int64_MeisaiRecodeNo.Clone

                    '印刷処理を有効にする
                    Call SetEnabled_PrintButton()

                    Dim StrTitleName As String
                    StrTitleName = Nothing
                    ' The label in the completion message follows the receivable style; any other
                    ' style leaves it Nothing.
                    Select Case ClsDenpyoInfo.Int_SaikenStyle
                        Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                            StrTitleName = "自社伝票№"
                        Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                            StrTitleName = "伝票№"
                    End Select

                    '再表示を実施
                    Call Disp_SearchData(NSDClass.NSD_PG_SearchDataNoStyle.Data_First, 0, IntCls64_ReadDataID)

                    ' The message is shown after the form has been redisplayed from the saved
                    ' record.
                    Call NSDMsgBox("登録しました。" + vbCrLf + vbCrLf + StrTitleName & "：" & StrDispDenpyouNo, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)

                    '印刷処理※登録後印刷有効時に実施
                    If ClsPub_PgInfo.Cls_SystemInfo.Bln_WriteAfterPrintData AndAlso Cls_KeyInfo(Cls_FKey.Int_Key_Print) Then
                        ' Printing after the save needs both the Bln_WriteAfterPrintData setting
                        ' and the print key entry in Cls_KeyInfo.
                        Call Btn_Print_Click_Sub(True)
                    End If

                    '登録後新規登録有効時
                    If ClsPub_PgInfo.Cls_SystemInfo.Bln_WriteAfterNewData Then

                        Dim BlnNewWrite As Boolean
                        BlnNewWrite = False
                        ' A new slip is started only when there is no search key list; if one
                        ' exists the form stays on the saved slip.
                        If Cls_SearchKeyList Is Nothing OrElse Cls_SearchKeyList.Length = 0 Then
                            BlnNewWrite = True
                        End If

                        '新規データの設定を行う　
                        If BlnNewWrite Then
                            Call Btn_New_Click_Sub(False, True)
                        End If
                    Else
                        ' Without the new-after-save setting, only the edit-kind label is
                        ' refreshed.
                        Call SetLbl_EditKind()
                    End If


                    '書き込みボタンを押不可にする
                    Call SetEnabled_WriteButton(False)
                    ' The only place the flag is cleared, so it is False only after a completed
                    ' save.
                    BlnCls_WriteDataExit = False

                    ' Enabling this timer is the last step of a successful save.
                    Time_MoveFirstCtrol.Enabled = True

                Else

                    ' The error kind comes from ClsPub_DataFile.ErrNo, which was reset before the
                    ' write.
                    Select Case ClsPub_DataFile.ErrNo
                        Case NSD_DATAFILE_ERROR_NO.ERR_CHANGE_DATA
                            ' ERR_CHANGE_DATA is reported as the data having been changed by
                            ' another client since it was loaded; the user is asked to load it
                            ' again before making changes.
                            Call NSDMsgBox("既に他のクライアントでデータが変更されています。" & vbCrLf & "データの変更を行う前に、再度データを呼び出してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                        Case NSD_DATAFILE_ERROR_NO.ERR_DUPLICATION_DATA
                            ' For a duplicate, ErrItemInfo supplies the name of the duplicated
                            ' item in the message.
                            Call NSDMsgBox("同一の" & ClsPub_DataFile.ErrItemInfo & "が存在します。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                        Case Else
                            Call NSDMsgBox("登録に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                    End Select
                End If

            Catch ex As Exception
                ' Any exception in validation, compaction, the reflection lookups or the write
                ' ends here with the generic failure message, and BlnCls_WriteDataExit stays True.
                Call NSDMsgBox("登録に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)

            Finally

            End Try

        Catch ex As Exception
        End Try

    End Sub
#End Region
End Class
