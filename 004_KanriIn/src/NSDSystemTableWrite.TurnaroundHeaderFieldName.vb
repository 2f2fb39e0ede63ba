' Turns a numeric field position into the internal field name that the rest of the class uses, and
' fills a caller-supplied NSD_PG_TableFieldInfo with the input-control settings for that field.
' One function covers the header and footer fields of the sales slip; the other covers the shared
' detail (Meisai) row fields. Each function writes a few defaults into the info object, lets a
' Select Case overwrite properties for the requested number, copies the chosen name into
' Str_InsideName, and then calls SetExplanation on the filled object. The caller gets two outputs:
' the returned string and the changed info object. An exception inside either function is
' discarded.
Imports System.Data.OleDb
Imports KanriIn.NSDControlMove

Partial Public Class NSDSystemTableWrite
    Implements System.IDisposable

    '----------------------------------------------
    '項目名を取得(売上伝票情報のヘッダー【再入力関連】)
    '----------------------------------------------
    Private Function GetFieldName_Uriage_Header_Turnaround_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Header field numbers 0 through 47 each have their own Case. The Cases are written out of
        ' numeric order (37 comes after 7, 10 after 11, and 5 after 12), but Select Case matches
        ' by value, so their order has no effect. Str_rnt starts as Nothing, so a number outside
        ' 0–47 returns Nothing. Properties that a Case doesn't assign are never reset here, so
        ' they keep whatever the passed object already held. Pass a fresh or cleared object if
        ' values left from an earlier field must not carry over.
        Dim Str_rnt As String = Nothing

        ' Errors are swallowed. If a property setter or SetExplanation throws, Str_rnt may already
        ' hold the name, so the caller can get a valid-looking name with an info object that is
        ' only partly filled.
        Try
            ' The With block works directly on the ByRef parameter, so every assignment below
            ' reaches the caller's object.
            With ClsRef_Info
                ' Sets the defaults used by any Case that doesn't override them. Case 44 sets the
                ' control kind again to the same TextBox value.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                ' Header is the default placement. Cases 23–29 and 30–47 switch to Style_Footer,
                ' while their Int_SkipGroupNo values differ as noted at those Cases.
                .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                ' Bln_Move and Bln_NothingMove are cleared on every call, so only Cases that set
                ' them to True end up movable. Every Case that sets Bln_NothingMove to True also
                ' sets Bln_Move to True.
                .Bln_Move = False
                .Bln_NothingMove = False

                Select Case IntVal_FieldNo
                    ' Field 0 is a numeric, IME-off entry that can be moved to. It sets no group
                    ' or skip-group number.
                    Case 0
                        Str_rnt = "Str_JisyaDenpyouNo"
                        .Str_Name = "自社伝票№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_Move = True
                    ' Fields 1 and 2 share Int_GroupNo 1 and Int_LinkTableNo 3, and both use
                    ' Style_SetIDValue. They differ only in which linked field they point to.
                    ' CStr(Convert.ToInt32(0)) gives "0" here and the same pattern gives "1" for
                    ' field 2.
                    Case 1
                        Str_rnt = "Str_CustomerLinkNo"
                        .Str_Name = "得意先№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = CStr(Convert.ToInt32(0)) '得意先№、取引先IDを連動
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Bln_Move = True
                    ' Field 2 is read-only and leaves Bln_Move at its False default, so the name
                    ' is shown through the link to field 1 rather than typed.
                    Case 2
                        Str_rnt = "Str_CustomerName"
                        .Str_Name = "得意先名"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = CStr(Convert.ToInt32(1)) '得意先名、取引先名を連動
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Txt_ReadOnly = True
                    ' Field 3 starts with "0" as its initial value and accepts any characters. It
                    ' belongs to skip group 1 like most header fields from here on.
                    Case 3
                        Str_rnt = "Str_DenpyouSubKind"
                        .Str_Name = "伝票種類"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                        .Str_InitValue = "0"
                    ' Field 4 is numeric and movable, unlike field 3 before it.
                    Case 4
                        Str_rnt = "Str_AitesakiDenpyouNo"
                        .Str_Name = "伝票番号"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                    ' Fields 6 and 7 are date entries that set both movement flags. Field 20 and
                    ' field 8 below use the same pair of flags.
                    Case 6
                        Str_rnt = "Date_Day01"
                        .Str_Name = "発注日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 7
                        Str_rnt = "Date_Day02"
                        .Str_Name = "納品日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    ' Field 37 sits among the header Cases in the source but is placed in the
                    ' footer with skip group 3, matching the total fields 30–36 rather than its
                    ' neighbours.
                    Case 37
                        Str_rnt = "Date_SeikyuDay"
                        .Str_Name = "請求日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                    ' Fields 9, 11, 10, 12, 5, 13 and 21 share one pattern: a plain text entry in
                    ' skip group 1 with no movement flags. They differ only in IME mode (On for
                    ' the name fields 9, 10 and 21, Off for the others).
                    Case 9
                        Str_rnt = "Str_SyaName"
                        .Str_Name = "社名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 11
                        Str_rnt = "Str_ShopCode"
                        .Str_Name = "店コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 10
                        Str_rnt = "Str_ShopName"
                        .Str_Name = "店名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 12
                        Str_rnt = "Str_BunruiCode"
                        .Str_Name = "分類コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 5
                        Str_rnt = "Str_DenpyoKbn"
                        .Str_Name = "伝票区分"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 13
                        Str_rnt = "Str_TorihikisakiCode"
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 21
                        Str_rnt = "Str_TorihikisakiName"
                        .Str_Name = "取引先名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    ' Field 20 repeats the date-entry settings of fields 6 and 7.
                    Case 20
                        Str_rnt = "Date_JituNouhinDay"
                        .Str_Name = "実納品日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    ' Fields 18 and 19 pair the Number_Null_Equal_Zero input type with an initial
                    ' value of "0", so both start out holding the same value that an empty entry
                    ' is treated as.
                    Case 18
                        Str_rnt = "Str_TeiseiAri"
                        .Str_Name = "訂正区分(有)"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number_Null_Equal_Zero
                        .Int_SkipGroupNo = 1
                        .Str_InitValue = "0"
                    Case 19
                        Str_rnt = "Str_TeiseiNothing"
                        .Str_Name = "訂正区分(無)"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number_Null_Equal_Zero
                        .Int_SkipGroupNo = 1
                        .Str_InitValue = "0"
                    ' Field 8 is a free-text entry that still gets both movement flags, the only
                    ' ALL-input header field outside 23–29 that does.
                    Case 8
                        Str_rnt = "Str_Bin"
                        .Str_Name = "便"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    ' Fields 30–36 are footer totals in skip group 3. None of them sets Bln_Move,
                    ' so all keep the False default from the top of the function.
                    Case 31
                        Str_rnt = "Str_TotalSuu"
                        .Str_Name = "数量合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 30
                        Str_rnt = "Str_TotalCaseSuu"
                        .Str_Name = "ケース数量合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 33
                        Str_rnt = "Str_TotalGenka"
                        .Str_Name = "原価金額合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 35
                        Str_rnt = "Str_TotalSellPrice"
                        .Str_Name = "売価金額合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    ' Field 32 uses Number2, while the other totals in 30–36 use Money.
                    Case 32
                        Str_rnt = "Str_TotalTeiseiSuu"
                        .Str_Name = "訂正後数量合計欄"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number2
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 34
                        Str_rnt = "Str_TotalTeiseiGenka"
                        .Str_Name = "訂正後原価金額合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    Case 36
                        Str_rnt = "Str_TotalTeiseiSellPrice"
                        .Str_Name = "訂正後売価金額合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    ' Fields 14–17 and 22 are IME-on free-text header entries in skip group 1
                    ' without movement flags.
                    Case 14
                        Str_rnt = "Str_Field_A"
                        .Str_Name = "A欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 15
                        Str_rnt = "Str_Field_B"
                        .Str_Name = "B欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 16
                        Str_rnt = "Str_Field_C"
                        .Str_Name = "C欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 17
                        Str_rnt = "Str_Field_D"
                        .Str_Name = "D欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 22
                        Str_rnt = "Str_Field_E"
                        .Str_Name = "E欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    ' Fields 23–29 (F through L; K is field 28 and is listed before H) are footer
                    ' free-text entries in skip group 3. They set both movement flags, unlike the
                    ' footer totals.
                    Case 23
                        Str_rnt = "Str_Field_F"
                        .Str_Name = "F欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 24
                        Str_rnt = "Str_Field_G"
                        .Str_Name = "G欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 28
                        Str_rnt = "Str_Field_K"
                        .Str_Name = "K欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 25
                        Str_rnt = "Str_Field_H"
                        .Str_Name = "H欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 26
                        Str_rnt = "Str_Field_I"
                        .Str_Name = "I欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 27
                        Str_rnt = "Str_Field_J"
                        .Str_Name = "J欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 29
                        Str_rnt = "Str_Field_L"
                        .Str_Name = "L欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    ' Fields 38–43 are read-only, hidden from the input screen, and use
                    ' Style_FixOFF for Int_NecessaryInput. They set no Int_SkipGroupNo, so that
                    ' value is whatever the passed object held.
                    Case 38
                        Str_rnt = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 39
                        Str_rnt = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 40
                        Str_rnt = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 41
                        Str_rnt = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 42
                        Str_rnt = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 43
                        Str_rnt = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    ' Field 44 sets no IME mode or input-string type, so both keep the values
                    ' already in the object. Only its name, visibility and footer placement are
                    ' defined here.
                    Case 44
                        Str_rnt = "Str_DenpyouPrint"
                        .Str_Name = "発行フラグ"
                        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    ' Field 45 is a hidden numeric footer entry. It leaves Bln_CtrlDataInput
                    ' untouched, unlike field 46.
                    Case 45
                        Str_rnt = "Int_DenpyouWriteStyle"
                        .Str_Name = "伝票の書き込みスタイル"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    ' Field 46 turns off both Bln_CtrlDataInput and screen visibility. It is the
                    ' only header Case that sets Bln_CtrlDataInput.
                    Case 46
                        Str_rnt = "Int64_MeisaiID"
                        .Str_Name = "明細ID" '受注伝票とリンクするための内部処理用
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    ' Field 47 takes its internal name from the shared Mdl_Common constant, the
                    ' same one used by detail field 4, so the header and detail tables use one
                    ' name for that date column.
                    Case 47
                        Str_rnt = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                End Select
                ' This runs after the Select, so a number with no Case stores Nothing in
                ' Str_InsideName.
                .Str_InsideName = Str_rnt
                ' SetExplanation is called last so it sees every property the Case has just set,
                ' including Str_InsideName.
                Call SetExplanation(ClsRef_Info)  '設定値を文字列にする
            End With
        Catch ex As Exception
            'Ignore
        End Try
        ' Returns the internal name, or Nothing when the number matched no Case or an exception
        ' came before the assignment.
        Return Str_rnt
    End Function

    '----------------------------------------------
    '項目名を取得(売上伝票情報の明細【共通】)
    '----------------------------------------------
    Private Function GetFieldName_Uriage_Meisai_Common_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Handles detail-row field numbers 0 through 4; any other number returns Nothing. Unlike
        ' the header function, this one does not reset Bln_Move or Bln_NothingMove, so those flags
        ' and any other unassigned properties keep the caller's values.
        Dim Str_rnt As String = Nothing

        ' As in the header function, an exception leaves the result as far as it got and is
        ' discarded.
        Try
            With ClsRef_Info

                ' Only the control kind and the Meisai placement are forced before the Select.
                ' Every detail field is a TextBox shown in the detail area.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai

                Select Case IntVal_FieldNo
                    ' Fields 0 and 1 turn off both data input and visibility, so they are carried
                    ' on each row without appearing as entry boxes.
                    Case 0
                        Str_rnt = "Str_DAtamagaki_LinkNo"
                        .Str_Name = "伝票ID"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                    Case 1
                        Str_rnt = "Str_GyouNo"
                        .Str_Name = "行番号"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                    ' Field 2 sets only its name, IME mode and numeric input, and leaves every
                    ' other property as passed.
                    Case 2
                        Str_rnt = "Str_Goods_LinkNo"
                        .Str_Name = "商品№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    ' Field 3 takes its internal name from a shared Mdl_Common constant, uses the
                    ' Style_Memo special input style, and allows up to 2048 characters.
                    Case 3
                        Str_rnt = Mdl_Common.StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    ' Field 4 shares the update-date constant with header field 47. It sets no
                    ' visibility flag, so whether it shows depends on the passed object.
                    Case 4
                        Str_rnt = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                ' This is set after the Select for the same reason as in the header function: an
                ' unmatched number stores Nothing.
                .Str_InsideName = Str_rnt
                ' SetExplanation must follow the Select and the Str_InsideName assignment so it
                ' works from the completed settings.
                Call SetExplanation(ClsRef_Info)  '設定値を文字列にする
            End With
        Catch ex As Exception
            'Ignore
        End Try
        ' Returns the detail field's internal name, or Nothing for a number outside 0–4 or after
        ' an early exception.
        Return Str_rnt
    End Function

End Class
