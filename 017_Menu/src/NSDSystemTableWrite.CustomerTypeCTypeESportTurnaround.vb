' Maps a field number for one of four customer tables to that field's internal name, and fills the
' passed field-info object with the settings an input text box needs. The settings are the display
' label, IME mode, allowed characters, skip group, line limit or character limit, combo contents
' and visibility. Each function follows the same path: mark the control as a text box, pick the
' settings with Select Case, store the chosen internal name in Str_InsideName, then pass the
' object to SetExplanation. Every table starts with the record number at field 0. Every table ends
' with the same four fields: memo, use kind, hidden link parent ID and update date. The numbers in
' between differ per table.
Option Strict Off
Option Explicit On

Partial Public Class NSDSystemTableWrite

#Region "Methods"
    ''' <summary>
    ''' フィールド名取得(顧客種類C情報)
    ''' </summary>
    ''' <param name="IntVal_FieldNo">フィールドナンバー</param>
    ''' <param name="ClsRef_Info">[I/ ]フィールド情報を取得するクラス</param>
    ''' <returns>フィールド名称(内部名称)</returns>
    Private Function GetFieldName_CustomerTypeCInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Stays Nothing when IntVal_FieldNo matches no Case, because there is no Case Else. For
        ' this table any number outside 0 to 8, such as -1 or 9, returns Nothing and also writes
        ' Nothing into Str_InsideName.
        Dim StrRtn As String = Nothing

        ' The Try covers the whole fill and the Catch below is empty, so an exception from a
        ' property setter or from SetExplanation is dropped. The function then returns whatever
        ' StrRtn held at that moment, possibly a chosen name with a partly filled object.
        Try
            '■コントロールタイプ
            With ClsRef_Info
                ' Set before the Select Case, so every call marks the object as a text box, even
                ' one with an unmatched field number. Properties a case does not touch are never
                ' reset and keep the values the caller's object already had.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                ' Field numbers for this table run 0 to 8. The record number comes first, then
                ' four table-specific text fields at 1 to 4, then the four shared trailing fields
                ' at 5 to 8.
                Select Case IntVal_FieldNo
                    ' The internal name comes from the shared constant StrPub_Field_Name_No, as do
                    ' the memo, use kind and update date names. Those fields therefore carry the
                    ' same internal name in all four tables, while table-specific fields use
                    ' string literals.
                    Case 0
                        StrRtn = StrPub_Field_Name_No
                        .Str_Name = "得意先№"                                      '調査用表示名
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    ' Int_SkipGroupNo 9 is set on fields 1 to 4 only. The E, sport and turnaround
                    ' tables use 10, 11 and 12 for their own specific fields, and none of the
                    ' shared fields sets a skip group.
                    Case 1
                        StrRtn = "Str_Name"
                        .Str_Name = "お得意先"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 9
                        ' Both name fields in this table allow 6 lines. The same Str_TName field
                        ' allows 3 lines in the E table, 6 in the sport table and 3 in the
                        ' turnaround table.
                        .Int_MaxLineCount = 6

                    Case 2
                        StrRtn = "Str_TName"
                        .Str_Name = "取引先"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 9
                        .Int_MaxLineCount = 6

                    Case 3
                        StrRtn = "Str_BunruiCodeA"
                        .Str_Name = "分類コードA"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 9

                    Case 4
                        StrRtn = "Str_BunruiCodeB"
                        .Str_Name = "分類コードB"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 9

                    ' The memo is the only field kind in this file that sets Int_MaxInputCount, at
                    ' 2048 characters. It also uses Style_Memo. The same settings repeat at field
                    ' 11 in the E table, 9 in the sport table and 21 in the turnaround table.
                    Case 5
                        StrRtn = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On                                       'かならず「ひらがな」
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048

                    ' The text box accepts numbers only, and Style_SetComboBoxValue is paired with
                    ' Str_ComboBoxContents. That string holds entries separated by "|", each made
                    ' of three ":"-separated parts; for example "1:停止中:30" splits into 1, 停止中 and
                    ' 30.
                    Case 6
                        StrRtn = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"                                 '表示用フィールド名
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                    ' Bln_InputPgVisible is set to False only on the link parent ID field of each
                    ' table. The field still receives an internal name and label like the others.
                    Case 7
                        StrRtn = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_InputPgVisible = False

                    ' The update date uses DateNo input. It sets no skip group, line limit or
                    ' special style, so any such values on the passed object stay as they were.
                    Case 8
                        StrRtn = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"                                 '表示用フィールド名
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                ' Assigned after the Select Case so it holds the chosen name before SetExplanation
                ' is handed the object. For an unmatched number it holds Nothing.
                .Str_InsideName = StrRtn                                    'フィールド名への登録

                ' Called last, once every property including Str_InsideName has been written, so
                ' it receives the completed object. It runs for unmatched field numbers too.
                Call SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception
        End Try


        ' Matches the Str_InsideName just stored, unless an exception stopped the fill between
        ' choosing the name and storing it.
        Return StrRtn

    End Function

    ''' <summary>
    ''' フィールド名取得(顧客種類E情報)
    ''' </summary>
    ''' <param name="IntVal_FieldNo">フィールドナンバー</param>
    ''' <param name="ClsRef_Info">[I/ ]フィールド情報を取得するクラス</param>
    ''' <returns>フィールド名称(内部名称)</returns>
    Private Function GetFieldName_CustomerTypeEInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Nothing is returned for any field number outside 0 to 14, the range this table's Select
        ' Case covers.
        Dim StrRtn As String = Nothing

        Try
            '■コントロールタイプ
            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                ' This table runs 0 to 14: ten specific fields at 1 to 10 sit in skip group 10,
                ' between the record number and the shared trailing fields at 11 to 14.
                Select Case IntVal_FieldNo
                    Case 0
                        StrRtn = StrPub_Field_Name_No
                        .Str_Name = "得意先№"                                      '調査用表示名
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    ' Unlike the C table, Str_Name here sets no Int_MaxLineCount. Any line limit
                    ' it has comes from the value already on the passed object.
                    Case 1
                        StrRtn = "Str_Name"
                        .Str_Name = "お得意先"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10

                    ' Of this table's specific fields, only this one (4 lines) and Str_TName at
                    ' field 4 (3 lines) set a line count.
                    Case 2
                        StrRtn = "Str_NouhinArea"
                        .Str_Name = "納品場所"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10
                        .Int_MaxLineCount = 4

                    Case 3
                        StrRtn = "Str_TCode"
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10

                    Case 4
                        ' Str_TName is field 4 here, but field 2 in the C table, 5 in the sport
                        ' table and 20 in the turnaround table. A field number has meaning only
                        ' inside its own function.
                        StrRtn = "Str_TName"
                        .Str_Name = "取引先"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10
                        .Int_MaxLineCount = 3

                    Case 5
                        StrRtn = "Str_Hatyuusya"
                        .Str_Name = "発注者"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10

                    Case 6
                        StrRtn = "Str_NouhinKbn"
                        .Str_Name = "納品区分"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10

                    Case 7
                        StrRtn = "Str_HatyutenCode"
                        .Str_Name = "発注店コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10

                    Case 8
                        StrRtn = "Str_HatyutenName"
                        .Str_Name = "発注店名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10

                    Case 9
                        StrRtn = "Str_JyuryouCheckCode"
                        .Str_Name = "受領確認コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10

                    Case 10
                        StrRtn = "Str_JyuryouCheckName"
                        .Str_Name = "受領確認者"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10

                    ' The shared trailing fields start at 11 here, six later than in the C table,
                    ' because this table has six more specific fields.
                    Case 11
                        StrRtn = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On                                       'かならず「ひらがな」
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048

                    Case 12
                        StrRtn = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"                                 '表示用フィールド名
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                    Case 13
                        StrRtn = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Hidden from the input program, as in every table. It takes digits only
                        ' because it holds an ID.
                        .Bln_InputPgVisible = False


                    Case 14
                        StrRtn = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"                                 '表示用フィールド名
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                .Str_InsideName = StrRtn                                    'フィールド名への登録

                Call SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception
        End Try


        ' Returns the internal name chosen above, or Nothing when the number was not listed.
        Return StrRtn

    End Function

    ''' <summary>
    ''' フィールド名取得(顧客種類スポーツ情報)
    ''' </summary>
    ''' <param name="IntVal_FieldNo">フィールドナンバー</param>
    ''' <param name="ClsRef_Info">[I/ ]フィールド情報を取得するクラス</param>
    ''' <returns>フィールド名称(内部名称)</returns>
    Private Function GetFieldName_CustomerSportInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Nothing is returned for any field number outside 0 to 12.
        Dim StrRtn As String = Nothing

        Try
            '■コントロールタイプ
            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                ' Numbering runs 0 to 12: specific fields at 1 to 8 in skip group 11, then the
                ' shared trailing fields at 9 to 12.
                Select Case IntVal_FieldNo
                    Case 0
                        StrRtn = StrPub_Field_Name_No
                        .Str_Name = "得意先№"                                      '調査用表示名
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    Case 1
                        StrRtn = "Str_Name"
                        .Str_Name = "お得意先"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11
                        .Int_MaxLineCount = 6

                    Case 2
                        ' The A title and A content pair at fields 2 and 3 set no line count, so
                        ' only the two name fields in this table limit lines.
                        StrRtn = "Str_A_Title"
                        .Str_Name = "A欄のタイトル"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11

                    Case 3
                        StrRtn = "Str_A_Content"
                        .Str_Name = "A欄の内容"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11

                    Case 4
                        StrRtn = "Str_TCode"
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11

                    Case 5
                        StrRtn = "Str_TName"
                        .Str_Name = "取引先"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11
                        .Int_MaxLineCount = 6

                    Case 6
                        StrRtn = "Str_UnsouHouhou"
                        .Str_Name = "運送方法"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11

                    Case 7
                        StrRtn = "Str_UntinKbn"
                        .Str_Name = "運賃区分"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11

                    Case 8
                        ' Int_Denpyou_Style is the only field in this table with Str_InitValue,
                        ' set to the text "0" on a numbers-only input. Field 7 of the turnaround
                        ' table repeats these settings.
                        StrRtn = "Int_Denpyou_Style"
                        .Str_Name = "伝票スタイル"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Str_InitValue = "0"
                        .Int_SkipGroupNo = 11

                    Case 9
                        ' The shared trailing fields begin at 9 in this table.
                        StrRtn = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On                                       'かならず「ひらがな」
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048

                    Case 10
                        StrRtn = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"                                 '表示用フィールド名
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                    Case 11
                        StrRtn = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_InputPgVisible = False


                    Case 12
                        StrRtn = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"                                 '表示用フィールド名
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                .Str_InsideName = StrRtn                                    'フィールド名への登録

                Call SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception
        End Try


        ' Returns the internal name chosen above, or Nothing when the number was not listed.
        Return StrRtn

    End Function

    ''' <summary>
    ''' フィールド名取得(顧客種類ターンアラウンド情報)
    ''' </summary>
    ''' <param name="IntVal_FieldNo">フィールドナンバー</param>
    ''' <param name="ClsRef_Info">[I/ ]フィールド情報を取得するクラス</param>
    ''' <returns>フィールド名称(内部名称)</returns>
    Private Function GetFieldName_CustomerTurnaroundInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Nothing is returned for any field number outside 0 to 24.
        Dim StrRtn As String = Nothing

        Try
            '■コントロールタイプ
            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                ' This is the largest table, 0 to 24: specific fields at 1 to 20 in skip group 12,
                ' then the shared trailing fields at 21 to 24.
                Select Case IntVal_FieldNo
                    Case 0
                        StrRtn = StrPub_Field_Name_No
                        .Str_Name = "得意先№"                                      '調査用表示名
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    Case 1
                        ' The company name, shop name, shop code, classification code, slip kind
                        ' and partner code fields at 1 to 6 set no line count.
                        StrRtn = "Str_SyaName"
                        .Str_Name = "社名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12

                    Case 2
                        StrRtn = "Str_TenName"
                        .Str_Name = "店名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12

                    Case 3
                        StrRtn = "Str_MiseCode"
                        .Str_Name = "店コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12

                    Case 4
                        StrRtn = "Str_BunruiCode"
                        .Str_Name = "分類コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12

                    Case 5
                        StrRtn = "Str_DKbn"
                        .Str_Name = "伝票区分"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                    Case 6
                        StrRtn = "Str_TCode"
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12

                    Case 7
                        ' Same settings as field 8 of the sport table: numbers only, initial value
                        ' "0" and skip group 12.
                        StrRtn = "Int_Denpyou_Style"
                        .Str_Name = "伝票スタイル"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Str_InitValue = "0"
                        .Int_SkipGroupNo = 12

                    Case 8
                        ' The lettered fields A to L take numbers 8 to 19 in letter order. Most
                        ' allow 3 lines; F and H allow 2 and L allows 5.
                        StrRtn = "Str_Field_A"
                        .Str_Name = "A欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 3

                    Case 9
                        StrRtn = "Str_Field_B"
                        .Str_Name = "B欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 3

                    Case 10
                        StrRtn = "Str_Field_C"
                        .Str_Name = "C欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 3

                    Case 11
                        StrRtn = "Str_Field_D"
                        .Str_Name = "D欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 3

                    Case 12
                        StrRtn = "Str_Field_E"
                        .Str_Name = "E欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 3

                    Case 13
                        StrRtn = "Str_Field_F"
                        .Str_Name = "F欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 2

                    Case 14
                        StrRtn = "Str_Field_G"
                        .Str_Name = "G欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 3

                    ' Case 18 is written between 14 and 15, but Select Case matches by value, not
                    ' by position. So 18 still gives Str_Field_K and 15 gives Str_Field_H. If a
                    ' value were listed twice, only the first matching Case would run.
                    Case 18
                        StrRtn = "Str_Field_K"
                        .Str_Name = "K欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 3
                    Case 15
                        StrRtn = "Str_Field_H"
                        .Str_Name = "H欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 2

                    Case 16
                        StrRtn = "Str_Field_I"
                        .Str_Name = "I欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 3

                    Case 17
                        StrRtn = "Str_Field_J"
                        .Str_Name = "J欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 3

                    Case 19
                        StrRtn = "Str_Field_L"
                        .Str_Name = "L欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 5

                    Case 20
                        ' Str_TName closes the specific fields at 20 with 3 lines. The lettered
                        ' block ends at 19, so the shared fields after it start at 21.
                        StrRtn = "Str_TName"
                        .Str_Name = "取引先名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 12
                        .Int_MaxLineCount = 3

                    Case 21
                        ' The shared trailing fields begin at 21 here: memo, use kind, link parent
                        ' ID and update date at 21, 22, 23 and 24.
                        StrRtn = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On                                       'かならず「ひらがな」
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048

                    Case 22
                        StrRtn = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"                                 '表示用フィールド名
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                    Case 23
                        StrRtn = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_InputPgVisible = False


                    Case 24
                        StrRtn = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"                                 '表示用フィールド名
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                .Str_InsideName = StrRtn                                    'フィールド名への登録

                Call SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception
        End Try


        ' Returns the internal name chosen above, or Nothing when the number was not listed.
        Return StrRtn

    End Function

#End Region

End Class
