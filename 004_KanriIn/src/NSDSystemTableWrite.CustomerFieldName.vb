' Describes the columns of three customer tables: the common customer table, the customer
' delivery-address list table and the customer department-store table. Each method takes a field
' number, fills the passed NSD_PG_TableFieldInfo with that column's input settings and returns the
' column's internal name. The settings cover the display label, IME mode, allowed characters,
' input style, skip group and any combo-box or link data. Each method sets the control kind to a
' text box first, fills the matching case, stores the internal name in Str_InsideName and passes
' the info to SetExplanation. A field number with no matching case returns Nothing.
Partial Public Class NSDSystemTableWrite
    Implements IDisposable

#Region "列挙体、構造体"

#End Region

#Region "フィールド"

#End Region

#Region "定数"

#End Region

#Region "テーブル登録基本処理"
#End Region

#Region "テーブル項目定義処理"

    ''' <summary>
    ''' Overload without the write-mode flag: it passes False, so field 24 keeps plain numeric entry
    ''' while fields 30 and 31 get the combo-box value style.
    ''' </summary>
    Private Function GetFieldName_CustomerCommonInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Delegating keeps one copy of the column table, so a new column only has to be added to
        ' the three-argument version.
        Return GetFieldName_CustomerCommonInfo(IntVal_FieldNo, ClsRef_Info, False)
    End Function
    '************************************************************************************************
    ' 機能      : 得意先共通情報テーブルの項目名称を取得する
    ' 返り値    : 項目名称
    ' 機能説明  : 
    ' 備考      : 
    '************************************************************************************************
    Private Function GetFieldName_CustomerCommonInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo, ByVal ByVal_WritePg As Boolean) As String
        ' Stays Nothing unless a Case matches, so any field number outside 0 to 39, such as 40 or
        ' -1, returns Nothing.
        Dim StrLoc_InsideName As String = Nothing
        Try

            ' Only the properties a case assigns are written; anything else on the passed info
            ' keeps the value it already had, because this method never clears it.
            With ClsRef_Info
                ' Every field starts as a text box; the check-box fields 9 to 11 override this
                ' inside their cases, and an unmatched number leaves it as a text box.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                ' The Case clauses are matched by value, not by position, so 30 appearing after 31
                ' below doesn't change which settings a field number gets.
                Select Case IntVal_FieldNo
                    Case 0
                        ' Field 0 uses the shared key-column name and the code-number style, as
                        ' field 0 does in the other two tables here.
                        StrLoc_InsideName = StrPub_Field_Name_No
                        .Str_Name = "取引先№"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1
                        StrLoc_InsideName = "Str_RName"
                        .Str_Name = "略称"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 2
                        StrLoc_InsideName = "Str_Furigana"
                        .Str_Name = "フリガナ"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 3
                        StrLoc_InsideName = "Str_ZipCode"
                        .Str_Name = "郵便番号"
                        ' Postal code (3) and address (4) both get group number 1, so they share a
                        ' group that no other column in this table uses.
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ZipCode
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_ZIPCODE
                        ' Postal code and address both point to linked table 2; the link-field
                        ' string says which of that table's fields supply the value.
                        .Int_LinkTableNo = 2
                        ' The postal code links to field 0 of table 2 alone.
                        .Str_LinkFieldNo = IntToString(0)
                        .Int_SkipGroupNo = 1
                    Case 4
                        StrLoc_InsideName = "Str_Address"
                        .Str_Name = "住所"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_ADDRESS
                        .Int_LinkTableNo = 2
                        ' The address is built from fields 2, 3 and 4 of table 2, joined by "+",
                        ' with the "[NoNothing CrLf]" token placed between field 3 and field 4.
                        .Str_LinkFieldNo = IntToString(2) & "+" & IntToString(3) & "+[NoNothing CrLf]+" & IntToString(4)
                        .Int_SkipGroupNo = 1
                        ' Allows up to three lines, matching the address being assembled from
                        ' separate link fields with a line-break token between them.
                        .Int_MaxLineCount = 3
                    Case 5
                        StrLoc_InsideName = "Str_Tel_1"
                        .Str_Name = "電話番号①"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.TelNo
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_TEL
                        ' Fields 3 to 11 all carry skip group 1, while fields 0 to 2 set no skip
                        ' group here.
                        .Int_SkipGroupNo = 1
                    Case 6
                        StrLoc_InsideName = "Str_Tel_2"
                        .Str_Name = "電話番号②"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.TelNo
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_TEL
                        .Int_SkipGroupNo = 1
                    Case 7
                        StrLoc_InsideName = "Str_Tel_3"
                        .Str_Name = "FAX番号"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.TelNo
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_TEL
                        .Int_SkipGroupNo = 1
                    Case 8
                        ' The invoice name and the three check boxes after it (fields 8 to 11) are
                        ' all hidden in the input program by setting Bln_InputPgVisible to False.
                        StrLoc_InsideName = "Str_Okurijyou_Name"
                        .Str_Name = "送り状の名前"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_NAME
                        .Int_SkipGroupNo = 1
                        ' Kept out of the input program's screen but still described here, so the
                        ' column stays in the table definition.
                        .Bln_InputPgVisible = False
                        .Int_MaxLineCount = 2
                    Case 9
                        StrLoc_InsideName = "Bln_Okurijyou_Otodokesaki"
                        .Str_Name = "お届け先の有無"
                        ' Fields 9 to 11 are true/false flags, so they switch to a check box and
                        ' set no IME mode or input string.
                        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        .Int_SkipGroupNo = 1
                        .Bln_InputPgVisible = False
                    Case 10
                        StrLoc_InsideName = "Bln_Okurijyou_Irainushi"
                        .Str_Name = "依頼主の有無"
                        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        .Int_SkipGroupNo = 1
                        .Bln_InputPgVisible = False
                    Case 11
                        StrLoc_InsideName = "Bln_Okurijyou_Triatukai"
                        .Str_Name = "取扱先の有無"
                        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                        .Int_SkipGroupNo = 1
                        .Bln_InputPgVisible = False
                    Case 12
                        StrLoc_InsideName = "Str_Name"
                        .Str_Name = "請求書名称"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_NAME
                        ' Fields 12 to 27 form skip group 2.
                        .Int_SkipGroupNo = 2
                    Case 13
                        StrLoc_InsideName = "Str_SimeDay1"
                        .Str_Name = "〆日①"
                        ' NoControl leaves the IME state as it is for these numeric fields, unlike
                        ' the other numeric fields in this table, which force it off.
                        .Txt_IMEMode = Windows.Forms.ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Only the first closing-day, billing-month and billing-day set (fields 13
                        ' to 15) has initial values: 31, 0 and 31. Sets 2 and 3 (fields 16 to 21)
                        ' start empty.
                        .Str_InitValue = "31"
                        .Int_SkipGroupNo = 2
                    Case 14
                        StrLoc_InsideName = "Str_SeikyuMonth1"
                        .Str_Name = "請求月①"
                        .Txt_IMEMode = Windows.Forms.ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Str_InitValue = "0"
                        .Int_SkipGroupNo = 2
                    Case 15
                        StrLoc_InsideName = "Str_SeikyuDay1"
                        .Str_Name = "請求日①"
                        .Txt_IMEMode = Windows.Forms.ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Str_InitValue = "31"
                        .Int_SkipGroupNo = 2
                    Case 16
                        StrLoc_InsideName = "Str_SimeDay2"
                        .Str_Name = "〆日②"
                        .Txt_IMEMode = Windows.Forms.ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 2
                    Case 17
                        StrLoc_InsideName = "Str_SeikyuMonth2"
                        .Str_Name = "請求月②"
                        .Txt_IMEMode = Windows.Forms.ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 2
                    Case 18
                        StrLoc_InsideName = "Str_SeikyuDay2"
                        .Str_Name = "請求日②"
                        .Txt_IMEMode = Windows.Forms.ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 2
                    Case 19
                        StrLoc_InsideName = "Str_SimeDay3"
                        .Str_Name = "〆日③"
                        .Txt_IMEMode = Windows.Forms.ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 2
                    Case 20
                        StrLoc_InsideName = "Str_SeikyuMonth3"
                        .Str_Name = "請求月③"
                        .Txt_IMEMode = Windows.Forms.ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 2
                    Case 21
                        StrLoc_InsideName = "Str_SeikyuDay3"
                        .Str_Name = "請求日③"
                        .Txt_IMEMode = Windows.Forms.ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 2
                    Case 22
                        StrLoc_InsideName = "Int_TaxKbn"
                        .Str_Name = "消費税区分"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' Combo contents are "|"-separated entries, each with three ":"-separated
                        ' parts; the initial value "1" below selects the entry whose parts are all
                        ' 1.
                        .Str_ComboBoxContents = "0:無し:0|1:請求単位:1|2:伝票単位:2"
                        .Str_InitValue = "1"
                        .Int_SkipGroupNo = 2
                    Case 23
                        StrLoc_InsideName = "Sng_TaxRitu"
                        .Str_Name = "消費税率"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Str_InitValue = "0"
                        .Int_SkipGroupNo = 2
                    Case 24
                        StrLoc_InsideName = "Int_TaxHasuu"
                        .Str_Name = "消費税端数処理"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Unlike fields 30 and 31, this field uses the combo-box value style only
                        ' when the write-mode flag is True.
                        If ByVal_WritePg Then
                            .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        End If
                        .Str_InitValue = "0"
                        ' The combo contents are set in both modes; when the style above isn't
                        ' applied, the field takes plain numeric input with initial value "0".
                        .Str_ComboBoxContents = "0:切り捨て:0|1:四捨五入:1|2:切り上げ:2"
                        .Int_SkipGroupNo = 2
                    Case 25
                        StrLoc_InsideName = "Int_SeikyuMoneyKbn"
                        .Str_Name = "請求書金額"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:原単価金額:0|1:売価金額:1"
                        .Int_SkipGroupNo = 2
                    Case 26
                        StrLoc_InsideName = "Int_SeikyuKind"
                        .Str_Name = "請求書種類"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' This list ends with a trailing "|", unlike the other combo lists in this
                        ' file.
                        .Str_ComboBoxContents = "0:基本請求書:0|1:請求書(繰越なし):1|2:合計請求書:2|3:発行しない:3|"
                        .Int_SkipGroupNo = 2
                    Case 27
                        StrLoc_InsideName = "Int_SeikyuPrintHikae"
                        .Str_Name = "請求書の控え"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:印刷しない:0|1:印刷する:1"
                        .Int_SkipGroupNo = 2
                    Case 28
                        StrLoc_InsideName = "Int_GroupNo"
                        .Str_Name = "グループ№"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Str_InitValue = "0"
                        ' Fields 28 to 37 form skip group 3.
                        .Int_SkipGroupNo = 3
                    Case 29
                        StrLoc_InsideName = "Str_DataTrikomiCode"
                        .Str_Name = "データ取込コード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 3
                    Case 31
                        StrLoc_InsideName = "Int_PrintPatternNo"
                        .Str_Name = "レイアウト名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Fields 30 and 31 use the combo-box value style only when the write-mode
                        ' flag is False, the opposite of field 24.
                        If ByVal_WritePg = False Then
                            .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        End If
                        .Int_SkipGroupNo = 3
                    Case 30
                        StrLoc_InsideName = "Int_StdCustomerStyle"
                        .Str_Name = "基準伝票スタイル"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        If ByVal_WritePg = False Then
                            .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        End If
                        .Int_SkipGroupNo = 3
                    Case 32
                        StrLoc_InsideName = "Str_Bikou1"
                        .Str_Name = "備考1"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 3
                    Case 33
                        StrLoc_InsideName = "Str_Bikou2"
                        .Str_Name = "備考2"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 3
                    Case 34
                        StrLoc_InsideName = "Str_URL"
                        .Str_Name = "ホームページアドレス"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_URL
                        .Int_SkipGroupNo = 3
                    Case 35
                        StrLoc_InsideName = "Str_EMail"
                        .Str_Name = "E-Mailアドレス"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.EMailAddress
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_EMAIL
                        .Int_SkipGroupNo = 3
                    Case 36
                        StrLoc_InsideName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' The memo column uses the shared memo name and the memo style, and is
                        ' capped at 2048 input characters, as the memo columns of the other two
                        ' tables are.
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                        .Int_SkipGroupNo = 3
                    Case 37
                        StrLoc_InsideName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' The first part of each entry runs 0, 1, 2, while the third part is 10,
                        ' 30, 90. Whatever reads this string must keep those two parts apart; the
                        ' same list is used in all three tables.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                        .Int_SkipGroupNo = 3
                    Case 38
                        StrLoc_InsideName = "Int64_LinkDataID"
                        .Str_Name = "連動データID"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' The linked-data ID can't be entered and is hidden in the input program;
                        ' it sets no skip group.
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                    Case 39
                        StrLoc_InsideName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        ' The last column uses the shared last-update name with date-number input.
                        ' It sets no skip group and no visibility flag.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                ' Written after the Select so the info's internal name always matches the return
                ' value, including Nothing for an unmatched number.
                .Str_InsideName = StrLoc_InsideName
                ' Called only after all of the case's properties and the internal name are set, so
                ' SetExplanation receives the completed info.
                Call SetExplanation(ClsRef_Info)

            End With
        Catch ex As Exception

        End Try
        ' If an exception is raised inside the Try, it is caught without action, and the name
        ' assigned before that point is still returned.
        Return StrLoc_InsideName
    End Function

    '************************************************************************************************
    ' 機能      : 得意先お届け先リストテーブルの項目名称を取得する
    ' 返り値    : 項目名称
    ' 機能説明  : 
    ' 備考      : 
    '************************************************************************************************
    Private Function GetFieldName_CustomerOtodokeListInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Same pattern as the common-info method but without a write-mode flag; field numbers 0 to
        ' 5 are handled and any other number returns Nothing.
        Dim StrLoc_InsideName As String = Nothing
        Try
            With ClsRef_Info
                ' Text box is the default here too; no case in this table changes the control
                ' kind.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                Select Case IntVal_FieldNo
                    Case 0
                        StrLoc_InsideName = StrPub_Field_Name_No
                        .Str_Name = "得意先№"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1
                        ' The delivery-address ID is neither entered nor shown in the input
                        ' program. Both flags are False, as for the linked-data ID in the common
                        ' table.
                        StrLoc_InsideName = "Str_OtodokeID"
                        .Str_Name = "お届け先"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    Case 2
                        StrLoc_InsideName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 3
                        StrLoc_InsideName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' Same status list as the common table, so stored values for each status
                        ' are identical across these tables.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                    Case 4
                        ' This parent link ID stays visible in the input program here, because
                        ' Bln_InputPgVisible isn't set to False, unlike field 22 of the
                        ' department-store table.
                        StrLoc_InsideName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                    ' None of this table's fields set a skip group.
                    Case 5
                        StrLoc_InsideName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                ' Assigned after the Select so Str_InsideName is Nothing for an unmatched field
                ' number.
                .Str_InsideName = StrLoc_InsideName
                Call SetExplanation(ClsRef_Info)

            End With
        Catch ex As Exception

        End Try

        ' Returns Nothing when no case matched or an exception was raised before the assignment.
        Return StrLoc_InsideName
    End Function

    '************************************************************************************************
    ' 機能      : 得意先百貨店1テーブルの項目名称を取得する
    ' 返り値    : 項目名称
    ' 機能説明  : 
    ' 備考      : 
    '************************************************************************************************
    Private Function GetFieldName_CustomerHyakaten1Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Handles field numbers 0 to 23; fields 1 to 19 carry the store-specific settings and
        ' share skip group 4.
        Dim StrLoc_InsideName As String = Nothing
        Try

            With ClsRef_Info
                ' Every column in this table stays a text box, because no case changes the control
                ' kind.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                Select Case IntVal_FieldNo
                    Case 0
                        StrLoc_InsideName = StrPub_Field_Name_No
                        .Str_Name = "得意先№"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1
                        StrLoc_InsideName = "Str_Name"
                        .Str_Name = "百貨店名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Most text columns here allow two lines; field 6 allows three and fields
                        ' 15 to 17 allow four.
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 2
                    Case 2
                        StrLoc_InsideName = "Str_HCode"
                        .Str_Name = "百貨店コード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 2
                    Case 3
                        StrLoc_InsideName = "Str_MiseBetu"
                        .Str_Name = "店別"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 2
                    Case 4
                        StrLoc_InsideName = "Str_HinbetuNo"
                        .Str_Name = "品別番号"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        ' The item-class number takes numeric characters but is stored under a
                        ' string-named column, unlike the numeric fields elsewhere that use Int_
                        ' names.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 2
                    Case 5
                        StrLoc_InsideName = "Str_TCode"
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 2
                    Case 6
                        StrLoc_InsideName = "Str_TName"
                        .Str_Name = "取引先名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                        ' The supplier name is the only column here allowed three lines.
                        .Int_MaxLineCount = 3
                    Case 7
                        StrLoc_InsideName = "Str_TaxKind"
                        .Str_Name = "税種"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 2
                    Case 8
                        StrLoc_InsideName = "Str_Syubetu1"
                        .Str_Name = "種別(左)"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 2
                    Case 9
                        StrLoc_InsideName = "Str_Syubetu2"
                        .Str_Name = "種別(右)"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 2
                    Case 10
                        StrLoc_InsideName = "Str_NouhinArea"
                        .Str_Name = "納品場所"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 2
                    Case 11
                        StrLoc_InsideName = "Str_MisedashiArea"
                        .Str_Name = "店出場所"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 2
                    Case 12
                        StrLoc_InsideName = "Str_UribaName"
                        .Str_Name = "売場名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                    Case 13
                        StrLoc_InsideName = "Str_NaisenNo"
                        .Str_Name = "内線電話"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.TelNo
                        ' The extension number uses phone-number characters and the phone input
                        ' style, like the phone columns of the common table.
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_TEL
                        .Int_SkipGroupNo = 4
                    Case 14
                        StrLoc_InsideName = "Str_Tantousya"
                        .Str_Name = "担当者"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                    Case 15
                        StrLoc_InsideName = "Str_ColumnB"
                        .Str_Name = "B欄"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                        ' Columns B, C and the summary column (15 to 17) allow four lines, the
                        ' most in this table.
                        .Int_MaxLineCount = 4
                    Case 16
                        StrLoc_InsideName = "Str_ColumnC"
                        .Str_Name = "C欄"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 4
                    Case 17
                        StrLoc_InsideName = "Str_ColumnD"
                        .Str_Name = "摘要"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 4
                    Case 18
                        StrLoc_InsideName = "Str_MeisaiColumnA"
                        .Str_Name = "明細A欄"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                    Case 19
                        StrLoc_InsideName = "Int_Denpyou_Style"
                        .Str_Name = "伝票スタイル"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' The slip style is the only column in this table with an initial value,
                        ' "0"; it is plain numeric entry, not a combo box.
                        .Str_InitValue = "0"
                        .Int_SkipGroupNo = 4
                    Case 20
                        StrLoc_InsideName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Fields 20 to 23 set no skip group, matching the shared trailing columns
                        ' of the other tables.
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 21
                        StrLoc_InsideName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' Same three-entry status list as the other two tables.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                    Case 22
                        StrLoc_InsideName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Unlike field 4 of the delivery-address list, this parent link ID is
                        ' hidden in the input program.
                        .Bln_InputPgVisible = False
                    Case 23
                        StrLoc_InsideName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                ' As in the other methods, the internal name is stored before SetExplanation so
                ' that call sees it.
                .Str_InsideName = StrLoc_InsideName
                Call SetExplanation(ClsRef_Info)

            End With
        Catch ex As Exception

        End Try
        ' Returns the internal name, or Nothing for field numbers outside 0 to 23.
        Return StrLoc_InsideName
    End Function

#End Region

End Class
