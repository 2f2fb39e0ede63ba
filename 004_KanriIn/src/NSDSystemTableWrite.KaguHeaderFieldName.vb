' Builds the input-screen settings for one header or footer field of this table, chosen by field
' number 0 to 34, and returns that field's internal name. The caller passes an
' NSD_PG_TableFieldInfo by reference. A few properties are first reset to defaults, then the
' Select Case overrides them for the chosen field. The same string is then stored as
' Str_InsideName, and SetExplanation runs on the populated object. The returned name and the
' object describe the same field, so callers can use either to identify it.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Partial Public Class NSDSystemTableWrite
    Implements IDisposable

    ' *********************************************************************************
    '機能: フィールド名を取得
    '
    '引数: IntVal_FieldNo -> フィールド番号
    ' *********************************************************************************
    Private Function GetFieldName_Uriage_Header_Kagu_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' RtnStr starts as Nothing, so a number with no matching Case, such as -1 or 35, returns
        ' Nothing. Str_InsideName is then also set to Nothing, while the reset defaults still
        ' apply.
        Dim RtnStr As String = Nothing

        ' Any exception from a property setter or from SetExplanation is caught and discarded. The
        ' caller still gets whatever RtnStr held at that point. For example, if SetExplanation
        ' throws for field 0, "Str_JisyaDenpyouNo" is still returned, but the object may be only
        ' partly set.
        Try
            ' ClsRef_Info is never reassigned, only its properties are written. The caller's
            ' object therefore carries every setting made here, including the defaults below.
            With ClsRef_Info

                'フィールド初期設定
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                ' Only control kind, header style, Bln_Move and Bln_NothingMove are reset before
                ' the Select. Properties such as Int_GroupNo, Int_SkipGroupNo, Txt_ReadOnly,
                ' Bln_InputPgVisible and Int_NecessaryInput are set only by some cases. For other
                ' fields they keep whatever value the passed object already had. Reusing one
                ' object across field numbers can therefore carry those values over.
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                .Bln_Move = False
                .Bln_NothingMove = False

                ' The cases are not in numeric order: 24 follows 5, and 8 to 11 come before 6 and
                ' 7. Matching is by value, so the order has no effect. Each number from 0 to 34
                ' has exactly one Case.
                Select Case IntVal_FieldNo
                    Case 0
                        RtnStr = "Str_JisyaDenpyouNo"

                        .Str_Name = "自社伝票№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                        ' Bln_Move is set True only in cases 0, 1, 4, 5, 15, 16, 23 and 24. Every
                        ' other field keeps the False default from above the Select.
                        .Bln_Move = True
                    Case 1
                        RtnStr = "Str_CustomerLinkNo"

                        .Str_Name = "得意先№"
                        ' Fields 1 and 2 both get Int_GroupNo 1, and no other case sets a group
                        ' number. This pairs the number field with the name field that is filled
                        ' from the same link.
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number


                        ' Fields 1 and 2 both refer to link table 3 with Style_SetIDValue. Field 1
                        ' uses link field "0" and stays editable. Field 2 uses link field "1" and
                        ' is read-only.
                        .Int_LinkTableNo = 3

                        ' Str_LinkFieldNo holds text, so the integer is turned into a string. Here
                        ' that gives "0", and in case 2 it gives "1".
                        .Str_LinkFieldNo = CStr(Convert.ToInt32(0))
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue

                        .Bln_Move = True

                    Case 2
                        RtnStr = "Str_CustomerName"

                        .Str_Name = "得意先名"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL


                        .Int_LinkTableNo = 3

                        .Str_LinkFieldNo = CStr(Convert.ToInt32(1))
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue

                        ' Field 2 is read-only, so its value can only come through the link. Field
                        ' 1 is the only editable entry point for this pair.
                        .Txt_ReadOnly = True

                    Case 3
                        RtnStr = "Str_DenpyouSubKind"

                        .Str_Name = "伝票種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                        ' Field 3 has both control data input and visibility in the input program
                        ' turned off. It keeps its name and input settings only as metadata.
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    Case 4
                        RtnStr = "Str_AitesakiDenpyouNo"

                        .Str_Name = "伝票番号"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                        ' The skip groups follow the header and footer split. Fields 4 to 14 use
                        ' skip group 1, and the footer fields 15 to 24 use skip group 3. Fields 0
                        ' to 3 and 25 to 34 set no skip group here.
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True

                    Case 5
                        RtnStr = "Date_Day01"

                        .Str_Name = "発行年月日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                        .Int_SkipGroupNo = 1
                        .Bln_Move = True

                    Case 24
                        RtnStr = "Date_SeikyuDay"

                        .Str_Name = "請求日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                        ' Field 24 moves the field to the footer even though it sits among the
                        ' header cases. It uses footer skip group 3 and stops the cursor like
                        ' fields 15, 16 and 23.
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True

                    Case 8
                        RtnStr = "Str_CustomerName1"

                        .Str_Name = "得意先名1"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Fields 6 to 14 are header fields with skip group 1 but no Bln_Move. They
                        ' keep the False default unlike fields 0, 1, 4 and 5. Their IME mode is On
                        ' for name or text fields and Off for code or number fields.
                        .Int_SkipGroupNo = 1

                    Case 9
                        RtnStr = "Str_EigyousyoCode"

                        .Str_Name = "営業所コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 10
                        RtnStr = "Str_EigyousyoName"

                        .Str_Name = "営業所名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 11
                        RtnStr = "Str_TorihikiKbun"

                        .Str_Name = "取引区分"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 6
                        RtnStr = "Str_OderNo"

                        .Str_Name = "注文番号"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1

                    Case 7
                        RtnStr = "Str_OderName"

                        .Str_Name = "ご注文者"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1


                    Case 12
                        RtnStr = "Str_TorihikisakiCode"

                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 13
                        RtnStr = "Str_TorihikisakiName"

                        .Str_Name = "取引先名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 14
                        RtnStr = "Str_MeisaiBikou"

                        .Str_Name = "明細備考名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    Case 15
                        RtnStr = "Str_Tekiyo1"

                        .Str_Name = "摘要1"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        ' Bln_NothingMove is set True only for fields 15 and 16. All others keep
                        ' the False default from the reset.
                        .Bln_NothingMove = True 'その行の項目が無ければカーソル移動しない'

                    Case 16
                        RtnStr = "Str_Tekiyo2"

                        .Str_Name = "摘要2"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True 'その行の項目が無ければカーソル移動しない'
                    Case 17
                        RtnStr = "Str_TotalSuu"

                        .Str_Name = "数量合計"
                        .Txt_IMEMode = ImeMode.Off
                        ' The two quantity totals, fields 17 and 18, use Number2 input. The amount
                        ' totals, fields 19 to 22, and the tax amounts, fields 25 to 30, use
                        ' Money. None of fields 17 to 22 sets Bln_Move.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number2

                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 18
                        RtnStr = "Str_TotalTeiseiSuu"

                        .Str_Name = "訂正数量合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number2

                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 19
                        RtnStr = "Str_TotalGenka"

                        .Str_Name = "金額合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money

                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 20
                        RtnStr = "Str_TotalTeiseiGenka"

                        .Str_Name = "訂正金額合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money

                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 21
                        RtnStr = "Str_TotalBaika"

                        .Str_Name = "売価金額合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money

                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 22
                        RtnStr = "Str_TotalTeiseiBaika"

                        .Str_Name = "訂正売価金額合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money

                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 23
                        RtnStr = "Date_JyuryouDay"

                        .Str_Name = "受領年月日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True

                    Case 25
                        RtnStr = "Str_TaxGenkaKin1"

                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money

                        ' Fields 25 to 30 share one pattern: read-only, Style_FixOFF for required
                        ' input, hidden from the input program, and footer style. They differ only
                        ' in name and internal field.
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 26
                        RtnStr = "Str_TaxGenkaKin2"

                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money

                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 27
                        RtnStr = "Str_TaxGenkaKin3"

                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money

                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 28
                        RtnStr = "Str_TaxBaikaKin1"

                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money

                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 29
                        RtnStr = "Str_TaxBaikaKin2"

                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money

                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 30
                        RtnStr = "Str_TaxBaikaKin3"

                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money

                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 31
                        RtnStr = "Str_DenpyouPrint"

                        .Str_Name = "発行フラグ"
                        ' This assigns the same TextBox kind already set by the reset. Field 31
                        ' sets no IME mode, input string or skip group, so those come from the
                        ' object's prior state.
                        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        .Bln_InputPgVisible = False

                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 32
                        RtnStr = "Int_DenpyouWriteStyle"

                        .Str_Name = "伝票の書き込みスタイル"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Fields 31 to 34 are all hidden from the input program and styled as
                        ' footer. Field 33 also turns off control data input.
                        .Bln_InputPgVisible = False

                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 33
                        RtnStr = "Int64_MeisaiID"

                        .Str_Name = "明細ID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                        .Bln_CtrlDataInput = False

                        .Bln_InputPgVisible = False
                        .Bln_InputPgVisible = False

                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    Case 34
                        ' Field 34's internal name comes from the shared member
                        ' StrPub_Field_Name_DataInputLastDay rather than a literal. Both the
                        ' return value and Str_InsideName follow whatever that member holds when
                        ' this runs.
                        RtnStr = StrPub_Field_Name_DataInputLastDay

                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                        .Bln_InputPgVisible = False

                        ' DateNo input is used here and for fields 5, 23 and 24. Only field 34
                        ' among them is hidden and has no Bln_Move.
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                End Select

                '内部名
                .Str_InsideName = RtnStr

                '説明
                Call SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception

        End Try

        ' Before this point, Str_InsideName receives the same string being returned.
        ' SetExplanation is called only after every case-specific property is set, so it sees the
        ' final state. If either step throws, the catch still lets execution reach this Return
        ' with the name chosen by the Select.
        Return RtnStr

    End Function

End Class
