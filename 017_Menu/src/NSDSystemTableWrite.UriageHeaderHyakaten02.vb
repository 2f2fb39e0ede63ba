' Fills in the input settings for one field of a sales slip record and returns that field's
' internal name, given the field's number from 0 to 46. Before the Select Case it resets a few
' defaults on the passed field-info object: text box, header section, no Bln_Move and no
' Bln_NothingMove. Each case then sets the display label and the IME and input-string rules, and
' overrides the section or movement flags where that field differs. Fields 0–24 stay in the
' header; 25–46 switch to the footer. Afterwards the internal name is copied onto the object and
' SetExplanation is called with it.
Option Explicit On
Imports SyneLin
Partial Public Class NSDSystemTableWrite
#Region "データフィールド情報配列格納前処理サブルーチン"

    ''' <summary>
    ''' データフィールド情報配列(p_ClsSystemTable.p_Info(配列No))に格納するフィールド名と情報を取得する関数を記載
    ''' </summary>

    Private Function GetFieldName_Uriage_Header_Hyakaten02_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As CYRIBEXSystemTableWrite.NSD_PG_TableFieldInfo) As String

        ' Starts as Nothing and stays Nothing when the field number matches no case, such as a
        ' negative number or 47. In that case Nothing is both returned and stored in
        ' Str_InsideName.
        Dim Str_InsideField_Name As String = Nothing

        ' The Catch below is empty, so any exception is swallowed. The caller then gets whatever
        ' name had been assigned before the failure, or Nothing.
        Try

            ' ClsRef_Info is passed ByRef and changed in place, so every assignment in this block
            ' is what the caller reads back.
            With ClsRef_Info
                ' Only these four properties are reset on every call. Others such as Int_GroupNo,
                ' Int_SkipGroupNo, Txt_ReadOnly and Bln_InputPgVisible are only ever assigned by
                ' the cases that need them. An object reused across field numbers would therefore
                ' keep earlier values for those properties.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                .Bln_Move = False

                .Bln_NothingMove = False

                ' The cases are not in numeric order: 36 follows 6, 24 follows 15, and 27 follows
                ' 35. Select Case matches on the value, so where a case sits does not matter. When
                ' adding a field, search for its number rather than relying on the order.
                Select Case IntVal_FieldNo

                    ' The slip number is the first header field. It takes digits only with the IME
                    ' off, and it is one of the header fields that sets Bln_Move to True.
                    Case 0
                        Str_InsideField_Name = "Str_JisyaDenpyouNo"

                        .Str_Name = "自社伝票№"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_Move = True

                    Case 1
                        ' The customer number and customer name (case 2) share Int_GroupNo 1. Both
                        ' link to the customer common info table with Style_SetIDValue. This field
                        ' uses link field 0 and the name uses link field 1, so the two are tied to
                        ' the same customer record.
                        Str_InsideField_Name = "Str_CustomerLinkNo"
                        .Str_Name = "得意先№"

                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number

                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        .Str_LinkFieldNo = Convert.ToInt32(0)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue

                        .Bln_Move = True

                    Case 2
                        ' The customer name is read-only here, so it is only filled through the
                        ' customer-table link shared with case 1 and is never typed. The IME is on
                        ' because the value is free text.
                        Str_InsideField_Name = "Str_CustomerName"
                        .Str_Name = "得意先名"

                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL

                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        .Str_LinkFieldNo = Convert.ToInt32(1)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue


                        .Txt_ReadOnly = True

                    Case 3
                        ' Bln_CtrlDataInput and Bln_InputPgVisible are both False, so this
                        ' slip-kind field is neither entered through a control nor shown on the
                        ' input screen. Only case 45 sets the same pair.
                        Str_InsideField_Name = "Str_DenpyouSubKind"
                        .Str_Name = "伝票種類"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    Case 4
                        ' Cases 4 to 6 share skip group 1 with the later header fields but also
                        ' set Bln_Move to True. The header fields from 7 onward leave Bln_Move at
                        ' the False default.
                        Str_InsideField_Name = "Str_AitesakiDenpyouNo"
                        .Str_Name = "伝票番号"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number

                        .Int_SkipGroupNo = 1
                        .Bln_Move = True

                    Case 5
                        ' The order date and the expected delivery date (case 6) use the DateNo
                        ' input string with the IME off. Case 36 and case 46 also use that input
                        ' string.
                        Str_InsideField_Name = "Date_Day01"
                        .Str_Name = "発注日"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo

                        .Int_SkipGroupNo = 1
                        .Bln_Move = True

                    Case 6
                        Str_InsideField_Name = "Date_Day02"
                        .Str_Name = "納品予定日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True

                    ' This is a billing date. It overrides the header default with the footer
                    ' style and joins skip group 3 with the other footer entry fields, even though
                    ' its case sits among the header dates.
                    Case 36
                        Str_InsideField_Name = "Date_SeikyuDay"
                        .Str_Name = "請求日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True

                    Case 7
                        ' Cases 7 to 24 assign Int_SkipGroupNo 1 and never set Bln_Move, so each
                        ' keeps the False reset from before the Select. Code-like values turn the
                        ' IME off; name-like values turn it on.
                        Str_InsideField_Name = "Str_IDCode"
                        .Str_Name = "IDコード"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL


                        .Int_SkipGroupNo = 1

                    Case 8
                        Str_InsideField_Name = "Str_HyakatenCode"
                        .Str_Name = "百貨店コード"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL


                        .Int_SkipGroupNo = 1
                    Case 9
                        ' Like the other code fields in this run, the store code accepts ALL
                        ' characters rather than Number, so it is not limited to digits.
                        Str_InsideField_Name = "Str_MiseCode"
                        .Str_Name = "店コード"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL


                        .Int_SkipGroupNo = 1
                    Case 10
                        Str_InsideField_Name = "Str_HyakatenName"
                        .Str_Name = "百貨店名"

                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL


                        .Int_SkipGroupNo = 1
                    Case 11
                        Str_InsideField_Name = "Str_SiireKeitai"
                        .Str_Name = "仕入形態"

                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL

                        .Int_SkipGroupNo = 1
                    Case 12
                        ' This is the only field among 7–24 besides case 23 that restricts input.
                        ' It uses the Number input string, while its neighbours take ALL.
                        Str_InsideField_Name = "Str_HinNo"
                        .Str_Name = "品別番号"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number


                        .Int_SkipGroupNo = 1
                    Case 13
                        Str_InsideField_Name = "Str_Field_A"
                        ' Field A keeps the IME on, so it accepts free text.
                        .Str_Name = "A(百貨店用)"

                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL


                        .Int_SkipGroupNo = 1
                    Case 14

                        Str_InsideField_Name = "Str_Nefuda"
                        .Str_Name = "値札"


                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL


                        .Int_SkipGroupNo = 1
                    Case 15
                        ' The tax-kind field is a free-text box with the IME on. Nothing here
                        ' restricts it to a fixed list of values.
                        Str_InsideField_Name = "Str_TaxKind"
                        .Str_Name = "税種"

                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL


                        .Int_SkipGroupNo = 1
                    Case 24
                        ' Case 24 comes next in the code but belongs by number after case 23. It
                        ' follows the same header pattern: IME on, ALL characters, skip group 1.
                        Str_InsideField_Name = "Str_NefudaHouhou"
                        .Str_Name = "値札方法"

                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL


                        .Int_SkipGroupNo = 1

                    Case 16
                        ' The business-partner code (case 16) and BR (case 17) have the IME off.
                        ' The partner name that follows turns it on.
                        Str_InsideField_Name = "Str_TorihikisakiCode"
                        .Str_Name = "取引先コード"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL

                        .Int_SkipGroupNo = 1
                    Case 17
                        Str_InsideField_Name = "Str_BR"
                        .Str_Name = "BR"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL

                        .Int_SkipGroupNo = 1
                    Case 18
                        Str_InsideField_Name = "Str_TorihikisakiName"
                        .Str_Name = "取引先名"

                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL

                        .Int_SkipGroupNo = 1
                    Case 19
                        ' The delivery place, store-out place, sales-floor name and
                        ' person-in-charge fields (cases 19–22) are identical free-text header
                        ' fields in skip group 1.
                        Str_InsideField_Name = "Str_NouhinArea"
                        .Str_Name = "納品場所"

                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL


                        .Int_SkipGroupNo = 1
                    Case 20
                        Str_InsideField_Name = "Str_MisedashiArea"
                        .Str_Name = "店出場所"

                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL


                        .Int_SkipGroupNo = 1
                    Case 21
                        Str_InsideField_Name = "Str_UribaArea"
                        .Str_Name = "売場名"

                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL


                        .Int_SkipGroupNo = 1
                    Case 22
                        Str_InsideField_Name = "Str_Tantousya"
                        .Str_Name = "担当者"

                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL


                        .Int_SkipGroupNo = 1
                    Case 23
                        ' This is the only case that also sets Int_InputStyle. It pairs the TelNo
                        ' input string with the INPUT_TEL style, so the box is set up for
                        ' telephone-number input rather than plain digits.
                        Str_InsideField_Name = "Str_NaisenTEL"
                        .Str_Name = "内線電話"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.TelNo
                        .Int_InputStyle = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_STYLE.INPUT_TEL

                        .Int_SkipGroupNo = 1
                    Case 25
                        ' Cases 25, 26 and 27 are the only ones that set Bln_NothingMove to True.
                        ' They also set Bln_Move to True, in the footer, skip group 3.
                        Str_InsideField_Name = "Str_Field_B"
                        .Str_Name = "B欄"

                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True

                        .Bln_NothingMove = True
                    Case 26
                        Str_InsideField_Name = "Str_Field_C"
                        .Str_Name = "C欄"

                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True

                        .Bln_NothingMove = True
                    Case 28
                        ' Cases 28 to 35 are footer totals. They use the Money input string and
                        ' skip group 3 but, unlike 25–27 and 36, leave Bln_Move False.
                        Str_InsideField_Name = "Str_TotalOderSuu"
                        .Str_Name = "発注合計数"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                        .Int_SkipGroupNo = 3
                    Case 29
                        ' This corrected-quantity total follows the same footer pattern as the
                        ' order-quantity total in case 28.
                        Str_InsideField_Name = "Str_TotalTeiseiSuu"
                        .Str_Name = "訂正合計数"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money

                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                        .Int_SkipGroupNo = 3
                    Case 30
                        ' The cost total and the tax amount (case 31) are further Money fields in
                        ' footer skip group 3. Their values are entered or loaded like any other
                        ' text box.
                        Str_InsideField_Name = "Str_TotalGenka"
                        .Str_Name = "原価金額合計"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money

                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                        .Int_SkipGroupNo = 3
                    Case 31
                        Str_InsideField_Name = "Str_TotalTax"
                        .Str_Name = "税額"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money


                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                        .Int_SkipGroupNo = 3
                    Case 32
                        ' The corrected cost, selling-price, tax-excluded and corrected
                        ' selling-price totals (cases 32–35) repeat the footer Money pattern
                        ' unchanged.
                        Str_InsideField_Name = "Str_TotalTeiseiGenka"
                        .Str_Name = "訂正原価合計"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money

                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                        .Int_SkipGroupNo = 3
                    Case 33
                        Str_InsideField_Name = "Str_TotalBaika"
                        .Str_Name = "売価金額合計"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money

                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                        .Int_SkipGroupNo = 3
                    Case 34
                        Str_InsideField_Name = "Str_TotalNoTax"
                        .Str_Name = "税抜金額"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money

                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                        .Int_SkipGroupNo = 3
                    Case 35
                        Str_InsideField_Name = "Str_TotalTeiseiBaika"
                        .Str_Name = "訂正売価合計"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money

                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                        .Int_SkipGroupNo = 3
                    ' Case 27 sits after 35 in the code, but it is the D column. It behaves
                    ' exactly like cases 25 and 26: footer, skip group 3, Bln_Move and
                    ' Bln_NothingMove both True.
                    Case 27
                        Str_InsideField_Name = "Str_Field_D"
                        .Str_Name = "D欄"

                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True

                        .Bln_NothingMove = True
                    Case 37
                        ' Cases 37 to 42 are read-only Money fields with Style_FixOFF for required
                        ' input and Bln_InputPgVisible False. None of them assigns
                        ' Int_SkipGroupNo, so any value already on the object stays.
                        Str_InsideField_Name = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 38
                        Str_InsideField_Name = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 39
                        Str_InsideField_Name = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 40
                        ' The three selling-price tax fields (cases 40–42) mirror the three cost
                        ' tax fields (cases 37–39) exactly.
                        Str_InsideField_Name = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 41
                        Str_InsideField_Name = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 42
                        Str_InsideField_Name = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 43
                        ' Int_ControlKind is set to the same text box kind applied as the default
                        ' before the Select. This case assigns no IME mode or input string, so
                        ' those keep whatever the object already held.
                        Str_InsideField_Name = "Str_DenpyouPrint"
                        .Str_Name = "発行フラグ"

                        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                        .Bln_InputPgVisible = False

                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 44
                        ' The write-style field is numeric, hidden from the input screen, and
                        ' placed in the footer.
                        Str_InsideField_Name = "Int_DenpyouWriteStyle"
                        .Str_Name = "伝票の書き込みスタイル"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number

                        .Bln_InputPgVisible = False

                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 45
                        ' As with case 3, both Bln_CtrlDataInput and Bln_InputPgVisible are False,
                        ' so this ID is hidden and not entered through a control.
                        Str_InsideField_Name = "Int64_MeisaiID"
                        .Str_Name = "明細ID"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 46
                        ' The internal name comes from the shared
                        ' StrPub_Field_Name_DataInputLastDay rather than a literal, so this
                        ' update-date field uses whatever name that member holds. It is a hidden
                        ' footer date.
                        Str_InsideField_Name = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False

                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                End Select

                ' This runs after the Select for every field number, so the object's
                ' Str_InsideName always matches the value returned below, including Nothing for an
                ' unmatched number.
                .Str_InsideName = Str_InsideField_Name
                ' SetExplanation receives the object only after all label, input and section
                ' settings for the field have been applied. It is also called for field numbers
                ' that matched no case.
                SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception
        End Try


        ' Callers get the internal field name here, while the control settings come back through
        ' the ByRef ClsRef_Info.
        Return Str_InsideField_Name
    End Function

#End Region

End Class
