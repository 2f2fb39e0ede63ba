' Sets up the picking-output form's controls. It fills the table, data-kind, pattern, output-style
' and use-kind combo boxes, and wraps the WinForms controls in the NSD helper classes that carry
' focus colors, status-bar messages and help lists. Initial choices come from the stored client
' settings in ClsPub_PgInfo. The search-key count found for the selectable tables decides how many
' of the five start/end text-box rows are usable, and that count drives a top-to-bottom layout
' pass where each block is placed from the bottom of the one above it. Each Top or Height reads
' values set just before it, so the steps must keep their order, and the client height is computed
' last.
Partial Public Class SFrm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole setup inside one Try, so a failure at any step skips everything after it and
    ''' is reported by the Catch at the end; controls configured before the failure keep their new
    ''' settings.
    ''' </summary>
    Private Sub SetControl()
        Try

            '全部が表示されるように、調整

            Dim New_ClientSize As System.Drawing.Size   'フォームサイズ変更用
            ' Collects the bottom of the lowest panel plus the status label and margins; it
            ' becomes the new client height.
            Dim IntCls_NewFormHeight As Integer         '新しいフォームの高さ
            Dim I As Integer
            ' Largest field count of any search pattern flagged for text search, over all
            ' selectable tables; it is not reset per table, so the widest pattern wins and decides
            ' how many key rows are enabled.
            Dim IntWork_ToriLine As Integer             '検索キーの最大項目数

            ' Counts the start/end row pairs actually enabled; it sets the height of GB_Start and
            ' GB_End.
            Dim IntClsWork_KeyRangeCount As Integer     '「キー範囲指定」の検索行数
            IntWork_ToriLine = 0
            ' Starts as STYLE_UNKNOWN and is read by the two layout Select Case blocks below; only
            ' STYLE_MASTER and STYLE_MASTER_SOURCE show the use-kind row, and any other value
            ' hides it.
            Dim NSD_TYPE_Table_StyleWork As NSDDataFile.NSD_DATA_TABLE_STYLE
            NSD_TYPE_Table_StyleWork = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_UNKNOWN

            'Control Forecolor Black
            Call InitCtrol_SetForeColorBlack(GB_End)
            Call InitCtrol_SetForeColorBlack(GB_Ornament)
            Call InitCtrol_SetForeColorBlack(GB_OutStyle)
            Call InitCtrol_SetForeColorBlack(GB_Pattern)
            Call InitCtrol_SetForeColorBlack(GB_SelectIn)
            Call InitCtrol_SetForeColorBlack(GB_SelectOut)
            Call InitCtrol_SetForeColorBlack(GB_Start)
            Call InitCtrol_SetForeColorBlack(GB_DenpyouSelectOut)
            Call InitCtrol_SetForeColorBlack(Btn_Help_CustomerGroup)

            '取り込むテーブル設定
            '*******************************
            With Cmb_Table
                ' Cleared first so repeated setup does not duplicate entries; only tables passing
                ' the table-number check below are added, in UseTableName order.
                .Items.Clear()
                For I = 0 To ClsPub_DataFile.UseTableName.Count - 1

                    '選択できるテーブルは指定されている
                    If CType(ClsPub_DataFile.UseTableName(I), NSDDataFile.NSD_DataFileInfoName).TableNo <> 37 Then
                        Continue For
                    End If
                    Dim ClsWork_FileInfo As NSDDataFile.NSD_DataFileInfo   'ファイル情報
                    ClsWork_FileInfo = ClsPub_DataFile.Item(CType(ClsPub_DataFile.UseTableName(I), NSDDataFile.NSD_DataFileInfoName).FileNo)

                    Dim IntClsWork_MsgLineNo As Integer
                    ' The name entry object itself is added, so the combo displays it through its
                    ' ToString and SelectedItem yields the entry back.
                    IntClsWork_MsgLineNo = .Items.Add(ClsPub_DataFile.UseTableName(I))
                    Dim NSDFileNo As NSDDataFile.NSD_FILE_NO
                    ' ClsPrv_FileInfo is a form field, so after the loop it holds the file info of
                    ' the last matching table; NSDFileNo is kept for the link fix-up below.
                    ClsPrv_FileInfo = Nothing
                    NSDFileNo = ClsPub_DataFile.UseTableName(I).FileNo
                    ClsPrv_FileInfo = ClsPub_DataFile.Item(NSDFileNo)

                    Dim IntClsWork_LabelLine As Integer
                    IntClsWork_LabelLine = 0
                    '検索キー設定パターン中一番長い検索キーの項目数を検索出来数とする(検索ﾃｷｽﾄ)
                    If ClsPrv_FileInfo.SearchInfo IsNot Nothing Then
                        For IntClsWork_LabelLine = 0 To ClsPrv_FileInfo.SearchInfo.Length - 1
                            ' A pattern counts only when bit &H4 of its first DispListStyle entry
                            ' is set; e.g. flagged patterns with 2 and 4 fields give 4, unless an
                            ' earlier table already gave more.
                            If ((ClsPrv_FileInfo.SearchInfo(IntClsWork_LabelLine).SearchHelpDispInfo.DispListStyle(0) And &H4) = 4) And IntWork_ToriLine < ClsPrv_FileInfo.SearchInfo(IntClsWork_LabelLine).FieldNames.Length Then
                                IntWork_ToriLine = ClsPrv_FileInfo.SearchInfo(IntClsWork_LabelLine).FieldNames.Length
                            End If
                        Next
                    End If


                    ' Walks every output-item group in ClsPub_Table and rewrites link-table
                    ' placeholders that point at the current table.
                    For IntClsWork_LabelLine = 0 To ClsPub_Table.ClsPub_OutInfoClassList.Count - 1

                        Dim IntClsWork_Line As Integer
                        Dim NSDItemWork() As NSDSystemTable.NSDOut_ItemName     'アイテムテーブル
                        Dim NSDItemWorkInfo As NSDSystemTable.NSDOut_ItemName   '項目情報ワーク
                        NSDItemWork = Nothing

                        Dim IntWorkCount As Integer
                        IntWorkCount = 0

                        ' Empty slots and plain string entries carry no items and are passed over.
                        If ClsPub_Table.ClsPub_OutInfoClassList(IntClsWork_LabelLine) Is Nothing Then
                            Continue For
                        End If

                        If TypeOf ClsPub_Table.ClsPub_OutInfoClassList(IntClsWork_LabelLine) Is String Then
                            Continue For
                        End If

                        '出力項目数取得
                        If TypeOf ClsPub_Table.ClsPub_OutInfoClassList(IntClsWork_LabelLine) Is ArrayList Then
                            ' An ArrayList entry is processed item by item; any other type leaves
                            ' the count at 0.
                            IntWorkCount = CType(ClsPub_Table.ClsPub_OutInfoClassList(IntClsWork_LabelLine), ArrayList).Count
                        End If

                        'フォーム出力
                        For IntClsWork_Line = 0 To IntWorkCount - 1

                            NSDItemWork = Nothing

                            If TypeOf ClsPub_Table.ClsPub_OutInfoClassList(IntClsWork_LabelLine) Is ArrayList Then
                                If ClsPub_Table.ClsPub_OutInfoClassList(IntClsWork_LabelLine).Item(IntClsWork_Line) Is Nothing Then
                                    Continue For
                                End If
                                ' Each list element exposes its own Items array of item-name
                                ' entries.
                                NSDItemWork = ClsPub_Table.ClsPub_OutInfoClassList(IntClsWork_LabelLine).Item(IntClsWork_Line).Items
                            Else
                                NSDItemWork = ClsPub_Table.ClsPub_OutInfoClassList(IntClsWork_LabelLine).Items
                            End If

                            For IntClsWork_ItemWorkLine As Integer = 0 To NSDItemWork.Length - 1

                                NSDItemWorkInfo = NSDItemWork(IntClsWork_ItemWorkLine)

                                ' Items without ValueInfo have no value source and need no change.
                                If NSDItemWorkInfo.ValueInfo IsNot Nothing Then

                                    '処理タイプに応じて制御

                                    If NSDItemWorkInfo.ValueInfo.ValueStyle = NSDSystemTable.NSD_OutItemValueStyle.Value_GetLinkData Then

                                        '外部テーブルからのデータ取得の場合、テーブル№を更新

                                        For I2 As Integer = 0 To NSDItemWorkInfo.ValueInfo.ValueCount - 1
                                            ' A negative LinkTableNo marks a link to a table by
                                            ' its position in UseTableName: with I = 2, an entry
                                            ' holding -2 is replaced by that table's file number,
                                            ' and only the first match in this item is changed.
                                            If (NSDItemWorkInfo.ValueInfo.ValueEntry(I2).LinkTableNo * -1) = I Then
                                                NSDItemWorkInfo.ValueInfo.ValueEntry(I2).LinkTableNo = NSDFileNo
                                                Exit For
                                            End If
                                        Next

                                    End If

                                End If

                                'メモリー解放
                                NSDItemWorkInfo = Nothing

                            Next

                        Next

                    Next

                Next


            End With


            'Cls_CheckBox
            If Cls_AutoCheck Is Nothing Then
                ' Created only once; later calls reuse the wrapper and just reapply its settings.
                Cls_AutoCheck = New NSDCheckBox
            End If
            ' The wrapper gets Chk_AutoNoCount, GB_SelectIn as its label, the status label with
            ' its message, and focus, text and border colors from the system color settings.
            With Cls_AutoCheck
                .SetCheckBox = Chk_AutoNoCount
                .AddLabelCtrl(GB_SelectIn)
                .BackColorChange = True
                .PaintBorder = True
                .LabelColorChange = True
                .SetToolStripStatusLabel = ToolStripStatusLabel1
                .CustomMsg = "入力桁の桁数を自動調整する場合はチェックを付けます。"
                .GotFocusColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                .GotFocus_LabelColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                .CheckBoxForColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor
                .BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            End With

            ' Initial check state comes from the stored client setting Bln_Picking_AutoNo.
            Cls_AutoCheck.SetCheckBox.Checked = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Bln_Picking_AutoNo

            'Cls_RadioBotton
            If Cls_RadioButton Is Nothing Then
                ' ReDim(3) makes four slots, one per radio button handled in the Select Case
                ' below; an existing array is kept together with its wrappers.
                ReDim Cls_RadioButton(3)
            End If

            For I = 0 To Cls_RadioButton.Length - 1

                If Cls_RadioButton(I) Is Nothing Then
                    Cls_RadioButton(I) = New NSDRadioButton
                End If

                ' Indices 0 and 1 are the range choices under GB_SelectIn, 2 and 3 the ornament
                ' choices under GB_Ornament.
                Select Case I
                    Case 0
                        With Cls_RadioButton(I)
                            .SetRadioButton = RB_SelectOut01
                            .CustomMsg = "範囲選択は「全範囲」を指定しています。"
                            .AddLabelCtrl(GB_SelectIn)
                        End With
                    Case 1
                        With Cls_RadioButton(I)
                            .SetRadioButton = RB_SelectOut02
                            .CustomMsg = "範囲選択は「選択範囲」を指定しています。"
                            .AddLabelCtrl(GB_SelectIn)
                        End With
                    Case 2
                        With Cls_RadioButton(I)
                            .SetRadioButton = RB_Ornament01
                            .CustomMsg = "装飾は「装飾なし」を指定しています。"
                            .AddLabelCtrl(GB_Ornament)
                        End With
                    Case 3
                        With Cls_RadioButton(I)
                            .SetRadioButton = RB_Ornament02
                            .CustomMsg = "装飾は「装飾あり」を指定しています。"
                            .AddLabelCtrl(GB_Ornament)
                        End With

                End Select

                ' Settings shared by all four radio wrappers: border, colors and the common status
                ' label.
                With Cls_RadioButton(I)
                    .PaintBorder = True
                    .BackColorChange = True
                    .LabelColorChange = True
                    .SetToolStripStatusLabel = ToolStripStatusLabel1
                    .GotFocusColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                    .GotFocus_LabelColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                    .RadioButtonForColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor
                    .BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor

                    Select Case I
                        Case 0

                        Case 1

                        Case 2

                        Case 3

                    End Select

                End With

            Next


            '得意先グループSetting
            Call InitCtrol_SetForeColorBlack(Lbl_CustomerGroup)
            Call InitCtrol_SetForeColorBlack(Lbl_GroupNo_Help)

            ' The text wrapper and the group dialog are created only once; the dialog's result
            ' handler is attached only when the dialog is created, so it is never attached twice.
            If Cls_CustomerGroupText Is Nothing Then
                Cls_CustomerGroupText = New NSDTextBox
            End If

            If Cls_CustomerGroupList Is Nothing Then

                Cls_CustomerGroupList = New Dialog_GroupInfo

                AddHandler Cls_CustomerGroupList.CustomerGroupListResult, New Dialog_GroupInfo.CustomerGroupListResultEventHandler(AddressOf Event_CustomerGroupListResult)

            End If


            ' Binds Txt_CustomerGroup and Lbl_CustomerGroup, adds GB_DenpyouSelectOut as an extra
            ' label and fixes the input width at the system input text size.
            With Cls_CustomerGroupText

                .SetTextBox = Txt_CustomerGroup
                .SetLabel = Lbl_CustomerGroup

                .AddLabelCtrl(GB_DenpyouSelectOut, False)
                ' Accepts numbers only, since the box holds a customer group number.
                .InputString = NSDTextBox.INPUT_STRING.Number
                .GotFocusSelectedText = True
                .BackColorChange = True
                .LabelColorChange = True
                .SetToolStripStatusLabel = ToolStripStatusLabel1
                .InputTextChangeWidth = False
                .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize

                .FontSizeRate = Me.SngCls_FontRate
                .SetInputFont = New Font(.SetTextBox.Font.FontFamily, GetTextFontSize(-1, -1))

                .GotFocusColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                .GotFocus_LabelColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                .GotFocus_ComboBoxColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor

                .TextBoxForColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor

                ' Labels are set back to black after the wrapper is configured, so every caption
                ' starts black.
                If .SetLabel IsNot Nothing Then
                    .SetLabel.ForeColor = Color.Black
                End If

                If .LabelCtrlList IsNot Nothing Then

                    For I = 0 To .LabelCtrlList.Count - 1
                        .LabelCtrl(I).ForeColor = Color.Black
                    Next

                End If

                ' A read-only box gets a light grey background, an editable one white.
                If .SetTextBox.ReadOnly Then
                    .SetTextBox.BackColor = ColorTranslator.FromOle(RGB(241, 241, 241))
                Else
                    .SetTextBox.BackColor = Color.White
                End If

                .LostFocusColor = Color.White

                .FontSizeRate = Me.SngCls_FontRate
                .LostFocusSizeReturn = True
                ' Links the help button and the group dialog to the box in help-list style, with
                ' HelpOnKey as the key that opens the list.
                .SetButton = Btn_Help_CustomerGroup
                .SetDialogForm = Cls_CustomerGroupList
                .HelpStyle = NSDTextBox.NSD_TEXT_HELP_STYLE.Style_HelpList

                .RunButtonHelpOnOff = True
                .LostFocusDataChange = True
                .HelpOnKey = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                .InputCustomMsg = "取引先グループ№を入力してください。"

            End With

            'Label Help
            Cls_CustomerGroupList.GroupNoCodeTextBox = Cls_CustomerGroupText
            ' The dialog gets references back to the text wrapper and the name label; Style_Select
            ' puts it in selection mode.
            Cls_CustomerGroupList.GroupNameLabel = Lbl_GroupNo_Help
            Cls_CustomerGroupList.EditStyle = Dialog_GroupInfo.NSD_DGroupInfo_EditStyle.Style_Select

            Dim NSDLabelWork As NSDLabel
            ' Wraps the group name label with auto sizing and keeps it in Cls_HelpLabelList with
            ' the form's other help labels.
            NSDLabelWork = New NSDLabel(Lbl_GroupNo_Help, 1, 2)
            NSDLabelWork.AutoSizeWHChange = True
            Call NSDLabelWork.AutoSizeRefresh()
            Me.Cls_HelpLabelList.Add(NSDLabelWork)

            'イベント追加
            AddHandler Cls_CustomerGroupText.Event_TextGotFocus, AddressOf TextBox_GotFocus
            ' The wrapper's focus, key and sub-form-close events go to the form's shared handlers,
            ' the same ones the key range boxes use below.
            AddHandler Cls_CustomerGroupText.Event_TextLostFocus, AddressOf TextBox_LostFocus
            AddHandler Cls_CustomerGroupText.Event_TextKeyDown, AddressOf TextKeyDown
            AddHandler Cls_CustomerGroupText.Event_SubFormClose, AddressOf SubFormClose


            ' Fills the box with the stored group number; CStr turns 0 into "0".
            Cls_CustomerGroupText.SetTextBox.Text = CStr(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Picking_CustomerGroupNo)

            ' Runs the lost-focus routine on the preset value at once instead of waiting for the
            ' user to leave the box.
            Call TextBox_LostFocus_Sub(Cls_CustomerGroupText)

            'データ種類
            Call InitCtrol_SetForeColorBlack(Lbl_DataKind)

            With Cmb_DataKind

                .Items.Clear()
                .Items.Add("全データ")
                .Items.Add("伝票入力で入力したデータ")
                .Items.Add("外部取込で取り込んだデータ")
                ' Stored values 0 to 2 select the matching entry; anything else falls back to the
                ' first entry, all data.
                Select Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Picking_DataKind
                    Case 0, 1, 2
                        .SelectedIndex = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Picking_DataKind
                    Case Else
                        .SelectedIndex = 0
                End Select

            End With

            Dim ObjWork(1) As Object
            ObjWork(0) = GB_DenpyouSelectOut
            ObjWork(1) = Lbl_DataKind
            ' InitControl_ComboBox receives the group box and the label as a two-element array.
            Call InitControl_ComboBox(Cmb_DataKind, ObjWork, Nothing)


            '取り込むテーブル制御コントロール設定
            '*******************************

            If Cls_CtrlInfo Is Nothing Then
                Cls_CtrlInfo = New NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
            End If
            ReDim Cls_CtrlInfo.Cls_TextBox(9)

            Dim BlnClsWork_Loop As Boolean         'ループ制御用

            BlnClsWork_Loop = False

            IntClsWork_KeyRangeCount = 0

            ' Length \ 2 - 1 gives 4, so the loop runs once per row pair.
            For I = 0 To Cls_CtrlInfo.Cls_TextBox.Length \ 2 - 1
                'テキストボックス・コード（キー入力）・項目名コントロール配列

                Cls_CtrlInfo.Cls_TextBox(I) = New NSDTextBox
                Cls_CtrlInfo.Cls_TextBox(I + 5) = New NSDTextBox

                '矩形範囲は、検索キー数に一致するようにする
                If I <= IntWork_ToriLine - 1 Then
                    BlnClsWork_Loop = True
                Else
                    BlnClsWork_Loop = False
                End If


                Select Case I

                    Case 0

                        Cls_CtrlInfo.Cls_TextBox(I).SetTextBox = Txt_Start_01
                        Cls_CtrlInfo.Cls_TextBox(I).SetLabel = Lbl_Start_01
                        Cls_CtrlInfo.Cls_TextBox(I + 5).SetTextBox = Txt_End_01
                        Cls_CtrlInfo.Cls_TextBox(I + 5).SetLabel = Lbl_End_01

                    Case 1

                        Cls_CtrlInfo.Cls_TextBox(I).SetTextBox = Txt_Start_02
                        Cls_CtrlInfo.Cls_TextBox(I).SetLabel = Lbl_Start_02
                        Cls_CtrlInfo.Cls_TextBox(I + 5).SetTextBox = Txt_End_02
                        Cls_CtrlInfo.Cls_TextBox(I + 5).SetLabel = Lbl_End_02

                    Case 2

                        Cls_CtrlInfo.Cls_TextBox(I).SetTextBox = Txt_Start_03
                        Cls_CtrlInfo.Cls_TextBox(I).SetLabel = Lbl_Start_03
                        Cls_CtrlInfo.Cls_TextBox(I + 5).SetTextBox = Txt_End_03
                        Cls_CtrlInfo.Cls_TextBox(I + 5).SetLabel = Lbl_End_03

                    Case 3

                        Cls_CtrlInfo.Cls_TextBox(I).SetTextBox = Txt_Start_04
                        Cls_CtrlInfo.Cls_TextBox(I).SetLabel = Lbl_Start_04
                        Cls_CtrlInfo.Cls_TextBox(I + 5).SetTextBox = Txt_End_04
                        Cls_CtrlInfo.Cls_TextBox(I + 5).SetLabel = Lbl_End_04

                    Case 4

                        Cls_CtrlInfo.Cls_TextBox(I).SetTextBox = Txt_Start_05
                        Cls_CtrlInfo.Cls_TextBox(I).SetLabel = Lbl_Start_05
                        Cls_CtrlInfo.Cls_TextBox(I + 5).SetTextBox = Txt_End_05
                        Cls_CtrlInfo.Cls_TextBox(I + 5).SetLabel = Lbl_End_05

                End Select

                ' Start boxes register GB_Start as their label control, end boxes GB_End.
                With Cls_CtrlInfo.Cls_TextBox(I)

                    'LabelList Add
                    .AddLabelCtrl(GB_Start, False)

                End With

                With Cls_CtrlInfo.Cls_TextBox(I + 5)

                    'LabelList Add
                    .AddLabelCtrl(GB_End, False)

                End With

                '使用・制御設定

                For K As Integer = 0 To 5 Step 5

                    ' K takes 0 and 5, so the start box and its end partner get the same
                    ' visibility, input settings and handlers.
                    Call SetCtrlEnabledVisible(Cls_CtrlInfo.Cls_TextBox(I + K).SetTextBox, BlnClsWork_Loop)

                    With Cls_CtrlInfo.Cls_TextBox(I + K)

                        .InputString = NSDTextBox.INPUT_STRING.ALL
                        .GotFocusSelectedText = True
                        .BackColorChange = True
                        .LabelColorChange = True
                        .SetToolStripStatusLabel = ToolStripStatusLabel1
                        .InputTextChangeWidth = False

                        .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize

                        .FontSizeRate = Me.SngCls_FontRate
                        .SetInputFont = New Font(.SetTextBox.Font.FontFamily, GetTextFontSize(-1, -1))
                        .NullDayChangeNow = False
                        .HelpOnKey = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList

                        .GotFocusColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                        .GotFocus_LabelColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                        .GotFocus_ComboBoxColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                        .TextBoxForColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor

                    End With

                    AddHandler Cls_CtrlInfo.Cls_TextBox(I + K).Event_TextGotFocus, AddressOf Me.TextBox_GotFocus
                    ' Besides the wrapper events, the raw TextBox LostFocus and KeyDown also go to
                    ' the search-box handlers, so each box reports through both paths.
                    AddHandler Cls_CtrlInfo.Cls_TextBox(I + K).SetTextBox.LostFocus, AddressOf Txt_SearchTextBox_LostFocus
                    AddHandler Cls_CtrlInfo.Cls_TextBox(I + K).Event_TextLostFocus, AddressOf Me.TextBox_LostFocus

                    AddHandler Cls_CtrlInfo.Cls_TextBox(I + K).SetTextBox.KeyDown, AddressOf Txt_SearchTextBox_KeyDown
                    AddHandler Cls_CtrlInfo.Cls_TextBox(I + K).Event_TextKeyDown, AddressOf Me.TextKeyDown

                    AddHandler Cls_CtrlInfo.Cls_TextBox(I + K).Event_SubFormClose, AddressOf Me.SubFormClose

                Next

                ' Counts enabled rows; the result is the smaller of IntWork_ToriLine and 5, and 0
                ' when no pattern qualified.
                If BlnClsWork_Loop = True Then
                    IntClsWork_KeyRangeCount = IntClsWork_KeyRangeCount + 1
                End If

            Next

            ' Measures a date-shaped sample with the first start box's font on a 100x100 bitmap;
            ' width and height land in SngCls_DayWidth and SngCls_DayHeight, and Using disposes
            ' the bitmap.
            Using BMP As New Bitmap(100, 100)

                ' A clone of the font is passed, so ClsPub_NSDPBPS receives a separate Font object
                ' rather than the text box's own.
                Call ClsPub_NSDPBPS.SetFont(CType(Cls_CtrlInfo.Cls_TextBox(0).SetTextBox.Font.Clone, Font))


                Call ClsPub_NSDPBPS.GetPrintDrawTextSize("9999/99/99", SngCls_DayWidth, SngCls_DayHeight, System.Drawing.Text.TextRenderingHint.ClearTypeGridFit, BMP)

            End Using


            ' Fetches the drop-down button image only if none is held; it is disposed at the end
            ' of this setup, so each call fetches a fresh one.
            If Cls_DropDownComboButtonImage Is Nothing Then

                Dim New_NSD_CtrlInfo As New NSDClass.NSD_ControlInfo

                Cls_DropDownComboButtonImage = New_NSD_CtrlInfo.GetDropDownComboButtonImage

                New_NSD_CtrlInfo = Nothing

            End If

            'ヘルプボタン配列設定
            '*********************
            ReDim Cls_CtrlInfo.Cls_Button_Help(Cls_CtrlInfo.Cls_TextBox.Length - 1)

            For I = 0 To Cls_CtrlInfo.Cls_TextBox.Length \ 2 - 1
                'テキストボックス・コード（キー入力）・項目名コントロール配列

                '生成
                '**************************************************
                Select Case I
                    Case 0
                        Cls_CtrlInfo.Cls_Button_Help(I) = Btn_Start_Help_01
                        Cls_CtrlInfo.Cls_Button_Help(I + 5) = Btn_End_Help_01
                    Case 1
                        Cls_CtrlInfo.Cls_Button_Help(I) = Btn_Start_Help_02
                        Cls_CtrlInfo.Cls_Button_Help(I + 5) = Btn_End_Help_02
                    Case 2
                        Cls_CtrlInfo.Cls_Button_Help(I) = Btn_Start_Help_03
                        Cls_CtrlInfo.Cls_Button_Help(I + 5) = Btn_End_Help_03
                    Case 3
                        Cls_CtrlInfo.Cls_Button_Help(I) = Btn_Start_Help_04
                        Cls_CtrlInfo.Cls_Button_Help(I + 5) = Btn_End_Help_04
                    Case 4
                        Cls_CtrlInfo.Cls_Button_Help(I) = Btn_Start_Help_05
                        Cls_CtrlInfo.Cls_Button_Help(I + 5) = Btn_End_Help_05
                End Select

                ' Every help button starts hidden and disabled, whatever the key count.
                Call SetCtrlEnabledVisible(Cls_CtrlInfo.Cls_Button_Help(I), False)
                Call SetCtrlEnabledVisible(Cls_CtrlInfo.Cls_Button_Help(I + 5), False)

                ' Each button gets its own clone, so disposing the shared image below leaves the
                ' buttons' images intact.
                If Not Cls_DropDownComboButtonImage Is Nothing Then
                    Cls_CtrlInfo.Cls_Button_Help(I).BackgroundImage = CType(Cls_DropDownComboButtonImage.Clone, Image)
                    Cls_CtrlInfo.Cls_Button_Help(I + 5).BackgroundImage = CType(Cls_DropDownComboButtonImage.Clone, Image)
                End If

                ' All ten buttons share the Btn_HelpList_Click handler.
                AddHandler Cls_CtrlInfo.Cls_Button_Help(I).Click, AddressOf Me.Btn_HelpList_Click
                AddHandler Cls_CtrlInfo.Cls_Button_Help(I + 5).Click, AddressOf Me.Btn_HelpList_Click

            Next

            ' Cloned before the shared image is disposed just below; this step needs the image to
            ' exist.
            Btn_Help_CustomerGroup.BackgroundImage = CType(Cls_DropDownComboButtonImage.Clone, Image)

            If Not Cls_DropDownComboButtonImage Is Nothing Then
                Cls_DropDownComboButtonImage.Dispose()
                Cls_DropDownComboButtonImage = Nothing
            End If

            ' Each item pairs a caption with a use-kind value; the first, in use, is preselected.
            With Cmb_UseKind

                .Items.Clear()
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("使用中", NSDDataFile.NSD_DATA_USE_KIND.USE_OK))
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("停止中", NSDDataFile.NSD_DATA_USE_KIND.USE_STOP))
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("削除", NSDDataFile.NSD_DATA_USE_KIND.USE_DELETE))
                .Items.Add(New NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo("全て", NSDDataFile.NSD_DATA_USE_KIND.USE_ALL))

                .SelectedIndex = 0

            End With


            ' A new wrapper replaces any previous one on each call.
            Cls_UseTextBox = New NSDTextBox

            With Cls_UseTextBox

                .SetTextBox = Txt_UseKind
                .SetComboBox = Cmb_UseKind
                .SetLabel = Lbl_UseKind



                .AddLabelCtrl(GB_SelectOut, False)
                .InputString = NSDTextBox.INPUT_STRING.Number
                .GotFocusSelectedText = True
                .BackColorChange = True
                .LabelColorChange = True
                .SetToolStripStatusLabel = ToolStripStatusLabel1
                .InputCustomMsg = "使用種類を入力します。"
                .InputTextChangeWidth = False
                .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                .FontSizeRate = Me.SngCls_FontRate
                .SetInputFont = New Font(.SetTextBox.Font.FontFamily, GetTextFontSize(-1, -1))
                .GotFocusColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                .GotFocus_LabelColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                .GotFocus_ComboBoxColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                .TextBoxForColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor
            End With


            ' Only the raw KeyDown of Txt_UseKind is hooked, to the same handler as the search
            ' boxes.
            AddHandler Cls_UseTextBox.SetTextBox.KeyDown, AddressOf Me.Txt_SearchTextBox_KeyDown


            'システムフォームコントロール設定

            GB_Start.Height = IntCls_FirstCtrlTop + _
            IntCls_SearchItemLineHeight * IntClsWork_KeyRangeCount + _
            IntCls_OneTextVerticalSpace * IntClsWork_KeyRangeCount

            ' GB_Start's height grows with the enabled rows, e.g. top offset 20, line height 24,
            ' spacing 4 and 3 rows give 20 + 72 + 12 = 104; GB_End gets the same height so both
            ' blocks match.
            GB_End.Height = GB_Start.Height

            '**************************************************************************

            '配置調整

            GB_End.Top = GB_Start.Top + GB_Start.Height + IntCls_SearchItemLineHeight + IntCls_OneTextVerticalSpace
            ' GB_End's Top sits one line plus one spacing below GB_Start; P_SelectOut then ends
            ' one spacing under GB_End and GB_SelectIn one spacing under P_SelectOut, so these
            ' steps must run in this order.
            P_SelectOut.Height = GB_End.Top + GB_End.Height + IntCls_OneTextVerticalSpace
            GB_SelectIn.Height = P_SelectOut.Top + P_SelectOut.Height + IntCls_OneTextVerticalSpace

            Select Case NSD_TYPE_Table_StyleWork
                Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER, NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_SOURCE
                    ' For master styles the use-kind row goes one spacing below GB_SelectIn; the
                    ' text box is bottom-aligned with the combo and the label centered on the text
                    ' box.
                    Cmb_UseKind.Top = GB_SelectIn.Top + GB_SelectIn.Height + IntCls_OneTextVerticalSpace
                    Txt_UseKind.Top = Cmb_UseKind.Top + (Cmb_UseKind.Height - Txt_UseKind.Height)
                    Lbl_UseKind.Top = Txt_UseKind.Top + (Txt_UseKind.Height - Lbl_UseKind.Height) / 2
                    BlnCls_UseKind = True

                Case Else
                    ' Any other style hides all three use-kind controls and records that with
                    ' BlnCls_UseKind = False.
                    Call SetCtrlEnabledVisible(Lbl_UseKind, False)
                    Call SetCtrlEnabledVisible(Txt_UseKind, False)
                    Call SetCtrlEnabledVisible(Cmb_UseKind, False)
                    BlnCls_UseKind = False
            End Select

            ' From here on, blocks are stacked from GB_DenpyouSelectOut downward, each Top derived
            ' from the bottom of the block above.
            GB_SelectOut.Top = GB_DenpyouSelectOut.Top + GB_DenpyouSelectOut.Height + IntCls_OneTextVerticalSpace

            Select Case NSD_TYPE_Table_StyleWork
                Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER, NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_SOURCE
                    ' GB_SelectOut ends two spacings below its last visible content: the use-kind
                    ' combo for master styles, otherwise GB_SelectIn.
                    GB_SelectOut.Height = Cmb_UseKind.Top + Cmb_UseKind.Height + IntCls_OneTextVerticalSpace * 2
                Case Else
                    GB_SelectOut.Height = GB_SelectIn.Top + GB_SelectIn.Height + IntCls_OneTextVerticalSpace * 2
            End Select

            GB_Suu.Top = GB_SelectOut.Top + GB_SelectOut.Height + IntCls_OneTextVerticalSpace

            ' Init_CmbSuu runs after GB_Suu is placed and before GB_Pattern, whose Top reads
            ' GB_Suu's height.
            Call Me.Init_CmbSuu()

            GB_Pattern.Top = GB_Suu.Top + GB_Suu.Height + IntCls_OneTextVerticalSpace
            With Cmb_Pattern

                .Items.Clear()

                .Items.Add("行：商品 列：得意先")
                .Items.Add("行：得意先 列：商品")

                ' Stored patterns 0 and 1 are restored; other values fall back to the first
                ' pattern.
                Select Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Picking_OutPattern
                    Case 0, 1
                        .SelectedIndex = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Picking_OutPattern
                    Case Else
                        .SelectedIndex = 0
                End Select

            End With

            GB_OutStyle.Top = GB_Pattern.Top + GB_Pattern.Height + IntCls_OneTextVerticalSpace

            With Cmb_OutStyle

                .Items.Clear()

                .Items.Add("画面")
                .Items.Add("Excel")

                ' Stored output styles 0 (screen) and 1 (Excel) are restored; other values fall
                ' back to screen.
                Select Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Picking_OutStyle
                    Case 0, 1
                        .SelectedIndex = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Picking_OutStyle
                    Case Else
                        .SelectedIndex = 0
                End Select

            End With

            ' Only 0 or 1 checks an ornament button; any other stored value leaves both buttons as
            ' they are.
            Select Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Picking_Ornament
                Case 0
                    RB_Ornament01.Checked = True
                Case 1
                    RB_Ornament02.Checked = True

            End Select

            WA_01.Top = GB_OutStyle.Top + GB_OutStyle.Height + IntCls_OneTextVerticalSpace

            ' The progress bar sits 7 pixels below the top of WA_01.
            PBar_Out.Top = WA_01.Top + 7

            P_KeyInfo.Top = PBar_Out.Top + PBar_Out.Height + IntCls_OneTextVerticalSpace
            '新しいフォームの高さ
            IntCls_NewFormHeight = P_KeyInfo.Top + P_KeyInfo.Height

            ' The new client height is P_KeyInfo's bottom plus the status label height and two
            ' spacings, e.g. 600 + 22 + 4 + 4 = 630; the width is kept unchanged.
            IntCls_NewFormHeight = IntCls_NewFormHeight + Me.ToolStripStatusLabel1.Height
            IntCls_NewFormHeight = IntCls_NewFormHeight + IntCls_OneTextVerticalSpace + IntCls_OneTextVerticalSpace

            New_ClientSize = Me.ClientSize
            New_ClientSize.Height = IntCls_NewFormHeight
            Me.ClientSize = New Size(New_ClientSize.Width, New_ClientSize.Height)

            ' Selected only after layout; if no table matched, the combo is empty, this assignment
            ' throws, and the Catch reports it, skipping the menu tags below.
            Cmb_Table.SelectedIndex = 0

            '入力文字サイズ
            TSMI_InputTxtSize_01.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL
            ' Each input-size menu item carries its size enum value in Tag, from SIZE_NORMAL to
            ' SIZE_05.
            TSMI_InputTxtSize_02.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01
            TSMI_InputTxtSize_03.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02
            TSMI_InputTxtSize_04.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03
            TSMI_InputTxtSize_05.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04
            TSMI_InputTxtSize_06.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05


            'サイズ変更
            TSMI_Size_Normal.Tag = NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_NORMAL
            ' The three size menu items carry their control state style in Tag.
            TSMI_Size_Middle.Tag = NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_MIDDLE
            TSMI_Size_Large.Tag = NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_LARGE

        Catch ex As Exception
            ' The error is shown in an OK message box owned by this form, and the method returns
            ' with the setup incomplete.
            NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        End Try

    End Sub

End Class
