' Builds the column definitions for three layouts of a detail-row table: one method per layout
' fills a caller-supplied NSD_PG_TableFieldInfo for a given field number and returns that field's
' internal name. Each method works the same way. It first resets the control kind, the
' header/detail style and the two move flags. It then sets the properties for the numbered field
' in a Select Case, copies the internal name into Str_InsideName, and finally calls SetExplanation
' on the finished object. The three numberings overlap only at the start and end, so a field
' number means a different column in each method.
Imports Menu.Mdl_Common
Imports SyneLin.CYRIBEXFunction

Partial Public Class NSDSystemTableWrite
    Implements IDisposable


    ''' <summary>
    ''' Returns the internal field name for field numbers 0 to 19 of this layout and fills
    ''' ClsRef_Info with that field's input settings. The object is changed in place, so the caller
    ''' sees every assignment made here. For example, field 4 gives "Str_IriSuu", while field 4 in
    ''' the TypeC method gives "Str_Suu".
    ''' </summary>
    Private Function GetFieldName_Uriage_Meisai_Gyousai_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Stays Nothing when no Case matches, so a field number outside 0 to 19 returns Nothing
        ' and also leaves Str_InsideName set to Nothing.
        Dim Str_FieldName As String = Nothing

        ' If any assignment or SetExplanation throws, the exception stops here and the method
        ' returns whatever name was assigned before the throw, which may still be Nothing.
        Try

            ' All property writes in this block go to the caller's object.
            With ClsRef_Info

                ' Only these four properties are reset on every call. Properties set in just some
                ' cases, such as Txt_ReadOnly, Int_GroupNo, Int_LinkTableNo or Int_MaxInputCount,
                ' keep whatever value the passed object already held when another case runs.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                .Bln_Move = False
                .Bln_NothingMove = False

                ' Each Case sets its own name, label, IME mode and input character class; anything
                ' a Case does not touch keeps its reset or prior value.
                Select Case IntVal_FieldNo

                    ' Fields 0 and 1 are the row's keys: both have Bln_CtrlDataInput and
                    ' Bln_InputPgVisible set to False and no skip group.
                    Case 0
                        Str_FieldName = "Str_DAtamagaki_LinkNo"
                        .Str_Name = "伝票ID"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    ' The row number accepts only the Number input class, the same as in the other
                    ' two methods.
                    Case 1
                        Str_FieldName = "Str_GyouNo"
                        .Str_Name = "行番号"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    ' The product number is the only field in group 1 and skip group 1. It links
                    ' to field 0 of the goods common table with the SetIDValue special style, and
                    ' the same block appears at field 2 in all three methods.
                    Case 2
                        Str_FieldName = "Str_Goods_LinkNo"
                        .Str_Name = "商品№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                        .Str_LinkFieldNo = Convert.ToInt32(0)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True

                    ' Fields 3 to 11 are the editable detail columns and all share skip group 2.
                    ' Among them, only the ones that set Bln_Move to True differ in move behaviour
                    ' from the reset value.
                    Case 3
                        Str_FieldName = "Str_HinName"
                        .Str_Name = "品名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                    ' Quantity-style columns use the Money input class here rather than Number.
                    Case 4
                        Str_FieldName = "Str_IriSuu"
                        .Str_Name = "入数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    Case 5
                        Str_FieldName = "Str_CaseSuu"
                        .Str_Name = "ケース数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    ' Str_Suu sits at field 6 in this layout, at field 4 in TypeC and at field 7
                    ' in TypeE.
                    Case 6
                        Str_FieldName = "Str_Suu"
                        .Str_Name = "数量"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    ' Of the fields in this method, only this one sets Bln_NothingMove to True,
                    ' along with Bln_Move.
                    Case 7
                        Str_FieldName = "Str_NouhinSuu"
                        .Str_Name = "納品数量"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    ' Free-text columns switch the IME on; code and numeric columns keep it off.
                    Case 8
                        Str_FieldName = "Str_Hikiai"
                        .Str_Name = "引合"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                    ' The unit price sets Bln_Move, while the amount that follows at field 10
                    ' leaves it at the reset False.
                    Case 9
                        Str_FieldName = "Str_Tanka"
                        .Str_Name = "単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 10
                        Str_FieldName = "Str_Kin"
                        .Str_Name = "金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    ' Last editable column before the fixed trailing block, which runs from field
                    ' 12 to the end.
                    Case 11
                        Str_FieldName = "Str_Bikou"
                        .Str_Name = "明細備考"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    ' Fields 12 to 17 are six tax-amount columns that differ only in name and
                    ' label. Each is read-only, uses the FixOFF necessary-input style and is
                    ' hidden from the input program. The same six-field block closes every layout,
                    ' starting at field 12 here and in TypeE and at 11 in TypeC.
                    Case 12
                        Str_FieldName = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 13
                        Str_FieldName = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 14
                        Str_FieldName = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 15
                        Str_FieldName = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 16
                        Str_FieldName = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 17
                        Str_FieldName = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    ' The memo name comes from the shared StrPub_Field_Name_Memo rather than a
                    ' literal, so all three layouts return the same value for it. Input is capped
                    ' at 2048 characters with the Memo special style.
                    Case 18
                        Str_FieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                        .Bln_InputPgVisible = False

                    ' The last-update field also takes its name from a shared value and accepts
                    ' the DateNo input class. It is hidden from the input program like the memo.
                    Case 19
                        Str_FieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False

                End Select

                ' Copies the returned name into the object so that Str_InsideName and the return
                ' value always agree, including when both are Nothing.
                .Str_InsideName = Str_FieldName
                ' Called last, after every property for the chosen case and the inside name are in
                ' place.
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try

        ' The caller receives the same string that was stored in Str_InsideName.
        Return Str_FieldName

    End Function

    ''' <summary>
    ''' Same pattern for a layout with fields 0 to 18. Here the quantity-related columns are a
    ''' single quantity plus separate cost and selling price and amount pairs, so every field after
    ''' 3 sits at a different number than in the first method. The tax block, memo and update date
    ''' start one number earlier.
    ''' </summary>
    Private Function GetFieldName_Uriage_Meisai_TypeC_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Nothing is the result for any field number outside 0 to 18.
        Dim Str_FieldName As String = Nothing

        Try

            With ClsRef_Info

                ' Reset of the same four properties as in the first method; other properties carry
                ' over from the passed object.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                .Bln_Move = False
                .Bln_NothingMove = False

                ' Valid numbers here are 0 to 18; for example, 19 matches nothing and returns
                ' Nothing even though it is the update-date field in the other two methods.
                Select Case IntVal_FieldNo

                    ' Field 0 here accepts the Number input class, where the first method uses ALL
                    ' for the same name.
                    Case 0
                        Str_FieldName = "Str_DAtamagaki_LinkNo"
                        .Str_Name = "伝票ID"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    Case 1
                        Str_FieldName = "Str_GyouNo"
                        .Str_Name = "行番号"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    ' Identical product-link settings to field 2 in the other methods: group 1,
                    ' skip group 1, goods common table field 0, SetIDValue.
                    Case 2
                        Str_FieldName = "Str_Goods_LinkNo"
                        .Str_Name = "商品№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                        .Str_LinkFieldNo = Convert.ToInt32(0)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True

                    Case 3
                        Str_FieldName = "Str_HinName"
                        .Str_Name = "品名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                    ' Worked case: a call with field 4 returns "Str_Suu", uses the Money input
                    ' class and skip group 2, and sets Bln_Move to True.
                    Case 4
                        Str_FieldName = "Str_Suu"
                        .Str_Name = "数量"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    ' Inquiry text column with IME on and no move flag.
                    Case 5
                        Str_FieldName = "Str_Hikiai"
                        .Str_Name = "引合"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                    ' Cost unit price and selling unit price set Bln_Move to True. The amount
                    ' fields after each of them, 7 and 9, leave it False.
                    Case 6
                        Str_FieldName = "Str_GenkaTanka"
                        .Str_Name = "単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 7
                        Str_FieldName = "Str_GenkaKin"
                        .Str_Name = "金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    ' The selling-side pair at fields 8 and 9 mirrors the cost-side pair at 6 and
                    ' 7 in every property except name and label.
                    Case 8
                        Str_FieldName = "Str_BaikaTanka"
                        .Str_Name = "売単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 9
                        Str_FieldName = "Str_BaikaKin"
                        .Str_Name = "売金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    ' Last editable column in this layout; the tax block follows at 11.
                    Case 10
                        Str_FieldName = "Str_Bikou"
                        .Str_Name = "明細備考"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    ' Fields 11 to 16 hold the same six read-only, hidden, FixOFF tax columns as
                    ' fields 12 to 17 in the other methods.
                    Case 11
                        Str_FieldName = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 12
                        Str_FieldName = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 13
                        Str_FieldName = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 14
                        Str_FieldName = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 15
                        Str_FieldName = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 16
                        Str_FieldName = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    ' The memo is at 17 here but uses the same shared name, 2048 limit and Memo
                    ' style.
                    Case 17
                        Str_FieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                        .Bln_InputPgVisible = False

                    ' Final valid field number in this layout.
                    Case 18
                        Str_FieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False

                End Select

                ' Same ordering as in the first method: the inside name is set before
                ' SetExplanation runs.
                .Str_InsideName = Str_FieldName
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try

        ' Returns Nothing for unmatched numbers or if an exception occurred before a name was
        ' assigned.
        Return Str_FieldName

    End Function

    ''' <summary>
    ''' Same pattern for a layout with fields 0 to 19 that adds order number, product code, name and
    ''' model columns plus a check and a summary column. Only the key fields, the product link, the
    ''' tax block, the memo and the update date line up with the first method's numbers.
    ''' </summary>
    Private Function GetFieldName_Uriage_Meisai_TypeE_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        Dim Str_FieldName As String = Nothing

        Try

            With ClsRef_Info

                ' Resets the same four properties; any property a case leaves alone keeps the
                ' passed object's value.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                .Bln_Move = False
                .Bln_NothingMove = False

                ' Valid numbers are 0 to 19; any other value returns Nothing.
                Select Case IntVal_FieldNo

                    Case 0
                        Str_FieldName = "Str_DAtamagaki_LinkNo"
                        .Str_Name = "伝票ID"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    ' Row number, hidden and not data-input, as in the other layouts.
                    Case 1
                        Str_FieldName = "Str_GyouNo"
                        .Str_Name = "行番号"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    ' Product link with the same settings as in the other two methods.
                    Case 2
                        Str_FieldName = "Str_Goods_LinkNo"
                        .Str_Name = "商品№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                        .Str_LinkFieldNo = Convert.ToInt32(0)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True

                    ' Besides the first method's field 7, this is the only field that sets
                    ' Bln_NothingMove to True. It also sets Bln_Move and takes only Number input.
                    Case 3
                        Str_FieldName = "Str_OderNo"
                        .Str_Name = "発注№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    ' Fields 4 to 6 are text columns in skip group 2 with no move flag. The
                    ' product code keeps the IME off, while name and model turn it on.
                    Case 4
                        Str_FieldName = "Str_GoodsCode"
                        .Str_Name = "商品コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                    Case 5
                        Str_FieldName = "Str_GoodsName"
                        .Str_Name = "商品名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                    Case 6
                        Str_FieldName = "Str_KataBan"
                        .Str_Name = "型番"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                    ' Quantity uses the Number2 input class in this layout; the other two methods
                    ' use Money for the same "Str_Suu" field.
                    Case 7
                        Str_FieldName = "Str_Suu"
                        .Str_Name = "数量"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number2
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    ' Unit price sets Bln_Move, while the amount at field 9 does not.
                    Case 8
                        Str_FieldName = "Str_Tanka"
                        .Str_Name = "単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 9
                        Str_FieldName = "Str_Kin"
                        .Str_Name = "金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    ' Check column with IME on and ALL input; it keeps the reset move flags.
                    Case 10
                        Str_FieldName = "Str_MeisaiCheck"
                        .Str_Name = "明細チェック"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                    ' Summary column, the last editable field, with Bln_Move set to True.
                    Case 11
                        Str_FieldName = "Str_Tekiyo"
                        .Str_Name = "明細摘要"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    ' Fields 12 to 17 form the same read-only, hidden, FixOFF tax block as in the
                    ' first method, at the same numbers.
                    Case 12
                        Str_FieldName = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 13
                        Str_FieldName = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 14
                        Str_FieldName = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 15
                        Str_FieldName = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 16
                        Str_FieldName = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 17
                        Str_FieldName = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    ' Memo at 18 with the shared name, the Memo style and the 2048-character cap.
                    Case 18
                        Str_FieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                        .Bln_InputPgVisible = False

                    ' Update date at 19, matching the first method's numbering.
                    Case 19
                        Str_FieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False

                End Select

                ' Keeps Str_InsideName equal to the returned name before SetExplanation sees the
                ' object.
                .Str_InsideName = Str_FieldName
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try

        ' For example, a call with field 3 returns "Str_OderNo", and a call with 20 returns
        ' Nothing.
        Return Str_FieldName

    End Function

End Class
