' Describes, for four customer tables, the field at a given position: each function returns the
' stored field name and fills a field-description object with the settings an input screen uses.
' All four functions follow the same steps. They mark the field as a text box, choose a Case by
' field number to set its label, IME mode, allowed characters and any special style, link, group
' or size limit, then copy the chosen name into Str_InsideName and hand the object to
' SetExplanation. Every table starts with the code-number field at position 0 and ends with the
' same four fields: memo, use kind, link parent ID and update day.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Partial Public Class NSDSystemTableWrite
    Implements IDisposable
    ''' <summary>
    ''' Handles the department-store customer table, whose positions run from 0 to 27. The name is
    ''' the return value, and the display and input settings go into ClsRef_Info. Because the
    ''' parameter is ByRef, the settings reach the caller whether NSD_PG_TableFieldInfo is a class
    ''' or a structure.
    ''' </summary>
    Private Function GetFieldName_CustomerHyakaten02Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Starting at Nothing decides the result for a number with no matching Case, such as 28 or
        ' -1. It is also the result if an exception is thrown before any name is chosen.
        Dim StrVal_FieldName As String = Nothing
        Try

            With ClsRef_Info
                ' This is set before the Select, so every call marks the field as a text box, even
                ' when the number matches no Case.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                ' A Case writes only the properties it lists, and every other property keeps the
                ' value it had on entry. For example, field 13 does not set Int_MaxLineCount, so
                ' an object reused after field 12 would still hold 2.
                Select Case IntVal_FieldNo
                    Case 0
                        ' Position 0 takes its name from the shared public constant and uses the
                        ' code-number style with digits only. The same applies in all four tables.
                        StrVal_FieldName = StrPub_Field_Name_No
                        .Str_Name = "得意先№"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1
                        StrVal_FieldName = "Str_Name"
                        .Str_Name = "百貨店名"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Fields 1 to 23 of this table share skip group 5, and the other tables
                        ' use 6, 7 and 8. Field 0 and the four trailing common fields leave the
                        ' skip group unset.
                        .Int_SkipGroupNo = 5
                        ' Fields 1 to 12 get two lines. Fields 13 to 18 set no line count, and
                        ' fields 19, 20 and 21 set 5, 3 and 4.
                        .Int_MaxLineCount = 2
                    Case 2
                        StrVal_FieldName = "Str_IDCode"
                        .Str_Name = "IDコード"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                        .Int_MaxLineCount = 2
                    Case 3
                        StrVal_FieldName = "Str_HCode"
                        .Str_Name = "百貨店コード"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                        .Int_MaxLineCount = 2
                    Case 4
                        StrVal_FieldName = "Str_MiseCode"
                        .Str_Name = "店コード"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                        .Int_MaxLineCount = 2
                    Case 5
                        StrVal_FieldName = "Str_SiireKeitai"
                        .Str_Name = "仕入形態"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                        .Int_MaxLineCount = 2
                    Case 6
                        ' The name has a Str_ prefix, but input is limited to digits with IME off.
                        StrVal_FieldName = "Str_HinbetuNo"
                        .Str_Name = "品別番号"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 5
                        .Int_MaxLineCount = 2
                    Case 7
                        ' The label marks this column as used for department stores. Like the B, C
                        ' and D columns below, it accepts any characters with IME on.
                        StrVal_FieldName = "Str_A"
                        .Str_Name = "A(百貨店用)"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                        .Int_MaxLineCount = 2
                    Case 8
                        StrVal_FieldName = "Str_Nefuda"
                        .Str_Name = "値札"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                        .Int_MaxLineCount = 2
                    Case 9
                        StrVal_FieldName = "Str_TaxKind"
                        .Str_Name = "税種"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                        .Int_MaxLineCount = 2
                    Case 10
                        StrVal_FieldName = "Str_TCode"
                        .Str_Name = "取引先コード"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                        .Int_MaxLineCount = 2
                    Case 11
                        StrVal_FieldName = "Str_BR"
                        .Str_Name = "BR"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                        .Int_MaxLineCount = 2
                    Case 12
                        StrVal_FieldName = "Str_TName"
                        .Str_Name = "取引先名"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                        .Int_MaxLineCount = 2
                    Case 13
                        StrVal_FieldName = "Str_NouhinArea"
                        .Str_Name = "納品場所"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                    ' This starts a run of fields, 13 through 18, that set a skip group but no
                    ' line count.
                    Case 14
                        StrVal_FieldName = "Str_MisedashiArea"
                        .Str_Name = "店出場所"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                    Case 15
                        StrVal_FieldName = "Str_UribaName"
                        .Str_Name = "売場名"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                    Case 16
                        StrVal_FieldName = "Str_NaisenNo"
                        .Str_Name = "内線"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                    Case 17
                        StrVal_FieldName = "Str_Tantousya"
                        .Str_Name = "担当者"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                    Case 18
                        StrVal_FieldName = "Str_NefudaHouHou"
                        .Str_Name = "値札方法"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                    Case 19
                        ' The B, C and D columns are the multi-line fields of this table, at 5, 3
                        ' and 4 lines. They are the only fields here with a line count other than
                        ' 2.
                        StrVal_FieldName = "Str_ColumnB"
                        .Str_Name = "B欄"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                        .Int_MaxLineCount = 5
                    Case 20
                        StrVal_FieldName = "Str_ColumnC"
                        .Str_Name = "C欄"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                        .Int_MaxLineCount = 3
                    Case 21
                        StrVal_FieldName = "Str_ColumnD"
                        .Str_Name = "D欄"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                        .Int_MaxLineCount = 4
                    Case 22
                        StrVal_FieldName = "Str_TaxCalc1"
                        .Str_Name = "税額計算"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' The two tax calculation fields start at "0". They accept any characters,
                        ' unlike Int_CalcStyle in the third table, which also starts at "0" but
                        ' takes digits only.
                        .Str_InitValue = "0"        '初期値設定
                        .Int_SkipGroupNo = 5
                    Case 23
                        StrVal_FieldName = "Str_TaxCalc2"
                        .Str_Name = "税抜計算"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Str_InitValue = "0"        '初期値設定
                        .Int_SkipGroupNo = 5
                    Case 24
                        ' The memo uses the shared memo name and memo style, with an input limit
                        ' of 2048. It sets no skip group or line count.
                        StrVal_FieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"          '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 25
                        StrVal_FieldName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"        '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' The string holds three entries separated by "|". Each entry is split by
                        ' ":" into a number, a label (in use, stopped, deleted) and a second
                        ' number. The same text appears in all four tables, so changing the
                        ' choices means editing each copy.
                        .Str_ComboBoxContents = "0:使用中:10|" &
                                         "1:停止中:30|" &
                                         "2:削除:90"
                    Case 26
                        StrVal_FieldName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"          '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' The link parent ID still gets a name and numeric input, but this flag
                        ' hides it from the input screen.
                        .Bln_InputPgVisible = False
                    Case 27
                        StrVal_FieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"        '名称
                        .Txt_IMEMode = ImeMode.Off
                        ' The update day uses the date input style and is the last position in
                        ' this table.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                ' This is assigned after the Select so that it always equals the returned name.
                ' When no Case matched, it is Nothing.
                .Str_InsideName = StrVal_FieldName
                ' This runs last, after every Case setting and the inside name are in place, so it
                ' sees the finished object.
                SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception

        End Try

        ' If an exception is thrown after a Case has assigned the name, the empty Catch swallows
        ' it and that name is still returned.
        Return StrVal_FieldName
    End Function
    ''' <summary>
    ''' Handles the furniture customer table, with positions 0 to 12. It follows the same steps as
    ''' the department-store function, with skip group 6 and a shorter list of fields.
    ''' </summary>
    Private Function GetFieldName_CustomerKaguInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' This stays Nothing for positions outside 0 to 12.
        Dim StrVal_FieldName As String = Nothing
        Try

            With ClsRef_Info
                ' As in the other functions, this is written before the Select and applies to
                ' every number passed in.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                Select Case IntVal_FieldNo
                    Case 0
                        StrVal_FieldName = StrPub_Field_Name_No
                        .Str_Name = "得意先№"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1
                        StrVal_FieldName = "Str_Name"
                        ' This table labels position 1 as the customer name rather than the
                        ' department-store name, but it keeps the same internal name "Str_Name".
                        .Str_Name = "得意先名"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Fields 1 to 8 use skip group 6.
                        .Int_SkipGroupNo = 6
                        ' Only three fields here set a line count: 4 for the name, 2 for the
                        ' office name and 3 for the supplier name.
                        .Int_MaxLineCount = 4
                    Case 2
                        StrVal_FieldName = "Str_EigyousyoCode"
                        .Str_Name = "営業所コード"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 6
                    Case 3
                        StrVal_FieldName = "Str_EigyousyoName"
                        .Str_Name = "営業所名"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 6
                        .Int_MaxLineCount = 2
                    Case 4
                        StrVal_FieldName = "Str_TorihikiKbn"
                        .Str_Name = "取引区分"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 6
                    Case 5
                        StrVal_FieldName = "Str_OrderName"
                        .Str_Name = "ご注文者"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 6
                    Case 6
                        StrVal_FieldName = "Str_TCode"
                        .Str_Name = "取引先コード"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 6
                    Case 7
                        StrVal_FieldName = "Str_TName"
                        .Str_Name = "取引先名"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 6
                        .Int_MaxLineCount = 3
                    Case 8
                        StrVal_FieldName = "Str_MeisaiBikou"
                        .Str_Name = "明細備考名"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 6
                    Case 9
                        ' From position 9 onward come the common memo, use kind, link parent ID
                        ' and update day fields, four places earlier than in the department-store
                        ' table.
                        StrVal_FieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"          '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 10
                        StrVal_FieldName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"        '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' This is the same three-entry list as in the other tables, and it is
                        ' paired with number-only input and the combo-box value style.
                        .Str_ComboBoxContents = "0:使用中:10|" &
                                         "1:停止中:30|" &
                                         "2:削除:90"
                    Case 11
                        StrVal_FieldName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"          '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' This is hidden from the input screen, as in each table.
                        .Bln_InputPgVisible = False
                    Case 12
                        StrVal_FieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"        '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                ' It takes the same value as the return, including Nothing for an unmatched
                ' position.
                .Str_InsideName = StrVal_FieldName
                ' This is called once per call, after the Select, whatever the position.
                SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception

        End Try

        Return StrVal_FieldName
    End Function
    ''' <summary>
    ''' Handles the wholesale customer table, with positions 0 to 14 and skip group 7. Four of its
    ''' positions link to another table.
    ''' </summary>
    Private Function GetFieldName_CustomerKashiInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Positions outside 0 to 14 return Nothing.
        Dim StrVal_FieldName As String = Nothing
        Try

            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                Select Case IntVal_FieldNo
                    Case 0
                        StrVal_FieldName = StrPub_Field_Name_No
                        .Str_Name = "得意先№"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1
                        StrVal_FieldName = "Str_Name"
                        .Str_Name = "得意先名"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Fields 1 to 10 of this table use skip group 7.
                        .Int_SkipGroupNo = 7
                    Case 2
                        StrVal_FieldName = "Str_ECode"
                        .Str_Name = "eネットコード"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 7
                    Case 3
                        StrVal_FieldName = "Str_1Code"
                        .Str_Name = "請求先"                     '名称
                        ' Positions 3 to 6 each get their own group number, 1 to 4, rather than
                        ' sharing one. Each links to field 0 of the common customer table and uses
                        ' the ID-value style.
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        ' The link field number is stored as a string, so the integer goes through
                        ' IntToString before assignment.
                        .Str_LinkFieldNo = IntToString(0)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 7
                    Case 4
                        StrVal_FieldName = "Str_3Code"
                        .Str_Name = "三次店"                     '名称
                        ' Group 2 keeps the tertiary-store link separate from the billing link
                        ' above and from the groups that follow.
                        .Int_GroupNo = 2
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        .Str_LinkFieldNo = IntToString(0)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 7
                    Case 5
                        StrVal_FieldName = "Str_OtodokeCode"
                        .Str_Name = "お届先"                     '名称
                        .Int_GroupNo = 3
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        .Str_LinkFieldNo = IntToString(0)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 7
                    Case 6
                        StrVal_FieldName = "Str_ChainCode"
                        .Str_Name = "チェーン店"                     '名称
                        .Int_GroupNo = 4
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        .Str_LinkFieldNo = IntToString(0)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 7
                    Case 7
                        StrVal_FieldName = "Str_TCode"
                        .Str_Name = "取引先コード"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 7
                    Case 8
                        StrVal_FieldName = "Str_TName"
                        .Str_Name = "取引先名"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 7
                        ' This is the only line count in this table: three lines for the supplier
                        ' name.
                        .Int_MaxLineCount = 3
                    Case 9
                        StrVal_FieldName = "Str_MakerCode"
                        .Str_Name = "メーカーコード"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 7
                    Case 10
                        ' The only field here with an Int_ prefix takes digits and starts at "0".
                        StrVal_FieldName = "Int_CalcStyle"
                        .Str_Name = "計算スタイル"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Str_InitValue = "0"    '初期値設定
                        .Int_SkipGroupNo = 7
                    Case 11
                        ' The common trailing fields start at position 11 in this table, the same
                        ' as in the last table.
                        StrVal_FieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"          '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 12
                        StrVal_FieldName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"        '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' This is the same list as elsewhere, so the three choices stay aligned
                        ' across all four tables.
                        .Str_ComboBoxContents = "0:使用中:10|" &
                                         "1:停止中:30|" &
                                         "2:削除:90"
                    Case 13
                        StrVal_FieldName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"          '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' This is hidden from the input screen, while its name and numeric input
                        ' are still set.
                        .Bln_InputPgVisible = False
                    Case 14
                        StrVal_FieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"        '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                ' This mirrors the returned name, so an unmatched position leaves it Nothing
                ' before SetExplanation runs.
                .Str_InsideName = StrVal_FieldName
                SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception

        End Try

        Return StrVal_FieldName
    End Function
    ''' <summary>
    ''' Handles the fourth customer table, with positions 0 to 14 and skip group 8. Three of its
    ''' fields share one link group.
    ''' </summary>
    Private Function GetFieldName_CustomerGyousaiInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Nothing is returned for positions outside 0 to 14.
        Dim StrVal_FieldName As String = Nothing
        Try

            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                Select Case IntVal_FieldNo
                    Case 0
                        StrVal_FieldName = StrPub_Field_Name_No
                        .Str_Name = "得意先№"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1
                        StrVal_FieldName = "Str_Name"
                        .Str_Name = "得意先名"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Fields 1 to 10 use skip group 8.
                        .Int_SkipGroupNo = 8
                        .Int_MaxLineCount = 2
                    Case 2
                        StrVal_FieldName = "Str_OtodokeCode"
                        .Str_Name = "お届先コード"                     '名称
                        ' Positions 2, 3 and 4 all use group 1 and link to the delivery table, at
                        ' fields 1, 2 and 5. Only position 2 uses the ID-value style, and
                        ' positions 3 and 4 instead set name and address input styles.
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_OtodokeInfo
                        .Str_LinkFieldNo = IntToString(1)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 8
                    Case 3
                        StrVal_FieldName = "Str_OtodokeName"
                        .Str_Name = "お届先名"                     '名称
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' The name input style is set only here and is paired with IME on.
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_NAME
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_OtodokeInfo
                        .Str_LinkFieldNo = IntToString(2)
                        .Int_SkipGroupNo = 8
                    Case 4
                        StrVal_FieldName = "Str_OtodokeAddress"
                        .Str_Name = "お届先住所"                     '名称
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' The address input style is combined with two lines and link field 5 of
                        ' the delivery table.
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_ADDRESS
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_OtodokeInfo
                        ' This passes field number 5 as a string, as the other link fields do.
                        .Str_LinkFieldNo = IntToString(5).ToString()
                        .Int_SkipGroupNo = 8
                        .Int_MaxLineCount = 2
                    Case 5
                        StrVal_FieldName = "Str_TName"
                        .Str_Name = "取引先名"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 8
                        ' This gives three lines, the same as the supplier-name field in the two
                        ' previous tables.
                        .Int_MaxLineCount = 3
                    Case 6
                        StrVal_FieldName = "Str_TKbn"
                        .Str_Name = "取引区分"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 8
                    Case 7
                        StrVal_FieldName = "Str_BunruiCode"
                        .Str_Name = "分類コード"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 8
                    Case 8
                        StrVal_FieldName = "Str_DenpyouKbn"
                        .Str_Name = "伝票区分"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 8
                    Case 9
                        ' The internal name "Str_TCode" matches the other tables even though this
                        ' table gives it a different label.
                        StrVal_FieldName = "Str_TCode"
                        .Str_Name = "取引コード"                     '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 8
                    Case 10
                        StrVal_FieldName = "Str_MeisaiBikou"
                        .Str_Name = "明細備考名"                     '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 8
                    Case 11
                        ' The common trailing fields start at position 11, as in the wholesale
                        ' table.
                        StrVal_FieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"          '名称
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 12
                        StrVal_FieldName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"        '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' This is the fourth identical copy of the choice list.
                        .Str_ComboBoxContents = "0:使用中:10|" &
                                         "1:停止中:30|" &
                                         "2:削除:90"
                    Case 13
                        StrVal_FieldName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"          '名称
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' This keeps the link parent ID off the input screen.
                        .Bln_InputPgVisible = False
                    Case 14
                        StrVal_FieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"        '名称
                        .Txt_IMEMode = ImeMode.Off
                        ' The update day uses the date style and closes the list at position 14.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                ' It is set from the chosen name whether or not a Case matched.
                .Str_InsideName = StrVal_FieldName
                ' As in the other functions, this runs only after all settings and the inside name
                ' are written.
                SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception

        End Try

        ' After an exception, the name chosen before the failure is returned, which may be
        ' Nothing.
        Return StrVal_FieldName
    End Function
End Class
