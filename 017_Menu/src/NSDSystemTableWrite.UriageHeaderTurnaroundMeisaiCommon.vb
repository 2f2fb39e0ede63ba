' Two private functions turn a numeric field index into the internal column name of a sales slip
' header (turnaround) table or of a common detail table, and fill the passed NSD_PG_TableFieldInfo
' with how that field's input control should behave. Each function first writes defaults onto the
' info object, then a Select Case on the index overrides display name, IME mode, allowed input
' characters, grouping, header or footer placement, read-only state and visibility. After the
' Select, the chosen name is stored in Str_InsideName and SetExplanation is called on the same
' object, so it sees the finished settings. An index with no matching case yields Nothing, and any
' exception is swallowed, so the caller gets whatever name had been assigned before the failure.
Option Strict Off
Option Explicit On

Imports SyneLin.NSDTextBox.BaseLibrary

Partial Public Class NSDSystemTableWrite
    Implements IDisposable

    '**********************************************************
    ' 機能      : 売上伝票テーブルのフィールドパラメータを取得する
    '
    ' 返り値    : フィールド内部名
    '
    ' 機能説明  : 売上伝票テーブルのフィールドパラメータを取得する
    '
    ' 引数      :
    '   IntVal_FieldNo  - 取得したいフィールドの№
    '   ClsRef_Info     - 伝票情報へのアドレス
    '
    ' 備考      :
    '**********************************************************
    Private Function GetFieldName_Uriage_Header_Turnaround_Info(ByVal IntVal_FieldNo As Integer _
                                                                , ByRef ClsRef_Info As NSD_PG_TableFieldInfo _
                                                                ) As String
        ' Starts as Nothing so that an index without a Case, for example 48 or -1, is returned as
        ' Nothing and also written to Str_InsideName. A Nothing result is therefore the only sign
        ' that the index names no field.
        Dim StrFieldName As String = Nothing

        ' The empty Catch hides every failure, including a Nothing ClsRef_Info or an error inside
        ' SetExplanation. In those cases Str_InsideName may be left unset while the function still
        ' returns normally.
        Try

            ' ClsRef_Info is modified in place through With. The caller's own object carries every
            ' setting made here, and nothing is copied back.
            With ClsRef_Info
                ' These four properties are reset on every call, so each header field starts as a
                ' header-area textbox with both move flags off. No other property is reset here.
                ' Int_SkipGroupNo, Int_GroupNo, Txt_ReadOnly, Str_InitValue and the rest keep
                ' whatever the object already held unless the matching case assigns them.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                .Bln_Move = False                                  '移動ラインにのさない
                ' Only cases 6, 7, 8, 20 and 23 through 29 turn this flag on, and each of them
                ' also sets Bln_Move to True.
                .Bln_NothingMove = False                                  '移動ラインにのさない
                ' The cases appear out of numeric order, but Select Case matches by value, so the
                ' order has no effect. Every index from 0 to 47 has exactly one case here.
                Select Case IntVal_FieldNo
                    ' Field 0 takes digits only with the IME off and is on the move line.
                    Case 0
                        StrFieldName = "Str_JisyaDenpyouNo"
                        .Str_Name = "自社伝票№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_Move = True

                    ' Fields 1 and 2 both carry Int_GroupNo 1 and link to the customer common
                    ' table with Style_SetIDValue. They differ in which linked field they read
                    ' (StrNo.CustorName here, StrNo.CustorRyakuName in case 2), and only field 1
                    ' is editable and on the move line. Convert.ToInt32 turns the StrNo member
                    ' into an Int32 before it is assigned.
                    Case 1
                        StrFieldName = "Str_CustomerLinkNo"
                        .Str_Name = "得意先№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        .Str_LinkFieldNo = Convert.ToInt32(StrNo.CustorName)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Bln_Move = True

                    ' Field 2 is read-only with the IME on, so it is shown but not typed into.
                    Case 2
                        StrFieldName = "Str_CustomerName"
                        .Str_Name = "得意先名"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        .Str_LinkFieldNo = Convert.ToInt32(StrNo.CustorRyakuName)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Txt_ReadOnly = True

                    ' Field 3 is given an initial value of "0" through Str_InitValue. Like most
                    ' header fields from 3 to 21 it belongs to skip group 1, while the footer
                    ' fields use skip group 3.
                    Case 3
                        StrFieldName = "Str_DenpyouSubKind"
                        .Str_Name = "伝票種類"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '入力出来るように
                        .Int_SkipGroupNo = 1
                        .Str_InitValue = "0"

                    ' Field 4 accepts digits only and is on the move line, but unlike the date
                    ' fields it does not set Bln_NothingMove.
                    Case 4
                        StrFieldName = "Str_AitesakiDenpyouNo"
                        .Str_Name = "伝票番号"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True

                    ' Date fields 6, 7 and 20 all use DateNo input in skip group 1 and set both
                    ' move flags.
                    Case 6
                        StrFieldName = "Date_Day01"
                        .Str_Name = "発注日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 7
                        StrFieldName = "Date_Day02"
                        .Str_Name = "納品日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    ' Field 37 is moved from the header default to the footer and put in skip
                    ' group 3. It sets Bln_Move but, unlike footer fields 23 to 29, leaves
                    ' Bln_NothingMove False.
                    Case 37
                        StrFieldName = "Date_SeikyuDay"
                        .Str_Name = "請求日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True

                    ' Fields 9, 10, 11, 12, 13 and 21 are free-text header fields in skip group 1
                    ' with no move flags. The IME is on for 9, 10 and 21 and off for 11, 12 and
                    ' 13.
                    Case 9
                        StrFieldName = "Str_SyaName"
                        .Str_Name = "社名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 11
                        StrFieldName = "Str_ShopCode"
                        .Str_Name = "店コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 10
                        StrFieldName = "Str_ShopName"
                        .Str_Name = "店名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 12
                        StrFieldName = "Str_BunruiCode"
                        .Str_Name = "分類コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 5
                        ' Field 5 mirrors field 3 in IME, input class and skip group, but has no
                        ' initial value.
                        StrFieldName = "Str_DenpyoKbn" 'NSDTableReadでオーバーライドしているため
                        .Str_Name = "伝票区分"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '入力出来るように
                        .Int_SkipGroupNo = 1

                    Case 13
                        StrFieldName = "Str_TorihikisakiCode"
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 21
                        StrFieldName = "Str_TorihikisakiName"
                        .Str_Name = "取引先名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 20
                        StrFieldName = "Date_JituNouhinDay"
                        .Str_Name = "実納品日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    ' Fields 18 and 19 use Number_Null_Equal_Zero and start at "0". An empty entry
                    ' and the initial value therefore both stand for zero.
                    Case 18
                        StrFieldName = "Str_TeiseiAri"
                        .Str_Name = "訂正区分(有)"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number_Null_Equal_Zero
                        .Int_SkipGroupNo = 1
                        .Str_InitValue = "0"

                    Case 19
                        StrFieldName = "Str_TeiseiNothing"
                        .Str_Name = "訂正区分(無)"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number_Null_Equal_Zero
                        .Int_SkipGroupNo = 1
                        .Str_InitValue = "0"

                    ' Field 8 allows any characters, yet it sets both move flags exactly as the
                    ' date fields 6, 7 and 20 do.
                    Case 8
                        StrFieldName = "Str_Bin"
                        .Str_Name = "便"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    ' The total fields 30 to 36 are placed in the footer in skip group 3 with no
                    ' move flags. All of them use Money input except 32, which uses Number2.
                    Case 31
                        StrFieldName = "Str_TotalSuu"
                        .Str_Name = "数量合計"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 30
                        StrFieldName = "Str_TotalCaseSuu"
                        .Str_Name = "ケース数量合計"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 33
                        StrFieldName = "Str_TotalGenka"
                        .Str_Name = "原価金額合計"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 35
                        StrFieldName = "Str_TotalSellPrice"
                        .Str_Name = "売価金額合計"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 32
                        StrFieldName = "Str_TotalTeiseiSuu"
                        .Str_Name = "訂正後数量合計欄"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number2
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 34
                        StrFieldName = "Str_TotalTeiseiGenka"
                        .Str_Name = "訂正後原価金額合計"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    Case 36
                        StrFieldName = "Str_TotalTeiseiSellPrice"
                        .Str_Name = "訂正後売価金額合計"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3

                    ' Fields 14 to 17 and 22 are free-text header fields with the IME on in skip
                    ' group 1. Fields 23 to 29 switch to the footer instead.
                    Case 14
                        StrFieldName = "Str_Field_A"
                        .Str_Name = "A欄"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 15
                        StrFieldName = "Str_Field_B"
                        .Str_Name = "B欄"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 16
                        StrFieldName = "Str_Field_C"
                        .Str_Name = "C欄"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 17
                        StrFieldName = "Str_Field_D"
                        .Str_Name = "D欄"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    ' Field 22 stays in the header area, unlike fields 23 to 29 that follow it.
                    Case 22
                        StrFieldName = "Str_Field_E"
                        .Str_Name = "E欄"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 23
                        ' Fields 23 to 29 all share the same settings: footer area, skip group 3,
                        ' IME on, any characters, and both move flags.
                        StrFieldName = "Str_Field_F"
                        .Str_Name = "F欄"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 24
                        StrFieldName = "Str_Field_G"
                        .Str_Name = "G欄"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 28
                        StrFieldName = "Str_Field_K"
                        .Str_Name = "K欄"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 25
                        ' The colon only joins two statements on one line. The result is the same
                        ' as the separate assignments in the other cases.
                        StrFieldName = "Str_Field_H" : .Str_Name = "H欄"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 26
                        StrFieldName = "Str_Field_I"
                        .Str_Name = "I欄"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 27
                        StrFieldName = "Str_Field_J"
                        .Str_Name = "J欄"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 29
                        StrFieldName = "Str_Field_L"
                        .Str_Name = "L欄"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    ' Tax fields 38 to 43 are read-only Money fields marked Style_FixOFF for
                    ' necessary input and hidden from the input screen through Bln_InputPgVisible.
                    ' None of them sets Int_SkipGroupNo, so they keep whatever value the object
                    ' already held.
                    Case 38
                        StrFieldName = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 39
                        StrFieldName = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 40
                        StrFieldName = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 41
                        StrFieldName = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 42
                        StrFieldName = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 43
                        StrFieldName = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSDSystemTableWrite.NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    ' Field 44 sets no IME mode or input class. Those stay as they were on the
                    ' incoming object, and assigning Kind_TextBox again has no further effect
                    ' after the default set above.
                    Case 44
                        StrFieldName = "Str_DenpyouPrint"
                        .Str_Name = "発行フラグ"
                        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    ' Fields 45 to 47 are hidden footer fields. Field 46 also sets
                    ' Bln_CtrlDataInput False, as detail fields 0 and 1 do.
                    Case 45
                        StrFieldName = "Int_DenpyouWriteStyle"
                        .Str_Name = "伝票の書き込みスタイル"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 46
                        StrFieldName = "Int64_MeisaiID"
                        .Str_Name = "明細ID"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                    Case 47
                        ' The name comes from the shared StrPub_Field_Name_DataInputLastDay rather
                        ' than a literal. Detail field 4 uses the same value, so both tables give
                        ' the update-date column the same internal name.
                        StrFieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                End Select

                ' This is assigned after the Select, so Str_InsideName always equals the value
                ' returned, Nothing included. SetExplanation is called afterwards and so works
                ' from the final settings.
                .Str_InsideName = StrFieldName
                Call Me.SetExplanation(ClsRef_Info)

            End With
        Catch ex As Exception
        End Try

        ' On success this is the case's name. For an unknown index, or when an exception is thrown
        ' before any case assigns it, it is Nothing.
        Return StrFieldName

    End Function

    '**********************************************************
    ' 機能      : 売上伝票テーブルのフィールドパラメータを取得する
    '
    ' 返り値    : フィールド内部名
    '
    ' 機能説明  : 売上伝票テーブルのフィールドパラメータを取得する
    '
    ' 引数      :
    '   IntVal_FieldNo  - 取得したいフィールドの№
    '   ClsRef_Info     - 伝票情報へのアドレス
    '
    ' 備考      :
    '**********************************************************
    Private Function GetFieldName_Uriage_Meisai_Common_Info(ByVal IntVal_FieldNo As Integer _
                                                                , ByRef ClsRef_Info As NSD_PG_TableFieldInfo _
                                                                ) As String
        ' As in the header function, an index outside 0 to 4 leaves this Nothing, and that Nothing
        ' is both stored and returned.
        Dim StrFieldName As String = Nothing

        ' Exceptions are swallowed here as well. A failure inside SetExplanation still returns the
        ' name already assigned.
        Try

            With ClsRef_Info
                ' Only the control kind and the detail style are reset here. Unlike the header
                ' function, Bln_Move and Bln_NothingMove are not cleared, so they keep the values
                ' the object already had.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                ' Indexes 0 to 4 are handled here. Any other value leaves the object with only the
                ' two defaults above and an unset name.
                Select Case IntVal_FieldNo
                    ' Fields 0 and 1 are hidden from the input screen and excluded from control
                    ' input, so they are present in the table without being entered by the user.
                    Case 0
                        StrFieldName = "Str_DAtamagaki_LinkNo" : .Str_Name = "伝票ID"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On : .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Bln_CtrlDataInput = False : .Bln_InputPgVisible = False

                    Case 1
                        StrFieldName = "Str_GyouNo"
                        .Str_Name = "行番号"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False : .Bln_InputPgVisible = False

                    ' Field 2 is the only visible numeric detail field here. It keeps control
                    ' input and visibility at whatever the object already held.
                    Case 2
                        StrFieldName = "Str_Goods_LinkNo"
                        .Str_Name = "商品№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                    Case 3
                        ' The memo name comes from the shared StrPub_Field_Name_Memo. Style_Memo
                        ' together with Int_MaxInputCount 2048 gives this field a longer input
                        ' limit, which no other case here sets.
                        StrFieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 4
                        ' Field 4 takes its name from the same shared update-date constant as
                        ' header field 47, and like it uses DateNo input.
                        StrFieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                End Select

                ' Set after the Select so that it matches the return value. SetExplanation then
                ' runs on the fully configured detail field.
                .Str_InsideName = StrFieldName
                Call Me.SetExplanation(ClsRef_Info)

            End With
        Catch ex As Exception
        End Try

        ' Returns the detail name for indices 0 to 4 and Nothing otherwise.
        Return StrFieldName

    End Function

End Class
