' Copies values between a record object and the form's text boxes, combo boxes and check boxes, in
' either direction, or resets the record, the controls or both, depending on the style passed to
' SetCtrlToDataBuffer. Every branch walks the table's field positions and gets each field's name
' and attributes from Cls_SystemTableWrite. It maps the position to a control slot through the
' table's item index and reads or writes the record field by reflection on that name. Text box
' fields are split further by their special input style: combo values, code numbers, record IDs
' resolved through a linked data file, dates and plain text. The control collection, table number,
' data style and the table-definition and data-file helpers are members of the enclosing class and
' must be set before the call.
Option Strict Off
Option Explicit On

Imports SyneLin

Partial Public Class NSDClass

    Partial Class NSD_ControlToBuffer_Info
        Implements IDisposable

        ''' <summary>
        '''ｺﾝﾄﾛｰﾙ→バッファへの転送
        ''' </summary>
        Sub SetCtrlToDataBuffer(ByVal IntVal_Style As NSD_PG_SetCtrlBuffStyle, ByRef ClsRef_TableInfo As Object, ByVal Int64Val_RecodeID As Long)
            ' All the work runs inside this Try, and its Catch is empty. An exception from any
            ' field stops the loop at that field, leaving earlier fields already transferred and
            ' later ones untouched, and the caller gets no signal.
            Try
                ' Without a control collection the method returns at once for every style,
                ' including the buffer-only clear.
                If Cls_CtrlInfo Is Nothing Then Exit Sub
                Dim IntLoopCnt As Integer

                Dim IntFieldMaxCnt As Integer

                Dim TableItemIndex As NSDSystemTableWrite.NSDTableItemIndexInfo

                ' The field count and the position-to-control map both depend on the current table
                ' number and data style. They are fetched once here and shared by every branch,
                ' whose loops run from 0 through IntFieldMaxCnt inclusive.
                IntFieldMaxCnt = Cls_SystemTableWrite.GetTableFieldMaxCount(IntCls_SetTableNo, IntCls_DataStyleNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
                ' TableItemIndex.Items(n) gives the control slot for field position n. That one
                ' slot indexes Cls_TextBox or Cls_CheckBox, depending on the field's control kind.
                TableItemIndex = Cls_SystemTableWrite.TableCtrlIndex(CInt(IntCls_SetTableNo), IntCls_DataStyleNo)

                Select Case IntVal_Style

                    Case NSD_PG_SetCtrlBuffStyle.BufferToCtrl
                        ' Only this direction tests the record for Nothing. The other directions
                        ' use it directly, so a missing record there raises an exception that the
                        ' outer Try absorbs.
                        If ClsRef_TableInfo Is Nothing = True Then Exit Sub

                        ' There is only a Case Else branch, so every table number takes the same
                        ' generic mapping.
                        Select Case IntCls_SetTableNo


                            Case Else

                                '50)	'コントロールと印字用カラム構造体変数との対応付け
                                Dim Cls_Date As New NSDDate
                                Dim WorkMdlName As String
                                Dim Cls_ComboBox As ComboBox
                                For IntLoopCnt = 0 To IntFieldMaxCnt
                                    Dim FieldAttributeInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo
                                    ' Reset before each lookup so nothing from the previous
                                    ' position carries into this position's attributes.
                                    FieldAttributeInfo = Nothing
                                    WorkMdlName = Cls_SystemTableWrite.GetTableFieldName(IntCls_SetTableNo, IntLoopCnt, FieldAttributeInfo)

                                    Dim IntIdx As Integer
                                    ' The slot is looked up even for positions whose field name
                                    ' comes back empty; the check below then skips those
                                    ' positions.
                                    IntIdx = TableItemIndex.Items(IntLoopCnt)
                                    If String.IsNullOrEmpty(WorkMdlName) = False Then
                                        ' The With target is the text box slot. The check box case
                                        ' further down reaches Cls_CheckBox directly with the same
                                        ' slot index.
                                        With Cls_CtrlInfo.Cls_TextBox(IntIdx)
                                            Select Case FieldAttributeInfo.Int_ControlKind

                                                Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                                                    ' Here the special input style is tested as a bit
                                                    ' set. Under Option Strict Off the And result counts
                                                    ' as True whenever the combo flag bit is present,
                                                    ' whatever other bits come with it.
                                                    If (FieldAttributeInfo.Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) Then
                                                        'コンボボックスにセット?

                                                        If .SetComboBox Is Nothing = True Then Continue For
                                                        ' A combo-flagged field with no attached combo box
                                                        ' is skipped. One that has a combo box never reaches
                                                        ' the text handling below.
                                                        Cls_ComboBox = .SetComboBox

                                                        Dim IntLoopCnt2 As Integer

                                                        ' Items of the use-kind type are matched by their
                                                        ' Int_UseKind against the record value; any other
                                                        ' item is matched by its position. Example: with
                                                        ' plain items and a record value of 2, index 2 is
                                                        ' selected. With a use-kind item at index 1 whose
                                                        ' Int_UseKind is 5, that item is selected when the
                                                        ' record holds 5. If nothing matches, the previous
                                                        ' selection stays, and each comparison is late
                                                        ' bound.
                                                        For IntLoopCnt2 = 0 To Cls_ComboBox.Items.Count - 1
                                                            If TypeOf Cls_ComboBox.Items(IntLoopCnt2) Is NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo Then

                                                                If CType(Cls_ComboBox.Items(IntLoopCnt2), NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind = ClsRef_TableInfo.GetType.GetField(WorkMdlName).GetValue(ClsRef_TableInfo) Then
                                                                    Cls_ComboBox.SelectedIndex = IntLoopCnt2
                                                                    Exit For
                                                                End If

                                                            ElseIf IntLoopCnt2 = ClsRef_TableInfo.GetType.GetField(WorkMdlName).GetValue(ClsRef_TableInfo) Then

                                                                Cls_ComboBox.SelectedIndex = IntLoopCnt2
                                                                Exit For

                                                            End If


                                                        Next

                                                        Cls_ComboBox = Nothing
                                                        ' Skips the text box handling below for this field
                                                        ' once the combo box has been set.
                                                        Continue For
                                                    End If
                                                    Dim Fld_Info As Reflection.FieldInfo
                                                    ' GetField finds only public fields by this name. A
                                                    ' name the record type lacks makes the field skipped
                                                    ' rather than failing.
                                                    Fld_Info = ClsRef_TableInfo.GetType.GetField(WorkMdlName)

                                                    If Fld_Info Is Nothing Then
                                                        Continue For
                                                    End If

                                                    ' Unlike the bit test above, the style is compared
                                                    ' here as a whole value, so a field that carries
                                                    ' more than one flag falls to Case Else.
                                                    Select Case FieldAttributeInfo.Int_Specially_InputStyle
                                                        Case NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo


                                                            ' Array fields are left as they are. Otherwise the
                                                            ' box shows the value as text, and its Tag receives
                                                            ' the record ID passed in by the caller.
                                                            If Fld_Info.FieldType.IsArray Then Exit Select
                                                            .SetTextBox.Text = CStr(Fld_Info.GetValue(ClsRef_TableInfo))
                                                            .SetTextBox.Tag = Int64Val_RecodeID

                                                        Case NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue

                                                            Dim Int64_Val As Long
                                                            Dim Obj_Val As Object

                                                            Dim Obj_ReadCnt As Object = Nothing
                                                            Int64_Val = 0
                                                            ' A link ID is taken only from a non-null numeric
                                                            ' value. Nothing, an empty string or non-numeric
                                                            ' text leaves it at 0. Example: "12" gives 12 and a
                                                            ' lookup, while "" gives 0 and a cleared box.
                                                            Obj_Val = ClsRef_TableInfo.GetType.GetField(WorkMdlName).GetValue(ClsRef_TableInfo)
                                                            If Obj_Val IsNot Nothing Then
                                                                If IsNumeric(Obj_Val) Then
                                                                    Int64_Val = CLng(Obj_Val)
                                                                End If
                                                            End If

                                                            ' Zero counts as no link, so Text and Tag are both
                                                            ' emptied without reading the data file.
                                                            If Int64_Val = 0 Then

                                                                '見つからない場合表示クリア
                                                                .SetTextBox.Tag = Nothing
                                                                .SetTextBox.Text = Nothing

                                                            Else

                                                                Dim Int_ReadCnt As Integer = 0
                                                                Dim Enm_FileNo As NSDDataFile.NSD_FILE_NO
                                                                ' The field's linked table number selects an entry
                                                                ' of Cls_DataFile.UseTableName. That entry's FileNo
                                                                ' tells Read_DataFile which data file holds the
                                                                ' linked record.
                                                                Enm_FileNo = (CType(Cls_DataFile.UseTableName(FieldAttributeInfo.Int_LinkTableNo), NSDDataFile.NSD_DataFileInfoName)).FileNo

                                                                ' When the read fails, Text and Tag are cleared.
                                                                If Cls_DataFile.Read_DataFile(Obj_ReadCnt, Int_ReadCnt, Enm_FileNo, Int64_Val, Nothing) = True Then

                                                                    '見つかった場合画面へ表示
                                                                    .SetTextBox.Tag = Int64_Val
                                                                    Dim WorkMdlName_LinkField As String
                                                                    ' The linked record's display field is named from
                                                                    ' the link table and Str_LinkFieldNo, converted with
                                                                    ' CInt. That attribute must therefore hold numeric
                                                                    ' text.
                                                                    WorkMdlName_LinkField = Cls_SystemTableWrite.GetTableFieldName(CType(FieldAttributeInfo.Int_LinkTableNo, NSDSystemTable.TableNo), CInt(FieldAttributeInfo.Str_LinkFieldNo), -1)

                                                                    ' A successful read that returns no record object
                                                                    ' sets the Tag but leaves the previous Text in
                                                                    ' place.
                                                                    If Obj_ReadCnt IsNot Nothing Then
                                                                        ' The box shows the linked record's display field,
                                                                        ' not the ID. The ID stays in the Tag, which the
                                                                        ' control-to-buffer path writes back.
                                                                        .SetTextBox.Text = CStr(Obj_ReadCnt.GetType.GetField(WorkMdlName_LinkField).GetValue(Obj_ReadCnt))

                                                                        If .SetLinkInfoObject IsNot Nothing Then
                                                                            If TypeOf .SetLinkInfoObject Is NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo Then

                                                                                '連動Label設定がある場合、Labelへ連動テーブル情報を表示
                                                                                Dim Work_LinkInfo As NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo

                                                                                Work_LinkInfo = CType(.SetLinkInfoObject, NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo)

                                                                                ' Only labels whose LinkTableNo equals this field's
                                                                                ' linked table are filled. One link info object can
                                                                                ' therefore hold labels for several tables, and each
                                                                                ' ID box updates only its own.
                                                                                If Work_LinkInfo.Cls_LinkLabelList Is Nothing = False Then
                                                                                    Dim IntLoopCnt3 As Integer
                                                                                    For IntLoopCnt3 = 0 To Work_LinkInfo.Cls_LinkLabelList.Count - 1
                                                                                        Dim Work_TypeInfo As NSD_PG_CtrlInfo.NSD_PG_LINK_LABEL_INFO
                                                                                        ' Empty entries in the label list are skipped
                                                                                        ' without ending the loop.
                                                                                        If Work_LinkInfo.Cls_LinkLabelList(IntLoopCnt3) Is Nothing = False Then
                                                                                            Work_TypeInfo = CType(Work_LinkInfo.Cls_LinkLabelList(IntLoopCnt3), NSD_PG_CtrlInfo.NSD_PG_LINK_LABEL_INFO)
                                                                                            If CInt(Work_TypeInfo.LinkTableNo) = FieldAttributeInfo.Int_LinkTableNo Then

                                                                                                Dim Str_LabelValue As String

                                                                                                Str_LabelValue = Nothing
                                                                                                Try

                                                                                                    ' A missing or unreadable field name is absorbed by
                                                                                                    ' this inner Try, so a bad label setting blanks one
                                                                                                    ' label instead of ending the whole transfer.
                                                                                                    Str_LabelValue = CStr(Obj_ReadCnt.GetType.GetField(Work_TypeInfo.LinkFieldName).GetValue(Obj_ReadCnt))
                                                                                                Catch ex As Exception

                                                                                                End Try

                                                                                                ' When the read above failed, Str_LabelValue is
                                                                                                ' still Nothing, so the label is blanked rather than
                                                                                                ' keeping an earlier record's text.
                                                                                                Work_TypeInfo.Label.Text = Str_LabelValue
                                                                                            End If
                                                                                        End If

                                                                                    Next
                                                                                End If

                                                                            End If
                                                                        End If
                                                                    End If


                                                                Else

                                                                    '見つからない場合表示クリア
                                                                    .SetTextBox.Tag = Nothing
                                                                    .SetTextBox.Text = Nothing
                                                                End If

                                                            End If
                                                        Case Else
                                                            Select Case FieldAttributeInfo.Txt_InputString

                                                                ' Date fields may hold either a string or a Date.
                                                                ' Both are shown through DateFormat with the
                                                                ' yyyy/MM/dd pattern.
                                                                Case NSDTextBox.INPUT_STRING.DateNo

                                                                    Dim Obj_Val As Object

                                                                    Obj_Val = Fld_Info.GetValue(ClsRef_TableInfo)
                                                                    If TypeOf Obj_Val Is String Then
                                                                        If String.IsNullOrEmpty(CStr(Obj_Val)) = True Then
                                                                            .SetTextBox.Text = Nothing
                                                                        Else
                                                                            .SetTextBox.Text = Cls_Date.DateFormat(Obj_Val, "yyyy/MM/dd")
                                                                        End If
                                                                    Else

                                                                        ' A non-string value equal to the default Date,
                                                                        ' which is what CDate(Nothing) yields, counts as
                                                                        ' empty. The box is cleared instead of showing that
                                                                        ' earliest date.
                                                                        If Obj_Val = CDate(Nothing) Then
                                                                            .SetTextBox.Text = Nothing
                                                                        Else
                                                                            .SetTextBox.Text = Cls_Date.DateFormat(Obj_Val, "yyyy/MM/dd")
                                                                        End If

                                                                    End If
                                                                Case Else
                                                                    ' As in the code-number case, array fields leave the
                                                                    ' box showing whatever it already holds.
                                                                    If Fld_Info.FieldType.IsArray Then Exit Select
                                                                    .SetTextBox.Text = CStr(Fld_Info.GetValue(ClsRef_TableInfo))
                                                            End Select
                                                    End Select

                                                Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                                                    Dim Fld_Info As Reflection.FieldInfo
                                                    Dim Obj_Val As Object

                                                    ' Unlike the text box path, there is no test for a
                                                    ' missing field here. A name the record type lacks
                                                    ' raises an exception that the outer Try absorbs,
                                                    ' ending the transfer at this field.
                                                    Fld_Info = ClsRef_TableInfo.GetType.GetField(WorkMdlName)
                                                    Obj_Val = Fld_Info.GetValue(ClsRef_TableInfo)
                                                    Cls_CtrlInfo.Cls_CheckBox(IntIdx).SetCheckBox.Checked = CBool(ChangeValueType(Fld_Info, Obj_Val, False))


                                            End Select
                                        End With

                                    End If

                                Next
                                Cls_Date = Nothing

                        End Select

                    ' Each control's value is first gathered into Obj_Value and then written to
                    ' the record field of the same name.
                    Case NSD_PG_SetCtrlBuffStyle.CtrlToBuffer
                        Select Case IntCls_SetTableNo

                            Case Else
                                '50)	'コントロールと印字用カラム構造体変数との対応付け
                                Dim WorkMdlName As String
                                Dim Cls_Date As New NSDDate
                                For IntLoopCnt = 0 To IntFieldMaxCnt
                                    Dim FieldAttributeInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo
                                    FieldAttributeInfo = Nothing
                                    WorkMdlName = Cls_SystemTableWrite.GetTableFieldName(IntCls_SetTableNo, IntLoopCnt, FieldAttributeInfo)

                                    Dim IntIdx As Integer
                                    IntIdx = TableItemIndex.Items(IntLoopCnt)

                                    If String.IsNullOrEmpty(WorkMdlName) = False Then
                                        With Cls_CtrlInfo.Cls_TextBox(IntIdx)


                                            Dim Fld_Info As Reflection.FieldInfo

                                            ' Fld_Info can be Nothing when the record type lacks
                                            ' the field; such a field is skipped.
                                            Fld_Info = ClsRef_TableInfo.GetType.GetField(WorkMdlName)

                                            ' Obj_Value stays Nothing whenever no branch sets it,
                                            ' for example for an empty date box. That Nothing then
                                            ' goes through ChangeValueType into the field.
                                            Dim Obj_Value As Object = Nothing

                                            Select Case FieldAttributeInfo.Int_ControlKind

                                                Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                                                    ' The combo branch is chosen before Fld_Info is
                                                    ' tested, so it runs even when the record lacks the
                                                    ' field; the write itself is skipped later at the
                                                    ' Fld_Info test.
                                                    If (FieldAttributeInfo.Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) Then
                                                        'コンボボックスにセット?

                                                        If .SetComboBox IsNot Nothing Then
                                                            ' A use-kind item stores its Int_UseKind as an
                                                            ' Integer. Any other item stores the selected index,
                                                            ' which is -1 when nothing is selected.
                                                            If TypeOf .SetComboBox.SelectedItem Is NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo Then

                                                                ' 数値で保存する(文字列の項目に列挙名を書かない)
                                                                Obj_Value = CInt(CType(.SetComboBox.SelectedItem, NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind)
                                                            Else
                                                                Obj_Value = CType(.SetComboBox.SelectedIndex, Object)
                                                            End If

                                                        Else
                                                            ' A combo-flagged field without a combo box writes
                                                            ' nothing, so the record field keeps its value.
                                                            Continue For
                                                        End If

                                                    ElseIf Fld_Info IsNot Nothing Then
                                                        Select Case FieldAttributeInfo.Txt_InputString

                                                            Case NSDTextBox.INPUT_STRING.DateNo

                                                                ' A non-empty date is reformatted to yyyy/MM/dd
                                                                ' before it is stored; an empty box leaves Obj_Value
                                                                ' as Nothing.
                                                                If String.IsNullOrEmpty(.SetTextBox.Text) = False Then
                                                                    Obj_Value = Cls_Date.DateFormat(.SetTextBox.Text, "yyyy/MM/dd")
                                                                End If

                                                            Case Else
                                                                ' For ID fields the value comes from the Tag, which
                                                                ' holds the ID set when the record was shown, or
                                                                ' Nothing after a clear. The Text holds only the
                                                                ' linked display field.
                                                                If FieldAttributeInfo.Int_Specially_InputStyle = NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue Then
                                                                    Obj_Value = .SetTextBox.Tag
                                                                Else

                                                                    Obj_Value = .SetTextBox.Text
                                                                End If
                                                        End Select
                                                    End If

                                                Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                                                    ' A check box gives its Checked state as a Boolean,
                                                    ' which then goes through ChangeValueType like every
                                                    ' other value.
                                                    Obj_Value = CType(Cls_CtrlInfo.Cls_CheckBox(IntIdx).SetCheckBox.Checked, Object)


                                            End Select

                                            ' The order matters here. The missing-field test must
                                            ' come before ChangeValueType uses Fld_Info, and array
                                            ' fields are skipped only after conversion, so no
                                            ' control value is ever written into an array field.
                                            If Fld_Info Is Nothing Then Continue For
                                            Obj_Value = ChangeValueType(Fld_Info, Obj_Value, False)
                                            If Fld_Info.FieldType.IsArray = True Then Continue For
                                            Fld_Info.SetValue(ClsRef_TableInfo, Obj_Value)
                                        End With
                                    End If


                                Next
                                Cls_Date = Nothing
                        End Select

                    Case Else

                        ' ClearBufferCtrl passes both this test and the control test below, so the
                        ' record is cleared first and the controls second.
                        If IntVal_Style = NSD_PG_SetCtrlBuffStyle.ClearBuffer OrElse IntVal_Style = NSD_PG_SetCtrlBuffStyle.ClearBufferCtrl Then
                            '----バッファクリア
                            For IntLoopCnt = 0 To IntFieldMaxCnt
                                Dim WorkMdlName As String
                                Dim FieldAttributeInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo
                                FieldAttributeInfo = Nothing
                                WorkMdlName = Cls_SystemTableWrite.GetTableFieldName(IntCls_SetTableNo, IntLoopCnt, FieldAttributeInfo)
                                If String.IsNullOrEmpty(WorkMdlName) = False Then
                                    ' Combo-flagged fields are reset to the USE_OK use kind rather
                                    ' than emptied; every other named field is set to Nothing.
                                    If (FieldAttributeInfo.Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) Then
                                        'コンボボックスにセット?
                                        ClsRef_TableInfo.GetType.GetField(WorkMdlName).SetValue(ClsRef_TableInfo, NSDDataFile.NSD_DATA_USE_KIND.USE_OK)
                                    Else
                                        ' There is no missing-field test in this loop. If GetField
                                        ' returns Nothing, the exception ends the clear at that
                                        ' field.
                                        ClsRef_TableInfo.GetType.GetField(WorkMdlName).SetValue(ClsRef_TableInfo, Nothing)
                                    End If
                                End If
                            Next
                        End If


                        ' Controls are reset to each field's configured initial value from the
                        ' table definition, not simply blanked.
                        If IntVal_Style = NSD_PG_SetCtrlBuffStyle.ClearCtrl OrElse IntVal_Style = NSD_PG_SetCtrlBuffStyle.ClearBufferCtrl Then
                            '----コントロールクリア
                            For IntLoopCnt = 0 To IntFieldMaxCnt
                                Dim FieldAttributeInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo
                                FieldAttributeInfo = Nothing
                                Dim WorkMdlName As String
                                WorkMdlName = Cls_SystemTableWrite.GetTableFieldName(IntCls_SetTableNo, IntLoopCnt, FieldAttributeInfo)

                                Dim IntIdx As Integer
                                IntIdx = TableItemIndex.Items(IntLoopCnt)
                                If String.IsNullOrEmpty(WorkMdlName) = False Then
                                    Dim Cls_TextBoxInfo As NSDTextBox = Cls_CtrlInfo.Cls_TextBox(IntIdx)
                                    With Cls_TextBoxInfo
                                        Select Case FieldAttributeInfo.Int_ControlKind
                                            Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                                                ' Here Cls_TextBoxInfo is tested for Nothing before
                                                ' it is used, and the combo flag is read as a bit,
                                                ' as in the other branches.
                                                If Cls_TextBoxInfo IsNot Nothing AndAlso (FieldAttributeInfo.Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) AndAlso .SetComboBox IsNot Nothing Then
                                                    'コンボボックスにセット?

                                                    Dim Cls_ComboBox As ComboBox = .SetComboBox
                                                    ' Setting -1 first makes the following assignment a
                                                    ' real change of selection, even when the default
                                                    ' equals the current index.
                                                    Cls_ComboBox.SelectedIndex = -1

                                                    Dim DefaultComboIndex As Integer = 0
                                                    ' A numeric initial value is used as the default
                                                    ' index, falling back to 0 when it points past the
                                                    ' last item. Example: with three items, "2" selects
                                                    ' index 2, "5" selects index 0 and a non-numeric
                                                    ' value selects 0.
                                                    If IsNumeric(Cls_SystemTableWrite.TableInfo(CInt(IntCls_SetTableNo), IntCls_DataStyleNo).Items(IntLoopCnt).Str_InitValue) = True Then
                                                        DefaultComboIndex = Convert.ToInt32(Cls_SystemTableWrite.TableInfo(CInt(IntCls_SetTableNo), IntCls_DataStyleNo).Items(IntLoopCnt).Str_InitValue)
                                                        If Cls_ComboBox.Items.Count - 1 < DefaultComboIndex Then DefaultComboIndex = 0
                                                    End If
                                                    Cls_ComboBox.SelectedIndex = DefaultComboIndex
                                                    Cls_ComboBox = Nothing

                                                Else

                                                    ' A text box without TextInitialize set, or without
                                                    ' an attached text control, keeps its current
                                                    ' contents.
                                                    If Cls_TextBoxInfo IsNot Nothing AndAlso .TextInitialize = True AndAlso .SetTextBox IsNot Nothing Then
                                                        If .SetLinkInfoObject IsNot Nothing Then
                                                            If TypeOf .SetLinkInfoObject Is NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo Then

                                                                '連動Label設定がある場合、Labelへ連動テーブル情報を表示
                                                                Dim Work_LinkInfo As NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo

                                                                Work_LinkInfo = CType(.SetLinkInfoObject, NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo)

                                                                If Work_LinkInfo.Cls_LinkLabelList Is Nothing = False Then
                                                                    Dim IntLoopCnt3 As Integer
                                                                    For IntLoopCnt3 = 0 To Work_LinkInfo.Cls_LinkLabelList.Count - 1
                                                                        Dim Work_TypeInfo As NSD_PG_CtrlInfo.NSD_PG_LINK_LABEL_INFO
                                                                        If Work_LinkInfo.Cls_LinkLabelList(IntLoopCnt3) Is Nothing = False Then
                                                                            Work_TypeInfo = CType(Work_LinkInfo.Cls_LinkLabelList(IntLoopCnt3), NSD_PG_CtrlInfo.NSD_PG_LINK_LABEL_INFO)
                                                                            ' Every label in the list is reset to a fixed
                                                                            ' placeholder text, whatever table it is linked to.
                                                                            Work_TypeInfo.Label.Text = "未選択"
                                                                        End If

                                                                    Next
                                                                End If
                                                            End If
                                                        End If
                                                        ' The text box receives the configured initial value
                                                        ' as a string; an ID box also drops the ID in its Tag.
                                                        .SetTextBox.Text = Cls_SystemTableWrite.TableInfo(CInt(IntCls_SetTableNo), IntCls_DataStyleNo).Items(IntLoopCnt).Str_InitValue
                                                        If FieldAttributeInfo.Int_Specially_InputStyle = NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue Then .SetTextBox.Tag = Nothing
                                                    End If

                                                End If

                                            Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                                                ' CBool2 turns the initial-value string into the
                                                ' checked state, with False passed as its second
                                                ' argument.
                                                Cls_CtrlInfo.Cls_CheckBox(IntIdx).SetCheckBox.Checked = CBool2(Cls_SystemTableWrite.TableInfo(CInt(IntCls_SetTableNo), IntCls_DataStyleNo).Items(IntLoopCnt).Str_InitValue, False)

                                        End Select
                                    End With
                                End If


                            Next
                        End If

                End Select

            Catch ex As Exception
            End Try


        End Sub

    End Class

End Class
