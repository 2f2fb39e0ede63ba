' Imports rows of a delimited text file into one target table, or into a common table plus a sub
' table, through a modal WinForms dialog. Loading fills the table list. Choosing a file makes
' Read_CSVFile build a preview grid whose first row holds one combo per file column, and each
' choice there fills the parallel arrays that map an offered field to a file column; a mapping can
' be saved to a settings file and loaded back. The OK path then reads the file line by line,
' builds record objects by reflection, converts and recodes the text, resolves a free control
' number and writes through ClsPub_DataFile. BlnCls_ReadData, BlnCls_StopCheck and BlnCls_Stop are
' shared by the import loop, the OK button, the write key and FormClosing; while an import runs
' these only request a stop, which the loop picks up after each DoEvents. A table must be chosen
' before a file is read, and a file read before mapping or importing, since the table choice fixes
' which fields the combos offer.
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Text

Public Class Dialog_ReadOtherSystemData

#Region "メンバー変数定義"
    ''' <summary>
    ''' テーブル内容書き込み情報
    ''' </summary>
    Private Cls_SystemTableWrite As NSDSystemTableWrite

    ''' <summary>
    ''' テーブル内容
    ''' </summary>
    Private Cls_SystemTable As NSDSystemTable


    ''' <summary>
    ''' Read settings (encoding, delimiter style, custom delimiter, title row count) used both by
    ''' the preview in Read_CSVFile and by the import loop. Btn_FileInfo_Click replaces it with an
    ''' edited clone, and Load creates it with one title row when none exists.
    ''' </summary>
    Private Cls_Denpyo_ReadData_Info As NSD_Denpyo_ReadData_Info
    ''' <summary>
    ''' Indexed like the items of Cls_ItemCell: entry k holds the zero-based file column mapped to
    ''' item k, or -1 when unmapped. Entry 0 is the blank item and is never assigned, so any entry
    ''' other than -1 marks a real mapping.
    ''' </summary>
    Private IntCls_SelectedIndex() As Integer
    ''' <summary>
    ''' Parallel to IntCls_SelectedIndex: the table that each combo item's field belongs to, with
    ''' Tbl_Unknown for the blank entry 0. The import loop uses it to send each mapped column to the
    ''' right record, and the drawing handler uses it to color the items.
    ''' </summary>
    Private IntCls_SelectedTableNo() As NSDSystemTable.TableNo
    ''' <summary>
    ''' The combo editing control of the row-0 cell being edited. It is kept so the handlers added
    ''' in EditingControlShowing can be removed in CellEndEdit and FormClosed; its Tag holds the
    ''' grid column index.
    ''' </summary>
    Private Cls_DataGridViewComboBox As DataGridViewComboBoxEditingControl = Nothing
    ''' <summary>
    ''' The entry chosen in Cmb_TableName. Its TableNo and DataStyleNo select the table layout, the
    ''' write definition and the new record objects built for each line.
    ''' </summary>
    Private Cls_SelectTableInfo As NSDDataFile.NSD_DataFileInfoName
    ''' <summary>
    ''' Template combo cell built by Read_CSVFile. Every row-0 cell is a clone of it, so its item
    ''' order is the index space of IntCls_SelectedIndex and IntCls_SelectedTableNo.
    ''' </summary>
    Private Cls_ItemCell As DataGridViewComboBoxCell
    ''' <summary>
    ''' File info of the table chosen in Cmb_TableName, refreshed on each selection.
    ''' </summary>
    Private Cls_FileInfo As NSDDataFile.NSD_DataFileInfo

    ''' <summary>
    ''' True from the confirmed start of an import until it ends. While it is true, OK, the write
    ''' key and closing the form request a stop instead of acting, and Finally closes the data files
    ''' only if it is still true.
    ''' </summary>
    Private BlnCls_ReadData As Boolean
    ''' <summary>
    ''' Set by the OK button, the write key or FormClosing during an import; the loop checks it
    ''' after each line and asks the user to confirm the stop.
    ''' </summary>
    Private BlnCls_StopCheck As Boolean
    ''' <summary>
    ''' Set when the user confirms the stop, so a stop notice is shown before the summary.
    ''' </summary>
    Private BlnCls_Stop As Boolean
    ''' <summary>
    ''' Two target tables. Slot 0 is the table whose record gets the control number: the source
    ''' table of a sub master, or else the chosen table. Slot 1 is the chosen sub table, or
    ''' Tbl_Unknown. Read_CSVFile sets both slots.
    ''' </summary>
    Private IntCls_SetTableNo(1) As NSDSystemTable.TableNo
#End Region

