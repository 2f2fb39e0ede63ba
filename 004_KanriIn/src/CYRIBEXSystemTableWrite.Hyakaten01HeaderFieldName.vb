' Maps a field number of the department-store sales slip header to the internal field name it
' returns, and fills the passed field-info object with the settings for that field's input
' control. The settings cover the control kind, IME mode, accepted characters, grouping and
' cursor-skip groups, and whether the field sits in the header or the footer. Each case also
' covers read-only state, visibility and links to another table. Numbers 0 to 21 are header
' fields, 22 to 31 are editable footer fields, and 32 to 41 are footer fields hidden from the
' input screen. After the case runs, the info's inside name is set to the returned name and
' SetExplanation is called on the filled info. Option Strict Off lets values of one type be
' assigned implicitly to members of another type, such as the Convert.ToInt32 results given to
' Str_LinkFieldNo.
Option Strict Off
Option Explicit On

Partial Public Class CYRIBEXSystemTableWrite
	Implements System.IDisposable

    ''' <summary>
    ''' Returns the internal field name for IntVal_FieldNo and writes that field's control settings
    ''' into ClsRef_Info. A number with no matching case returns Nothing. For example, 1 returns
    ''' "Str_CustomerLinkNo", and 25 returns "Str_TotalSuu" with footer style and skip group 3. Only
    ''' the members a case assigns, plus the four defaults below, are written. Any other member of
    ''' ClsRef_Info keeps the value the caller passed in, so callers reusing one info object across
    ''' field numbers carry values over.
    ''' </summary>
    Private Function GetFieldName_Uriage_Header_Hyakaten01_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As CYRIBEXSystemTableWrite.CYRIBEX_PG_TableFieldInfo) As String
        ' Starting at Nothing means an unmatched field number, or an exception thrown before a
        ' case assigns the name, returns Nothing.
        Dim Return_String As String = Nothing

        ' Any exception is swallowed, and the function still returns whatever name was assigned
        ' before the failure.
        Try
            With ClsRef_Info
                ' These four defaults give every field a header text box that the move logic does
                ' not use, unless its case overrides them. Footer fields override the style, and
                ' only some fields turn Bln_Move or Bln_NothingMove on.
                .Int_ControlKind = CYRIBEXSystemTableWrite.CYRIBEX_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Header
                .Bln_Move = False
                .Bln_NothingMove = False
                ' Case order does not matter to matching: 31 is written between 6 and 7 but is
                ' still selected only by the value 31.
                Select Case IntVal_FieldNo
                    ' The own slip number takes digits only with IME off, and is one of the fields
                    ' flagged for moving.
                    Case 0
                        Return_String = "Str_JisyaDenpyouNo"
                        .Str_Name = "自社伝票№"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_Move = True
                    ' Fields 1 to 3 share group 1. The customer number and name both link to table
                    ' 3, number to link field 0 and name to link field 1, using the set-ID-value
                    ' special input style.
                    Case 1
                        Return_String = "Str_CustomerLinkNo"
                        .Str_Name = "得意先№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = Convert.ToInt32(0)
                        .Int_Specially_InputStyle = CYRIBEXSystemTableWrite.CYRIBEX_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Bln_Move = True
                    Case 2
                        ' The customer name accepts any characters with IME on so Japanese text
                        ' can be typed, but the read-only flag below keeps it from being edited
                        ' directly on this control.
                        Return_String = "Str_CustomerName"
                        .Str_Name = "得意先名"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = Convert.ToInt32(1)
                        .Int_Specially_InputStyle = CYRIBEXSystemTableWrite.CYRIBEX_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Txt_ReadOnly = True
                    ' The slip sub-kind treats an empty entry as zero, and its initial value "0"
                    ' makes it start at zero rather than blank. From here through field 21, skip
                    ' group 1 is set.
                    Case 3
                        Return_String = "Str_DenpyouSubKind"
                        .Str_Name = "伝票種類"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number_Null_Equal_Zero
                        .Int_SkipGroupNo = 1
                        .Str_InitValue = "0"
                    Case 4
                        ' The counterpart slip number, slip date and delivery date take no group
                        ' number, so they keep whatever group the caller's info already held,
                        ' while still being move-flagged.
                        Return_String = "Str_AitesakiDenpyouNo"
                        .Str_Name = "伝票番号"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                    Case 5
                        Return_String = "Date_Day01"
                        .Str_Name = "日付"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                    Case 6
                        Return_String = "Date_Day02"
                        .Str_Name = "納期"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                    ' The billing date is a footer field with skip group 3 like fields 22 to 30,
                    ' even though its number places it after them.
                    Case 31 'フッター欄
                        Return_String = "Date_SeikyuDay"
                        .Str_Name = "請求日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3    'フッター欄を連続移動する
                        .Bln_Move = True
                    ' Fields 7 to 21 form group 2 and all use skip group 1. Code-like fields take
                    ' IME off and name or text fields take IME on.
                    Case 7 'ヘッダー欄1
                        Return_String = "Str_HyakatenCode"
                        .Str_Name = "百貨店コード"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 8
                        Return_String = "Str_MiseBetu"
                        .Str_Name = "店別"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 9
                        Return_String = "Str_HyakatenName"
                        .Str_Name = "百貨店名"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 10
                        Return_String = "Str_HinbetuNo"
                        .Str_Name = "品別番号"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1
                    Case 11
                        ' The tax kind and the two kind fields accept any characters with IME on.
                        Return_String = "Str_TaxKind"
                        .Str_Name = "税種"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 12
                        Return_String = "Str_Syubetu1"
                        .Str_Name = "種別(左)"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 13
                        Return_String = "Str_Syubetu2"
                        .Str_Name = "種別(右)"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 14
                        Return_String = "Str_TorihikisakiCode"
                        .Str_Name = "取引先コード"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 15
                        Return_String = "Str_TorihikisakiName"
                        .Str_Name = "取引先名"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 16
                        Return_String = "Str_NouhinArea"
                        .Str_Name = "納品場所"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 17
                        Return_String = "Str_MisedasiArea"
                        .Str_Name = "店出場所"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 18
                        Return_String = "Str_UribaArea"
                        .Str_Name = "売場名"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    ' The extension phone field is the only one here that also sets an input
                    ' style, pairing the phone-number character set with the phone input style.
                    Case 19
                        Return_String = "Str_NaisenTEL"
                        .Str_Name = "内線電話"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.TelNo
                        .Int_InputStyle = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_STYLE.INPUT_TEL
                        .Int_SkipGroupNo = 1
                    Case 20
                        Return_String = "Str_Tantousya"
                        .Str_Name = "担当者"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 21
                        Return_String = "Str_Meisai_Field_A"
                        .Str_Name = "明細A欄"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    ' Fields 22 to 24 are free-text footer fields with skip group 3. Of all
                    ' fields, only these three set both Bln_Move and Bln_NothingMove to True.
                    Case 22
                        Return_String = "Str_Field_B"
                        .Str_Name = "B欄"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3    'フッター欄を連続移動する
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 23
                        Return_String = "Str_Field_C"
                        .Str_Name = "C欄"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3    'フッター欄を連続移動する
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 24
                        Return_String = "Str_Tekiyo"
                        .Str_Name = "摘要"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3    'フッター欄を連続移動する
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    ' Fields 25 to 30 are the quantity, cost and selling totals with their
                    ' corrected versions. They use money input in the footer with skip group 3,
                    ' but keep Bln_Move False from the defaults.
                    Case 25
                        Return_String = "Str_TotalSuu"
                        .Str_Name = "納品合計数"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 26
                        Return_String = "Str_TeiseiTotalSuu"
                        .Str_Name = "納品訂正合計数"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 27
                        Return_String = "Str_TotalGenka"
                        .Str_Name = "合計原価金額"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 28
                        Return_String = "Str_TeiseiTotalGenka"
                        .Str_Name = "合計訂正原価金額"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 29
                        Return_String = "Str_TotalBaika"
                        .Str_Name = "合計売価金額"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 30
                        Return_String = "Str_TeiseiTotalBaika"
                        .Str_Name = "合計訂正売価金額"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    ' Fields 32 to 37 are the three outside-tax amounts for cost and for selling
                    ' price. They are read-only, use the fixed-off necessary-input style, are
                    ' hidden from the input screen and sit in the footer.
                    Case 32 '原価又は訂正原価金額の外税額1
                        Return_String = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.CYRIBEX_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 33 '原価又は訂正原価金額の外税額2
                        Return_String = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.CYRIBEX_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 34 '原価又は訂正原価金額の外税額3
                        Return_String = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.CYRIBEX_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 35 '売価又は訂正売価金額の外税額1
                        Return_String = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.CYRIBEX_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 36 '売価又は訂正売価金額の外税額2
                        Return_String = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.CYRIBEX_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 37 '売価又は訂正売価金額の外税額3
                        Return_String = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.CYRIBEX_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                    ' The print flag repeats the text-box control kind already set as the default,
                    ' and is hidden and read-only like the tax fields.
                    Case 38 '発行フラグ
                        Return_String = "Str_DenpyouPrint"
                        .Str_Name = "発行フラグ"
                        .Int_ControlKind = CYRIBEXSystemTableWrite.CYRIBEX_INPUT_CONTROL_KIND.Kind_TextBox
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.CYRIBEX_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 39
                        ' The slip write-style field holds a number but is never shown on the
                        ' input screen or editable there.
                        Return_String = "Int_DenpyouWriteStyle"
                        .Str_Name = "伝票の書き込みスタイル"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.CYRIBEX_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                    ' The line ID is the only field that also clears Bln_CtrlDataInput, in
                    ' addition to being hidden, read-only and not required.
                    Case 40
                        Return_String = "Int64_MeisaiID"
                        .Str_Name = "明細ID"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.CYRIBEX_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 41
                        ' The update-date field name comes from StrPub_Field_Name_DataInputLastDay
                        ' rather than a literal. This field is hidden but does not set read-only
                        ' or the necessary-input style, so those keep the caller's values.
                        Return_String = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                End Select
                ' Copying the returned name into Str_InsideName keeps the info object and the
                ' return value in agreement. For an unmatched number both are Nothing.
                .Str_InsideName = Return_String
                ' SetExplanation runs after the case, so it receives the info with this field's
                ' final settings. It also runs for unmatched numbers, with the defaults and a
                ' Nothing inside name.
                Call SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception

        End Try

        ' The name is returned even if SetExplanation threw, because Return_String was assigned
        ' before that call.
        Return Return_String
    End Function

End Class
