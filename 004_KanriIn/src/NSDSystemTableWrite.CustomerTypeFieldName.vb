' Maps a field number to a column name and fills a field-description object for four
' customer-related tables, with one private function per table. Each function first sets the
' control kind to a text box. It then picks a case by field number and sets the label, IME mode
' and allowed input, plus optional extras such as skip group, line count, input limit, initial
' value or combo box list. Finally it copies the returned column name into Str_InsideName and
' calls SetExplanation on the same object. Every table puts the shared number column at field 0
' and ends with the same four shared columns (memo, use kind, hidden parent link ID, update date);
' its own columns sit in between and share one skip group number per table.
Partial Public Class NSDSystemTableWrite
    Implements IDisposable

    ''' <summary>
    ''' Describes fields 0 to 8 of the first table: it returns the column name for IntVal_FieldNo
    ''' and writes that field's input settings through the ByRef parameter, so the caller's variable
    ''' sees the changes. Only the members a case assigns are written; every other member keeps
    ''' whatever value the object already held. A reused object can therefore carry Int_SkipGroupNo
    ''' or Int_MaxLineCount over from an earlier field. For example, field 5 sets the memo style and
    ''' a 2048 input limit but leaves Int_SkipGroupNo untouched.
    ''' </summary>
    Private Function GetFieldName_CustomerTypeCInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Stays Nothing when no case matches (field 9 or above, or a negative number), so Nothing
        ' becomes both the returned name and the Str_InsideName written below.
        Dim Str_RetFieldName As String = Nothing
        ' Receives the caught exception through Catch ex, since Visual Basic names are
        ' case-insensitive; it is never read afterwards.
        Dim Ex As Exception
        Try
            With ClsRef_Info
                ' Set before the Select, so every call, including one for a number with no case,
                ' leaves the control kind as a text box.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                Select Case IntVal_FieldNo
                    Case 0
                        ' The number column uses the shared name constant rather than a literal,
                        ' with IME off, digits-only input and the code-number style; the other
                        ' three functions repeat this case unchanged.
                        Str_RetFieldName = StrPub_Field_Name_No
                        .Str_Name = "得意先№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1
                        ' The table's own columns here are fields 1 to 4, and each of them is
                        ' given skip group 9.
                        Str_RetFieldName = "Str_Name"
                        .Str_Name = "お得意先"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Group 9 is assigned only in cases 1 to 4; the shared columns at 0 and 5
                        ' to 8 set no group, so they keep any earlier value on a reused object.
                        .Int_SkipGroupNo = 9
                        ' Both name columns (fields 1 and 2) allow up to 6 lines; the code columns
                        ' at 3 and 4 set no line limit.
                        .Int_MaxLineCount = 6
                    Case 2
                        Str_RetFieldName = "Str_TName"
                        .Str_Name = "取引先"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 9
                        .Int_MaxLineCount = 6
                    Case 3
                        Str_RetFieldName = "Str_BunruiCodeA"
                        .Str_Name = "分類コードA"
                        ' Code columns switch the IME off but still accept all characters, unlike
                        ' the number column which accepts digits only.
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 9
                    Case 4
                        Str_RetFieldName = "Str_BunruiCodeB"
                        .Str_Name = "分類コードB"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 9
                    Case 5
                        ' The shared memo column starts at field 5 in this table; the same four
                        ' shared cases appear at 11, 9 and 21 in the other functions.
                        Str_RetFieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        ' Memo input is capped at 2048 characters, and it is the only field in any
                        ' table with Int_MaxInputCount set.
                        .Int_MaxInputCount = 2048
                    Case 6
                        Str_RetFieldName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Use kind is chosen from a combo list rather than typed freely, though
                        ' the text box still restricts input to digits.
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' Three entries separated by '|', each with three ':'-separated parts; the
                        ' first parts are the digits 0, 1 and 2, which fit the digits-only input
                        ' set above.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 7
                        Str_RetFieldName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' The parent link ID stays in the field list so it has a name and number,
                        ' but it is marked not visible on the input screen.
                        .Bln_InputPgVisible = False
                    Case 8
                        Str_RetFieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        ' The update date uses the DateNo input kind and no special style.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                ' Runs before SetExplanation, so that call receives the object with its column
                ' name already filled in alongside its label.
                .Str_InsideName = Str_RetFieldName
                ' Also called when no case matched, in which case Str_InsideName is Nothing and
                ' only the control kind was freshly set.
                Call SetExplanation(ClsRef_Info)
            End With
        Catch ex
        End Try
        ' Each case assigns the name first, so an exception raised by a later property assignment
        ' still returns the name; one raised earlier returns Nothing.
        Return Str_RetFieldName
    End Function

    ''' <summary>
    ''' Describes fields 0 to 14 of the second table using the same steps as the first function. Its
    ''' own columns sit at 1 to 10, all in skip group 10, and the shared columns move to 11 to 14.
    ''' Field 1 here sets no line limit, whereas the first table's field 1 sets 6, so on a reused
    ''' object an older limit would survive.
    ''' </summary>
    Private Function GetFieldName_CustomerTypeEInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        Dim Str_RetFieldName As String = Nothing
        Dim Ex As Exception
        Try
            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                Select Case IntVal_FieldNo
                    Case 0
                        Str_RetFieldName = StrPub_Field_Name_No
                        .Str_Name = "得意先№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1
                        Str_RetFieldName = "Str_Name"
                        .Str_Name = "お得意先"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Skip group 10 marks every column from field 1 through field 10 in this
                        ' table.
                        .Int_SkipGroupNo = 10
                    Case 2
                        Str_RetFieldName = "Str_NouhinArea"
                        .Str_Name = "納品場所"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10
                        ' Str_NouhinArea allows up to 4 lines and Str_TName at field 4 up to 3; no
                        ' other field in this table sets a line limit.
                        .Int_MaxLineCount = 4
                    Case 3
                        ' Code-like columns here (fields 3, 6, 7 and 9) switch the IME off while
                        ' still accepting all characters.
                        Str_RetFieldName = "Str_TCode"
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10
                    Case 4
                        Str_RetFieldName = "Str_TName"
                        .Str_Name = "取引先"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10
                        .Int_MaxLineCount = 3
                    Case 5
                        Str_RetFieldName = "Str_Hatyuusya"
                        .Str_Name = "発注者"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10
                    Case 6
                        Str_RetFieldName = "Str_NouhinKbn"
                        .Str_Name = "納品区分"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10
                    Case 7
                        Str_RetFieldName = "Str_HatyutenCode"
                        .Str_Name = "発注店コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10
                    Case 8
                        Str_RetFieldName = "Str_HatyutenName"
                        .Str_Name = "発注店名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10
                    Case 9
                        Str_RetFieldName = "Str_JyuryouCheckCode"
                        .Str_Name = "受領確認コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10
                    Case 10
                        Str_RetFieldName = "Str_JyuryouCheckName"
                        .Str_Name = "受領確認者"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10
                    Case 11
                        ' The shared columns start at 11 here, so numbers from 15 upward, or below
                        ' 0, match no case and return Nothing.
                        Str_RetFieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 12
                        Str_RetFieldName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' The same combo list text is written separately in each function, so
                        ' editing one copy leaves the others unchanged.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 13
                        Str_RetFieldName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Hidden on the input screen exactly as in the other tables.
                        .Bln_InputPgVisible = False
                    Case 14
                        Str_RetFieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                ' Copied after the Select for every number, matching or not.
                .Str_InsideName = Str_RetFieldName
                Call SetExplanation(ClsRef_Info)
            End With
        Catch ex
        End Try
        ' Returns the name from the matched case, or Nothing for an unmatched number or an
        ' exception raised before the assignment.
        Return Str_RetFieldName
    End Function

    ''' <summary>
    ''' Describes fields 0 to 12 of the third table. Its own columns sit at 1 to 8, all in skip
    ''' group 11, and the shared columns occupy 9 to 12. Only fields 1 and 5 set a line limit, 6
    ''' each.
    ''' </summary>
    Private Function GetFieldName_CustomerSportInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        Dim Str_RetFieldName As String = Nothing
        Dim Ex As Exception
        Try
            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                Select Case IntVal_FieldNo
                    Case 0
                        Str_RetFieldName = StrPub_Field_Name_No
                        .Str_Name = "得意先№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1
                        Str_RetFieldName = "Str_Name"
                        .Str_Name = "お得意先"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11
                        .Int_MaxLineCount = 6
                    Case 2
                        ' Str_A_Title and Str_A_Content at fields 2 and 3 accept any text with the
                        ' IME on and have no line limit.
                        Str_RetFieldName = "Str_A_Title"
                        .Str_Name = "A欄のタイトル"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11
                    Case 3
                        Str_RetFieldName = "Str_A_Content"
                        .Str_Name = "A欄の内容"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11
                    Case 4
                        Str_RetFieldName = "Str_TCode"
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11
                    Case 5
                        Str_RetFieldName = "Str_TName"
                        .Str_Name = "取引先"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11
                        .Int_MaxLineCount = 6
                    Case 6
                        Str_RetFieldName = "Str_UnsouHouhou"
                        .Str_Name = "運送方法"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11
                    Case 7
                        ' The freight column uses IME off with all characters allowed, like the
                        ' other code-like columns.
                        Str_RetFieldName = "Str_UntinKbn"
                        .Str_Name = "運賃区分"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11
                    Case 8
                        ' Int_Denpyou_Style is the only field in this table with digits-only input
                        ' besides the shared number, use kind and link ID columns.
                        Str_RetFieldName = "Int_Denpyou_Style"
                        .Str_Name = "伝票スタイル"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Starts at "0" through Str_InitValue; no other field in this function
                        ' sets an initial value, so others keep whatever the object held.
                        .Str_InitValue = "0"
                        .Int_SkipGroupNo = 11
                    Case 9
                        ' Shared columns begin at field 9 in this table; 13 and above match no
                        ' case.
                        Str_RetFieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 10
                        Str_RetFieldName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 11
                        Str_RetFieldName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Hidden from the input screen, as in the other tables.
                        .Bln_InputPgVisible = False
                    Case 12
                        Str_RetFieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                ' Filled after the Select so SetExplanation sees the chosen name.
                .Str_InsideName = Str_RetFieldName
                Call SetExplanation(ClsRef_Info)
            End With
        Catch ex
        End Try
        ' Nothing for any number outside 0 to 12.
        Return Str_RetFieldName
    End Function

    ''' <summary>
    ''' Describes fields 0 to 24 of the fourth table, the largest of the four. Its own columns sit
    ''' at 1 to 20, all in skip group 12, and the shared columns are at 21 to 24. The case labels
    ''' are not in numeric order, but every number from 0 to 24 appears exactly once.
    ''' </summary>
    Private Function GetFieldName_CustomerTurnaroundInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        Dim Str_RetFieldName As String = Nothing
        Dim Ex As Exception
        Try
            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                Select Case IntVal_FieldNo
                    Case 0
                        Str_RetFieldName = StrPub_Field_Name_No
                        .Str_Name = "得意先№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1
                        ' Company and shop names open this table in place of the customer name
                        ' used by the other three.
                        Str_RetFieldName = "Str_SyaName"
                        .Str_Name = "社名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                    Case 2
                        Str_RetFieldName = "Str_TenName"
                        .Str_Name = "店名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                    Case 3
                        ' Fields 3 to 7 are code-like columns: IME off, all characters allowed,
                        ' except field 7 which takes digits only.
                        Str_RetFieldName = "Str_MiseCode"
                        .Str_Name = "店コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                    Case 4
                        Str_RetFieldName = "Str_BunruiCode"
                        .Str_Name = "分類コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                    Case 5
                        Str_RetFieldName = "Str_DKbn"
                        .Str_Name = "伝票区分"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                    Case 6
                        Str_RetFieldName = "Str_TCode"
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                    Case 7
                        ' Digits-only input with an initial value of "0", the same setup as
                        ' Int_Denpyou_Style in the third table.
                        Str_RetFieldName = "Int_Denpyou_Style"
                        .Str_Name = "伝票スタイル"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Str_InitValue = "0"
                        .Int_SkipGroupNo = 12
                    Case 8
                        ' Str_Field_A to Str_Field_L occupy fields 8 to 19 in letter order. Most
                        ' allow 3 lines, F (13) and H (15) allow 2, and L (19) allows 5.
                        Str_RetFieldName = "Str_Field_A"
                        .Str_Name = "A欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 3
                    Case 9
                        Str_RetFieldName = "Str_Field_B"
                        .Str_Name = "B欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 3
                    Case 10
                        Str_RetFieldName = "Str_Field_C"
                        .Str_Name = "C欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 3
                    Case 11
                        Str_RetFieldName = "Str_Field_D"
                        .Str_Name = "D欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 3
                    Case 12
                        Str_RetFieldName = "Str_Field_E"
                        .Str_Name = "E欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 3
                    Case 13
                        Str_RetFieldName = "Str_Field_F"
                        .Str_Name = "F欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        ' F is one of the two lettered columns limited to 2 lines.
                        .Int_MaxLineCount = 2
                    Case 14
                        Str_RetFieldName = "Str_Field_G"
                        .Str_Name = "G欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 3
                    ' Listed out of order, but Select Case matches by value, so field 18 still
                    ' maps to Str_Field_K between J at 17 and L at 19.
                    Case 18
                        Str_RetFieldName = "Str_Field_K"
                        .Str_Name = "K欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 3
                    Case 15
                        Str_RetFieldName = "Str_Field_H"
                        .Str_Name = "H欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        ' H is the other lettered column limited to 2 lines.
                        .Int_MaxLineCount = 2
                    Case 16
                        Str_RetFieldName = "Str_Field_I"
                        .Str_Name = "I欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 3
                    Case 17
                        Str_RetFieldName = "Str_Field_J"
                        .Str_Name = "J欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 3
                    Case 19
                        Str_RetFieldName = "Str_Field_L"
                        .Str_Name = "L欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        ' L has the largest line limit in this table, 5 lines.
                        .Int_MaxLineCount = 5
                    Case 20
                        ' Str_TName comes after the lettered columns here, at field 20, while the
                        ' other tables place it among their first few fields.
                        Str_RetFieldName = "Str_TName"
                        .Str_Name = "取引先名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 3
                    Case 21
                        ' Shared columns start at 21 here, so 25 and above match no case.
                        Str_RetFieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 22
                        Str_RetFieldName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 23
                        Str_RetFieldName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Hidden from the input screen, like the link ID in the other three
                        ' functions.
                        .Bln_InputPgVisible = False
                    Case 24
                        Str_RetFieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                ' Set for every number after the Select, including Nothing when none matched.
                .Str_InsideName = Str_RetFieldName
                Call SetExplanation(ClsRef_Info)
            End With
        Catch ex
        End Try
        ' Nothing for any number outside 0 to 24, or when an exception was raised before the name
        ' was assigned.
        Return Str_RetFieldName
    End Function

End Class
