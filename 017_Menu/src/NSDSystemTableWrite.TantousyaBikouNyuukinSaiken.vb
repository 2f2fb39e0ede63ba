' Describes, for six tables, what each numbered field is called internally and how its text box
' should behave. Each GetFieldName_ function takes a zero-based field number and fills the
' caller's NSD_PG_TableFieldInfo in place: display label, IME mode, accepted character class, and
' any special style, link target, group or combo list. It then copies the internal name into
' Str_InsideName, passes the filled object to SetExplanation, and returns that internal name. The
' functions keep no state of their own; the caller's info object is all that passes between them.
' A number that a table does not list yields Nothing as the name.
Option Strict Off
Option Explicit On

Partial Public Class NSDSystemTableWrite
    Implements IDisposable

#Region "プロパティー変数定義処理"
    '----------------------------------------------------------------------------
    '   フィールド名取得関数
    '----------------------------------------------------------------------------
    Private Function GetFieldName_Tantousya(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Stays Nothing when IntVal_FieldNo matches no Case, which here means any number outside 0
        ' to 8. That Nothing is then written to Str_InsideName and returned to the caller.
        Dim StrVal_FieldName As String = Nothing        '戻り値

        ' Any exception raised while filling the info object is swallowed. The function then
        ' returns whatever name had been assigned before the failure, and the object may be only
        ' partly filled.
        Try

            ' Only the properties named below are assigned. Every other property keeps the value
            ' the caller's object already held, so reusing one object across several field numbers
            ' carries earlier settings forward.
            With ClsRef_Info
                ' Every field of this table is edited in a plain text box; the individual cases
                ' change only text box settings, never the control kind.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                ' Assigned before the Select Case, so all nine fields of this table share skip
                ' group 1. No other table in this file sets a skip group for every field.
                .Int_SkipGroupNo = 1

                ' Field numbers run 0 to 8. Field 4 is the only one using the telephone character
                ' class and the INPUT_TEL style.
                Select Case IntVal_FieldNo
                    Case 0
                        ' Field 0 is the code number. It uses the shared StrPub_Field_Name_No
                        ' constant as its internal name, as field 0 does in the other master
                        ' tables here, and carries the Style_CodeNo special style.
                        StrVal_FieldName = StrPub_Field_Name_No
                        .Str_Name = "担当者№"
                        ' IME is off, so numeric code entry does not go through the input method.
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1
                        StrVal_FieldName = "Str_Syozoku"
                        .Str_Name = "所属"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 2
                        StrVal_FieldName = "Str_PersonalName"
                        .Str_Name = "名前"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Only the name field gets the INPUT_NAME style; the kana field at number
                        ' 3 accepts the same characters without it.
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_NAME
                    Case 3
                        StrVal_FieldName = "Str_KanaName"
                        .Str_Name = "フリガナ"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 4
                        StrVal_FieldName = "Str_Tel_1"
                        .Str_Name = "電話番号"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.TelNo
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_TEL
                    Case 5
                        StrVal_FieldName = "Str_Bunrui1"
                        .Str_Name = "分類"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 6
                        ' The memo uses the shared memo name and the Style_Memo style, with input
                        ' capped at 2048 characters. Every table in this file gives its memo field
                        ' these same settings.
                        StrVal_FieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 7
                        StrVal_FieldName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Usage kind is chosen from a combo box. Str_ComboBoxContents separates
                        ' items with '|', and each item has three colon-separated parts; here the
                        ' values are 0 to 2, labelled in use, stopped and deleted.
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 8
                        ' The last update date is accepted as date digits and is the highest field
                        ' number of this table.
                        StrVal_FieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select

                ' Runs for matched and unmatched numbers alike, so an out-of-range number leaves
                ' Str_InsideName as Nothing.
                .Str_InsideName = StrVal_FieldName

                ' SetExplanation receives the object only after Str_Name and Str_InsideName hold
                ' this field's final values.
                Call SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception

        End Try

        Return StrVal_FieldName

    End Function

    '----------------------------------------------------------------------------
    '   フィールド名取得関数
    '----------------------------------------------------------------------------
    Private Function GetFieldName_Bikou(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Valid numbers are 0 to 14; any other number returns Nothing.
        Dim StrVal_FieldName As String = Nothing        '戻り値

        Try

            With ClsRef_Info
                ' Unlike GetFieldName_Tantousya, this function assigns no skip group to any field.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                ' Numbers 1 to 10 are ten free-text content fields built to one pattern: the
                ' internal name Str_ContentsN, the label 内容N, and IME on. For example, field 7
                ' gives Str_Contents7.
                Select Case IntVal_FieldNo
                    Case 0
                        ' The code number follows the same settings as field 0 of the person
                        ' table, apart from its label.
                        StrVal_FieldName = StrPub_Field_Name_No
                        .Str_Name = "備考№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1
                        StrVal_FieldName = "Str_Contents1"
                        .Str_Name = "内容1"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 2
                        StrVal_FieldName = "Str_Contents2"
                        .Str_Name = "内容2"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 3
                        StrVal_FieldName = "Str_Contents3"
                        .Str_Name = "内容3"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 4
                        StrVal_FieldName = "Str_Contents4"
                        .Str_Name = "内容4"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 5
                        StrVal_FieldName = "Str_Contents5"
                        .Str_Name = "内容5"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 6
                        StrVal_FieldName = "Str_Contents6"
                        .Str_Name = "内容6"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 7
                        StrVal_FieldName = "Str_Contents7"
                        .Str_Name = "内容7"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 8
                        StrVal_FieldName = "Str_Contents8"
                        .Str_Name = "内容8"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 9
                        StrVal_FieldName = "Str_Contents9"
                        .Str_Name = "内容9"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 10
                        StrVal_FieldName = "Str_Contents10"
                        .Str_Name = "内容10"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 11
                        ' The classification field reuses the internal name Str_Bunrui1, which
                        ' field 5 of the person table also uses.
                        StrVal_FieldName = "Str_Bunrui1"
                        .Str_Name = "分類"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 12
                        StrVal_FieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Same memo settings as the other tables, including the 2048-character
                        ' cap.
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 13
                        StrVal_FieldName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Same three-item usage-kind combo list as the person table.
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 14
                        StrVal_FieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select

                ' Set after the Select Case, so numbers outside 0 to 14 leave Str_InsideName as
                ' Nothing.
                .Str_InsideName = StrVal_FieldName

                Call SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception

        End Try

        Return StrVal_FieldName

    End Function

    '----------------------------------------------------------------------------
    '   フィールド名取得関数
    '----------------------------------------------------------------------------
    Private Function GetFieldName_NyuukinStyle(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Valid numbers are 0 to 5; any other number returns Nothing.
        Dim StrVal_FieldName As String = Nothing        '戻り値

        Try

            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                Select Case IntVal_FieldNo
                    Case 0
                        StrVal_FieldName = StrPub_Field_Name_No
                        .Str_Name = "区分№"
                        ' IME is NoControl here rather than Off, so the text box leaves the input
                        ' method state as it finds it, even for this numeric code.
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1
                        StrVal_FieldName = "Str_Name"
                        .Str_Name = "区分名"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 2
                        ' Int_Kbn is an aggregation category picked from a three-item combo. The
                        ' item values are 0, 1 and 2, and each item's third part equals its value.
                        StrVal_FieldName = "Int_Kbn"
                        .Str_Name = "集計区分"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:入金額①:0|1:入金額②:1|2:入金額③:2"
                    Case 3
                        ' Same memo settings as the other tables.
                        StrVal_FieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 4
                        ' The usage-kind combo matches the other master tables, but IME here is
                        ' NoControl instead of Off.
                        StrVal_FieldName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 5
                        ' The update date also uses NoControl, consistent with the other non-text
                        ' fields of this table.
                        StrVal_FieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select

                ' Numbers outside 0 to 5 leave this as Nothing.
                .Str_InsideName = StrVal_FieldName

                Call SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception

        End Try

        Return StrVal_FieldName

    End Function

    '----------------------------------------------------------------------------
    '   フィールド名取得関数
    '----------------------------------------------------------------------------
    Private Function GetFieldName_NyuukinDenpyou(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Valid numbers are 0 to 10; any other number returns Nothing.
        Dim StrVal_FieldName As String = Nothing        '戻り値

        Try

            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                ' Every field here is marked header style. This separates them from the line-item
                ' fields in GetFieldName_NyuukinDenpyouMeisai, which use Style_Meisai.
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header

                Select Case IntVal_FieldNo
                    Case 0
                        ' Unlike field 0 of the master tables, the slip number has its own
                        ' internal name instead of StrPub_Field_Name_No, and no Style_CodeNo.
                        StrVal_FieldName = "Str_JisyaDenpyouNo"
                        .Str_Name = "伝票№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 1
                        StrVal_FieldName = "Date_NyukinDay"
                        .Str_Name = "入金日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                    Case 2
                        StrVal_FieldName = "Date_NyukinProcessDay"
                        .Str_Name = "入金処理日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                    Case 3
                        ' Fields 3 and 4 form group 1 and both point at the customer common table,
                        ' at link field numbers 0 and 1. Only field 3 carries the Style_SetIDValue
                        ' style.
                        StrVal_FieldName = "Str_Nyukin_LinkNo"
                        .Str_Name = "入金先"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        ' Str_LinkFieldNo holds the linked field number as text, produced by
                        ' IntToString.
                        .Str_LinkFieldNo = IntToString(0)
                    Case 4
                        StrVal_FieldName = "Str_NyukinName"
                        .Str_Name = "入金先の名称"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_NAME
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        .Str_LinkFieldNo = IntToString(1)
                    Case 5
                        ' Fields 5 and 6 form group 2 and link to the person table. Their link
                        ' numbers, 0 and 2, are the numbers GetFieldName_Tantousya gives to the
                        ' code number and to Str_PersonalName.
                        StrVal_FieldName = "Str_NyukinTantousya_LinkNo"
                        .Str_Name = "担当者"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_Tantousya
                        .Str_LinkFieldNo = IntToString(0)
                    Case 6
                        StrVal_FieldName = "Str_NyukinTantousyaName"
                        .Str_Name = "担当者名"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_Tantousya
                        .Str_LinkFieldNo = IntToString(2)
                        ' The person's name is read-only. The customer name at field 4, by
                        ' contrast, remains editable.
                        .Txt_ReadOnly = True
                    Case 7
                        StrVal_FieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 8
                        ' The total uses the Money character class. The billing table below, by
                        ' contrast, enters its amounts as plain Number.
                        StrVal_FieldName = "Int_NyukinTotalMoney"
                        .Str_Name = "入金合計額"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    Case 9
                        ' The line-item ID has both Bln_CtrlDataInput and Bln_InputPgVisible
                        ' turned off. The line-item table sets the same pair on its two leading
                        ' key fields.
                        StrVal_FieldName = "Int64_MeisaiID"
                        .Str_Name = "明細ID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                    Case 10
                        StrVal_FieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select

                ' Numbers outside 0 to 10 leave this as Nothing.
                .Str_InsideName = StrVal_FieldName

                Call SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception

        End Try

        Return StrVal_FieldName

    End Function

    '----------------------------------------------------------------------------
    '   フィールド名取得関数
    '----------------------------------------------------------------------------
    Private Function GetFieldName_NyuukinDenpyouMeisai(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Valid numbers are 0 to 7; any other number returns Nothing.
        Dim StrVal_FieldName As String = Nothing        '戻り値

        Try

            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                ' Every field here is marked line-item style, the counterpart of the header style
                ' used for the payment slip fields.
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai

                Select Case IntVal_FieldNo
                    Case 0
                        ' Fields 0 and 1 hold the parent slip link and the line number. Both have
                        ' the two input flags turned off and no link table of their own.
                        StrVal_FieldName = "Str_DAtamagaki_LinkNo"
                        .Str_Name = "入金伝票ID"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                    Case 1
                        StrVal_FieldName = "Str_GyouNo"
                        .Str_Name = "行番号"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                    Case 2
                        StrVal_FieldName = "Str_NyukinStyle_LinkNo"
                        ' Fields 2 and 3 form group 1 and link to the payment-kind table at field
                        ' numbers 0 and 1. GetFieldName_NyuukinStyle maps those numbers to the
                        ' code number and Str_Name.
                        .Str_Name = "入金区分のID"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_NyuukinStyle
                        .Str_LinkFieldNo = IntToString(0)
                        ' Field 2 alone is in skip group 1, while fields 3 to 6 are in skip group
                        ' 2, so the ID sits apart from the fields after it. This function gives no
                        ' skip group to fields 0, 1 and 7.
                        .Int_SkipGroupNo = 1
                        ' Field 2 is the only field in this file with Bln_Move set to True.
                        .Bln_Move = True
                    Case 3
                        StrVal_FieldName = "Str_NyukinStyleName"
                        .Str_Name = "入金区分名"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_NyuukinStyle
                        .Str_LinkFieldNo = IntToString(1)
                        .Int_SkipGroupNo = 2
                        ' The kind name is read-only and IME is NoControl, even though it accepts
                        ' all characters.
                        .Txt_ReadOnly = True
                    Case 4
                        ' The amount uses the Money character class, like the slip total in the
                        ' header.
                        StrVal_FieldName = "Str_NyukinMoney"
                        .Str_Name = "金額"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 5
                        StrVal_FieldName = "Date_Day"
                        .Str_Name = "期日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 2
                    Case 6
                        ' Same memo settings as the other tables, placed in skip group 2 with the
                        ' amount and due date.
                        StrVal_FieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                        .Int_SkipGroupNo = 2
                    Case 7
                        ' The update date has no skip group, unlike fields 3 to 6.
                        StrVal_FieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select

                ' Numbers outside 0 to 7 leave this as Nothing.
                .Str_InsideName = StrVal_FieldName

                Call SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception

        End Try

        Return StrVal_FieldName

    End Function

    '----------------------------------------------------------------------------
    '   フィールド名取得関数
    '----------------------------------------------------------------------------
    Private Function GetFieldName_Saiken(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Valid numbers are 0 to 23. The cases for 15 to 17 appear after 23, but Select Case
        ' matches by value, so their position in the list has no effect.
        Dim StrVal_FieldName As String = Nothing        '戻り値

        Try

            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                Select Case IntVal_FieldNo
                    Case 0
                        ' The billing destination is the only linked field of this table. It
                        ' points at the customer common table, at link field number 0, and carries
                        ' Style_SetIDValue.
                        StrVal_FieldName = "Str_Seikyu_LinkNo"
                        .Str_Name = "請求先"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue

                        .Str_LinkFieldNo = IntToString(0)
                        ' Str_LinkDispFieldNo interleaves two field names, Str_No and Str_RName,
                        ' with single-quoted literal fragments for the surrounding bracket text.
                        .Str_LinkDispFieldNo = "Str_No,' (',Str_RName,')'"

                    Case 1
                        ' Fields 1 to 3 are the closing start, closing end and processing dates,
                        ' all entered as date digits.
                        StrVal_FieldName = "Date_Seikyu_StartDay"
                        .Str_Name = "請求〆始日"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                    Case 2
                        StrVal_FieldName = "Date_Seikyu_EndDay"
                        .Str_Name = "請求〆切日"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                    Case 3
                        StrVal_FieldName = "Date_Seikyu_ProcessDay"
                        .Str_Name = "請求処理日"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                    Case 4
                        ' Fields 4 and 5 hold slip counts and accept digits only.
                        StrVal_FieldName = "Int_UriageCount"
                        .Str_Name = "売上伝票枚数"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 5
                        StrVal_FieldName = "Int_NyukinCount"
                        .Str_Name = "入金伝票枚数"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 6
                        ' Every amount in this table uses the Number character class, not Money as
                        ' the payment slip tables do.
                        StrVal_FieldName = "Int_KurikosiMoney"
                        .Str_Name = "前回繰越金額"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 7
                        ' Fields 7 to 9 are the three payment amounts for this period.
                        StrVal_FieldName = "Int_NyuukinMoney1"
                        .Str_Name = "当回入金額1"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 8
                        StrVal_FieldName = "Int_NyuukinMoney2"
                        .Str_Name = "当回入金額2"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 9
                        StrVal_FieldName = "Int_NyuukinMoney3"
                        .Str_Name = "当回入金額3"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 10
                        ' Fields 10 to 12 are sales amounts for outside-tax categories 1 to 3, and
                        ' field 13 is the inside-tax sales amount.
                        StrVal_FieldName = "Int_UriagekinMoney1"
                        .Str_Name = "当回売上金額1(外税1対象)"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 11
                        StrVal_FieldName = "Int_UriagekinMoney2"
                        .Str_Name = "当回売上金額2(外税2対象)"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 12
                        StrVal_FieldName = "Int_UriagekinMoney3"
                        .Str_Name = "当回売上金額3(外税3対象)"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 13
                        StrVal_FieldName = "Int_UriagekinMoney4"
                        .Str_Name = "当回売上金額(内税)"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 14
                        ' Field 14 is the overall sales tax. Fields 15 to 17, listed at the end of
                        ' the Select Case, split it per tax category.
                        StrVal_FieldName = "Int_UriageTax"
                        .Str_Name = "当回売上消費税"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 18
                        ' Fields 18 to 20 are the period totals for payments and sales, plus the
                        ' billed amount.
                        StrVal_FieldName = "Int_TotalNyuukinMoney"
                        .Str_Name = "当回合計入金額"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 19
                        StrVal_FieldName = "Int_TotalUriagekinMoney"
                        .Str_Name = "当回合計売上金額"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 20
                        StrVal_FieldName = "Int_SeikyuMoney"
                        .Str_Name = "当回請求額"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 21
                        ' Same memo settings as the other tables.
                        StrVal_FieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 22
                        ' Same usage-kind combo as the master tables, with IME set to NoControl.
                        StrVal_FieldName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 23
                        StrVal_FieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                    Case 15
                        ' Field 15 is the first of the three per-category tax fields. Their order
                        ' in the Select Case does not change which number selects them.
                        StrVal_FieldName = "Int_UriageTax1"
                        .Str_Name = "当回売上消費税1"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 16
                        StrVal_FieldName = "Int_UriageTax2"
                        .Str_Name = "当回売上消費税2"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 17
                        StrVal_FieldName = "Int_UriageTax3"
                        .Str_Name = "当回売上消費税3"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                End Select

                ' Numbers outside 0 to 23 leave this as Nothing.
                .Str_InsideName = StrVal_FieldName

                Call SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception

        End Try

        ' The caller gets the internal name, or Nothing for an unknown number or for a failure
        ' before any name was assigned.
        Return StrVal_FieldName

    End Function

#End Region

End Class