#Region "コントロールイベント"
#Region "OKボタンイベント"
    ''' <summary>
    ''' The same button starts an import or, while one runs, asks for a stop. The import runs inside
    ''' this click through OK_Button_Click_Sub, and its DoEvents calls let this handler fire again,
    ''' when it only sets the flag.
    ''' </summary>
    Private Sub OK_Button_Click( _
            ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Try
            If BlnCls_ReadData = False Then
                OK_Button_Click_Sub()
            Else
                BlnCls_StopCheck = True
            End If

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "OKボタンイベント処理"
    ''' <summary>
    ''' Runs the whole import synchronously: checks, optional clearing of the target tables, a read
    ''' loop that builds one record set per file line, then closing the files and a summary. The
    ''' files stay open across lines and are closed once at the end, either in the normal path or in
    ''' Finally. IntWorkOKCount and IntWorkNGCount count write results per line; title lines, and
    ''' lines not read before a stop, are not written.
    ''' </summary>
    Private Sub OK_Button_Click_Sub()

        Try
            '-----------------------------------------------------------------------
            '   外部データ取込確認
            '-----------------------------------------------------------------------
            Dim StrWorkData As String = Txt_File.Text
            ' The path in Txt_File must name an existing file; nothing has changed yet when this
            ' exits.
            If IsFile(StrWorkData) = False Then
                NSDMsgBox("外部データファイルが見つかりません。", MessageBoxButtons.OK, , MessageBoxIcon.Hand, , Me)
                Exit Sub
            End If

            ' At least one field must be mapped to a column. Entry 0 is the blank item and is
            ' never set, so any value other than -1 means a real mapping.
            Dim BlnSetOK As Boolean = False
            Dim i As Integer
            For i = 0 To IntCls_SelectedIndex.Length - 1
                If IntCls_SelectedIndex(i) <> -1 Then
                    BlnSetOK = True
                    Exit For
                End If
            Next
            If BlnSetOK = False Then
                NSDMsgBox("1列も項目指定が行われていません。", MessageBoxButtons.OK, , MessageBoxIcon.Hand, , Me)
                Exit Sub
            End If
            ' Answering No leaves the dialog as it was, since the flags and controls are only
            ' switched after this point.
            If NSDMsgBox("データを取り込みます。" & vbCrLf & "よろしいですか？", _
                         MessageBoxButtons.YesNo, , MessageBoxIcon.Question, , Me) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            ' From here the OK button acts as a stop button. Finally restores its caption and the
            ' enabled controls however the method ends.
            OK_Button.Text = "中止"
            '-----------------------------------------------------------------------
            ' コントロール設定
            '-----------------------------------------------------------------------
            SetControlEnabled(False)

            ' BlnCls_ReadData is set before anything touches the files, so Finally closes them
            ' even if clearing or reading fails. The two stop flags are reset so that a request
            ' left from an earlier run is not taken up.
            BlnCls_ReadData = True
            BlnCls_StopCheck = False
            BlnCls_Stop = False
            SetWaiteAnime(True)
            Lbl_ReadCount.Text = "読込行数："
            Lbl_ReadCount.Visible = True

            ' With Chk_DataInit checked, every target table is emptied before any line is read. If
            ' one table fails, the method exits at once. A table cleared before the failure stays
            ' cleared, and Finally closes the files and restores the controls.
            If Chk_DataInit.Checked = True Then
                For i = 0 To IntCls_SetTableNo.Length - 1
                    If IntCls_SetTableNo(i) <> NSDSystemTable.TableNo.Tbl_Unknown Then
                        Dim ClsFileInfo As NSDDataFile.NSD_DataFileInfo = Nothing
                        ClsFileInfo = ClsPub_DataFile.GetFileInfo(CType(IntCls_SetTableNo(i), Integer))
                        If ClsPub_DataFile.DataFile_Initialization(ClsFileInfo.FileNo, True, 1) = False Then
                            NSDMsgBox("データの初期化に失敗しました。", MessageBoxButtons.OK, , MessageBoxIcon.Hand, , Me)
                            Exit Sub
                        End If
                    End If
                Next
            End If
            '-----------------------------------------------------------------------
            ' データ読込
            '-----------------------------------------------------------------------
            Dim IntWorkOKCount As Integer = 0
            Dim IntWorkNGCount As Integer = 0
            Dim IntWorkCount As Integer = 0
            Dim Int_SetCount As Integer = 0
            Dim j As Integer
            ' Int_SetCount is the number of target tables: 1 or 2 after a preview, 0 if none was
            ' resolved. It sizes the per-line arrays and chooses between the single write and the
            ' linked write.
            For j = 0 To IntCls_SetTableNo.Length - 1
                If IntCls_SetTableNo(j) <> NSDSystemTable.TableNo.Tbl_Unknown Then
                    Int_SetCount += 1
                End If
            Next

            ' The application data folder is where the furigana lookup below reads its kana file.
            Dim StrWorkFolder As String = Mdl_Common.GetAppDataFolder()

            Using ClsCsv As New NSDCsv
                With ClsCsv
                    Dim StrWorkDelimiters As String
                    ' The encoding object is cloned from the read settings before it is handed to
                    ' the reader.
                    .Encode = CType(Cls_Denpyo_ReadData_Info.Cls_Encode.Clone, System.Text.Encoding)
                    ' The delimiter comes from the same settings as the preview, so the column
                    ' indices chosen on the grid refer to the same fields here.
                    StrWorkDelimiters = GetDelimiters()
                    .DataRead_Init(StrWorkData, StrWorkDelimiters)

                    ' Counts down over the first lines, so this many title lines are read but not
                    ' imported.
                    Dim IntTitleCount As Integer = Cls_Denpyo_ReadData_Info.Cls_Csv_Info.Int_TitleRowCount
                    ' The last control number used, carried across lines so that a line without
                    ' its own number takes the previous number plus one; -1 means none yet.
                    Dim LngControlNo As Integer = -1
                    ' Control numbers found already taken during this import, stored as strings,
                    ' so the file is not searched again for them.
                    Dim ArrLngWorkControlNo As New ArrayList
                    While True
                        Dim StrBufData() As String = Nothing
                        ' DataRead_OnwLine fills StrBufData with the next line's fields, and
                        ' returns False at the end of the data.
                        If .DataRead_OnwLine(StrBufData) = False Then
                            Exit While
                        End If
                        IntWorkCount += 1
                        Lbl_ReadCount.Text = "読込行数：" & IntWorkCount.ToString()
                        ' DoEvents keeps the dialog responsive and lets the OK button, the write
                        ' key or closing set BlnCls_StopCheck while this loop runs. The counter
                        ' also counts title lines.
                        System.Windows.Forms.Application.DoEvents()

                        ' The stop question defaults to No (Button2). No clears both flags, and
                        ' the current line is still imported. Yes leaves the loop, and the lines
                        ' already written are kept.
                        If BlnCls_StopCheck = True Then
                            If NSDMsgBox("データの取り込みを中止します。" & vbCrLf & "よろしいですか？", _
                                 MessageBoxButtons.YesNo, , MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Me) = Windows.Forms.DialogResult.Yes Then
                                BlnCls_Stop = True
                                Exit While
                            Else
                                BlnCls_StopCheck = False
                                BlnCls_Stop = False
                            End If
                        End If

                        ' Title lines are skipped only after the counter and the stop check, so
                        ' they appear in the count but are never written. Example: with
                        ' Int_TitleRowCount 1 and a file of 4 lines, 4 lines are counted and at
                        ' most 3 are written.
                        If IntTitleCount > 0 Then
                            IntTitleCount -= 1
                            Continue While
                        End If

                        Dim ObjDataArray() As Object = Nothing
                        Dim StrControlNoValue As String = Nothing

                        ' Fresh arrays for each line, one slot per target table, so nothing from
                        ' the previous line carries into the next record set; IntWorkNo stays at
                        ' its default values.
                        ReDim ObjDataArray(Int_SetCount - 1)
                        Dim IntWorkNo(Int_SetCount - 1) As Integer
                        Dim LngWorkID(Int_SetCount - 1) As Long

                        ' LngWorkID is resized by table kind: 11 slots for the customer tables and
                        ' 15 for the goods tables. Its length then sets the size of the common
                        ' record's link ID array below.
                        For i = 0 To IntCls_SetTableNo.Length - 1
                            Select Case IntCls_SetTableNo(i)
                                Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, _
                                           NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info, _
                                           NSDSystemTable.TableNo.Tbl_CustomerHyakaten02Info, _
                                           NSDSystemTable.TableNo.Tbl_CustomerKaguInfo, _
                                           NSDSystemTable.TableNo.Tbl_CustomerKashiInfo, _
                                           NSDSystemTable.TableNo.Tbl_CustomerGyousaiInfo, _
                                           NSDSystemTable.TableNo.Tbl_CustomerTypeCInfo, _
                                           NSDSystemTable.TableNo.Tbl_CustomerTypeEInfo, _
                                           NSDSystemTable.TableNo.Tbl_CustomerSportsInfo, _
                                           NSDSystemTable.TableNo.Tbl_CustomerTurnaroundInfo
                                    ReDim LngWorkID(10)
                                Case NSDSystemTable.TableNo.Tbl_GoodsCommonInfo, _
                                           NSDSystemTable.TableNo.Tbl_GoodsHyakaten1Info, _
                                           NSDSystemTable.TableNo.Tbl_GoodsHyakaten02Info, _
                                           NSDSystemTable.TableNo.Tbl_GoodsKaguInfo, _
                                           NSDSystemTable.TableNo.Tbl_GoodsKashiInfo, _
                                           NSDSystemTable.TableNo.Tbl_GoodsGyousaiInfo, _
                                           NSDSystemTable.TableNo.Tbl_GoodsTypeCInfo, _
                                           NSDSystemTable.TableNo.Tbl_GoodsTypeEInfo, _
                                           NSDSystemTable.TableNo.Tbl_GoodsSportsInfo, _
                                           NSDSystemTable.TableNo.Tbl_GoodsTurnaroundInfo
                                    ReDim LngWorkID(14)
                            End Select
                        Next

                        ' Per-table file numbers and list numbers for the linked write; their
                        ' indices match IntCls_SetTableNo.
                        Dim IntFileNo(Int_SetCount - 1) As NSDDataFile.NSD_FILE_NO
                        Dim IntListNo(Int_SetCount - 1) As Integer

                        For i = 0 To IntCls_SetTableNo.Length - 1
                            If IntCls_SetTableNo(i) <> NSDSystemTable.TableNo.Tbl_Unknown Then
                                Dim ClsFileInfo As NSDDataFile.NSD_DataFileInfo
                                ClsFileInfo = ClsPub_DataFile.GetFileInfo(CType(IntCls_SetTableNo(i), Integer))
                                IntFileNo(i) = ClsFileInfo.FileNo


                                ' A new empty record of the table's type for the chosen data
                                ' style. Its values are then filled by reflection, so the field
                                ' names used below must match the record type's public fields.
                                ObjDataArray(i) = Cls_SystemTable.GetNewTableData(IntCls_SetTableNo(i), Cls_SelectTableInfo.DataStyleNo)
                                '----ListNo のセット
                                Select Case IntCls_SetTableNo(i)
                                    ' List numbers passed to the linked write: -1 for the common
                                    ' table, and 0 to 8 by sub table kind. The common record's
                                    ' Int64_LinkDataID is reached late-bound through Object and
                                    ' replaced by a fresh array as long as LngWorkID: a Long array
                                    ' when the new record has none, and an Object array otherwise.
                                    Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                                        IntListNo(i) = -1
                                        If ObjDataArray(i).Int64_LinkDataID Is Nothing Then
                                            Dim ArrLngTrash(LngWorkID.Length - 1) As Long
                                            ObjDataArray(i).Int64_LinkDataID = ArrLngTrash
                                        Else
                                            Dim ArrLngTrash(LngWorkID.Length - 1) As Object
                                            ObjDataArray(i).Int64_LinkDataID = ArrLngTrash
                                        End If
                                    Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info
                                        IntListNo(i) = 0
                                    Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten02Info
                                        IntListNo(i) = 1
                                    Case NSDSystemTable.TableNo.Tbl_CustomerKaguInfo
                                        IntListNo(i) = 2
                                    Case NSDSystemTable.TableNo.Tbl_CustomerKashiInfo
                                        IntListNo(i) = 3
                                    Case NSDSystemTable.TableNo.Tbl_CustomerGyousaiInfo
                                        IntListNo(i) = 4
                                    Case NSDSystemTable.TableNo.Tbl_CustomerTypeCInfo
                                        IntListNo(i) = 5
                                    Case NSDSystemTable.TableNo.Tbl_CustomerTypeEInfo
                                        IntListNo(i) = 6
                                    Case NSDSystemTable.TableNo.Tbl_CustomerSportsInfo
                                        IntListNo(i) = 7
                                    Case NSDSystemTable.TableNo.Tbl_CustomerTurnaroundInfo
                                        IntListNo(i) = 8

                                    ' The goods tables use the same list numbers and the same link
                                    ' ID handling as the customer tables above.
                                    Case NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                                        IntListNo(i) = -1
                                        If ObjDataArray(i).Int64_LinkDataID Is Nothing Then
                                            Dim ArrLngTrash(LngWorkID.Length - 1) As Long
                                            ObjDataArray(i).Int64_LinkDataID = ArrLngTrash
                                        Else
                                            Dim ArrLngTrash(LngWorkID.Length - 1) As Object
                                            ObjDataArray(i).Int64_LinkDataID = ArrLngTrash
                                        End If
                                    Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten1Info
                                        IntListNo(i) = 0
                                    Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten02Info
                                        IntListNo(i) = 1
                                    Case NSDSystemTable.TableNo.Tbl_GoodsKaguInfo
                                        IntListNo(i) = 2
                                    Case NSDSystemTable.TableNo.Tbl_GoodsKashiInfo
                                        IntListNo(i) = 3
                                    Case NSDSystemTable.TableNo.Tbl_GoodsGyousaiInfo
                                        IntListNo(i) = 4
                                    Case NSDSystemTable.TableNo.Tbl_GoodsTypeCInfo
                                        IntListNo(i) = 5
                                    Case NSDSystemTable.TableNo.Tbl_GoodsTypeEInfo
                                        IntListNo(i) = 6
                                    Case NSDSystemTable.TableNo.Tbl_GoodsSportsInfo
                                        IntListNo(i) = 7
                                    Case NSDSystemTable.TableNo.Tbl_GoodsTurnaroundInfo
                                        IntListNo(i) = 8

                                    Case Else

                                End Select
                                '----項目データのセット----
                                Dim ObjLinkDataParentID As Object = Nothing
                                ' Every field in the table's write definition first gets its
                                ' initial value, so fields not mapped to a column still hold
                                ' defaults. The number field's initial value is also kept as the
                                ' control number candidate, the use kind is forced to USE_OK, and
                                ' both link ID fields are left as set above.
                                With Cls_SystemTableWrite(CType(IntCls_SetTableNo(i), Integer), Cls_SelectTableInfo.DataStyleNo)
                                    For j = 0 To .Items.Length - 1
                                        Dim ClsFields As System.Reflection.FieldInfo = ObjDataArray(i).GetType().GetField(.Items(j).Str_InsideName)
                                        ' Fields are looked up by name through reflection, so a
                                        ' definition item whose name the record type lacks is
                                        ' skipped rather than raising an error.
                                        If ClsFields Is Nothing = False Then
                                            Select Case .Items(j).Str_InsideName
                                                Case StrPub_Field_Name_No
                                                    ObjLinkDataParentID = ChangeValueType(ClsFields, .Items(j).Str_InitValue)
                                                    ClsFields.SetValue(ObjDataArray(i), ObjLinkDataParentID)
                                                Case StrPub_Field_Name_UseKind   '---利用区分
                                                    ClsFields.SetValue(ObjDataArray(i), NSDDataFile.NSD_DATA_USE_KIND.USE_OK)
                                                Case StrPub_Field_Name_LinkDataID
                                                Case StrPub_Field_Name_LinkDataParentID
                                                Case Else
                                                    ClsFields.SetValue(ObjDataArray(i), ChangeValueType(ClsFields, .Items(j).Str_InitValue))
                                            End Select
                                        End If
                                    Next
                                End With
                                '----項目データのセット----
                                For j = 0 To IntCls_SelectedIndex.Length - 1
                                    ' Only items that are mapped to a column and belong to this
                                    ' table are applied. The index j into IntCls_SelectedIndex is
                                    ' the same index into Cls_ItemCell.Items.
                                    If IntCls_SelectedIndex(j) <> -1 Then
                                        If IntCls_SelectedTableNo(j) = IntCls_SetTableNo(i) Then
                                            '項目オブジェクト
                                            Dim ClsCellInfo As NSD_DenpyoDataInfo.ItemInfo = CType(Cls_ItemCell.Items(j), NSD_DenpyoDataInfo.ItemInfo)
                                            ' SampleData carries the record's internal field name,
                                            ' as set when Read_CSVFile built the item list.
                                            Dim StrCellName As String = ClsCellInfo.SampleData
                                            '項目フィールド
                                            Dim ClsField As System.Reflection.FieldInfo = ObjDataArray(i).GetType().GetField(StrCellName)
                                            ' The raw column text is first converted to the
                                            ' field's type. The code translations below may then
                                            ' replace the result, and they test the raw text, not
                                            ' the converted value.
                                            Dim ObjSetData As Object = ChangeValueType(ClsField, StrBufData(IntCls_SelectedIndex(j)))

                                            '****************************************************************
                                            '****************************************************************
                                            '   未加工データの加工
                                            '****************************************************************
                                            '****************************************************************
                                            Select Case IntCls_SetTableNo(i)
                                                ' Text codes from the source file are turned into
                                                ' the values this table stores. Text not listed
                                                ' keeps the plain conversion from above.
                                                Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo


                                                    Select Case StrCellName
                                                        ' Closing and billing day 99 is stored as 31; any
                                                        ' other text keeps its conversion. Example: a column
                                                        ' holding 99 for Str_SimeDay1 stores "31".
                                                        Case "Str_SimeDay1", "Str_SimeDay2", "Str_SimeDay3", _
                                                                "Str_SeikyuDay1", "Str_SeikyuDay2", "Str_SeikyuDay3"
                                                            Select Case StrBufData(IntCls_SelectedIndex(j))
                                                                Case "99"
                                                                    ObjSetData = "31"
                                                            End Select

                                                        ' Billing month text becomes an offset: empty or 当月
                                                        ' gives "0", 翌月 gives "1" and 翌々月 gives "2".
                                                        Case "Str_SeikyuMonth1", "Str_SeikyuMonth2", "Str_SeikyuMonth3"
                                                            Select Case StrBufData(IntCls_SelectedIndex(j))
                                                                Case vbNullString, "", "当月"
                                                                    ObjSetData = "0"
                                                                Case "翌月"
                                                                    ObjSetData = "1"
                                                                Case "翌々月"
                                                                    ObjSetData = "2"
                                                            End Select

                                                        ' Tax class: empty or 無し gives 0, the billing
                                                        ' spellings give 1 and the slip spellings give 2.
                                                        ' Any other value, such as a digit, keeps its
                                                        ' numeric conversion.
                                                        Case "Int_TaxKbn"
                                                            Select Case StrBufData(IntCls_SelectedIndex(j))
                                                                Case vbNullString, "", "無し"
                                                                    ObjSetData = 0
                                                                Case "○", "請求単位", "請求"
                                                                    ObjSetData = 1
                                                                Case "伝票単位", "伝票"
                                                                    ObjSetData = 2
                                                                Case Else
                                                            End Select

                                                        ' Several spellings are accepted for each of the two
                                                        ' classes, and an empty value falls to 0; other text
                                                        ' keeps its numeric conversion.
                                                        Case "Int_SeikyuMoneyKbn"   '請求金額（原単価金額　　[0]　売価金額　　[1]　)
                                                            Select Case StrBufData(IntCls_SelectedIndex(j))
                                                                Case vbNullString, "", "原単価金額", "原価金額", "原価", "原単価"
                                                                    ObjSetData = 0
                                                                Case "売価金額", "売価", "売単価"
                                                                    ObjSetData = 1
                                                                Case Else
                                                            End Select

                                                        ' Copy-print flag: empty, the 無し spellings and half-
                                                        ' or full-width X give 0; ○ and the 有 spellings give
                                                        ' 1.
                                                        Case "Int_SeikyuPrintHikae"
                                                            Select Case StrBufData(IntCls_SelectedIndex(j))
                                                                Case vbNullString, "", "無し", "無", "なし", "X", "Ｘ"
                                                                    ObjSetData = 0
                                                                Case "○", "あり", "有り", "有"
                                                                    ObjSetData = 1
                                                                Case Else
                                                            End Select

                                                        ' Print pattern: 標準 or empty gives 0, and パターン1 to
                                                        ' パターン10 give 1 to 10. A bare digit has already been
                                                        ' converted by ChangeValueType.
                                                        Case "Int_PrintPatternNo"
                                                            Select Case StrBufData(IntCls_SelectedIndex(j))
                                                                Case vbNullString, "", "標準"
                                                                    ObjSetData = 0
                                                                Case "パターン1"
                                                                    ObjSetData = 1
                                                                Case "パターン2"
                                                                    ObjSetData = 2
                                                                Case "パターン3"
                                                                    ObjSetData = 3
                                                                Case "パターン4"
                                                                    ObjSetData = 4
                                                                Case "パターン5"
                                                                    ObjSetData = 5
                                                                Case "パターン6"
                                                                    ObjSetData = 6
                                                                Case "パターン7"
                                                                    ObjSetData = 7
                                                                Case "パターン8"
                                                                    ObjSetData = 8
                                                                Case "パターン9"
                                                                    ObjSetData = 9
                                                                Case "パターン10"
                                                                    ObjSetData = 10
                                                            End Select
                                                    End Select

                                                ' These sub tables take the converted values
                                                ' unchanged.
                                                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info, _
                                                             NSDSystemTable.TableNo.Tbl_CustomerHyakaten02Info, _
                                                             NSDSystemTable.TableNo.Tbl_CustomerKaguInfo, _
                                                             NSDSystemTable.TableNo.Tbl_CustomerKashiInfo, _
                                                             NSDSystemTable.TableNo.Tbl_CustomerGyousaiInfo, _
                                                             NSDSystemTable.TableNo.Tbl_CustomerTypeCInfo, _
                                                             NSDSystemTable.TableNo.Tbl_CustomerTypeEInfo, _
                                                             NSDSystemTable.TableNo.Tbl_CustomerSportsInfo
                                                ' Slip style names, with or without a space before
                                                ' the digit, map to 0 to 4; other text keeps its
                                                ' conversion.
                                                Case NSDSystemTable.TableNo.Tbl_CustomerTurnaroundInfo
                                                    Select Case StrCellName
                                                        Case "Int_Denpyou_Style"
                                                            Select Case StrBufData(IntCls_SelectedIndex(j))
                                                                Case "ターンアラウンド用 1型", "ターンアラウンド用1型"
                                                                    ObjSetData = 0
                                                                Case "ターンアラウンド用 2型", "ターンアラウンド用2型"
                                                                    ObjSetData = 1
                                                                Case "タイプ用"
                                                                    ObjSetData = 2
                                                                Case "タイプ用 1型", "タイプ用1型"
                                                                    ObjSetData = 3
                                                                Case "手書用"
                                                                    ObjSetData = 4
                                                            End Select
                                                    End Select
                                                Case Else
                                            End Select
                                            ' The item's display name decides whether the value
                                            ' fills the whole field or one line of a multi-line
                                            ' field. Read_CSVFile gives names a (n) suffix only
                                            ' for fields with more than one line.
                                            Dim ClsLRCell As NSD_DenpyoDataInfo.ItemInfo = _
                                                 CType(Cls_ItemCell.Items(j), NSD_DenpyoDataInfo.ItemInfo)
                                            Dim IntWorkCrLr As Integer = GetCrLrDataNo(ClsLRCell.Name)
                                            ' With no suffix, the field takes the value directly.
                                            ' With suffix n, the current field text is split into
                                            ' lines and line n is replaced, so several columns can
                                            ' build one multi-line field. Example: the field holds
                                            ' "A", item Name(2) brings "B", and the field becomes
                                            ' "A", CrLf, "B".
                                            If IntWorkCrLr = 0 Then
                                                '----- Cr/Lr指定なし ------
                                                '項目フィールドに項目データをセット
                                                ClsField.SetValue(ObjDataArray(i), ObjSetData)
                                            Else
                                                '----------------------------
                                                Dim ObjField As Object = ClsField.GetValue(ObjDataArray(i))
                                                Dim ObjSetValue As Object = SetObjectValue(ObjField, IntWorkCrLr, ObjSetData)
                                                ClsField.SetValue(ObjDataArray(i), ObjSetValue)
                                            End If

                                            ' A mapped number column overrides the initial number
                                            ' kept above, so the file's own number is tried first.
                                            If StrCellName = StrPub_Field_Name_No Then
                                                ObjLinkDataParentID = ObjSetData
                                            End If
                                        End If
                                    End If
                                Next
                                '****************************************************************
                                '****************************************************************
                                '  ID チェック
                                '****************************************************************
                                '****************************************************************
                                Dim LngSearchNo As Integer = 0
                                ' The number is looked up in the file of the first target table,
                                ' using search definition 0; the lookup runs only when i is 0.
                                Dim NfileinfoHeader As NSDDataFile.NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(CType(IntCls_SetTableNo(0), Integer))

                                Dim NsearchinfoHeader As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO = NfileinfoHeader.SearchInfo(LngSearchNo)
                                ' Only the first table resolves the control number. It is then
                                ' written into every record of the line, so the linked records
                                ' share it.
                                If i = 0 Then
                                    ' A line without a number of its own takes the previous line's
                                    ' number plus one. On the first such line, the last key in the
                                    ' file under USE_OK is read: if its first display value is
                                    ' numeric, that value plus one is used, otherwise 1. Example:
                                    ' a last stored key of 12 gives 13, and the next lines without
                                    ' numbers try 14, 15 and so on.
                                    If ObjLinkDataParentID Is Nothing OrElse String.IsNullOrEmpty(CType(ObjLinkDataParentID, String)) Then
                                        If LngControlNo <> -1 Then
                                            '----前の続きを参照
                                            LngControlNo = LngControlNo + 1
                                        Else
                                            Dim searchkeyData As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing
                                            If ClsPub_DataFile.GetLastSearchKeyData(NsearchinfoHeader, NSDDataFile.NSD_DATA_USE_KIND.USE_OK, LngSearchNo, NfileinfoHeader, searchkeyData) = True Then
                                                If searchkeyData.Obj_DispData(0) Is Nothing = False AndAlso _
                                                         IsNumeric(searchkeyData.Obj_DispData(0)) = True Then
                                                    LngControlNo = Convert.ToInt32(searchkeyData.Obj_DispData(0))
                                                    LngControlNo = LngControlNo + 1
                                                End If
                                            End If
                                            If LngControlNo = -1 Then
                                                LngControlNo = 1
                                            End If
                                        End If
                                    Else
                                        ' A numeric number from the file becomes the starting
                                        ' candidate. A non-numeric one leaves LngControlNo as it
                                        ' was, so the previous value, or -1, is tried.
                                        If IsNumeric(ObjLinkDataParentID) = True Then
                                            LngControlNo = Convert.ToInt32(ObjLinkDataParentID)
                                        End If
                                    End If

                                    Dim Str_WorkControlNo As String = Nothing
                                    Dim BlnSetEnd As Boolean = False
                                    ' One search key entry per field of search definition 0; each
                                    ' gets the same search text below.
                                    Dim IntCount As Integer = NsearchinfoHeader.FieldNames.Length

                                    ' Tries candidates upward until one is found under no use kind
                                    ' in the file and is not already taken in this run. The loop
                                    ' has no other exit, and LngControlNo ends at the number used.
                                    Do
                                        BlnSetEnd = False
                                        '----前の続きを参照
                                        Str_WorkControlNo = LngControlNo.ToString()
                                        ' When the system settings fix a digit count for this
                                        ' table, the number is zero-padded to it, so the search
                                        ' and the stored value use the same width. Example: a
                                        ' count of 5 and number 7 give "00007"; a number that is
                                        ' already longer is left as it is.
                                        If ClsPub_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(Cls_SelectTableInfo.TableNo) Then
                                            If ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(Cls_SelectTableInfo.TableNo) > Str_WorkControlNo.Length Then
                                                Str_WorkControlNo = Str_WorkControlNo.PadLeft(ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(Cls_SelectTableInfo.TableNo), "0"c)
                                            End If
                                        End If
                                        ' A number already found taken earlier in this import is
                                        ' skipped without a new file search.
                                        If ArrLngWorkControlNo.Count > 0 Then
                                            If ArrLngWorkControlNo.IndexOf(Str_WorkControlNo) <> -1 Then
                                                '次へ
                                                BlnSetEnd = True
                                            End If
                                        End If
                                        If BlnSetEnd = False Then
                                            ' The candidate counts as taken if a record with it
                                            ' exists under any of the three use kinds, so numbers
                                            ' of stopped or deleted records are not reused. The
                                            ' search text is the kind as a two-digit number
                                            ' followed by the control number; if the kind's value
                                            ' were 1 and the number "00007", the text would be
                                            ' "0100007".
                                            For intLoopCount As Integer = 0 To 2
                                                Dim DataUsed As NSDDataFile.NSD_DATA_USE_KIND
                                                If intLoopCount = 0 Then
                                                    DataUsed = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
                                                ElseIf intLoopCount = 1 Then
                                                    DataUsed = NSDDataFile.NSD_DATA_USE_KIND.USE_STOP
                                                ElseIf intLoopCount = 2 Then
                                                    DataUsed = NSDDataFile.NSD_DATA_USE_KIND.USE_DELETE
                                                End If
                                                Dim Str_Used As String = Convert.ToString(CType(DataUsed, Integer)).PadLeft(2, "0"c)

                                                ' Builds the key fields for the search, each with
                                                ' the definition's field name and a single search
                                                ' value.
                                                Dim ClsSearchKeyFields As New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
                                                Dim j2 As Integer = 0
                                                With ClsSearchKeyFields
                                                    ReDim .Item(IntCount - 1)
                                                    For j2 = 0 To IntCount - 1
                                                        .Item(j2) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
                                                        With .Item(j2)
                                                            .FieldName = CType(NsearchinfoHeader.FieldNames(j2).Clone, String)

                                                            ReDim .SearchData(0)
                                                            .SearchData(0) = Str_Used & Str_WorkControlNo.Clone
                                                        End With
                                                    Next
                                                End With
                                                ' Turns the key field values into the key object
                                                ' that the file layer searches with.
                                                Dim ObjWorkKeyValue As Object = ClsPub_DataFile.SetDataClassSearchKeyData(NfileinfoHeader, ClsSearchKeyFields)

                                                Dim ClsArgumentInfo As NSDDataFile.NSD_SEARCH_ARGUMENT_INFO = New NSDDataFile.NSD_SEARCH_ARGUMENT_INFO
                                                ClsArgumentInfo = ClsPub_DataFile.GetArgumentInfo(NfileinfoHeader, _
                                                                                            LngSearchNo, _
                                                                                            0, _
                                                                                            ObjWorkKeyValue, _
                                                                                            NsearchinfoHeader, Nothing, -1)
                                                ' Only one matching record is requested; all that
                                                ' matters is whether one exists.
                                                Dim GetCount As Integer = 1

                                                Dim ClsDispDataArray() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing
                                                ' Every key field is matched for equality.
                                                Dim ArrSearchGetObj(IntCount - 1) As NSDDataFile.NSD_SEARCH_GET_STYLE
                                                For j2 = 0 To ArrSearchGetObj.Length - 1
                                                    ArrSearchGetObj(j2) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
                                                Next

                                                Dim BlnError As Boolean = _
                                                       ClsPub_DataFile.GetInputSearchKeyData(ClsArgumentInfo, _
                                                                                               ArrSearchGetObj, _
                                                                                               NsearchinfoHeader, _
                                                                                               LngSearchNo, _
                                                                                               ClsDispDataArray, _
                                                                                               GetCount, _
                                                                                               NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, _
                                                                                               False)
                                                ' A True result with data returned means a record
                                                ' with this key exists. The number is then
                                                ' remembered as taken, and the next candidate is
                                                ' tried.
                                                If BlnError = True Then
                                                    If ClsDispDataArray Is Nothing = False Then
                                                        BlnSetEnd = True
                                                        ArrLngWorkControlNo.Add( _
                                                                   Str_WorkControlNo.Clone)
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        End If
                                        ' No record under any use kind, so this candidate becomes
                                        ' the line's control number.
                                        If BlnSetEnd = False Then
                                            StrControlNoValue = CloneStringValue(Str_WorkControlNo)
                                            Exit Do
                                        End If
                                        LngControlNo = LngControlNo + 1
                                    Loop
                                End If
                            End If
                        Next
                        ' The resolved number is written as a string into the number field of
                        ' every record of the line, replacing any value set earlier, so the common
                        ' and sub records carry the same number. If no number was resolved, the
                        ' records keep their own values.
                        If String.IsNullOrEmpty(StrControlNoValue) = False Then
                            For i = 0 To ObjDataArray.Length - 1
                                If ObjDataArray(i) Is Nothing = False Then
                                    Dim CountField As System.Reflection.FieldInfo = ObjDataArray(i).GetType().GetField(StrPub_Field_Name_No)
                                    If CountField Is Nothing = False Then
                                        CountField.SetValue(ObjDataArray(i), StrControlNoValue)
                                    End If
                                End If
                            Next
                        End If

                        '----- 伝票書き込み -----
                        Select Case Int_SetCount
                            ' With no target table, nothing is written, and the line is counted
                            ' neither as written nor as failed.
                            Case 0
                                '-------------------------
                            Case 1
                                ' Single table: the record goes to the table's file number from
                                ' ClsPub_Table, and the return value decides which counter grows.
                                If ClsPub_DataFile.Write_DataFile(ObjDataArray(0), _
                                                                       IntWorkNo(0), _
                                                                       ClsPub_Table.IntPub_TableFileNo(CType(IntCls_SetTableNo(0), Integer)), _
                                                                       LngWorkID(0)) = True Then
                                    IntWorkOKCount += 1
                                Else
                                    IntWorkNGCount += 1
                                End If
                                '-------------------------
                            Case Else


                                ' Two tables: the common record is completed from the sub record
                                ' before the linked write.
                                Select Case IntCls_SetTableNo(0)
                                    Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                                        Dim ClsCustomerCommonInfo As NSDSystemTable.NSDTbl_CustomerCommonInfo = _
                                             CType(ObjDataArray(0), NSDSystemTable.NSDTbl_CustomerCommonInfo)
                                        Select Case IntCls_SetTableNo(1)
                                            Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info
                                                ' The standard customer style code is set by sub
                                                ' table: 10 and 11, then 100 to 700 in steps of 100,
                                                ' in the order of the cases.
                                                ClsCustomerCommonInfo.Int_StdCustomerStyle = 10

                                            Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten02Info
                                                ClsCustomerCommonInfo.Int_StdCustomerStyle = 11

                                            Case NSDSystemTable.TableNo.Tbl_CustomerKaguInfo
                                                ClsCustomerCommonInfo.Int_StdCustomerStyle = 100

                                            Case NSDSystemTable.TableNo.Tbl_CustomerKashiInfo
                                                ClsCustomerCommonInfo.Int_StdCustomerStyle = 200

                                            Case NSDSystemTable.TableNo.Tbl_CustomerGyousaiInfo
                                                ClsCustomerCommonInfo.Int_StdCustomerStyle = 300

                                            Case NSDSystemTable.TableNo.Tbl_CustomerTypeCInfo
                                                ClsCustomerCommonInfo.Int_StdCustomerStyle = 400

                                            Case NSDSystemTable.TableNo.Tbl_CustomerTypeEInfo
                                                ClsCustomerCommonInfo.Int_StdCustomerStyle = 500

                                            Case NSDSystemTable.TableNo.Tbl_CustomerSportsInfo
                                                ClsCustomerCommonInfo.Int_StdCustomerStyle = 600

                                            Case NSDSystemTable.TableNo.Tbl_CustomerTurnaroundInfo
                                                ClsCustomerCommonInfo.Int_StdCustomerStyle = 700

                                        End Select
                                        ' An empty display name is filled from the sub record's
                                        ' name; for the turnaround table, the company and store
                                        ' names are joined with a space. The text is passed
                                        ' through NSDCutString with CrLf, then CR, then LF, and
                                        ' finally NSDTrim, before it is stored.
                                        If String.IsNullOrEmpty(ClsCustomerCommonInfo.Str_RName) = True Then
                                            Dim StrWork2Data As String = Nothing
                                            Select Case IntCls_SetTableNo(1)
                                                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info
                                                    StrWork2Data = CType(ObjDataArray(1), NSDSystemTable.NSDTbl_CustomerHyakaten1Info).Str_Name
                                                Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten02Info
                                                    StrWork2Data = CType(ObjDataArray(1), NSDSystemTable.NSDTbl_CustomerHyakaten02Info).Str_Name
                                                Case NSDSystemTable.TableNo.Tbl_CustomerKaguInfo
                                                    StrWork2Data = CType(ObjDataArray(1), NSDSystemTable.NSDTbl_CustomerKaguInfo).Str_Name
                                                Case NSDSystemTable.TableNo.Tbl_CustomerKashiInfo
                                                    StrWork2Data = CType(ObjDataArray(1), NSDSystemTable.NSDTbl_CustomerKashiInfo).Str_Name
                                                Case NSDSystemTable.TableNo.Tbl_CustomerGyousaiInfo
                                                    StrWork2Data = CType(ObjDataArray(1), NSDSystemTable.NSDTbl_CustomerGyousaiInfo).Str_Name
                                                Case NSDSystemTable.TableNo.Tbl_CustomerTypeCInfo
                                                    StrWork2Data = CType(ObjDataArray(1), NSDSystemTable.NSDTbl_CustomerTypeCInfo).Str_Name
                                                Case NSDSystemTable.TableNo.Tbl_CustomerTypeEInfo
                                                    StrWork2Data = CType(ObjDataArray(1), NSDSystemTable.NSDTbl_CustomerTypeEInfo).Str_Name
                                                Case NSDSystemTable.TableNo.Tbl_CustomerSportsInfo
                                                    StrWork2Data = CType(ObjDataArray(1), NSDSystemTable.NSDTbl_CustomerSportsInfo).Str_Name
                                                Case NSDSystemTable.TableNo.Tbl_CustomerTurnaroundInfo
                                                    StrWork2Data = CType(ObjDataArray(1), NSDSystemTable.NSDTbl_CustomerTurnaroundInfo).Str_SyaName & " " & _
                                                                                       CType(ObjDataArray(1), NSDSystemTable.NSDTbl_CustomerTurnaroundInfo).Str_TenName
                                            End Select

                                            Using ClsStr As New NSDClass.NSD_StringInfo
                                                StrWork2Data = ClsStr.NSDCutString(StrWork2Data, vbCrLf)
                                                StrWork2Data = ClsStr.NSDCutString(StrWork2Data, vbCr)
                                                StrWork2Data = ClsStr.NSDCutString(StrWork2Data, vbLf)
                                                StrWork2Data = ClsStr.NSDTrim(StrWork2Data)
                                            End Using
                                            ClsCustomerCommonInfo.Str_RName = StrWork2Data
                                        End If
                                        ' An empty reading is generated from the display name by
                                        ' NSDIme with the Cut style, using the kana file in the
                                        ' application data folder. It runs after the name fill
                                        ' above, so a name taken from the sub record also gets a
                                        ' reading.
                                        If String.IsNullOrEmpty(ClsCustomerCommonInfo.Str_Furigana) = True Then
                                            Dim Str_FuriganaUchinaiData As String = CloneStringValue(ClsCustomerCommonInfo.Str_RName)
                                            Dim Str_Furigana As String = Nothing
                                            Using IMEData As New NSDIme()
                                                With IMEData
                                                    .KanaFilePath = StrWorkFolder
                                                    Dim FuriganaStyle As NSDIme.NSD_IME_CORPORATION_STYLE = _
                                                         NSDIme.NSD_IME_CORPORATION_STYLE.Cut
                                                    Str_Furigana = .GetFuriganaName(Str_FuriganaUchinaiData, FuriganaStyle)
                                                End With
                                            End Using
                                            ClsCustomerCommonInfo.Str_Furigana = Str_Furigana
                                        End If
                                    Case NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                                        Dim claGoodsCommonInfo As NSDSystemTable.NSDTbl_GoodsCommonInfo = _
                                             CType(ObjDataArray(0), NSDSystemTable.NSDTbl_GoodsCommonInfo)
                                        ' Goods: an empty display name is taken from the sub
                                        ' record's product name; for the turnaround table, its
                                        ' spec is appended after a space and the result is
                                        ' trimmed.
                                        If String.IsNullOrEmpty(claGoodsCommonInfo.Str_RName) = True Then
                                            Dim Str_WorkID As String = Nothing
                                            Using ClsString As New NSDClass.NSD_StringInfo
                                                Select Case IntCls_SetTableNo(1)
                                                    Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten1Info
                                                        Str_WorkID = CType(ObjDataArray(1), NSDSystemTable.NSDTbl_GoodsHyakaten1Info).Str_HinName
                                                    Case NSDSystemTable.TableNo.Tbl_GoodsHyakaten02Info
                                                        Str_WorkID = CType(ObjDataArray(1), NSDSystemTable.NSDTbl_GoodsHyakaten02Info).Str_HinName
                                                    Case NSDSystemTable.TableNo.Tbl_GoodsKaguInfo
                                                        Str_WorkID = CType(ObjDataArray(1), NSDSystemTable.NSDTbl_GoodsKaguInfo).Str_HinName
                                                    Case NSDSystemTable.TableNo.Tbl_GoodsKashiInfo
                                                        Str_WorkID = CType(ObjDataArray(1), NSDSystemTable.NSDTbl_GoodsKashiInfo).Str_HinName
                                                    Case NSDSystemTable.TableNo.Tbl_GoodsGyousaiInfo
                                                        Str_WorkID = CType(ObjDataArray(1), NSDSystemTable.NSDTbl_GoodsGyousaiInfo).Str_HinName
                                                    Case NSDSystemTable.TableNo.Tbl_GoodsTypeCInfo
                                                        Str_WorkID = CType(ObjDataArray(1), NSDSystemTable.NSDTbl_GoodsTypeCInfo).Str_HinName
                                                    Case NSDSystemTable.TableNo.Tbl_GoodsTypeEInfo
                                                        Str_WorkID = CType(ObjDataArray(1), NSDSystemTable.NSDTbl_GoodsTypeEInfo).Str_HinName
                                                    Case NSDSystemTable.TableNo.Tbl_GoodsSportsInfo
                                                        Str_WorkID = CType(ObjDataArray(1), NSDSystemTable.NSDTbl_GoodsSportsInfo).Str_HinName
                                                    Case NSDSystemTable.TableNo.Tbl_GoodsTurnaroundInfo
                                                        Str_WorkID = CType(ObjDataArray(1), NSDSystemTable.NSDTbl_GoodsTurnaroundInfo).Str_HinName
                                                        Str_WorkID = Str_WorkID & " " & CType(ObjDataArray(1), NSDSystemTable.NSDTbl_GoodsTurnaroundInfo).Str_Kikaku
                                                        Str_WorkID = ClsString.NSDTrim(Str_WorkID)
                                                End Select
                                            End Using
                                            claGoodsCommonInfo.Str_RName = Str_WorkID
                                        End If
                                        '------- 単価の先頭の\をカット
                                        With claGoodsCommonInfo
                                            ' Each price and quantity string loses one leading
                                            ' backslash, so a value such as \1200 is stored as
                                            ' 1200.
                                            .Str_GenkaTanka1 = CutTopEnMark(.Str_GenkaTanka1)
                                            .Str_GenkaTanka2 = CutTopEnMark(.Str_GenkaTanka2)
                                            .Str_GenkaTanka3 = CutTopEnMark(.Str_GenkaTanka3)
                                            .Str_GenkaTanka4 = CutTopEnMark(.Str_GenkaTanka4)
                                            .Str_GenkaTanka5 = CutTopEnMark(.Str_GenkaTanka5)
                                            .Str_Tanka1 = CutTopEnMark(.Str_Tanka1)
                                            .Str_Irisuu1 = CutTopEnMark(.Str_Irisuu1)
                                            .Str_TankaIrisuu1 = CutTopEnMark(.Str_TankaIrisuu1)
                                            .Str_Tanka2 = CutTopEnMark(.Str_Tanka2)
                                            .Str_Irisuu2 = CutTopEnMark(.Str_Irisuu2)
                                            .Str_TankaIrisuu2 = CutTopEnMark(.Str_TankaIrisuu2)
                                            .Str_Tanka3 = CutTopEnMark(.Str_Tanka3)
                                            .Str_Irisuu3 = CutTopEnMark(.Str_Irisuu3)
                                            .Str_TankaIrisuu3 = CutTopEnMark(.Str_TankaIrisuu3)
                                            .Str_Tanka4 = CutTopEnMark(.Str_Tanka4)
                                            .Str_Irisuu4 = CutTopEnMark(.Str_Irisuu4)
                                            .Str_TankaIrisuu4 = CutTopEnMark(.Str_TankaIrisuu4)
                                            .Str_Tanka5 = CutTopEnMark(.Str_Tanka5)
                                            .Str_Irisuu5 = CutTopEnMark(.Str_Irisuu5)
                                            .Str_TankaIrisuu5 = CutTopEnMark(.Str_TankaIrisuu5)
                                        End With

                                End Select

                                ' Linked write of all records with their file and list numbers.
                                ' Only one counter grows per line, however many records the line
                                ' holds.
                                If ClsPub_DataFile.Write_DataFile(ObjDataArray, _
                                                                       IntWorkNo, _
                                                                       IntFileNo, _
                                                                       LngWorkID, _
                                                                       IntListNo) = True Then
                                    IntWorkOKCount += 1
                                Else
                                    IntWorkNGCount += 1
                                End If
                        End Select
                    End While
                    ' The taken-number list only applies to this run.
                    ArrLngWorkControlNo.Clear()
                    ArrLngWorkControlNo = Nothing
                End With
            End Using

            ' Each table's data and search files are closed first, then every remaining file. This
            ' runs here when the loop ends normally; on any other exit Finally closes them.
            For i = 0 To IntCls_SetTableNo.Length - 1
                If IntCls_SetTableNo(i) <> NSDSystemTable.TableNo.Tbl_Unknown Then
                    ClsPub_DataFile.CloseFile_DataAndSearchFile(ClsPub_Table.IntPub_TableFileNo(CType(IntCls_SetTableNo(i), Integer)), -1)
                End If
            Next
            ClsPub_DataFile.CloseAllFile()
            ' Cleared before the summary so that Finally does not close the files a second time.
            BlnCls_ReadData = False
            SetWaiteAnime(False)
            Lbl_ReadCount.Visible = False

            ' After a confirmed stop, both the stop notice and the summary are shown; the counts
            ' cover only the lines written before the stop.
            If BlnCls_Stop = True Then
                NSDMsgBox("データの取り込みを中止しました。", MessageBoxButtons.OK, , MessageBoxIcon.Asterisk, , Me)
            End If

            ' The summary with written and failed counts is shown after every run that reaches
            ' this point.
            Dim StrWork As String = Nothing
            StrWork = "外部データを取り込みました。"
            StrWork &= vbCrLf
            StrWork &= vbCrLf
            StrWork &= "取込データ件数：" & IntWorkOKCount.ToString()
            StrWork &= vbCrLf
            StrWork &= "取込失敗データ件数：" & IntWorkNGCount.ToString()
            NSDMsgBox(StrWork, MessageBoxButtons.OK, , MessageBoxIcon.Asterisk, , Me)
        Catch ex As Exception
            ' Any exception ends the import. Lines already written stay in the files, as the
            ' message says, and Finally closes the files because BlnCls_ReadData is still True.
            NSDMsgBox("データの取り込み中にエラーが発生しました。" & vbCrLf & "一部のデータは書き込まれている可能性があります。", _
                      MessageBoxButtons.OK, , MessageBoxIcon.Hand, , Me)
        Finally
            SetWaiteAnime(False)
            Lbl_ReadCount.Visible = False
            ' Files are closed here only when the normal closing was not reached: after an
            ' exception, or after the early exit on a failed clear.
            If BlnCls_ReadData = True Then
                For k As Integer = 0 To IntCls_SetTableNo.Length - 1
                    If IntCls_SetTableNo(k) <> NSDSystemTable.TableNo.Tbl_Unknown Then
                        ClsPub_DataFile.CloseFile_DataAndSearchFile(ClsPub_Table.IntPub_TableFileNo(CType(IntCls_SetTableNo(k), Integer)), -1)
                    End If
                Next
                ClsPub_DataFile.CloseAllFile()
            End If
            ' Controls and the button caption are restored on every exit, including the early
            ' exits before the import started.
            BlnCls_ReadData = False
            SetControlEnabled(True)
            OK_Button.Text = "取り込み"
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Reads the line number from a display name ending in (1) to (10), the suffix built for
    ''' multi-line fields. Any other name, and empty or Nothing, gives 0, meaning the whole field.
    ''' Example: "Name(3)" gives 3 and "Name(10)" gives 10, since (1) does not match the end of
    ''' (10).
    ''' </summary>
    Private Function GetCrLrDataNo(ByVal StrVal_Name As String) As Integer
        Dim IntRtn As Integer = 0
        Try
            If Not String.IsNullOrEmpty(StrVal_Name) Then
                If StrVal_Name.EndsWith("(1)") = True Then
                    IntRtn = 1
                ElseIf StrVal_Name.EndsWith("(2)") = True Then
                    IntRtn = 2
                ElseIf StrVal_Name.EndsWith("(3)") = True Then
                    IntRtn = 3
                ElseIf StrVal_Name.EndsWith("(4)") = True Then
                    IntRtn = 4
                ElseIf StrVal_Name.EndsWith("(5)") = True Then
                    IntRtn = 5
                ElseIf StrVal_Name.EndsWith("(6)") = True Then
                    IntRtn = 6
                ElseIf StrVal_Name.EndsWith("(7)") = True Then
                    IntRtn = 7
                ElseIf StrVal_Name.EndsWith("(8)") = True Then
                    IntRtn = 8
                ElseIf StrVal_Name.EndsWith("(9)") = True Then
                    IntRtn = 9
                ElseIf StrVal_Name.EndsWith("(10)") = True Then
                    IntRtn = 10
                End If
            End If
        Catch ex As Exception
        End Try
        Return IntRtn
    End Function

    ''' <summary>
    ''' Replaces one line of a CrLf-separated value and returns the joined text. The current value
    ''' is split with NSDSplit, or a blank array is made when it is Nothing or empty, and the array
    ''' is padded to at least IntVal_No lines. IntVal_No counts from 1; any exception is swallowed
    ''' and gives Nothing.
    ''' </summary>
    Private Function SetObjectValue(ByVal ObjVal_Data As Object, _
                                    ByVal IntVal_No As Integer, _
                                    ByVal ObjVal_SetData As Object _
                                    ) As Object
        Dim StrRtn As String = Nothing
        Try
            Dim StrArray() As String = Nothing
            If ObjVal_Data Is Nothing OrElse _
                        (TypeOf (ObjVal_Data) Is String AndAlso _
                         String.IsNullOrEmpty(CType(ObjVal_Data, String)) = True) Then
                ReDim StrArray(IntVal_No - 1)
            Else
                Using clsStr As New NSDClass.NSD_StringInfo
                    StrArray = clsStr.NSDSplit(ObjVal_Data.ToString(), vbCrLf)
                    If StrArray.Length < IntVal_No Then
                        ReDim Preserve StrArray(IntVal_No - 1)
                    End If
                End Using
            End If
            ' The new value is converted to a string, so an integer code from the translations
            ' above becomes its digits.
            StrArray(IntVal_No - 1) = CType(ObjVal_SetData, String)

            '空白チェック
            Dim BlnSetData As Boolean = False
            Dim i As Integer
            For i = 0 To StrArray.Length - 1
                If Not StrArray(i) Is Nothing AndAlso _
                         String.IsNullOrEmpty(StrArray(i)) = False Then
                    BlnSetData = True
                    Exit For
                End If
            Next
            If BlnSetData = True Then
                For i = 0 To StrArray.Length - 1
                    If i <> 0 Then
                        StrRtn &= vbCrLf
                    End If
                    If StrArray(i) Is Nothing Then
                        StrRtn &= ""
                    Else
                        StrRtn &= StrArray(i)
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        Return StrRtn
    End Function

    ''' <summary>
    ''' Removes one leading backslash; Nothing and empty strings pass through unchanged. Example:
    ''' "\\500" becomes "\500", because only the first character is cut.
    ''' </summary>
    Private Function CutTopEnMark(ByVal StrVal_Data As String) As String
        Dim StrRtn As String = StrVal_Data
        Try
            If Not String.IsNullOrEmpty(StrRtn) Then
                If StrRtn.StartsWith("\") = True Then
                    StrRtn = StrRtn.Substring(1)
                End If
            End If
        Catch ex As Exception
        Finally
        End Try
        Return StrRtn
    End Function
#End Region

#Region "キャンセルボタン"
    Private Sub Cancel_Button_Click( _
           ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Try
            Cancel_Button_Click_Sub()
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "キャンセルボタン処理"
    ''' <summary>
    ''' Closes the dialog with Cancel. During an import FormClosing refuses the close and turns it
    ''' into a stop request.
    ''' </summary>
    Private Sub Cancel_Button_Click_Sub()
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
#End Region

#Region "フォームロード"

    ''' <summary>
    ''' Creates the helper objects once, then fills Cmb_TableName with one entry per importable
    ''' table and data style, and then scales and centers the form. Errors are swallowed, which can
    ''' leave the dialog partly filled.
    ''' </summary>
    Private Sub Dialog_ReadOtherSystemData_Load( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Init_PGControl(Me)

            '-----------------------------------------------------------------------
            '   情報取得
            '-----------------------------------------------------------------------
            '****************************************************************
            '   コントロール情報系
            '****************************************************************
            If Cls_SystemTableWrite Is Nothing Then
                ' Both the dialog's own write definition and the shared ClsPub_SystemTableWrite
                ' are created on first use with the same arguments.
                Cls_SystemTableWrite = New NSDSystemTableWrite
                Cls_SystemTableWrite.Init_InputInfo(Nothing, -1, -1)
            End If

            If ClsPub_SystemTableWrite Is Nothing Then
                ClsPub_SystemTableWrite = New NSDSystemTableWrite
                ClsPub_SystemTableWrite.Init_InputInfo(Nothing, -1, -1)
            End If

            '****************************************************************
            '   テーブル内容
            '****************************************************************
            '  テーブル情報初期化
            If Cls_SystemTable Is Nothing Then
                Cls_SystemTable = New NSDSystemTable()
                Cls_SystemTable.Init_WriteTableInfo()
            End If

            If Cls_Denpyo_ReadData_Info Is Nothing Then
                Cls_Denpyo_ReadData_Info = New NSD_Denpyo_ReadData_Info
            End If
            ' Without saved read settings, one title line is assumed.
            If Cls_Denpyo_ReadData_Info.Cls_Csv_Info Is Nothing Then
                Cls_Denpyo_ReadData_Info.Cls_Csv_Info = New NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo
                Cls_Denpyo_ReadData_Info.Cls_Csv_Info.Int_TitleRowCount = 1
            End If


            '****************************************************************
            '   コントロール書き込み（一覧画面）
            '****************************************************************

            With Me.Cmb_TableName
                .Items.Clear()
                Dim i As Integer
                For i = 0 To ClsPub_DataFile.UseTableName.Count - 1
                    Dim ClsUsedName As NSDDataFile.NSD_DataFileInfoName = CType(ClsPub_DataFile.UseTableName(i), NSDDataFile.NSD_DataFileInfoName)
                    ' Only tables in use are offered. The customer and goods Hyakaten1 tables, and
                    ' tables that IsSystemUsedTable rejects, are left out.
                    If ClsUsedName.UsedStyle = NSDDataFile.NSD_DATA_USE_KIND.USE_OK Then
                        Select Case ClsUsedName.TableNo
                            Case NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info, _
                                       NSDSystemTable.TableNo.Tbl_GoodsHyakaten1Info
                            Case Else
                                If IsSystemUsedTable(CType(ClsUsedName.TableNo, NSDSystemTable.TableNo)) = False Then
                                    '---- システムでは使用しない
                                Else
                                    Dim Cls_FileInfo As NSDDataFile.NSD_DataFileInfo
                                    Cls_FileInfo = ClsPub_DataFile(ClsUsedName.FileNo)
                                    Dim DataStyle As NSDDataFile.NSD_DATA_TABLE_STYLE = Cls_FileInfo.DataTableStyle
                                    Dim intStartNo As Integer = 0
                                    Dim intEndNo As Integer = 0
                                    ' Master and sub master tables, and slip tables with a single
                                    ' data layout, become one entry with DataStyleNo 0. Slip
                                    ' tables with several layouts get one entry per FileClass
                                    ' element, because intEndNo is set to the last index.
                                    Select Case DataStyle
                                        Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER, _
                                                 NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_Sub
                                            If DataStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_Sub Then
                                                DataStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                                            End If
                                        Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU, _
                                                 NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU_MEISAI
                                            Select Case Cls_FileInfo.DataTableDenpyouStyle
                                                Case NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_ONE_DATA
                                                    DataStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                                                Case NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_ONE_ANY_STYLE_DATA
                                                    If IsArray(Cls_FileInfo.FileClass) = True Then
                                                        intEndNo = Cls_FileInfo.FileClass.Length - 1
                                                    End If
                                                    DataStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                                                Case Else
                                            End Select
                                    End Select
                                    Select Case DataStyle
                                        Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                                            ' When intStartNo equals intEndNo, the table name
                                            ' alone is used. Otherwise index 0 is skipped, and
                                            ' each layout is named 伝票入力 plus its FileClassSubName,
                                            ' or plus (n) when there is no sub name. Example:
                                            ' three FileClass elements give entries for layouts 1
                                            ' and 2.
                                            For intNo As Integer = intStartNo To intEndNo

                                                Dim StrTableName As String = CType(ClsPub_DataFile.UseTableName(i).Name.Clone(), String)
                                                Dim StrInputName As String = Nothing
                                                If intStartNo <> intEndNo Then
                                                    Select Case intNo
                                                        Case 0
                                                            Continue For
                                                        Case Else
                                                            If Cls_FileInfo.DataTableDenpyouStyle <> _
                                                                     NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_UNKNOWN Then
                                                                StrTableName = Nothing
                                                                StrInputName = "伝票入力"
                                                            End If
                                                            Dim useExtendName As Boolean = False
                                                            Try
                                                                ' If there is no sub name for this index, the lookup
                                                                ' throws inside this inner Try before useExtendName
                                                                ' is set, and the name falls back to the (n) suffix.
                                                                If IsArray(Cls_FileInfo.FileClassSubName) = True Then
                                                                    StrInputName &= " - " & Cls_FileInfo.FileClassSubName(intNo)
                                                                    useExtendName = True
                                                                End If
                                                            Catch ex As Exception

                                                            End Try
                                                            If useExtendName = False Then
                                                                StrInputName &= "(" & intNo.ToString() & ")"
                                                            End If
                                                    End Select
                                                End If

                                                '---- データ内容
                                                Dim Cls_InfoName As New NSDDataFile.NSD_DataFileInfoName
                                                ' DataStyleNo is the layout index later passed to
                                                ' GetNewTableData and to the write definition.
                                                With Cls_InfoName
                                                    .Name = StrTableName & StrInputName
                                                    .FileNo = CType(ClsPub_DataFile.UseTableName(i).FileNo, NSDDataFile.NSD_FILE_NO)
                                                    .TableNo = ClsPub_DataFile.UseTableName(i).TableNo
                                                    .DataStyleNo = intNo
                                                End With
                                                '---- コントロールへのデータセット
                                                .Items.Add(Cls_InfoName)
                                            Next
                                    End Select
                                End If
                        End Select
                    End If
                Next
            End With


            '****************************************************************
            '   コントロールのタグ情報設定
            '****************************************************************
            '***********************************************
            'コントロールの状態
            '***********************************************

            Using clsState As New NSDClass.NSD_ControlStateInfo()
                '実行時サイズで設定
                clsState.GetInitState(Me)
                ' Scales the form to the configured display size and stores the rate returned for
                ' that size in the shared SngPub_DispSizeRate.
                clsState.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                SngPub_DispSizeRate = clsState.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
            End Using


            Using ClsPos As New NSDClass.NSD_WindowsStartPosition
                ClsPos.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "フォームクロージング"
    ''' <summary>
    ''' During an import, closing is refused and turned into a stop request that the loop asks the
    ''' user to confirm; the user must close again after the import ends.
    ''' </summary>
    Private Sub Dialog_ReadOtherSystemData_FormClosing( _
             ByVal sender As Object, _
             ByVal e As System.Windows.Forms.FormClosingEventArgs) _
             Handles Me.FormClosing
        Try
            If BlnCls_ReadData = True Then
                BlnCls_StopCheck = True
                e.Cancel = True
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "フォームクローズイベント"
    ''' <summary>
    ''' Releases the template cell, unhooks the editing control and disposes the helper objects. The
    ''' fields are set to Nothing, so the Nothing checks in Load would rebuild them if it ran again.
    ''' </summary>
    Private Sub Dialog_ReadOtherSystemData_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            If Cls_ItemCell Is Nothing = False Then
                Cls_ItemCell.Dispose()
                Cls_ItemCell = Nothing
            End If

            If Cls_DataGridViewComboBox Is Nothing = False Then
                RemoveHandler Cls_DataGridViewComboBox.SelectedIndexChanged, _
                                    AddressOf DataGridViewComboBox_SelectedIndexChanged
                Cls_DataGridViewComboBox.Tag = Nothing
                Cls_DataGridViewComboBox = Nothing
            End If

            If Cls_Denpyo_ReadData_Info Is Nothing = False Then
                If Cls_Denpyo_ReadData_Info.Cls_Csv_Info Is Nothing = False Then
                    Cls_Denpyo_ReadData_Info.Cls_Csv_Info = Nothing
                End If
                Cls_Denpyo_ReadData_Info = Nothing
            End If

            If Cls_SystemTableWrite Is Nothing = False Then
                Cls_SystemTableWrite.Dispose()
                Cls_SystemTableWrite = Nothing
            End If

            If Cls_SystemTable Is Nothing = False Then
                Cls_SystemTable.Dispose()
                Cls_SystemTable = Nothing
            End If

        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region "フォームKeyDownイベント"
    ''' <summary>
    ''' The configured write key acts as the OK button, but only while that button is enabled, and
    ''' during an import it requests a stop. The end key cancels the dialog unless the table list is
    ''' dropped down.
    ''' </summary>
    Private Sub Dialog_ReadOtherSystemData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            Select Case e.KeyCode
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write
                    If OK_Button.Enabled = True Then
                        If BlnCls_ReadData = False Then
                            OK_Button_Click_Sub()
                        Else
                            BlnCls_StopCheck = True
                        End If
                    End If
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END
                    Dim BlnCombo As Boolean = False
                    ' While the table list is open, the end key is left to the combo instead of
                    ' closing the dialog.
                    If Cmb_TableName.DroppedDown = True Then
                        BlnCombo = True
                    End If
                    If BlnCombo = False Then
                        Cancel_Button_Click_Sub()
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "加工処理"

#Region "ファイル参照ボタン"
    ''' <summary>
    ''' Picks the file to import, starting from the current path, and rebuilds the preview when a
    ''' file is chosen.
    ''' </summary>
    Private Sub Btn_File_Click( _
            ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_File.Click

        Try
            Using ClsOpenFile As New OpenFileDialog
                With ClsOpenFile
                    .Filter = "Csv ファイル (*.csv)|*.csv" & "|" & "すべてのファイル (*.*)|*.*"
                    .Multiselect = False
                    .ReadOnlyChecked = True
                    .Title = "CSVファイルを選択してください。"
                    .FileName = Txt_File.Text
                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        Txt_File.Text = .FileName
                        ' Pending window messages are handled before the read, so the form can
                        ' repaint after the file dialog closes.
                        Windows.Forms.Application.DoEvents()
                        '-----------------------------------------------------------------------
                        ' データが選択されていればコントロールに書き込み
                        '-----------------------------------------------------------------------
                        Read_CSVFile()
                    End If
                End With
            End Using
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "ファイル詳細情報"
    ''' <summary>
    ''' Edits the read settings in Dialog_FileInfo; on OK, a clone of the edited settings replaces
    ''' the field. If the path names an existing file, the preview is rebuilt on request.
    ''' </summary>
    Private Sub Btn_FileInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_FileInfo.Click
        Try
            Using Dlg As New Dialog_FileInfo
                With Dlg
                    .ReadDataInfo = Cls_Denpyo_ReadData_Info

                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        Cls_Denpyo_ReadData_Info = CType(.ReadDataInfo.Clone, NSD_Denpyo_ReadData_Info)
                        Dim StrWorkData As String = Txt_File.Text
                        If IsFile(StrWorkData) = True Then
                            If NSDMsgBox("データを再度読み込みます。" & vbCrLf & "よろしいですか？", _
                                     MessageBoxButtons.YesNo, , MessageBoxIcon.Question, , Me) = Windows.Forms.DialogResult.Yes Then
                                Read_CSVFile()
                            Else
                                ' Declining the reread still applies the new title row count to
                                ' the rows already shown.
                                NUD_TitleRowCount_ValueChanged()
                            End If
                        End If
                    End If
                End With
            End Using
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "CSVファイル読込"
    ''' <summary>
    ''' Builds the preview and mapping grid for the chosen table. The first file line fixes the
    ''' column count and header texts, the target tables and the item list are worked out, row 0
    ''' gets a combo per column, and a few more lines are shown below. Rebuilding resets all
    ''' mappings. Errors are swallowed, leaving the grid as far as it got.
    ''' </summary>
    Private Sub Read_CSVFile()
        Try
            Using ClsCsv As New NSDCsv
                With ClsCsv
                    Dim StrWorkData, StrWorkDelimiters As String
                    .Encode = CType(Cls_Denpyo_ReadData_Info.Cls_Encode.Clone, System.Text.Encoding)
                    StrWorkDelimiters = GetDelimiters()
                    StrWorkData = Txt_File.Text
                    If IsFile(StrWorkData) = True Then
                        .DataRead_Init(StrWorkData, StrWorkDelimiters)
                        Dim StrLine() As String = Nothing
                        ' The first line is read whatever the title row count; its values become
                        ' the header texts and also row 1 of the grid.
                        .DataRead_OnwLine(StrLine)

                        If StrLine Is Nothing Then
                            NSDMsgBox("データが読み込めません。", MessageBoxButtons.OK, , MessageBoxIcon.Hand, , Me)
                        Else
                            Dim i As Integer
                            Dim IntColCount As Integer = 0
                            Dim StrTitleData As String = Nothing

                            ' グリッドクリア
                            With Me.DGV_Data
                                ' Row 0 holds the combos and row 1 the first line; later lines are
                                ' appended below.
                                .ColumnCount = StrLine.Length       'データCSVの列数
                                .RowCount = 2
                            End With

                            ' Both slots are reset so that a table from an earlier file or
                            ' selection cannot remain.
                            IntCls_SetTableNo(0) = NSDSystemTable.TableNo.Tbl_Unknown
                            IntCls_SetTableNo(1) = NSDSystemTable.TableNo.Tbl_Unknown

                            '------------------------------
                            ' 項目選択コンボボックス作成
                            '------------------------------
                            ' 項目名＝テーブル＋台帳名+項目名
                            Dim StrWork As String
                            Dim intLoopNo As Integer

                            ' 保存テーブル
                            If Cls_SystemTable.ClsPub_WriteTableItemListInfo(CType(Cls_SelectTableInfo.TableNo, Integer)) Is Nothing = False Then
                                Dim Cls_FileInfo As NSDDataFile.NSD_DataFileInfo
                                Cls_FileInfo = ClsPub_DataFile.GetFileInfo(Cls_SelectTableInfo.TableNo)

                                ' A sub master with a source table imports into both tables: the
                                ' source goes in slot 0, which gets the control number, and the
                                ' chosen table in slot 1. Every other case, including a sub master
                                ' whose source is -1, imports into the chosen table alone.
                                Select Case Cls_FileInfo.DataTableStyle
                                    Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_Sub
                                        If Cls_FileInfo.SourceNo <> -1 Then
                                            IntCls_SetTableNo(0) = CType(Cls_FileInfo.SourceNo, NSDSystemTable.TableNo)

                                            IntCls_SetTableNo(1) = CType(Cls_SelectTableInfo.TableNo, NSDSystemTable.TableNo)
                                        Else
                                            IntCls_SetTableNo(0) = CType(Cls_SelectTableInfo.TableNo, NSDSystemTable.TableNo)
                                        End If
                                    Case Else
                                        IntCls_SetTableNo(0) = CType(Cls_SelectTableInfo.TableNo, NSDSystemTable.TableNo)
                                End Select

                                ' First pass: totals the lines of all fields to size the arrays,
                                ' and ReDim to that total gives one extra slot for the blank item
                                ' 0. Example: fields of 1 and 3 lines give j = 4 and arrays of 5;
                                ' slots of excluded fields are trimmed after the second pass.
                                Dim j As Integer = 0
                                For i = 0 To IntCls_SetTableNo.Length - 1
                                    If IntCls_SetTableNo(i) <> NSDSystemTable.TableNo.Tbl_Unknown AndAlso _
                                        Cls_SystemTable.ClsPub_WriteTableItemListInfo(CType(IntCls_SetTableNo(i), Integer)) Is Nothing = False Then
                                        For intLoopNo = 0 To Cls_SystemTable.ClsPub_WriteTableItemListInfo(CType(IntCls_SetTableNo(i), Integer)).Items.Length - 1
                                            Dim ClsPGField As NSDSystemTableWrite.NSD_PG_TableFieldInfo = _
                                                                   Cls_SystemTable.ClsPub_WriteTableItemListInfo(CType(IntCls_SetTableNo(i), Integer)).Items(intLoopNo).FieldInfo
                                            '小計データ数
                                            j += ClsPGField.Int_MaxLineCount
                                        Next
                                    End If
                                Next
                                ReDim IntCls_SelectedIndex(j)
                                ReDim IntCls_SelectedTableNo(j)
                                If Cls_ItemCell Is Nothing = False Then
                                    Cls_ItemCell.Dispose()
                                    Cls_ItemCell = Nothing
                                End If
                                ' 項目一覧をcellにセット
                                Cls_ItemCell = New DataGridViewComboBoxCell
                                ' Item 0 is an empty entry meaning no field; choosing it unmaps a
                                ' column.
                                Dim Cls_InfoName As New NSD_DenpyoDataInfo.ItemInfo
                                Cls_ItemCell.Items.Add(Cls_InfoName)

                                IntCls_SelectedIndex(0) = -1

                                IntCls_SelectedTableNo(0) = NSDSystemTable.TableNo.Tbl_Unknown

                                ' Second pass: from index 1, one item per field line, with the
                                ' mapping arrays filled at the same index.
                                j = 1
                                For i = 0 To IntCls_SetTableNo.Length - 1
                                    If IntCls_SetTableNo(i) <> NSDSystemTable.TableNo.Tbl_Unknown AndAlso _
                                              Cls_SystemTable.ClsPub_WriteTableItemListInfo(CType(IntCls_SetTableNo(i), Integer)) Is Nothing = False Then

                                        Dim IntLineCount As Integer = 0
                                        For intLoopNo = IntLineCount To Cls_SystemTable.ClsPub_WriteTableItemListInfo(CType(IntCls_SetTableNo(i), Integer)).Items.Length - 1
                                            Dim ClsPGField As NSDSystemTableWrite.NSD_PG_TableFieldInfo = _
                                                                   Cls_SystemTable.ClsPub_WriteTableItemListInfo(CType(IntCls_SetTableNo(i), Integer)).Items(intLoopNo).FieldInfo
                                            'タイトル名取得処理
                                            StrWork = Nothing

                                            ' For the second table the number field is not
                                            ' offered, since the number resolved for the first
                                            ' table is written into both records.
                                            If i <> 0 Then
                                                StrWork = StrPub_Field_Name_No
                                            End If
                                            ' Fields filled by the import itself or managed by the
                                            ' system are not offered: use kind, link IDs, goods
                                            ' and customer kind, last input day and memo.
                                            Select Case ClsPGField.Str_InsideName
                                                Case StrWork
                                                Case StrPub_Field_Name_UseKind

                                                Case StrPub_Field_Name_LinkDataID

                                                Case StrPub_Field_Name_LinkDataParentID

                                                Case StrPub_Field_Name_GoodsKind
                                                Case StrPub_Field_Name_CustomerKind
                                                Case StrPub_Field_Name_DataInputLastDay
                                                Case StrPub_Field_Name_Memo

                                                Case Else
                                                    '--------------- テーブル比較による項目の削除 ----------------
                                                    Select Case IntCls_SetTableNo(i)
                                                        ' These customer common fields are never offered.
                                                        Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                                                            Select Case ClsPGField.Str_InsideName
                                                                Case "Str_Okurijyou_Name", "Bln_Okurijyou_Otodokesaki", _
                                                                            "Bln_Okurijyou_Irainushi", "Bln_Okurijyou_Triatukai"
                                                                    Continue For
                                                            End Select
                                                    End Select
                                                    '--------------- テーブル比較による項目の削除 ----------------
                                                    For k As Integer = 0 To ClsPGField.Int_MaxLineCount - 1

                                                        ' One item per line of the field. A field with
                                                        ' Int_MaxLineCount 3 gives Name(1), Name(2) and
                                                        ' Name(3), the suffix that GetCrLrDataNo reads back,
                                                        ' while a count of 1 gives the bare name. CtrlIndex
                                                        ' keeps the field's position and SampleData its
                                                        ' internal name.
                                                        Dim Cls_InfoName2 As New NSD_DenpyoDataInfo.ItemInfo
                                                        With Cls_InfoName2
                                                            .CtrlIndex = intLoopNo
                                                            Select Case ClsPGField.Int_MaxLineCount
                                                                Case 0, 1
                                                                    .Name = ClsPGField.Str_Name
                                                                Case Else
                                                                    .Name = ClsPGField.Str_Name & "(" & (k + 1).ToString & ")"
                                                            End Select
                                                            .SampleData = ClsPGField.Str_InsideName
                                                        End With
                                                        Cls_ItemCell.Items.Add(Cls_InfoName2)

                                                        ' New items start unmapped and record their table,
                                                        ' which the import and the item colors use.
                                                        IntCls_SelectedIndex(j) = -1
                                                        IntCls_SelectedTableNo(j) = IntCls_SetTableNo(i)
                                                        j += 1
                                                    Next
                                            End Select
                                        Next
                                    End If
                                Next
                                ' The arrays keep only the entries offered (the fields left out above have none).
                                ReDim Preserve IntCls_SelectedIndex(j - 1)
                                ReDim Preserve IntCls_SelectedTableNo(j - 1)

                                Dim Cls_cell As New DataGridViewComboBoxCell

                                For i = 0 To StrLine.Length - 1
                                    '-------------------------------------------------------------------
                                    'データグリッドビュー列設定
                                    '-------------------------------------------------------------------
                                    With Me.DGV_Data
                                        '********************************************
                                        '*
                                        '*   データグリッドビューセット
                                        '*
                                        '********************************************
                                        .Columns(i).HeaderText = StrLine(i)
                                        If String.IsNullOrEmpty(StrTitleData) = False Then
                                            StrTitleData &= StrWorkDelimiters
                                        End If
                                        StrTitleData &= .Columns(i).HeaderText
                                        .Rows(1).Cells(i).Value = StrLine(i)
                                        .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                                        ' Each column gets its own clone of the template cell, so
                                        ' choices are independent per column while the item order
                                        ' stays the same; the list shows each item's Name.
                                        Cls_cell = New DataGridViewComboBoxCell
                                        ' クローンをセット
                                        Cls_cell = CType(Cls_ItemCell.Clone, DataGridViewComboBoxCell)
                                        Cls_cell.DisplayMember = "Name"
                                        .Rows(0).Cells(i) = Cls_cell
                                    End With
                                Next i
                                '--------------------------------------------------------------------

                                With Me.DGV_Data
                                    ' 1行目　固定
                                    .Rows(0).Frozen = True
                                    .ReadOnly = False
                                    .RowHeadersVisible = False

                                    '     列数
                                    IntColCount = .ColumnCount
                                End With

                                '------------------------------
                                ' コントロールデータを戻す
                                '------------------------------
                                Dim IntReadCount As Integer = Cls_Denpyo_ReadData_Info.Cls_Csv_Info.Int_TitleRowCount + 5

                                ' Shows up to Int_TitleRowCount + 5 further lines, so once the
                                ' title rows are hidden, six data lines stay visible. Example:
                                ' with one title row, 6 more lines fill grid rows 2 to 7, and row
                                ' 1 is hidden.
                                While True
                                    Dim StrRead() As String = Nothing
                                    If .DataRead_OnwLine(StrRead) = False Then
                                        Exit While
                                    End If

                                    ' Values beyond the first line's column count are dropped; a
                                    ' shorter line leaves its remaining cells empty.
                                    Dim IntDataColCount As Integer = StrRead.Length
                                    If IntDataColCount > StrLine.Length Then
                                        IntDataColCount = StrLine.Length
                                    End If

                                    '------------------------------
                                    ' 前台帳データセット用グリッド行作成
                                    '------------------------------
                                    With Me.DGV_Data
                                        .RowCount += 1

                                        For j = 0 To IntDataColCount - 1
                                            '********************************************
                                            '*
                                            '*   データグリッドビューセット
                                            '*
                                            '********************************************
                                            With .Rows(.RowCount - 1).Cells(j)
                                                .Value = StrRead(j)
                                            End With
                                        Next j

                                        ' Preview rows are read-only, so only the combo row can be
                                        ' edited.
                                        .Rows(.RowCount - 1).ReadOnly = True
                                    End With

                                    IntReadCount -= 1
                                    If IntReadCount <= 0 Then
                                        Exit While
                                    End If
                                End While

                                ' Applies the title row count to the new rows.
                                NUD_TitleRowCount_ValueChanged()
                            End If
                        End If
                    End If
                End With
            End Using

            ' The settings buttons are enabled once the grid has rows;
            ' Cmb_TableName_SelectedIndexChanged disables them again.
            If Me.DGV_Data.Rows.Count >= 1 Then
                Me.Btn_Setting_Read.Enabled = True
                Me.Btn_Setting_Write.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "台帳名選択イベント"

    ''' <summary>
    ''' Changing the table invalidates everything built for the old one: the grid, the file path and
    ''' the settings buttons are cleared, so the file must be chosen again. P_Table is enabled only
    ''' while an entry is selected.
    ''' </summary>
    Private Sub Cmb_TableName_SelectedIndexChanged( _
             ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_TableName.SelectedIndexChanged
        Try
            Cls_SelectTableInfo = Nothing
            Cls_SelectTableInfo = CType(Me.Cmb_TableName.SelectedItem, NSDDataFile.NSD_DataFileInfoName)

            Me.P_Table.Enabled = Not (Cls_SelectTableInfo Is Nothing)
            Cls_FileInfo = Nothing
            Dim FileNo As NSDDataFile.NSD_FILE_NO = DirectCast(Me.Cmb_TableName.SelectedItem, NSDDataFile.NSD_DataFileInfoName).FileNo
            Cls_FileInfo = ClsPub_DataFile(FileNo)

            With Me.DGV_Data
                .RowCount = 0
                .ColumnCount = 0
            End With

            Txt_File.Text = Nothing
            Me.Btn_Setting_Read.Enabled = False
            Me.Btn_Setting_Write.Enabled = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The help-list key opens the table list.
    ''' </summary>
    Private Sub Cmb_TableName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Cmb_TableName.KeyDown
        Try
            Select Case e.KeyCode
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    CType(sender, System.Windows.Forms.ComboBox).DroppedDown = True
            End Select
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "タイトル行数ValueChange"
    ''' <summary>
    ''' When the title count is above 0, grid rows 1 to Int_TitleRowCount are hidden and column
    ''' headers are shown instead. With 0, the headers are hidden and every row is shown. Row 0, the
    ''' combo row, is never hidden. Example: a count of 1 hides row 1, whose text already serves as
    ''' the headers.
    ''' </summary>
    Private Sub NUD_TitleRowCount_ValueChanged()
        Try
            Dim BlnHeader As Boolean = False
            If Cls_Denpyo_ReadData_Info.Cls_Csv_Info.Int_TitleRowCount = 0 Then
                BlnHeader = False
            Else
                BlnHeader = True
            End If
            With Me.DGV_Data
                .ColumnHeadersVisible = BlnHeader
                For i As Integer = 1 To .RowCount - 1
                    If i <= Cls_Denpyo_ReadData_Info.Cls_Csv_Info.Int_TitleRowCount Then
                        .Rows(i).Visible = Not BlnHeader
                    Else
                        .Rows(i).Visible = True
                    End If
                Next
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "基本情報取得"
    ''' <summary>
    ''' Maps the delimiter style to its character. STYLE_OTHER uses the custom string, and an
    ''' unlisted style gives Nothing.
    ''' </summary>
    Private Function GetDelimiters() As String
        Dim StrRtn As String = Nothing
        Try
            Select Case Cls_Denpyo_ReadData_Info.Cls_Csv_Info.Int_Delimiters
                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_DELIMITERS_STYLE.STYLE_COMMA
                    StrRtn = ","
                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_DELIMITERS_STYLE.STYLE_TAB
                    StrRtn = vbTab
                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_DELIMITERS_STYLE.STYLE_COLON
                    StrRtn = ":"
                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_DELIMITERS_STYLE.STYLE_SEMICOLON
                    StrRtn = ";"
                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_DELIMITERS_STYLE.STYLE_SP
                    StrRtn = " "
                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_DELIMITERS_STYLE.STYLE_VERTICALLINE
                    StrRtn = "|"
                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_DELIMITERS_STYLE.STYLE_OTHER
                    StrRtn = Cls_Denpyo_ReadData_Info.Cls_Csv_Info.Str_Delimiters
            End Select
        Catch ex As Exception
        End Try
        Return StrRtn
    End Function

#End Region

#Region "グリッドビュー処理"

    ''' <summary>
    ''' Entering a combo cell starts editing and drops the list, so one click is enough to choose a
    ''' field. Header positions and non-combo cells are ignored.
    ''' </summary>
    Private Sub DGV_Data_CellEnter( _
                       ByVal sender As Object, _
                       ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_Data.CellEnter
        Try
            Dim DgvWork As System.Windows.Forms.DataGridView = CType(sender, System.Windows.Forms.DataGridView)
            If e.RowIndex <> -1 AndAlso e.ColumnIndex <> -1 AndAlso _
                    TypeOf DgvWork.Rows(e.RowIndex).Cells(e.ColumnIndex) Is System.Windows.Forms.DataGridViewComboBoxCell Then
                DgvWork.BeginEdit(False)
                If DgvWork.EditingControl Is Nothing = False Then
                    CType(DgvWork.EditingControl, DataGridViewComboBoxEditingControl).DroppedDown = True

                End If
            End If
            DgvWork = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Hooks the editing control only for row 0 and stores the column index in its Tag, which the
    ''' selection handler reads. Owner drawing lets items be colored by table. The handlers are
    ''' removed in CellEndEdit so that a reused editing control does not get them twice.
    ''' </summary>
    Private Sub DGV_Data_EditingControlShowing( _
            ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DGV_Data.EditingControlShowing
        ' 表示するコントロールがコンボボックスのときだけ
        Try
            If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
                Dim Dgv As DataGridView = DirectCast(sender, DataGridView)
                If Dgv.CurrentCell.RowIndex <> 0 Then
                    Exit Sub
                End If
                ' セルのコンボボックスのインスタンスを取得
                Cls_DataGridViewComboBox = CType(e.Control, DataGridViewComboBoxEditingControl)
                Cls_DataGridViewComboBox.Tag = Dgv.CurrentCell.ColumnIndex
                AddHandler Cls_DataGridViewComboBox.SelectedIndexChanged, AddressOf DataGridViewComboBox_SelectedIndexChanged
                ' コンボボックスのイベントハンドラを設定
                Cls_DataGridViewComboBox.DrawMode = DrawMode.OwnerDrawFixed
                AddHandler Cls_DataGridViewComboBox.DrawItem, AddressOf DataGridViewComboBox_DrawItem
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub DGV_Data_CellEndEdit( _
            ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_Data.CellEndEdit
        ' Ends the hook set in EditingControlShowing; the Nothing check skips cells that were
        ' edited without one.
        Try
            ' コントロールがコンボボックスのときだけ以下を実行する
            If Cls_DataGridViewComboBox Is Nothing = False Then
                ' コンボボックスのイベントハンドラは不要なので解除しておく
                RemoveHandler Cls_DataGridViewComboBox.SelectedIndexChanged, _
                                    AddressOf DataGridViewComboBox_SelectedIndexChanged
                RemoveHandler Cls_DataGridViewComboBox.DrawItem, AddressOf DataGridViewComboBox_DrawItem
                Cls_DataGridViewComboBox.Tag = Nothing
                Cls_DataGridViewComboBox = Nothing
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the mapping arrays in step with the row-0 combos: item k chosen in column c sets
    ''' IntCls_SelectedIndex(k) to c. Example: column 4 holds item 5 and the user picks item 5 in
    ''' column 2. Column 4's combo is blanked, any item mapped to column 2 is released, and item 5
    ''' becomes 2. Choosing item 0 only releases column 2.
    ''' </summary>
    Private Sub DataGridViewComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try    ' コンボボックスに変更があった時は、行カウントとしてストアする
            Dim ComboBox As DataGridViewComboBoxEditingControl
            ComboBox = DirectCast(sender, DataGridViewComboBoxEditingControl)

            If ComboBox.SelectedIndex <> -1 Then
                If IntCls_SelectedIndex(ComboBox.SelectedIndex) <> -1 Then
                    ' 一旦、前の置き換え内容をクリアして、再度セットする
                    Me.DGV_Data.Rows(0).Cells(IntCls_SelectedIndex(ComboBox.SelectedIndex)).Value = Nothing
                End If
                ' この列に割り当て済みの項目を解除する
                For IntItemNo As Integer = 1 To IntCls_SelectedIndex.Length - 1
                    If IntCls_SelectedIndex(IntItemNo) = CType(ComboBox.Tag, Integer) Then
                        IntCls_SelectedIndex(IntItemNo) = -1
                    End If
                Next
                If ComboBox.SelectedIndex <> 0 Then
                    IntCls_SelectedIndex(ComboBox.SelectedIndex) = CType(ComboBox.Tag, Integer)
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Draws each item's Name. The selected item uses the system highlight colors; other items get
    ''' a background by table: ClsPub_BackColor_Header for the first target table,
    ''' ClsPub_BackColor_Meisai for the second, and white for the blank item.
    ''' </summary>
    Private Sub DataGridViewComboBox_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        Try
            Dim ComboBox As DataGridViewComboBoxEditingControl
            ComboBox = CType(sender, DataGridViewComboBoxEditingControl)

            ' デフォルトの描画を実行する
            e.DrawBackground()

            '　描画する要素が台帳情報（DataClass.DataClass.FileName）オブジェクト
            Dim Cls_InfoName As NSD_DenpyoDataInfo.ItemInfo _
             = CType(ComboBox.Items(e.Index), NSD_DenpyoDataInfo.ItemInfo)

            If (e.State And System.Windows.Forms.DrawItemState.Selected) <> 0 Then
                ' 選択されているか調べ
                e.Graphics.FillRectangle( _
                    System.Drawing.SystemBrushes.Highlight, _
                    New System.Drawing.RectangleF( _
                                    e.Bounds.X, e.Bounds.Y, _
                                    e.Bounds.Width, e.Bounds.Height))
                e.Graphics.DrawString(Cls_InfoName.Name, e.Font, _
                    System.Drawing.SystemBrushes.HighlightText, _
                    New System.Drawing.RectangleF( _
                                    e.Bounds.X, e.Bounds.Y, _
                                    e.Bounds.Width, e.Bounds.Height))

            Else
                Dim ForeBackColor As Color
                ' Tbl_Unknown is tested first, so when slot 1 is unused the blank item stays white
                ' even though slot 1 also holds Tbl_Unknown.
                Select Case IntCls_SelectedTableNo(e.Index)
                    Case NSDSystemTable.TableNo.Tbl_Unknown
                        ForeBackColor = Color.White
                    Case IntCls_SetTableNo(0)
                        ForeBackColor = ClsPub_BackColor_Header
                    Case IntCls_SetTableNo(1)
                        ForeBackColor = ClsPub_BackColor_Meisai
                    Case Else
                        ForeBackColor = Color.White
                End Select
                Using bBrush As New SolidBrush(ForeBackColor)
                    e.Graphics.FillRectangle( _
                        bBrush, _
                        New System.Drawing.RectangleF( _
                                        e.Bounds.X, e.Bounds.Y, _
                                        e.Bounds.Width, e.Bounds.Height))
                End Using
                Using bBrush As New SolidBrush(e.ForeColor)
                    e.Graphics.DrawString(Cls_InfoName.Name, e.Font, _
                        bBrush, _
                        New System.Drawing.RectangleF( _
                                        e.Bounds.X, e.Bounds.Y, _
                                        e.Bounds.Width, e.Bounds.Height))
                End Using
            End If

            e.DrawFocusRectangle()
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "データタイプ変換"
    ''' <summary>
    ''' データタイプの変換
    ''' </summary>
    ''' <param name="Val_Field">設定フィールド</param>
    ''' <param name="ObjVal_Data">設定値（STR型）</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ChangeValueType(ByRef Val_Field As System.Reflection.FieldInfo, _
                                                                     ByVal ObjVal_Data As Object, _
                                                                     Optional ByVal BlnVal_DateChangeString As Boolean = False _
                                                                     ) As Object
        ' Converts by the field type that NSDStrcInfo reports. For numeric types an empty string
        ' becomes 0. Signed integer and Single texts go through the Mdl_LowLevelFunction
        ' converters, and the other types through Convert. Any conversion error is swallowed and
        ' Nothing is returned. Example: "" for an Integer field gives 0, and "12" gives 12.
        Dim ObjRtn As Object = Nothing
        Dim ClsStrcInfo As NSDStrcInfo = Nothing

        Try
            ClsStrcInfo = New NSDStrcInfo
            Select Case ClsStrcInfo.GetOneFieldType(Val_Field)
                ' An unknown type is converted as a Byte, the same way as a Byte field.
                Case NSDStrcInfo.NSD_FieldType.Type_Unknown
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            ObjRtn = Convert.ToByte("0")
                        Else
                            ObjRtn = Convert.ToByte(ObjVal_Data)
                        End If
                    Else
                        ObjRtn = Convert.ToByte(ObjVal_Data)
                    End If
                ' Enums are converted as a Byte value.
                Case NSDStrcInfo.NSD_FieldType.Type_Enum
                    ObjRtn = Convert.ToByte(ObjVal_Data)
                Case NSDStrcInfo.NSD_FieldType.Type_Byte
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            ObjRtn = Convert.ToByte("0")
                        Else
                            ObjRtn = Convert.ToByte(ObjVal_Data)
                        End If
                    Else
                        ObjRtn = Convert.ToByte(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_SByte
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            ObjRtn = Convert.ToSByte("0")
                        Else
                            ObjRtn = Convert.ToSByte(ObjVal_Data)
                        End If
                    Else
                        ObjRtn = Convert.ToSByte(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_UShort
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            ObjRtn = Convert.ToUInt16("0")
                        Else
                            ObjRtn = Convert.ToUInt16(ObjVal_Data)
                        End If
                    Else
                        ObjRtn = Convert.ToUInt16(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Short
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            ObjRtn = Convert.ToInt16("0")
                        Else
                            ObjRtn = Mdl_LowLevelFunction.ConvertInt16(ObjVal_Data)
                        End If
                    Else
                        ObjRtn = Convert.ToInt16(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_UInteger
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            ObjRtn = Convert.ToUInt32("0")
                        Else
                            ObjRtn = Convert.ToUInt32(ObjVal_Data)
                        End If
                    Else
                        ObjRtn = Convert.ToUInt32(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Integer
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            ObjRtn = Convert.ToInt32("0")
                        Else
                            ObjRtn = Mdl_LowLevelFunction.ConvertInt32(ObjVal_Data)
                        End If
                    Else
                        ObjRtn = Convert.ToInt32(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_ULong
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            ObjRtn = Convert.ToUInt64("0")
                        Else
                            ObjRtn = Convert.ToUInt64(ObjVal_Data)
                        End If
                    Else
                        ObjRtn = Convert.ToUInt64(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Long
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            ObjRtn = Convert.ToInt64("0")
                        Else
                            ObjRtn = Mdl_LowLevelFunction.ConvertInt64(ObjVal_Data)
                        End If
                    Else
                        ObjRtn = Convert.ToInt64(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Single
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            ObjRtn = Convert.ToSingle("0")
                        Else
                            ObjRtn = Mdl_LowLevelFunction.ConvertSing(CType(ObjVal_Data, String))
                        End If
                    Else
                        ObjRtn = Convert.ToSingle(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Double
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            ObjRtn = Convert.ToDouble("0")
                        Else
                            ObjRtn = Convert.ToDouble(ObjVal_Data)
                        End If
                    Else
                        ObjRtn = Convert.ToDouble(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Char
                    '------------------------------
                    ObjRtn = Convert.ToChar(ObjVal_Data)
                    '------------------------------
                Case NSDStrcInfo.NSD_FieldType.Type_String
                    '------------------------------
                    ObjRtn = Convert.ToString(ObjVal_Data)
                    '------------------------------
                Case NSDStrcInfo.NSD_FieldType.Type_Boolean
                    ' Booleans go through IsBool, with False as its second argument.
                    ObjRtn = IsBool(ObjVal_Data, False)
                Case NSDStrcInfo.NSD_FieldType.Type_Date
                    ' Dates become DateTime values unless BlnVal_DateChangeString asks for
                    ' formatted text, and the calls in this dialog never pass it. An empty date
                    ' string fails Convert.ToDateTime and so returns Nothing.
                    If BlnVal_DateChangeString = True Then
                        With New NSDDate
                            ObjRtn = .DateFormat(Convert.ToDateTime(ObjVal_Data), "yyyy/MM/dd")
                        End With
                    Else
                        ObjRtn = Convert.ToDateTime(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Datetime
                    If BlnVal_DateChangeString = True Then
                        With New NSDDate
                            ObjRtn = .DateFormat(Convert.ToDateTime(ObjVal_Data), "yyyy/MM/dd HH:mm:ss")
                        End With
                    Else
                        ObjRtn = Convert.ToDateTime(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Decimal
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            ObjRtn = Convert.ToDecimal("0")
                        Else
                            ObjRtn = Convert.ToDecimal(ObjVal_Data)
                        End If
                    Else
                        ObjRtn = Convert.ToDecimal(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Int16
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            ObjRtn = Convert.ToInt16("0")
                        Else
                            ObjRtn = Convert.ToInt16(ObjVal_Data)
                        End If
                    Else
                        ObjRtn = Convert.ToInt16(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Int32
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            ObjRtn = Convert.ToInt32("0")
                        Else
                            ObjRtn = Mdl_LowLevelFunction.ConvertInt32(ObjVal_Data)
                        End If
                    Else
                        ObjRtn = Convert.ToInt32(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_Int64
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            ObjRtn = Convert.ToInt64("0")
                        Else
                            ObjRtn = Convert.ToInt64(ObjVal_Data)
                        End If
                    Else
                        ObjRtn = Convert.ToInt64(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_UInt16
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            ObjRtn = Convert.ToUInt16("0")
                        Else
                            ObjRtn = Convert.ToUInt16(ObjVal_Data)
                        End If
                    Else
                        ObjRtn = Convert.ToUInt16(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_UInt32
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            ObjRtn = Convert.ToUInt32("0")
                        Else
                            ObjRtn = Convert.ToUInt32(ObjVal_Data)
                        End If
                    Else
                        ObjRtn = Convert.ToUInt32(ObjVal_Data)
                    End If
                Case NSDStrcInfo.NSD_FieldType.Type_UInt64
                    If TypeOf ObjVal_Data Is String Then
                        If String.IsNullOrEmpty(CType(ObjVal_Data, String)) Then
                            ObjRtn = Convert.ToUInt64("0")
                        Else
                            ObjRtn = Convert.ToUInt64(ObjVal_Data)
                        End If
                    Else
                        ObjRtn = Convert.ToUInt64(ObjVal_Data)
                    End If
                ' Pointer types are returned as given.
                Case NSDStrcInfo.NSD_FieldType.Type_Intptr
                    '------------------------------
                    ObjRtn = ObjVal_Data
                    '------------------------------
                Case NSDStrcInfo.NSD_FieldType.Type_UIntptr
                    '------------------------------
                    ObjRtn = ObjVal_Data
                    '------------------------------
            End Select
        Catch ex As Exception
        Finally
            ClsStrcInfo = Nothing
        End Try
        Return ObjRtn
    End Function
#End Region

#Region "コントロールイネーブル設定"
    ''' <summary>
    ''' Locks the table choice, the table panel and Cancel during an import. OK stays enabled
    ''' because it doubles as the stop button.
    ''' </summary>
    Private Sub SetControlEnabled(ByVal BlnVal_Enabled As Boolean)
        Try
            Me.Lbl_Name.Enabled = BlnVal_Enabled
            Me.Cmb_TableName.Enabled = BlnVal_Enabled
            Me.P_Table.Enabled = BlnVal_Enabled
            Me.Cancel_Button.Enabled = BlnVal_Enabled
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "待機アニメーションセット"

    ''' <summary>
    ''' Shows or hides the wait animation and runs its timer. Refresh and DoEvents paint the change
    ''' at once, since the import that follows keeps the UI thread busy between its own DoEvents
    ''' calls.
    ''' </summary>
    Private Sub SetWaiteAnime(ByVal BlnVal_OnOff As Boolean)
        Try

            Me.WA_01.Enabled = BlnVal_OnOff
            Me.WA_01.TimerEnabled = BlnVal_OnOff
            Me.WA_01.Visible = BlnVal_OnOff
            WA_01.PaintEllipseStyle = WA_01.PaintEllipseStyle
            Me.Refresh()
            Windows.Forms.Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "待機アニメーション停止"
    ''' <summary>
    ''' Only starts or stops the animation timer and leaves visibility as it is.
    ''' </summary>
    Private Sub SetWaiteAnimeStop(ByVal BlnVal_OnOff As Boolean)
        Try
            Me.WA_01.TimerEnabled = BlnVal_OnOff
        Catch ex As Exception

        End Try
    End Sub

#End Region
#End Region

#Region "設定読込"

    ''' <summary>
    ''' Loads a saved column mapping: one comma-separated line read as Shift_JIS, whose nth value is
    ''' the item name for grid column n. All mappings are reset first. Each non-empty name is shown
    ''' in its column's combo and mapped to the first item with exactly that name; a name with no
    ''' matching item still appears in the cell but maps nothing.
    ''' </summary>
    Private Sub Btn_Setting_Read_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Setting_Read.Click
        Try
            If Me.DGV_Data.RowCount >= 1 Then

                Dim FileName As String
                ' The file dialog starts with the table entry's text as the file name.
                FileName = Cmb_TableName.SelectedItem.ToString

                Using dlg As New System.Windows.Forms.OpenFileDialog
                    Dim ExtensionName As String = "ODGF"

                    With dlg
                        .Filter = "外部データ取込設定ファイル (*." & ExtensionName & ")" & "|" & "*." & ExtensionName & "|" & _
                                        "すべてのファイル (*.*)|*.*"
                        .Multiselect = False
                        .ReadOnlyChecked = False
                        .FileName = FileName
                        .Title = "外部データ取込設定ファイルを選択してください。"
                        If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            Using clsFile As New NSDFile
                                If clsFile.IsFile(dlg.FileName) = True Then
                                    ' An empty file is refused. The whole file is read in one
                                    ' call, and a short read is reported as a failure.
                                    Dim intFileSize As Integer = CInt(clsFile.GetFileSize(dlg.FileName))
                                    If intFileSize = 0 Then
                                        NSDMsgBox("設定ファイルを選択してください。", MessageBoxButtons.OK, , MessageBoxIcon.None, , Me)
                                    Else
                                        ' FileShare.ReadWrite lets the file be opened while
                                        ' another handle has it open.
                                        Using FileStrem As New System.IO.FileStream(dlg.FileName, System.IO.FileMode.Open, _
                                                                                System.IO.FileAccess.ReadWrite, _
                                                                                System.IO.FileShare.ReadWrite, _
                                                                                8, _
                                                                                System.IO.FileOptions.RandomAccess)

                                            Dim ByteData(intFileSize - 1) As Byte
                                            Dim intWorkReadSize As Integer = FileStrem.Read(ByteData, 0, ByteData.Length)
                                            If ByteData.Length = intWorkReadSize Then
                                                Dim i As Integer
                                                For i = 0 To IntCls_SelectedIndex.Length - 1
                                                    IntCls_SelectedIndex(i) = -1
                                                Next
                                                Dim StrWorkData As String = System.Text.Encoding.GetEncoding("Shift_JIS").GetString(ByteData)
                                                Dim StrReadData() As String = StrWorkData.Split(CChar(","))
                                                For i = 0 To StrReadData.Length - 1
                                                    If String.IsNullOrEmpty(StrReadData(i)) = False Then
                                                        Me.DGV_Data.Rows(0).Cells(i).Value = StrReadData(i)

                                                        Dim intFindNo As Integer = -1
                                                        ' The search starts at 1 because item 0 is the blank
                                                        ' entry.
                                                        For j As Integer = 1 To Cls_ItemCell.Items.Count - 1
                                                            Dim Cls_InfoName2 As NSD_DenpyoDataInfo.ItemInfo _
                                                                = CType(Cls_ItemCell.Items(j), NSD_DenpyoDataInfo.ItemInfo)
                                                            If Cls_InfoName2.Name = StrReadData(i) Then
                                                                intFindNo = j
                                                                Exit For
                                                            End If
                                                        Next
                                                        If intFindNo <> -1 Then
                                                            IntCls_SelectedIndex(intFindNo) = i
                                                        End If
                                                    End If
                                                Next
                                                NSDMsgBox("設定ファイルを読込ました。", MessageBoxButtons.OK, , MessageBoxIcon.None, , Me)
                                            Else
                                                NSDMsgBox("設定ファイルの読込に失敗しました。", MessageBoxButtons.OK, , MessageBoxIcon.None, , Me)
                                            End If
                                        End Using
                                    End If
                                Else
                                    NSDMsgBox("設定ファイルがありません。", MessageBoxButtons.OK, , MessageBoxIcon.None, , Me)
                                End If
                            End Using
                        End If
                    End With
                End Using
            Else
                NSDMsgBox("データが読み込まれていません。", MessageBoxButtons.OK, , MessageBoxIcon.None, , Me)
            End If
        Catch ex As Exception
        Finally
        End Try
    End Sub

#End Region

#Region "設定書き込み"

    ''' <summary>
    ''' Saves the mapping as one Shift_JIS line: row 0's cell values in column order joined by
    ''' commas. Empty cells give empty fields, so positions still match when the line is read back.
    ''' </summary>
    Private Sub Btn_Setting_Write_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Setting_Write.Click
        Try
            With Me.DGV_Data
                If .RowCount >= 1 Then

                    Dim StrWriteData As String = Nothing
                    Dim i As Integer
                    For i = 0 To .ColumnCount - 1
                        If i <> 0 Then
                            StrWriteData &= ","
                        End If
                        StrWriteData &= .Rows(0).Cells(i).Value
                    Next

                    Dim FileName As String
                    FileName = Cmb_TableName.SelectedItem.ToString

                    Using dlg As New System.Windows.Forms.SaveFileDialog
                        Dim ExtensionName As String = "ODGF"

                        With dlg
                            .Filter = "外部データ取込設定ファイル (*." & ExtensionName & ")" & "|" & "*." & ExtensionName & "|" & _
                                            "すべてのファイル (*.*)|*.*"
                            .FileName = FileName
                            .Title = "外部データ取込設定ファイルを選択してください。"
                            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                                Using clsFile As New NSDFile
                                    If clsFile.IsFile(dlg.FileName) = True Then
                                        clsFile.DeleteFile(dlg.FileName)
                                    End If
                                End Using
                                ' CreateNew fails if the file exists, which is why any existing
                                ' file is deleted just before.
                                Using FileStrem As New System.IO.FileStream(dlg.FileName, _
                                                                            System.IO.FileMode.CreateNew, _
                                                                            System.IO.FileAccess.ReadWrite, _
                                                                            System.IO.FileShare.ReadWrite, _
                                                                            8, _
                                                                            System.IO.FileOptions.RandomAccess)
                                    Dim ByteData() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(StrWriteData)
                                    FileStrem.Write(ByteData, 0, ByteData.Length)
                                End Using
                                NSDMsgBox("設定ファイルを書き込みました。", MessageBoxButtons.OK, , MessageBoxIcon.None, , Me)

                            End If
                        End With
                    End Using
                Else
                    NSDMsgBox("データが読み込まれていません。", MessageBoxButtons.OK, , MessageBoxIcon.None, , Me)
                End If
            End With
        Catch ex As Exception
        Finally
        End Try
    End Sub


#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' Holds encoding, delimiter and title row count, with defaults of the system default encoding,
    ''' a comma and no title rows.
    ''' </summary>
    Private Class NSD_PG_CSV_INFO
        ''' <summary>
        ''' 文字らコード
        ''' </summary>
        ''' <remarks></remarks>
        Friend Cls_Encode As System.Text.Encoding = System.Text.Encoding.Default

        ''' <summary>
        ''' 区切り文字
        ''' </summary>
        ''' <remarks></remarks>
        Friend Str_Delimiters As String = ","

        ''' <summary>
        ''' タイトル行数
        ''' </summary>
        ''' <remarks></remarks>
        Friend Int_TitleRowCount As Integer = 0
    End Class

#End Region

End Class
