' Describes the fields of three customer-related tables. Each of the three functions takes a field
' index and returns that field's internal column name. It also fills the caller's field-info
' object with the screen label, the control kind, the IME mode, the allowed character class and
' optional settings. The optional settings cover grouping, lookup links, line and length limits,
' combo-box lists and initial values. Every function follows the same order: reset the control
' kind to a text box, apply the per-index settings, copy the returned name into Str_InsideName,
' then hand the filled object to SetExplanation.
Option Strict Off
Option Explicit On

Imports SyneLin.CYRIBEXTextBox


Partial Public Class NSDSystemTableWrite
    Implements IDisposable

    '==============================================
    'テーブル：取引先テーブル内の情報を取得する
    '==============================================
    Private Function GetFieldName_CustomerCommonInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Stays Nothing when IntVal_FieldNo matches no Case, so an index outside 0–39 returns
        ' Nothing. In that case Str_InsideName is also set to Nothing before SetExplanation runs.
        Dim StrRet_FieldName As String = Nothing   '返り値

        ' Any exception raised while filling the object is caught and dropped. The function then
        ' returns whatever name had been assigned before the failure.
        Try
            With ClsRef_Info
                ' Only the control kind is set for every index. All other properties are written
                ' only by the Cases that name them, so values the object already held (for example
                ' Int_GroupNo or Str_InitValue) survive for fields that do not set them. The
                ' caller has to pass an object that holds no settings from an earlier field.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                ' Indexes 0–39 are each handled once; 31 appears before 30, but Select Case
                ' matches by value, so the written order of those two Cases has no effect.
                Select Case IntVal_FieldNo
                ' The key column uses the shared StrPub_Field_Name_No constant rather than a
                ' literal, as do the memo, use-kind and last-update columns further down. All
                ' three functions use these constants for those same roles.
                Case 0
                    StrRet_FieldName = StrPub_Field_Name_No
                    .Str_Name = "取引先№"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.Number
                    .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                Case 1
                    StrRet_FieldName = "Str_RName"
                    .Str_Name = "略称"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                Case 2
                    StrRet_FieldName = "Str_Furigana"
                    .Str_Name = "フリガナ"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                Case 3
                    StrRet_FieldName = "Str_ZipCode"
                    .Str_Name = "郵便番号"
                    ' Int_GroupNo 1 is set only here and on the address field (index 4), which
                    ' ties the postal code and the address together as one group. Both of them
                    ' also link to the zip-code table.
                    .Int_GroupNo = 1
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.ZipCode
                    .Int_InputStyle = CYRIBEX_TEXT_INPUT_STYLE.INPUT_ZIPCODE
                    .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_ZipCode
                    ' The link names field 0 of the zip-code table as the source for this
                    ' postal-code field, via IntToString.
                    .Str_LinkFieldNo = IntToString(0)
                    .Int_SkipGroupNo = 1
                Case 4
                    StrRet_FieldName = "Str_Address"
                    .Str_Name = "住所"
                    .Int_GroupNo = 1
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_InputStyle = CYRIBEX_TEXT_INPUT_STYLE.INPUT_ADDRESS
                    .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_ZipCode
                    ' Builds a compound link spec for the address. It joins fields 2, 3 and 4 of
                    ' the zip-code table with "+", and places the literal token "[NoNothing CrLf]"
                    ' as its own "+"-separated piece between the 3 and the 4.
                    .Str_LinkFieldNo = _
                                    IntToString(2) & "+" & _
                                    IntToString(3) & "+" & _
                                    "[NoNothing CrLf]+" & _
                                    IntToString(4)
                    .Int_SkipGroupNo = 1
                    ' Allows up to three lines for the address. The invoice-name field (index 8)
                    ' allows two, and fields without this setting keep whatever the object already
                    ' held.
                    .Int_MaxLineCount = 3
                Case 5
                    StrRet_FieldName = "Str_Tel_1"
                    .Str_Name = "電話番号①"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.TelNo
                    .Int_InputStyle = CYRIBEX_TEXT_INPUT_STYLE.INPUT_TEL
                    ' Int_SkipGroupNo 1 runs from the postal code (3) through the third check box
                    ' (11). Group 2 covers the billing settings 12–27, and group 3 covers 28–37;
                    ' fields 0, 1, 2, 38 and 39 set no skip group.
                    .Int_SkipGroupNo = 1
                Case 6
                    StrRet_FieldName = "Str_Tel_2"
                    .Str_Name = "電話番号②"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.TelNo
                    .Int_InputStyle = CYRIBEX_TEXT_INPUT_STYLE.INPUT_TEL
                    .Int_SkipGroupNo = 1
                Case 7
                    StrRet_FieldName = "Str_Tel_3"
                    .Str_Name = "FAX番号"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.TelNo
                    .Int_InputStyle = CYRIBEX_TEXT_INPUT_STYLE.INPUT_TEL
                    .Int_SkipGroupNo = 1
                Case 8
                    StrRet_FieldName = "Str_Okurijyou_Name"
                    .Str_Name = "送り状の名前"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_InputStyle = CYRIBEX_TEXT_INPUT_STYLE.INPUT_NAME
                    .Int_SkipGroupNo = 1
                    ' Bln_InputPgVisible False hides this field from the input program while it
                    ' still belongs to skip group 1. The three check-box fields below are set the
                    ' same way.
                    .Bln_InputPgVisible = False
                    .Int_MaxLineCount = 2
                Case 9
                    StrRet_FieldName = "Bln_Okurijyou_Otodokesaki"
                    .Str_Name = "お届け先の有無"
                    ' This overrides the text-box kind set before the Select. As a result it sets
                    ' no IME mode or character class, since a check box needs neither.
                    .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                    .Int_SkipGroupNo = 1
                    .Bln_InputPgVisible = False
                Case 10
                    StrRet_FieldName = "Bln_Okurijyou_Irainushi"
                    .Str_Name = "依頼主の有無"
                    .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                    .Int_SkipGroupNo = 1
                    .Bln_InputPgVisible = False
                Case 11
                    StrRet_FieldName = "Bln_Okurijyou_Triatukai"
                    .Str_Name = "取扱先の有無"
                    .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                    .Int_SkipGroupNo = 1
                    .Bln_InputPgVisible = False
                Case 12
                    StrRet_FieldName = "Str_Name"
                    .Str_Name = "請求書名称"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_InputStyle = CYRIBEX_TEXT_INPUT_STYLE.INPUT_NAME
                    ' Starts skip group 2, the invoice-name and billing block, which runs to index
                    ' 27.
                    .Int_SkipGroupNo = 2
                Case 13
                    ' The first closing-day/billing-month/billing-day triple (13–15) gets the
                    ' initial values 31, 0 and 31. The second (16–18) and third (19–21) triples
                    ' set no initial value. NoControl leaves the IME state as it is instead of
                    ' forcing it on or off.
                    StrRet_FieldName = "Str_SimeDay1"
                    .Str_Name = "〆日①"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.NoControl
                    .Txt_InputString = INPUT_STRING.Number
                    .Str_InitValue = "31"
                    .Int_SkipGroupNo = 2
                Case 14
                    StrRet_FieldName = "Str_SeikyuMonth1"
                    .Str_Name = "請求月①"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.NoControl
                    .Txt_InputString = INPUT_STRING.Number
                    .Str_InitValue = "0"
                    .Int_SkipGroupNo = 2
                Case 15
                    StrRet_FieldName = "Str_SeikyuDay1"
                    .Str_Name = "請求日①"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.NoControl
                    .Txt_InputString = INPUT_STRING.Number
                    .Str_InitValue = "31"
                    .Int_SkipGroupNo = 2
                Case 16
                    StrRet_FieldName = "Str_SimeDay2"
                    .Str_Name = "〆日②"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.NoControl
                    .Txt_InputString = INPUT_STRING.Number
                    .Int_SkipGroupNo = 2
                Case 17
                    StrRet_FieldName = "Str_SeikyuMonth2"
                    .Str_Name = "請求月②"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.NoControl
                    .Txt_InputString = INPUT_STRING.Number
                    .Int_SkipGroupNo = 2
                Case 18
                    StrRet_FieldName = "Str_SeikyuDay2"
                    .Str_Name = "請求日②"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.NoControl
                    .Txt_InputString = INPUT_STRING.Number
                    .Int_SkipGroupNo = 2
                Case 19
                    StrRet_FieldName = "Str_SimeDay3"
                    .Str_Name = "〆日③"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.NoControl
                    .Txt_InputString = INPUT_STRING.Number
                    .Int_SkipGroupNo = 2
                Case 20
                    StrRet_FieldName = "Str_SeikyuMonth3"
                    .Str_Name = "請求月③"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.NoControl
                    .Txt_InputString = INPUT_STRING.Number
                    .Int_SkipGroupNo = 2
                Case 21
                    StrRet_FieldName = "Str_SeikyuDay3"
                    .Str_Name = "請求日③"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.NoControl
                    .Txt_InputString = INPUT_STRING.Number
                    .Int_SkipGroupNo = 2
                Case 22
                    StrRet_FieldName = "Int_TaxKbn"
                    .Str_Name = "消費税区分"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.Number
                    .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                    ' Each combo entry has three colon-separated parts and entries are separated
                    ' by "|". The initial value "1" below matches the entry whose first and last
                    ' parts are both 1.
                    .Str_ComboBoxContents = _
                                    "0:無し:0|" & _
                                    "1:請求単位:1|" & _
                                    "2:伝票単位:2"
                    .Str_InitValue = "1"
                    .Int_SkipGroupNo = 2
                Case 23
                    StrRet_FieldName = "Sng_TaxRitu"
                    .Str_Name = "消費税率"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.Number
                    .Str_InitValue = "0"
                    .Int_SkipGroupNo = 2
                Case 24
                    StrRet_FieldName = "Int_TaxHasuu"
                    .Str_Name = "消費税端数処理"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.Number
                    ' Rounding mode list; the initial value "0" selects the entry whose first and
                    ' last parts are both 0, the first of the three.
                    .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                    .Str_InitValue = "0"
                    .Str_ComboBoxContents = _
                                    "0:切り捨て:0|" & _
                                    "1:四捨五入:1|" & _
                                    "2:切り上げ:2"
                    .Int_SkipGroupNo = 2
                Case 25
                    StrRet_FieldName = "Int_SeikyuMoneyKbn"
                    .Str_Name = "請求書金額"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.Number
                    .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                    ' Only two entries here, and no Str_InitValue is set, so the initial value
                    ' comes from whatever the object already held.
                    .Str_ComboBoxContents = _
                                    "0:原単価金額:0|" & _
                                    "1:売価金額:1"
                    .Int_SkipGroupNo = 2
                Case 26
                    StrRet_FieldName = "Int_SeikyuKind"
                    .Str_Name = "請求書種類"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.Number
                    .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                    .Str_ComboBoxContents = _
                                    "0:基本請求書:0|" & _
                                    "1:請求書(繰越なし):1|" & _
                                    "2:合計請求書:2|" & _
                                    "3:発行しない:3|"
                    .Int_SkipGroupNo = 2
                Case 27
                    StrRet_FieldName = "Int_SeikyuPrintHikae"
                    .Str_Name = "請求書の控え"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.Number
                    .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                    .Str_ComboBoxContents = _
                                    "0:印刷しない:0|" & _
                                    "1:印刷する:1"
                    .Int_SkipGroupNo = 2
                Case 28
                    ' "Int_GroupNo" is the table column name returned to the caller. It is
                    ' separate from the .Int_GroupNo property of the info object, which this Case
                    ' does not touch.
                    StrRet_FieldName = "Int_GroupNo"
                    .Str_Name = "グループ№"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.Number
                    .Str_InitValue = "0"
                    .Int_SkipGroupNo = 3
                Case 29
                    StrRet_FieldName = "Str_DataTrikomiCode"
                    .Str_Name = "データ取込コード"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_SkipGroupNo = 3
                Case 31
                    ' Uses the combo-box style without setting Str_ComboBoxContents, unlike the
                    ' other combo fields in this function. Index 30 below is the same.
                    StrRet_FieldName = "Int_PrintPatternNo"
                    .Str_Name = "レイアウト名"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.Number
                    .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                    .Int_SkipGroupNo = 3
                Case 30
                    StrRet_FieldName = "Int_StdCustomerStyle"
                    .Str_Name = "基準伝票スタイル"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.Number
                    .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                    .Int_SkipGroupNo = 3
                Case 32
                    StrRet_FieldName = "Str_Bikou1"
                    .Str_Name = "備考1"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_SkipGroupNo = 3
                Case 33
                    StrRet_FieldName = "Str_Bikou2"
                    .Str_Name = "備考2"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_SkipGroupNo = 3
                Case 34
                    StrRet_FieldName = "Str_URL"
                    .Str_Name = "ホームページアドレス"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_InputStyle = CYRIBEX_TEXT_INPUT_STYLE.INPUT_URL
                    .Int_SkipGroupNo = 3
                Case 35
                    StrRet_FieldName = "Str_EMail"
                    .Str_Name = "E-Mailアドレス"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.EMailAddress
                    .Int_InputStyle = CYRIBEX_TEXT_INPUT_STYLE.INPUT_EMAIL
                    .Int_SkipGroupNo = 3
                Case 36
                    ' The memo allows up to 2048 input characters through Int_MaxInputCount. All
                    ' three functions give their memo field this same limit.
                    StrRet_FieldName = StrPub_Field_Name_Memo
                    .Str_Name = "メモ"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                    .Int_MaxInputCount = 2048
                    .Int_SkipGroupNo = 3
                Case 37
                    StrRet_FieldName = StrPub_Field_Name_UseKind
                    .Str_Name = "使用種類"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.Number
                    .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                    ' Here the first and last parts of each entry differ (0→10, 1→30, 2→90), so
                    ' the list position and the trailing number are distinct values. All three
                    ' functions use this same three-entry list for the use-kind column.
                    .Str_ComboBoxContents = _
                        "0:使用中:10|" & _
                        "1:停止中:30|" & _
                        "2:削除:90"
                    .Int_SkipGroupNo = 3
                Case 38
                    StrRet_FieldName = "Int64_LinkDataID"
                    .Str_Name = "連動データID"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.Number
                    ' Bln_CtrlDataInput False and Bln_InputPgVisible False together take the link
                    ' data ID out of both settings. The other hidden fields above only clear the
                    ' visibility flag.
                    .Bln_CtrlDataInput = False
                    .Bln_InputPgVisible = False
                Case 39
                    StrRet_FieldName = StrPub_Field_Name_DataInputLastDay
                    .Str_Name = "更新日"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ' The last-update column is the only Case in this function using the DateNo
                    ' character class. It sets no skip group.
                    .Txt_InputString = INPUT_STRING.DateNo
                End Select
                ' Str_InsideName always equals the returned name, including Nothing when no Case
                ' matched. This assignment runs after every Case, so callers can read the column
                ' name from either the return value or the object.
                .Str_InsideName = StrRet_FieldName
                '=====================================================================================
                SetExplanation(ClsRef_Info)
                '=====================================================================================
            End With
        Catch ex As Exception
        End Try

        ' If the Select matched nothing, or an exception occurred before any Case assigned a name,
        ' the result is Nothing.
        Return StrRet_FieldName
    End Function

    '==============================================
    'テーブル：取引先お届け先一覧表登録テーブル内の情報を取得する
    '==============================================
    Private Function GetFieldName_CustomerOtodokeListInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Stays Nothing for any index outside 0–5, which also sets Str_InsideName to Nothing
        ' below.
        Dim StrRet_FieldName As String = Nothing   '返り値

        Try
            With ClsRef_Info
                ' Same reset as in the common-info function. Properties not named by a Case keep
                ' the caller's prior values, and this table sets no skip groups at all.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                Select Case IntVal_FieldNo
                Case 0
                    ' Column 0 shares the StrPub_Field_Name_No constant with the other tables, but
                    ' its label is 得意先№ here instead of 取引先№.
                    StrRet_FieldName = StrPub_Field_Name_No        '№
                    .Str_Name = "得意先№"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.Number
                    .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                Case 1
                    StrRet_FieldName = "Str_OtodokeID"
                    .Str_Name = "お届け先"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    ' Both the control data input flag and the input program visibility flag are
                    ' cleared, so the delivery-destination ID is hidden from both. It still gets a
                    ' text-box kind and an IME mode.
                    .Bln_CtrlDataInput = False
                    .Bln_InputPgVisible = False
                Case 2
                    StrRet_FieldName = StrPub_Field_Name_Memo      'メモ
                    .Str_Name = "メモ"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                    ' The memo is limited to 2048 characters, matching the common-info memo.
                    .Int_MaxInputCount = 2048
                Case 3
                    StrRet_FieldName = StrPub_Field_Name_UseKind   '使用種類
                    .Str_Name = "使用種類"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.Number
                    .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                    .Str_ComboBoxContents = _
                        "0:使用中:10|" & _
                        "1:停止中:30|" & _
                        "2:削除:90"
                Case 4
                    ' Unlike index 22 in the department-store table, this parent link ID does not
                    ' clear Bln_InputPgVisible. Its visibility therefore depends on what the
                    ' caller's object already held.
                    StrRet_FieldName = "Int64_LinkDataParentID"
                    .Str_Name = "連動親データID"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.Number
                Case 5
                    StrRet_FieldName = StrPub_Field_Name_DataInputLastDay  '更新日
                    .Str_Name = "更新日"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.DateNo
                End Select
                ' Copies the returned column name (or Nothing) into the object before
                ' SetExplanation reads it.
                .Str_InsideName = StrRet_FieldName
                '=====================================================================================
                SetExplanation(ClsRef_Info)
                '=====================================================================================
            End With
        Catch ex As Exception
        End Try

        ' Nothing when the index was out of range or an exception was swallowed before a name was
        ' set.
        Return StrRet_FieldName
    End Function

    '==============================================
    'テーブル：取引先百貨店１一覧表登録テーブル内の情報を取得する
    '==============================================
    Private Function GetFieldName_CustomerHyakaten1Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Stays Nothing for any index outside 0–23.
        Dim StrRet_FieldName As String = Nothing   '返り値

        Try
            With ClsRef_Info
                ' Only the control kind is reset here. Int_MaxLineCount, Int_SkipGroupNo and the
                ' other per-field settings carry over from the caller's object for any Case that
                ' does not set them.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                Select Case IntVal_FieldNo
                Case 0
                    StrRet_FieldName = StrPub_Field_Name_No
                    .Str_Name = "得意先№"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.Number
                    .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                Case 1
                    ' "Str_Name" is returned as the column name while .Str_Name receives the label
                    ' 百貨店名. The column name matches the one used for index 12 of the common-info
                    ' table, but the two describe different tables.
                    StrRet_FieldName = "Str_Name"
                    .Str_Name = "百貨店名"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    ' Skip group 4 covers indexes 1–19 of this table; the memo, use kind, link ID
                    ' and last-update fields (20–23) set no skip group.
                    .Int_SkipGroupNo = 4
                    .Int_MaxLineCount = 2
                Case 2
                    StrRet_FieldName = "Str_HCode"
                    .Str_Name = "百貨店コード"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_SkipGroupNo = 4
                    .Int_MaxLineCount = 2
                Case 3
                    StrRet_FieldName = "Str_MiseBetu"
                    .Str_Name = "店別"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_SkipGroupNo = 4
                    .Int_MaxLineCount = 2
                Case 4
                    StrRet_FieldName = "Str_HinbetuNo"
                    .Str_Name = "品別番号"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ' The item-number field accepts only numeric input, while the store and
                    ' business-partner code fields next to it accept any characters.
                    .Txt_InputString = INPUT_STRING.Number
                    .Int_SkipGroupNo = 4
                    .Int_MaxLineCount = 2
                Case 5
                    StrRet_FieldName = "Str_TCode"
                    .Str_Name = "取引先コード"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_SkipGroupNo = 4
                    .Int_MaxLineCount = 2
                Case 6
                    StrRet_FieldName = "Str_TName"
                    .Str_Name = "取引先名"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_SkipGroupNo = 4
                    ' The partner name allows three lines, one more than the two-line code and
                    ' name fields around it.
                    .Int_MaxLineCount = 3
                Case 7
                    StrRet_FieldName = "Str_TaxKind"
                    .Str_Name = "税種"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_SkipGroupNo = 4
                    .Int_MaxLineCount = 2
                Case 8
                    StrRet_FieldName = "Str_Syubetu1"
                    .Str_Name = "種別(左)"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_SkipGroupNo = 4
                    .Int_MaxLineCount = 2
                Case 9
                    StrRet_FieldName = "Str_Syubetu2"
                    .Str_Name = "種別(右)"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_SkipGroupNo = 4
                    .Int_MaxLineCount = 2
                Case 10
                    StrRet_FieldName = "Str_NouhinArea"
                    .Str_Name = "納品場所"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_SkipGroupNo = 4
                    .Int_MaxLineCount = 2
                Case 11
                    StrRet_FieldName = "Str_MisedashiArea"
                    .Str_Name = "店出場所"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_SkipGroupNo = 4
                    .Int_MaxLineCount = 2
                Case 12
                    StrRet_FieldName = "Str_UribaName"
                    .Str_Name = "売場名"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_SkipGroupNo = 4
                ' The sales-floor name sets no Int_MaxLineCount, so its line limit is whatever the
                ' object already held. The extension number and person-in-charge fields below are
                ' the same.
                Case 13
                    StrRet_FieldName = "Str_NaisenNo"
                    .Str_Name = "内線電話"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.TelNo
                    .Int_InputStyle = CYRIBEX_TEXT_INPUT_STYLE.INPUT_TEL
                    .Int_SkipGroupNo = 4
                Case 14
                    StrRet_FieldName = "Str_Tantousya"
                    .Str_Name = "担当者"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_SkipGroupNo = 4
                Case 15
                    StrRet_FieldName = "Str_ColumnB"
                    .Str_Name = "B欄"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_SkipGroupNo = 4
                    ' Columns B, C and D (indexes 15–17) each allow four lines, the most of any
                    ' field in these tables.
                    .Int_MaxLineCount = 4
                Case 16
                    StrRet_FieldName = "Str_ColumnC"
                    .Str_Name = "C欄"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_SkipGroupNo = 4
                    .Int_MaxLineCount = 4
                Case 17
                    StrRet_FieldName = "Str_ColumnD"
                    .Str_Name = "摘要"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_SkipGroupNo = 4
                    .Int_MaxLineCount = 4
                Case 18
                    StrRet_FieldName = "Str_MeisaiColumnA"
                    .Str_Name = "明細A欄"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_SkipGroupNo = 4
                Case 19
                    StrRet_FieldName = "Int_Denpyou_Style"
                    .Str_Name = "伝票スタイル"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.Number
                    ' The slip style takes plain numeric input with initial value "0". Unlike the
                    ' similar field in the common-info table, it uses no combo-box style.
                    .Str_InitValue = "0"
                    .Int_SkipGroupNo = 4
                Case 20
                    StrRet_FieldName = StrPub_Field_Name_Memo
                    .Str_Name = "メモ"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    .Txt_InputString = INPUT_STRING.ALL
                    .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                    ' This memo has the same 2048-character limit as the other two tables.
                    .Int_MaxInputCount = 2048
                Case 21
                    StrRet_FieldName = StrPub_Field_Name_UseKind
                    .Str_Name = "使用種類"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.Number
                    .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                    ' The use-kind list repeats the one in the other two functions, with stored
                    ' values 10, 30 and 90.
                    .Str_ComboBoxContents = _
                        "0:使用中:10|" & _
                        "1:停止中:30|" & _
                        "2:削除:90"
                Case 22
                    StrRet_FieldName = "Int64_LinkDataParentID"
                    .Str_Name = "連動親データID"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.Number
                    ' This parent link ID is hidden from the input program, unlike index 4 of the
                    ' delivery-destination table.
                    .Bln_InputPgVisible = False
                Case 23
                    StrRet_FieldName = StrPub_Field_Name_DataInputLastDay
                    .Str_Name = "更新日"
                    .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    .Txt_InputString = INPUT_STRING.DateNo
                End Select
                ' Str_InsideName mirrors the returned column name here as well, so SetExplanation
                ' sees the same name the caller gets.
                .Str_InsideName = StrRet_FieldName
                '=====================================================================================
                SetExplanation(ClsRef_Info)
                '=====================================================================================
            End With
        Catch ex As Exception
        End Try

        ' Returns the column name for indexes 0–23 and Nothing otherwise. It also returns Nothing
        ' if an exception occurred before a Case assigned the name.
        Return StrRet_FieldName
    End Function

End Class
