' Maps a list field number to the description of one input field, for six record layouts handled
' by the GetFieldName_* functions. Each function fills the caller's NSD_PG_TableFieldInfo in place
' with a display label, IME mode, accepted character class and any special style, link, group or
' visibility settings. It then stores the internal field name on the descriptor, hands the
' descriptor to SetExplanation, and returns the same name. A caller gets both the name and the
' filled descriptor from one call. Every function follows the same order: fixed defaults, then
' per-field settings in a Select Case, then the name and the explanation.
Imports SyneLin

Partial Public Class NSDSystemTableWrite : Implements IDisposable


    ''' <summary>
    ''' フィールドNOから、そのフィールドの対応する内部名称を返す。
    ''' </summary>
    ''' <param name="IntVal_FieldNo">一覧のフィールド番号</param>
    ''' <param name="ClsRef_Info">NSD_PG_TableFieldInfo</param>
    ''' <returns>内部名称</returns>
    Private Function GetFieldName_Tantousya(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Starts as Nothing and stays Nothing when IntVal_FieldNo matches no Case (anything
        ' outside 0 to 8 here) or when an exception is raised before a Case assigns it. Callers
        ' must treat a Nothing result as an unknown field.
        Dim str_InsideName As String = Nothing

        ' The empty Catch below swallows every exception. If SetExplanation throws, the name
        ' chosen by the Case is still returned. If ClsRef_Info is Nothing, the first property
        ' write fails and Nothing is returned.
        Try
            With ClsRef_Info
                ' The control kind, and on this table also skip group 1, are written before the
                ' Select Case, so every field number gets them, matched or not. They are the only
                ' defaults written here; every other property keeps whatever the caller's object
                ' already held.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_SkipGroupNo = 1
                ' Case values are the list field numbers callers pass, so inserting a field in the
                ' middle shifts every later number. Each Case writes only the properties that
                ' differ for that field and nothing is reset. Reusing one descriptor across calls
                ' therefore lets values such as Int_MaxInputCount = 2048 from field 6, or the
                ' combo contents from field 7, carry into a later field that never sets them.
                Select Case IntVal_FieldNo
                    Case 0
                        ' Fields 0, 6, 7 and 8 use the shared StrPub_Field_Name_* constants, which
                        ' the other layouts in this file reuse for their code, memo, use-kind and
                        ' updated-date fields. The remaining fields use literal internal names.
                        str_InsideName = StrPub_Field_Name_No
                        .Str_Name = "担当者№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' The code field takes digits only with the IME switched off, and
                        ' Style_CodeNo gives it the special code-number handling. The same trio
                        ' appears on field 0 of the next two functions.
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    Case 1
                        str_InsideName = "Str_Syozoku"
                        .Str_Name = "所属"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 2
                        str_InsideName = "Str_PersonalName"
                        .Str_Name = "名前"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Only the name field gets the INPUT_NAME style; the kana field below has
                        ' the same IME and character settings but no input style.
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_NAME

                    Case 3
                        str_InsideName = "Str_KanaName"
                        .Str_Name = "フリガナ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 4
                        str_InsideName = "Str_Tel_1"
                        .Str_Name = "電話番号"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        ' The telephone field pairs the TelNo character class with the INPUT_TEL
                        ' style and forces the IME off.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.TelNo
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_TEL

                    Case 5
                        str_InsideName = "Str_Bunrui1"
                        .Str_Name = "分類"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 6
                        str_InsideName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Every memo field in this file uses the same settings: Style_Memo, IME
                        ' on, any characters and a 2048-character cap.
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048

                    Case 7
                        str_InsideName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' The combo list holds three entries separated by "|", each made of three
                        ' ":"-separated parts. The identical string is repeated on the use-kind
                        ' field of four of the six functions, so a change must be made in every
                        ' copy.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                    Case 8
                        str_InsideName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        ' The updated-date field has no special style, only the DateNo character
                        ' class with the IME off.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                End Select

                ' Assigned after the Select Case so the descriptor and the return value always
                ' agree, including both being Nothing for an unmatched number.
                .Str_InsideName = str_InsideName

                ' Called last so it sees every property set above, including the internal name.
                SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception
        End Try

        Return str_InsideName

    End Function

    ''' <summary>
    ''' フィールドNOから、そのフィールドの対応する内部名称を返す。
    ''' </summary>
    ''' <param name="IntVal_FieldNo">一覧のフィールド番号</param>
    ''' <param name="ClsRef_Info">NSD_PG_TableFieldInfo</param>
    ''' <returns>内部名称</returns>
    Private Function GetFieldName_Bikou(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Stays Nothing for numbers outside 0 to 14, or if an exception is raised before a Case
        ' assigns it.
        Dim str_InsideName As String = Nothing

        Try
            With ClsRef_Info
                ' Unlike GetFieldName_Tantousya, this function sets no skip group, so
                ' Int_SkipGroupNo keeps the value the caller's object already had.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                Select Case IntVal_FieldNo
                    Case 0
                        str_InsideName = StrPub_Field_Name_No
                        .Str_Name = "備考№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    Case 1
                        ' Fields 1 to 10 follow one pattern: field n maps to Str_Contents followed
                        ' by n, with the label 内容 followed by n, IME on and any characters. For
                        ' example, field 4 gives Str_Contents4 and 内容4.
                        str_InsideName = "Str_Contents1"
                        .Str_Name = "内容1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 2
                        str_InsideName = "Str_Contents2"
                        .Str_Name = "内容2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 3
                        str_InsideName = "Str_Contents3"
                        .Str_Name = "内容3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 4
                        str_InsideName = "Str_Contents4"
                        .Str_Name = "内容4"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 5
                        str_InsideName = "Str_Contents5"
                        .Str_Name = "内容5"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 6
                        str_InsideName = "Str_Contents6"
                        .Str_Name = "内容6"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 7
                        str_InsideName = "Str_Contents7"
                        .Str_Name = "内容7"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 8
                        str_InsideName = "Str_Contents8"
                        .Str_Name = "内容8"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 9
                        str_InsideName = "Str_Contents9"
                        .Str_Name = "内容9"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 10
                        str_InsideName = "Str_Contents10"
                        .Str_Name = "内容10"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 11
                        ' Field 11 reuses the internal name Str_Bunrui1, the same name field 5 of
                        ' GetFieldName_Tantousya returns.
                        str_InsideName = "Str_Bunrui1"
                        .Str_Name = "分類"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 12
                        str_InsideName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        ' Same memo settings as the other layouts, capped at 2048 characters.
                        .Int_MaxInputCount = 2048

                    Case 13
                        str_InsideName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' Copy of the use-kind combo string; keep it in step with the other
                        ' copies.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                    Case 14
                        str_InsideName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                End Select

                ' Stored on the descriptor before SetExplanation runs, so the explanation step
                ' sees the final name.
                .Str_InsideName = str_InsideName

                SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception
        End Try

        ' Returns Nothing for an unmatched number; otherwise returns the Case's name, even if
        ' SetExplanation threw.
        Return str_InsideName

    End Function

    ''' <summary>
    ''' フィールドNOから、そのフィールドの対応する内部名称を返す。
    ''' </summary>
    ''' <param name="IntVal_FieldNo">一覧のフィールド番号</param>
    ''' <param name="ClsRef_Info">NSD_PG_TableFieldInfo</param>
    ''' <returns>内部名称</returns>
    Private Function GetFieldName_NyuukinStyle(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Stays Nothing for numbers outside 0 to 5.
        Dim str_InsideName As String = Nothing

        Try
            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                Select Case IntVal_FieldNo
                    Case 0
                        str_InsideName = StrPub_Field_Name_No
                        .Str_Name = "区分№"
                        ' This layout uses ImeMode.NoControl on its numeric fields where most
                        ' others use Off. The control then leaves the current IME state as it is
                        ' instead of forcing it off.
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    Case 1
                        str_InsideName = "Str_Name"
                        .Str_Name = "区分名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 2
                        str_InsideName = "Int_Kbn"
                        .Str_Name = "集計区分"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' A second combo string with the same three-part entry layout as the
                        ' use-kind list. Here, unlike the use-kind list, the first and third parts
                        ' of each entry are equal.
                        .Str_ComboBoxContents = "0:入金額①:0|1:入金額②:1|2:入金額③:2"

                    Case 3
                        str_InsideName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048

                    Case 4
                        str_InsideName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        ' The use-kind field here differs from its copies in other layouts only by
                        ' the NoControl IME mode.
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                    Case 5
                        str_InsideName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                End Select

                ' Keeps the descriptor's name equal to the returned value.
                .Str_InsideName = str_InsideName

                ' Runs after every Case setting so the explanation reflects them.
                SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception
        End Try

        ' Nothing for unmatched numbers or for failures before the Case ran.
        Return str_InsideName

    End Function

    ''' <summary>
    ''' フィールドNOから、そのフィールドの対応する内部名称を返す。
    ''' </summary>
    ''' <param name="IntVal_FieldNo">一覧のフィールド番号</param>
    ''' <param name="ClsRef_Info">NSD_PG_TableFieldInfo</param>
    ''' <returns>内部名称</returns>
    Private Function GetFieldName_NyuukinDenpyou(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Stays Nothing for numbers outside 0 to 10.
        Dim str_InsideName As String = Nothing

        Try
            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                ' Marks every field of this function as a header field for NSDControlMove;
                ' GetFieldName_NyuukinDenpyouMeisai sets Style_Meisai instead. Both are written
                ' before the Select Case, so unmatched numbers get them too.
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                Select Case IntVal_FieldNo
                    Case 0
                        str_InsideName = "Str_JisyaDenpyouNo"
                        .Str_Name = "伝票№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        ' The slip number takes digits only but, unlike the code fields of the
                        ' earlier layouts, carries no Style_CodeNo.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                    Case 1
                        str_InsideName = "Date_NyukinDay"
                        .Str_Name = "入金日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                    Case 2
                        str_InsideName = "Date_NyukinProcessDay"
                        .Str_Name = "入金処理日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                    Case 3
                        str_InsideName = "Str_Nyukin_LinkNo"
                        .Str_Name = "入金先"
                        ' Fields 3 and 4 share group 1 and link table 3. They differ only in link
                        ' field number, 0 versus 1, and in which one carries Style_SetIDValue. The
                        ' link field number is stored as text through IntToString.
                        .Int_GroupNo = 1
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = IntToString(0)

                    Case 4
                        str_InsideName = "Str_NyukinName"
                        .Str_Name = "入金先の名称"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Of this pair, only the name field gets the INPUT_NAME style.
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_NAME
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = IntToString(1)

                    Case 5
                        str_InsideName = "Str_NyukinTantousya_LinkNo"
                        .Str_Name = "担当者"
                        ' Fields 5 and 6 form a second pair, in group 2 on link table 29, with
                        ' link fields 0 and 2. Unlike the first pair, field 5 has no
                        ' Style_SetIDValue.
                        .Int_GroupNo = 2
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = 29
                        .Str_LinkFieldNo = IntToString(0)

                    Case 6
                        str_InsideName = "Str_NyukinTantousyaName"
                        .Str_Name = "担当者名"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = 29
                        .Str_LinkFieldNo = IntToString(2)
                        ' Only the name half of this pair is read-only; field 4, the name half of
                        ' the first pair, stays editable.
                        .Txt_ReadOnly = True

                    Case 7
                        str_InsideName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048

                    Case 8
                        str_InsideName = "Int_NyukinTotalMoney"
                        .Str_Name = "入金合計額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        ' Amounts on the slip use the Money character class, whereas the amounts
                        ' in GetFieldName_Saiken use Number.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money

                    Case 9
                        str_InsideName = "Int64_MeisaiID"
                        .Str_Name = "明細ID"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Field 9 has both flags turned off. It still receives a name and an
                        ' explanation but is marked neither for data input nor for display on the
                        ' input page.
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    Case 10
                        str_InsideName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                End Select

                ' Stored after the Case, so an unmatched number leaves the descriptor's name as
                ' Nothing.
                .Str_InsideName = str_InsideName

                ' Receives the descriptor with the header style and any link settings already in
                ' place.
                SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception
        End Try

        ' The returned name is the same value now held in Str_InsideName.
        Return str_InsideName

    End Function

    ''' <summary>
    ''' フィールドNOから、そのフィールドの対応する内部名称を返す。
    ''' </summary>
    ''' <param name="IntVal_FieldNo">一覧のフィールド番号</param>
    ''' <param name="ClsRef_Info">NSD_PG_TableFieldInfo</param>
    ''' <returns>内部名称</returns>
    Private Function GetFieldName_NyuukinDenpyouMeisai(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Stays Nothing for numbers outside 0 to 7.
        Dim str_InsideName As String = Nothing

        Try
            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                ' Every detail-row field is marked Style_Meisai before the Select Case, mirroring
                ' the header style set by GetFieldName_NyuukinDenpyou.
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                Select Case IntVal_FieldNo
                    Case 0
                        str_InsideName = "Str_DAtamagaki_LinkNo"
                        .Str_Name = "入金伝票ID"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Fields 0 and 1 are both switched off for data input and hidden on the
                        ' input page; only the fields from 2 on are meant to be typed.
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    Case 1
                        str_InsideName = "Str_GyouNo"
                        .Str_Name = "行番号"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    Case 2
                        str_InsideName = "Str_NyukinStyle_LinkNo"
                        .Str_Name = "入金区分のID"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        ' Fields 2 and 3 pair on link table 31, with link fields 0 and 1. This
                        ' follows the pattern of fields 3 and 4 of the header, where the ID half
                        ' carries Style_SetIDValue.
                        .Int_LinkTableNo = 31
                        .Str_LinkFieldNo = IntToString(0)
                        ' Int_SkipGroupNo is 1 only on field 2 and 2 on fields 3 to 6. Fields 0, 1
                        ' and 7 never set it and keep the caller's value.
                        .Int_SkipGroupNo = 1
                        ' Field 2 is the only field in this file that sets Bln_Move.
                        .Bln_Move = True

                    Case 3
                        str_InsideName = "Str_NyukinStyleName"
                        .Str_Name = "入金区分名"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = 31
                        .Str_LinkFieldNo = IntToString(1)
                        .Int_SkipGroupNo = 2
                        ' The name half of the pair is read-only and sits in skip group 2 with the
                        ' amount, due date and memo fields.
                        .Txt_ReadOnly = True

                    Case 4
                        str_InsideName = "Str_NyukinMoney"
                        .Str_Name = "金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        ' The detail amount uses the Money class, like the header total.
                        .Int_SkipGroupNo = 2

                    Case 5
                        str_InsideName = "Date_Day"
                        .Str_Name = "期日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 2

                    Case 6
                        str_InsideName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                        ' The memo is the last field in skip group 2; the updated-date field after
                        ' it sets no skip group.
                        .Int_SkipGroupNo = 2

                    Case 7
                        str_InsideName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                End Select

                ' Assigned after the Case so the descriptor and the return value match.
                .Str_InsideName = str_InsideName

                ' Sees the Meisai style and any link settings set above.
                SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception
        End Try

        ' Nothing for an unmatched number; otherwise the Case's internal name.
        Return str_InsideName

    End Function

    ''' <summary>
    ''' フィールドNOから、そのフィールドの対応する内部名称を返す。
    ''' </summary>
    ''' <param name="IntVal_FieldNo">一覧のフィールド番号</param>
    ''' <param name="ClsRef_Info">NSD_PG_TableFieldInfo</param>
    ''' <returns>内部名称</returns>
    Private Function GetFieldName_Saiken(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Stays Nothing for numbers outside 0 to 23.
        Dim str_InsideName As String = Nothing

        Try
            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                ' Every number from 0 to 23 has a Case, but Cases 15 to 17 come after 23. Select
                ' Case matches by value, not by position, so the order has no effect, and a new
                ' field only needs a Case value not already used.
                Select Case IntVal_FieldNo
                    Case 0
                        str_InsideName = "Str_Seikyu_LinkNo"
                        .Str_Name = "請求先"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Links to table 3, the same table used by the header pair in
                        ' GetFieldName_NyuukinDenpyou, through link field 0 with Style_SetIDValue.
                        .Int_LinkTableNo = 3
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Str_LinkFieldNo = IntToString(0)
                        ' A comma-separated list that mixes field names (Str_No, Str_RName) with
                        ' single-quoted literal text. This is the only field in the file that sets
                        ' Str_LinkDispFieldNo.
                        .Str_LinkDispFieldNo = "Str_No,' (',Str_RName,')'"

                    Case 1
                        str_InsideName = "Date_Seikyu_StartDay"
                        .Str_Name = "請求〆始日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        ' Apart from field 0 and the memo, every field here uses the NoControl IME
                        ' mode with either DateNo or Number input, and none has a special style.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                    Case 2
                        str_InsideName = "Date_Seikyu_EndDay"
                        .Str_Name = "請求〆切日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                    Case 3
                        str_InsideName = "Date_Seikyu_ProcessDay"
                        .Str_Name = "請求処理日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                    Case 4
                        ' Counts and all money amounts in this layout use the Number class; none
                        ' uses Money.
                        str_InsideName = "Int_UriageCount"
                        .Str_Name = "売上伝票枚数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                    Case 5
                        str_InsideName = "Int_NyukinCount"
                        .Str_Name = "入金伝票枚数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                    Case 6
                        str_InsideName = "Int_KurikosiMoney"
                        .Str_Name = "前回繰越金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                    Case 7
                        ' Fields 7 to 9 hold three numbered payment amounts, and fields 10 to 12
                        ' hold three numbered sales amounts, each labelled with its own tax
                        ' bracket.
                        str_InsideName = "Int_NyuukinMoney1"
                        .Str_Name = "当回入金額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                    Case 8
                        str_InsideName = "Int_NyuukinMoney2"
                        .Str_Name = "当回入金額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                    Case 9
                        str_InsideName = "Int_NyuukinMoney3"
                        .Str_Name = "当回入金額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                    Case 10
                        str_InsideName = "Int_UriagekinMoney1"
                        .Str_Name = "当回売上金額1(外税1対象)"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                    Case 11
                        str_InsideName = "Int_UriagekinMoney2"
                        .Str_Name = "当回売上金額2(外税2対象)"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                    Case 12
                        str_InsideName = "Int_UriagekinMoney3"
                        .Str_Name = "当回売上金額3(外税3対象)"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                    Case 13
                        str_InsideName = "Int_UriagekinMoney4"
                        ' Field 13 is the odd one of the sales amounts: internal name suffix 4,
                        ' but a label with no number.
                        .Str_Name = "当回売上金額(内税)"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                    Case 14
                        ' Field 14 holds a single tax figure; the numbered figures Int_UriageTax1
                        ' to 3 are fields 15 to 17 further down.
                        str_InsideName = "Int_UriageTax"
                        .Str_Name = "当回売上消費税"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                    Case 18
                        ' Fields 18 to 20 are the totals and the amount billed, kept as plain
                        ' Number fields like the amounts above.
                        str_InsideName = "Int_TotalNyuukinMoney"
                        .Str_Name = "当回合計入金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                    Case 19
                        str_InsideName = "Int_TotalUriagekinMoney"
                        .Str_Name = "当回合計売上金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                    Case 20
                        str_InsideName = "Int_SeikyuMoney"
                        .Str_Name = "当回請求額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                    Case 21
                        str_InsideName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        ' Same 2048-character memo cap as every other layout.
                        .Int_MaxInputCount = 2048

                    Case 22
                        str_InsideName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' Another copy of the shared use-kind combo string, with the NoControl IME
                        ' mode used throughout this layout.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                    Case 23
                        str_InsideName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                    Case 15
                        ' Although written last, these Cases fill numbers 15 to 17, between field
                        ' 14 and field 18.
                        str_InsideName = "Int_UriageTax1"
                        .Str_Name = "当回売上消費税1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                    Case 16
                        str_InsideName = "Int_UriageTax2"
                        .Str_Name = "当回売上消費税2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                    Case 17
                        str_InsideName = "Int_UriageTax3"
                        .Str_Name = "当回売上消費税3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[NoControl]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                End Select

                ' Copies the chosen name onto the descriptor, or Nothing for a number with no
                ' Case.
                .Str_InsideName = str_InsideName

                ' Called after the Select Case, whichever Case matched.
                SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception
        End Try

        ' Returns the name even when SetExplanation threw, because the Case had already assigned
        ' it.
        Return str_InsideName

    End Function


End Class
