' Edits the program's input and write settings in a dialog and saves them with WriteProgramIni.
' Load calls SetControl(True) to fill the controls from ClsPub_PgInfo.Cls_SystemInfo. OK calls
' SetControl(False) to copy the controls back and then writes the ini files; Cancel closes without
' copying anything back. Settings that differ per header kind are edited in Cls_Tmp_DayPcDateInfo,
' a cloned buffer that every kind shares the same controls for. Cmb_DenpyouHead's
' SelectedIndexChanged saves the kind that was on screen (remembered in
' IntCls_BeforeSelectDenpyouKind), lays the controls out again for the new kind and loads it
' through SetDenpyouKindToBuffer. The CheckedChanged handlers keep dependent controls enabled only
' while their checkbox allows.
Imports System.Windows.Forms
Imports Menu.NSDClass

Public Class Dialog_InputWrite

#Region "定数・列挙定数宣言部｜定数などの宣言"
    ''' <summary>
    ''' These positions are used as both column and cell indexes in DGV_Code. They must match the
    ''' order in which SetControl adds the three columns and the three cells of each row: checkbox,
    ''' name, digit count.
    ''' </summary>
    Private Enum NSDColumnsNo As Integer                                             '列位置
        Columns_OutOnOff = 0
        Columns_ItemName = 1
        Columns_Count = 2
    End Enum
#End Region

#Region "変数宣言部｜変数の宣言"
    '一時選択位置バッファ
    Private IntCls_BeforeSelectDenpyouKind As Integer = -1

    ''' <summary>
    ''' Working copies of Cls_SystemInfo.Cls_DayPcDateInfo, one per header kind, indexed by the
    ''' NSD_DENPYOU_HEADER_KIND value rather than by combo position. SetControl(True) fills it with
    ''' clones and SetControl(False) clones it back, so edits made here reach the shared settings
    ''' only on OK.
    ''' </summary>
    Private Cls_Tmp_DayPcDateInfo() As ClsSystemMain.NSDPgSystemInfo_DenpyouStyle = Nothing

#End Region

#Region "クラス宣言部"
    ''' <summary>
    ''' Entry type for Cmb_DenpyouHead, pairing a header kind with its display text. The selection
    ''' handler and SetDenpyouKindToBuffer cast items back to this type to read Kind, so every item
    ''' added to that combo must be one of these.
    ''' </summary>
    Public Class NSD_InputWriteCMB_ItemInfo        'コンボボックスの項目マッピング用クラス
        ''' <summary>
        ''' A new instance defaults to D_Hyakaten01 until the constructor or the Kind setter
        ''' replaces it.
        ''' </summary>
        Private Int_Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
        Private Str_Name As String = Nothing

        ''' <summary>
        ''' Stores the kind and the text exactly as given. A Nothing name is kept, and the item then
        ''' shows as an empty entry.
        ''' </summary>
        Public Sub New(ByVal IntVal_Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND, ByVal StrVal_Name As String)
            Try
                Int_Kind = IntVal_Kind
                Str_Name = StrVal_Name
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' The kind drives both the control layout and which Cls_Tmp_DayPcDateInfo slot is read or
        ''' written.
        ''' </summary>
        Public Shadows Property Kind() As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND
            Get
                Return Int_Kind
            End Get
            Set(ByVal value As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND)
                Int_Kind = value
            End Set
        End Property
        ''' <summary>
        ''' The text shown for this entry in the combo.
        ''' </summary>
        Public Shadows Property Name() As String
            Get
                Return Str_Name
            End Get
            Set(ByVal value As String)
                Str_Name = value
            End Set
        End Property
        ''' <summary>
        ''' ComboBox shows an item through ToString, so the combo list shows Name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Str_Name
        End Function
    End Class
#End Region

    ''' <summary>
    ''' Forwards to OK_Button_Click_Sub, which the write key in KeyDown also calls. Errors are
    ''' handled inside that method.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' Any exception that escapes the sub is discarded here, so clicking OK never raises
            ' out of the handler.
            Call OK_Button_Click_Sub()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Optionally asks for confirmation, copies the controls into ClsPub_PgInfo, writes the ini
    ''' files, and closes with OK.
    ''' </summary>
    Private Sub OK_Button_Click_Sub()
        Try
            ' The confirmation test reads Bln_BeforeWriteMsg before SetControl(False) runs.
            ' Ticking or unticking Chk_All_03 in this session therefore only takes effect on the
            ' next save. Answering No leaves the dialog open with nothing copied.
            If ClsPub_PgInfo.Cls_SystemInfo.Bln_BeforeWriteMsg AndAlso NSDMsgBox("設定内容を保存します。" & Chr(13) & Chr(10) & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ' Collection mode rethrows its errors, so a failure here skips the write and reaches
            ' the Catch below.
            Call SetControl(False)
            ' Persists the ClsPub_PgInfo that SetControl has just updated, using the two public
            ' file names.
            Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, False)
            ' The caller sees OK only after the write has returned without an exception.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            ' An exception anywhere above lands in the Catch, which shows its message and leaves
            ' the dialog open with no result set.
            Me.Close()
        Catch ex As Exception
            ' Shows the exception text and keeps the dialog open, so the user can retry or cancel.
            Call NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Forwards to the shared cancel routine, which the end key in KeyDown also uses.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            ' Any exception from the cancel routine is discarded.
            Call Cancel_Button_Click_Sub()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closes without calling SetControl(False). The cloned Cls_Tmp_DayPcDateInfo and all control
    ''' edits are dropped, and ClsPub_PgInfo keeps its loaded values.
    ''' </summary>
    Private Sub Cancel_Button_Click_Sub()
        ' Setting DialogResult on a modal form already ends ShowDialog; Close makes the same
        ' happen when the form is shown modeless.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' True fills the controls from ClsPub_PgInfo, and False copies them back. In display mode any
    ''' exception is swallowed, and the controls after the failing step stay unfilled. In collection
    ''' mode it is rethrown, so OK can report it and skip the write.
    ''' </summary>
    Private Sub SetControl(ByVal BlnVal_Set As Boolean)
        Try
            If BlnVal_Set = True Then                                   '画面表示


                '--------------------------------------------
                Chk_All_01.Checked = ClsPub_PgInfo.Cls_SystemInfo.Bln_WriteAfterNewData
                ' The five general checkboxes map one-to-one to flags in Cls_SystemInfo, and the
                ' collection branch reads them back in the same pairs.
                Chk_All_02.Checked = ClsPub_PgInfo.Cls_SystemInfo.Bln_LastDataInputWrite
                Chk_All_03.Checked = ClsPub_PgInfo.Cls_SystemInfo.Bln_BeforeWriteMsg
                Chk_All_04.Checked = ClsPub_PgInfo.Cls_SystemInfo.Bln_SetAutoNo
                Chk_All_05.Checked = ClsPub_PgInfo.Cls_SystemInfo.Bln_CheckNewDataUseReadData
                ' Default wording for the note under Chk_All_05. The loop below only replaces it,
                ' and only with the variant that also lists another registry.
                Dim StrTmp As String = "「伝票入力、入金伝票入力、取引先台帳登録、商品台帳登録、担当者台帳登録」すべての登録時に適用されます。"
                With ClsPub_Table.MyCompanyInfo
                    Dim obj As NSD_InputWriteCMB_ItemInfo = Nothing
                    ' Bln_Auth has indexes 0 to 14, addressed by the large-style value. Elements
                    ' start unset, and a style value outside 0 to 14 throws and ends display
                    ' filling.
                    Dim Bln_Auth(14) As Object
                    For i As Integer = 0 To .Cls_MyName.Length - 1
                        ' An entry counts only when the MyCompanyInfo indexer is true for its
                        ' style number and its large style is not yet marked in Bln_Auth. Within
                        ' this loop only the D_Gyousai case changes anything, by switching StrTmp.
                        If ClsPub_Table.MyCompanyInfo(CType(i, NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO)) AndAlso Not Bln_Auth(CInt(.Cls_MyName(i).DenpyouLargeStyle)) Then
                            obj = Nothing
                            ' Every case except D_Gyousai is empty, so the label keeps its default
                            ' text unless a permitted entry has the D_Gyousai large style.
                            Select Case .Cls_MyName(i).DenpyouLargeStyle
                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten

                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu

                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi

                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                                    StrTmp = "「伝票入力、入金伝票入力、取引先台帳登録、お届先台帳登録、商品台帳登録、担当者台帳登録」すべての登録時に適用されます。"
                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C

                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E

                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports

                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround

                            End Select
                        End If
                    Next i
                End With
                ' The chosen text is shown in parentheses, for example
                ' "(「伝票入力、…」すべての登録時に適用されます。)".
                Lbl_All_05.Text = "(" & StrTmp & ")"

                ' The end-of-program message flag is also read back in collection mode.
                Chk_All_06.Checked = ClsPub_PgInfo.Cls_SystemInfo.Bln_PgEndMsg

                '--------------------------------------------
                Chk_Denpyou_01.Checked = ClsPub_PgInfo.Cls_SystemInfo.Bln_WriteAfterPrintData
                ' These fields are read back in the same order by the collection branch.
                Chk_Denpyou_02.Checked = ClsPub_PgInfo.Cls_SystemInfo.Bln_ChangeWriteNewPrintData
                ' The automatic number flag also controls GB_Denpyou_No_01 through the call below.
                Chk_Denpyou_No_01.Checked = ClsPub_PgInfo.Cls_SystemInfo.Bln_DenpyouNoAutoSetting
                ' A NumericUpDown throws when given a value outside its Minimum and Maximum. A
                ' stored digit count outside that range therefore stops display filling here.
                NUD_Denpyou_No_01.Value = ClsPub_PgInfo.Cls_SystemInfo.Int_DenpyouNoAutoSettingKetaNo
                Chk_Denpyou_No_01_01.Checked = ClsPub_PgInfo.Cls_SystemInfo.Bln_DenpyouNoAutoSettingZero
                ' Setting Checked to the value it already has raises no CheckedChanged. Calling
                ' the sub directly makes sure the group box enable state matches the loaded flag.
                Call Chk_Denpyou_No_01_CheckedChanged_Sub()


                '-------------------------------------------
                Cmb_DenpyouHead.Items.Clear()

                ' Builds the header-kind combo from the permitted entries in MyCompanyInfo, adding
                ' each large style at most once.
                With ClsPub_Table.MyCompanyInfo
                    Dim obj As NSD_InputWriteCMB_ItemInfo = Nothing
                    ' A fresh Bln_Auth is used, so the duplicate check starts empty for the combo
                    ' build.
                    Dim Bln_Auth(14) As Object
                    For i As Integer = 0 To .Cls_MyName.Length - 1

                        ' Entries of the same large style after the first one fail the Bln_Auth
                        ' test and are skipped. For example, three permitted entries that all have
                        ' D_Kagu add a single "家具統一伝票" item.
                        If ClsPub_Table.MyCompanyInfo(CType(i, NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO)) AndAlso Not Bln_Auth(CInt(.Cls_MyName(i).DenpyouLargeStyle)) Then
                            obj = Nothing
                            Select Case .Cls_MyName(i).DenpyouLargeStyle
                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                                    ' D_Hyakaten adds two items. The first one is added inside
                                    ' this case, and the second falls through to the shared Add
                                    ' after End Select.
                                    obj = New NSD_InputWriteCMB_ItemInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01, "百貨店統一伝票(仕入)")
                                    Cmb_DenpyouHead.Items.Add(obj)
                                    obj = Nothing
                                    obj = New NSD_InputWriteCMB_ItemInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02, "百貨店統一伝票(タイプ用)")
                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                                    obj = New NSD_InputWriteCMB_ItemInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu, "家具統一伝票")
                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                                    obj = New NSD_InputWriteCMB_ItemInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi, "菓子統一伝票 (新タイプ)")
                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                                    obj = New NSD_InputWriteCMB_ItemInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai, "業際統一伝票")
                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                                    obj = New NSD_InputWriteCMB_ItemInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C, "統一伝票C様式")
                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                                    obj = New NSD_InputWriteCMB_ItemInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E, "統一伝票E様式")
                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                                    obj = New NSD_InputWriteCMB_ItemInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports, "スポーツ用品統一伝票")
                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                                    obj = New NSD_InputWriteCMB_ItemInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround, "ターンアラウンド用")
                            End Select
                            ' Adds the item that this large style built. A large style not listed
                            ' above would leave obj as Nothing and add that Nothing.
                            Cmb_DenpyouHead.Items.Add(obj)
                            ' Marks the large style so that later entries with the same style are
                            ' skipped.
                            Bln_Auth(CInt(.Cls_MyName(i).DenpyouLargeStyle)) = True
                        End If
                    Next i
                End With

                ' With no choice or a single choice there is nothing to switch, so the combo is
                ' disabled. Its one item still gets selected below.
                Select Case Cmb_DenpyouHead.Items.Count
                    Case 0, 1
                        Cmb_DenpyouHead.Enabled = False
                    Case Else
                        Cmb_DenpyouHead.Enabled = True
                End Select
                '--------------------------------------------
                With Cmb_Denpyou_08
                    .Items.Clear()
                    .Items.Add("切り捨て")
                    .Items.Add("四捨五入")
                    .Items.Add("切り上げ")
                End With
                '-------------------------------------------     
                ReDim Cls_Tmp_DayPcDateInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo.Length - 1)
                ' Clones every slot so that the per-kind edits leave the shared settings untouched
                ' until OK. This copy must come before the SelectedIndex assignment below, whose
                ' handler reads the buffer.
                For i As Integer = 0 To Cls_Tmp_DayPcDateInfo.Length - 1
                    Cls_Tmp_DayPcDateInfo(i) = ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(i).Clone
                Next i
                ' Selecting index 0 raises SelectedIndexChanged, which lays out the date controls
                ' and loads the first kind's values. Its save step finds
                ' IntCls_BeforeSelectDenpyouKind still -1 and does nothing.
                If Cmb_DenpyouHead.Items.Count > 0 Then Cmb_DenpyouHead.SelectedIndex = 0
                '-------------------------------------------
                With DGV_Code
                    .Columns.Clear()
                    ' Each row supplies its own cells, as the rows built below do.
                    Using Col As New DataGridViewCheckBoxColumn
                        ' The widths scale by SngPub_DispSizeRate as it stands at this point. Load
                        ' sets the rate only after SetControl(True) has returned.
                        With Col
                            .Width = 40 * SngPub_DispSizeRate
                            .SortMode = DataGridViewColumnSortMode.NotSortable
                        End With
                        .Columns.Add(Col)
                    End Using
                    Using Col As New DataGridViewTextBoxColumn
                        With Col
                            .Width = 210 * SngPub_DispSizeRate
                            .SortMode = DataGridViewColumnSortMode.NotSortable
                        End With
                        .Columns.Add(Col)
                    End Using
                    Using Col As New DataGridViewTextBoxColumn
                        With Col
                            .Width = 50 * SngPub_DispSizeRate
                            .SortMode = DataGridViewColumnSortMode.NotSortable
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            ' Typing is limited to one character, so values typed into this column
                            ' run from 0 to 9, while a stored value of 10 is still shown.
                            .MaxInputLength = 1
                        End With
                        CType(Col, DataGridViewColumn).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        .Columns.Add(Col)
                    End Using

                    ' The header captions are set by NSDColumnsNo position after the three columns
                    ' exist.
                    .ColumnHeadersVisible = True
                    With .Columns(NSDColumnsNo.Columns_OutOnOff)
                        .HeaderText = "指定"
                        .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    End With
                    With .Columns(NSDColumnsNo.Columns_ItemName)
                        .HeaderText = "内容"
                    End With
                    With .Columns(NSDColumnsNo.Columns_Count)
                        .HeaderText = "桁数"
                        .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    End With

                    Dim IntTmp_FileNo As NSDDataFile.NSD_FILE_NO
                    Dim Cls_TmpDataFile As NSDDataFile.NSD_DataFileInfo
                    Dim Int_TgtTable As NSDSystemTable.TableNo

                    ' i indexes UseTableName and also the per-table arrays
                    ' Bln_MasterTable_MasterCountNo and Int_MasterTable_MasterCountNo. Those
                    ' arrays are therefore assumed to be at least as long as UseTableName.
                    For i As Integer = 0 To ClsPub_DataFile.UseTableName.Count - 1
                        ' Resolves the name entry to its file number, then to the file information
                        ' and to its system table number.
                        IntTmp_FileNo = CType(ClsPub_DataFile.UseTableName(i), NSDDataFile.NSD_DataFileInfoName).FileNo
                        Cls_TmpDataFile = ClsPub_DataFile(IntTmp_FileNo)
                        Int_TgtTable = CType(ClsPub_DataFile.GetTableNo(Cls_TmpDataFile.FileNo), NSDSystemTable.TableNo)
                        '対象のファイル情報を取得
                        Select Case Cls_TmpDataFile.DataTableStyle
                            ' Only master and master-source tables get a row. Every other style
                            ' reaches Continue For and is skipped.
                            Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER, NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_SOURCE
                                'マスタのみ対象

                            Case Else
                                Continue For
                        End Select

                        ' A row is added only when the table names both a display name and a field
                        ' for the count setting, and IsSystemUsedTable accepts its table.
                        If String.IsNullOrEmpty(Cls_TmpDataFile.CountSpecifyFieldDispName) = False AndAlso _
                            String.IsNullOrEmpty(Cls_TmpDataFile.CountSpecifyFieldName) = False AndAlso IsSystemUsedTable(Int_TgtTable) Then
                            Dim Row As New DataGridViewRow
                            Row.Cells.Add(New DataGridViewCheckBoxCell)
                            ' The checkbox starts from the stored flag for table i. Row.ReadOnly
                            ' False leaves this cell and the digit cell editable, while the name
                            ' cell is locked below.
                            Row.Cells(NSDColumnsNo.Columns_OutOnOff).Value = ClsPub_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(i)
                            Row.Cells(NSDColumnsNo.Columns_OutOnOff).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            Row.ReadOnly = False

                            Row.Cells.Add(New DataGridViewTextBoxCell)
                            ' The name cell is read-only and grey, so only the flag and the digit
                            ' count can be changed.
                            Row.Cells(NSDColumnsNo.Columns_ItemName).Value = Cls_TmpDataFile.CountSpecifyFieldDispName
                            Row.Cells(NSDColumnsNo.Columns_ItemName).ReadOnly = True
                            Row.Cells(NSDColumnsNo.Columns_ItemName).Style.BackColor = Color.LightGray

                            Row.Cells.Add(New DataGridViewTextBoxCell)
                            ' Shows the stored digit count. Collection mode limits it to the range
                            ' 2 to 10.
                            Row.Cells(NSDColumnsNo.Columns_Count).Value = ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(i)
                            Row.Cells(NSDColumnsNo.Columns_Count).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            Row.Cells(NSDColumnsNo.Columns_Count).ReadOnly = False

                            ' Rows are only added for some tables, so row position and table index
                            ' differ. The Tag keeps i for write-back. For example, if only tables
                            ' 0 and 3 qualify, rows 0 and 1 carry Tags 0 and 3.
                            Row.Tag = i
                            DGV_Code.Rows.Add(Row)
                        End If
                    Next
                    ' Rows grow to fit their cell content.
                    .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                End With
                ''----------------------------------
                NUD_ListCount01.Value = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_GetSearchCount
                ' The three list counts come from the client settings and go back to the same
                ' fields on collection.
                NUD_ListCount02.Value = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_DispOut_OutCount
                NUD_ListCount03.Value = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_GetWriteTableSearchCount

            Else                                                        '画面収集
                ' The flags are copied back in the pairs that display mode used. No validation is
                ' applied to them.
                ClsPub_PgInfo.Cls_SystemInfo.Bln_WriteAfterNewData = Chk_All_01.Checked
                ClsPub_PgInfo.Cls_SystemInfo.Bln_LastDataInputWrite = Chk_All_02.Checked
                ClsPub_PgInfo.Cls_SystemInfo.Bln_BeforeWriteMsg = Chk_All_03.Checked
                ClsPub_PgInfo.Cls_SystemInfo.Bln_SetAutoNo = Chk_All_04.Checked
                ClsPub_PgInfo.Cls_SystemInfo.Bln_CheckNewDataUseReadData = Chk_All_05.Checked
                ClsPub_PgInfo.Cls_SystemInfo.Bln_PgEndMsg = Chk_All_06.Checked

                '----------------------------------------------
                ClsPub_PgInfo.Cls_SystemInfo.Bln_WriteAfterPrintData = Chk_Denpyou_01.Checked
                ' The NumericUpDown values are Decimal and are stored into Integer fields by
                ' implicit conversion.
                ClsPub_PgInfo.Cls_SystemInfo.Bln_ChangeWriteNewPrintData = Chk_Denpyou_02.Checked
                ClsPub_PgInfo.Cls_SystemInfo.Bln_DenpyouNoAutoSetting = Chk_Denpyou_No_01.Checked
                ClsPub_PgInfo.Cls_SystemInfo.Int_DenpyouNoAutoSettingKetaNo = NUD_Denpyou_No_01.Value
                ClsPub_PgInfo.Cls_SystemInfo.Bln_DenpyouNoAutoSettingZero = Chk_Denpyou_No_01_01.Checked
                '----------------------------------------------

                Call SetDenpyouKindToBuffer(True, IntCls_BeforeSelectDenpyouKind)
                ' The SetDenpyouKindToBuffer call just before this loop first saves the kind
                ' currently on screen, because edits reach the buffer only when the kind changes.
                ' Then every slot is cloned back into the shared settings.
                For i As Integer = 0 To Cls_Tmp_DayPcDateInfo.Length - 1
                    ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(i) = Cls_Tmp_DayPcDateInfo(i).Clone
                Next i
                '----------------------------------------------

                With DGV_Code
                    Dim Row As DataGridViewRow
                    Dim IntTmp_TgtNo As Integer
                    Dim IntTmp_TgtCount As Integer
                    'ファイル必須の桁数
                    For i As Integer = 0 To .RowCount - 1
                        Row = DGV_Code.Rows(i)
                        ' The Tag holds the UseTableName index saved in display mode, so each row
                        ' writes back to its own table's slot.
                        IntTmp_TgtNo = CInt(Row.Tag)

                        ' CBool turns a Nothing cell value into False.
                        ClsPub_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(IntTmp_TgtNo) = CBool(Row.Cells(NSDColumnsNo.Columns_OutOnOff).Value)
                        ' The cell may hold text the user typed, so ConvertInt32 turns it into a
                        ' number before the range check.
                        IntTmp_TgtCount = ConvertInt32(Row.Cells(NSDColumnsNo.Columns_Count).Value)
                        ' Limits the digit count to the range 2 to 10. For example, 1 or 0 becomes
                        ' 2, 12 becomes 10, and 7 is kept.
                        Select Case IntTmp_TgtCount
                            Case 2 To 10
                                '指定なし
                            Case Is > 10
                                '大きい
                                IntTmp_TgtCount = 10
                            Case Else
                                '長さが足らない
                                IntTmp_TgtCount = 2
                        End Select
                        ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntTmp_TgtNo) = IntTmp_TgtCount
                    Next i
                End With
                '----------------------------------------------
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_GetSearchCount = NUD_ListCount01.Value
                ' Stores the display list count from NUD_ListCount02, just as the others are
                ' stored from their own controls.
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_DispOut_OutCount = NUD_ListCount02.Value
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_GetWriteTableSearchCount = NUD_ListCount03.Value
            End If
        Catch ex As Exception
            ' Only collection errors are rethrown, so OK_Button_Click_Sub can show them and skip
            ' the write. Display errors stay silent here.
            If BlnVal_Set = False Then Throw
        End Try


    End Sub

    ''' <summary>
    ''' Fills the controls first, then scales the form for the configured display size and centres
    ''' it. Any exception is discarded, so the dialog still opens.
    ''' </summary>
    Private Sub Dialog_InputWrite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Triggers the header-kind selection and its layout before any scaling takes place.
            Call SetControl(True)
            '-------------------------------------------------------------------------------
            '   画面表示サイズの設定
            '-------------------------------------------------------------------------------
            Using CtlInfo As New NSD_ControlStateInfo
                ' Records the controls' starting state, then applies the style for Int_DispSize
                ' and stores its rate in SngPub_DispSizeRate, which other code reads.
                CtlInfo.GetInitState(Me)
                CtlInfo.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                SngPub_DispSizeRate = CtlInfo.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
            End Using
            '-------------------------------------------------------------------------------
            '   中央配置
            '-------------------------------------------------------------------------------
            Using StartPosition As New NSD_WindowsStartPosition
                ' Places the form at the centre through NSD_WindowsStartPosition.
                StartPosition.SetPosition(Me, NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using
            '-------------------------------------------------------------------------------
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Compares the pressed key with the keys configured in Cls_SystemKeyInfo rather than with
    ''' fixed keys.
    ''' </summary>
    Private Sub Dialog_InputWrite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            Select Case e.KeyCode
                ' The write key acts like clicking OK, but only while OK_Button is enabled.
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write
                    If OK_Button.Enabled = True Then
                        Call OK_Button_Click_Sub()
                    End If
                ' The end key acts like Cancel.
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END
                    Call Cancel_Button_Click_Sub()
            End Select
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Saves the values of the kind that was on screen, lays out the shared date controls for the
    ''' new kind, loads its saved values, and then refreshes the enable states. The save must come
    ''' before the combos below are cleared, because clearing resets their SelectedIndex to -1.
    ''' </summary>
    Private Sub Cmb_DenpyouHead_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_DenpyouHead.SelectedIndexChanged
        Try
            Call SetDenpyouKindToBuffer(True, IntCls_BeforeSelectDenpyouKind)
            ' The sender is Cmb_DenpyouHead, and its items are all NSD_InputWriteCMB_ItemInfo.
            Dim Obj_kind As NSD_InputWriteCMB_ItemInfo = CType(CType(sender, ComboBox).SelectedItem, NSD_InputWriteCMB_ItemInfo)
            Dim Str_WriteDay1 As String = Nothing
            Dim Str_WriteDay2 As String = Nothing
            Dim Str_WriteDay3 As String = Nothing
            Dim Bln_HasuuVisible As Boolean = False
            ' Strs_Day2 feeds Cmb_Denpyou_06 and Strs_Day3 feeds Cmb_Denpyou_07. Each list stops
            ' at its first empty string, so unused trailing slots never become items.
            Dim Strs_Day2() As String = {"", "", ""}
            Dim Strs_Day3() As String = {"", "", "", ""}

            ' Chk_Denpyou_04_1 is hidden and disabled by default. Only the D_Gyousai case turns it
            ' back on, and the layout below reads its Enabled state.
            With Chk_Denpyou_04_1
                .Visible = False
                .Enabled = False
            End With
            ' Each kind sets the caption of up to three dates. An empty second or third date hides
            ' that date's controls below.
            Select Case Obj_kind.Kind
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                    Str_WriteDay1 = "日付"
                    Str_WriteDay2 = "納期"
                    Bln_HasuuVisible = True
                    Strs_Day2(0) = "日付"
                    Strs_Day2(1) = "納期"
                    Strs_Day3(0) = "日付"
                    Strs_Day3(1) = "納期"
                    Strs_Day3(2) = "請求日"

                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                    Str_WriteDay1 = "発注日"
                    Str_WriteDay2 = "納品予定日"
                    Bln_HasuuVisible = True
                    Strs_Day2(0) = "発注日"
                    Strs_Day2(1) = "納品予定日"
                    Strs_Day3(0) = "発注日"
                    Strs_Day3(1) = "納品予定日"
                    Strs_Day3(2) = "請求日"
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                    Str_WriteDay1 = "発行年月日"
                    Str_WriteDay2 = "受領年月日"
                    Bln_HasuuVisible = True
                    Strs_Day2(0) = "発行年月日"
                    Strs_Day2(1) = "受領年月日"
                    Strs_Day3(0) = "発行年月日"
                    Strs_Day3(1) = "受領年月日"
                    Strs_Day3(2) = "請求日"
                ' D_Kashi leaves Str_WriteDay2 empty, so the second-date controls are hidden, but
                ' its two list combos still get two date names.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
                    Str_WriteDay1 = "年月日"
                    Bln_HasuuVisible = True
                    Strs_Day2(0) = "仕入年月日"
                    Strs_Day2(1) = "卸年月日"
                    Strs_Day3(0) = "仕入年月日"
                    Strs_Day3(1) = "卸年月日"
                    Strs_Day3(2) = "請求日"
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
                    Str_WriteDay1 = "発注日"
                    Str_WriteDay2 = "年月日"
                    Str_WriteDay3 = "実納品日"
                    With Chk_Denpyou_04_1
                        .Visible = True
                        .Enabled = True
                    End With
                    ' Only D_Gyousai fills Cmb_Denpyou_05, with its first two date names, because
                    ' only it shows the third-date controls.
                    With Cmb_Denpyou_05
                        .Items.Clear()
                        .Items.Add(Str_WriteDay1)
                        .Items.Add(Str_WriteDay2)
                    End With

                    Bln_HasuuVisible = True
                    Strs_Day2(0) = "発注日"
                    Strs_Day2(1) = "年月日"
                    Strs_Day2(2) = "実納品日"
                    Strs_Day3(0) = "発注日"
                    Strs_Day3(1) = "年月日"
                    Strs_Day3(2) = "実納品日"
                    Strs_Day3(3) = "請求日"
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                    Str_WriteDay1 = "年月日"
                    Bln_HasuuVisible = True
                    Strs_Day2(0) = "年月日"
                    Strs_Day3(0) = "年月日"
                    Strs_Day3(1) = "請求日"
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                    Str_WriteDay1 = "出荷日"
                    Bln_HasuuVisible = True
                    Strs_Day2(0) = "出荷日"
                    Strs_Day3(0) = "出荷日"
                    Strs_Day3(1) = "請求日"
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
                    Str_WriteDay1 = "年月日"
                    Bln_HasuuVisible = False
                    Strs_Day2(0) = "年月日"
                    Strs_Day3(0) = "年月日"
                    Strs_Day3(1) = "請求日"
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround
                    Str_WriteDay1 = "発注日"
                    Str_WriteDay2 = "納品日"
                    Bln_HasuuVisible = True
                    Strs_Day2(0) = "発注日"
                    Strs_Day2(1) = "納品日"
                    Strs_Day2(2) = "実納品日"
                    Strs_Day3(0) = "発注日"
                    Strs_Day3(1) = "納品日"
                    Strs_Day3(2) = "実納品日"
                    Strs_Day3(3) = "請求日"
            End Select

            ' The first-date checkbox is always shown, and its caption uses the kind's first date
            ' name.
            Chk_Denpyou_03.Text = Str_WriteDay1 & "はパソコンの日付にする(&F)"
            Dim Bln_TgtCheck(1) As Boolean
            Dim IntLct_Bottom As Integer = 0

            '--------------------------------------------
            '2つ目
            With Chk_Denpyou_03
                ' The layout stacks downward from the bottom of Chk_Denpyou_03. Each visible block
                ' moves IntLct_Bottom so that hidden blocks leave no gap.
                IntLct_Bottom = .Top + .Height
            End With
            ' The second-date block is shown only when the kind names a second date.
            Bln_TgtCheck(0) = Not (String.IsNullOrEmpty(Str_WriteDay2))

            ' Chk_Denpyou_04 is shown only when the kind has a second date, and IntLct_Bottom
            ' moves below it only then.
            With Chk_Denpyou_04
                .Text = Str_WriteDay2 & "の初期設定を行う(&G)"
                .Enabled = Bln_TgtCheck(0)
                .Visible = Bln_TgtCheck(0)
                If Bln_TgtCheck(0) = True Then
                    '有効時
                    IntLct_Bottom = .Top + .Height
                End If
            End With
            ' Only D_Gyousai left this checkbox enabled at this point. For D_Gyousai the
            ' day-offset row is therefore placed below this checkbox instead of below
            ' Chk_Denpyou_04.
            With Chk_Denpyou_04_1
                .Text = Str_WriteDay2 & "をパソコンの日付にする(&W)"
                If .Enabled = True Then
                    IntLct_Bottom = .Top + .Height
                End If
            End With
            ' The offset row's vertical offsets (+9 label, +6 spinner, +13 unit label) line up the
            ' three controls' text.
            With Lbl_Denpyou_04
                .Text = Str_WriteDay1 & "の"
                .Enabled = Bln_TgtCheck(0)
                .Visible = Bln_TgtCheck(0)
                .Top = IntLct_Bottom + 9
            End With
            With NUD_Denpyou_04
                ' The spinner is placed to the right of the label, 6 pixels apart, and the unit
                ' label 6 pixels to the right of the spinner.
                .Left = Lbl_Denpyou_04.Left + Lbl_Denpyou_04.Width + 6
                .Enabled = Bln_TgtCheck(0)
                .Visible = Bln_TgtCheck(0)
                .Top = IntLct_Bottom + 6
            End With
            With Lbl_Denpyou_04_D
                .Left = NUD_Denpyou_04.Left + NUD_Denpyou_04.Width + 6
                .Enabled = Bln_TgtCheck(0)
                .Visible = Bln_TgtCheck(0)
                .Top = IntLct_Bottom + 13
                ' IntLct_Bottom moves below the row only when it is visible.
                If Bln_TgtCheck(0) = True Then
                    '有効時
                    IntLct_Bottom = .Top + .Height
                End If
            End With
            '--------------------------------------------
            '3つ目
            Bln_TgtCheck(1) = Not (String.IsNullOrEmpty(Str_WriteDay3))
            ' The third-date block is shown only when the kind names a third date, which here is
            ' only D_Gyousai.
            With Chk_Denpyou_05
                .Text = Str_WriteDay3 & "の初期設定を行う(&Y)"
                .Enabled = Bln_TgtCheck(1)
                .Visible = Bln_TgtCheck(1)
                .Top = IntLct_Bottom + 6
                ' The extra 4 pixels leave room between the checkbox and the combo row under it.
                If Bln_TgtCheck(1) = True Then
                    '有効時
                    IntLct_Bottom = IntLct_Bottom + .Height + 4
                End If
            End With
            ' The combo, spinner and unit label share one row, with small vertical offsets to line
            ' up their text.
            With Cmb_Denpyou_05
                .Enabled = Bln_TgtCheck(1)
                .Visible = Bln_TgtCheck(1)
                .Top = IntLct_Bottom + 6
            End With
            With NUD_Denpyou_05
                .Enabled = Bln_TgtCheck(1)
                .Visible = Bln_TgtCheck(1)
                .Top = IntLct_Bottom + 7
            End With
            With Lbl_Denpyou_05_D
                .Enabled = Bln_TgtCheck(1)
                .Visible = Bln_TgtCheck(1)
                .Top = IntLct_Bottom + 14
                ' The bottom moves past the row only when it is shown, so hidden blocks take no
                ' space.
                If Bln_TgtCheck(1) = True Then
                    '有効時
                    IntLct_Bottom = .Top + .Height + 2
                End If
            End With
            '--------------------------------------------
            '4つ目
            With Lbl_Denpyou_06
                ' The list label and combo are always shown, so IntLct_Bottom always moves past
                ' them.
                .Top = IntLct_Bottom + 10
            End With
            ' Clearing resets SelectedIndex. The saved index is restored later by
            ' SetDenpyouKindToBuffer(False, …), after the new items exist. For example, D_Type_C
            ' yields a single item, "年月日".
            With Cmb_Denpyou_06
                .Items.Clear()
                Dim I As Integer
                For I = 0 To Strs_Day2.Length - 1
                    If String.IsNullOrEmpty(Strs_Day2(I)) Then
                        Exit For
                    Else
                        .Items.Add(Strs_Day2(I))
                    End If
                Next
                .Top = IntLct_Bottom + 6
                IntLct_Bottom = IntLct_Bottom + .Height + 4
            End With
            '--------------------------------------------
            '5つ目
            With Lbl_Denpyou_07
                ' Placed 10 pixels below the previous block, the same way as the first list.
                .Top = IntLct_Bottom + 10
            End With
            ' Built the same way as the first list, using Strs_Day3. For example, D_Gyousai yields
            ' four items, the last being "請求日".
            With Cmb_Denpyou_07
                .Items.Clear()
                Dim I As Integer
                For I = 0 To Strs_Day3.Length - 1
                    If String.IsNullOrEmpty(Strs_Day3(I)) Then
                        Exit For
                    Else
                        .Items.Add(Strs_Day3(I))
                    End If
                Next
                .Top = IntLct_Bottom + 6
                IntLct_Bottom = IntLct_Bottom + .Height + 4
            End With
            With Lbl_Denpyou_08
                ' Only Sports sets Bln_HasuuVisible to False, which hides the cost rounding choice. For
                ' Sports, Int_HasuuStyle is still saved from the hidden combo.
                .Enabled = Bln_HasuuVisible
                ' The label and Cmb_Denpyou_08 share the Bln_HasuuVisible state.
                .Visible = Bln_HasuuVisible
                .Top = IntLct_Bottom + 10
            End With
            With Cmb_Denpyou_08
                .Enabled = Bln_HasuuVisible
                .Visible = Bln_HasuuVisible
                .Top = IntLct_Bottom + 6
            End With
            ' Chk_Denpyou_11 is only shown for D_Kashi, 10 pixels below the rounding label. Only
            ' that kind loads and saves Bln_KashiDenpyouTankaChange.
            If (Obj_kind.Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi) Then
                With Chk_Denpyou_11
                    .Enabled = True
                    .Visible = True
                    .Top = Lbl_Denpyou_08.Top + Lbl_Denpyou_08.Height + 10
                End With
            Else
                With Chk_Denpyou_11
                    .Enabled = False
                    .Visible = False
                End With
            End If

            ' Loads the new kind only after its combos are refilled, so the stored indexes refer
            ' to the new item lists.
            Call SetDenpyouKindToBuffer(False, Cmb_DenpyouHead.SelectedIndex)

            ' Refreshes the enable states directly, because loading a Checked value equal to the
            ' current one raises no CheckedChanged. Chk_Denpyou_04_1 also gets its final Enabled
            ' value here.
            Call Chk_Denpyou_04_CheckedChanged_Sub()
            Call Chk_Denpyou_05_CheckedChanged_Sub()
            ' Remembered so that the next selection change, or OK, saves the values into this
            ' kind's slot.
            IntCls_BeforeSelectDenpyouKind = Cmb_DenpyouHead.SelectedIndex
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' With BlnVal_BufferSet False, the slot for the item at IntVal_SetIndexNo is loaded into the
    ''' controls; with True, the controls are saved into that slot. The slot is picked by the item's
    ''' Kind, not by the combo position. For example, if Cmb_DenpyouHead holds only the D_Kagu item,
    ''' index 0 maps to slot D_Kagu.
    ''' </summary>
    Private Sub SetDenpyouKindToBuffer(ByVal BlnVal_BufferSet As Boolean, ByVal IntVal_SetIndexNo As Integer)
        Try
            ' -1 means no kind has been shown yet, for example on the first selection, so there is
            ' nothing to save or load.
            If IntVal_SetIndexNo = -1 Then
                Exit Sub
            End If
            Dim Obj_Kind As NSD_InputWriteCMB_ItemInfo = CType(Cmb_DenpyouHead.Items(IntVal_SetIndexNo), NSD_InputWriteCMB_ItemInfo)
            ' Each kind touches only the fields its layout shows. The second-date fields belong to
            ' D_Hyakaten01, D_Hyakaten02, D_Kagu, D_Gyousai and D_Turnaround, and the third-date
            ' fields only to D_Gyousai.
            If BlnVal_BufferSet = False Then                        '画面表示
                Select Case Obj_Kind.Kind
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                        With Cls_Tmp_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01)
                            Chk_Denpyou_03.Checked = .Bln_DayPcDateTime
                            Chk_Denpyou_04.Checked = .Bln_Day2InitTime
                            ' Element 2 of IntCls_SetDay2_TextBoxIndex holds the day offset. A
                            ' value outside the spinner's range throws, and the Catch below then
                            ' skips the rest of this kind's fields.
                            NUD_Denpyou_04.Value = .IntCls_SetDay2_TextBoxIndex(2)
                            ' The stored indexes refer to the combo items built for this kind, so
                            ' they only make sense after the combos have been refilled.
                            Cmb_Denpyou_06.SelectedIndex = .Int_SeikyuTaisyouDay
                            Cmb_Denpyou_07.SelectedIndex = .Int_TaxTaisyouDay
                            Cmb_Denpyou_08.SelectedIndex = .Int_HasuuStyle
                        End With
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                        With Cls_Tmp_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02)
                            Chk_Denpyou_03.Checked = .Bln_DayPcDateTime
                            Chk_Denpyou_04.Checked = .Bln_Day2InitTime
                            NUD_Denpyou_04.Value = .IntCls_SetDay2_TextBoxIndex(2)
                            Cmb_Denpyou_06.SelectedIndex = .Int_SeikyuTaisyouDay
                            Cmb_Denpyou_07.SelectedIndex = .Int_TaxTaisyouDay
                            Cmb_Denpyou_08.SelectedIndex = .Int_HasuuStyle
                        End With
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                        With Cls_Tmp_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu)
                            Chk_Denpyou_03.Checked = .Bln_DayPcDateTime
                            Chk_Denpyou_04.Checked = .Bln_Day2InitTime
                            NUD_Denpyou_04.Value = .IntCls_SetDay2_TextBoxIndex(2)
                            Cmb_Denpyou_06.SelectedIndex = .Int_SeikyuTaisyouDay
                            Cmb_Denpyou_07.SelectedIndex = .Int_TaxTaisyouDay
                            Cmb_Denpyou_08.SelectedIndex = .Int_HasuuStyle
                        End With
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
                        With Cls_Tmp_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi)
                            Chk_Denpyou_03.Checked = .Bln_DayPcDateTime
                            Cmb_Denpyou_06.SelectedIndex = .Int_SeikyuTaisyouDay
                            Cmb_Denpyou_07.SelectedIndex = .Int_TaxTaisyouDay
                            Cmb_Denpyou_08.SelectedIndex = .Int_HasuuStyle
                            ' Only D_Kashi has this field, matching the checkbox that is visible
                            ' only for that kind.
                            Chk_Denpyou_11.Checked = .Bln_KashiDenpyouTankaChange
                        End With
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
                        With Cls_Tmp_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai)
                            Chk_Denpyou_03.Checked = .Bln_DayPcDateTime
                            Chk_Denpyou_04.Checked = .Bln_Day2InitTime
                            ' D_Gyousai also has the second-date PC-date flag and the third-date
                            ' fields, which share the Cmb_Denpyou_05 row.
                            Chk_Denpyou_04_1.Checked = .Bln_Day2PcDateTime
                            NUD_Denpyou_04.Value = .IntCls_SetDay2_TextBoxIndex(2)
                            Chk_Denpyou_05.Checked = .Bln_Day3InitTime
                            ' Element 0 of IntCls_SetDay3_TextBoxIndex is a Cmb_Denpyou_05 index
                            ' and element 2 is the third-date day offset.
                            Cmb_Denpyou_05.SelectedIndex = .IntCls_SetDay3_TextBoxIndex(0)
                            NUD_Denpyou_05.Value = .IntCls_SetDay3_TextBoxIndex(2)
                            Cmb_Denpyou_06.SelectedIndex = .Int_SeikyuTaisyouDay
                            Cmb_Denpyou_07.SelectedIndex = .Int_TaxTaisyouDay
                            Cmb_Denpyou_08.SelectedIndex = .Int_HasuuStyle
                        End With
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                        With Cls_Tmp_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C)
                            Chk_Denpyou_03.Checked = .Bln_DayPcDateTime
                            Cmb_Denpyou_06.SelectedIndex = .Int_SeikyuTaisyouDay
                            Cmb_Denpyou_07.SelectedIndex = .Int_TaxTaisyouDay
                            Cmb_Denpyou_08.SelectedIndex = .Int_HasuuStyle
                        End With
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                        With Cls_Tmp_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E)
                            Chk_Denpyou_03.Checked = .Bln_DayPcDateTime
                            Cmb_Denpyou_06.SelectedIndex = .Int_SeikyuTaisyouDay
                            Cmb_Denpyou_07.SelectedIndex = .Int_TaxTaisyouDay
                            Cmb_Denpyou_08.SelectedIndex = .Int_HasuuStyle
                        End With
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
                        With Cls_Tmp_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports)
                            Chk_Denpyou_03.Checked = .Bln_DayPcDateTime
                            Cmb_Denpyou_06.SelectedIndex = .Int_SeikyuTaisyouDay
                            Cmb_Denpyou_07.SelectedIndex = .Int_TaxTaisyouDay
                            Cmb_Denpyou_08.SelectedIndex = .Int_HasuuStyle
                        End With
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround
                        With Cls_Tmp_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround)
                            Chk_Denpyou_03.Checked = .Bln_DayPcDateTime
                            Chk_Denpyou_04.Checked = .Bln_Day2InitTime
                            NUD_Denpyou_04.Value = .IntCls_SetDay2_TextBoxIndex(2)
                            Cmb_Denpyou_06.SelectedIndex = .Int_SeikyuTaisyouDay
                            Cmb_Denpyou_07.SelectedIndex = .Int_TaxTaisyouDay
                            Cmb_Denpyou_08.SelectedIndex = .Int_HasuuStyle
                        End With
                End Select
            Else                                                    'データ読込
                Select Case Obj_Kind.Kind
                    ' The save branch mirrors the load branch field for field, so a field added to
                    ' one branch must also be added to the other.
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                        With Cls_Tmp_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01)
                            .Bln_DayPcDateTime = Chk_Denpyou_03.Checked
                            .Bln_Day2InitTime = Chk_Denpyou_04.Checked
                            ' The spinner's Decimal value is stored into the integer slot by
                            ' implicit conversion.
                            .IntCls_SetDay2_TextBoxIndex(2) = NUD_Denpyou_04.Value
                            ' A combo with no selection stores -1.
                            .Int_SeikyuTaisyouDay = Cmb_Denpyou_06.SelectedIndex
                            .Int_TaxTaisyouDay = Cmb_Denpyou_07.SelectedIndex
                            .Int_HasuuStyle = Cmb_Denpyou_08.SelectedIndex
                        End With
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                        With Cls_Tmp_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02)
                            .Bln_DayPcDateTime = Chk_Denpyou_03.Checked
                            .Bln_Day2InitTime = Chk_Denpyou_04.Checked
                            .IntCls_SetDay2_TextBoxIndex(2) = NUD_Denpyou_04.Value
                            .Int_SeikyuTaisyouDay = Cmb_Denpyou_06.SelectedIndex
                            .Int_TaxTaisyouDay = Cmb_Denpyou_07.SelectedIndex
                            .Int_HasuuStyle = Cmb_Denpyou_08.SelectedIndex
                        End With
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                        With Cls_Tmp_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu)
                            .Bln_DayPcDateTime = Chk_Denpyou_03.Checked
                            .Bln_Day2InitTime = Chk_Denpyou_04.Checked
                            .IntCls_SetDay2_TextBoxIndex(2) = NUD_Denpyou_04.Value
                            .Int_SeikyuTaisyouDay = Cmb_Denpyou_06.SelectedIndex
                            .Int_TaxTaisyouDay = Cmb_Denpyou_07.SelectedIndex
                            .Int_HasuuStyle = Cmb_Denpyou_08.SelectedIndex
                        End With
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
                        With Cls_Tmp_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi)
                            .Bln_DayPcDateTime = Chk_Denpyou_03.Checked
                            .Int_SeikyuTaisyouDay = Cmb_Denpyou_06.SelectedIndex
                            .Int_TaxTaisyouDay = Cmb_Denpyou_07.SelectedIndex
                            .Int_HasuuStyle = Cmb_Denpyou_08.SelectedIndex
                            ' Saved from Chk_Denpyou_11 even though that checkbox is shown only
                            ' for this kind.
                            .Bln_KashiDenpyouTankaChange = Chk_Denpyou_11.Checked
                        End With
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
                        With Cls_Tmp_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai)
                            .Bln_DayPcDateTime = Chk_Denpyou_03.Checked
                            .Bln_Day2InitTime = Chk_Denpyou_04.Checked
                            .Bln_Day2PcDateTime = Chk_Denpyou_04_1.Checked
                            .IntCls_SetDay2_TextBoxIndex(2) = NUD_Denpyou_04.Value
                            .Bln_Day3InitTime = Chk_Denpyou_05.Checked
                            ' Saves Cmb_Denpyou_05's index into element 0 and the spinner's value
                            ' into element 2, the same positions the load branch reads.
                            .IntCls_SetDay3_TextBoxIndex(0) = Cmb_Denpyou_05.SelectedIndex
                            .IntCls_SetDay3_TextBoxIndex(2) = NUD_Denpyou_05.Value
                            .Int_SeikyuTaisyouDay = Cmb_Denpyou_06.SelectedIndex
                            .Int_TaxTaisyouDay = Cmb_Denpyou_07.SelectedIndex
                            .Int_HasuuStyle = Cmb_Denpyou_08.SelectedIndex
                        End With
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                        With Cls_Tmp_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C)
                            .Bln_DayPcDateTime = Chk_Denpyou_03.Checked
                            .Int_SeikyuTaisyouDay = Cmb_Denpyou_06.SelectedIndex
                            .Int_TaxTaisyouDay = Cmb_Denpyou_07.SelectedIndex
                            .Int_HasuuStyle = Cmb_Denpyou_08.SelectedIndex
                        End With
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                        With Cls_Tmp_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E)
                            .Bln_DayPcDateTime = Chk_Denpyou_03.Checked
                            .Int_SeikyuTaisyouDay = Cmb_Denpyou_06.SelectedIndex
                            .Int_TaxTaisyouDay = Cmb_Denpyou_07.SelectedIndex
                            .Int_HasuuStyle = Cmb_Denpyou_08.SelectedIndex
                        End With
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
                        With Cls_Tmp_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports)
                            .Bln_DayPcDateTime = Chk_Denpyou_03.Checked
                            .Int_SeikyuTaisyouDay = Cmb_Denpyou_06.SelectedIndex
                            .Int_TaxTaisyouDay = Cmb_Denpyou_07.SelectedIndex
                            .Int_HasuuStyle = Cmb_Denpyou_08.SelectedIndex
                        End With
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround
                        With Cls_Tmp_DayPcDateInfo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround)
                            .Bln_DayPcDateTime = Chk_Denpyou_03.Checked
                            .Bln_Day2InitTime = Chk_Denpyou_04.Checked
                            .IntCls_SetDay2_TextBoxIndex(2) = NUD_Denpyou_04.Value
                            .Int_SeikyuTaisyouDay = Cmb_Denpyou_06.SelectedIndex
                            .Int_TaxTaisyouDay = Cmb_Denpyou_07.SelectedIndex
                            .Int_HasuuStyle = Cmb_Denpyou_08.SelectedIndex
                        End With
                End Select
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Forwards to the sub, which the selection handler also calls directly.
    ''' </summary>
    Private Sub Chk_Denpyou_04_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Denpyou_04.CheckedChanged
        Try
            Call Chk_Denpyou_04_CheckedChanged_Sub()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Chk_Denpyou_04 enables Chk_Denpyou_04_1 and the day-offset row. The 04_1 sub then refines
    ''' the row's state when that checkbox is visible.
    ''' </summary>
    Private Sub Chk_Denpyou_04_CheckedChanged_Sub()
        Try
            Dim BlnTmp_ As Boolean
            BlnTmp_ = Chk_Denpyou_04.Checked
            Chk_Denpyou_04_1.Enabled = BlnTmp_
            Lbl_Denpyou_04.Enabled = BlnTmp_
            Lbl_Denpyou_04_D.Enabled = BlnTmp_
            NUD_Denpyou_04.Enabled = BlnTmp_

            ' Must run after the assignments above, so that the PC-date checkbox can disable again
            ' the offset row just enabled.
            Call Chk_Denpyou_04_1_CheckedChanged_Sub()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Forwards to the sub, so that toggling the PC-date checkbox updates the offset row.
    ''' </summary>
    Private Sub Chk_Denpyou_04_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Denpyou_04_1.CheckedChanged
        Try
            Call Chk_Denpyou_04_1_CheckedChanged_Sub()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' While Chk_Denpyou_04_1 is visible, the offset row is enabled only when Chk_Denpyou_04 is
    ''' ticked and Chk_Denpyou_04_1 is not. For example, ticked and unticked gives enabled, while
    ''' ticked and ticked gives disabled. When it is hidden, the state set by Chk_Denpyou_04 is
    ''' kept.
    ''' </summary>
    Private Sub Chk_Denpyou_04_1_CheckedChanged_Sub()
        Try
            Dim BlnTmp_ As Boolean
            BlnTmp_ = Not (Chk_Denpyou_04_1.Checked)
            If Chk_Denpyou_04_1.Visible = True Then
                If Chk_Denpyou_04.Checked = False Then
                    BlnTmp_ = False
                End If
                Lbl_Denpyou_04.Enabled = BlnTmp_
                Lbl_Denpyou_04_D.Enabled = BlnTmp_
                NUD_Denpyou_04.Enabled = BlnTmp_
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Forwards to the sub, which the selection handler also calls directly after loading a kind.
    ''' </summary>
    Private Sub Chk_Denpyou_05_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Denpyou_05.CheckedChanged
        Try
            Call Chk_Denpyou_05_CheckedChanged_Sub()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The third-date combo, spinner and unit label follow Chk_Denpyou_05.
    ''' </summary>
    Private Sub Chk_Denpyou_05_CheckedChanged_Sub()
        Try
            Dim BlnTmp_ As Boolean
            BlnTmp_ = Chk_Denpyou_05.Checked
            Cmb_Denpyou_05.Enabled = BlnTmp_
            NUD_Denpyou_05.Enabled = BlnTmp_
            Lbl_Denpyou_05_D.Enabled = BlnTmp_

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Forwards to the sub, which SetControl also calls after loading the flag.
    ''' </summary>
    Private Sub Chk_Denpyou_No_01_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Denpyou_No_01.CheckedChanged
        Try
            Call Chk_Denpyou_No_01_CheckedChanged_Sub()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Controls inside GB_Denpyou_No_01 become usable only while automatic numbering is ticked.
    ''' Their values are still collected on OK either way.
    ''' </summary>
    Private Sub Chk_Denpyou_No_01_CheckedChanged_Sub()
        Try
            GB_Denpyou_No_01.Enabled = Chk_Denpyou_No_01.Checked
        Catch ex As Exception

        End Try
    End Sub
End Class
