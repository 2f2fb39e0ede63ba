' Turns a header field number of the Hyakaten02 sales slip into its internal field name, and fills
' a field-info object with the label and input settings for that field's text box. The one
' function first resets a few settings to header defaults. A single Select Case branch for the
' number then overrides them, and the name is copied into the info object before SetExplanation is
' run on it. Numbers 0 to 24 stay in the header style, while every case from 25 to 46 switches to
' the footer style. A number with no case returns Nothing.
Option Strict On

Partial Public Class CYRIBEXSystemTableWrite
    Implements IDisposable


#Region "フィールド名取得関連"
    '----------------------------------------------------------------------------------------------------
    Private Function GetFieldName_Uriage_Header_Hyakaten02_Info(ByVal IntVal_FieldNo As Integer, _
                                                   ByRef ClsRef_Info As CYRIBEX_PG_TableFieldInfo) As String
        ' Holds the name to return. It stays Nothing when IntVal_FieldNo matches no case, for
        ' example 47 or -1, and that Nothing is later copied into Str_InsideName as well.
        Dim StrVal_FieldName As String = Nothing

        ' Every exception raised inside this block is caught and discarded. The function still
        ' returns whatever name had been assigned before the failure, so an exception raised by
        ' SetExplanation still returns the full field name for that number.
        Try

            ' ClsRef_Info is changed in place through its properties. Only the four settings below
            ' are reset on each call, so any property a case does not assign keeps the value the
            ' passed object already held. This matters when one object is reused for several field
            ' numbers.
            With ClsRef_Info

                ' Every field starts as a text box. Case 43 assigns the same kind again, and no
                ' case picks any other kind.
                .Int_ControlKind = CYRIBEX_INPUT_CONTROL_KIND.Kind_TextBox                          '入力タイプはテキストボックス方式
                ' Header placement is the default. Each case from 25 to 46 replaces it with the
                ' footer style, so a field's placement depends only on whether its own case
                ' overrides this line.
                .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Header
                ' Both move flags start False. Bln_Move ends True only for 0, 1, 4, 5, 6, 25, 26,
                ' 27 and 36, so the totals in 28 to 35, the hidden fields and header fields 7 to
                ' 24 all keep False.
                .Bln_Move = False
                ' Bln_NothingMove is set True only by the B, C and D columns (25, 26, 27). Every
                ' other number leaves it at this False.
                .Bln_NothingMove = False

                ' Branches are matched by value, not by position, so 36, 24 and 27 sitting out of
                ' numeric order does not change which branch runs. VB runs only the first matching
                ' Case, so a new field needs a number no other case uses; a repeated value would
                ' never reach its later branch.
                Select Case IntVal_FieldNo

                    ' The company's own slip number takes numeric input with the IME off. It is
                    ' one of the header fields with Bln_Move, and it sets no group or skip group.
                    Case 0                                               '自社伝票№
                        StrVal_FieldName = "Str_JisyaDenpyouNo" '自社伝票№
                        .Str_Name = "自社伝票№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_Move = True

                    ' The customer number and customer name share group 1, and both link to table
                    ' 3 with Style_SetIDValue.
                    Case 1                                               '得意先№
                        StrVal_FieldName = "Str_CustomerLinkNo" '得意先№
                        .Str_Name = "得意先№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = 3
                        ' CStr(Convert.ToInt32(0)) gives the string "0" here, and case 2 builds
                        ' "1" the same way. The number therefore uses link field "0" of table 3,
                        ' and the name uses link field "1".
                        .Str_LinkFieldNo = CStr(Convert.ToInt32(0))
                        .Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Bln_Move = True

                    ' The customer name reuses the linked table of case 1 but takes full-text
                    ' input with the IME on.
                    Case 2                                               '得意先名
                        StrVal_FieldName = "Str_CustomerName"   '得意先名
                        .Str_Name = "得意先名"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = CStr(Convert.ToInt32(1))
                        .Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        ' The name is read-only, so the user cannot type into it. Unlike the
                        ' number in case 1, it does not get Bln_Move.
                        .Txt_ReadOnly = True

                    ' The slip subtype still gets a field name and label, but it is cut off from
                    ' control data input and hidden in the input program.
                    Case 3                                               '伝票種類
                        StrVal_FieldName = "Str_DenpyouSubKind" '伝票種類
                        .Str_Name = "伝票種類"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    ' The counterpart's slip number is the first of the header fields placed in
                    ' skip group 1.
                    Case 4                                               '伝票番号
                        StrVal_FieldName = "Str_AitesakiDenpyouNo" '伝票番号
                        .Str_Name = "伝票番号"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        ' Skip group 1 is shared by every header field from 4 to 24. Footer fields
                        ' that set a skip group use 3 instead.
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True

                    ' The order date and the delivery date that follows are date fields with
                    ' numeric date input, in skip group 1, and both move.
                    Case 5                                               '発注日
                        StrVal_FieldName = "Date_Day01"         '発注日
                        .Str_Name = "発注日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        ' DateNo input is used only by the date fields 5, 6, 36 and 46.
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True

                    Case 6                                               '納品予定日
                        StrVal_FieldName = "Date_Day02"         '納品予定日
                        .Str_Name = "納品予定日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True

                    ' The billing date sits among the header dates in the Select, but it is placed
                    ' in the footer with skip group 3 and Bln_Move. It works like the B, C and D
                    ' columns, except that it does not set Bln_NothingMove.
                    Case 36                                              '請求日
                        StrVal_FieldName = "Date_SeikyuDay"     '請求日
                        .Str_Name = "請求日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True

                    ' Cases 7 to 24, except 23, differ only in field name, label, IME mode and
                    ' whether input is ALL or Number. None of them sets Bln_Move, so they keep the
                    ' False default.
                    Case 7                                               'IDコード
                        StrVal_FieldName = "Str_IDCode"         'IDコード
                        .Str_Name = "IDコード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    ' The department-store code takes full-text input with the IME off, like the
                    ' other code fields in this range.
                    Case 8                                               '百貨店コード
                        StrVal_FieldName = "Str_HyakatenCode"   '百貨店コード
                        .Str_Name = "百貨店コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 9                                               '店コード
                        StrVal_FieldName = "Str_MiseCode"       '店コード
                        .Str_Name = "店コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    ' The IME is on for this field and for 11, 13 to 15, 18 to 22 and 24, which
                    ' accept ALL input. It is off for the code, number and date fields.
                    Case 10                                              '百貨店名
                        StrVal_FieldName = "Str_HyakatenName"   '百貨店名
                        .Str_Name = "百貨店名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 11                                              '仕入形態
                        StrVal_FieldName = "Str_SiireKeitai"    '仕入形態
                        .Str_Name = "仕入形態"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    ' Item number is the only field from 7 to 24 that limits input to Number.
                    Case 12                                              '品別番号
                        StrVal_FieldName = "Str_HinNo"          '品別番号
                        .Str_Name = "品別番号"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1

                    ' The label given here differs from the field's comment: Str_Name is
                    ' "A(百貨店用)", while the internal name is "Str_Field_A".
                    Case 13                                              'A欄
                        StrVal_FieldName = "Str_Field_A"        'A欄
                        .Str_Name = "A(百貨店用)"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 14                                              '値札
                        StrVal_FieldName = "Str_Nefuda"         '値札
                        .Str_Name = "値札"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 15                                              '税種
                        StrVal_FieldName = "Str_TaxKind"        '税種
                        .Str_Name = "税種"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    ' Case 24 is written after 15 but is an ordinary header field, with the same
                    ' settings as its neighbours in skip group 1.
                    Case 24                                              '値札方法
                        StrVal_FieldName = "Str_NefudaHouhou"        '値札方法
                        .Str_Name = "値札方法"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    ' The supplier code and BR fields that follow take ALL input with the IME off.
                    ' The supplier name in case 18 switches the IME on.
                    Case 16                                              '取引先コード
                        StrVal_FieldName = "Str_TorihikisakiCode"  '取引先コード
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 17                                              'BR
                        StrVal_FieldName = "Str_BR"             'BR
                        .Str_Name = "BR"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 18                                              '取引先名
                        StrVal_FieldName = "Str_TorihikisakiName"       '取引先名
                        .Str_Name = "取引先名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 19                                              '納品場所
                        StrVal_FieldName = "Str_NouhinArea"        '納品場所
                        .Str_Name = "納品場所"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 20                                              '店出場所
                        StrVal_FieldName = "Str_MisedashiArea"        '店出場所
                        .Str_Name = "店出場所"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 21                                              '売場名
                        StrVal_FieldName = "Str_UribaArea"          '売場名
                        .Str_Name = "売場名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 22                                              '担当者
                        StrVal_FieldName = "Str_Tantousya"         '担当者
                        .Str_Name = "担当者"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    ' The extension phone is the only field with TelNo input.
                    Case 23                                              '内線電話
                        StrVal_FieldName = "Str_NaisenTEL"         '内線電話
                        .Str_Name = "内線電話"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.TelNo
                        ' This is also the only case that assigns Int_InputStyle, setting it to
                        ' INPUT_TEL. No other branch resets that property, so a reused info object
                        ' would keep this value for later numbers.
                        .Int_InputStyle = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_STYLE.INPUT_TEL
                        .Int_SkipGroupNo = 1

                    ' Columns B, C and D (25, 26, 27) are footer fields in skip group 3 that set
                    ' both Bln_Move and Bln_NothingMove, and they take full-text input with the
                    ' IME on.
                    Case 25                                              'B欄
                        StrVal_FieldName = "Str_Field_B"          'B欄
                        .Str_Name = "B欄"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 26                                              'C欄
                        StrVal_FieldName = "Str_Field_C"          'C欄
                        .Str_Name = "C欄"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    ' Totals 28 to 35 use Money input in the footer with skip group 3. They set
                    ' neither read-only nor hidden, and they leave Bln_Move at False, which
                    ' separates them from columns B to D.
                    Case 28                                              '発注数量

                        StrVal_FieldName = "Str_TotalOderSuu"        '発注数量
                        ' The label here reads as an order total, while the internal name is
                        ' "Str_TotalOderSuu", spelled as it stands.
                        .Str_Name = "発注合計数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 29                                              '訂正数量

                        StrVal_FieldName = "Str_TotalTeiseiSuu"        '訂正数量
                        .Str_Name = "訂正合計数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 30                                              '原価金額の合計

                        StrVal_FieldName = "Str_TotalGenka"        '原価金額の合計
                        .Str_Name = "原価金額合計"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    ' For the consumption-tax total, the displayed label is "税額", which is shorter
                    ' than the comment beside the case.
                    Case 31                                              '消費税

                        StrVal_FieldName = "Str_TotalTax"        '消費税
                        .Str_Name = "税額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 32                                              '訂正原価金額の合計

                        StrVal_FieldName = "Str_TotalTeiseiGenka"        '訂正原価金額の合計
                        .Str_Name = "訂正原価合計"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 33                                              '売価金額の合計

                        StrVal_FieldName = "Str_TotalBaika"        '売価金額の合計
                        .Str_Name = "売価金額合計"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    ' The tax-excluded amount sits between the selling-price total and the
                    ' corrected selling-price total, and it has the same footer settings.
                    Case 34                                              '税抜金額

                        StrVal_FieldName = "Str_TotalNoTax"        '税抜金額
                        .Str_Name = "税抜金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 35                                              '訂正売価金額の合計

                        StrVal_FieldName = "Str_TotalTeiseiBaika"        '訂正売価金額の合計
                        .Str_Name = "訂正売価合計"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    ' Case 27 is listed after 35 but belongs with columns B and C. It has
                    ' identical flags and differs only in its name and label.
                    Case 27
                        StrVal_FieldName = "Str_Field_D"         'D欄
                        .Str_Name = "D欄"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    ' The six tax amounts 37 to 42 are read-only, marked Style_FixOFF for
                    ' necessary input, and hidden from the input program. None of them sets a skip
                    ' group, so Int_SkipGroupNo keeps whatever value the info object already held.
                    Case 37
                        StrVal_FieldName = "Str_TaxGenkaKin1"      '原価又は訂正原価金額の外税額1
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.CYRIBEX_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer

                    ' Tax amounts 2 and 3 for cost, and 1 to 3 for selling price, repeat the
                    ' settings of case 37 and change only the name and label.
                    Case 38
                        StrVal_FieldName = "Str_TaxGenkaKin2"      '原価又は訂正原価金額の外税額2
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.CYRIBEX_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 39
                        StrVal_FieldName = "Str_TaxGenkaKin3"      '原価又は訂正原価金額の外税額3
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.CYRIBEX_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 40
                        StrVal_FieldName = "Str_TaxBaikaKin1"      '売価金額又は訂正売価金額の外税額1
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.CYRIBEX_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 41
                        StrVal_FieldName = "Str_TaxBaikaKin2"      '売価金額又は訂正売価金額の外税額2
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.CYRIBEX_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 42
                        StrVal_FieldName = "Str_TaxBaikaKin3"      '売価金額又は訂正売価金額の外税額3
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.CYRIBEX_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer

                    ' The print flag assigns no IME mode and no input-string type, so those keep
                    ' the object's earlier values. It is hidden in the input program and placed in
                    ' the footer.
                    Case 43
                        StrVal_FieldName = "Str_DenpyouPrint"
                        .Str_Name = "発行フラグ"
                        .Int_ControlKind = CYRIBEX_INPUT_CONTROL_KIND.Kind_TextBox                          '入力タイプはテキストボックス方式
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer

                    ' The write-style value takes Number input and is hidden, but it is still left
                    ' open for control data input.
                    Case 44
                        StrVal_FieldName = "Int_DenpyouWriteStyle"
                        .Str_Name = "伝票の書き込みスタイル"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer

                    ' Like case 3, the detail ID is both hidden and cut off from control data
                    ' input. It is the only footer field excluded that way.
                    Case 45
                        StrVal_FieldName = "Int64_MeisaiID"
                        .Str_Name = "明細ID"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer

                    ' The update date takes its field name from the shared
                    ' StrPub_Field_Name_DataInputLastDay rather than from a literal. This case
                    ' therefore returns whatever that value holds when the function is called.
                    Case 46
                        StrVal_FieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.CYRIBEX_CM_HEADER_MEISAI_STYLE.Style_Footer

                End Select


                ' Copying after End Select keeps Str_InsideName equal to the returned name in
                ' every case, including Nothing for an unmatched number. It is filled in before
                ' SetExplanation, so that call receives the finished info object.
                .Str_InsideName = StrVal_FieldName
                '説明の設定
                SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception

        End Try

        ' The return is outside the Try, so it runs both on success and after a caught exception.
        ' For example, number 2 returns "Str_CustomerName" and leaves Str_Name as "得意先名" and
        ' Str_LinkFieldNo as "1".
        Return StrVal_FieldName

    End Function
#End Region

End Class
