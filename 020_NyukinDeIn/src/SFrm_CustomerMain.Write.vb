' Collects the customer entry screen's input, decides whether anything changed, checks required
' fields and writes the record set through Mdl_Common.ClsPub_DataFile. WriteData runs in stages.
' It copies the code-number field of table 0 into later tables, then marks which tables need
' writing by comparing text boxes with their stored check values and adds any branch-office
' assignment change. It then checks required inputs of the marked tables, asks for confirmation,
' fills one data buffer per table from the controls, calls Write_DataFile and reports the result.
' SetNewWriteDataInfo appends one typed record object, with its file number, table kind and link
' ID, to four parallel arrays that are grown together. State shared across these steps lives in
' form fields such as Cls_MainCtrlInfo, whose Cls_OneTableInfo, Bln_Used and Int_TableNo arrays
' are indexed together.
Partial Public Class SFrm_CustomerMain
    Inherits Form

    ''' <summary>
    ''' Ends early when Cls_MainCtrlInfo is Nothing, when nothing changed, when a required field is
    ''' empty or when the user declines confirmation; in those cases Write_DataFile is not called.
    ''' Every failure inside the body, including thrown exceptions, ends in a message box rather
    ''' than reaching the caller.
    ''' </summary>
    Private Sub WriteData()

        Try
            If Cls_MainCtrlInfo Is Nothing Then Exit Sub
            Dim IntLoopCount As Integer
            Dim SetColorTempletAllCount As Integer
            Dim StrCls_TenhoTantouCode As String = Nothing
            ' First pass: for each used table, walks the template items of the current data style
            ' and stops at the first text-box item whose special input style is Style_CodeNo.
            ' Table 0 supplies the value and each later used table receives it, so later tables
            ' carry the same code as the first. If table 0 is unused, StrCls_TenhoTantouCode stays
            ' Nothing and that is what later tables receive.
            For IntLoopCount = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo.Length - 1
                If Cls_MainCtrlInfo.Bln_Used(IntLoopCount) = True Then
                    Dim Cls_OneTableCtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(IntLoopCount)
                    Dim IntCls_SearchTableNo As NSDSystemTable.TableNo = Cls_MainCtrlInfo.Int_TableNo(IntLoopCount)
                    ' The value from GetTableFieldMaxCount is used as an inclusive upper bound by
                    ' the loop below, so it is treated as the last item index rather than a count.
                    SetColorTempletAllCount = Cls_SystemTableWrite.GetTableFieldMaxCount( _
                        IntCls_SearchTableNo, IntCls_DataStyleNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
                    ' Maps a template item index to the index of its control in Cls_TextBox: item
                    ' n's text box is Cls_TextBox(ClsT_CtrlList.Items(n)).
                    Dim ClsT_CtrlList As NSDSystemTableWrite.NSDTableItemIndexInfo = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(CInt(IntCls_SearchTableNo), IntCls_DataStyleNo)
                    Dim SetColorTempletNCount As Integer
                    For SetColorTempletNCount = 0 To SetColorTempletAllCount
                        Dim SetColorSetInfo As NSDSystemTableWrite.NSDTableItemInputInfo_Entry = Cls_SystemTableWrite(CInt(IntCls_SearchTableNo), IntCls_DataStyleNo).Items(SetColorTempletNCount)
                        If SetColorSetInfo.Int_ControlKind = NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                            Dim SetColorControlIndexNo As Integer = ClsT_CtrlList.Items(SetColorTempletNCount)
                            ' Compared by equality, so only an item whose special style is exactly
                            ' Style_CodeNo matches, unlike the bit test used in the required-input
                            ' check further down.
                            Select Case SetColorSetInfo.Int_Specially_InputStyle
                                Case NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                                    If IntLoopCount = 0 Then
                                        StrCls_TenhoTantouCode = Cls_OneTableCtrlInfo.Cls_TextBox(SetColorControlIndexNo).SetTextBox.Text
                                    Else
                                        Cls_OneTableCtrlInfo.Cls_TextBox(SetColorControlIndexNo).SetTextBox.Text = StrCls_TenhoTantouCode
                                    End If
                                    ' Leaves only the template-item loop, so at most one code
                                    ' field per table is read or overwritten.
                                    Exit For
                            End Select
                        End If
                    Next
                End If
            Next

            ' Per-table write flags, parallel to Bln_Used and Cls_OneTableInfo. They are later
            ' handed to Init_DataReadWriteInfo and also limit which tables go through the
            ' required-input check.
            Dim Bln_BeforeRead_DataReadFlg() As Boolean = New Boolean(Cls_MainCtrlInfo.Bln_Used.Length - 1) {}
            ' Set when any table, or the branch-office assignment, differs from what was read; if
            ' it stays False nothing is written.
            Dim Bln_HinmeiChangeFlg As Boolean = False
            Dim SetDataReadN As Integer
            ' Second pass: decides for each used table whether it changed, starting every table as
            ' not flagged.
            For SetDataReadN = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo.Length - 1
                Dim Bln_DataChangeFlg As Boolean = False
                Bln_BeforeRead_DataReadFlg(SetDataReadN) = False
                If Cls_MainCtrlInfo.Bln_Used(SetDataReadN) = True Then
                    Dim Cls_OneTableCtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(SetDataReadN)
                    Select Case Cls_MainCtrlInfo.Int_TableNo(SetDataReadN)

                        Case NSDSystemTable.TableNo.Tbl_CustomerOtodokeListInfo
                            ' The delivery-list table is judged by its list view alone: a
                            ' non-Nothing Tag on that list view counts as a change, and the
                            ' table's text boxes are not inspected.
                            If Me.NsdC_Otodoke1.Ctrl_ListView(VelveNex.NSDC_Otodoke.SyneLinIndex.ListView_Otodoke).Tag Is Nothing = False Then
                                Bln_HinmeiChangeFlg = True
                                Bln_DataChangeFlg = True
                            End If

                        Case Else
                            With Cls_OneTableCtrlInfo
                                Dim SetDataRead_FieldN As Integer
                                For SetDataRead_FieldN = 0 To .Cls_TextBox.Length - 1
                                    Dim Bln_DataSearchFieldUsed As Boolean = True
                                    ' Text fields listed in Cls_LinkItemTextIndexNo for this table
                                    ' are left out of change detection, so editing only such a
                                    ' field does not by itself make the table count as changed. A
                                    ' Nothing list means every field is compared.
                                    If Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(SetDataReadN) Is Nothing = False Then
                                        Dim SetIndexN_Cnt As Integer
                                        For SetIndexN_Cnt = 0 To Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(SetDataReadN).Count - 1
                                            If Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(SetDataReadN).Item(SetIndexN_Cnt) = SetDataRead_FieldN Then
                                                Bln_DataSearchFieldUsed = False
                                            End If
                                        Next
                                    End If
                                    If Bln_DataSearchFieldUsed = True Then
                                        With .Cls_TextBox(SetDataRead_FieldN)
                                            ' Without a stored check value, the field counts as
                                            ' changed as soon as it holds any text. With one, it
                                            ' counts as changed when the value's ToString differs
                                            ' from the current text. For example, a stored "100"
                                            ' against a text of "0100" is a change, while an empty
                                            ' text with no stored value is not.
                                            If .SetInputCheckObject Is Nothing Then
                                                If Cls_OneTableCtrlInfo.Cls_TextBox(SetDataRead_FieldN).SetTextBox.Text Is Nothing OrElse
                                                String.IsNullOrEmpty(Cls_OneTableCtrlInfo.Cls_TextBox(SetDataRead_FieldN).SetTextBox.Text) Then
                                                    Continue For
                                                Else
                                                    Bln_DataChangeFlg = True
                                                    Bln_HinmeiChangeFlg = True
                                                    ' The first changed field decides the table; its
                                                    ' remaining fields are not compared.
                                                    Exit For
                                                End If
                                            Else
                                                If .SetInputCheckObject.ToString <> Cls_OneTableCtrlInfo.Cls_TextBox(SetDataRead_FieldN).SetTextBox.Text Then
                                                    Bln_DataChangeFlg = True
                                                    Bln_HinmeiChangeFlg = True
                                                    Exit For
                                                End If
                                            End If
                                        End With
                                    End If
                                Next
                            End With

                    End Select

                    ' A table is flagged for writing when it changed or when it already has a
                    ' record number. For example, an unchanged table with record number 5 is still
                    ' flagged, while a new table with record number 0 and no input is not.
                    If Bln_DataChangeFlg = True OrElse Cls_MainCtrlInfo.Int64_DataRecodeNo(SetDataReadN) <> 0 Then
                        Bln_BeforeRead_DataReadFlg(SetDataReadN) = True
                    End If
                End If
            Next

            ' Branch-office assignments are compared only when LargeDenpyouUsed(D_Kagu) is set. The
            ' values read from the record are compared with the current selection in
            ' Cls_Now_ReadKaguTableInfo. Both Nothing means no change, and so do equal code and
            ' name lists in the same order.
            If Mdl_Common.ClsPub_Table.MyCompanyInfo.LargeDenpyouUsed(CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu) = True Then
                Dim blnChange_As As Boolean = False
                ' Only one side being Nothing counts as a change.
                If Cls_Now_ReadKaguTableData Is Nothing AndAlso Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo IsNot Nothing Then
                    blnChange_As = True
                ElseIf Cls_Now_ReadKaguTableData IsNot Nothing AndAlso Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo Is Nothing Then
                    blnChange_As = True
                ElseIf Cls_Now_ReadKaguTableData IsNot Nothing AndAlso Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo IsNot Nothing Then
                    If Cls_Now_ReadKaguTableData.Str_EigyousyoCodes Is Nothing AndAlso Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo.Str_EigyousyoCodes IsNot Nothing Then
                        blnChange_As = True
                    ElseIf Cls_Now_ReadKaguTableData.Str_EigyousyoCodes IsNot Nothing AndAlso Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo.Str_EigyousyoCodes Is Nothing Then
                        blnChange_As = True
                    ElseIf Cls_Now_ReadKaguTableData.Str_EigyousyoCodes IsNot Nothing AndAlso Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo.Str_EigyousyoCodes IsNot Nothing Then
                        ' A different number of codes is a change without comparing elements. With
                        ' equal lengths, each position compares the code first and the name only
                        ' when the codes match, so the same codes in a different order also count
                        ' as a change.
                        If Cls_Now_ReadKaguTableData.Str_EigyousyoCodes.Length <> Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo.Str_EigyousyoCodes.Length Then
                            blnChange_As = True
                        Else
                            For IntLoopCount = 0 To Cls_Now_ReadKaguTableData.Str_EigyousyoCodes.Length - 1
                                If Cls_Now_ReadKaguTableData.Str_EigyousyoCodes(IntLoopCount) <> Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo.Str_EigyousyoCodes(IntLoopCount) Then
                                    blnChange_As = True
                                    Exit For
                                ElseIf Cls_Now_ReadKaguTableData.Str_EigyousyoNames(IntLoopCount) <> Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo.Str_EigyousyoNames(IntLoopCount) Then
                                    blnChange_As = True
                                    Exit For
                                End If
                            Next
                        End If

                    End If
                End If

                ' A branch-office difference alone is enough to allow writing even if no table's
                ' fields changed; it does not flag any table in Bln_BeforeRead_DataReadFlg.
                If blnChange_As = True Then
                    Bln_HinmeiChangeFlg = True
                End If

            End If

            ' Required-input check over used tables flagged for writing. For each template item
            ' marked Style_ON or Style_FixON, an item carrying the Style_SetComboBoxValue bit
            ' needs a combo-box selection, and any other item needs non-empty text. The first
            ' failure shows a message naming the item, focuses its control and ends WriteData
            ' before confirmation or writing.
            If Bln_HinmeiChangeFlg = True Then
                Dim SetDataCheckN As Integer
                For SetDataCheckN = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo.Length - 1
                    If Cls_MainCtrlInfo.Bln_Used(SetDataCheckN) = False OrElse Bln_BeforeRead_DataReadFlg(SetDataCheckN) = False Then Continue For
                    Dim Cls_OneTableCtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(SetDataCheckN)
                    Dim IntCls_SearchTableNo As NSDSystemTable.TableNo = Cls_MainCtrlInfo.Int_TableNo(SetDataCheckN)
                    Dim SetColorTempletNCount As Integer = Cls_SystemTableWrite.GetTableFieldMaxCount( _
                        IntCls_SearchTableNo, IntCls_DataStyleNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
                    Dim ClsT_CtrlList As NSDSystemTableWrite.NSDTableItemIndexInfo = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(CInt(IntCls_SearchTableNo), IntCls_DataStyleNo)
                    Dim SetColorTempletAllCount2 As Integer
                    For SetColorTempletAllCount2 = 0 To SetColorTempletNCount
                        Dim SetColorSetInfo As NSDSystemTableWrite.NSDTableItemInputInfo_Entry = Cls_SystemTableWrite(CInt(IntCls_SearchTableNo), IntCls_DataStyleNo).Items(SetColorTempletAllCount2)
                        Dim SetColorControlIndexNo As Integer = ClsT_CtrlList.Items(SetColorTempletAllCount2)
                        Select Case SetColorSetInfo.Int_NecessaryInput
                            Case NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_ON, NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixON
                                ' Bit test: the combo-box rule applies whenever
                                ' Style_SetComboBoxValue is among the item's style bits, even
                                ' together with other bits. Such an item with no combo box passes
                                ' without any text check.
                                If (SetColorSetInfo.Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) <> 0 Then
                                    If Cls_OneTableCtrlInfo.Cls_TextBox(SetColorControlIndexNo).SetComboBox Is Nothing = False Then
                                        If Cls_OneTableCtrlInfo.Cls_TextBox(SetColorControlIndexNo).SetComboBox.SelectedIndex = -1 Then
                                            Mdl_Msg.NSDMsgBox("「" & SetColorSetInfo.Str_Name & "」を選択してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                                            Cls_OneTableCtrlInfo.Cls_TextBox(SetColorControlIndexNo).SetComboBox.Focus()
                                            Exit Sub
                                        End If
                                    End If
                                ElseIf String.IsNullOrEmpty(Cls_OneTableCtrlInfo.Cls_TextBox(SetColorControlIndexNo).SetTextBox.Text) Then
                                    Mdl_Msg.NSDMsgBox("「" & SetColorSetInfo.Str_Name & "」を入力してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                                    Cls_OneTableCtrlInfo.Cls_TextBox(SetColorControlIndexNo).SetTextBox.Focus()
                                    Exit Sub
                                End If
                        End Select
                    Next
                Next
            End If

            ' With no change anywhere, the user is told, the write button is disabled and no write
            ' is attempted.
            If Bln_HinmeiChangeFlg = False Then
                Mdl_Msg.NSDMsgBox("入力データが無いか、データの変更が行われていません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                SetEnabled_WriteButton(False)
                Exit Sub
            End If

            ' Confirmation is asked only when the system setting Bln_BeforeWriteMsg is on;
            ' answering No abandons the write and leaves the button state unchanged.
            If Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Bln_BeforeWriteMsg = True Then
                If Mdl_Msg.NSDMsgBox("登録します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If

            ' Init_DataReadWriteInfo prepares the buffer arrays from the per-table write flags.
            ' The loop below fills each Obj_ClsData entry from the controls, using the table kind
            ' at the same index of Int_CtrlTableInfoList to choose the filler.
            Dim Cls_PG_DataReadWriteInfo As New NSD_PG_DataReadWriteInfo
            Init_DataReadWriteInfo(Cls_PG_DataReadWriteInfo, Bln_BeforeRead_DataReadFlg)
            With Cls_PG_DataReadWriteInfo
                Dim SetDataF_WriteN As Integer
                For SetDataF_WriteN = 0 To .Obj_ClsData.Length - 1
                    Select Case .Int_CtrlTableInfoList(SetDataF_WriteN)
                        Case NSD_PG_CtrlTableInfo.Table_CustomerOtodokeListInfo
                            SetOtodokeListCtrlToDataBuffer(NSDClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer, .Int_CtrlTableInfoList(SetDataF_WriteN), 0, .Obj_ClsData(SetDataF_WriteN))
                        Case Else
                            SetAnyCtrlToDataBuffer(NSDClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer, .Int_CtrlTableInfoList(SetDataF_WriteN), 0, .Obj_ClsData(SetDataF_WriteN))
                    End Select

                    ' Buffer 0 goes to GetCommonDataValueInfo and every later buffer to
                    ' SetCommonDataValueInfo; because the loop ascends, the Get call always comes
                    ' before any Set call.
                    If SetDataF_WriteN = 0 Then
                        Cls_InpuCommon.GetCommonDataValueInfo(.Obj_ClsData(0))
                    Else
                        Cls_InpuCommon.SetCommonDataValueInfo(.Obj_ClsData(SetDataF_WriteN))
                    End If
                    ' With the D_Kagu feature on, the Kagu buffer's branch-office lists are
                    ' replaced by a copy of the current selection in Cls_Now_ReadKaguTableInfo,
                    ' whatever the controls put there. A Nothing or empty selection writes both
                    ' lists as Nothing. Otherwise both arrays are sized to the number of codes, so
                    ' three codes give indices 0 to 2.
                    If Mdl_Common.ClsPub_Table.MyCompanyInfo.LargeDenpyouUsed(CYRIBEX_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu) = True AndAlso TypeOf .Obj_ClsData(SetDataF_WriteN) Is NSDSystemTable.NSDTbl_CustomerKaguInfo Then
                        Dim Cls_Customer_KaguData As NSDSystemTable.NSDTbl_CustomerKaguInfo = .Obj_ClsData(SetDataF_WriteN)
                        If Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo Is Nothing OrElse Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo.Str_EigyousyoCodes Is Nothing OrElse Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo.Str_EigyousyoCodes.Length = 0 Then
                            Cls_Customer_KaguData.Str_EigyousyoCodes = Nothing
                            Cls_Customer_KaguData.Str_EigyousyoNames = Nothing
                        Else
                            ReDim Cls_Customer_KaguData.Str_EigyousyoCodes(Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo.Str_EigyousyoCodes.Length - 1)
                            ReDim Cls_Customer_KaguData.Str_EigyousyoNames(Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo.Str_EigyousyoCodes.Length - 1)
                            For IntLoopCount = 0 To Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo.Str_EigyousyoCodes.Length - 1
                                Cls_Customer_KaguData.Str_EigyousyoCodes(IntLoopCount) = Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo.Str_EigyousyoCodes(IntLoopCount)
                                Cls_Customer_KaguData.Str_EigyousyoNames(IntLoopCount) = Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo.Str_EigyousyoNames(IntLoopCount)
                            Next
                        End If
                    End If
                Next

            End With
            ' NOTSET_ERR_SUCCESS is turned on only for this write; it is reset afterwards on the
            ' success, failure and exception paths.
            Mdl_Common.ClsPub_DataFile.NOTSET_ERR_SUCCESS = True
            Mdl_Common.ClsPub_DataFile.ErrNo = NSDDataFile.NSD_DATAFILE_ERROR_NO.ERR_SUCCESS
            ' The form fields Int32Cls_ChangeCount and Int64Cls_ReadDataID are passed along with
            ' the buffers, file numbers and link IDs. On failure the reason is read from ErrNo,
            ' which was set to ERR_SUCCESS just before the call.
            If Mdl_Common.ClsPub_DataFile.Write_DataFile( _
                Cls_PG_DataReadWriteInfo.Obj_ClsData, Int32Cls_ChangeCount, _
                Cls_PG_DataReadWriteInfo.Int_TableFileNoList, Int64Cls_ReadDataID, Cls_PG_DataReadWriteInfo.Int_LinkDataInfo) = True Then
                ' When BlnCls_SetInitData is on, the first read ID is added to Cls_WriteIDList
                ' only once, and the list is re-sorted after each addition so it stays in
                ' ascending order.
                If BlnCls_SetInitData = True Then
                    If Cls_WriteIDList.IndexOf(Int64Cls_ReadDataID(0)) = -1 Then
                        Cls_WriteIDList.Add(Int64Cls_ReadDataID(0))
                        Cls_WriteIDList.Sort()
                    End If
                End If
                Mdl_Msg.NSDMsgBox("登録しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                ' With Bln_WriteAfterNewData on, the form is cleared for a new entry only when
                ' there is at most one search key; with several keys the data stays on screen and
                ' the edit-kind label is not refreshed. With the setting off, only the edit-kind
                ' label is updated.
                If Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Bln_WriteAfterNewData = True Then
                    Dim BlnCls_DataEnd As Boolean = False
                    If Me.Cls_SearchKeyList Is Nothing OrElse Me.Cls_SearchKeyList.Length <= 1 Then
                        BlnCls_DataEnd = True
                    End If
                    If BlnCls_DataEnd = True Then
                        ClearReadID()
                        ClearData(True)
                        ' Focus returns to the first text box of table 0.
                        Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(0).SetTextBox.Focus()
                    End If
                Else
                    SetLbl_EditKind()
                End If
                ' Disabled after every successful write, whichever branch ran above.
                SetEnabled_WriteButton(False)

            Else
                ' ERR_CHANGE_DATA reports that another client changed the data and it must be read
                ' again. ERR_DUPLICATION_DATA names the duplicated item when ErrItemInfo is set.
                ' Every other code gets the generic failure message.
                Select Case Mdl_Common.ClsPub_DataFile.ErrNo
                    Case NSDDataFile.NSD_DATAFILE_ERROR_NO.ERR_CHANGE_DATA
                        Mdl_Msg.NSDMsgBox("既に他のクライアントでデータが変更されています。" & vbCrLf & "データの変更を行う前に、再度データを呼び出してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                    Case NSDDataFile.NSD_DATAFILE_ERROR_NO.ERR_DUPLICATION_DATA
                        If String.IsNullOrEmpty(Mdl_Common.ClsPub_DataFile.ErrItemInfo) Then
                            Mdl_Msg.NSDMsgBox("同一データが存在します。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                        Else
                            Mdl_Msg.NSDMsgBox("同一の" & Mdl_Common.ClsPub_DataFile.ErrItemInfo & "が存在します。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                        End If
                    Case Else
                        Mdl_Msg.NSDMsgBox("登録に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                End Select
            End If
            Mdl_Common.ClsPub_DataFile.NOTSET_ERR_SUCCESS = False
            ' Runs after both a successful and a reported failed write, but not after an early
            ' exit or an exception.
            SetLbl_WriteMaxDataCount()
        Catch ex As Exception
            Mdl_Common.ClsPub_DataFile.NOTSET_ERR_SUCCESS = False
            Mdl_Msg.NSDMsgBox("登録に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one slot to the four parallel arrays, growing them together so they keep equal
    ''' lengths, puts a new empty record object matching IntVal_TableInfoNo in it and returns the
    ''' slot's index. For example, arrays of length 2 become length 3 and 2 is returned, while
    ''' Nothing arrays become length 1 and 0 is returned. The result is -1 when Cls_MainCtrlInfo is
    ''' Nothing or an exception occurs, and after an exception the arrays may already have been
    ''' grown.
    ''' </summary>
    Private Function SetNewWriteDataInfo( _
        ByRef ClsRef_DataWrite() As Object, ByRef IntRef_TableFileNoList() As NSDDataFile.NSD_FILE_NO, _
        ByVal IntVal_TableInfoNo As NSD_PG_CtrlTableInfo, ByRef IntRef_TableInfoList() As NSD_PG_CtrlTableInfo, _
        ByRef IntRef_LinkDataInfo() As NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID) As Integer


        Dim RtnInt As Integer = -1
        Try
            If Cls_MainCtrlInfo Is Nothing = True Then Exit Try

            Dim IntNewBufferN As Integer

            If ClsRef_DataWrite Is Nothing = True Then
                IntNewBufferN = 0
            Else
                IntNewBufferN = ClsRef_DataWrite.Length
            End If

            ' ReDim Preserve keeps existing entries; on a Nothing array it creates one of length
            ' IntNewBufferN + 1.
            ReDim Preserve ClsRef_DataWrite(IntNewBufferN), _
                IntRef_TableFileNoList(IntNewBufferN), IntRef_TableInfoList(IntNewBufferN), _
                IntRef_LinkDataInfo(IntNewBufferN)

            ' A table kind not listed below leaves the new object slot Nothing and the link ID as
            ' ID_UNKNOWN, while the file number and table kind are still recorded.
            Dim Int_CommonDataID As NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_UNKNOWN

            Select Case IntVal_TableInfoNo

                Case NSD_PG_CtrlTableInfo.Table_CustomerCommonInfo
                    ClsRef_DataWrite(IntNewBufferN) = New NSDSystemTable.NSDTbl_CustomerCommonInfo
                    With CType(ClsRef_DataWrite(IntNewBufferN), NSDSystemTable.NSDTbl_CustomerCommonInfo)
                        ' The common record gets a link-ID array with indices 0 to 9.
                        ReDim .Int64_LinkDataID(9)
                    End With
                    Int_CommonDataID = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerCommonInfo

                Case NSD_PG_CtrlTableInfo.Table_CustomerHyakaten1Info
                    ClsRef_DataWrite(IntNewBufferN) = New NSDSystemTable.NSDTbl_CustomerHyakaten1Info
                    Int_CommonDataID = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerHyakaten1Info

                Case NSD_PG_CtrlTableInfo.Table_CustomerHyakaten02Info
                    ClsRef_DataWrite(IntNewBufferN) = New NSDSystemTable.NSDTbl_CustomerHyakaten02Info
                    Int_CommonDataID = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerHyakaten02Info

                Case NSD_PG_CtrlTableInfo.Table_CustomerKaguInfo
                    ClsRef_DataWrite(IntNewBufferN) = New NSDSystemTable.NSDTbl_CustomerKaguInfo
                    Int_CommonDataID = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerKaguInfo

                Case NSD_PG_CtrlTableInfo.Table_CustomerKashiInfo
                    ClsRef_DataWrite(IntNewBufferN) = New NSDSystemTable.NSDTbl_CustomerKashiInfo
                    Int_CommonDataID = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerKashiInfo

                Case NSD_PG_CtrlTableInfo.Table_CustomerGyousaiInfo
                    ClsRef_DataWrite(IntNewBufferN) = New NSDSystemTable.NSDTbl_CustomerGyousaiInfo
                    Int_CommonDataID = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerGyousaiInfo

                Case NSD_PG_CtrlTableInfo.Table_CustomerTypeCInfo
                    ClsRef_DataWrite(IntNewBufferN) = New NSDSystemTable.NSDTbl_CustomerTypeCInfo
                    Int_CommonDataID = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerTypeCInfo

                Case NSD_PG_CtrlTableInfo.Table_CustomerTypeEInfo
                    ClsRef_DataWrite(IntNewBufferN) = New NSDSystemTable.NSDTbl_CustomerTypeEInfo
                    Int_CommonDataID = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerTypeEInfo

                Case NSD_PG_CtrlTableInfo.Table_CustomerSportInfo
                    ClsRef_DataWrite(IntNewBufferN) = New NSDSystemTable.NSDTbl_CustomerSportsInfo
                    Int_CommonDataID = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerSportsInfo

                Case NSD_PG_CtrlTableInfo.Table_CustomerTurnaroundInfo
                    ClsRef_DataWrite(IntNewBufferN) = New NSDSystemTable.NSDTbl_CustomerTurnaroundInfo
                    Int_CommonDataID = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerTurnaroundInfo

                Case NSD_PG_CtrlTableInfo.Table_CustomerOtodokeListInfo
                    ClsRef_DataWrite(IntNewBufferN) = New NSDSystemTable.NSDTbl_CustomerOtodokeListInfo
                    Int_CommonDataID = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerOtodokeListInfo

            End Select

            ' The table-kind value is used as an index into Cls_MainCtrlInfo.Int_TableNo, and the
            ' table number found there as an index into IntPub_TableFileNo.
            IntRef_TableFileNoList(IntNewBufferN) = Mdl_Common.ClsPub_Table.IntPub_TableFileNo(CInt(Cls_MainCtrlInfo.Int_TableNo(IntVal_TableInfoNo)))
            IntRef_TableInfoList(IntNewBufferN) = IntVal_TableInfoNo
            IntRef_LinkDataInfo(IntNewBufferN) = Int_CommonDataID
            RtnInt = IntNewBufferN

        Catch ex As Exception

        End Try

        Return RtnInt
    End Function

End Class
