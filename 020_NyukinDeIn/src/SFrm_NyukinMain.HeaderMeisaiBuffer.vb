' Copies a slip's header object and its array of detail-row objects to and from the form's text
' boxes, drop-downs and check boxes, in the direction chosen by the style argument. The slip's
' receivable style picks the header and detail tables. For each table field flagged for control
' input, the system table writer supplies the field name and input metadata, and the named public
' field of the buffer object is read or written by reflection. A per-table index maps each field
' to a control slot, and detail rows are placed after the header slots at a fixed stride per row.
' Linked-ID fields read the linked data file on load and write back the record number kept in the
' text box Tag on save, so a save relies on Tags set by an earlier load, and the thread culture is
' switched to invariant for the whole copy and restored at the end.
Option Strict Off
Option Explicit On

Imports NSDClass
Imports GalvoDex.NyukinClass
Imports SyneLin.NSDTextBox
Imports SyneLin.NSD_PG_CtrlInfo


Partial Public Class SFrm_NyukinMain
	Inherits System.Windows.Forms.Form

    '<UpGrade>アップグレード ヘルパーによって変更されました 2007/10/31</UpGrade>
    Private Sub SetControlToBuff_DenpyouHeaderMesai(ByVal IntVal_Style As NSD_PG_SetCtrlBuffStyle, _
                                                    ByRef ClsRef_Header As Object, _
                                                    ByRef ClsRef_Meisai() As Object, _
                                                    ByVal ClsVal_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                                    ByVal IntVal_DataNo As Integer)
        Dim strWork As String
        Dim intCnt As Integer
        Dim intCnt2 As Integer
        Dim intBufCtrlCnt As Integer

        Dim lngWork As Long
        Dim objWork_Field As Object
        Dim objWork_FieldInfo As System.Reflection.FieldInfo
        Dim objWork_Tag As Object
        Dim intWork_DataCnt As Integer
        Dim intWork_FileNo As NSDDataFile.NSD_FILE_NO
        Dim strUseField As String
        Dim objWork_Data As Object

        Dim MeisaiFieldMaxCnt As Integer
        Dim HeaderFieldMaxCnt As Integer
        Dim HeaderTable As NSDSystemTable.TableNo
        Dim MeisaiTable As NSDSystemTable.TableNo
        Dim MaxMeisaiCount As Integer
        Dim MaxHeadField As Integer
        Dim MaxMeisaiField As Integer
        Dim HeaderCtrlIndex As NSDSystemTableWrite.NSDTableItemIndexInfo
        Dim MeisaiCtrlIndex As NSDSystemTableWrite.NSDTableItemIndexInfo

        ' The caller's culture is captured before the Try so that the Finally block can put it
        ' back even if the first statement inside the Try fails.
        Dim ClsSaveCulture As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture

        ' Any exception stops the copy at the field that raised it and is passed on to the
        ' caller. Fields copied before that point keep their new values.
        Try
            ' Every late-bound conversion, IsNumeric, IsDate, CDate and Format call below runs
            ' under the invariant culture, so numbers and dates are parsed and written the same
            ' way whatever the user's regional settings; it also keeps the slash in the yyyy/MM/dd
            ' patterns as a slash, because the invariant date separator is the slash.
            Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture

            Dim ClsWorkCalcValue As New NSD_CalcInfo
            Dim strFieldName As String
            Dim ComboBox_Work As System.Windows.Forms.ComboBox
            Dim ForCount As Integer

            ' Both tables start as Tbl_Unknown with a zero field count; a receivable style not
            ' listed in the Select Case below leaves them that way, and the count and index
            ' lookups further down are then asked about Tbl_Unknown.
            HeaderTable = NSDSystemTable.TableNo.Tbl_Unknown
            HeaderFieldMaxCnt = 0
            MeisaiTable = NSDSystemTable.TableNo.Tbl_Unknown
            MeisaiFieldMaxCnt = 0
            ' Each of the four receivable styles picks a matching pair: the slip header table and
            ' the detail table of the same kind.
            Select Case ClsVal_DKind.Int_SaikenStyle
                Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                    HeaderTable = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    MeisaiTable = NSDSystemTable.TableNo.Tbl_UriageMeisai
                Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                    HeaderTable = NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                    MeisaiTable = NSDSystemTable.TableNo.Tbl_NyukinMeisai
                Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                    HeaderTable = NSDSystemTable.TableNo.Tbl_SiireDenpyou
                    MeisaiTable = NSDSystemTable.TableNo.Tbl_SiireMeisai
                Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                    HeaderTable = NSDSystemTable.TableNo.Tbl_SiharaiDenpyou
                    MeisaiTable = NSDSystemTable.TableNo.Tbl_SiharaiMeisai
            End Select

            ' This row count bounds only the control-to-buffer detail loop; the buffer-to-control
            ' detail loop is bounded by the length of ClsRef_Meisai instead.
            MaxMeisaiCount = ClsPub_SystemTableWrite.GetMaxMeisaiCount(ClsVal_DKind.Int_SaikenStyle, _
                                                                       0)

            ' The Style_All counts are the inclusive upper bounds of the field loops, so a value
            ' of 20 visits field positions 0 through 20.
            HeaderFieldMaxCnt = ClsPub_SystemTableWrite.GetTableFieldMaxCount( _
                                                 HeaderTable, _
                                                 IntVal_DataNo, _
                                                 NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, _
                                                 NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal _
                                                                       )
            MeisaiFieldMaxCnt = ClsPub_SystemTableWrite.GetTableFieldMaxCount( _
                                                 MeisaiTable, _
                                                 IntVal_DataNo, _
                                                 NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, _
                                                 NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal _
                                                                       )
            ' The Style_TextBoxCount counts are not loop bounds but control-slot strides:
            ' MaxHeadField is the number of slots reserved ahead of the first detail row, and
            ' MaxMeisaiField is the number of slots taken by each detail row.
            MaxHeadField = ClsPub_SystemTableWrite.GetTableFieldMaxCount( _
                                                 HeaderTable, _
                                                 IntVal_DataNo, _
                                                 NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                 NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal _
                                                                       )
            MaxMeisaiField = ClsPub_SystemTableWrite.GetTableFieldMaxCount( _
                                                 MeisaiTable, _
                                                 IntVal_DataNo, _
                                                 NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                 NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal _
                                                                       )

            ' These index tables translate a field's position in its table into a control slot
            ' number within the header block or within one detail row; detail slots are then
            ' shifted by the row offset.
            HeaderCtrlIndex = ClsPub_SystemTableWrite.TableCtrlIndex(HeaderTable, IntVal_DataNo)
            MeisaiCtrlIndex = ClsPub_SystemTableWrite.TableCtrlIndex(MeisaiTable, IntVal_DataNo)

            Dim NyukinTable As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim UNyukinTable As Integer
            Dim UNyukinCtrlIndex As NSDSystemTableWrite.NSDTableItemIndexInfo
            UNyukinTable = ClsPub_SystemTableWrite.GetTableFieldMaxCount( _
                                 NyukinTable, _
                                 IntVal_DataNo, _
                                 NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, _
                                 NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal _
                       )
            UNyukinCtrlIndex = ClsPub_SystemTableWrite.TableCtrlIndex(NyukinTable, IntVal_DataNo)

            Dim ClsWorkStrc As New NSDStrcInfo
            ' Only BufferToCtrl and CtrlToBuffer do any work; any other style value passes through
            ' this Select Case without touching controls or buffers.
            Select Case IntVal_Style
                Case NSD_PG_SetCtrlBuffStyle.BufferToCtrl       'バッファ→コントロール
                    'ヘッダ部
                    Dim ClsWorkTime As New NSDDate
                    For intCnt = 0 To HeaderFieldMaxCnt

                        ' The field information is reset on each pass, and GetTableFieldName
                        ' returns the field name for this position along with the input metadata
                        ' that every test below reads.
                        Dim FieldInfo_Work As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing
                        strFieldName = _
                                    ClsPub_SystemTableWrite.GetTableFieldName( _
                                    HeaderTable, _
                                    intCnt, _
                                    FieldInfo_Work, _
                                    IntVal_DataNo)
                        ' Fields not marked for control input are skipped before their slot is
                        ' read from HeaderCtrlIndex, so they need no control and their buffer
                        ' values are left as they are.
                        If FieldInfo_Work.Bln_CtrlDataInput = False Then
                            Continue For
                        End If

                        ' This slot indexes either Cls_TextBox or Cls_CheckBox of the slip kind,
                        ' depending on the control kind of the field.
                        intBufCtrlCnt = HeaderCtrlIndex.Items(intCnt)

                        ' A position with no field name is passed over even when it is marked for
                        ' input.
                        If Not String.IsNullOrEmpty(strFieldName) Then      'フィールド名がある場合
                            Select Case FieldInfo_Work.Int_ControlKind
                                Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox    'テキストボックスタイプ
                                    ' Int_Specially_InputStyle is a set of flags tested bit by
                                    ' bit; the drop-down flag is checked first, so a field
                                    ' carrying both the drop-down and the ID flag is loaded as a
                                    ' drop-down.
                                    If (FieldInfo_Work.Int_Specially_InputStyle And _
                                        NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) <> 0 Then

                                        'コンボボックスタイプの場合
                                        ComboBox_Work = ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetComboBox
                                        ' Under Option Strict Off the comparison below is
                                        ' late-bound, so the item's Int_UseKind is matched against
                                        ' the buffer value whatever numeric type the field has;
                                        ' the first matching item is selected, and when none
                                        ' matches SelectedIndex keeps whatever it held before.
                                        For intCnt2 = 0 To ComboBox_Work.Items.Count - 1
                                            If DirectCast(ComboBox_Work.Items(intCnt2), NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind _
                                                  = ClsRef_Header.GetType.GetField(strFieldName).GetValue(ClsRef_Header) Then

                                                ComboBox_Work.SelectedIndex = intCnt2
                                                Exit For
                                            End If
                                        Next
                                        ComboBox_Work = Nothing

                                    ElseIf (FieldInfo_Work.Int_Specially_InputStyle And _
                                            NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue) <> 0 Then

                                        'ID.0->0
                                        Dim Uriage As Object = Nothing
                                        ' A field value that is Nothing or not numeric is treated
                                        ' as record number 0, which clears both the Tag and the
                                        ' text of the box.
                                        Dim RecNo As Long = 0
                                        Dim Work As Object = ClsRef_Header.GetType.GetField(strFieldName).GetValue(ClsRef_Header)
                                        If Work IsNot Nothing AndAlso IsNumeric(Work) Then
                                            RecNo = CLng(Work)
                                        End If
                                        If RecNo = 0 Then
                                            ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Tag = Nothing
                                            ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Text = Nothing
                                        Else
                                            intWork_DataCnt = 0
                                            ' A non-zero value is a record number in the linked
                                            ' table. The table's data file entry gives the file
                                            ' number, and a successful read puts the record number
                                            ' in Tag for the save branch to return. The box then
                                            ' shows the linked field named by Str_LinkFieldNo
                                            ' rather than the number, so a value of 42 reads
                                            ' record 42 and displays that record's linked field.
                                            intWork_FileNo = CType(ClsPub_DataFile.UseTableName(FieldInfo_Work.Int_LinkTableNo), NSDDataFile.NSD_DataFileInfoName).FileNo
                                            ' If the read returns False, both Tag and text keep
                                            ' whatever they held before this call.
                                            If ClsPub_DataFile.Read_DataFile(Uriage, intWork_DataCnt, intWork_FileNo, RecNo, Nothing) = True Then
                                                ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Tag = RecNo
                                                strUseField = ClsPub_SystemTableWrite.GetTableFieldName(CType(FieldInfo_Work.Int_LinkTableNo, NSDSystemTable.TableNo), CInt(FieldInfo_Work.Str_LinkFieldNo), -1)
                                                ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Text = CType(Uriage.GetType.GetField(strUseField).GetValue(Uriage), String)
                                            End If
                                        End If

                                    ElseIf FieldInfo_Work.Txt_InputString = NSDTextBox.INPUT_STRING.DateNo Then
                                        'Ｔｅｘｔ日付
                                        Dim Work As Object = ClsRef_Header.GetType.GetField(strFieldName).GetValue(ClsRef_Header)
                                        ' Date fields may be held in the buffer either as strings
                                        ' or as dates; an empty string clears the box, and any
                                        ' other string goes through NSDDate.DateFormat with the
                                        ' yyyy/MM/dd pattern.
                                        If TypeOf (Work) Is String Then
                                            If String.IsNullOrEmpty(CType(Work, String)) Then
                                                ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Text = Nothing
                                            Else
                                                ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Text = CType(ClsWorkTime.DateFormat(Work, "yyyy/MM/dd"), String)
                                            End If
                                        Else
                                            ' CDate(Nothing) is the default date value, so a date
                                            ' field that was never set shows an empty box instead
                                            ' of the minimum date.
                                            If Work = CDate(Nothing) Then
                                                ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Text = Nothing
                                            Else
                                                ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Text = CType(ClsWorkTime.DateFormat(Work, "yyyy/MM/dd"), String)
                                            End If
                                        End If
                                    Else
                                        ' Any other text box receives the buffer value converted
                                        ' to a string, with numbers formatted under the invariant
                                        ' culture set at the start.
                                        ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Text = CType(ClsRef_Header.GetType.GetField(strFieldName).GetValue(ClsRef_Header), String)
                                    End If

                                Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox   'チェックボックスタイプ
                                    Dim CheckField As System.Reflection.FieldInfo
                                    Dim CheckObj As Object

                                    ' The check state is derived by passing the field and its raw
                                    ' value to ChangeValueType and converting the result with
                                    ' CBool; the same helper is used in the other direction on
                                    ' save.
                                    CheckField = ClsRef_Header.GetType.GetField(strFieldName)
                                    CheckObj = CheckField.GetValue(ClsRef_Header)
                                    ClsVal_DKind.Cls_CheckBox(intBufCtrlCnt).SetCheckBox.Checked = CBool(ChangeValueType(CheckField, CheckObj, False))

                                Case Else
                            End Select
                        End If
                    Next intCnt

                    '明細部
                    Dim MeisaiRCount As Integer = (ClsRef_Meisai.Length - 1)
                    ' The load walks every element of ClsRef_Meisai, so the form must provide
                    ' control slots for as many rows as the array holds.
                    For intCnt = 0 To MeisaiRCount
                        For ForCount = 0 To MeisaiFieldMaxCnt
                            Dim FieldInfo_Work As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing

                            strFieldName = _
                                   ClsPub_SystemTableWrite.GetTableFieldName( _
                                   MeisaiTable, _
                                   ForCount, _
                                   FieldInfo_Work, _
                                   IntVal_DataNo)
                            ' As in the header loop, fields not flagged for input are skipped
                            ' before any slot is computed.
                            If FieldInfo_Work.Bln_CtrlDataInput = False Then
                                Continue For
                            End If

                            '--------------------------------------------------------------------------------------
                            intBufCtrlCnt = MeisaiCtrlIndex.Items(ForCount)
                            '--------------------------------------------------------------------------------------


                            intBufCtrlCnt = intBufCtrlCnt + (MaxHeadField + (MaxMeisaiField * intCnt))

                            ' The slot computed above is the field's position within one row plus
                            ' the header block plus one full row stride per earlier row; with
                            ' MaxHeadField 10, MaxMeisaiField 6, row 2 and a row slot of 3, the
                            ' control used is 3 + 10 + 6 × 2 = 25.
                            If Not String.IsNullOrEmpty(strFieldName) Then      'フィールド名がある場合
                                Select Case FieldInfo_Work.Int_ControlKind
                                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                                        ' Each detail field goes through the same order of checks
                                        ' as a header field: drop-down flag, then ID flag, then
                                        ' date input, then plain text.
                                        If (FieldInfo_Work.Int_Specially_InputStyle And _
                                            NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) <> 0 Then

                                            'コンボボックスタイプの場合
                                            ComboBox_Work = ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetComboBox
                                            For intCnt2 = 0 To ComboBox_Work.Items.Count - 1
                                                If DirectCast(ComboBox_Work.Items(intCnt2), NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind _
                                                   = ClsRef_Meisai(intCnt).GetType.GetField(strFieldName).GetValue(ClsRef_Meisai(intCnt)) Then
                                                    ComboBox_Work.SelectedIndex = intCnt2
                                                    Exit For
                                                End If
                                            Next
                                            ComboBox_Work = Nothing
                                        ElseIf (FieldInfo_Work.Int_Specially_InputStyle And _
                                            NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue) <> 0 Then

                                            'ID.0->0
                                            objWork_Data = Nothing
                                            lngWork = 0
                                            ' The detail ID path matches the header one but keeps
                                            ' its values in the method-level work variables, which
                                            ' are reset to Nothing and 0 for each field before
                                            ' use.
                                            objWork_Field = ClsRef_Meisai(intCnt).GetType.GetField(strFieldName).GetValue(ClsRef_Meisai(intCnt))
                                            If objWork_Field IsNot Nothing AndAlso IsNumeric(objWork_Field) Then
                                                lngWork = CLng(objWork_Field)
                                            End If
                                            If lngWork = 0 Then
                                                ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Tag = Nothing
                                                ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Text = Nothing
                                            Else
                                                intWork_DataCnt = 0
                                                intWork_FileNo = CType(ClsPub_DataFile.UseTableName(FieldInfo_Work.Int_LinkTableNo), NSDDataFile.NSD_DataFileInfoName).FileNo
                                                ' On a failed read the Tag and text of this row's
                                                ' box keep their earlier values, as in the header.
                                                If ClsPub_DataFile.Read_DataFile(objWork_Data, intWork_DataCnt, intWork_FileNo, lngWork, Nothing) = True Then
                                                    ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Tag = lngWork
                                                    strUseField = ClsPub_SystemTableWrite.GetTableFieldName(CType(FieldInfo_Work.Int_LinkTableNo, NSDSystemTable.TableNo), CInt(FieldInfo_Work.Str_LinkFieldNo), -1)
                                                    ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Text = CType(objWork_Data.GetType.GetField(strUseField).GetValue(objWork_Data), String)
                                                End If
                                            End If
                                        ElseIf FieldInfo_Work.Txt_InputString = NSDTextBox.INPUT_STRING.DateNo Then
                                            'Ｔｅｘｔ日付
                                            Dim Work As Object = ClsRef_Meisai(intCnt).GetType.GetField(strFieldName).GetValue(ClsRef_Meisai(intCnt))
                                            ' Detail dates follow the header rule: strings and
                                            ' dates are both accepted, and an empty string or the
                                            ' default date leaves the box empty.
                                            If TypeOf (Work) Is String Then
                                                If String.IsNullOrEmpty(CType(Work, String)) Then
                                                    ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Text = Nothing
                                                Else
                                                    ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Text = CType(ClsWorkTime.DateFormat(Work, "yyyy/MM/dd"), String)
                                                End If
                                            Else
                                                If Work = CDate(Nothing) Then
                                                    ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Text = Nothing
                                                Else
                                                    ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Text = CType(ClsWorkTime.DateFormat(Work, "yyyy/MM/dd"), String)
                                                End If
                                            End If
                                        Else
                                            ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Text = CType(ClsRef_Meisai(intCnt).GetType.GetField(strFieldName).GetValue(ClsRef_Meisai(intCnt)), String)
                                        End If

                                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                                        Dim CheckField As System.Reflection.FieldInfo
                                        Dim CheckObj As Object

                                        ' Detail check boxes use the same row-offset slot formula
                                        ' in Cls_CheckBox, so check boxes and text boxes share one
                                        ' slot numbering.
                                        CheckField = ClsRef_Meisai(intCnt).GetType.GetField(strFieldName)
                                        CheckObj = CheckField.GetValue(ClsRef_Meisai(intCnt))
                                        ClsVal_DKind.Cls_CheckBox(intBufCtrlCnt).SetCheckBox.Checked = CBool(ChangeValueType(CheckField, CheckObj, False))
                                    Case Else
                                End Select
                            End If
                        Next
                    Next

                    ClsWorkTime = Nothing

                ' The save direction writes control contents back into the same buffer objects by
                ' reflection, field by field, overwriting each input field that has a control.
                Case NSD_PG_SetCtrlBuffStyle.CtrlToBuffer        'コントロール→バッファ
                    'ヘッダ部
                    For intCnt = 0 To HeaderFieldMaxCnt
                        ' Field metadata and slot lookup mirror the load branch, so a field is
                        ' saved from the same slot it was loaded into.
                        Dim FieldInfo_Work As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing

                        strFieldName = _
                                    ClsPub_SystemTableWrite.GetTableFieldName( _
                                    HeaderTable, _
                                    intCnt, _
                                    FieldInfo_Work, _
                                    IntVal_DataNo)
                        If FieldInfo_Work.Bln_CtrlDataInput = False Then
                            Continue For
                        End If

                        intBufCtrlCnt = HeaderCtrlIndex.Items(intCnt)

                        If Not String.IsNullOrEmpty(strFieldName) Then      'フィールド名がある場合
                            Select Case FieldInfo_Work.Int_ControlKind
                                Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox    'テキストボックスタイプ
                                    ' On save, a drop-down writes the Int_UseKind of its selected
                                    ' item, or -1 when it has none, as the core's
                                    ' control-to-buffer copy does.
                                    If (FieldInfo_Work.Int_Specially_InputStyle And _
                                        NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) <> 0 Then

                                        'ドロップダウン形式----
                                        ClsRef_Header.GetType.GetField(strFieldName). _
                                                   SetValue(ClsRef_Header, _
                                                            If(ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetComboBox.SelectedItem Is Nothing, -1, DirectCast(ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetComboBox.SelectedItem, NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind))

                                    Else
                                        'TextBox
                                        objWork_Tag = ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Text
                                        ' Date input is normalised before storage: text that
                                        ' IsDate accepts is rewritten as yyyy/MM/dd with
                                        ' zero-padded month and day, and text it rejects,
                                        ' including an empty box, becomes Nothing.
                                        If FieldInfo_Work.Txt_InputString = NSDTextBox.INPUT_STRING.DateNo Then
                                            '日付フォーマット
                                            If Not objWork_Tag Is Nothing Then
                                                If IsDate(objWork_Tag) Then
                                                    objWork_Tag = Format(CDate(objWork_Tag), "yyyy/MM/dd")
                                                Else
                                                    objWork_Tag = Nothing
                                                End If
                                            End If
                                        End If

                                        Select Case FieldInfo_Work.Int_Specially_InputStyle
                                            Case NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                                                strWork = FieldInfo_Work.Str_ComboBoxContents

                                                If objWork_Tag Is Nothing Then
                                                    objWork_Tag = 0
                                                Else
                                                    If IsNumeric(objWork_Tag) Then
                                                        objWork_Tag = Convert.ToInt32(objWork_Tag)
                                                    End If
                                                End If

                                            ' The ID flag is tested as a bit, like the tests above.
                                            ' The record number in Tag replaces the typed text
                                            ' whenever the style has Style_SetIDValue set.
                                            Case Else
                                                If (FieldInfo_Work.Int_Specially_InputStyle And _
                                                    NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue) <> 0 Then
                                                    objWork_Tag = ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Tag
                                                End If
                                        End Select

                                        ' The chosen value, which is the typed text, the
                                        ' normalised date or the Tag record number, passes through
                                        ' ChangeValueType with the field's FieldInfo, and the
                                        ' result is what SetValue stores.
                                        objWork_FieldInfo = ClsRef_Header.GetType.GetField(strFieldName)
                                        objWork_Tag = ChangeValueType(objWork_FieldInfo, objWork_Tag, False)
                                        objWork_FieldInfo.SetValue(ClsRef_Header, objWork_Tag)

                                    End If

                                Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox   'チェックボックスタイプ

                                    ' A check box saves its Checked Boolean, converted by
                                    ' ChangeValueType for the target field in the same way as text
                                    ' values.
                                    objWork_Tag = ClsVal_DKind.Cls_CheckBox(intBufCtrlCnt).SetCheckBox.Checked
                                    objWork_FieldInfo = ClsRef_Header.GetType.GetField(strFieldName)
                                    objWork_Tag = ChangeValueType(objWork_FieldInfo, objWork_Tag, False)
                                    objWork_FieldInfo.SetValue(ClsRef_Header, objWork_Tag)

                                Case Else
                            End Select
                        End If
                    Next

                    '明細部
                    For intCnt = 0 To MaxMeisaiCount - 1

                        ' Save walks MaxMeisaiCount rows rather than the array length, so
                        ' ClsRef_Meisai must hold at least that many elements, and each must be an
                        ' object because the field lookups call GetType on it.
                        For intCnt2 = 0 To MeisaiFieldMaxCnt
                            Dim FieldInfo_Work As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing
                            strFieldName = _
                                       ClsPub_SystemTableWrite.GetTableFieldName(MeisaiTable, intCnt2, FieldInfo_Work, IntVal_DataNo)
                            If FieldInfo_Work.Bln_CtrlDataInput = False Then
                                Continue For
                            End If

                            intBufCtrlCnt = MeisaiCtrlIndex.Items(intCnt2)
                            ' The slot uses the same formula as on load, so each row's field is
                            ' read back from the control it was displayed in.
                            intBufCtrlCnt = intBufCtrlCnt + (MaxHeadField + (MaxMeisaiField * intCnt))

                            If Not String.IsNullOrEmpty(strFieldName) Then      'フィールド名がある場合
                                Select Case FieldInfo_Work.Int_ControlKind
                                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                                        ' Same rule as the header: a detail drop-down with no
                                        ' selected item stores -1.
                                        If (FieldInfo_Work.Int_Specially_InputStyle And _
                                            NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) <> 0 Then

                                            'ドロップダウン形式----
                                            ClsRef_Meisai(intCnt).GetType.GetField(strFieldName). _
                                                   SetValue(ClsRef_Meisai(intCnt), _
                                                            If(ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetComboBox.SelectedItem Is Nothing, -1, DirectCast(ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetComboBox.SelectedItem, NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind))
                                        Else
                                            'TextBox
                                            objWork_Tag = ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Text
                                            ' Detail dates are normalised the same way as header
                                            ' dates before conversion.
                                            If FieldInfo_Work.Txt_InputString = NSDTextBox.INPUT_STRING.DateNo Then
                                                '日付フォーマット
                                                If Not objWork_Tag Is Nothing Then
                                                    If IsDate(objWork_Tag) Then
                                                        objWork_Tag = Format(CDate(objWork_Tag), "yyyy/MM/dd")
                                                    Else
                                                        objWork_Tag = Nothing
                                                    End If
                                                End If
                                            End If

                                            Select Case FieldInfo_Work.Int_Specially_InputStyle
                                                Case NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                                                    strWork = FieldInfo_Work.Str_ComboBoxContents

                                                    If objWork_Tag Is Nothing Then
                                                        objWork_Tag = 0
                                                    Else
                                                        If IsNumeric(objWork_Tag) Then
                                                            objWork_Tag = Convert.ToInt32(objWork_Tag)
                                                        End If
                                                    End If

                                                Case Else
                                                    ' For an ID field the stored value is the Tag placed
                                                    ' by the load branch: the record number read then,
                                                    ' or Nothing when the field was 0 at load.
                                                    If (FieldInfo_Work.Int_Specially_InputStyle And _
                                                        NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue) <> 0 Then
                                                        objWork_Tag = ClsVal_DKind.Cls_TextBox(intBufCtrlCnt).SetTextBox.Tag
                                                    End If
                                            End Select

                                            ' Each detail field is stored in the element for its
                                            ' row, found by reflection on that element's own type.
                                            objWork_FieldInfo = ClsRef_Meisai(intCnt).GetType.GetField(strFieldName)
                                            objWork_Tag = ChangeValueType(objWork_FieldInfo, objWork_Tag, False)
                                            objWork_FieldInfo.SetValue(ClsRef_Meisai(intCnt), objWork_Tag)

                                        End If

                                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox   'チェックボックスタイプ

                                        ' Detail check boxes are saved from the same offset slot
                                        ' that the load branch used.
                                        objWork_Tag = ClsVal_DKind.Cls_CheckBox(intBufCtrlCnt).SetCheckBox.Checked
                                        objWork_FieldInfo = ClsRef_Meisai(intCnt).GetType.GetField(strFieldName)
                                        objWork_Tag = ChangeValueType(objWork_FieldInfo, objWork_Tag, False)
                                        objWork_FieldInfo.SetValue(ClsRef_Meisai(intCnt), objWork_Tag)
                                    Case Else

                                End Select
                            End If
                        Next
                    Next
            End Select

            ClsWorkStrc = Nothing

            Exit Sub

        Catch ex As Exception
            ' Throw with no argument rethrows the caught exception with its original stack trace.
            Throw

        Finally
            ' The culture saved on entry is restored on every exit path, including the rethrow, so
            ' the invariant setting does not stay on the caller's thread.
            Threading.Thread.CurrentThread.CurrentCulture = ClsSaveCulture

        End Try
    End Sub
End Class
