' Maps a header field number of the sports sales slip to its internal field name, and fills a
' field-info record that describes how that field's input control behaves. The function first
' writes a few defaults into the record. A Select Case on the field number then overrides the
' label, IME mode, allowed input type, grouping, header or footer placement and movement flags for
' the matching field. After the select, the chosen name is copied back into the record and the
' record is handed to SetExplanation. The caller gets the name as the return value and the
' settings through the ByRef record.
Option Explicit On
Option Strict Off

Imports System

Imports System.Math

Partial Public Class NSDSystemTableWrite
    Implements IDisposable

    '****************************************************************
    'Function(Sub Name ):売上伝票ヘッダ（スポーツ）の入力項目情報取得
    'Create Date        :09/11/05
    'Vasion             :0.00
    'Arguments          :IntVal_FieldNo        :Field 番号
    '                    ClsRef_Info           :GetInfo
    'Return Cord        :文字列情報
    '****************************************************************
    Private Function GetFieldName_Uriage_Header_Sports_Info( _
                                                  ByVal IntVal_FieldNo As Integer, _
                                                  ByRef ClsRef_Info As NSD_PG_TableFieldInfo _
                                                  ) _
                                                            As String
        ' Stays Nothing when the field number matches no Case, so an unknown number returns
        ' Nothing and stores Nothing as the record's inside name.
        Dim Str_RetVal As String = Nothing

        ' If any step throws, the Catch below swallows it and the function still returns whatever
        ' Str_RetVal held at that point, which may be Nothing.
        Try
            ' Only these four properties are reset here; any other property the Case does not
            ' assign (group numbers, read-only, init value and so on) keeps whatever the passed
            ' record already held.
            With ClsRef_Info
                ' Default control kind is a text box for every field, and no Case below picks a
                ' different kind.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                ' Fields start in the header area; the later slip fields (from Date_SeikyuDay
                ' onward, and all totals and tax fields) switch this to Style_Footer in their
                ' Case.
                .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header

                ' Both movement flags start False so that only the Cases that set them explicitly
                ' take part in moving; e.g. Str_TokuisakiName sets neither and stays False/False.
                .Bln_Move = False
                .Bln_NothingMove = False
            End With

            ' Each Case sets the internal name returned to the caller plus that field's display
            ' label in Str_Name and its input settings; the Case order only follows the slip
            ' layout and has no effect on the result.
            Select Case IntVal_FieldNo
                ' Own slip number: digits only with IME off, in the header, and marked to move.
                Case Field_Kind.Str_JisyaDenpyouNo
                    Str_RetVal = "Str_JisyaDenpyouNo"
                    With ClsRef_Info
                        .Str_Name = "自社伝票№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_Move = True
                    End With
                ' Customer number links into the customer common-info table. Its link field is the
                ' integer value of Str_JisyaDenpyouNo, and it uses the Style_SetIDValue special
                ' input style; it is in group 1 with the customer name.
                Case Field_Kind.Str_CustomerLinkNo
                    Str_RetVal = "Str_CustomerLinkNo"
                    With ClsRef_Info
                        .Str_Name = "得意先№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        ' Convert.ToInt32 turns the Field_Kind member into its numeric value, so
                        ' the link is stored as a field number rather than as the member's name
                        ' text.
                        .Str_LinkFieldNo = Convert.ToInt32(Field_Kind.Str_JisyaDenpyouNo)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Bln_Move = True
                    End With
                ' Customer name is read-only and shares group 1 and the same customer table. It
                ' links to Str_CustomerLinkNo, so the chain runs name -> customer number -> own
                ' slip number.
                Case Field_Kind.Str_CustomerName
                    Str_RetVal = "Str_CustomerName"
                    With ClsRef_Info
                        .Str_Name = "得意先名"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        .Str_LinkFieldNo = Convert.ToInt32(Field_Kind.Str_CustomerLinkNo)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        ' Read-only with IME on and any characters allowed, so it is shown rather
                        ' than typed.
                        .Txt_ReadOnly = True
                    End With
                ' Slip kind starts with the text "0" as its initial value and belongs to skip
                ' group 1. Its input type is ALL even though IME is off.
                Case Field_Kind.Str_DenpyouSubKind
                    Str_RetVal = "Str_DenpyouSubKind"
                    With ClsRef_Info
                        .Str_Name = "伝票種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                        .Str_InitValue = "0"
                    End With
                ' The other party's slip number is numeric, in skip group 1, and movable; unlike
                ' the own slip number it carries a skip group.
                Case Field_Kind.Str_AitesakiDenpyouNo
                    Str_RetVal = "Str_AitesakiDenpyouNo"
                    With ClsRef_Info
                        .Str_Name = "伝票番号"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                    End With
                ' The slip date uses the DateNo input type, is in skip group 1 and stays in the
                ' header.
                Case Field_Kind.Date_Day01
                    Str_RetVal = "Date_Day01"
                    With ClsRef_Info
                        .Str_Name = "年月日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                    End With
                ' Billing date is the first field moved to the footer and uses skip group 3 rather
                ' than 1, while still being movable like the header date.
                Case Field_Kind.Date_SeikyuDay
                    Str_RetVal = "Date_SeikyuDay"
                    With ClsRef_Info
                        .Str_Name = "請求日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                    End With
                ' Customer name for the slip text: free text with IME on, skip group 1. It sets no
                ' movement flags, so it keeps the False defaults.
                Case Field_Kind.Str_TokuisakiName
                    Str_RetVal = "Str_TokuisakiName"
                    With ClsRef_Info
                        .Str_Name = "お得意先"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    End With
                ' The a-column title and contents are paired free-text fields with identical
                ' settings apart from name and label: IME on, input ALL, skip group 1, header, not
                ' movable.
                Case Field_Kind.Str_Title_Field_A
                    Str_RetVal = "Str_Title_Field_A"
                    With ClsRef_Info
                        .Str_Name = "a欄のタイトル"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    End With
                Case Field_Kind.Str_Contens_Field_A
                    Str_RetVal = "Str_Contens_Field_A"
                    With ClsRef_Info
                        .Str_Name = "a欄の内容"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    End With
                ' The trading-partner code takes digits only with IME off, while the partner name
                ' on the next Case takes free text with IME on; both are in skip group 1.
                Case Field_Kind.Str_TorihikisakiCode
                    Str_RetVal = "Str_TorihikisakiCode"
                    With ClsRef_Info
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1
                    End With
                Case Field_Kind.Str_TorihikisakiName
                    Str_RetVal = "Str_TorihikisakiName"
                    With ClsRef_Info
                        .Str_Name = "取引先"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                    End With
                ' Shipping destination/remarks begins a run of seven footer fields (through
                ' Str_UntinKbn) that all set skip group 3 and both Bln_Move and Bln_NothingMove to
                ' True.
                Case Field_Kind.Str_OkuriBikou
                    Str_RetVal = "Str_OkuriBikou"
                    With ClsRef_Info
                        .Str_Name = "送り先・備考"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        ' Bln_NothingMove is True only in this run of seven Cases; every other
                        ' field keeps the False default.
                        .Bln_NothingMove = True
                    End With
                Case Field_Kind.Str_UnsouHouhou
                    Str_RetVal = "Str_UnsouHouhou"
                    With ClsRef_Info
                        .Str_Name = "運送方法"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    End With
                ' The d-column field has the same settings as the other free-text footer fields in
                ' this run.
                Case Field_Kind.Str_Field_d
                    Str_RetVal = "Str_Field_d"
                    With ClsRef_Info
                        .Str_Name = "d欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    End With
                Case Field_Kind.Str_Syogakari
                    Str_RetVal = "Str_Syogakari"
                    With ClsRef_Info
                        .Str_Name = "諸掛"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    End With
                ' Item count is the only numeric-only field in the movable footer run; the others
                ' accept any characters.
                Case Field_Kind.Str_TotalSuu
                    Str_RetVal = "Str_TotalSuu"
                    With ClsRef_Info
                        .Str_Name = "個数"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    End With
                ' Freight has IME off but input type ALL, unlike the numeric count above, so typed
                ' characters are not limited to digits.
                Case Field_Kind.Str_Untin
                    Str_RetVal = "Str_Untin"
                    With ClsRef_Info
                        .Str_Name = "運賃"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    End With
                Case Field_Kind.Str_UntinKbn
                    Str_RetVal = "Str_UntinKbn"
                    With ClsRef_Info
                        .Str_Name = "運賃区分"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True
                    End With
                ' Goods total, tax and grand total use the Money input type, sit in the footer
                ' with skip group 3, and leave both movement flags at False.
                Case Field_Kind.Str_TotalKin
                    Str_RetVal = "Str_TotalKin"
                    With ClsRef_Info
                        .Str_Name = "品代合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    End With
                Case Field_Kind.Str_TotalTax
                    Str_RetVal = "Str_TotalTax"
                    With ClsRef_Info
                        .Str_Name = "消費税等"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    End With
                Case Field_Kind.Str_Total
                    Str_RetVal = "Str_Total"
                    With ClsRef_Info
                        .Str_Name = "総合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                    End With
                ' The six tax-amount fields (cost 1 to 3, selling price 1 to 3) share the same
                ' settings: money input, read-only, Style_FixOFF for necessary input, hidden from
                ' the input screen, placed in the footer. They set no skip group.
                Case Field_Kind.Str_TaxGenkaKin1
                    Str_RetVal = "Str_TaxGenkaKin1"
                    With ClsRef_Info
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        ' Bln_InputPgVisible False hides the field on the input screen, while the
                        ' name and settings are still returned like those of the visible fields.
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    End With
                Case Field_Kind.Str_TaxGenkaKin2
                    Str_RetVal = "Str_TaxGenkaKin2"
                    With ClsRef_Info
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    End With
                Case Field_Kind.Str_TaxGenkaKin3
                    Str_RetVal = "Str_TaxGenkaKin3"
                    With ClsRef_Info
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    End With
                ' Same settings as the three cost tax fields above, for the selling-price tax
                ' amounts.
                Case Field_Kind.Str_TaxBaikaKin1
                    Str_RetVal = "Str_TaxBaikaKin1"
                    With ClsRef_Info
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    End With
                Case Field_Kind.Str_TaxBaikaKin2
                    Str_RetVal = "Str_TaxBaikaKin2"
                    With ClsRef_Info
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    End With
                Case Field_Kind.Str_TaxBaikaKin3
                    Str_RetVal = "Str_TaxBaikaKin3"
                    With ClsRef_Info
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    End With
                ' The issue flag sets only the label, control kind, visibility and footer
                ' placement. IME mode and input type are not assigned, so they keep what the
                ' record already held.
                Case Field_Kind.Str_DenpyouPrint
                    Str_RetVal = "Str_DenpyouPrint"
                    With ClsRef_Info
                        .Str_Name = "発行フラグ"
                        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    End With
                ' Slip write style is numeric and hidden from the input screen.
                Case Field_Kind.Int_DenpyouWriteStyle
                    Str_RetVal = "Int_DenpyouWriteStyle"
                    With ClsRef_Info
                        .Str_Name = "伝票の書き込みスタイル"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    End With
                ' The detail ID is the only field that sets Bln_CtrlDataInput to False; it is also
                ' hidden and numeric.
                Case Field_Kind.Int64_MeisaiID
                    Str_RetVal = "Int64_MeisaiID"
                    With ClsRef_Info
                        .Str_Name = "明細ID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    End With
                ' Update date is hidden and uses the date input type.
                Case Field_Kind.Date_DataInputLastDay
                    ' Unlike the other Cases, the inside name comes from the class-level
                    ' StrPub_Field_Name_DataInputLastDay instead of a literal string.
                    Str_RetVal = StrPub_Field_Name_DataInputLastDay
                    With ClsRef_Info
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                    End With
            End Select


            ' Runs after the Select so every path stores the same name it returns, including
            ' Nothing for an unmatched field number.
            ClsRef_Info.Str_InsideName = Str_RetVal
            ' Called last so that it receives the record with the defaults, the Case settings and
            ' the inside name already in place.
            SetExplanation(ClsRef_Info)

        Catch ex As Exception
            '失敗
        End Try

        ' The return value and the record's Str_InsideName match unless an exception was raised
        ' between setting Str_RetVal and assigning it on the record.
        Return Str_RetVal
    End Function

End Class
