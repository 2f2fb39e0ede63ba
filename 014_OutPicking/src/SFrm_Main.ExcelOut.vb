' Exports search results to a new Excel workbook and handles the menu events on the same form.
' OutSearchDataToExcel drives the export: GetOutName builds the sheet name, SetOutTitle fills the
' title row, OutPasteDataToExcel writes the data block below it, and OutOrning optionally adds
' borders and shading before Excel is shown. IsStop is checked between steps, and nested Finally
' blocks close the workbook and end Excel in a way that depends on whether the export stopped or
' succeeded. The rest of the file reads records into list items, looks up customer and goods
' records by record number, and keeps the display-size and input-text-size menu checks in step
' with the saved program settings.
Option Explicit On

Imports SyneLin
Imports NSDDataFile

Partial Public Class SFrm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when every step up to showing Excel finished. StrVal_Title holds one
    ''' heading per column, and StrVal_OutData is indexed (row, column) from zero. Any failing step
    ''' shows a message and uses Exit Try, so the Finally blocks still run and the result stays
    ''' False.
    ''' </summary>
    Private Function OutSearchDataToExcel(ByVal StrVal_Title() As String, ByVal StrVal_OutData(,) As String) As Boolean
        Dim ClsLoacl_Workbook As Object
        Dim ObjLocal_Sheets As Object
        Dim StrLocal_Name As String
        Dim IntLocal_EndLine As Integer
        Dim IntLocal_StartLine As Integer
        Dim IntLocal_Loop As Integer
        Dim BlnLocal_Visible As Boolean
        Dim BlnLocal_Ret As Boolean

        BlnLocal_Ret = False
        BlnLocal_Visible = False

        Try
            Using ClsLocal_NSDExcel As NSDExcel = New NSDExcel
                ClsLoacl_Workbook = Nothing
                ObjLocal_Sheets = Nothing
                StrLocal_Name = Nothing

                Try
                    ' If the timestamp formatting fails, the sheet name is just the fixed prefix.
                    GetOutName(StrLocal_Name)

                    SetStatusLabel("Excel起動中...")
                    If ClsLocal_NSDExcel.LoadExcel() = False Then
                        NSDMsgBox("Excelの起動に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Me)
                        ' Leaving here skips the inner block, so BlnLocal_Visible stays False and
                        ' the outer Finally treats the run as failed.
                        Exit Try
                    End If

                    If IsStop() = True Then
                        Exit Try
                    End If

                    SetStatusLabel("ワークブックの作成中...")
                    If ClsLocal_NSDExcel.CreateWorkBook(ClsLoacl_Workbook, ObjLocal_Sheets, NSDExcel.XlWBATemplate.xlWBATWorksheet) = False Then
                        NSDMsgBox("ワークブックの作成に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Me)
                        Exit Try
                    End If

                    If IsStop() = True Then
                        Exit Try
                    End If

                    Try
                        ' The sheet is renamed before anything is written, so a rename error ends
                        ' the export and no data is written.
                        ObjLocal_Sheets.Name = StrLocal_Name


                        SetStatusLabel("タイトルの設定中...")
                        If SetOutTitle(ClsLocal_NSDExcel, ObjLocal_Sheets, StrVal_Title) = False Then
                            NSDMsgBox("出力項目のタイトルが設定できません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Me)
                            Exit Try
                        End If

                        SetStatusLabel("データの設定中...")
                        '１行目～文章の終わりまで出力
                        IntLocal_EndLine = 0
                        IntLocal_StartLine = 1
                        IntLocal_Loop = IntLocal_StartLine
                        ' The data row count is the first-dimension upper bound plus one. For
                        ' example, UBound 2 means 3 rows, which land in sheet rows 2 to 4 under
                        ' the title in row 1.
                        IntLocal_EndLine = UBound(StrVal_OutData, 1) + 1
                        If OutPasteDataToExcel(ClsLocal_NSDExcel, ObjLocal_Sheets, IntLocal_StartLine, IntLocal_EndLine, StrVal_OutData) = False Then
                            NSDMsgBox("データの設定に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Me)
                            Exit Try
                        End If


                        '固定枠の設定
                        SetStatusLabel("固定枠の設定中...")
                        ClsLocal_NSDExcel.SetSplit(ObjLocal_Sheets, 2, 1)


                        If RB_Ornament02.Checked = True Then
                            SetStatusLabel("装飾処理中...")
                            ' The maximum row is data rows plus the title row. With UBound 2 that
                            ' is 4, and the maximum column is the second-dimension upper bound
                            ' plus one.
                            If OutOrning(ClsLocal_NSDExcel, ObjLocal_Sheets, UBound(StrVal_OutData, 1) + 2, UBound(StrVal_OutData, 2) + 1) = False Then
                                NSDMsgBox("装飾処理に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Me)
                                Exit Try
                            End If
                        End If

                        '列の幅を「列の幅の自動調整」機能で調整
                        ClsLocal_NSDExcel.AutoFit(ObjLocal_Sheets, NSDExcel.AUTOFIT_STYLE.COL)

                        '====================================================
                        'エクセルを表示
                        '====================================================
                        ClsLocal_NSDExcel.Visible(True)

                        ' Set only after Excel is made visible, so every earlier Exit Try or
                        ' exception leaves it False.
                        BlnLocal_Ret = True
                    Catch ex As Exception
                    Finally
                        ' This Finally runs on success, failure and exceptions alike. When the
                        ' user has not stopped, the success flag is passed to Close, so the
                        ' workbook close depends on whether the export completed.
                        If IsStop() = True Then
                            'ストップ時は完全クローズ（ワークシートを破棄）
                            ClsLocal_NSDExcel.Close(ClsLoacl_Workbook, ObjLocal_Sheets, True, True)
                        Else
                            ClsLocal_NSDExcel.Close(ClsLoacl_Workbook, ObjLocal_Sheets, BlnLocal_Ret, False)
                        End If
                    End Try
                    ' Copied outside the inner Try, so an Exit Try from the inner block still
                    ' reaches this line with the final success value.
                    BlnLocal_Visible = BlnLocal_Ret
                Catch ex As Exception
                Finally
                    If IsStop() = True Then
                        'ストップ時はエクセルを強制終了
                        ClsLocal_NSDExcel.ExcelEnd(True, True, True)
                    Else
                        ' The first argument is True exactly when the export did not reach the
                        ' visible state, so a successful run and a failed run end Excel
                        ' differently.
                        ClsLocal_NSDExcel.ExcelEnd(Not (BlnLocal_Visible), True, False)
                    End If
                End Try
            End Using
        Catch ex As Exception
        Finally
            ' Status text and progress bar are reset on every exit path, including exceptions
            ' thrown before Excel started.
            ToolStripStatusLabel1.Text = ""
            PBar_Out.Value = PBar_Out.Minimum              'プログレスバー
        End Try

        Return BlnLocal_Visible

    End Function

    ''' <summary>
    ''' The name is a fixed prefix followed by a 14-digit local timestamp, so each export gets a
    ''' distinct sheet name down to the second.
    ''' </summary>
    Private Sub GetOutName(ByRef StrRef_Name As String)

        Try
            StrRef_Name = "ピッキング表"

            Dim ClsLocal_Date As NSDDate = New NSDDate
            Try
                StrRef_Name = StrRef_Name & ClsLocal_Date.DateFormat(Now(), "yyyyMMddHHmmss")
            Catch ex As Exception

            Finally
                ' Any exception here is swallowed, and the prefix set just above survives as the
                ' name.
                ClsLocal_Date = Nothing
            End Try
        Catch ex As Exception
        End Try

    End Sub

    'タイトル出力
    Private Function SetOutTitle(ByRef ClsRef_Excel As NSDExcel, ByRef ObjRef_Sheet As Object, ByVal StrVal_Title() As String) As Boolean
        ' Writes each heading into row 1, one column per array element starting at column 1. An
        ' empty array writes nothing and still returns True. A Nothing array or a COM error is
        ' caught and gives False.
        Dim BlnLocal_Ret As Boolean
        Dim IntLocal_Loop As Integer

        BlnLocal_Ret = False

        Try
            ' Each cell is written separately, one COM call per title, which is acceptable for the
            ' small heading count.
            For IntLocal_Loop = 0 To StrVal_Title.Length - 1
                ObjRef_Sheet.Range( _
                                        ClsRef_Excel.A1CoordString(IntLocal_Loop + 1, 1, 0, 0) _
                                ).Value = _
                                        StrVal_Title(IntLocal_Loop)
            Next
            BlnLocal_Ret = True

        Catch ex As Exception

        End Try

        Return BlnLocal_Ret

    End Function

    '指定されたデータをキレイに貼り付け
    Private Function OutPasteDataToExcel(ByRef ClsRefExcel As NSDExcel, ByRef ObjRef_Sheet As Object, _
                                            ByRef IntRef_StartLine As Integer, ByVal IntVal_DataCount As Integer, _
                                            ByVal ObjVal_Data(,) As Object) As Boolean

        ' Assigning the whole two-dimensional array to a range's Value writes all cells in one
        ' Excel call. The range spans column 1 to the array's column count and the rows just below
        ' IntRef_StartLine. The row count must match the data's first dimension, or Excel pads or
        ' truncates the block.
        Dim BlnLocal_Ret As Boolean

        BlnLocal_Ret = False
        Try
            ObjRef_Sheet.Range( _
                        ClsRefExcel.A1CoordString(1, IntRef_StartLine + 1, UBound(ObjVal_Data, 2) + 1, IntRef_StartLine + IntVal_DataCount) _
                    ).Value = ObjVal_Data
            ' Advances the caller's start row past the pasted block through ByRef, so a following
            ' paste would begin directly beneath it.
            IntRef_StartLine = IntRef_StartLine + IntVal_DataCount

            BlnLocal_Ret = True

        Catch ex As Exception

        End Try

        Return BlnLocal_Ret

    End Function

    Private Function OutOrning(ByRef ClsRefExcel As NSDExcel, _
                                ByRef ObjRef_Sheet As Object, ByVal IntVal_MaxRow As Integer, _
                                ByVal IntVal_MaxCol As Integer) As Boolean

        ' Decorates the filled area after data is pasted. UsedRange therefore covers the title and
        ' data rows, and IntVal_MaxRow and IntVal_MaxCol must point at the last data row and
        ' column for the shading to hit the right cells.
        Dim BlnLocal_Ret As Boolean
        Dim ObjLocal_UsedRange As Object

        BlnLocal_Ret = False

        ObjLocal_UsedRange = Nothing
        Try
            ObjLocal_UsedRange = ObjRef_Sheet.UsedRange

            'すべて罫線
            '最外部罫線を設定
            With ObjLocal_UsedRange
                ' Draws a thin outer frame around the used area, and the inside lines below use
                ' the lighter hairline weight.
                .BorderAround(NSDExcel.XlLineStyle.xlContinuous, NSDExcel.XlBorderWeight.xlThin)
            End With

            '内部罫線を設定
            With ObjLocal_UsedRange.Borders(NSDExcel.XlBordersIndex.xlInsideVertical)
                .LineStyle = NSDExcel.XlLineStyle.xlContinuous
                .Weight = NSDExcel.XlBorderWeight.xlHairline
            End With
            ' Thin line between the title row and the first data row. It is applied as the inside
            ' horizontal border of a range covering only rows 1 and 2, which overrides the
            ' hairline set above for that one boundary.
            With ObjLocal_UsedRange.Borders(NSDExcel.XlBordersIndex.xlInsideHorizontal)
                .LineStyle = NSDExcel.XlLineStyle.xlContinuous
                .Weight = NSDExcel.XlBorderWeight.xlHairline
            End With

            'タイトル行下の罫線
            With ObjRef_Sheet.Range( _
                                        ClsRefExcel.A1CoordString(1, 1, ObjLocal_UsedRange.Columns.Count, 2) _
                                    ).Borders(NSDExcel.XlBordersIndex.xlInsideHorizontal)
                .LineStyle = NSDExcel.XlLineStyle.xlContinuous
                .Weight = NSDExcel.XlBorderWeight.xlThin
            End With

            '飾り
            'タイトル行
            ObjRef_Sheet.Range( _
                                    ClsRefExcel.A1CoordString(1, 1, ObjLocal_UsedRange.Columns.Count, 1) _
                                ).Interior.Color = 14277081  'RGB(217, 217, 217)
            '最終列の背景に網
            ObjRef_Sheet.Range( _
                                    ClsRefExcel.A1CoordString(IntVal_MaxCol, 2, IntVal_MaxCol, IntVal_MaxRow) _
                                ).Interior.Pattern = NSDExcel.XlPattern.xlPatternGray16
            '最終行の背景に網
            ObjRef_Sheet.Range( _
                                    ClsRefExcel.A1CoordString(1, IntVal_MaxRow, IntVal_MaxCol, IntVal_MaxRow) _
                                ).Interior.Pattern = NSDExcel.XlPattern.xlPatternGray16

            '印刷設定
            '1行目を表頭行に設定
            ObjRef_Sheet.PageSetup.PrintTitleRows = ObjRef_Sheet.Rows(1).Address

            ' Repeats row 1 at the top of every printed page.
            BlnLocal_Ret = True
        Catch ex As Exception

        Finally
            ' The UsedRange COM wrapper is released explicitly so it does not hold Excel alive
            ' after the workbook closes. It is released even when a step above threw.
            If ObjLocal_UsedRange IsNot Nothing Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(ObjLocal_UsedRange)
            End If
            ObjLocal_UsedRange = Nothing
        End Try

        Return BlnLocal_Ret

    End Function

    ''' <summary>
    ''' A Maximum of -1 means only move the bar to IntVal_Value. Any other value resets the bar to
    ''' an empty 0..Maximum range and ignores IntVal_Value.
    ''' </summary>
    Private Sub SetProgressBar(ByVal IntVal_Value As Integer, Optional ByVal IntVal_Maximum As Integer = -1)

        Try
            If IntVal_Maximum = -1 Then
                PBar_Out.Value = IntVal_Value
            Else
                With PBar_Out
                    ' Value is zeroed before the range changes, so the bar starts empty on the new
                    ' scale.
                    .Value = 0
                    .Minimum = 0
                    .Maximum = IntVal_Maximum
                End With
            End If

            ' Lets the form repaint the bar and handle a stop click while the caller's long loop
            ' keeps the UI thread busy.
            Application.DoEvents()

        Catch ex As Exception

        End Try

    End Sub

    '検索の結果からコントロールを作成
    Private Sub SearchGetOneDataEventHandler(ByRef sender As Object, ByRef ObjRef_SearchKeyInfo As NSD_DATA_SearchKeyInfo)
        ' Called once per matching record. It first offers the user a chance to cancel, then reads
        ' the record and builds a ListViewItem whose columns follow the configured display field
        ' names.
        Dim ObjLocal_Data As Object
        Dim ClsLocal_ListView As ListViewItem
        Dim ObjLocal_WorkData As Object
        Dim IntLocal_NameNo As Integer
        Dim StrLocal_FieldNo() As String
        Dim IntLocal_Loop As Integer
        Dim ClsLocal_FieldInfo As System.Reflection.FieldInfo
        Dim BlnLocal_DataRead As Boolean
        Dim IntLocal_ReadSize As Integer
        Dim IntLocal_FndNo As Integer
        Dim lngLocal_RecodeDef() As Long

        Try
            ' The prompt appears only while a stop check is pending and no stop has been
            ' confirmed. Yes stops the underlying search, and No clears the pending check so later
            ' records proceed without asking.
            If BlnCls_SearchStop = False AndAlso BlnCls_SearchStopCheck = True Then
                If NSDMsgBox("検索を中止します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then
                    ClsPub_DataFile.SearchStop = True
                    BlnCls_SearchStop = True
                Else
                    BlnCls_SearchStopCheck = False
                End If

            End If

            ' After a confirmed stop, the check flag stays True, so no further items are built.
            If BlnCls_SearchStopCheck = False Then
                ObjLocal_Data = Nothing
                ClsLocal_ListView = Nothing
                IntLocal_FndNo = 0
                IntLocal_ReadSize = 0
                BlnLocal_DataRead = False
                ' Only the single any-style slip layout and the master layout read data. Every
                ' other style leaves BlnLocal_DataRead False and produces no item.
                Select Case ClsPrv_FileInfo.DataTableStyle
                    Case NSD_DATA_TABLE_STYLE.STYLE_DENPYOU
                        Select Case ClsPrv_FileInfo.DataTableDenpyouStyle
                            Case NSD_DENPYOU_DATA_STYLE.STYLE_ONE_ANY_STYLE_DATA
                                BlnLocal_DataRead = ClsPub_DataFile.Read_AnyStyleDataFile(ObjLocal_Data, IntLocal_FndNo, ClsPrv_FileInfo.FileNo, ObjRef_SearchKeyInfo.Int64_RecodeNo, StrPub_Field_Name_DenpyouKind, IntLocal_ReadSize, lngLocal_RecodeDef)

                        End Select

                    Case NSD_DATA_TABLE_STYLE.STYLE_MASTER
                        BlnLocal_DataRead = ClsPub_DataFile.Read_DataFile(ObjLocal_Data, IntLocal_FndNo, ClsPrv_FileInfo.FileNo, ObjRef_SearchKeyInfo.Int64_RecodeNo, lngLocal_RecodeDef)
                    Case NSD_DATA_TABLE_STYLE.STYLE_MASTER_SOURCE
                        BlnLocal_DataRead = False

                        '今はまだ無対応

                End Select
                If BlnLocal_DataRead = True Then
                    For IntLocal_NameNo = 0 To ClsPrv_FileInfo.SearchHelpDispInfo(IntCls_SearchInfoNo).FieldNames.Length - 1
                        ' A display name may join several fields with '+'. For example,
                        ' "Code+Name" with Code "001" and Name "ABC" gives the column text
                        ' "001ABC".
                        StrLocal_FieldNo = ClsPrv_FileInfo.SearchHelpDispInfo(IntCls_SearchInfoNo).FieldNames(IntLocal_NameNo).Split("+"c)
                        ObjLocal_WorkData = Nothing
                        For IntLocal_Loop = 0 To StrLocal_FieldNo.Length - 1
                            ' Fields are looked up by name through reflection on the record's
                            ' runtime type. A name with no matching public field is skipped and
                            ' adds nothing to the text.
                            ClsLocal_FieldInfo = ObjLocal_Data.GetType().GetField(StrLocal_FieldNo(IntLocal_Loop))
                            If ClsLocal_FieldInfo IsNot Nothing Then
                                ObjLocal_WorkData = ObjLocal_WorkData & ClsLocal_FieldInfo.GetValue(ObjLocal_Data)
                            End If
                        Next
                        ' The first display name becomes the item's main text, and each later name
                        ' becomes a subitem. A later column with no matching fields gets an empty
                        ' subitem, so the column positions stay aligned.
                        If ClsLocal_ListView Is Nothing Then
                            ClsLocal_ListView = New ListViewItem(ObjLocal_WorkData.ToString())
                        Else
                            If ObjLocal_WorkData Is Nothing Then
                                ClsLocal_ListView.SubItems.Add("")
                            Else
                                ClsLocal_ListView.SubItems.Add(ObjLocal_WorkData.ToString())
                            End If
                        End If
                    Next
                End If
                If ClsLocal_ListView IsNot Nothing Then
                    ' The item carries the search key info, including the record number it was
                    ' read from.
                    ClsLocal_ListView.Tag = ObjRef_SearchKeyInfo
                    Application.DoEvents()
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads one customer record by record number. The Boolean result of Read_DataFile is not
    ''' checked, so the return value is whatever the read left in the object, and Nothing when the
    ''' read threw before assigning it.
    ''' </summary>
    Private Function GetCustomerData(ByVal Int64Val_RecodeNo As Long) As NSDSystemTable.NSDTbl_CustomerCommonInfo
        Dim ObjLocal_Data As Object
        Dim IntLocal_FndNo As Integer
        Dim lngLocal_RecodeDef() As Long

        ObjLocal_Data = Nothing
        Try

            IntLocal_FndNo = 0
            ClsPub_DataFile.Read_DataFile(ObjLocal_Data, IntLocal_FndNo, Cls_CustomerFileInfo.FileNo, Int64Val_RecodeNo, lngLocal_RecodeDef)
        Catch ex As Exception

        Finally
        End Try

        Return ObjLocal_Data

    End Function

    ''' <summary>
    ''' Same pattern as GetCustomerData, reading from the goods file instead.
    ''' </summary>
    Private Function GetGoodsData(ByVal Int64Val_RecodeNo As Long) As NSDSystemTable.NSDTbl_GoodsCommonInfo
        Dim ObjLocal_Data As Object
        Dim IntLocal_FndNo As Integer
        Dim lngLocal_RecodeDef() As Long

        ObjLocal_Data = Nothing
        Try

            IntLocal_FndNo = 0
            ClsPub_DataFile.Read_DataFile(ObjLocal_Data, IntLocal_FndNo, Cls_GoodsFileInfo.FileNo, Int64Val_RecodeNo, lngLocal_RecodeDef)
        Catch ex As Exception

        Finally
        End Try

        Return ObjLocal_Data

    End Function
#Region "イベント"
    ''' <summary>
    ''' Delegates to Btn_Out_Click_Sub, and any exception from it is swallowed here.
    ''' </summary>
    Private Sub TSMI_Out_Click(sender As Object, e As EventArgs) Handles TSMI_Out.Click
        Try
            Btn_Out_Click_Sub()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TSMI_End_Click(sender As Object, e As EventArgs) Handles TSMI_End.Click
        Try
            PgEnd()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closing the form lets the normal form-closing handling run, and an exception from it is
    ''' ignored.
    ''' </summary>
    Private Sub PgEnd()
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TSMI_Visible_Click(sender As Object, e As EventArgs) Handles TSMI_Visible.Click
        Try
            SetChecked_TSMI_Visible_Info()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Syncs the menu check marks with the stored settings. Each array slot is True only where its
    ''' index equals the stored value. For example, a display size of 1 checks only the middle size
    ''' item, and an input text size of 0 checks only the first text size item.
    ''' </summary>
    Private Sub SetChecked_TSMI_Visible_Info()
        Dim BlnLocal_Visible() As Boolean
        Dim VisibleStyle As NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE
        Dim DispInputTextSize As NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE
        Dim LngLocal_Loop As Integer
        Dim LngLocal_Loop2 As Integer

        Try
            VisibleStyle = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize
            ' ReDim(2) gives three slots for the three display-size items, and ReDim(5) below
            ' gives six for the six text-size items.
            ReDim BlnLocal_Visible(2)
            For LngLocal_Loop = 0 To BlnLocal_Visible.Length - 1
                BlnLocal_Visible(LngLocal_Loop) = (VisibleStyle = LngLocal_Loop)
            Next

            TSMI_Size_Normal.Checked = BlnLocal_Visible(0)
            TSMI_Size_Middle.Checked = BlnLocal_Visible(1)
            TSMI_Size_Large.Checked = BlnLocal_Visible(2)

            DispInputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize

            ReDim BlnLocal_Visible(5)
            For LngLocal_Loop2 = 0 To BlnLocal_Visible.Length - 1
                BlnLocal_Visible(LngLocal_Loop2) = (DispInputTextSize = LngLocal_Loop2)
            Next

            TSMI_InputTxtSize_01.Text = "標準"
            ' The second through sixth text-size items are labelled with the point size
            ' GetTextFontSize returns for the current display size. Their labels therefore change
            ' when the display size changes, while the first item keeps its fixed label.
            TSMI_InputTxtSize_02.Text = GetTextFontSize(VisibleStyle, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01).ToString & "Point"
            TSMI_InputTxtSize_03.Text = GetTextFontSize(VisibleStyle, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02).ToString & "Point"
            TSMI_InputTxtSize_04.Text = GetTextFontSize(VisibleStyle, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03).ToString & "Point"
            TSMI_InputTxtSize_05.Text = GetTextFontSize(VisibleStyle, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04).ToString & "Point"
            TSMI_InputTxtSize_06.Text = GetTextFontSize(VisibleStyle, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05).ToString & "Point"


            TSMI_InputTxtSize_01.Checked = BlnLocal_Visible(0)
            TSMI_InputTxtSize_02.Checked = BlnLocal_Visible(1)
            TSMI_InputTxtSize_03.Checked = BlnLocal_Visible(2)
            TSMI_InputTxtSize_04.Checked = BlnLocal_Visible(3)
            TSMI_InputTxtSize_05.Checked = BlnLocal_Visible(4)
            TSMI_InputTxtSize_06.Checked = BlnLocal_Visible(5)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all six text-size items, and the clicked item's Tag supplies the size
    ''' index to store. A Tag that cannot convert to an integer throws, and the exception is
    ''' swallowed before anything is written.
    ''' </summary>
    Private Sub TSMI_InputTxtSize_Click(sender As Object, e As EventArgs) Handles TSMI_InputTxtSize_01.Click, TSMI_InputTxtSize_02.Click, TSMI_InputTxtSize_03.Click, TSMI_InputTxtSize_04.Click, TSMI_InputTxtSize_05.Click, TSMI_InputTxtSize_06.Click
        Try
            ' Settings are reloaded from the INI files first, so the write below starts from the
            ' stored values plus this one change.
            ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize = CInt(CType(sender, ToolStripMenuItem).Tag)

            WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)
            ' Applies the new size to the form's controls after it has been saved.
            ChangeDispFontSize()
        Catch ex As Exception

        End Try
    End Sub
#End Region
End Class
