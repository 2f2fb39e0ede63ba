' Maps a numeric field index to the display and input settings of one detail-row field, for two
' detail tables: Uriage_Meisai_Kagu and Uriage_Meisai_Kashi. Each function works through a Select
' Case on the index to fill the passed NSD_PG_TableFieldInfo. It then stores the internal field
' name on that object, hands the object to SetExplanation and returns the same name. Both tables
' start with the slip ID, row number and goods link, and end their visible columns with the detail
' remark, followed by hidden read-only tax amounts, the memo and the update date. The Kashi table
' adds packing counts, two date fields and hidden goods unit figures, and an index with no
' matching case yields Nothing in both.
Partial Public Class NSDSystemTableWrite
    Implements IDisposable

#Region "GetFieldName"

    '--------------------------------------------------------------------------
    'テーブルEnum　取得関数
    Private Function GetFieldName_Uriage_Meisai_Kagu_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Builds the settings for field IntVal_FieldNo of the Uriage_Meisai_Kagu detail table and
        ' returns its internal name. Valid indexes run from 0 to 22, and the number alone fixes
        ' which field is described. For example, 6 yields Str_Suu, a Number2 quantity box with the
        ' IME off and Bln_Move True. Any other index leaves StrWk_InsideName at Nothing, so
        ' Nothing is both stored in Str_InsideName and returned.
        Dim StrWk_InsideName As String = Nothing
        Try
            ' Only these four properties are reset on every call, so a reused info object never
            ' carries Bln_Move or Bln_NothingMove over from the previous field. Every other
            ' property, such as Int_SkipGroupNo, Txt_ReadOnly, Int_GroupNo or Bln_InputPgVisible,
            ' keeps whatever value the passed object already held unless the matching case assigns
            ' it.
            With ClsRef_Info
                .Int_ControlKind = CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                .Bln_Move = False
                .Bln_NothingMove = False
                ' Each case sets the internal name, the Japanese display name in Str_Name, the IME
                ' mode and the allowed input kind. In this table the IME is switched off for every
                ' number, money and date field and on for every free-text field, such as the
                ' product name, specification, inquiry text and remark.
                Select Case IntVal_FieldNo
                    ' Indexes 0 and 1 hold the link to the slip header and the row number. Both
                    ' are marked as program-controlled and hidden from the input screen, and
                    ' neither assigns a skip group.
                    Case 0
                        StrWk_InsideName = "Str_DAtamagaki_LinkNo"
                        .Str_Name = "伝票ID"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False          'PG制御項目
                        .Bln_InputPgVisible = False   '画面項目
                    Case 1
                        StrWk_InsideName = "Str_GyouNo"
                        .Str_Name = "行番号"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False          'PG制御項目
                        .Bln_InputPgVisible = False   '画面項目
                    Case 2
                        StrWk_InsideName = "Str_Goods_LinkNo"
                        .Str_Name = "商品№"
                        '1からGOが来た場合は、各グループごとにすべてのフィールドを移動する
                        .Int_GroupNo = 1
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        ' The goods number links to field 0 of Tbl_GoodsCommonInfo and uses the
                        ' Style_SetIDValue special input style. It is the only field in this table
                        ' that sets Int_GroupNo and the only one in skip group 1, while each
                        ' visible field after it, through the remark at 14, uses skip group 2.
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                        .Str_LinkFieldNo = System.Convert.ToInt32(0)
                        .Int_Specially_InputStyle = Menu.NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                    Case 3
                        ' Indexes 3 to 14 are the visible, editable row columns. Bln_Move is
                        ' turned on for only five fields in this table: the goods number at 2,
                        ' quantity at 6, unit cost at 8, selling unit price at 11 and the remark
                        ' at 14. Every other field keeps the False set above.
                        StrWk_InsideName = "Str_HinName"
                        .Str_Name = "品名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                    Case 4
                        StrWk_InsideName = "Str_Kikaku"
                        .Str_Name = "規格"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                    Case 5
                        ' Fields with 訂正 in their display name sit just before their plain
                        ' counterpart: 5 before 6, 9 before 10 and 12 before 13. Quantities take
                        ' Number2 input, while unit prices and amounts take Money input.
                        StrWk_InsideName = "Str_TeiseiSuu"
                        .Str_Name = "訂正数量"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number2
                        .Int_SkipGroupNo = 2
                    Case 6
                        StrWk_InsideName = "Str_Suu"
                        .Str_Name = "数量"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number2
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 7
                        StrWk_InsideName = "Str_Hikiai"
                        .Str_Name = "引合"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                    Case 8
                        StrWk_InsideName = "Str_GenkaTanka"
                        .Str_Name = "単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 9
                        StrWk_InsideName = "Str_TeiseiGenkaKin"
                        .Str_Name = "訂正金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 10
                        StrWk_InsideName = "Str_GenkaKin"
                        .Str_Name = "金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 11
                        StrWk_InsideName = "Str_BaikaTanka"
                        .Str_Name = "売単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 12
                        StrWk_InsideName = "Str_TeiseiBaikaKin"
                        .Str_Name = "訂正売価金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 13
                        StrWk_InsideName = "Str_BaikaKin"
                        .Str_Name = "売価金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 14
                        StrWk_InsideName = "Str_Bikou"
                        .Str_Name = "明細備考"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 15
                        ' Indexes 15 to 20 hold three tax amounts on the cost side and three on
                        ' the selling side. Each one is read-only, hidden from the input screen
                        ' and set to Style_FixOFF for necessary input. None of them turns on a
                        ' move flag.
                        StrWk_InsideName = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 16
                        StrWk_InsideName = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 17
                        StrWk_InsideName = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 18
                        StrWk_InsideName = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 19
                        StrWk_InsideName = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 20
                        StrWk_InsideName = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 21
                        ' The memo's internal name comes from the shared Mdl_Common constant
                        ' rather than a literal, so it always matches the name defined there. It
                        ' uses the Style_Memo special input style, accepts at most 2048 characters
                        ' and is not shown on the input screen.
                        StrWk_InsideName = Mdl_Common.StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = CYRIBEXSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                        .Bln_InputPgVisible = False   '画面項目
                    Case 22
                        ' The last-update date also takes its internal name from Mdl_Common,
                        ' accepts DateNo input and is hidden from the input screen.
                        StrWk_InsideName = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False   '画面項目
                End Select

                ' The name is stored on the info object after the Select, so on normal completion
                ' the object and the return value carry the same name, including Nothing for an
                ' unknown index. SetExplanation runs last, so it receives the object with every
                ' setting of this call already applied.
                .Str_InsideName = StrWk_InsideName
                SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception

        End Try

        ' Any exception from the setters or from SetExplanation is caught and discarded by the
        ' empty Catch. The name assigned before the failure, or Nothing, is still returned.
        Return StrWk_InsideName
    End Function

    ''' <summary>
    ''' Builds the settings for field IntVal_FieldNo of the Uriage_Meisai_Kashi detail table, for
    ''' indexes 0 to 40, and returns its internal name, following the same steps as the Kagu
    ''' version. Indexes 0 to 19 are the key and visible row columns, 20 to 27 are the hidden tax,
    ''' memo and date fields, and 28 to 40 are hidden goods unit figures. For example, index 16
    ''' returns Str_NoTaxKin, a Money field in skip group 2 that leaves both move flags False.
    ''' </summary>
    Private Function GetFieldName_Uriage_Meisai_Kashi_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        Dim StrWk_InsideName As String = Nothing
        Try
            With ClsRef_Info
                ' These four properties are reset per call, as in the Kagu version. Of the 41
                ' fields here, Bln_Move ends True for nine (2, 3, 7, 9, 10, 14, 15, 17 and 19),
                ' and Bln_NothingMove ends True for four of those (3, 7, 9 and 10).
                .Int_ControlKind = CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                .Bln_Move = False
                .Bln_NothingMove = False
                ' Select Case matches by value, so the order in which the cases are written does
                ' not set the field order. Cases 11 and 12 appear between 5 and 6, and case 14
                ' appears between 18 and 19, yet index 11 still yields Str_Contents1 and index 14
                ' yields Date_SyoumiDay.
                Select Case IntVal_FieldNo
                    Case 0
                        StrWk_InsideName = "Str_DAtamagaki_LinkNo"
                        .Str_Name = "伝票ID"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False          'PG制御項目
                        .Bln_InputPgVisible = False   '画面項目
                    Case 1
                        StrWk_InsideName = "Str_GyouNo"
                        .Str_Name = "行番号"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False          'PG制御項目
                        .Bln_InputPgVisible = False   '画面項目
                    Case 2
                        StrWk_InsideName = "Str_Goods_LinkNo"
                        .Str_Name = "商品№"
                        '1からGOが来た場合は、各グループごとにすべてのフィールドを移動する
                        .Int_GroupNo = 1
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                        .Str_LinkFieldNo = System.Convert.ToInt32(0)
                        .Int_Specially_InputStyle = Menu.NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                    Case 3
                        ' Index 3 is a DateNo field placed directly after the goods number. It
                        ' sets both move flags, unlike the other date field among the visible
                        ' columns, the best-before date at 14.
                        StrWk_InsideName = "Date_OrosiNewDay"
                        .Str_Name = "卸最新在庫日付"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 4
                        StrWk_InsideName = "Str_HinName"
                        .Str_Name = "品名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                    Case 5
                        ' The common code, like the two contents fields at 11 and 12, accepts any
                        ' characters but keeps the IME off, unlike the product name at 4, which
                        ' turns it on.
                        StrWk_InsideName = "Str_CommonCode"
                        .Str_Name = "共通コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                    Case 11
                        StrWk_InsideName = "Str_Contents1"
                        .Str_Name = "荷合入数内容"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                    Case 12
                        StrWk_InsideName = "Str_Contents2"
                        .Str_Name = "商品入数内容"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                    Case 6
                        ' The counts at 6 to 10 all use the Money input kind rather than Number or
                        ' Number2. Str_NiawaseCaseSuu at 6 and Str_NiawaseBallSuu at 8 leave both
                        ' move flags False, while Str_CaseSuu, Str_BallSuu and Str_BaraSuu at 7, 9
                        ' and 10 set both to True.
                        StrWk_InsideName = "Str_NiawaseCaseSuu"
                        .Str_Name = "荷合梱包"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 7
                        StrWk_InsideName = "Str_CaseSuu"
                        .Str_Name = "ケース数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 8
                        StrWk_InsideName = "Str_NiawaseBallSuu"
                        .Str_Name = "荷合端数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 9
                        StrWk_InsideName = "Str_BallSuu"
                        .Str_Name = "ボール数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 10
                        StrWk_InsideName = "Str_BaraSuu"
                        .Str_Name = "バラ総数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    Case 13
                        StrWk_InsideName = "Str_Hikiai"
                        .Str_Name = "引合"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                    Case 15
                        ' The unit prices at 15 and 17 move, while the amounts that follow them at
                        ' 16 and 18 do not. All four take Money input.
                        StrWk_InsideName = "Str_NoTaxTanka"
                        .Str_Name = "税別単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 16
                        StrWk_InsideName = "Str_NoTaxKin"
                        .Str_Name = "税別金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 17
                        StrWk_InsideName = "Str_BaikaTanka"
                        .Str_Name = "売価単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 18
                        StrWk_InsideName = "Str_BaikaKin"
                        .Str_Name = "正味金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 14
                        ' The best-before date takes DateNo input like index 3, but it does not
                        ' set Bln_NothingMove, so only Bln_Move is turned on for it.
                        StrWk_InsideName = "Date_SyoumiDay"
                        .Str_Name = "賞味期限"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 19
                        StrWk_InsideName = "Str_Bikou"
                        .Str_Name = "明細備考"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 20
                        ' The six tax amounts at 20 to 25 have the same settings as indexes 15 to
                        ' 20 of the Kagu table. They sit five places later because this table has
                        ' five more visible columns (2 to 19 here against 2 to 14 there).
                        StrWk_InsideName = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 21
                        StrWk_InsideName = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 22
                        StrWk_InsideName = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 23
                        StrWk_InsideName = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 24
                        StrWk_InsideName = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 25
                        StrWk_InsideName = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 26
                        ' The memo and update date repeat the settings of Kagu indexes 21 and 22,
                        ' again five places later, including the 2048-character limit and the
                        ' names taken from Mdl_Common.
                        StrWk_InsideName = Mdl_Common.StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = CYRIBEXSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                        .Bln_InputPgVisible = False   '画面項目
                    Case 27
                        StrWk_InsideName = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False   '画面項目
                    Case 28
                        ' Indexes 28 to 40 are hidden goods unit figures for cases, balls and
                        ' loose pieces: selling unit prices, pack counts, cost unit prices and
                        ' contents text. None of them sets a skip group or a move flag, so both
                        ' move flags stay False from the reset above.
                        StrWk_InsideName = "Str_Goods_Case_Tanka"
                        .Str_Name = "商品のケース単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Bln_InputPgVisible = False
                    Case 29
                        StrWk_InsideName = "Str_Goods_Case_Irisuu1"
                        .Str_Name = "商品のケース入数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number2
                        .Bln_InputPgVisible = False
                    Case 30
                        StrWk_InsideName = "Str_Goods_Case_Irisuu2"
                        .Str_Name = "商品の1ケースに対するボール入数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number2
                        .Bln_InputPgVisible = False
                    Case 31
                        StrWk_InsideName = "Str_Goods_Bool_Tanka"
                        .Str_Name = "商品のボール単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Bln_InputPgVisible = False
                    Case 32
                        StrWk_InsideName = "Str_Goods_Bool_Irisuu1"
                        .Str_Name = "商品のボール入数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number2
                        .Bln_InputPgVisible = False
                    Case 33
                        StrWk_InsideName = "Str_Goods_Bool_Irisuu2"
                        .Str_Name = "商品の1ボールに対するバラ入数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number2
                        .Bln_InputPgVisible = False
                    Case 34
                        StrWk_InsideName = "Str_Goods_Bara_Tanka"
                        .Str_Name = "商品のバラ単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Bln_InputPgVisible = False
                    Case 35
                        StrWk_InsideName = "Str_Goods_Bara_Irisuu"
                        .Str_Name = "商品のバラ入数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number2
                        .Bln_InputPgVisible = False
                    Case 36
                        StrWk_InsideName = "Str_Goods_Case_GenkaTanka"
                        .Str_Name = "商品のケース原単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Bln_InputPgVisible = False
                    Case 37
                        StrWk_InsideName = "Str_Goods_Bool_GenkaTanka"
                        .Str_Name = "商品のボール原単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Bln_InputPgVisible = False
                    Case 38
                        StrWk_InsideName = "Str_Goods_Bara_GenkaTanka"
                        .Str_Name = "商品のバラ原単価"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Bln_InputPgVisible = False
                    Case 39
                        StrWk_InsideName = "Str_Goods_BoolContents"
                        .Str_Name = "商品のボール内容"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False
                    Case 40
                        StrWk_InsideName = "Str_Goods_CaseContents"
                        .Str_Name = "商品のケース内容"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Bln_InputPgVisible = False
                End Select

                ' On normal completion the stored and returned names match, and SetExplanation
                ' receives the object only after the matching case has applied all of its
                ' settings.
                .Str_InsideName = StrWk_InsideName
                SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception

        End Try

        ' An exception anywhere in the Try block is swallowed by the empty Catch. The caller then
        ' gets the name assigned before the failure, or Nothing, which is the same result an
        ' unknown index gives.
        Return StrWk_InsideName
    End Function

#End Region

End Class
