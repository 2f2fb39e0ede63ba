' Two private functions map a detail-row field number to the internal field name and fill a
' field-info object that tells the input screen how that field's text box behaves. Each function
' first resets the control kind, the detail-row style and the two move flags, then a Select Case
' sets the per-field properties, then copies the name into Str_InsideName and passes the object to
' SetExplanation. The first function covers numbers 0 to 22 and the second 0 to 40. Both use the
' same settings for numbers 0 to 2 and the same set of tax, memo and update-day fields, placed at
' different numbers. A number with no Case returns Nothing, and any exception is caught and kept
' in a local, so the caller never sees it.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports SyneLin.SyneLinClass
Imports NSDControlMove.NSDControlMoveClass
Partial Public Class NSDSystemTableWrite
    Implements System.IDisposable

    ''' <summary>
    ''' 売上明細用フィールド名ユーザー定義関数
    ''' </summary>
    ''' <param name="IntVal_FieldNo">フィールド№</param>
    ''' <param name="ClsRef_Info">項目情報</param>
    ''' <returns>フィールド名</returns>
    Private Function GetFieldName_Uriage_Meisai_Kagu_Info(ByVal IntVal_FieldNo As Integer, _
                                                    ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Starts as Nothing and keeps that value for any field number without a Case, so the
        ' caller gets Nothing back and Str_InsideName is also set to Nothing.
        Dim StrLocal_FieldName As String = Nothing
        ' Receives any exception thrown inside the Try. It is not rethrown, so a failure part-way
        ' through leaves the object partly filled and returns whatever name was set before the
        ' failure.
        Dim Exp As Exception

        ' Everything that touches the passed object sits inside this Try, so no exception leaves
        ' the function.
        Try
            With ClsRef_Info

                ' The next four assignments run for every field number, including unmatched ones.
                ' Each field becomes a text box in detail-row style, and both move flags start
                ' False so that only the Cases that set them end up True. Properties such as
                ' Int_SkipGroupNo, Int_GroupNo, Txt_ReadOnly and Bln_InputPgVisible are not reset
                ' here. A Case that does not set them leaves whatever the passed object already
                ' held.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                .Bln_Move = False
                .Bln_NothingMove = False

                ' Example: field number 6 returns "Str_Suu" with IME off, Number2 input, skip
                ' group 2 and Bln_Move True. Field number 23 matches no Case, returns Nothing and
                ' changes only the four properties set above plus Str_InsideName.
                Select Case IntVal_FieldNo

                    Case = 0
                        ' The first two fields are set to no direct entry (Bln_CtrlDataInput
                        ' False) and are hidden from the input screen (Bln_InputPgVisible False).
                        ' This is the same for both functions.
                        StrLocal_FieldName = "Str_DAtamagaki_LinkNo"
                        .Str_Name = "伝票ID"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    Case = 1
                        ' Same settings as field 0: numeric input with IME off, not typed by the
                        ' user, not shown on the input screen.
                        StrLocal_FieldName = "Str_GyouNo"
                        .Str_Name = "行番号"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    Case = 2
                        ' The only field in this function with a link table, a link field and the
                        ' SetIDValue special input style. It is also the only one placed in group
                        ' 1 and skip group 1, while the editable fields after it use skip group 2.
                        StrLocal_FieldName = "Str_Goods_LinkNo"
                        .Str_Name = "商品№"
                        '↓2012/01/24  Revise_20110801
                        .Int_GroupNo = 1
                        '↑2012/01/24  Revise_20110801
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Links this field to table number 14. The second function uses the same
                        ' value for its field 2.
                        .Int_LinkTableNo = 14
                        ' CStr(Convert.ToInt32(0)) evaluates to the string "0", which is the link
                        ' field number stored as text.
                        .Str_LinkFieldNo = CStr(Convert.ToInt32(0))
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 1
                        ' Bln_Move is True for fields 2, 6, 8, 11 and 14 in this function and
                        ' False for every other number because of the reset above.
                        .Bln_Move = True

                    Case = 3
                        ' Free-text fields (3, 4, 7, 14, 21) turn the IME on and accept
                        ' INPUT_STRING.ALL. Numeric and money fields turn it off.
                        StrLocal_FieldName = "Str_HinName"
                        .Str_Name = "品名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        '↓2012/01/24  Revise_20110801
                        .Int_SkipGroupNo = 2
                        '↑2012/01/24  Revise_20110801

                    Case = 4
                        ' Shares all settings with field 3 except the name. Bln_Move stays False.
                        StrLocal_FieldName = "Str_Kikaku"
                        .Str_Name = "規格"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        '↓2012/01/24  Revise_20110801
                        .Int_SkipGroupNo = 2
                        '↑2012/01/24  Revise_20110801

                    Case = 5
                        ' Quantity fields 5 and 6 use INPUT_STRING.Number2. The ID and row-number
                        ' fields use Number, and price fields use Money.
                        StrLocal_FieldName = "Str_TeiseiSuu"
                        .Str_Name = "訂正数量"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number2
                        '↓2012/01/24  Revise_20110801
                        .Int_SkipGroupNo = 2
                        '↑2012/01/24  Revise_20110801

                    Case = 6
                        ' Differs from field 5 only in its name and in setting Bln_Move True.
                        StrLocal_FieldName = "Str_Suu"
                        .Str_Name = "数量"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number2
                        '↓2012/01/24  Revise_20110801
                        .Int_SkipGroupNo = 2
                        '↑2012/01/24  Revise_20110801
                        .Bln_Move = True

                    Case = 7
                        ' Free-text field with IME on in skip group 2. Bln_Move stays False.
                        StrLocal_FieldName = "Str_Hikiai"
                        .Str_Name = "引合"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        '↓2012/01/24  Revise_20110801
                        .Int_SkipGroupNo = 2
                        '↑2012/01/24  Revise_20110801

                    Case = 8
                        ' Fields 8 to 13 all use Money input in skip group 2. Only 8 and 11 set
                        ' Bln_Move True.
                        StrLocal_FieldName = "Str_GenkaTanka"
                        .Str_Name = "単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        '↓2012/01/24  Revise_20110801
                        .Int_SkipGroupNo = 2
                        '↑2012/01/24  Revise_20110801
                        .Bln_Move = True

                    Case = 9
                        ' Same settings as field 8 except Bln_Move, which stays False.
                        StrLocal_FieldName = "Str_TeiseiGenkaKin"
                        .Str_Name = "訂正金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        '↓2012/01/24  Revise_20110801
                        .Int_SkipGroupNo = 2
                        '↑2012/01/24  Revise_20110801

                    Case = 10
                        ' Same settings as field 9 apart from the name.
                        StrLocal_FieldName = "Str_GenkaKin"
                        .Str_Name = "金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        '↓2012/01/24  Revise_20110801
                        .Int_SkipGroupNo = 2
                        '↑2012/01/24  Revise_20110801

                    Case = 11
                        ' Same settings as field 8 apart from the name, including Bln_Move True.
                        StrLocal_FieldName = "Str_BaikaTanka"
                        .Str_Name = "売単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        '↓2012/01/24  Revise_20110801
                        .Int_SkipGroupNo = 2
                        '↑2012/01/24  Revise_20110801
                        .Bln_Move = True

                    Case = 12
                        ' Same settings as fields 9 and 10 apart from the name.
                        StrLocal_FieldName = "Str_TeiseiBaikaKin"
                        .Str_Name = "訂正売価金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        '↓2012/01/24  Revise_20110801
                        .Int_SkipGroupNo = 2
                        '↑2012/01/24  Revise_20110801

                    Case = 13
                        ' Same settings as field 12 apart from the name.
                        StrLocal_FieldName = "Str_BaikaKin"
                        .Str_Name = "売価金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        '↓2012/01/24  Revise_20110801
                        .Int_SkipGroupNo = 2
                        '↑2012/01/24  Revise_20110801

                    Case = 14
                        ' Last editable field in skip group 2. It sets Bln_Move True.
                        StrLocal_FieldName = "Str_Bikou"
                        .Str_Name = "明細備考"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        '↓2012/01/24  Revise_20110801
                        .Int_SkipGroupNo = 2
                        '↑2012/01/24  Revise_20110801
                        .Bln_Move = True

                    Case = 15
                        ' Fields 15 to 20 share one pattern: Money format, read-only, entry
                        ' requirement FixOFF and hidden from the input screen, so the user never
                        ' types these six values. None sets Int_SkipGroupNo, so they keep the
                        ' value the caller passed in.
                        StrLocal_FieldName = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case = 16
                        ' Same settings as field 15 apart from the name.
                        StrLocal_FieldName = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case = 17
                        ' Same settings as field 15 apart from the name.
                        StrLocal_FieldName = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case = 18
                        ' Same settings as field 15 apart from the name.
                        StrLocal_FieldName = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case = 19
                        ' Same settings as field 15 apart from the name.
                        StrLocal_FieldName = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case = 20
                        ' Same settings as field 15 apart from the name.
                        StrLocal_FieldName = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case = 21
                        ' The name comes from the shared StrPub_Field_Name_Memo member rather than
                        ' a literal, so changing that member renames this field in both functions.
                        ' Input is capped at 2048 characters and uses the Memo special style.
                        StrLocal_FieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                        .Bln_InputPgVisible = False

                    Case = 22
                        ' Also takes its name from a shared member. It uses DateNo input with IME
                        ' off and is hidden from the input screen.
                        StrLocal_FieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False

                End Select

                ' Set after the Select, so Str_InsideName always equals the value this function
                ' returns, including Nothing for an unmatched number.
                .Str_InsideName = StrLocal_FieldName
                ' Runs after every property has been set, so whatever it reads from the object
                ' reflects this field's final settings. If it throws, the exception is caught
                ' below and the name is still returned.
                Call SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception
            ' The exception is only stored. The function then returns normally.
            Exp = ex
        End Try

        ' Returns the internal name chosen by the Select, or Nothing when no Case matched or the
        ' failure happened before the name was assigned.
        Return StrLocal_FieldName

    End Function

    ''' <summary>
    ''' 売上明細用フィールド名ユーザー定義関数
    ''' </summary>
    ''' <param name="IntVal_FieldNo">フィールド№</param>
    ''' <param name="ClsRef_Info">項目情報</param>
    ''' <returns>フィールド名</returns>
    Private Function GetFieldName_Uriage_Meisai_Kashi_Info(ByVal IntVal_FieldNo As Integer, _
                                                    ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Same role as in the first function: stays Nothing for unmatched numbers and becomes both
        ' the return value and Str_InsideName.
        Dim StrLocal_FieldName As String = Nothing
        ' Holds any caught exception. It is not rethrown, so the caller gets a normal return.
        Dim Exp As Exception

        ' All work on the passed object is inside this Try, so no exception leaves the function.
        Try
            With ClsRef_Info

                ' Same reset as the first function. The control becomes a text box in detail-row
                ' style and both move flags start False, while all other properties keep their
                ' incoming values unless a Case sets them.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                .Bln_Move = False
                .Bln_NothingMove = False

                ' Cases are not in numeric order (11 and 12 appear before 6, 14 after 18). The
                ' value decides the branch, not the position, so reordering is harmless as long as
                ' no number appears twice, because the first matching Case wins. Example: field
                ' number 14 returns "Date_SyoumiDay" with DateNo input and Bln_Move True.
                Select Case IntVal_FieldNo

                    'ヘッダーからコピー
                    '1-1.伝票ID
                    Case = 0
                        ' Identical to field 0 of the first function: numeric, not directly input,
                        ' hidden from the input screen.
                        StrLocal_FieldName = "Str_DAtamagaki_LinkNo"
                        .Str_Name = "伝票ID"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    '1-2.行番号
                    Case = 1
                        ' Identical to field 1 of the first function.
                        StrLocal_FieldName = "Str_GyouNo"
                        .Str_Name = "行番号"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    Case = 2
                        ' Identical settings to field 2 of the first function: group 1, skip group
                        ' 1, link table 14, link field "0" and SetIDValue style.
                        StrLocal_FieldName = "Str_Goods_LinkNo"
                        .Str_Name = "商品№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = 14
                        .Str_LinkFieldNo = CStr(Convert.ToInt32(0))
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True

                    'B受領データ処理_受領5と同じ
                    Case 3
                        ' Written as Case 3 rather than Case = 3. Both forms compare the value for
                        ' equality. This is one of four fields (3, 7, 9, 10) that set both
                        ' Bln_Move and Bln_NothingMove True.
                        StrLocal_FieldName = "Date_OrosiNewDay"
                        .Str_Name = "卸最新在庫日付"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 4
                        ' Free text with IME on in skip group 2. Neither move flag is set.
                        StrLocal_FieldName = "Str_HinName"
                        .Str_Name = "品名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                    Case 5
                        ' Accepts any characters but keeps the IME off, unlike the other free-text
                        ' fields here.
                        StrLocal_FieldName = "Str_CommonCode"
                        .Str_Name = "共通コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                    Case = 11
                        ' Fields 11 and 12 accept any characters with IME off and sit in skip
                        ' group 2 without move flags.
                        StrLocal_FieldName = "Str_Contents1"
                        .Str_Name = "荷合入数内容"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                    Case = 12
                        ' Same settings as field 11 apart from the name.
                        StrLocal_FieldName = "Str_Contents2"
                        .Str_Name = "商品入数内容"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                    Case = 6
                        ' Fields 6 and 8 use Money input with IME off and no move flags. Fields 7,
                        ' 9 and 10 have the same input settings but also set both move flags.
                        StrLocal_FieldName = "Str_NiawaseCaseSuu"
                        .Str_Name = "荷合梱包"
                        '↓2012/01/25  BugFix_20110803
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        '↑2012/01/25  BugFix_20110803
                        .Int_SkipGroupNo = 2

                    Case = 7
                        ' Sets Bln_Move and Bln_NothingMove together, like fields 3, 9 and 10.
                        StrLocal_FieldName = "Str_CaseSuu"
                        .Str_Name = "ケース数"
                        '↓2012/01/25  BugFix_20110803
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        '↑2012/01/25  BugFix_20110803
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case = 8
                        ' Same input settings as field 6. Neither move flag is set.
                        StrLocal_FieldName = "Str_NiawaseBallSuu"
                        .Str_Name = "荷合端数"
                        '↓2012/01/25  BugFix_20110803
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        '↑2012/01/25  BugFix_20110803
                        .Int_SkipGroupNo = 2

                    Case = 9
                        ' Money input with IME off and both move flags set, like field 7.
                        StrLocal_FieldName = "Str_BallSuu"
                        .Str_Name = "ボール数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case = 10
                        ' Same settings as field 9 apart from the name.
                        StrLocal_FieldName = "Str_BaraSuu"
                        .Str_Name = "バラ総数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case = 13
                        ' Free text with IME on in skip group 2. Neither move flag is set.
                        StrLocal_FieldName = "Str_Hikiai"
                        .Str_Name = "引合"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                        '2.単価
                    Case = 15
                        ' Fields 15 and 17 are unit prices that set Bln_Move True. Fields 16 and
                        ' 18 are amounts with the same input settings but no move flag.
                        StrLocal_FieldName = "Str_NoTaxTanka"
                        .Str_Name = "税別単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case = 16
                        ' Same settings as field 15 except that Bln_Move stays False.
                        StrLocal_FieldName = "Str_NoTaxKin"
                        .Str_Name = "税別金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                        '2.単価
                    Case = 17
                        ' Same settings as field 15 apart from the name.
                        StrLocal_FieldName = "Str_BaikaTanka"
                        .Str_Name = "売価単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case = 18
                        ' Same settings as field 16 apart from the name.
                        StrLocal_FieldName = "Str_BaikaKin"
                        .Str_Name = "正味金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    Case = 14
                        ' Date input with IME off in skip group 2 and Bln_Move True, but
                        ' Bln_NothingMove stays False, unlike the date field at number 3.
                        StrLocal_FieldName = "Date_SyoumiDay"
                        .Str_Name = "賞味期限"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                        '4-1.備考
                    Case = 19
                        ' Same settings as field 14 of the first function: free text with IME on,
                        ' skip group 2, Bln_Move True.
                        StrLocal_FieldName = "Str_Bikou"
                        .Str_Name = "明細備考"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                        'Value_19980929.Ａ統一請求書消費税額(80票：もとFL700進)___↓↓
                    Case = 20
                        ' Fields 20 to 25 match fields 15 to 20 of the first function: Money,
                        ' read-only, FixOFF, hidden. Callers that index by number must use the
                        ' offset matching the function they call.
                        StrLocal_FieldName = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case = 21
                        ' Same settings as field 20 apart from the name.
                        StrLocal_FieldName = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case = 22
                        ' Same settings as field 20 apart from the name.
                        StrLocal_FieldName = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case = 23
                        ' Same settings as field 20 apart from the name.
                        StrLocal_FieldName = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case = 24
                        ' Same settings as field 20 apart from the name.
                        StrLocal_FieldName = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case = 25
                        ' Same settings as field 20 apart from the name.
                        StrLocal_FieldName = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        'Value_19980929.Ａ統一請求書消費税額(80票：もとFL700進)_______________________↑↑

                    Case = 26
                        ' Same memo settings as field 21 of the first function, including the
                        ' shared name member and the 2048-character limit.
                        StrLocal_FieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                        .Bln_InputPgVisible = False

                    Case = 27
                        ' Same as field 22 of the first function: shared name member, DateNo
                        ' input, hidden.
                        StrLocal_FieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False
                        '2005/05/16   AddEnd  ----------------------------------------------------------------------------------
                    Case = 28
                        ' Fields 28 to 40 are all hidden from the input screen and set no skip
                        ' group or move flag, so Int_SkipGroupNo keeps its incoming value while
                        ' both move flags stay False from the reset.
                        StrLocal_FieldName = "Str_Goods_Case_Tanka"
                        .Str_Name = "商品のケース単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Bln_InputPgVisible = False

                    Case = 29
                        StrLocal_FieldName = "Str_Goods_Case_Irisuu1"
                        .Str_Name = "商品のケース入数"
                        ' The count fields (29, 30, 32, 33, 35) pair Number2 input with the IME
                        ' turned on. The price fields in this block turn it off.
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number2
                        .Bln_InputPgVisible = False

                    Case = 30
                        StrLocal_FieldName = "Str_Goods_Case_Irisuu2"
                        ' Same settings as field 29 apart from the name.
                        .Str_Name = "商品の1ケースに対するボール入数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number2
                        .Bln_InputPgVisible = False

                    Case = 31
                        StrLocal_FieldName = "Str_Goods_Bool_Tanka"
                        ' Same settings as field 28 apart from the name.
                        .Str_Name = "商品のボール単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Bln_InputPgVisible = False

                    Case = 32
                        StrLocal_FieldName = "Str_Goods_Bool_Irisuu1"
                        ' Same settings as field 29 apart from the name.
                        .Str_Name = "商品のボール入数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number2
                        .Bln_InputPgVisible = False

                    Case = 33
                        StrLocal_FieldName = "Str_Goods_Bool_Irisuu2"
                        ' Same settings as field 29 apart from the name.
                        .Str_Name = "商品の1ボールに対するバラ入数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number2
                        .Bln_InputPgVisible = False

                    Case = 34
                        StrLocal_FieldName = "Str_Goods_Bara_Tanka"
                        ' Same settings as field 28 apart from the name.
                        .Str_Name = "商品のバラ単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Bln_InputPgVisible = False

                    Case = 35
                        StrLocal_FieldName = "Str_Goods_Bara_Irisuu"
                        ' Same settings as field 29 apart from the name.
                        .Str_Name = "商品のバラ入数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number2
                        .Bln_InputPgVisible = False

                    Case = 36
                        StrLocal_FieldName = "Str_Goods_Case_GenkaTanka"
                        ' Fields 36 to 38 use the same settings as field 28: Money input with IME
                        ' off, hidden.
                        .Str_Name = "商品のケース原単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Bln_InputPgVisible = False

                    Case = 37
                        StrLocal_FieldName = "Str_Goods_Bool_GenkaTanka"
                        .Str_Name = "商品のボール原単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Bln_InputPgVisible = False

                    Case = 38
                        StrLocal_FieldName = "Str_Goods_Bara_GenkaTanka"
                        .Str_Name = "商品のバラ原単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Bln_InputPgVisible = False

                    Case = 39
                        ' Fields 39 and 40 accept any characters with IME off and are hidden. They
                        ' are the last numbers this function handles, so 41 and above return
                        ' Nothing.
                        StrLocal_FieldName = "Str_Goods_BoolContents"
                        .Str_Name = "商品のボール内容"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False

                    Case = 40
                        StrLocal_FieldName = "Str_Goods_CaseContents"
                        .Str_Name = "商品のケース内容"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False
                End Select

                ' Str_InsideName is assigned after the Select, so it matches the returned name,
                ' including Nothing for an unmatched number.
                .Str_InsideName = StrLocal_FieldName
                ' Called last, so it receives the object with every property already set for this
                ' field.
                Call SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception
            ' The caught exception is kept locally. Execution continues to the Return below.
            Exp = ex
        End Try

        ' Returns the selected internal name, or Nothing when no Case matched or a failure
        ' occurred before the assignment.
        Return StrLocal_FieldName

    End Function

End Class
