' Fills and drives the quantity, table and search-key combo boxes of the picking output form, and
' handles their focus and key events. Init_CmbSuu builds the quantity-style entries from the
' company's enabled exclusive slip styles. Choosing a table in Cmb_Table loads that file's info
' and connected tables, enables or disables the slip group box and the output-order radio button,
' then refills Cmb_Key through SetSearchKeyName. Selecting in Cmb_Key stores the current search
' entry and calls SetLabelAndTextBoxState. Focus handlers recolor labels and set status text, and
' KeyDown handlers move focus on Enter (Shift+Enter goes back) and open the dropdown on the
' help-list key; each method catches and discards any exception.
Imports NSDVBCommonControl
Imports NSDVBCommonFunction
Imports NSDVBCommonAPI

Partial Public Class SFrm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts the distinct large slip kinds among enabled exclusive styles. With exactly one known
    ''' kind, that kind's comma list names the items. Otherwise IntRowLen unnamed slots are made and
    ''' later get numbered names. The selection then comes from the saved Int_Picking_SuuStyle or a
    ''' per-kind default.
    ''' </summary>
    Private Sub Init_CmbSuu()
        Try

            Dim StrArySuu() As String
            Dim IntRowCnt As Integer = 0
            Dim IntRowLen As Integer = 0
            Dim IntIndex As Integer = 0
            Dim StrOutSuu As String = Nothing
            Dim IntStartPos As Integer = 0

            With Mdl_Common.ClsPub_Table.MyCompanyInfo
                ' Marks large kinds already counted, so several styles that share one kind add to
                ' IntRowCnt only once. It is indexed 0 to 14, so a DenpyouLargeStyle above 14
                ' throws, and the Catch leaves Cmb_Suu unfilled.
                Dim BoolLargeStyle(14) As Boolean

                For IntIndex = 0 To .Cls_MyName.Length - 1

                    ' The loop index is cast to the style number, so position i in Cls_MyName is
                    ' tested against exclusive style i.
                    If .ExclusiveDenpyouStyle(CType(IntIndex, NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO)) Then
                        If .Cls_MyName(IntIndex) IsNot Nothing Then
                            If BoolLargeStyle(.Cls_MyName(IntIndex).DenpyouLargeStyle) = False Then
                                BoolLargeStyle(.Cls_MyName(IntIndex).DenpyouLargeStyle) = True
                                ' IntCnt is the number of quantity fields the kind outputs.
                                ' IntWkCnt counts the kind as one row. Case Else zeroes IntWkCnt
                                ' and leaves IntCnt at 0, so an unknown kind affects neither
                                ' total. IntStartPos is the kind's default selection.
                                Dim IntCnt As Integer = 0
                                Dim IntWkCnt As Integer = 1

                                Select Case .Cls_MyName(IntIndex).DenpyouLargeStyle
                                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                                        '［発注数量］ ［納品数量］の出力があるため最大２つ
                                        IntCnt = 2
                                        StrOutSuu = "発注数量,納品数量"
                                        IntStartPos = 1
                                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                                        '数量の出力があるため最大１つ
                                        IntCnt = 1
                                        StrOutSuu = "数量"
                                        IntStartPos = 0
                                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                                        '［ケース数］［ボール数］［バラ数］
                                        '［ケース数　⇒　ボール数　⇒　バラ総数］で最大４つ
                                        IntCnt = 4
                                        StrOutSuu = "ケース数,ボール数,バラ総数,ケース数 -> ボール数 -> バラ総数"
                                        IntStartPos = 3
                                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                                        '［入数］［ケース数］［数量］［納品数量］
                                        IntCnt = 4
                                        StrOutSuu = "入数,ケース数,数量,納品数量"
                                        IntStartPos = 2
                                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                                        '［数量］の出力があるため最大１つ
                                        IntCnt = 1
                                        StrOutSuu = "数量"
                                        IntStartPos = 0
                                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                                        '［数量］の出力があるため最大１つ
                                        IntCnt = 1
                                        StrOutSuu = "数量"
                                        IntStartPos = 0
                                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                                        ' 数量①　数量②　数量③　数量④　数量計
                                        IntCnt = 5
                                        StrOutSuu = "数量①,数量②,数量③,数量④,数量計"
                                        IntStartPos = 4
                                    Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                                        ' 入数 ケース 数量 
                                        IntCnt = 3
                                        StrOutSuu = "入数,ケース,数量"
                                        IntStartPos = 2
                                    Case Else
                                        IntWkCnt = 0
                                End Select
                                ' Keeps the largest field count over all counted kinds. For
                                ' example, D_Kashi (4) plus D_Sports (5) gives IntRowLen 5 and
                                ' five unnamed slots.
                                If IntRowLen < IntCnt Then
                                    IntRowLen = IntCnt
                                End If
                                IntRowCnt += IntWkCnt
                            End If
                        End If
                    End If
                Next

                ' With no kind counted, IntRowLen is 0, ReDim gives an empty array and Cmb_Suu
                ' ends empty. With one kind, for example D_Kashi, the split yields four names, the
                ' last being the cascade entry.
                If IntRowCnt = 1 Then
                    StrArySuu = StrOutSuu.Split(CChar(","))
                Else
                    ReDim StrArySuu(IntRowLen - 1)
                End If

                With Cmb_Suu
                    .Items.Clear()
                    ' Each item's Int_OutStyle is its position, so item order fixes the output
                    ' style number.
                    For i As Integer = 0 To StrArySuu.Length - 1
                        Dim StyleInfo As New NSD_PG_SuuStyleInfo
                        StyleInfo.Int_OutStyle = CType(i, NSD_PG_OutSuuStyle)
                        ' Empty slots become 数量 plus a circled digit from U+2460 upward: i=0 gives
                        ' 数量①, i=4 gives 数量⑤.
                        If String.IsNullOrEmpty(StrArySuu(i)) Then
                            StrArySuu(i) = "数量" & ChrW(&H2460 + i)
                        End If
                        StyleInfo.Str_Name = StrArySuu(i)
                        .Items.Add(StyleInfo)
                    Next
                End With

                ' A saved value of -1 means no stored choice. With one kind, IntStartPos is used
                ' (for D_Sports, 4 selects 数量計), clamped to the last item. With several kinds, the
                ' last item is selected. A stored value is used if it is within range, otherwise
                ' the last item.
                If Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Picking_SuuStyle = -1 Then
                    If IntRowCnt = 1 Then
                        If Cmb_Suu.Items.Count - 1 >= IntStartPos Then
                            Cmb_Suu.SelectedIndex = IntStartPos
                        Else
                            Cmb_Suu.SelectedIndex = Cmb_Suu.Items.Count - 1
                        End If
                    Else
                        Cmb_Suu.SelectedIndex = Cmb_Suu.Items.Count - 1
                    End If
                Else
                    If Cmb_Suu.Items.Count - 1 >= Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Picking_SuuStyle Then
                        Cmb_Suu.SelectedIndex = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Picking_SuuStyle
                    Else
                        Cmb_Suu.SelectedIndex = Cmb_Suu.Items.Count - 1
                    End If
                End If

            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs when the group dialog reports a result. It writes the chosen group number into the
    ''' dialog's code box and shows the "no group" text for group 0, or the group name otherwise.
    ''' </summary>
    Private Sub Event_CustomerGroupListResult(ByVal sender As Object, ByVal e As Integer)
        Try
            Dim Dlg As Dialog_GroupInfo = CType(sender, Dialog_GroupInfo)

            Dlg.GroupNoCodeTextBox.SetTextBox.Text = CStr(Dlg.SelectGroupNo)
            If Dlg.SelectGroupNo = 0 Then
                Dlg.GroupNameLabel.Text = "グループ指定なし"
            Else
                Dlg.GroupNameLabel.Text = Dlg.SelectGroupName
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only the ForeColor is changed; the ByRef reference itself is never replaced.
    ''' </summary>
    Private Sub InitCtrol_SetForeColorBlack(ByRef CtrlRef_Control As Control)
        Try

            CtrlRef_Control.ForeColor = Color.Black
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enables the help-list key so that the help-list case in Cmb_Table_KeyDown can open the
    ''' dropdown. It also highlights the label and background and shows a hint.
    ''' </summary>
    Private Sub Cmb_Table_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_Table.GotFocus
        Try
            Cls_KeyInfo.KeyEnabled(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = True
            Lbl_TableName.ForeColor = Cls_GotFocus_LabelColor
            CType(sender, ComboBox).BackColor = Cls_ComboboxGotFocusColor
            ToolStripStatusLabel1.Text = "出力するデータの台帳名を選択してください。"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmb_Table_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_Table.LostFocus
        Try
            Lbl_TableName.ForeColor = Cls_LostFocus_LabelColor
            CType(sender, ComboBox).BackColor = Cls_ComboboxLostFocusColor
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter goes to Txt_CustomerGroup while the slip group box is enabled, which happens only for
    ''' Tbl_UriageDenpyou. Otherwise it goes to Cmb_Key if enabled. If the help-list key equals
    ''' Enter, the Enter case wins.
    ''' </summary>
    Private Sub Cmb_Table_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Cmb_Table.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    If GB_DenpyouSelectOut.Enabled = True Then
                        Txt_CustomerGroup.Focus()
                    Else
                        With Cmb_Key
                            If .Enabled = True Then
                                .Focus()
                            End If
                        End With
                    End If
                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    CType(sender, ComboBox).DroppedDown = True
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmb_Table_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_Table.SelectedIndexChanged
        Try

            '台帳の読み込み
            Dim FileNo As NSDDataFile.NSD_FILE_NO = NSDDataFile.NSD_FILE_NO.File_UnKnown
            Dim i As Integer

            With Cmb_Table

                ' Cleared first so that a failed lookup below leaves no stale file info for
                ' SetSearchKeyName to read.
                ClsPrv_FileInfo = Nothing
                FileNo = CType(.SelectedItem, NSDDataFile.NSD_DataFileInfoName).FileNo
                ClsPrv_FileInfo = Mdl_Common.ClsPub_DataFile.Item(FileNo)
                IntCls_TableNo = CType(.SelectedItem, NSDDataFile.NSD_DataFileInfoName).TableNo
                ' The tables connected to the chosen file, in the order whose positions are
                ' recorded just below.
                IntCls_UsedTableNo = CType(Mdl_Common.ClsPub_DataFile.GetConnectedTableList(ClsPrv_FileInfo.FileNo), NSDSystemTable.TableNo())

                '利用している台帳番号とインデックス番号を格納
                ReDim IntCls_TableIndexNo(38)   '台帳番号でないフラグを初期化(Table名称については0ｵﾘｼﾞﾝ)　Index-1
                ' Stores each used table's position by table number. For example, a used list {5,
                ' 12} gives IntCls_TableIndexNo(5)=0 and IntCls_TableIndexNo(12)=1. A table number
                ' above 38 throws into the Catch.
                For i = 0 To IntCls_UsedTableNo.Length - 1
                    IntCls_TableIndexNo(CInt(IntCls_UsedTableNo(i))) = i
                Next

            End With

            ' Only Tbl_UriageDenpyou enables the slip group box, and the Enter navigation in the key
            ' handlers checks this Enabled flag.
            Select Case IntCls_TableNo
                Case NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    GB_DenpyouSelectOut.Enabled = True
                Case Else
                    GB_DenpyouSelectOut.Enabled = False
            End Select

            '　DataTableStyleの設定
            Select Case Mdl_Common.ClsPub_DataFile.Item(FileNo).DataTableStyle


                ' Master styles allow choosing the output order through radio button 0.
                Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_SOURCE, _
                     NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                    '出力順指定可能
                    Cls_RadioButton(0).SetRadioButton.Enabled = True


                ' Slip-style files force radio button 1; styles not listed leave both buttons as
                ' they were.
                Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU
                    '　出力順指定不可
                    Cls_RadioButton(0).SetRadioButton.Enabled = False
                    Cls_RadioButton(1).SetRadioButton.Checked = True

            End Select

            ' Runs last so that Cmb_Key reflects the ClsPrv_FileInfo just loaded.
            SetSearchKeyName()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds Cmb_Key from ClsPrv_FileInfo.SearchInfo. When SearchInfo is Nothing, the box is
    ''' left empty with nothing selected.
    ''' </summary>
    Private Sub SetSearchKeyName()
        Try


            Dim i As Integer

            '　コンボボックスのアイテムをクリア
            Cmb_Key.Items.Clear()

            With ClsPrv_FileInfo

                If .SearchInfo Is Nothing Then
                    Exit Sub
                End If

                For i = 0 To .SearchInfo.Length - 1

                    ' Keeps an entry only if bit value 4 is set in its first DispListStyle. For
                    ' example, 6 (4+2) is kept and 3 is not.
                    If (.SearchInfo(i).SearchHelpDispInfo.DispListStyle(0) And 4) <> 0 Then
                        Cmb_Key.Items.Add(.SearchInfo(i))
                    End If
                Next
            End With

            ' The saved index counts only the kept entries. Setting it raises
            ' Cmb_Key_SelectedIndexChanged when it changes, and an out-of-range value ends in the
            ' Catch.
            Cmb_Key.SelectedIndex = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Picking_SearchKey

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmb_DataKind_GotFocus(sender As Object, e As System.EventArgs) Handles Cmb_DataKind.GotFocus
        Try
            Cls_KeyInfo.KeyEnabled(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = True
            Lbl_DataKind.ForeColor = Cls_GotFocus_LabelColor

            ' The slip group box is recolored with the label, tying Cmb_DataKind to that group
            ' visually.
            GB_DenpyouSelectOut.ForeColor = Cls_GotFocus_LabelColor
            CType(sender, ComboBox).BackColor = Cls_ComboboxGotFocusColor
            ToolStripStatusLabel1.Text = "データ種類を選択してください。"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmb_DataKind_LostFocus(sender As Object, e As System.EventArgs) Handles Cmb_DataKind.LostFocus
        Try
            Lbl_DataKind.ForeColor = Cls_LostFocus_LabelColor

            GB_DenpyouSelectOut.ForeColor = Cls_LostFocus_LabelColor
            CType(sender, ComboBox).BackColor = Cls_ComboboxLostFocusColor
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmb_DataKind_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Cmb_DataKind.KeyDown
        Try
            ' Enter moves on to Cmb_Key and Shift+Enter goes back to Txt_CustomerGroup. The
            ' help-list key opens the dropdown.
            Select Case e.KeyCode
                Case Keys.Enter
                    If e.Shift = True Then
                        Txt_CustomerGroup.Focus()
                    Else
                        Cmb_Key.Focus()
                    End If

                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    CType(sender, ComboBox).DroppedDown = True
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmb_Key_GotFocus(sender As Object, e As System.EventArgs) Handles Cmb_Key.GotFocus
        Try
            ' Checks Cls_KeyInfo for Nothing first, since this box can get focus before key info
            ' exists; the other GotFocus handlers use it without that check.
            If Cls_KeyInfo IsNot Nothing Then
                Cls_KeyInfo.KeyEnabled(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = True
            End If
            Lbl_Key.ForeColor = Cls_GotFocus_LabelColor
            CType(sender, ComboBox).BackColor = Cls_ComboboxGotFocusColor

            GB_SelectOut.ForeColor = Cls_GotFocus_LabelColor
            GB_SelectOut.BorderColor = Cls_GotFocus_LabelColor

            ' Repaints the group box immediately so the new border color shows while focus stays
            ' here.
            GB_SelectOut.Update()
            ToolStripStatusLabel1.Text = "検索項目を選択してください。"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmb_Key_LostFocus(sender As Object, e As System.EventArgs) Handles Cmb_Key.LostFocus
        Try
            Lbl_Key.ForeColor = Cls_LostFocus_LabelColor
            CType(sender, ComboBox).BackColor = Cls_ComboboxLostFocusColor

            GB_SelectOut.ForeColor = Cls_LostFocus_LabelColor
            ' The border is reset to white rather than to Cls_LostFocus_LabelColor.
            GB_SelectOut.BorderColor = Color.White
            GB_SelectOut.Update()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmb_Key_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Cmb_Key.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    ' Shift+Enter goes back to Cmb_DataKind when the slip group box is enabled,
                    ' otherwise to Cmb_Table.
                    If e.Shift = True Then
                        If GB_DenpyouSelectOut.Enabled = True Then
                            Cmb_DataKind.Focus()
                        Else
                            Cmb_Table.Focus()
                        End If
                    Else
                        ' If the check box is disabled, its Enter handling runs directly with the
                        ' same arguments, so navigation continues past it.
                        If Chk_AutoNoCount.Enabled = True Then
                            Chk_AutoNoCount.Focus()
                        Else
                            Chk_AutoNoCount_KeyDown_Sub(sender, e)
                        End If
                    End If


                Case Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    CType(sender, ComboBox).DroppedDown = True
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores the selected search entry and its Index for later use, then updates the dependent
    ''' labels and text boxes through SetLabelAndTextBoxState.
    ''' </summary>
    Private Sub Cmb_Key_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles Cmb_Key.SelectedIndexChanged
        Try
            Cls_SearchInfo = Nothing
            Cls_SearchInfo = CType(Cmb_Key.SelectedItem, NSDDataFile.NSD_SEARCH_DATA_NAME_INFO)
            IntCls_SearchInfoNo = Cls_SearchInfo.Index

            SetLabelAndTextBoxState()

        Catch ex As Exception

        End Try
    End Sub
End Class
