' Describes, field by field, how records in four related tables are entered: each function maps a
' zero-based field number to an internal field name and fills a CYRIBEX_PG_TableFieldInfo with the
' label, IME mode, allowed characters, skip group, line count, initial value and link settings for
' that field. The caller passes a field number and an info object; the function writes into that
' object and returns the same name it stores in Str_InsideName. Each function runs the same steps
' in the same order: set the control kind to text box, pick the case, copy the name, then call
' SetExplanation. In each table field 0 is the No field, and the last four fields are memo, use
' kind, the hidden link-parent ID and the update date.
Option Strict Off
Option Explicit On

Imports SyneLin

Partial Public Class CYRIBEXSystemTableWrite
	Implements System.IDisposable

    ''' <summary>
    ''' Field table for the table whose name label is 百貨店名, numbered 0 to 27. Only the properties
    ''' named in the matching case are written; any other property of ClsRef_Info keeps the value it
    ''' had on entry, so the caller should pass an info object whose other settings it expects to
    ''' keep.
    ''' </summary>
    Private Function GetFieldName_CustomerHyakaten02Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As CYRIBEX_PG_TableFieldInfo) As String
        ' Stays Nothing when IntVal_FieldNo matches no case, so a number below 0 or above 27
        ' returns Nothing and also stores Nothing in Str_InsideName.
        Dim StrRet As String = Nothing

        ' Any exception in the block below is caught and dropped, and the function returns
        ' whatever StrRet held at that moment; the caller gets no other sign of a failure.
        Try

            With ClsRef_Info
                ' Set before the Select so that every field number, including one that matches no
                ' case, leaves the info configured as a text box.
                .Int_ControlKind = CYRIBEX_INPUT_CONTROL_KIND.Kind_TextBox
                ' The case numbers are the field positions, so inserting or reordering a case
                ' shifts the meaning of every later number for callers that step through the
                ' fields in order.
                Select Case IntVal_FieldNo
                    ' Field 0 returns the shared StrPub_Field_Name_No constant rather than a
                    ' literal, so it matches the key field name that the other tables in this
                    ' class use; digits only, with the code-number input style.
                    Case 0
                        StrRet = StrPub_Field_Name_No
                        .Str_Name = "得意先№"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1
                        ' Fields 1 to 23 all share skip group 5, so they form one block for new
                        ' and edit input that is separate from groups 6, 7 and 8 used by the other
                        ' tables here.
                        StrRet = "Str_Name"
                        .Str_Name = "百貨店名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                        ' Most text fields in this table allow 2 lines. Fields 13 to 18 and 22 to
                        ' 23 set no line count and keep whatever value the info already had.
                        .Int_MaxLineCount = 2
                    Case 2
                        StrRet = "Str_IDCode"
                        .Str_Name = "IDコード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                        .Int_MaxLineCount = 2
                    Case 3
                        StrRet = "Str_HCode"
                        .Str_Name = "百貨店コード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                        .Int_MaxLineCount = 2
                    Case 4
                        StrRet = "Str_MiseCode"
                        .Str_Name = "店コード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                        .Int_MaxLineCount = 2
                    Case 5
                        StrRet = "Str_SiireKeitai"
                        .Str_Name = "仕入形態"
                        ' IME is switched on for fields that take Japanese text, such as this 仕入形態
                        ' field, and off for code fields such as 2, 3, 4 and 6.
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                        .Int_MaxLineCount = 2
                    Case 6
                        StrRet = "Str_HinbetuNo"
                        .Str_Name = "品別番号"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        ' Like field 0, this field accepts only digits, although its internal name
                        ' has the Str_ prefix.
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                        .Int_MaxLineCount = 2
                    Case 7
                        StrRet = "Str_A"
                        .Str_Name = "A(百貨店用)"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                        .Int_MaxLineCount = 2
                    Case 8
                        StrRet = "Str_Nefuda"
                        .Str_Name = "値札"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                        .Int_MaxLineCount = 2
                    Case 9
                        StrRet = "Str_TaxKind"
                        .Str_Name = "税種"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                        .Int_MaxLineCount = 2
                    Case 10
                        StrRet = "Str_TCode"
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                        .Int_MaxLineCount = 2
                    Case 11
                        StrRet = "Str_BR"
                        .Str_Name = "BR"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                        .Int_MaxLineCount = 2
                    Case 12
                        StrRet = "Str_TName"
                        .Str_Name = "取引先名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                        .Int_MaxLineCount = 2
                    Case 13
                        StrRet = "Str_NouhinArea"
                        .Str_Name = "納品場所"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        ' No Int_MaxLineCount here or for fields 14 to 18; see the note on field 1
                        ' about properties left unchanged.
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                    Case 14
                        StrRet = "Str_MisedashiArea"
                        .Str_Name = "店出場所"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                    Case 15
                        StrRet = "Str_UribaName"
                        .Str_Name = "売場名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                    Case 16
                        StrRet = "Str_NaisenNo"
                        .Str_Name = "内線"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                    Case 17
                        StrRet = "Str_Tantousya"
                        .Str_Name = "担当者"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                    Case 18
                        StrRet = "Str_NefudaHouHou"
                        .Str_Name = "値札方法"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                    Case 19
                        ' The three column fields get different heights: B 5 lines, C 3 lines, D 4
                        ' lines.
                        StrRet = "Str_ColumnB"
                        .Str_Name = "B欄"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                        .Int_MaxLineCount = 5
                    Case 20
                        StrRet = "Str_ColumnC"
                        .Str_Name = "C欄"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                        .Int_MaxLineCount = 3
                    Case 21
                        StrRet = "Str_ColumnD"
                        .Str_Name = "D欄"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                        .Int_MaxLineCount = 4
                    Case 22
                        ' Both tax calculation fields accept any characters but start with the
                        ' string "0" as their initial value.
                        StrRet = "Str_TaxCalc1"
                        .Str_Name = "税額計算"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Str_InitValue = "0"
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                    Case 23
                        StrRet = "Str_TaxCalc2"
                        .Str_Name = "税抜計算"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Str_InitValue = "0"
                        .Int_SkipGroupNo = 5     '新規、編集時にスキップするグループNO
                    Case 24
                        ' The memo field uses the shared memo name and the memo input style,
                        ' allows up to 2048 characters, and sets no skip group.
                        StrRet = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 25
                        ' Use-kind field: digits only, filled through a combo box.
                        StrRet = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' Three entries separated by "|", each with three colon-separated parts.
                        ' The first part (0, 1 or 2) is the numeric value that fits the
                        ' digits-only input set above, and the second is the label shown.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 26
                        ' Link-parent ID field, held as a 64-bit value by its name; digits only.
                        StrRet = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        ' Hidden from the input program, so the user never types it. It still gets
                        ' a name, and SetExplanation is still called for it.
                        .Bln_InputPgVisible = False
                    Case 27
                        ' Last field of this table: the update date, entered with the date-number
                        ' input type, and like fields 0 and 24 to 26 it has no skip group.
                        StrRet = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                End Select
                ' Copies the chosen name into the info so that the returned string and
                ' Str_InsideName always agree. SetExplanation runs after this assignment, so it is
                ' called only once every property for the field, including this name, has been
                ' set.
                .Str_InsideName = StrRet

                '説明
                SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception

        End Try

        ' Returns the internal field name, or Nothing for an unknown number or an exception raised
        ' before a case assigned the name.
        Return StrRet

    End Function

    ''' <summary>
    ''' Field table for the table whose name label is 得意先名, numbered 0 to 12. Its fields use skip
    ''' group 6 and follow the same steps as the other functions here; properties not written by a
    ''' case keep their earlier values.
    ''' </summary>
    Private Function GetFieldName_CustomerKaguInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As CYRIBEX_PG_TableFieldInfo) As String
        ' Nothing is returned and stored for any number outside 0 to 12.
        Dim StrRet As String = Nothing

        ' Exceptions are dropped here in the same way as in the other field functions.
        Try

            With ClsRef_Info
                .Int_ControlKind = CYRIBEX_INPUT_CONTROL_KIND.Kind_TextBox
                Select Case IntVal_FieldNo
                    ' Same No field setup as the other tables: shared name, digits only,
                    ' code-number style.
                    Case 0
                        StrRet = StrPub_Field_Name_No
                        .Str_Name = "得意先№"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1
                        StrRet = "Str_Name"
                        .Str_Name = "得意先名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        ' Skip group 6 marks fields 1 to 8 as this table's block. The name field
                        ' allows 4 lines, more than the 2 used for the name field in the
                        ' skip-group-5 table.
                        .Int_SkipGroupNo = 6     '新規、編集時にスキップするグループNO
                        .Int_MaxLineCount = 4
                    Case 2
                        StrRet = "Str_EigyousyoCode"
                        .Str_Name = "営業所コード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        ' No line count is set for this field, so the info keeps its earlier
                        ' value; the same holds for fields 4, 5, 6 and 8.
                        .Int_SkipGroupNo = 6     '新規、編集時にスキップするグループNO
                    Case 3
                        StrRet = "Str_EigyousyoName"
                        .Str_Name = "営業所名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 6     '新規、編集時にスキップするグループNO
                        .Int_MaxLineCount = 2
                    Case 4
                        StrRet = "Str_TorihikiKbn"
                        .Str_Name = "取引区分"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 6     '新規、編集時にスキップするグループNO
                    Case 5
                        StrRet = "Str_OrderName"
                        .Str_Name = "ご注文者"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 6     '新規、編集時にスキップするグループNO
                    Case 6
                        StrRet = "Str_TCode"
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 6     '新規、編集時にスキップするグループNO
                    Case 7
                        StrRet = "Str_TName"
                        .Str_Name = "取引先名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 6     '新規、編集時にスキップするグループNO
                        ' The partner name field allows 3 lines here.
                        .Int_MaxLineCount = 3
                    Case 8
                        StrRet = "Str_MeisaiBikou"
                        .Str_Name = "明細備考名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 6     '新規、編集時にスキップするグループNO
                    Case 9
                        ' From here the table ends with the same four fields as the others, with
                        ' the same settings: memo (2048 characters, no skip group), use kind,
                        ' hidden link-parent ID and update date.
                        StrRet = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 10
                        StrRet = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' Same three-entry list as the other tables, with the first part of each
                        ' entry matching the digits-only input.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 11
                        StrRet = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        ' Kept out of the input program in the same way as field 26 of the
                        ' skip-group-5 table.
                        .Bln_InputPgVisible = False
                    Case 12
                        StrRet = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                End Select
                ' Keeps Str_InsideName equal to the return value before SetExplanation is called.
                .Str_InsideName = StrRet

                '説明
                SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception

        End Try

        ' Returns the name, or Nothing when the number matched no case or an exception came first.
        Return StrRet

    End Function


    ''' <summary>
    ''' Field table for the table with the eネットコード field, numbered 0 to 14. Fields 3 to 6 are link
    ''' fields: each has its own group number, and all of them point at field "0" of link table 3
    ''' with the ID-value input style. Skip group 7 covers fields 1 to 10.
    ''' </summary>
    Private Function GetFieldName_CustomerKashiInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As CYRIBEX_PG_TableFieldInfo) As String
        ' Nothing is returned and stored for any number outside 0 to 14.
        Dim StrRet As String = Nothing

        ' Exceptions are dropped here, as in the other field functions.
        Try

            With ClsRef_Info
                .Int_ControlKind = CYRIBEX_INPUT_CONTROL_KIND.Kind_TextBox
                Select Case IntVal_FieldNo
                    Case 0
                        StrRet = StrPub_Field_Name_No
                        .Str_Name = "得意先№"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1
                        StrRet = "Str_Name"
                        .Str_Name = "得意先名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        ' The name field here sets no Int_MaxLineCount, unlike the name fields of
                        ' the other tables, so it keeps the info's earlier value.
                        .Int_SkipGroupNo = 7     '新規、編集時にスキップするグループNO
                    Case 2
                        StrRet = "Str_ECode"
                        .Str_Name = "eネットコード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 7     '新規、編集時にスキップするグループNO
                    Case 3
                        StrRet = "Str_1Code"
                        .Str_Name = "請求先"
                        ' Group 1 contains only this field; the other link fields use groups 2, 3
                        ' and 4, so each of the four link fields forms its own group.
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        ' Link table 3, field 0, passed as a string through IntToString; fields 4,
                        ' 5 and 6 below use the same pair, so all four fields look up the same
                        ' target field.
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = IntToString(0)
                        ' The ID-value input style is set on all four link fields in this table.
                        .Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 7     '新規、編集時にスキップするグループNO
                    Case 4
                        StrRet = "Str_3Code"
                        .Str_Name = "三次店"
                        ' Same link settings as field 3 under group 2.
                        .Int_GroupNo = 2
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = IntToString(0)
                        .Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 7     '新規、編集時にスキップするグループNO
                    Case 5
                        StrRet = "Str_OtodokeCode"
                        .Str_Name = "お届先"
                        .Int_GroupNo = 3
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = IntToString(0)
                        .Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 7     '新規、編集時にスキップするグループNO
                    Case 6
                        StrRet = "Str_ChainCode"
                        .Str_Name = "チェーン店"
                        .Int_GroupNo = 4
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = IntToString(0)
                        .Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 7     '新規、編集時にスキップするグループNO
                    Case 7
                        StrRet = "Str_TCode"
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 7     '新規、編集時にスキップするグループNO
                    Case 8
                        StrRet = "Str_TName"
                        .Str_Name = "取引先名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 7     '新規、編集時にスキップするグループNO
                        ' 3 lines for the partner name, as in the skip-group-6 table.
                        .Int_MaxLineCount = 3
                    Case 9
                        StrRet = "Str_MakerCode"
                        .Str_Name = "メーカーコード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 7     '新規、編集時にスキップするグループNO
                    Case 10
                        ' The only field in this table with the Int_ prefix: digits only, initial
                        ' value "1".
                        StrRet = "Int_CalcStyle"
                        .Str_Name = "計算スタイル"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Str_InitValue = "1"
                        .Int_SkipGroupNo = 7     '新規、編集時にスキップするグループNO
                    Case 11
                        ' Same trailing four fields as the other tables, starting with the memo at
                        ' 2048 characters.
                        StrRet = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 12
                        StrRet = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' Same three-entry use-kind list as in the other tables.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 13
                        StrRet = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        ' Hidden from the input program, like the link-parent ID fields of the
                        ' other tables.
                        .Bln_InputPgVisible = False
                    Case 14
                        StrRet = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                End Select
                ' Copied so the info carries the same name the function returns.
                .Str_InsideName = StrRet

                '説明
                SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception

        End Try

        ' Returns the name, or Nothing for an out-of-range number or an exception raised first.
        Return StrRet
    End Function

    ''' <summary>
    ''' Field table for the table with the お届先 link block, numbered 0 to 14, using skip group 8.
    ''' Fields 2, 3 and 4 share group 1 and link table 28 (fields 1, 2 and 5), but only field 2
    ''' carries the ID-value input style; fields 3 and 4 get the name and address text styles
    ''' instead.
    ''' </summary>
    Private Function GetFieldName_CustomerGyousaiInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As CYRIBEX_PG_TableFieldInfo) As String
        ' Nothing is returned and stored for any number outside 0 to 14.
        Dim StrRet As String = Nothing

        ' Exceptions are dropped here, as in the other field functions.
        Try

            With ClsRef_Info
                .Int_ControlKind = CYRIBEX_INPUT_CONTROL_KIND.Kind_TextBox
                Select Case IntVal_FieldNo
                    Case 0
                        StrRet = StrPub_Field_Name_No
                        .Str_Name = "得意先№"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1
                        StrRet = "Str_Name"
                        .Str_Name = "得意先名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 8     '新規、編集時にスキップするグループNO
                        ' 2 lines for the name, matching the skip-group-5 table rather than the 4
                        ' used by the skip-group-6 table.
                        .Int_MaxLineCount = 2
                    Case 2
                        StrRet = "Str_OtodokeCode"
                        .Str_Name = "お届先コード"
                        ' Group 1 is shared by fields 2, 3 and 4, unlike the other link table,
                        ' where each link field has its own group.
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        ' This field links to field 1 of link table 28; fields 3 and 4 use fields
                        ' 2 and 5 of the same table.
                        .Int_LinkTableNo = 28
                        .Str_LinkFieldNo = IntToString(1)
                        .Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 8     '新規、編集時にスキップするグループNO
                    Case 3
                        StrRet = "Str_OtodokeName"
                        .Str_Name = "お届先名"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        ' The name text style is used instead of the ID-value style, so only field
                        ' 2 in group 1 carries the ID-value style.
                        .Int_InputStyle = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_STYLE.INPUT_NAME
                        .Int_LinkTableNo = 28
                        .Str_LinkFieldNo = IntToString(2)
                        .Int_SkipGroupNo = 8     '新規、編集時にスキップするグループNO
                    Case 4
                        StrRet = "Str_OtodokeAddress"
                        .Str_Name = "お届先住所"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        ' Address text style, and a 2-line limit set just below.
                        .Int_InputStyle = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_STYLE.INPUT_ADDRESS
                        .Int_LinkTableNo = 28
                        ' The trailing ToString is applied to the IntToString result, so the field
                        ' number is stored as the string form of 5.
                        .Str_LinkFieldNo = IntToString(5).ToString
                        .Int_SkipGroupNo = 8     '新規、編集時にスキップするグループNO
                        .Int_MaxLineCount = 2
                    Case 5
                        StrRet = "Str_TName"
                        .Str_Name = "取引先名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 8     '新規、編集時にスキップするグループNO
                        ' The partner name again allows 3 lines.
                        .Int_MaxLineCount = 3
                    Case 6
                        StrRet = "Str_TKbn"
                        .Str_Name = "取引区分"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 8     '新規、編集時にスキップするグループNO
                    Case 7
                        StrRet = "Str_BunruiCode"
                        .Str_Name = "分類コード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 8     '新規、編集時にスキップするグループNO
                    Case 8
                        StrRet = "Str_DenpyouKbn"
                        .Str_Name = "伝票区分"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 8     '新規、編集時にスキップするグループNO
                    Case 9
                        StrRet = "Str_TCode"
                        ' The label here is 取引コード, but the internal name Str_TCode is the same one
                        ' that the other tables pair with the label 取引先コード.
                        .Str_Name = "取引コード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 8     '新規、編集時にスキップするグループNO
                    Case 10
                        StrRet = "Str_MeisaiBikou"
                        .Str_Name = "明細備考名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 8     '新規、編集時にスキップするグループNO
                    Case 11
                        ' Same trailing four fields as the other tables: memo, use kind, hidden
                        ' link-parent ID and update date.
                        StrRet = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 12
                        StrRet = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' Same three-entry use-kind list; the first part of each entry is the
                        ' digit value entered.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 13
                        StrRet = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        ' Kept out of the input program, like the matching field in each of the
                        ' other tables.
                        .Bln_InputPgVisible = False
                    Case 14
                        StrRet = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                End Select
                ' Copied so that Str_InsideName matches the return value before SetExplanation
                ' runs.
                .Str_InsideName = StrRet

                '説明
                SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception
        End Try

        ' Returns the name, or Nothing when no case matched or an exception came before the
        ' assignment.
        Return StrRet
    End Function


End Class
