' Describes each column of two sales detail slip layouts for the entry screens. Each function
' takes a zero-based field number and fills the caller's NSD_PG_TableFieldInfo with the column's
' display name, IME mode, allowed characters, grouping and move flags. It then stores the internal
' column name in Str_InsideName, passes the finished descriptor to SetExplanation, and returns
' that same name. The two layouts share the key, product, price, tax, memo and update-date columns
' and differ in their middle columns. Option Strict Off lets assignments such as
' Convert.ToInt32(0) into Str_LinkFieldNo compile without an explicit cast.
Option Strict Off
Option Explicit On

Partial Public Class NSDSystemTableWrite
    Implements IDisposable

#Region "項目 名の取得  売上明細伝票 100貨店の明細伝票"


    ''' <summary>
    ''' Maps field numbers 0 to 24 of the first detail layout to their internal column names and
    ''' sets up ClsRef_Info in place through ByRef. The top of the method resets only the control
    ''' kind, the header/detail style and the two move flags. Every other member, such as
    ''' Int_GroupNo, Txt_ReadOnly or Bln_InputPgVisible, keeps whatever value the caller's object
    ''' already held unless the matching case sets it.
    ''' </summary>
    Private Function GetFieldName_Uriage_Meisai_Hyakaten01_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Starts as Nothing and stays Nothing for any field number outside 0 to 24. That Nothing
        ' is what gets written to Str_InsideName and returned.
        Dim ReSult As String = Nothing

        Try
            With ClsRef_Info

                ' Every column in this layout is a text box in the detail area. The move flags are
                ' cleared on each call so a True from an earlier field cannot carry over into a
                ' field that does not set them.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai

                .Bln_Move = False
                .Bln_NothingMove = False

                Select Case IntVal_FieldNo

                    ' Columns 0 and 1 are row keys. Setting Bln_CtrlDataInput and
                    ' Bln_InputPgVisible to False keeps them off the input screen and out of the
                    ' user's editing.
                    Case 0
                        ReSult = "Str_DAtamagaki_LinkNo"

                        .Str_Name = "伝票ID"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    Case 1
                        ReSult = "Str_GyouNo"

                        .Str_Name = "行番号"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    ' The product number column is tied to column 0 of the goods common info table
                    ' and uses the SetIDValue special input style. It is the only column here with
                    ' skip group 1, while the editable columns after it use skip group 2.
                    Case 2
                        ReSult = "Str_Goods_LinkNo"

                        .Str_Name = "商品№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                        .Str_LinkFieldNo = Convert.ToInt32(0)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue

                        .Int_SkipGroupNo = 1

                        .Bln_Move = True

                    ' In this layout column 3 is free text with the IME on. The second layout puts
                    ' the product code at the same position instead.
                    Case 3
                        ReSult = "Str_Field_A"

                        .Str_Name = "A欄の内容"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2


                    Case 4
                        ReSult = "Str_HinName"

                        .Str_Name = "品名"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                    ' Worked example: field number 5 returns "Str_OderSuu" with Money input, skip
                    ' group 2, and both Bln_Move and Bln_NothingMove set to True. No other column
                    ' in either layout sets Bln_NothingMove.
                    Case 5
                        ReSult = "Str_OderSuu"

                        .Str_Name = "発注数量"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 6
                        ' This layout keeps the corrected delivery quantity and the delivery
                        ' quantity as two separate columns, 6 and 7. The second layout has a
                        ' single corrected quantity instead.
                        ReSult = "Str_TeiseiNouhinSuu"

                        .Str_Name = "訂正納品数量"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    Case 7
                        ReSult = "Str_NouhinSuu"

                        .Str_Name = "納品数量"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 8
                        ReSult = "Str_Unit"

                        .Str_Name = "単位"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                    Case 9
                        ' The price columns come in threes: unit price, corrected amount, then
                        ' amount. Only the unit price column sets Bln_Move, so the move flag marks
                        ' the first column of each group.
                        ReSult = "Str_GenkaTanka"

                        .Str_Name = "原価単価"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 10
                        ReSult = "Str_TeiseiGenkaKin"

                        .Str_Name = "訂正原価金額"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    Case 11
                        ReSult = "Str_GenkaKin"

                        .Str_Name = "原価金額"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    Case 12
                        ' Columns 3, 4 and 12 join group 1 alongside the product number. The
                        ' quantity and price columns in this layout are left with whatever group
                        ' number the caller supplied.
                        ReSult = "Str_Hikiai"

                        .Str_Name = "引合"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                    Case 13
                        ReSult = "Str_BaikaTanka"

                        .Str_Name = "売価単価"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 14
                        ReSult = "Str_TeiseiBaikaKin"

                        .Str_Name = "訂正売価金額"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    Case 15
                        ReSult = "Str_BaikaKin"

                        .Str_Name = "売価金額"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    Case 16
                        ' Field D is the last editable column in this layout. It sets Bln_Move
                        ' like the other columns that start a group.
                        ReSult = "Str_Field_D"

                        .Str_Name = "D欄"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 17
                        ' Columns 17 to 22 hold the external tax amounts for cost and selling
                        ' price. They are read-only, set NecessaryInput to Style_FixOFF and are
                        ' hidden from the input screen, so they are shown for display only.
                        ReSult = "Str_TaxGenkaKin1"


                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 18
                        ReSult = "Str_TaxGenkaKin2"


                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False


                    Case 19
                        ReSult = "Str_TaxGenkaKin3"


                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 20
                        ReSult = "Str_TaxBaikaKin1"


                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 21
                        ReSult = "Str_TaxBaikaKin2"


                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 22
                        ReSult = "Str_TaxBaikaKin3"


                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 23
                        ' The memo column takes its internal name from the shared
                        ' StrPub_Field_Name_Memo rather than a literal. It is limited to 2048
                        ' characters and uses the Memo special input style.
                        ReSult = StrPub_Field_Name_Memo

                        .Str_Name = "メモ"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048

                        .Bln_InputPgVisible = False

                    Case 24
                        ' The update-date column also uses a shared name,
                        ' StrPub_Field_Name_DataInputLastDay, and accepts date-number input only.
                        ReSult = StrPub_Field_Name_DataInputLastDay

                        .Str_Name = "更新日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False

                End Select

                ' This assignment sits after the Select, so it runs for every field number. An
                ' unmatched number therefore writes Nothing into Str_InsideName.
                .Str_InsideName = ReSult

                ' SetExplanation is called only after every member, including the internal name,
                ' has been assigned, so it receives the finished descriptor.
                Me.SetExplanation(ClsRef_Info)

            End With
        Catch ex As Exception

        End Try

        ' The result is assigned outside the Try, and the empty Catch discards any exception. If
        ' SetExplanation throws, the caller still gets the name chosen by the Select, and nothing
        ' signals that the failure happened.
        GetFieldName_Uriage_Meisai_Hyakaten01_Info = ReSult

        Exit Function

    End Function

#End Region

#Region "項目 名の取得  売上明細伝票 100貨店の明細伝票"


    ''' <summary>
    ''' Maps field numbers 0 to 23 of the second detail layout to their names, following the same
    ''' pattern as the first layout. Columns 0 to 2, the price triplets, the six tax columns, the
    ''' memo and the update date match the first layout. The middle columns differ, and the total is
    ''' one column fewer, so the tax columns start at 16 instead of 17.
    ''' </summary>
    Private Function GetFieldName_Uriage_Meisai_Hyakaten02_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Stays Nothing for any field number outside 0 to 23, including 24, which is valid in the
        ' first layout.
        Dim ReSult As String = Nothing

        Try
            With ClsRef_Info

                ' Applies the same per-call reset as the first layout, so the move flags from a
                ' previous field cannot leak into this one.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai

                .Bln_Move = False
                .Bln_NothingMove = False


                Select Case IntVal_FieldNo

                    ' The key columns here match the first layout: they are hidden and not
                    ' editable.
                    Case 0
                        ReSult = "Str_DAtamagaki_LinkNo"

                        .Str_Name = "伝票ID"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    Case 1
                        ReSult = "Str_GyouNo"

                        .Str_Name = "行番号"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    ' The product number column has the same link to column 0 of the goods common
                    ' info table and the same SetIDValue style as in the first layout.
                    Case 2
                        ReSult = "Str_Goods_LinkNo"

                        .Str_Name = "商品№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                        .Str_LinkFieldNo = Convert.ToInt32(0)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue

                        .Int_SkipGroupNo = 1

                        .Bln_Move = True

                    Case 3
                        ' The product code column keeps the IME off but allows all characters.
                        ' Unlike column 3 of the first layout, it does not join group 1.
                        ReSult = "Str_GoodsCode"

                        .Str_Name = "商品コード"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                    Case 4
                        ReSult = "Str_HinName"

                        .Str_Name = "品名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                    Case 5
                        ' Here the order quantity sets Bln_Move only. Bln_NothingMove stays False,
                        ' as reset at the top of the method.
                        ReSult = "Str_OderSuu"

                        .Str_Name = "発注数量"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 6
                        ReSult = "Str_Unit"

                        .Str_Name = "単位"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                    Case 7
                        ' A single corrected quantity column replaces the two delivery quantity
                        ' columns of the first layout.
                        ReSult = "Str_TeiseiSuu"

                        .Str_Name = "訂正数量"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    Case 8
                        ReSult = "Str_Syougou"

                        .Str_Name = "照合"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2


                    Case 9
                        ' In this layout the cost unit price and the selling unit price, column
                        ' 12, both join group 1. The first layout does not set a group for these
                        ' columns.
                        ReSult = "Str_GenkaTanka"

                        .Str_Name = "原単価"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 10
                        ReSult = "Str_TeiseiGenkaKin"

                        .Str_Name = "訂正原価金額"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    Case 11
                        ReSult = "Str_GenkaKin"

                        .Str_Name = "原価金額"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    Case 12
                        ReSult = "Str_BaikaTanka"

                        .Str_Name = "売単価"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 13
                        ReSult = "Str_TeiseiBaikaKin"

                        .Str_Name = "訂正売価金額"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    Case 14
                        ReSult = "Str_BaikaKin"

                        .Str_Name = "売価金額"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    Case 15
                        ' The detail remark column is the last editable column here and sets
                        ' Bln_Move, like field D in the first layout.
                        ReSult = "Str_Bikou"

                        .Str_Name = "明細備考"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 16
                        ' Columns 16 to 21 carry the same read-only, hidden tax settings as
                        ' columns 17 to 22 in the first layout.
                        ReSult = "Str_TaxGenkaKin1"


                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False


                    Case 17
                        ReSult = "Str_TaxGenkaKin2"


                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 18
                        ReSult = "Str_TaxGenkaKin3"


                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False


                    Case 19
                        ReSult = "Str_TaxBaikaKin1"


                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 20
                        ReSult = "Str_TaxBaikaKin2"


                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 21
                        ReSult = "Str_TaxBaikaKin3"


                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False


                    Case 22
                        ' The memo column has the same shared name, 2048-character limit and Memo
                        ' input style as in the first layout.
                        ReSult = StrPub_Field_Name_Memo

                        .Str_Name = "メモ"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048

                        .Bln_InputPgVisible = False

                    Case 23
                        ' The update date is the last column in this layout, number 23. In the
                        ' first layout it is number 24.
                        ReSult = StrPub_Field_Name_DataInputLastDay

                        .Str_Name = "更新日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False

                End Select

                ' This runs for every field number, so an unmatched number leaves Str_InsideName
                ' as Nothing.
                .Str_InsideName = ReSult

                ' SetExplanation is again called last, once the descriptor is fully filled in.
                Me.SetExplanation(ClsRef_Info)

            End With
        Catch ex As Exception

        End Try

        ' The result is returned outside the Try, so a swallowed exception still returns the name
        ' chosen by the Select.
        GetFieldName_Uriage_Meisai_Hyakaten02_Info = ReSult

        Exit Function

    End Function


#End Region


End Class
